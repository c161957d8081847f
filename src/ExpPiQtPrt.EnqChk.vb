' Builds, for the current PI or quotation, a per-document list of factories to send enquiries to,
' and then either prints or emails those enquiries. When PAGTRN is "N", EnqChk opens the enquiry
' table named after PINO as Rs19 and the factory master list as Rs12. It loads the sender's own
' company details from Rs12, then walks the lines in Rs1 and adds one Rs19 row for each factory
' code not already listed. After that, PRTFORM and the OptKind1/OptKind2 choice decide the next
' step. With OptKind1, every qualifying Rs19 row is marked in PRTMK and handed to PiQtEnqPrt or
' PiQtEnqEmail; with OptKind2, the form is resized for picking factories by hand. If PAGTRN is not
' "N", the setup is skipped and the later steps work on Rs19 as it already stands.
Partial Public Class ExpPiQtPrt
    Inherits System.Windows.Forms.Form

    Sub EnqChk()                                                    '詢價工廠確認
        Dim DyNum As Integer
        '---------------------------------------------------------
        If PAGTRN = "N" Then
            ' OpenRs1 runs first because the factory collection loop further down reads FCTY and
            ' QTY from Rs1.
            OpenRs1()
            AdoPiQtEnqFile()                                    '詢價 DB
            ' The trailing semicolon in MDB19 is what separates Data Source from the password
            ' keyword when the connection string is joined on the next lines. For example, PINO
            ' "P001" gives "Data Source=C:\TOPEXP\ENQFILE\P001.MDB;Jet OLEDB:Database Password=…".
            MDB19 = "C:\TOPEXP\ENQFILE\" & PINO & ".MDB;"
            SqlString19 = "TABLE1"
            Conn19 = New ADODB.Connection
            Rs19 = New ADODB.Recordset
            Conn19.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & MDB19 & "Jet OLEDB:Database Password=" & PSWD & ";")
            ' The cursor location, the CODE index and the adCmdTableDirect open work together so
            ' that Rs19.Seek can later look rows up by factory code.
            Rs19.CursorLocation = 2
            Rs19.Index = "CODE"
            Rs19.Open(SqlString19, Conn19, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
            ' RsOp19 is set to "Y" to record that Rs19 is now open.
            RsOp19 = "Y"
            '---------------------------------------------------------
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                AdoFaList()                                         'MIS工廠表
                MDB12 = OFctyDir & "FCTYLIST.MDB;"
                SqlString12 = "FCTYLIST"
                Conn12 = New ADODB.Connection
                Rs12 = New ADODB.Recordset
                Conn12.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & MDB12 & "Jet OLEDB:Database Password=" & PSWD & ";")
                Rs12.CursorLocation = 2
                Rs12.Index = "CODE"
                Rs12.Open(SqlString12, Conn12, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
                RsOp12 = "Y"
            Else
                TempMdb = OFctyDir & "FCTYLIST.MDB"
                TempsqlStr = "FCTYLIST"
                CheckDbConnecting()
                Rs12 = New ADODB.RecordsetClass
                Rs12.CursorLocation = 2
                Rs12.Index = "CODE"
                Rs12.Open(TempsqlStr, TempConn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
                RsOp12 = "Y"
            End If
            ' Seek leaves Rs12 on the row whose CODE equals Text50.Text, or at EOF when there is
            ' no such row.
            Rs12.Seek(Text50.Text)   '---- ROC(版型.LEFT,印表單 PI or 印表單 報價)
            If Rs12.EOF = False Then
                ' Each sender field is trimmed and copied into a shared OUR* variable for later
                ' use. If no matching row is found, all six variables are cleared, so values from
                ' an earlier run never carry over.
                If Trim(Rs12.Fields("NAME").Value) <> "" Then
                    OURCO = Trim(Rs12.Fields("NAME").Value)
                Else
                    OURCO = ""
                End If
                If Trim(Rs12.Fields("ADD1").Value) <> "" Then
                    OURADD1 = Trim(Rs12.Fields("ADD1").Value)
                Else
                    OURADD1 = ""
                End If
                If Trim(Rs12.Fields("ADD2").Value) <> "" Then
                    OURADD2 = Trim(Rs12.Fields("ADD2").Value)
                Else
                    OURADD2 = ""
                End If
                If Trim(Rs12.Fields("TEL1").Value) <> "" Then
                    OURTEL = Trim(Rs12.Fields("TEL1").Value)
                Else
                    OURTEL = ""
                End If
                If Trim(Rs12.Fields("FAX1").Value) <> "" Then
                    OURFAX = Trim(Rs12.Fields("FAX1").Value)
                Else
                    OURFAX = ""
                End If
                If Trim(Rs12.Fields("EMAIL1").Value) <> "" Then
                    OUREMAIL = Trim(Rs12.Fields("EMAIL1").Value)
                Else
                    OUREMAIL = ""
                End If
            Else
                OURCO = ""
                OURADD1 = ""
                OURADD2 = ""
                OURTEL = ""
                OURFAX = ""
                OUREMAIL = ""
            End If
            '-----------------------------------------------------
            Text = "整理要詢價的工廠家數 !!!"
            ' Only a PI of CaseType "ST" filters its lines. With OptPSRec2 checked, every Rs1 row
            ' counts; otherwise only rows with QTY above zero count. Any other document counts
            ' every row.
            If PIQT = "PI" And CaseType = "ST" Then
                Rs1.MoveFirst()
                While Rs1.EOF = False
                    If OptPSRec2.Checked = True Then
                        VOTP1 = Rs1.Bookmark
                        MFA = Rs1.Fields("FCTY").Value
                        ' A null or blank FCTY becomes the code "ZZZZZZZZ", so all lines without a
                        ' factory share a single Rs19 row.
                        If IsDBNull(MFA) = False And Trim(MFA) <> "" Then
                            MFA = MFA
                        Else
                            MFA = "ZZZZZZZZ"
                        End If
                        ' Rs19 is requeried and its index is set again before each Seek. A code
                        ' already present, including one added on an earlier pass of this loop, is
                        ' found and skipped. This keeps exactly one Rs19 row per factory code; for
                        ' example, lines with FCTY "A", "A" and blank produce two rows, "A" and
                        ' "ZZZZZZZZ".
                        Rs19.Requery()
                        Rs19.Index = "CODE"
                        Rs19.Seek(MFA)
                        If Rs19.EOF = True Then
                            Rs12.Requery()
                            Rs12.Index = "CODE"
                            Rs12.Seek(MFA)
                            If Rs12.EOF = False Then
                                ' A code found in the factory list has its names, addresses,
                                ' phones, faxes and emails copied across. PRTMK starts blank, so
                                ' the factory is not yet selected.
                                Rs19.AddNew()
                                Rs19.Fields("CODE").Value = MFA
                                Rs19.Fields("SNME").Value = Rs12.Fields("SNME").Value
                                Rs19.Fields("NAME").Value = Rs12.Fields("NAME").Value
                                Rs19.Fields("ADD1").Value = Rs12.Fields("ADD1").Value
                                Rs19.Fields("ADD2").Value = Rs12.Fields("ADD2").Value
                                Rs19.Fields("MAILCODE").Value = Rs12.Fields("MAILCODE").Value
                                Rs19.Fields("TEL1").Value = Rs12.Fields("TEL1").Value
                                Rs19.Fields("TEL2").Value = Rs12.Fields("TEL2").Value
                                Rs19.Fields("FAX1").Value = Rs12.Fields("FAX1").Value
                                Rs19.Fields("FAX2").Value = Rs12.Fields("FAX2").Value
                                Rs19.Fields("EMAIL1").Value = Rs12.Fields("EMAIL1").Value
                                Rs19.Fields("EMAIL2").Value = Rs12.Fields("EMAIL2").Value
                                Rs19.Fields("PRTMK").Value = ""
                                Rs19.Update()
                            Else
                                ' A code missing from the factory list still gets a row. Every
                                ' field is first defaulted by its ADO type code: "" for type 202
                                ' and 0 for any other type, so no field is left empty. The text
                                ' fields are then blanked and CODE is set.
                                Rs19.AddNew()
                                For DyNum = 0 To Rs19.Fields.Count - 1
                                    If Rs19.Fields(DyNum).Type = 202 Then
                                        Rs19.Fields(DyNum).Value = ""
                                    Else
                                        Rs19.Fields(DyNum).Value = 0
                                    End If
                                Next
                                Rs19.Fields("CODE").Value = MFA
                                Rs19.Fields("SNME").Value = ""
                                Rs19.Fields("NAME").Value = ""
                                Rs19.Fields("ADD1").Value = ""
                                Rs19.Fields("ADD2").Value = ""
                                Rs19.Fields("MAILCODE").Value = ""
                                Rs19.Fields("TEL1").Value = ""
                                Rs19.Fields("TEL2").Value = ""
                                Rs19.Fields("FAX1").Value = ""
                                Rs19.Fields("FAX2").Value = ""
                                Rs19.Fields("EMAIL1").Value = ""
                                Rs19.Fields("EMAIL2").Value = ""
                                Rs19.Fields("PRTMK").Value = ""
                                Rs19.Update()
                            End If
                        End If
                        ' Each branch advances Rs1 itself; a missed MoveNext would leave the While
                        ' loop stuck on one row.
                        Rs1.MoveNext()
                    Else
                        ' When OptPSRec2 is not checked, a line with QTY 0 adds nothing. Its
                        ' factory is only listed if another line with a positive QTY names the
                        ' same code.
                        If Rs1.Fields("QTY").Value > 0 Then
                            VOTP1 = Rs1.Bookmark
                            MFA = Rs1.Fields("FCTY").Value
                            If IsDBNull(MFA) = False And Trim(MFA) <> "" Then
                                MFA = MFA
                            Else
                                MFA = "ZZZZZZZZ"
                            End If
                            Rs19.Requery()
                            Rs19.Index = "CODE"
                            Rs19.Seek(MFA)
                            If Rs19.EOF = True Then
                                Rs12.Requery()
                                Rs12.Index = "CODE"
                                Rs12.Seek(MFA)
                                If Rs12.EOF = False Then
                                    Rs19.AddNew()
                                    Rs19.Fields("CODE").Value = MFA
                                    Rs19.Fields("SNME").Value = Rs12.Fields("SNME").Value
                                    Rs19.Fields("NAME").Value = Rs12.Fields("NAME").Value
                                    Rs19.Fields("ADD1").Value = Rs12.Fields("ADD1").Value
                                    Rs19.Fields("ADD2").Value = Rs12.Fields("ADD2").Value
                                    Rs19.Fields("MAILCODE").Value = Rs12.Fields("MAILCODE").Value
                                    Rs19.Fields("TEL1").Value = Rs12.Fields("TEL1").Value
                                    Rs19.Fields("TEL2").Value = Rs12.Fields("TEL2").Value
                                    Rs19.Fields("FAX1").Value = Rs12.Fields("FAX1").Value
                                    Rs19.Fields("FAX2").Value = Rs12.Fields("FAX2").Value
                                    Rs19.Fields("EMAIL1").Value = Rs12.Fields("EMAIL1").Value
                                    Rs19.Fields("EMAIL2").Value = Rs12.Fields("EMAIL2").Value
                                    Rs19.Fields("PRTMK").Value = ""
                                    Rs19.Update()
                                Else
                                    Rs19.AddNew()
                                    For DyNum = 0 To Rs19.Fields.Count - 1
                                        If Rs19.Fields(DyNum).Type = 202 Then
                                            Rs19.Fields(DyNum).Value = ""
                                        Else
                                            Rs19.Fields(DyNum).Value = 0
                                        End If
                                    Next
                                    Rs19.Fields("CODE").Value = MFA
                                    Rs19.Fields("SNME").Value = ""
                                    Rs19.Fields("NAME").Value = ""
                                    Rs19.Fields("ADD1").Value = ""
                                    Rs19.Fields("ADD2").Value = ""
                                    Rs19.Fields("MAILCODE").Value = ""
                                    Rs19.Fields("TEL1").Value = ""
                                    Rs19.Fields("TEL2").Value = ""
                                    Rs19.Fields("FAX1").Value = ""
                                    Rs19.Fields("FAX2").Value = ""
                                    Rs19.Fields("EMAIL1").Value = ""
                                    Rs19.Fields("EMAIL2").Value = ""
                                    Rs19.Fields("PRTMK").Value = ""
                                    Rs19.Update()
                                End If
                            End If
                            Rs1.MoveNext()
                        Else
                            ' This skips a zero-quantity line without touching Rs19.
                            Rs1.MoveNext()
                        End If
                    End If
                End While
            Else
                ' For documents other than an ST-type PI, every Rs1 line is collected with the
                ' same rules: blank codes map to "ZZZZZZZZ", codes are looked up in the factory
                ' list, and one row is added per new code.
                Rs1.MoveFirst()
                While Rs1.EOF = False
                    VOTP1 = Rs1.Bookmark
                    MFA = Rs1.Fields("FCTY").Value
                    If IsDBNull(MFA) = False And Trim(MFA) <> "" Then
                        MFA = MFA
                    Else
                        MFA = "ZZZZZZZZ"
                    End If
                    Rs19.Requery()
                    Rs19.Index = "CODE"
                    Rs19.Seek(MFA)
                    If Rs19.EOF = True Then
                        Rs12.Requery()
                        Rs12.Index = "CODE"
                        Rs12.Seek(MFA)
                        If Rs12.EOF = False Then
                            Rs19.AddNew()
                            Rs19.Fields("CODE").Value = MFA
                            Rs19.Fields("SNME").Value = Rs12.Fields("SNME").Value
                            Rs19.Fields("NAME").Value = Rs12.Fields("NAME").Value
                            Rs19.Fields("ADD1").Value = Rs12.Fields("ADD1").Value
                            Rs19.Fields("ADD2").Value = Rs12.Fields("ADD2").Value
                            Rs19.Fields("MAILCODE").Value = Rs12.Fields("MAILCODE").Value
                            Rs19.Fields("TEL1").Value = Rs12.Fields("TEL1").Value
                            Rs19.Fields("TEL2").Value = Rs12.Fields("TEL2").Value
                            Rs19.Fields("FAX1").Value = Rs12.Fields("FAX1").Value
                            Rs19.Fields("FAX2").Value = Rs12.Fields("FAX2").Value
                            Rs19.Fields("EMAIL1").Value = Rs12.Fields("EMAIL1").Value
                            Rs19.Fields("EMAIL2").Value = Rs12.Fields("EMAIL2").Value
                            Rs19.Fields("PRTMK").Value = ""
                            Rs19.Update()
                        Else
                            Rs19.AddNew()
                            For DyNum = 0 To Rs19.Fields.Count - 1
                                If Rs19.Fields(DyNum).Type = 202 Then
                                    Rs19.Fields(DyNum).Value = ""
                                Else
                                    Rs19.Fields(DyNum).Value = 0
                                End If
                            Next
                            Rs19.Fields("CODE").Value = MFA
                            Rs19.Fields("SNME").Value = ""
                            Rs19.Fields("NAME").Value = ""
                            Rs19.Fields("ADD1").Value = ""
                            Rs19.Fields("ADD2").Value = ""
                            Rs19.Fields("MAILCODE").Value = ""
                            Rs19.Fields("TEL1").Value = ""
                            Rs19.Fields("TEL2").Value = ""
                            Rs19.Fields("FAX1").Value = ""
                            Rs19.Fields("FAX2").Value = ""
                            Rs19.Fields("EMAIL1").Value = ""
                            Rs19.Fields("EMAIL2").Value = ""
                            Rs19.Fields("PRTMK").Value = ""
                            Rs19.Update()
                        End If
                    End If
                    Rs1.MoveNext()
                End While
            End If
            ' Rs19 can only be empty here if the loops added no rows. The user is told no factory
            ' codes exist, the print controls are hidden, and control returns to choosing the
            ' document kind.
            If Rs19.RecordCount = 0 Then
                MsgBox("這張 PI 或 報價單都沒有工廠代碼, 無法詢價 !!!")
                ControlHide()
                PrtDocKind()
                Exit Sub
            End If
        End If
        '--------------------------------------------------------
        If PRTFORM = "PIENQ" Or PRTFORM = "QTENQ" Then
            If OptKind1.Checked = True Then
                MSG = "你確定要將全部工廠詢價單一次印完 ?"
                STYLE = vbYesNo + vbMsgBoxRight
                MSGREPLY = MsgBox(MSG, STYLE)
                ' After the user confirms, every Rs19 row gets PRTMK "*", and then PiQtEnqPrt
                ' runs. Answering No only hides the controls and returns to choosing the document
                ' kind.
                If MSGREPLY = vbYes Then
                    Rs19.MoveFirst()
                    While Rs19.EOF = False
                        Rs19.Fields("PRTMK").Value = "*"
                        Rs19.Update()
                        Rs19.MoveNext()
                    End While
                    PiQtEnqPrt()
                Else
                    ControlHide()
                    PrtDocKind()
                End If
            End If
            If OptKind2.Checked = True Then
                ' ScrRate multiplied by 0 places the form at the top-left corner. The 7200 by 9600
                ' base size is scaled by ScrRate for height and ScrRate2 for width.
                Me.Top = ScrRate * 0
                Me.Left = ScrRate2 * 0
                Me.Height = ScrRate * 7200
                Me.Width = ScrRate2 * 9600
                Dgd3Refresh()                                       '---- ROC 詢價工廠選擇
            End If
        End If
        '--------------------------------------------------------
        If PRTFORM = "PIENQMAIL" Or PRTFORM = "QTENQMAIL" Then
            ' PIENQMAIL and QTENQMAIL send the enquiries by email instead of printing them.
            If OptKind1.Checked = True Then
                MSG = "你確定要將全部工廠詢價單一次寄送 ? 請注意 ! 沒有 E-MAIL ADDRESS 的工廠是不會寄的 !!"
                STYLE = vbYesNo + vbMsgBoxRight
                MSGREPLY = MsgBox(MSG, STYLE)
                If MSGREPLY = vbYes Then
                    Rs19.MoveFirst()
                    While Rs19.EOF = False
                        ' A row is marked "*" only if EMAIL1 is not blank and the file
                        ' C:\EXCEL-ENQ\<PINO>\<CODE>.XLS exists; Dir returns an empty string when
                        ' the file is missing. Rows that fail either test keep whatever PRTMK
                        ' value they already had.
                        If Trim(Rs19.Fields("EMAIL1").Value) <> "" Then
                            MFA = Rs19.Fields("CODE").Value
                            If Trim(Dir("C:\EXCEL-ENQ\" & PINO & "\" & MFA & ".XLS")) <> "" Then
                                Rs19.Fields("PRTMK").Value = "*"
                                Rs19.Update()
                            Else
                            End If
                        Else
                        End If
                        Rs19.MoveNext()
                    End While
                    ' PiQtEnqEmail runs after the marking loop, and, like the print branch, a No
                    ' answer returns to choosing the document kind.
                    PiQtEnqEmail()
                Else
                    ControlHide()
                    PrtDocKind()
                End If
            End If
            ' In the email forms, OptKind2 only moves the form and resizes it to the same scaled
            ' size used by the print branch.
            If OptKind2.Checked = True Then
                Me.Top = ScrRate * 0
                Me.Left = ScrRate2 * 0
                Me.Height = ScrRate * 7200
                Me.Width = ScrRate2 * 9600
            End If
        End If
    End Sub
End Class
