' Writes receivable offset data into the ADO recordset Rs14 and, on a button click, gives every
' Rs14 row one shared offset number (WATERNO) before passing control to other routines. All
' routines work through shared module-level state: the MAdoOdrAcntAR8* variables, the KeyDo loop
' flag, the RsOp14/RsOp17 open flags and the Rs13/Rs14 recordsets. Text1_1ToRs14 inserts or
' updates one Rs14 row from the MAdoOdrAcntAR8* values. The click handler checks the bank code and
' makes sure RS17 is open. It then reuses an existing WATERNO or builds a new one from Rs13,
' stamps it on all Rs14 rows, and calls the follow-up routines in a fixed order.
Imports ADODB
Imports PELNEREX.ProSinMdl01
Imports PELNEREX.ExpModule1
Partial Class ExpAR
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Performs an insert-or-update keyed on the ACCT4 index with three key parts, and does nothing
    ''' when Hexcheck is "N".
    ''' </summary>
    Public Sub Text1_1ToRs14()
        If Hexcheck = "N" Then
            MsgBox("有未填入之欄位")
            Exit Sub
        End If
        ' Seek works only after Index is set; with adSeekFirstEQ a missing key leaves the cursor
        ' at EOF, which selects the insert branch.
        Rs14.Requery()
        Rs14.Index = "ACCT4"
        Rs14.Seek(New Object() {MAdoOdrAcntAR8ACCT4, MADOPIMORETLE, MAdoOdrAcntAR8ARDATEPOSINO}, SeekEnum.adSeekFirstEQ)
        If Rs14.EOF Then
            Rs14.AddNew()
            ' Type 202 is the ADO adVarWChar type, so every text field starts as an empty string
            ' and every other field as 0 before the specific fields below overwrite some of them.
            For I As Integer = 0 To Rs14.Fields.Count - 1
                If Rs14.Fields(I).Type = 202 Then
                    Rs14.Fields(I).Value = ""
                Else
                    Rs14.Fields(I).Value = 0
                End If
            Next
            Rs14.Fields("ITMREC").Value = CDbl(Rs14.RecordCount)
            Rs14.Fields("ACCT4").Value = MAdoOdrAcntAR8ACCT4
            Rs14.Fields("ARDATEPOSINO").Value = MAdoOdrAcntAR8ARDATEPOSINO
            Rs14.Fields("ARDATE").Value = MAdoOdrAcntAR8ARDATE
            ' Takes characters 9 to 12 of the key, so "ABCDEFGH1234" gives "1234".
            Rs14.Fields("ARDATEPOSI").Value = Mid(MAdoOdrAcntAR8ARDATEPOSINO, 9, 4)
            Rs14.Fields("ARDATEP").Value = MAdoOdrAcntAR8ARDATEP
            Rs14.Fields("ARDATEA").Value = MAdoOdrAcntAR8ARDATEA
            Rs14.Fields("CODE").Value = MAdoOdrAcntAR8CODE
            Rs14.Fields("SNME").Value = MAdoOdrAcntAR8SNME
            Rs14.Fields("PINUMBER").Value = MAdoOdrAcntAR8PINUMBER
            Rs14.Fields("PKNO").Value = MAdoOdrAcntAR8PKNO
            Rs14.Fields("UNINVAMT").Value = MAdoOdrAcntAR8UNINVAMT
            Rs14.Update()
        Else
            ' The update branch sets the same fields as the insert branch, but ITMREC keeps its
            ' stored value.
            Rs14.Fields("ACCT4").Value = MAdoOdrAcntAR8ACCT4
            Rs14.Fields("ARDATEPOSINO").Value = MAdoOdrAcntAR8ARDATEPOSINO
            Rs14.Fields("ARDATE").Value = MAdoOdrAcntAR8ARDATE
            Rs14.Fields("ARDATEPOSI").Value = Mid(MAdoOdrAcntAR8ARDATEPOSINO, 9, 4)
            Rs14.Fields("ARDATEP").Value = MAdoOdrAcntAR8ARDATEP
            Rs14.Fields("ARDATEA").Value = MAdoOdrAcntAR8ARDATEA
            Rs14.Fields("CODE").Value = MAdoOdrAcntAR8CODE
            Rs14.Fields("SNME").Value = MAdoOdrAcntAR8SNME
            Rs14.Fields("PINUMBER").Value = MAdoOdrAcntAR8PINUMBER
            Rs14.Fields("PKNO").Value = MAdoOdrAcntAR8PKNO
            Rs14.Fields("UNINVAMT").Value = MAdoOdrAcntAR8UNINVAMT
            Rs14.Update()
        End If
        'Text1_1toRS14結束
    End Sub
    ''' <summary>
    ''' Overwrites ITMREC on the current Rs14 row with the recordset's record count, so a current
    ''' row must exist.
    ''' </summary>
    Public Sub Dgd8toRs14()
        Rs14.Fields("ITMREC").Value = CDbl(Rs14.RecordCount)
        Rs14.Update()
    End Sub
    ''' <summary>
    ''' The number is the date as eight yyyyMMdd digits followed by ITEMREC8 padded to four digits,
    ''' so an item value of 7 adds "0007" and gives 12 characters.
    ''' </summary>
    Public Sub Dgd8toWATERNO()
        MAdoOdrAcntAR8ARDATE = MAdoOdrAcntARARDate
        RS13RS14RS17Compare()
        MAdoOdrAcntAR8WATER = Trim(Trim(Format(MAdoOdrAcntAR8ARDATE, "yyyyMMdd") & Trim(Format(CDbl(MAdoOdrAcntARITEMREC8), "0000"))))
    End Sub
    ''' <summary>
    ''' Stores the largest and smallest of xxx, yyy and zzz; the MinValue/MaxValue seeds let any
    ''' input replace them, so 3, 9, 5 gives 9 and 3.
    ''' </summary>
    Sub Max()
        Dim numbers As Integer() = New Integer() {xxx, yyy, zzz}
        Largest = Integer.MinValue
        Smallest = Integer.MaxValue
        For Each number As Integer In numbers
            Largest = Math.Max(Largest, number)
            Smallest = Math.Min(Smallest, number)
        Next
    End Sub
    Private Sub CmdAR14_MouseClick(sender As Object, e As MouseEventArgs) Handles CmdAR14.MouseClick
        If Text1(2).Text = "" Then
            MsgBox("請輸入銀行代碼")
            Exit Sub
        End If
        ' The code must be at least three characters, begin with "11" and have a third character
        ' from ASCII 48 to 57, a digit; the empty Then branch means the code passed.
        If Len(Text1(2).Text) >= 3 AndAlso Mid(Text1(2).Text, 1, 1) = "1" AndAlso Mid(Text1(2).Text, 2, 1) = "1" AndAlso Asc(Mid(Text1(2).Text, 3, 1)) >= 48 AndAlso Asc(Mid(Text1(2).Text, 3, 1)) <= 57 Then
        Else
            MsgBox("所輸入的銀行代碼格式不符")
            Exit Sub
        End If

        ' RS17 is opened only when its flag is not already "Y".
        If RsOp17 = "Y" Then

        Else
            OpenRS17()
        End If
        If RsOp14 = "Y" Then
            AR13MouseCLICK()
            Rs14.Requery()
            Rs14.Index = "CODEARMO"
            If Rs14.BOF And Rs14.EOF Then
                MsgBox("RS14沒有任何一筆資料")
            Else
                Rs14.MoveFirst()
            End If
            KeyDo = ""
            If Rs14.EOF Or Rs14.BOF Then
                MsgBox("RS14無聯合沖轉號碼")
            Else
                ' Walks Rs14 in CODEARMO order until a row has a WATERNO: KeyDo "N" means one was
                ' found, and "P" means the rows ran out first.
                While Not (KeyDo = "N" Or KeyDo = "P")
                    If Rs14.Fields("WATERNO").Value = "" Or Rs14.Fields("WATERNO").Value = Nothing Then
                        If Rs14.BOF And Rs14.EOF Then
                            MsgBox("RS14沒有任何一筆資料")
                            KeyDo = "P"
                        Else
                            Rs14.MoveNext()
                            If Rs14.EOF Or Rs14.BOF Then
                                MsgBox("RS14為全新的一筆沖轉")
                                KeyDo = "P"
                            Else
                                KeyDo = ""
                            End If
                        End If
                    Else
                        KeyDo = "N"
                    End If
                End While
                ' Finds the last Rs13 row for this date. With none, the suffix is "0001";
                ' otherwise it is that row's WATERNO characters 9 to 12 plus one, so "0041"
                ' becomes "0042".
                If KeyDo = "P" Then
                    MAdoOdrAcntAR8ARDATE = CDate(Text1(1).Text)
                    MAdoOdrAcntAR8WATERNO8 = Format(MAdoOdrAcntAR8ARDATE, "yyyyMMdd")
                    MsgBox("CMDAR14未偵測到有沖轉過")
                    Rs13.Requery()
                    Rs13.Index = "WATERNO8"
                    Rs13.Seek(MAdoOdrAcntAR8WATERNO8, SeekEnum.adSeekLastEQ)
                    If Rs13.EOF Or Rs13.BOF Then
                        MAdoOdrAcntAR8WATERFOUR = "0001"
                        MAdoOdrAcntAR8WATER = Trim(Trim(Format(MAdoOdrAcntAR8ARDATE, "yyyyMMdd") & MAdoOdrAcntAR8WATERFOUR))
                    Else
                        If Rs13.Fields("WATERNO8").Value = "" Then
                            MAdoOdrAcntAR8WATERFOUR = "0001"
                        Else
                            MAdoOdrAcntAR8WATERFOUR = Format(CDbl(Mid(CStr(Rs13.Fields("WATERNO").Value), 9, 4)) + CDbl((1).ToString), "0000")
                        End If
                        MAdoOdrAcntAR8WATER = Trim(Trim(Format(MAdoOdrAcntAR8ARDATE, "yyyyMMdd") & MAdoOdrAcntAR8WATERFOUR))
                    End If
                Else
                    ' Reuses the number already on Rs14 and its four-character suffix, so the rows
                    ' keep one shared number.
                    If KeyDo = "N" Then
                        MsgBox("CMDAR14有偵測到有沖轉過")
                        MAdoOdrAcntAR8WATER = Rs14.Fields("WATERNO").Value
                        MAdoOdrAcntAR8WATERFOUR = Trim(Mid(MAdoOdrAcntAR8WATER, 9, 4))
                    End If
                End If
            End If

            ' Second pass: each row gets the number, its eight-character prefix, a running
            ' WATERITMREC of 1, 2, 3 and so on, and the suffix; an empty recordset skips the loop.
            Rs14.Requery()
            Rs14.Index = "CODEARMO"
            If Rs14.BOF And Rs14.EOF Then
            Else
                Rs14.MoveFirst()
            End If
            RS14WATERITMREC = 0
            KeyDo = ""
            Do While Not KeyDo = "N" And Not (Rs14.BOF And Rs14.EOF)
                Rs14.Fields("WATERNO").Value = MAdoOdrAcntAR8WATER
                Rs14.Fields("WATERNO8").Value = Mid(MAdoOdrAcntAR8WATER, 1, 8)
                RS14WATERITMREC = RS14WATERITMREC + 1
                Rs14.Fields("WATERITMREC").Value = RS14WATERITMREC
                Rs14.Fields("WATERFOUR").Value = Trim(Mid(MAdoOdrAcntAR8WATER, 9, 4))
                Rs14.Update()
                If Rs14.BOF And Rs14.EOF Then
                Else
                    Rs14.MoveNext()
                End If
                ' The loop stops once MoveNext passes the last row.
                If Rs14.EOF Or Rs14.BOF Then
                    KeyDo = "N"
                End If
            Loop
            ' The stamped Rs14 rows are passed on first; ARBalance and Dgd7In run before
            ' RS14delete and the grid clearing.
            RS14ToRS12()
            CMDAR11VisibleFalse()
            TextBox801.Visible = False
            CmdAR15.Visible = False
            ARBalance()
            Dgd7In()
            RS14delete()
            Dgd8.Rows.Clear()

            MsgBox("cmd14click")
        Else
            ' When Rs14 is not open, no number is built, but the same controls are hidden and Dgd8
            ' is cleared.
            MsgBox("RS14未開啟")
            CMDAR11VisibleFalse()
            TextBox801.Visible = False
            CmdAR15.Visible = False
            RS14delete()
            Dgd8.Rows.Clear()
        End If
    End Sub
    Public Sub RS14Savev2()


    End Sub
End Class
