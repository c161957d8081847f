' Copies quotation or proforma-invoice data from one set of Access (Jet) databases into another
' through ADO. PiPkgToPiPkg makes a new P/I out of a quotation: when DelePi is "Y" it rebuilds the
' header row in Rs5 and removes the old P/I and packing files, then copies every item row from Rs4
' into the new P/I file and copies the packing files. NBPiQtToLan does the same for the NOTE BOOK
' to LAN transfer, with the direction set by PIQT. Both methods expect Rs4, Rs5 and Rs10 and their
' connections to be open already. They close those recordsets as they finish, so each transfer
' needs the recordsets opened again before it runs.
Imports ADODB

Partial Public Class ExpMix
    Inherits System.Windows.Forms.Form
    Sub PiPkgToPiPkg()
        Call ControlHide()
        Dim J, K As Integer

        If DelePi = "Y" Then

            Text = "*************************  刪  除  官票  記 錄 資 料 ***********************"
            ' Requery(-1) passes an unspecified option. Seek on the PINUMBER index then puts the
            ' cursor on the existing header, or on EOF if there is none. A current row is replaced
            ' rather than duplicated.
            Rs5.Requery(-1)
            Rs5.Index = "PINUMBER"
            Rs5.Seek(TextPiNo.Text)
            If Rs5.EOF = False Then
                ' The argument 1 is adAffectCurrent, so only the row found by Seek is deleted.
                Rs5.Delete(1)
                Rs5.Update()
            End If
            Text = "*************************  轉 換  PROFORMA INVOICE  記 錄 資 料 ***********************"
            ' The new header starts blank. Field type 202 is adVarWChar and gets an empty string.
            ' Every other field type gets 0, so no column is left Null before PINUMBER is set.
            Rs5.AddNew()
            For K = 0 To Rs5.Fields.Count - 1
                If Rs5.Fields(K).Type = 202 Then
                    Rs5.Fields(K).Value = ""
                Else
                    Rs5.Fields(K).Value = 0
                End If

            Next K
            Rs5.Fields("PINUMBER").Value = Trim(TextPiNo.Text)
            Rs5.Update()

            ' Seeking again checks that the new header was saved before QtrcToPirc fills it. If
            ' the row is not found, QtrcToPirc is skipped and only a message box is shown.
            Rs5.Requery(-1)
            Rs5.Index = "PINUMBER"
            Rs5.Seek(TextPiNo.Text)
            If Rs5.EOF = False Then
                Call QtrcToPirc()  '把 QUOTATIONRECORD 的資料 TO PIRECORD
            Else
                MsgBox("PROBLEM.....")
            End If

            Rs5.Close()
            Conn5.Close()
            RsOp5 = "N"
        End If


        ExpTableStru.PINO = Trim(TextPiNo.Text)
        If DelePi = "Y" Then '刪除此筆資料
            Text = "*************************  刪  除  P/I  資 料 ***********************"
            ' Dir returns an empty string when the file is missing. Kill is therefore only reached
            ' for files that exist, so an absent P/I or packing file causes no error.
            If Trim(Dir(OPIDIR & ExpTableStru.PINO & ".MDB")) <> "" Then
                Kill(OPIDIR & ExpTableStru.PINO & ".MDB")
            End If
            ' Packing files are named with a one-digit prefix before the P/I number. Format(J,
            ' "#") gives "1" to "9". For PINO "P456" this means 1P456.MDB up to 9P456.MDB in
            ' OPKDIR.
            For J = 1 To 9
                ExpTableStru.PKNO = (Format(J, "#") & ExpTableStru.PINO)
                If Trim(Dir(OPKDIR & ExpTableStru.PKNO & ".MDB")) <> "" Then
                    Kill(OPKDIR & ExpTableStru.PKNO & ".MDB")
                End If
            Next J
        Else

        End If

        Call AdoPiFile()

        ' The trailing semicolon ends the Data Source part, so the password setting can follow
        ' directly in the connection string.
        Mdb1 = OPIDIR & ExpTableStru.PINO & ".MDB;"
        Conn1 = CreateObject("ADODB.Connection")
        Rs1 = CreateObject("ADODB.Recordset")
        Conn1.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb1 & "Jet OLEDB:Database Password=" & PSWD & ";")
        Rs1.CursorLocation = CursorLocationEnum.adUseServer
        SqlString1 = "TABLE1"
        Rs1.Index = "ITMREC"
        ' adCmdTableDirect opens TABLE1 as a base table. The Index property set just before this
        ' only works on a server-side table opened this way.
        Rs1.Open(SqlString1, Conn1, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
        RsOp1 = "Y"


        Rs4.Requery(-1)
        Rs4.Index = "ITMREC"
        Rs4.MoveFirst()
        ' Fields are copied by position, not by name. The target table must have the same column
        ' order as Rs4, and Rs4 must have at least as many fields as Rs1.
        Do While Rs4.EOF = False
            Text = "*********  開始複製 P/I 的資料到 新 P/I 共有 " & Rs4.RecordCount & " 筆 !! 目前轉了 " & Rs1.RecordCount & " 筆 !!"
            Rs1.AddNew()
            For K = 0 To Rs1.Fields.Count - 1
                Rs1.Fields(K).Value = Rs4.Fields(K).Value
            Next K

            Rs1.Update()
            Rs4.MoveNext()
        Loop
        AA = Rs4.RecordCount
        Rs1.Close()
        Conn1.Close()
        RsOp1 = "N"
        Rs4.Close()
        Conn4.Close()
        RsOp4 = "N"


        ' Each packing file of the quotation is copied to the same prefix of the new P/I number.
        ' For example, 3Q123.MDB becomes 3P456.MDB. A prefix with no source file is skipped.
        For J = 1 To 9
            ExpTableStru.PKNO2 = (Format(J, "#") & Trim(TextQtNo.Text))
            ExpTableStru.PKNO = (Format(J, "#") & Trim(TextPiNo.Text))

            If Trim(Dir(OPKDIR & ExpTableStru.PKNO2 & ".MDB")) <> "" Then
                FileCopy(OPKDIR & ExpTableStru.PKNO2 & ".MDB", OPKDIR & ExpTableStru.PKNO & ".MDB")
            End If


        Next J

        ' Sizes are scaled by ScrRate and ScrRate2, and the font by FontRate. The wide button
        ' covering the cleared form is the only way out once the copy is done.
        CmdEnd.Font = New System.Drawing.Font("細明體", FontRate * 11)
        CmdEnd.Visible = True
        CmdEnd.Top = ScrRate * 3000
        CmdEnd.Left = ScrRate2 * 0
        CmdEnd.Height = ScrRate * 500
        CmdEnd.Width = ScrRate2 * 9600
        CmdEnd.Text = "這張 P/I " & Trim(TextQtNo.Text) & " 的 PI 及 PACKING 都已經複製到 " & Trim(TextPiNo.Text) & " 中了 , 請點此處離開"

    End Sub
    ''' <summary>
    ''' Does nothing unless PIQT is "NBPITOLAN" or "NBQTTOLAN". That value selects the messages, the
    ''' helper that is called and the QT-FILE or PI-FILE folder under LanDir.
    ''' </summary>
    Sub NBPiQtToLan()
        If PIQT = "NBPITOLAN" Or PIQT = "NBQTTOLAN" Then
            If DelePi = "Y" Then
                Dim J As Integer
                If PIQT = "NBQTTOLAN" Then Text = "*************************  刪  除 LAN 報價單  記 錄 資 料 ***********************"
                If PIQT = "NBPITOLAN" Then Text = "*************************  刪  除 LAN 官票  記 錄 資 料 ***********************"
                Rs10.Requery(-1)    '開始刪除 QUOTATION 的資料
                Rs10.Index = "PINUMBER"
                ' The lookup uses the text box value, but the new header gets UCase(Trim(PINO)).
                ' The two must match, or the old row is not the one replaced.
                Rs10.Seek(TextPiNo.Text)
                If Rs10.EOF = False Then
                    Rs10.Delete(1)
                    Rs10.Update()
                End If

                If PIQT = "NBQTTOLAN" Then Text = "*************************  轉 換 NOTE BOOK QUOTATION  記 錄 資 料 ***********************"
                If PIQT = "NBPITOLAN" Then Text = "*************************  轉 換 NOTE BOOK PROFORMA INVOICE  記 錄 資 料 ***********************"
                Rs10.AddNew()
                For J = 0 To Rs10.Fields.Count - 1
                    If Rs10.Fields(J).Name <> "PINUMBER" Then
                        ' A field of Rs5 is copied only when the field at the same position has
                        ' the same name. Otherwise the field is filled with a blank or 0 by its
                        ' type. Rs5 must be on a current row and have at least as many fields as
                        ' Rs10.
                        If Rs10.Fields(J).Name = Rs5.Fields(J).Name Then
                            Rs10.Fields(J).Value = Rs5.Fields(J).Value

                        Else
                            If Rs10.Fields(J).Type = 202 Then
                                Rs10.Fields(J).Value = ""
                            Else
                                Rs10.Fields(J).Value = 0
                            End If
                        End If
                    Else
                        Rs10.Fields("PINUMBER").Value = UCase(Trim(PINO))
                    End If
                Next J
                Rs10.Update()

                Rs10.Close()
                Conn10.Close()
                RsOp10 = "N"
            End If

            If PIQT = "NBQTTOLAN" Then
                QtForNbToLan()
                Mdb3 = LanDir & "OPERATE\QT-FILE\" & PINO & ".MDB;"
            End If

            '如果這張官票是由 NOTEBOOK 買入到 LAN 的話
            If PIQT = "NBPITOLAN" Then
                PiForNbToLan()
                Mdb3 = LanDir & "OPERATE\PI-FILE\" & PINO & ".MDB;"
            End If

            ' Mdb3 is only set inside the two PIQT branches above. The outer PIQT test guarantees
            ' that one of them has run.
            Conn3 = CreateObject("ADODB.Connection")
            Rs3 = CreateObject("ADODB.Recordset")
            Conn3.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb3 & "Jet OLEDB:Database Password=" & PSWD & ";")
            Rs3.CursorLocation = CursorLocationEnum.adUseServer
            SqlString3 = "TABLE1"
            Rs3.Index = "ITMREC"
            Rs3.Open(SqlString3, Conn3, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
            RsOp3 = "Y"

            If DelePi = "Y" Then '刪除此筆資料
                If PIQT = "NBQTTOLAN" Then
                    If DelePi = "Y" Then
                        Text = "*************************  刪  除 LAN 報價單  資 料 ***********************"
                        ' When DelePi is "Y", all existing item rows of the LAN file are removed,
                        ' so the transfer replaces the rows instead of adding to them.
                        If Rs3.RecordCount > 0 Then
                            Rs3.MoveFirst()
                            Do While Rs3.EOF = False
                                Rs3.Delete(1)
                                Rs3.Update()
                                Rs3.MoveNext()
                            Loop
                        End If
                    End If
                End If

                If PIQT = "NBPITOLAN" Then
                    If DelePi = "Y" Then
                        Text = "*************************  刪  除 LAN P/I  資 料 ***********************"
                        If Rs3.RecordCount > 0 Then
                            Rs3.MoveFirst()
                            Do While Rs3.EOF = False
                                Rs3.Delete(1)
                                Rs3.Update()
                                Rs3.MoveNext()
                            Loop
                        End If
                    End If
                End If
            Else

            End If

            Rs4.Requery(-1)
            Rs4.Index = "ITMREC"
            Rs4.MoveFirst()
            Dim K As Integer

            Do While Rs4.EOF = False

                If PIQT = "NBQTTOLAN" Then Text = "*********  開始複製 QUOTATION 的資料到 LAN 報價單 共有 " & Rs4.RecordCount & " 筆 !! 目前 LAN 報價單共有 " & Rs3.RecordCount & " 筆 !!"
                If PIQT = "NBPITOLAN" Then Text = "*********  開始複製 P/I 的資料到 LAN P/I 共有 " & Rs4.RecordCount & " 筆 !! 目前 LAN P/I 共有 " & Rs3.RecordCount & " 筆 !!"
                ' The blank row is saved first so that it counts in Rs3.RecordCount. The second
                ' pass then overwrites it with Rs4's values.
                Rs3.AddNew()
                For K = 0 To Rs3.Fields.Count - 1
                    If Rs3.Fields(K).Type = 202 Then
                        Rs3.Fields(K).Value = ""
                    Else
                        Rs3.Fields(K).Value = 0
                    End If
                Next K
                Rs3.Update()

                For K = 0 To Rs3.Fields.Count - 1
                    If Rs3.Fields(K).Name <> "ITMREC" Then
                        If Rs3.Fields(K).Name = Rs4.Fields(K).Name Then
                            Rs3.Fields(K).Value = Rs4.Fields(K).Value
                        Else
                            If Rs3.Fields(K).Type = 202 Then
                                Rs3.Fields(K).Value = ""
                            Else
                                Rs3.Fields(K).Value = 0
                            End If
                        End If
                    Else
                        ' ITMREC takes the record count, which already includes the saved blank
                        ' row. Starting from an empty table, the copied items are therefore
                        ' numbered 1, 2, 3 and so on, in Rs4's ITMREC order.
                        Rs3.Fields("ITMREC").Value = Rs3.RecordCount
                    End If

                Next K
                Rs3.Update()
                Rs4.MoveNext()
            Loop
            ' AA is read after the loop and holds Rs4's row count. The closing message reports it
            ' as the number of rows transferred.
            AA = Rs4.RecordCount
            Rs3.Close()
            Conn3.Close()
            RsOp3 = "N"
            Rs4.Close()
            Conn4.Close()
            RsOp4 = "N"

            Call ControlHide()
            CmdEnd.Font = New System.Drawing.Font("細明體", FontRate * 11)
            CmdEnd.Visible = True
            CmdEnd.Top = ScrRate * 3000
            CmdEnd.Left = ScrRate2 * 0
            CmdEnd.Height = ScrRate * 500
            CmdEnd.Width = ScrRate2 * 9600
            If PIQT = "NBQTTOLAN" Then CmdEnd.Text = "NOTE BOOK 這張報價單的 " & AA & " 筆資料已經轉到 LAN 報價單 " & Trim(PINO) & " 中了 , 請點此處離開"
            If PIQT = "NBPITOLAN" Then CmdEnd.Text = "NOTE BOOK 這張 P/I 的 " & AA & " 筆資料已經轉到 LAN P/I " & Trim(PINO) & " 中了 , 請點此處離開"


        End If
    End Sub
End Class
