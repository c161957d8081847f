' Builds and works through the factory-inquiry list for a PI or quotation, and lays out the
' print-option screen. EnqChk fills the Rs19 inquiry table from the rows in Rs1, taking contact
' details from the factory list in Rs12. For all-at-once output it marks records with PRTMK "*"
' and calls PiQtEnqToExcel or PiQtEnqEmail. PiQtEnqEmail walks Rs19, clears each mark and shows
' that factory's details. SppPrtKind places every option frame and button from the ScrRate
' (vertical) and ScrRate2 (horizontal) scale factors. PRTMK is the state shared between EnqChk and
' the handlers, so the marks must be set before a handler runs.
Partial Public Class ExpPiQtP
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Visits every Rs19 record but acts only on marked ones. It shows the factory's details in
    ''' Text61–Text64 and saves the record with the mark cleared. It finishes by showing CmdEnd as
    ''' the completion button.
    ''' </summary>
    Public Sub PiQtEnqEmail()
        ControlHide()
        Dim ST As String = ""
        ' CC becomes "Y" only when some marked factory has a real code, a non-empty EMAIL1 and
        ' OptBnd2 unchecked.
        CC = "N"
        ' When called from EnqChk with PAGTRN "N", Rs19 already holds at least one record here.
        Rs19.MoveFirst()
        Do While Not Rs19.EOF
            ' Unmarked records never reach label 1200, so this branch must advance the cursor
            ' itself, or the loop would not end.
            If Rs19.Fields("PRTMK").Value = "" Then
                Rs19.MoveNext()
            Else
                MFA = Rs19.Fields("CODE").Value
                ' ZZZZZZZZ is the code EnqChk gives rows with no factory; blanking it makes the
                ' check below treat that record as having no factory.
                If MFA = "ZZZZZZZZ" Then
                    MFA = ""
                End If
                ' Uses the raw CODE field, so the placeholder code still shows here even though
                ' MFA was blanked.
                Text61.Text = Rs19.Fields("MAILCODE").Value & "  " & Rs19.Fields("NAME").Value & "  " & "[代碼]: " & Rs19.Fields("CODE").Value
                Text62.Text = Rs19.Fields("ADD1").Value & Rs19.Fields("ADD2").Value
                Text63.Text = "電話:  " & Rs19.Fields("TEL1").Value & ", " & Rs19.Fields("TEL2").Value & "   " & "傳真:  " & Rs19.Fields("FAX1").Value & ", " & Rs19.Fields("FAX2").Value & "  " & "E-MAIL: " & Rs19.Fields("EMAIL1").Value
                ' A null e-mail leaves Text64 empty, and that empty value sends the record
                ' straight to the next one below.
                If IsDBNull(Rs19.Fields("EMAIL1").Value) Then
                    Text64.Text = ""
                Else
                    Text64.Text = Trim(Rs19.Fields("EMAIL1").Value)
                End If
                ' The mark is cleared and saved before the e-mail check, so each marked factory is
                ' handled once even when it is skipped; a later call finds no marks unless EnqChk
                ' sets them again.
                Rs19.Fields("PRTMK").Value = ""
                Rs19.Update()
                ' A factory with no real code or no e-mail address goes straight to the next
                ' record.
                If Trim(MFA) = "" Or Trim(Text64.Text) = "" Then
                    GoTo 1200
                Else

                    ' OptBnd2 is checked by default in SppPrtKind, so by default CC stays "N".
                    If OptBnd2.Checked = True Then
                        GoTo 1200
                    Else
                        If CC = "N" Then
                            CC = "Y"
                        End If
                    End If
                    If OptBnd2.Checked = True Then
                        GoTo 1200
                    Else

                        GoTo 1200
                    End If
                End If
1200:           Rs19.MoveNext()
            End If
        Loop
        If CC = "Y" Then
        End If
        ' The button's position and size scale with ScrRate vertically and ScrRate2 horizontally.
        CmdEnd.Visible = True
        CmdEnd.Text = "處理好了, 請點一下這裏 !! " & "所有有 E-MAIL 的工廠詢價單都被儲存到 OURLOOK EXPRESS 的寄件夾中了 !!!"
        CmdEnd.Top = ScrRate * 1750
        CmdEnd.Left = ScrRate2 * 1500
        CmdEnd.Height = ScrRate * 500
        CmdEnd.Width = ScrRate2 * 2000
    End Sub
    ''' <summary>
    ''' Clears PSETRTN, sizes the form and lays out the option frames. Each frame's Top or Left is
    ''' derived from a frame placed before it, so changing the order of these steps moves the later
    ''' frames.
    ''' </summary>
    Public Sub SppPrtKind()
        ControlHide()
        PSETRTN = ""
        Me.Top = ScrRate * 100
        Me.Left = ScrRate2 * 1800
        '-
        If MAUT = "3" Or MAUT = "4" Then
            ' The taller form (6100 against 5150 scaled units) makes room for Label55, Text55 and
            ' FramIndex, which are added only for MAUT 3 or 4.
            Me.Height = ScrRate * 6100
        Else
            Me.Height = ScrRate * 5150
        End If
        Me.Width = ScrRate2 * 6000
        '-
        FramNbr.Visible = True
        ' FramNbr's Top is offset from the form's own Top, so the form position set above shifts
        ' every frame chained off FramNbr.
        FramNbr.Top = Me.Top + ScrRate * 200
        FramNbr.Left = ScrRate2 * 50
        FramNbr.Height = ScrRate * 2200
        FramNbr.Width = ScrRate2 * 3800
        FramNbr.Text = "列印編號選項:"
        OptNbr0.Text = "客 戶 編 號"
        OptNbr1.Text = "原 廠 編 號"
        OptNbr2.Text = "公 司 編 號"
        OptNbr3.Text = "工 廠 編 號"
        OptNbr4.Text = "客戶 + 原廠"
        OptNbr5.Text = "客戶 + 公司"
        OptNbr6.Text = "客戶 + 工廠"
        OptNbr7.Text = "原廠 + 公司"
        OptNbr8.Text = "原廠 + 工廠"
        OptNbr9.Text = "公司 + 工廠"
        OptNbr10.Text = "不 印 編 號"
        OptNbr0.Checked = True
        '-
        FramBnd.Visible = True
        FramBnd.Top = FramNbr.Top
        ' FramBnd sits to the right of FramNbr; its gap is scaled by ScrRate, while its widths use
        ' ScrRate2.
        FramBnd.Left = FramNbr.Left + FramNbr.Width + ScrRate * 50
        FramBnd.Height = ScrRate * 1050
        FramBnd.Width = ScrRate2 * 2700
        FramBnd.Text = "廠牌型式選項:"
        OptBnd1.Visible = True
        OptBnd1.Top = ScrRate * 250
        OptBnd1.Left = ScrRate2 * 100
        OptBnd1.Height = ScrRate * 300
        OptBnd1.Width = ScrRate2 * 2500
        OptBnd1.Text = "加印廠牌型式"
        OptBnd2.Visible = True
        OptBnd2.Top = OptBnd1.Top + ScrRate * 400
        OptBnd2.Left = ScrRate2 * 100
        OptBnd2.Height = ScrRate * 300
        OptBnd2.Width = ScrRate2 * 2500
        OptBnd2.Text = "不加印廠牌型式"
        OptBnd2.Checked = True
        '-
        FramDci.Visible = True
        FramDci.Top = FramNbr.Top + FramNbr.Height + ScrRate * 50
        FramDci.Left = FramNbr.Left
        FramDci.Height = ScrRate * 500
        ' FramDci spans both frames above it: the FramNbr width, a 50-unit gap and the FramBnd
        ' width.
        FramDci.Width = FramNbr.Width + 50 * ScrRate2 + FramBnd.Width
        FramDci.Text = "小數點位數"
        OptDci0.Text = "不要"
        OptDci1.Text = "一位"
        OptDci2.Text = "兩位"
        OptDci3.Text = "三位"
        OptDci4.Text = "四位"
        ' MDCI picks the default decimal option; "2" and any value not listed, such as "5", fall
        ' through to OptDci2.
        If MDCI = "0" Then
            OptDci0.Checked = True
        ElseIf MDCI = "1" Then
            OptDci1.Checked = True
        ElseIf MDCI = "3" Then
            OptDci3.Checked = True
        ElseIf MDCI = "4" Then
            OptDci4.Checked = True
        Else
            OptDci2.Checked = True
        End If
        '-
        FramPrtKind.Visible = True
        FramPrtKind.Top = FramDci.Top + FramDci.Height + ScrRate * 50
        FramPrtKind.Left = FramDci.Left
        FramPrtKind.Height = ScrRate * 500
        FramPrtKind.Width = FramDci.Width
        FramPrtKind.Text = "成本選項"
        OptPrtKind0.Text = "印 P/I 成本"
        OptPrtKind1.Text = "印 採購成本"
        OptPrtKind0.Checked = True
        For I As Integer = 0 To 10
            FramNbr.Controls("OptNbr" & I).Visible = True
            If I < 6 Then
                FramNbr.Controls("OptNbr" & I).Top = ScrRate * I * 300 + ScrRate * 250
                FramNbr.Controls("OptNbr" & I).Left = FramNbr.Left + ScrRate * 50
                FramNbr.Controls("OptNbr" & I).Width = ScrRate2 * 1650
                FramNbr.Controls("OptNbr" & I).Height = ScrRate * 290
            Else
                FramNbr.Controls("OptNbr" & I).Top = ScrRate * (I - 6) * 300 + ScrRate * 250
                FramNbr.Controls("OptNbr" & I).Left = FramNbr.Left + ScrRate * 1900
                FramNbr.Controls("OptNbr" & I).Width = ScrRate2 * 1650
                FramNbr.Controls("OptNbr" & I).Height = ScrRate * 290
            End If
            If I < 5 Then
                FramDci.Controls("OptDci" & I).Visible = True
                FramDci.Controls("OptDci" & I).Top = ScrRate * 100
                ' Each option is 940 units wide and starts at I*940, so the options sit edge to
                ' edge; I = 3 gives Left = ScrRate2*2820.
                FramDci.Controls("OptDci" & I).Left = ScrRate2 * I * 940 + ScrRate2 * 0
                FramDci.Controls("OptDci" & I).Height = ScrRate * 290
                FramDci.Controls("OptDci" & I).Width = ScrRate2 * 940
            End If
            If I < 2 Then
                FramPrtKind.Controls("OptPrtKind" & I).Visible = True
                FramPrtKind.Controls("OptPrtKind" & I).Height = ScrRate * 250
                ' Each cost option is a third of the frame width less 100 units, and the second
                ' starts exactly one such width after the first.
                FramPrtKind.Controls("OptPrtKind" & I).Width = FramPrtKind.Width / 3 - ScrRate2 * 100
                FramPrtKind.Controls("OptPrtKind" & I).Top = ScrRate * 150
                FramPrtKind.Controls("OptPrtKind" & I).Left = ScrRate2 * 200 + I * (FramPrtKind.Width / 3 - ScrRate2 * 100)
            End If
        Next I
        If MAUT = "3" Or MAUT = "4" Then
            Label55.Visible = True
            Label55.Top = FramPrtKind.Top + FramPrtKind.Height + ScrRate * 50
            Label55.Left = ScrRate2 * 300
            Label55.Width = ScrRate2 * 3600
            Label55.Height = ScrRate * 300
            Label55.Text = "系統內定印表高度如右 , 可於此修改 !"
            Text55.Visible = True
            Text55.Top = Label55.Top
            Text55.Left = Label55.Left + Label55.Width
            Text55.Height = Label55.Height
            Text55.Width = ScrRate2 * 1500
            ' The default print height of 14000 is assigned as a number and shown as its text.
            Text55.Text = 14000
            '--
            FramIndex.Visible = True
            FramIndex.Left = FramDci.Left
            FramIndex.Top = Label55.Top + ScrRate * 350
            FramIndex.Height = ScrRate * 500
            FramIndex.Width = FramDci.Width
            FramIndex.Text = "索引順序"
            For I As Integer = 0 To 1
                ' The key "Optindex" differs in case from OptIndex0; WinForms looks up control
                ' keys without regard to case.
                FramIndex.Controls("Optindex" & I).Visible = True
                FramIndex.Controls("Optindex" & I).Top = ScrRate * 150
                FramIndex.Controls("Optindex" & I).Height = ScrRate * 275
                FramIndex.Controls("Optindex" & I).Width = ScrRate2 * 1800
                FramIndex.Controls("Optindex" & I).Left = ScrRate2 * 300 + I * ScrRate2 * 1800
            Next I
            OptIndex0.Checked = True
            OptIndex0.Text = "PI 序號"
            OptIndex1.Text = "客戶原始序號"
        End If
        '--

        CmdPrtSend.Visible = True
        ' CmdPrtSend's Top, and CmdReturn's Top below, are set only for MAUT 3 or 4; otherwise
        ' both keep their current position.
        If MAUT = "3" Or MAUT = "4" Then
            CmdPrtSend.Top = FramIndex.Top + FramIndex.Height + ScrRate * 100
        Else
        End If
        CmdPrtSend.Left = FramDci.Left
        CmdPrtSend.Height = ScrRate * 400
        ' The three buttons take 2.5, 1.2 and 1.3 fifths of FramPrtKind's width, which together
        ' fill it. CmdReturn's Left adds the first two widths, so the three buttons sit edge to
        ' edge.
        CmdPrtSend.Width = FramPrtKind.Width / 5 * 2.5
        CmdPrtSend.Text = "選好後, 請在這裏點一下開始做"
        CmdPrtMore.Visible = True
        CmdPrtMore.Top = CmdPrtSend.Top
        CmdPrtMore.Left = CmdPrtSend.Left + CmdPrtSend.Width
        CmdPrtMore.Height = ScrRate * 400
        CmdPrtMore.Width = FramPrtKind.Width / 5 * 1.2
        CmdPrtMore.Text = "進階選項"

        CmdReturn.Visible = True
        If MAUT = "3" Or MAUT = "4" Then
            CmdReturn.Top = CmdPrtSend.Top
        Else
        End If
        CmdReturn.Left = FramPrtKind.Left + CmdPrtSend.Width + CmdPrtMore.Width
        CmdReturn.Height = ScrRate * 400
        CmdReturn.Width = FramPrtKind.Width / 5 * 1.3
        CmdReturn.Text = "回前一畫面"
    End Sub

    ''' <summary>
    ''' Inquiry factory check for the Excel and e-mail inquiry sheets, as ExpPiQtPrt.EnqChk does for
    ''' print: builds the per-PI inquiry database C:\TOPEXP\ENQFILE\<PINO>.MDB with one record per
    ''' factory of the rows (ZZZZZZZZ for rows without a factory code), loads our letterhead from
    ''' the factory list under the code in Text50, then converts or mails all factories at once, or
    ''' lets the user choose them in DGd3.
    ''' </summary>
    Sub EnqChk()                                                    '詢價工廠確認
        Dim DyNum As Integer
        Dim FldName As String
        ' With PAGTRN "N" the inquiry table is built here; otherwise the open Rs19 is reused and
        ' only the option handling below runs.
        If PAGTRN = "N" Then
            OpenRs1()
            AdoPiQtEnqFile()                                    '詢價 DB
            ' Mdb19 ends in ";", which separates the data source from the password part of the
            ' connection string.
            Mdb19 = "C:\TOPEXP\ENQFILE\" & PINO & ".MDB;"
            SqlString19 = "TABLE1"
            Conn19 = New ADODB.Connection
            Rs19 = New ADODB.Recordset
            Conn19.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb19 & "Jet OLEDB:Database Password=" & PSWD & ";")
            Rs19.CursorLocation = ADODB.CursorLocationEnum.adUseServer
            ' Seek needs the index set, a server-side cursor and a table-direct open; the same
            ' setup is used for Rs12.
            Rs19.Index = "CODE"
            Rs19.Open(SqlString19, Conn19, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
            RsOp19 = "Y"
            ' For LOCAL or AZURE the factory list opens through TempConn, which CheckDbConnecting
            ' prepares from TempMdb; otherwise it uses its own Conn12.
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                AdoFaList()                                         'MIS工廠表
                Mdb12 = OFctyDir & "FCTYLIST.MDB;"
                SqlString12 = "FCTYLIST"
                Conn12 = New ADODB.Connection
                Rs12 = New ADODB.Recordset
                Conn12.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb12 & "Jet OLEDB:Database Password=" & PSWD & ";")
                Rs12.CursorLocation = ADODB.CursorLocationEnum.adUseServer
                Rs12.Index = "CODE"
                Rs12.Open(SqlString12, Conn12, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
                RsOp12 = "Y"
            Else
                TempMdb = OFctyDir & "FCTYLIST.MDB"
                TempsqlStr = "FCTYLIST"
                CheckDbConnecting()
                Rs12 = New ADODB.RecordsetClass
                Rs12.CursorLocation = ADODB.CursorLocationEnum.adUseServer
                Rs12.Index = "CODE"
                Rs12.Open(TempsqlStr, TempConn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
                RsOp12 = "Y"
            End If
            ' Text50 holds our own code in the factory list; if it is not found, every letterhead
            ' field is set to empty.
            Rs12.Seek(Text50.Text)
            If Rs12.EOF = False Then
                OURCO = Trim(Rs12.Fields("NAME").Value) : OURADD1 = Trim(Rs12.Fields("ADD1").Value) : OURADD2 = Trim(Rs12.Fields("ADD2").Value)
                OURTEL = Trim(Rs12.Fields("TEL1").Value) : OURFAX = Trim(Rs12.Fields("FAX1").Value) : OUREMAIL = Trim(Rs12.Fields("EMAIL1").Value)
            Else
                OURCO = "" : OURADD1 = "" : OURADD2 = "" : OURTEL = "" : OURFAX = "" : OUREMAIL = ""
            End If
            Text = "整理要詢價的工廠家數 !!!"
            ' For a PI of case ST only rows with QTY above zero are taken unless OptPSRec2 is checked.
            Rs1.MoveFirst()
            While Rs1.EOF = False
                If PIQT <> "PI" Or CaseType <> "ST" Or OptPSRec2.Checked = True Or Rs1.Fields("QTY").Value > 0 Then
                    ' VOTP1 is overwritten for each included row, so after the loop it holds the
                    ' bookmark of the last one.
                    VOTP1 = Rs1.Bookmark
                    MFA = Rs1.Fields("FCTY").Value
                    If IsDBNull(MFA) Or Trim(MFA) = "" Then MFA = "ZZZZZZZZ"
                    ' Rs19 is requeried and its index set again before each Seek, so records added
                    ' in earlier passes are found; a repeated code adds no second record.
                    Rs19.Requery()
                    Rs19.Index = "CODE"
                    Rs19.Seek(MFA)
                    If Rs19.EOF = True Then
                        Rs12.Requery()
                        Rs12.Index = "CODE"
                        Rs12.Seek(MFA)
                        Rs19.AddNew()
                        ' Every field starts at "" if it is adVarWChar and at 0 otherwise, so no
                        ' column of a new record is left null.
                        For DyNum = 0 To Rs19.Fields.Count - 1
                            If Rs19.Fields(DyNum).Type = ADODB.DataTypeEnum.adVarWChar Then
                                Rs19.Fields(DyNum).Value = ""
                            Else
                                Rs19.Fields(DyNum).Value = 0
                            End If
                        Next
                        Rs19.Fields("CODE").Value = MFA
                        ' When the code is not in the factory list, only CODE is set and the
                        ' contact fields stay "".
                        If Rs12.EOF = False Then
                            For Each FldName In New String() {"SNME", "NAME", "ADD1", "ADD2", "MAILCODE", "TEL1", "TEL2", "FAX1", "FAX2", "EMAIL1", "EMAIL2"}
                                Rs19.Fields(FldName).Value = Rs12.Fields(FldName).Value
                            Next
                        End If
                        Rs19.Fields("PRTMK").Value = ""
                        Rs19.Update()
                    End If
                End If
                Rs1.MoveNext()
            End While
            ' Rows with no factory still get a ZZZZZZZZ record, so the count stays 0 only when no
            ' Rs1 row passed the filter.
            If Rs19.RecordCount = 0 Then
                MsgBox("這張 PI 或 報價單都沒有工廠代碼, 無法詢價 !!!")
                ControlHide()
                PrtDocKind()
                Exit Sub
            End If
        End If
        ' OptKind1 handles all factories at once after the user confirms.
        If OptKind1.Checked = True Then
            If PRTFORM = "PIENQMAIL" Or PRTFORM = "QTENQMAIL" Then
                MSG = "你確定要將全部工廠詢價單一次寄送 ? 請注意 ! 沒有 E-MAIL ADDRESS 的工廠是不會寄的 !!"
            Else
                MSG = "你確定要將全部工廠詢價單一次轉 EXCEL ?"
            End If
            MSGREPLY = MsgBox(MSG, vbYesNo + vbMsgBoxRight)
            ' Any answer other than Yes returns to the document-kind screen without setting any
            ' marks.
            If MSGREPLY <> vbYes Then
                ControlHide()
                PrtDocKind()
                Exit Sub
            End If
            ' Excel marks every factory; mail marks only factories with EMAIL1 and an inquiry
            ' sheet already in C:\EXCEL-ENQ\<PINO>\.
            Rs19.MoveFirst()
            While Rs19.EOF = False
                ' This loop only sets marks and never clears them, so a mark left from an earlier
                ' pass stays set.
                If PRTFORM = "PIENQEXCEL" Or PRTFORM = "QTENQEXCEL" Then
                    Rs19.Fields("PRTMK").Value = "*"
                    Rs19.Update()
                ElseIf Trim(Rs19.Fields("EMAIL1").Value) <> "" Then
                    MFA = Rs19.Fields("CODE").Value
                    ' Dir returns an empty string when the file is missing, so factories with no
                    ' inquiry sheet stay unmarked.
                    If Trim(Dir("C:\EXCEL-ENQ\" & PINO & "\" & MFA & ".XLS")) <> "" Then
                        Rs19.Fields("PRTMK").Value = "*"
                        Rs19.Update()
                    End If
                End If
                Rs19.MoveNext()
            End While
            If PRTFORM = "PIENQEXCEL" Or PRTFORM = "QTENQEXCEL" Then PiQtEnqToExcel() Else PiQtEnqEmail()
        End If
        If OptKind2.Checked = True Then
            ' Dgd3Refresh fills the grid so the user can choose the factories.
            Dgd3Refresh()                                           '---- ROC 詢價工廠選擇
        End If
    End Sub
End Class
