' Handles the choose button in two pairs of modes, selected by ExpTableStru.PIQT, and only when
' Text40 holds a non-blank name. The name is first normalized through ExpTableStru's wildcard
' check, then ExpTableStru.XlsToPiQtRcd runs. Next the name is looked up in the CSXLSRCD table of
' OperDir's CSXLSRCD.MDB: a missing name gets a blank record and a blank grid, and a found name
' fills Label40–Label419 and Text10–Text119. ChoseFile then asks for an Excel file, keeps its path
' in CHOFILE and lays out the follow-up buttons. A blank name closes this form and shows EXPALL
' instead.
Imports Microsoft.Office.Interop
Partial Public Class DataTransfer
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Path picked in ChoseFile; stays empty when the dialog returns no file name.
    ''' </summary>
    Dim CHOFILE As String
    Dim oXL As Excel.Application
    Private Sub CmdChoose0_Click(sender As Object, e As EventArgs) Handles CmdChoose0.Click
        ' Both mode pairs below run the same lookup; only the prompt wording differs.
        If ExpTableStru.PIQT = "CSXLSINPI" Or ExpTableStru.PIQT = "CSXLSINQT" Then
            If Trim(Text40.Text) <> "" Then
                ExpTableStru.WCStr = Trim(Text40.Text)
                ' WildChrChk reads WCStr and reports through WCChk, where "R" means symbols were
                ' replaced and the cleaned text is in NewStr.
                ExpTableStru.WildChrChk()
                If ExpTableStru.WCChk = "R" Then
                    MsgBox("你在編 客戶簡名 時使用了 ~!@#$%^&*...等通用符號, 已經被改成 - 了 !!")
                    ' The cleaned name is written back so that the seek and any new key use the
                    ' replaced text.
                    Text40.Text = ExpTableStru.NewStr
                End If

                ExpTableStru.XlsToPiQtRcd()

                Conn5 = New ADODB.Connection
                Rs5 = New ADODB.Recordset

                ' The trailing semicolon ends the Data Source part of the connection string built
                ' on the next line, before the password key is appended.
                Mdb5 = OperDir & "CSXLSRCD.MDB;"

                Conn5.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb5 & "Jet OLEDB:Database Password=" & PSWD & ";", "", "", -1)
                Rs5.CursorLocation = ADODB.CursorLocationEnum.adUseServer
                ' Seek needs a named index, a server-side cursor and a table opened directly
                ' (adCmdTableDirect), so these are set before Open.
                Rs5.Index = "CSTMFCTY"
                SqlString5 = "CSXLSRCD"
                Rs5.Open(SqlString5, Conn5, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
                RsOp5 = "Y"
                ' adSeekFirstEQ moves to the first row whose CSTMFCTY index key equals the name;
                ' when no row matches, the recordset ends at EOF.
                Rs5.Seek(Text40.Text, ADODB.SeekEnum.adSeekFirstEQ)
                If Rs5.EOF Then
                    Rs5.AddNew()
                    Dim i As Integer
                    ' Every field of the new row gets a value first: type 202 (ADO's adVarWChar
                    ' text type) gets "" and any other type gets 0. This way the load branch later
                    ' reads text or zero, not Null.
                    For i = 0 To Rs5.Fields.Count - 1
                        If Rs5.Fields.Item(i).Type = 202 Then
                            Rs5.Fields.Item(i).Value = ""
                        Else
                            Rs5.Fields.Item(i).Value = 0
                        End If
                    Next i
                    ' The key is set after the defaults loop so that it overwrites the blank
                    ' written there.
                    Rs5.Fields.Item("CSTMFCTY").Value = Text40.Text
                    Rs5.Update()
                    Dim j As Integer
                    ' Controls are found by built names: for example j = 0 gives "Label40" and
                    ' "Text10", and j = 19 gives "Label419" and "Text119", which covers the same
                    ' 20 pairs the load branch fills.
                    For j = 0 To 19
                        Me.Controls("Label4" & j).Text = "----空欄"
                        Me.Controls("Text1" & j).Text = ""
                    Next
                Else
                    ' Control index n maps to letter n+1 of the alphabet, so Label4n takes
                    ' TEXT<letter> and Text1n takes FLD<letter>; for example, index 13 gives
                    ' Label413 ← TEXTN and Text113 ← FLDN.
                    Label40.Text = Rs5.Fields.Item("TEXTA").Value
                    Label41.Text = Rs5.Fields.Item("TEXTB").Value
                    Label42.Text = Rs5.Fields.Item("TEXTC").Value
                    Label43.Text = Rs5.Fields.Item("TEXTD").Value
                    Label44.Text = Rs5.Fields.Item("TEXTE").Value
                    Label45.Text = Rs5.Fields.Item("TEXTF").Value
                    Label46.Text = Rs5.Fields.Item("TEXTG").Value
                    Label47.Text = Rs5.Fields.Item("TEXTH").Value
                    Label48.Text = Rs5.Fields.Item("TEXTI").Value
                    Label49.Text = Rs5.Fields.Item("TEXTJ").Value

                    Label410.Text = Rs5.Fields.Item("TEXTK").Value
                    Label411.Text = Rs5.Fields.Item("TEXTL").Value
                    Label412.Text = Rs5.Fields.Item("TEXTM").Value
                    Label413.Text = Rs5.Fields.Item("TEXTN").Value
                    Label414.Text = Rs5.Fields.Item("TEXTO").Value
                    Label415.Text = Rs5.Fields.Item("TEXTP").Value
                    Label416.Text = Rs5.Fields.Item("TEXTQ").Value
                    Label417.Text = Rs5.Fields.Item("TEXTR").Value
                    Label418.Text = Rs5.Fields.Item("TEXTS").Value
                    Label419.Text = Rs5.Fields.Item("TEXTT").Value

                    Text10.Text = Rs5.Fields.Item("FLDA").Value
                    Text11.Text = Rs5.Fields.Item("FLDB").Value
                    Text12.Text = Rs5.Fields.Item("FLDC").Value
                    Text13.Text = Rs5.Fields.Item("FLDD").Value
                    Text14.Text = Rs5.Fields.Item("FLDE").Value
                    Text15.Text = Rs5.Fields.Item("FLDF").Value
                    Text16.Text = Rs5.Fields.Item("FLDG").Value
                    Text17.Text = Rs5.Fields.Item("FLDH").Value
                    Text18.Text = Rs5.Fields.Item("FLDI").Value
                    Text19.Text = Rs5.Fields.Item("FLDJ").Value

                    Text110.Text = Rs5.Fields.Item("FLDK").Value
                    Text111.Text = Rs5.Fields.Item("FLDL").Value
                    Text112.Text = Rs5.Fields.Item("FLDM").Value
                    Text113.Text = Rs5.Fields.Item("FLDN").Value
                    Text114.Text = Rs5.Fields.Item("FLDO").Value
                    Text115.Text = Rs5.Fields.Item("FLDP").Value
                    Text116.Text = Rs5.Fields.Item("FLDQ").Value
                    Text117.Text = Rs5.Fields.Item("FLDR").Value
                    Text118.Text = Rs5.Fields.Item("FLDS").Value
                    Text119.Text = Rs5.Fields.Item("FLDT").Value
                End If
                ' Runs only after the record exists, whether it was found or just added.
                ChoseFile()
            Else
                MsgBox(" 一定要輸入客戶簡名 !  否則無法做 !!")
                ' With no name, the form closes and control returns to EXPALL.
                Close()
                EXPALL.Show()
            End If
        End If
        If ExpTableStru.PIQT = "FAXLSTOSTM" Or ExpTableStru.PIQT = "WORKSHEET" Then
            If Trim(Text40.Text) <> "" Then
                ExpTableStru.WCStr = Trim(Text40.Text)
                ExpTableStru.WildChrChk()
                If ExpTableStru.WCChk = "R" Then
                    MsgBox("你在編 工廠代碼 時使用了 ~!@#$%^&*...等通用符號, 已經被改成 - 了 !!")
                    Text40.Text = ExpTableStru.NewStr
                End If

                ExpTableStru.XlsToPiQtRcd()

                Conn5 = New ADODB.Connection
                Rs5 = New ADODB.Recordset

                Mdb5 = OperDir & "CSXLSRCD.MDB;"

                Conn5.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb5 & "Jet OLEDB:Database Password=" & PSWD & ";", "", "", -1)
                Rs5.CursorLocation = ADODB.CursorLocationEnum.adUseServer
                Rs5.Index = "CSTMFCTY"
                SqlString5 = "CSXLSRCD"
                Rs5.Open(SqlString5, Conn5, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
                ' Same seek on the CSTMFCTY index as the first mode pair, with the name now being
                ' the other kind of code.
                Rs5.Seek(Text40.Text, ADODB.SeekEnum.adSeekFirstEQ)
                If Rs5.EOF Then
                    ' Same blank-record setup as above: text fields get "" and others get 0, then
                    ' the key is set last.
                    Rs5.AddNew()
                    Dim j As Integer
                    For j = 0 To Rs5.Fields.Count - 1
                        If Rs5.Fields.Item(j).Type = 202 Then
                            Rs5.Fields.Item(j).Value = ""
                        Else
                            Rs5.Fields.Item(j).Value = 0
                        End If
                    Next j
                    Rs5.Fields.Item("CSTMFCTY").Value = Text40.Text
                    Rs5.Update()
                    Dim k As Integer
                    ' The 20 label/text pairs are cleared by built names, as in the first mode
                    ' pair.
                    For k = 0 To 19
                        Me.Controls("Label4" & k).Text = "----空欄"
                        Me.Controls("Text1" & k).Text = ""
                    Next
                Else
                    ' Same letter mapping as the first mode pair: TEXTA–TEXTT go to
                    ' Label40–Label419, and FLDA–FLDT go to Text10–Text119.
                    Label40.Text = Rs5.Fields.Item("TEXTA").Value
                    Label41.Text = Rs5.Fields.Item("TEXTB").Value
                    Label42.Text = Rs5.Fields.Item("TEXTC").Value
                    Label43.Text = Rs5.Fields.Item("TEXTD").Value
                    Label44.Text = Rs5.Fields.Item("TEXTE").Value
                    Label45.Text = Rs5.Fields.Item("TEXTF").Value
                    Label46.Text = Rs5.Fields.Item("TEXTG").Value
                    Label47.Text = Rs5.Fields.Item("TEXTH").Value
                    Label48.Text = Rs5.Fields.Item("TEXTI").Value
                    Label49.Text = Rs5.Fields.Item("TEXTJ").Value

                    Label410.Text = Rs5.Fields.Item("TEXTK").Value
                    Label411.Text = Rs5.Fields.Item("TEXTL").Value
                    Label412.Text = Rs5.Fields.Item("TEXTM").Value
                    Label413.Text = Rs5.Fields.Item("TEXTN").Value
                    Label414.Text = Rs5.Fields.Item("TEXTO").Value
                    Label415.Text = Rs5.Fields.Item("TEXTP").Value
                    Label416.Text = Rs5.Fields.Item("TEXTQ").Value
                    Label417.Text = Rs5.Fields.Item("TEXTR").Value
                    Label418.Text = Rs5.Fields.Item("TEXTS").Value
                    Label419.Text = Rs5.Fields.Item("TEXTT").Value

                    Text10.Text = Rs5.Fields.Item("FLDA").Value
                    Text11.Text = Rs5.Fields.Item("FLDB").Value
                    Text12.Text = Rs5.Fields.Item("FLDC").Value
                    Text13.Text = Rs5.Fields.Item("FLDD").Value
                    Text14.Text = Rs5.Fields.Item("FLDE").Value
                    Text15.Text = Rs5.Fields.Item("FLDF").Value
                    Text16.Text = Rs5.Fields.Item("FLDG").Value
                    Text17.Text = Rs5.Fields.Item("FLDH").Value
                    Text18.Text = Rs5.Fields.Item("FLDI").Value
                    Text19.Text = Rs5.Fields.Item("FLDJ").Value

                    Text110.Text = Rs5.Fields.Item("FLDK").Value
                    Text111.Text = Rs5.Fields.Item("FLDL").Value
                    Text112.Text = Rs5.Fields.Item("FLDM").Value
                    Text113.Text = Rs5.Fields.Item("FLDN").Value
                    Text114.Text = Rs5.Fields.Item("FLDO").Value
                    Text115.Text = Rs5.Fields.Item("FLDP").Value
                    Text116.Text = Rs5.Fields.Item("FLDQ").Value
                    Text117.Text = Rs5.Fields.Item("FLDR").Value
                    Text118.Text = Rs5.Fields.Item("FLDS").Value
                    Text119.Text = Rs5.Fields.Item("FLDT").Value
                End If
                ChoseFile()
            Else
                MsgBox(" 一定要輸入工廠代碼 !  否則無法做 !!")
                Close()
                EXPALL.Show()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Hides the form's controls, offers an Excel file filter suited to the installed version, and
    ''' then shows either a lone exit button or a start/exit pair.
    ''' </summary>
    Sub ChoseFile()
        Call ControlHide()
        ' An Excel instance is created here only to read its Version; the reference is dropped
        ' right after.
        oXL = New Excel.Application
        ExcelVer = oXL.Version
        oXL = Nothing

        FDialog1.Title = "請選客戶EXCEL工作表的路徑及資料夾"

        ' A version number above 10 also offers .XLSX; otherwise only .XLS is listed.
        If ExcelVer > 10 Then
            FDialog1.Filter = "請於選到的路徑去找檔案 |*.XLS;*.XLSX"
        Else
            FDialog1.Filter = "請於選到的路徑去找檔案 |*.XLS"
        End If
        ' Clearing FileName first means a dialog that returns without a choice leaves an empty
        ' name. The empty name is how the code below detects that no file was chosen, since the
        ' ShowDialog result is not checked.
        FDialog1.FileName = ""
        FDialog1.ShowDialog()
        CHOFILE = FDialog1.FileName
        If Trim(CHOFILE) = "" Then
            CmdEnd.Visible = True
            ' Sizes are scaled by ScrRate (vertical) and ScrRate2 (horizontal); for example, with
            ' both at 0.1 the button sits at Top 250 and Left 250 and is 80 by 660.
            CmdEnd.Top = ScrRate * 2500
            CmdEnd.Left = ScrRate2 * 2500
            CmdEnd.Height = ScrRate * 800
            CmdEnd.Width = ScrRate2 * 6600
            CmdEnd.Text = "你沒有選任何檔案 !!  請於此點一下 !!"
        Else
            ' NtuFctyCheck runs before the start button appears.
            NtuFctyCheck()
            CmdDo.Visible = True
            ' Both buttons share Top and Height. CmdDo spans 0 to ScrRate2*4800, and CmdEnd starts
            ' at exactly that Left, so the two sit edge to edge.
            CmdDo.Top = ScrRate * 6000
            CmdDo.Left = 0
            CmdDo.Height = ScrRate * 600
            CmdDo.Width = ScrRate2 * 4800
            CmdDo.Text = "點此一下開始匯入"

            CmdEnd.Visible = True
            CmdEnd.Top = ScrRate * 6000
            CmdEnd.Left = ScrRate2 * 4800
            CmdEnd.Height = ScrRate * 600
            CmdEnd.Width = ScrRate2 * 4800
            CmdEnd.Text = "點此一下離開"
        End If
    End Sub
End Class
