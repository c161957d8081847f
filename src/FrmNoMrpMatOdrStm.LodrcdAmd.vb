' Edits an existing material order header record in the Rs2 recordset from the Text3 input boxes,
' and moves focus between those boxes from the keyboard. LodrcdAmd finds the record by OPINO,
' writes each field with defaults for blank or invalid input, saves it, and copies several values
' into form-level variables. When the order number, customer code or country changes, it closes
' the matching recordset and connection if its flag is "Y". It then renames the per-key .MDB file
' so the file name follows the new key. Text3_KeyDown moves focus with Enter, Up and Down, and on
' PageDown calls LodrcdAmd or LodrcAdd depending on Para.
Imports ADOX
Imports JRO
Imports ADODB
Imports System.Data.OleDb
Partial Public Class FrmNoMrpMatOdrStm
    Inherits Form

    Public Sub LodrcdAmd()
        ' Requery refreshes Rs2 before the search, and the index must be set before Seek runs.
        Rs2.Requery()
        Rs2.Index = "MAODNBR"
        Rs2.Seek(OPINO, SeekEnum.adSeekFirstEQ)
        ' If no record matches OPINO, nothing is written and no message is shown.
        If Rs2.EOF = False Then
            Rs2.Fields("MAODNBR").Value = Text3(0).Text
            Rs2.Fields("ODRNBR").Value = Text3(1).Text
            MODR = Text3(1).Text
            CSODR = Text3(1).Text
            ' A blank customer code is stored as the literal "NOHAVE". Otherwise the field gets
            ' the untrimmed text while MCSTM gets the trimmed text.
            If Trim(Text3(2).Text) = "" Then
                Rs2.Fields("CSTMCODE").Value = "NOHAVE"
                MCSTM = "NOHAVE"
            Else
                Rs2.Fields("CSTMCODE").Value = Text3(2).Text
                MCSTM = Trim(Text3(2).Text)
            End If
            ' A blank short name falls back to the text of Text3(22).
            If Trim(Text3(3).Text) = "" Then
                Rs2.Fields("CSTMSNME").Value = Text3(22).Text
                MSNME = Text3(22).Text
            Else
                Rs2.Fields("CSTMSNME").Value = Text3(3).Text
                MSNME = Text3(3).Text
            End If
            If Trim(Text3(4).Text) = "" Then
                Rs2.Fields("CNTY").Value = "NOHAVE"
                MCNTY = "NOHAVE"
            Else
                Rs2.Fields("CNTY").Value = Text3(4).Text
                MCNTY = Trim(Text3(4).Text)
            End If
            Rs2.Fields("MDLR").Value = Text3(5).Text
            MQDLR = Text3(5).Text
            ' Rate falls back to 1 when blank or non-numeric, so "abc" gives 1 and "1.5" gives
            ' 1.5.
            If Trim(Text3(6).Text) = "" Or IsNumeric(Text3(6).Text) = False Then
                Rs2.Fields("RATE").Value = 1
                MQRAT = 1
            Else
                Rs2.Fields("RATE").Value = CDbl(Text3(6).Text)
                MQRAT = CDbl(Text3(6).Text)
            End If
            If Trim(Text3(7).Text) = "" Or IsDate(Text3(7).Text) = False Then
                Rs2.Fields("ODRDTE").Value = Today
                MODDT = Today
            Else
                Rs2.Fields("ODRDTE").Value = Text3(7).Text
                MODDT = Text3(7).Text
            End If
            ' This default is the current moment plus 30 days, including the time of day, unlike
            ' the date-only Today used for ODRDTE.
            If Trim(Text3(8).Text) = "" Or IsDate(Text3(8).Text) = False Then
                Rs2.Fields("DELDTE").Value = System.DateTime.Now.AddDays(30)
                MDLDT = System.DateTime.Now.AddDays(30)
            Else
                Rs2.Fields("DELDTE").Value = Text3(8).Text
                MDLDT = Text3(8).Text
            End If
            ' With a valid date in Text3(9), CHKDEL copies DELDTE, so this block must stay after
            ' DELDTE is assigned above.
            If Trim(Text3(9).Text) = "" Or IsDate(Text3(9).Text) = False Then
                Rs2.Fields("CHKDEL").Value = System.DateTime.Now.AddDays(30)
                Rs2.Fields("SCHDEL").Value = System.DateTime.Now.AddDays(30)
            Else
                Rs2.Fields("CHKDEL").Value = Rs2.Fields("DELDTE").Value
                Rs2.Fields("SCHDEL").Value = Text3(9).Text
            End If
            Rs2.Fields("MAKER").Value = Text3(10).Text
            Rs2.Fields("KEYIN").Value = Text3(11).Text
            ' Discount rate and discount amount both fall back to 0 when blank or non-numeric.
            If Trim(Text3(12).Text) = "" Or IsNumeric(Text3(12).Text) = False Then
                Rs2.Fields("DSCNT").Value = 0
            Else
                Rs2.Fields("DSCNT").Value = CDbl(Text3(12).Text)
            End If
            If Trim(Text3(13).Text) = "" Or IsNumeric(Text3(13).Text) = False Then
                Rs2.Fields("DSCNTAMT").Value = 0
            Else
                Rs2.Fields("DSCNTAMT").Value = CDbl(Text3(13).Text)
            End If
            Rs2.Fields("NAME").Value = Text3(33).Text
            Rs2.Fields("ADD1").Value = Text3(34).Text
            Rs2.Fields("ADD2").Value = Text3(35).Text
            Rs2.Fields("MAILCODE").Value = Text3(36).Text
            Rs2.Fields("TEL1").Value = Text3(37).Text
            Rs2.Fields("FAX1").Value = Text3(38).Text
            Rs2.Fields("EMAIL1").Value = Text3(39).Text
            ' The record is saved first, and the checks below compare the saved values with OPINO,
            ' OCSTM and OCNTY.
            Rs2.Update()
            If Trim(Rs2.Fields("MAODNBR").Value) <> Trim(OPINO) Then
                ' The open recordset and connection on the old file are closed before the rename,
                ' and the flag is set to "N" so they count as closed.
                If RsOp1 = "Y" Then
                    Rs1.Close()
                    Conn1.Close()
                    RsOp1 = "N"
                End If
                ' RenameFile takes only a new file name, so the file stays in LqtDir.
                My.Computer.FileSystem.RenameFile(LqtDir & OPINO & ".MDB",
                             Trim(Rs2.Fields("MAODNBR").Value) & ".MDB")
            End If
            If Trim(Rs2.Fields("CSTMCODE").Value) <> Trim(OCSTM) Then
                If RsOp3 = "Y" Then
                    Rs3.Close()
                    Conn3.Close()
                    RsOp3 = "N"
                End If
                My.Computer.FileSystem.RenameFile(LcstmDir & OCSTM & ".MDB",
                            Trim(Rs2.Fields("CSTMCODE").Value) & ".MDB")
            End If
            If Trim(Rs2.Fields("CNTY").Value) <> Trim(OCNTY) Then
                If RsOp4 = "Y" Then
                    Rs4.Close()
                    Conn4.Close()
                    RsOp4 = "N"
                End If
                My.Computer.FileSystem.RenameFile(LcntyDir & OCNTY & ".MDB",
                             Trim(Rs2.Fields("CNTY").Value) & ".MDB")
            End If
            ' The message says the edit is done, then LodrQtRcdShow is called.
            MsgBox("修改好了 !!!!")
            LodrQtRcdShow()
        End If
    End Sub

    Private Sub Text3_KeyDown(sender As Object, e As KeyEventArgs)
        Dim K As Object
        Dim I As Integer
        ' Reassigning TabIndex on every key press makes it equal to each box's array position, and
        ' the navigation below uses it as the index into Text3.
        For I = 0 To 13
            Text3(I).TabIndex = I
        Next
        K = sender
        ' K is late-bound, so Tabindex is resolved at run time. A blank order number only raises a
        ' warning and does not stop focus from moving.
        If K.Tabindex = 1 Then
            If Trim(Text3(0).Text) = "" Then
                MsgBox("物料訂單號不得為空白 !! ")
            End If
        End If
        ' Leaving box 2 with a customer code filled in calls LCstmSnameFind.
        If K.Tabindex = 2 Then
            If Trim(Text3(2).Text) <> "" Then
                LCstmSnameFind()
            End If
        End If
        If K.Tabindex = 3 Then
            If Trim(Text3(2).Text) = "" Then
            End If
        End If
        If K.Tabindex = 5 Then
            If Trim(Text3(4).Text) = "" Then
            End If
        End If
        ' Enter wraps from the last box, 13, back to box 0.
        If e.KeyCode = Keys.Enter Then
            If K.Tabindex < 13 Then
                Text3(K.Tabindex + 1).Focus()
            Else
                Text3(0).Focus()
            End If
        End If
        ' Up stops at box 0 and Down stops at box 13, with no wrapping.
        If e.KeyCode = Keys.Up Then
            If K.Tabindex > 0 Then
                Text3(K.Tabindex - 1).Focus()
            Else
                Text3(0).Focus()
            End If
        End If
        If e.KeyCode = Keys.Down Then
            If K.Tabindex < 13 Then
                Text3(K.Tabindex + 1).Focus()
            Else
                Text3(13).Focus()
            End If
        End If
        ' PageDown saves the record, amending it when Para is "RCDAMD" and adding it otherwise.
        If e.KeyCode = Keys.PageDown Then
            If Para = "RCDAMD" Then
                LodrcdAmd()
            Else
                LodrcAdd()
            End If
        End If
    End Sub


End Class
