' Two routines load the current Rs1 row into a shared set of labels (LblExp0–LblExp7) and text
' boxes (Text10–Text17), then place them on the form. InvDetailSave writes those boxes back to the
' same invoice columns that InvDetail read, so the box-to-column mapping in the two routines must
' stay matched. JalrinexDetail reuses the same boxes for a different set of columns. Positions are
' design sizes multiplied by ScrRate vertically and ScrRate2 horizontally.
Imports ADODB, System.Data.OleDb
Partial Public Class ExpStJalrinexInv
    Inherits System.Windows.Forms.Form

    Public Sub InvDetail()
        Dim K As Integer
        ' All eight labels are hidden and blanked first, so no caption from an earlier layout
        ' survives; the labels this layout needs are shown again below.
        For K = 0 To 7
            Me.Controls("LblExp" & K).Visible = False : Me.Controls("LblExp" & K).Text = ""
        Next
        Text10.Text = Rs1.Fields("BRCN").Value : Text11.Text = Rs1.Fields("CODENBR").Value : Text12.Text = Rs1.Fields("UPINV").Value
        Text13.Text = Rs1.Fields("UNIT").Value : Text14.Text = Rs1.Fields("DESE1").Value : Text15.Text = Rs1.Fields("DESE2").Value
        Text16.Text = Rs1.Fields("BTL1").Value : Text17.Text = Rs1.Fields("BTL2").Value
        ' Each limit belongs to the column its box edits; for example, Text11 holds CODENBR and
        ' accepts up to 22 characters.
        Text10.MaxLength = 4 : Text11.MaxLength = 22 : Text12.MaxLength = 10 : Text13.MaxLength = 5 : Text14.MaxLength = 30
        Text15.MaxLength = 30 : Text16.MaxLength = 90 : Text17.MaxLength = 90
        For i = 0 To 7
            ' Labels 0–6 are sized and shown, and all eight boxes Text10–Text17 are shown; LblExp7
            ' is set up separately because it holds the record caption rather than a field name.
            If i <= 6 Then Me.Controls("LblExp" & i).Visible = True : Me.Controls("LblExp" & i).Height = 300 * ScrRate : Me.Controls("LblExp" & i).Width = 1000 * ScrRate2
            Me.Controls("Text1" & i).Visible = True : Me.Controls("Text1" & i).Height = 300 * ScrRate
        Next i

        ' LblExp7's height and width are fixed values and are not scaled by ScrRate or ScrRate2.
        LblExp7.Visible = True : LblExp7.Top = 5420 * ScrRate : LblExp7.Left = 0 * ScrRate2 : LblExp7.Height = 280 : LblExp7.Width = 2500
        LblExp7.Text = "現在在修改第 " & Rs1.Fields("itmrec").Value & " 筆"

        LblExp0.Top = 5700 * ScrRate : LblExp0.Left = 0 * ScrRate2 : LblExp0.Text = "分類索引"
        ' Each box starts where its label ends. With ScrRate2 = 1, LblExp0 is 1000 wide at Left 0,
        ' so Text10 starts at 1000. This depends on the widths set in the loop above.
        Text10.Top = LblExp0.Top : Text10.Left = LblExp0.Left + LblExp0.Width : Text10.Width = 500 * ScrRate2
        LblExp1.Top = 5700 * ScrRate : LblExp1.Left = 1800 * ScrRate2 : LblExp1.Text = "押匯編號"
        Text11.Top = LblExp1.Top : Text11.Left = LblExp1.Left + LblExp1.Width : Text11.Width = 2000 * ScrRate2
        LblExp2.Top = 5700 * ScrRate : LblExp2.Left = 4800 * ScrRate2 : LblExp2.Text = "押匯單價"
        Text12.Top = LblExp2.Top : Text12.Left = LblExp2.Left + LblExp2.Width : Text12.Width = 1500 * ScrRate2
        LblExp3.Top = 5700 * ScrRate : LblExp3.Left = 7500 * ScrRate2 : LblExp3.Text = "產品單位"
        Text13.Top = LblExp3.Top : Text13.Left = LblExp3.Left + LblExp3.Width : Text13.Width = 800 * ScrRate2
        LblExp4.Top = 6000 * ScrRate : LblExp4.Left = 0 * ScrRate2 : LblExp4.Text = "押匯品名"
        Text14.Top = LblExp4.Top : Text14.Left = LblExp4.Left + LblExp4.Width : Text14.Width = 3600 * ScrRate2
        ' Text15 has no label of its own; it continues the DESE row to the right of Text14, at
        ' 4800.
        Text15.Top = LblExp4.Top : Text15.Left = 4800 * ScrRate2 : Text15.Width = 3600 * ScrRate2
        LblExp5.Top = 6300 * ScrRate : LblExp5.Left = 0 * ScrRate2 : LblExp5.Text = "分類明細"
        Text16.Top = LblExp5.Top : Text16.Left = LblExp5.Left + LblExp5.Width : Text16.Width = 8500 * ScrRate2
        LblExp6.Top = 6600 * ScrRate : LblExp6.Left = 0 * ScrRate2 : LblExp6.Text = "分類明細"
        Text17.Top = LblExp6.Top : Text17.Left = LblExp6.Left + LblExp6.Width : Text17.Width = 8500 * ScrRate2
        Text10.Focus()
    End Sub

    Public Sub InvDetailSave()
        ' Numeric columns are written only when the box parses as a number. "12.5" stores 12.5,
        ' while an empty or non-numeric box leaves the stored value unchanged.
        If IsNumeric(Text10.Text) = True Then Rs1.Fields("BRCN").Value = CDbl(Text10.Text)
        Rs1.Fields("CODENBR").Value = Text11.Text
        If IsNumeric(Text12.Text) = True Then Rs1.Fields("UPINV").Value = CDbl(Text12.Text)
        Rs1.Fields("UNIT").Value = Text13.Text : Rs1.Fields("DESE1").Value = Text14.Text : Rs1.Fields("DESE2").Value = Text15.Text
        Rs1.Fields("BTL1").Value = Text16.Text : Rs1.Fields("BTL2").Value = Text17.Text

        ' Rs1 is committed before the mirror step, so the main row is saved even when the second
        ' recordset has no matching row.
        Rs1.Update()
        ' For any PIQT other than "DOCA", the edit is also copied into Rs11; these globals are
        ' filled from the saved row before OpenInvEachPi is called.
        If ExpTableStru.PIQT <> "DOCA" Then
            OCMPI = Trim(Rs1.Fields("PINO").Value) : CMPI = Trim(Rs1.Fields("PINO").Value) : DEPTCODE = Trim(Rs1.Fields("OTR5").Value)
            MPIN = Rs1.Fields("SRCN").Value
            '20150720增加,下面是為了第二部發票同時改檔
            If Trim(OCMPI) <> "" Then
                OpenInvEachPi()
                ' An SRCN of 0 skips the lookup. Otherwise, if the Seek lands on EOF, the copy is
                ' skipped without error.
                If MPIN <> 0 Then
                    Rs11.Seek(MPIN)
                    If Not Rs11.EOF = True Then
                        If IsNumeric(Text10.Text) = True Then Rs11.Fields("BRCN").Value = CDbl(Text10.Text)
                        Rs11.Fields("CODENBR").Value = Text11.Text
                        If IsNumeric(Text12.Text) = True Then Rs11.Fields("UPINV").Value = CDbl(Text12.Text)
                        Rs11.Fields("UNIT").Value = Text13.Text : Rs11.Fields("DESE1").Value = Text14.Text : Rs11.Fields("DESE2").Value = Text15.Text
                        Rs11.Fields("BTL1").Value = Text16.Text : Rs11.Fields("BTL2").Value = Text17.Text
                        Rs11.Update()
                    End If
                End If
                ' Whenever PINO is non-blank, Rs11 and Conn11 are closed and RsOp11 is set to "N",
                ' whether or not a row was found.
                Rs11.Close() : Conn11.Close() : RsOp11 = "N"
            End If
        End If
        ' After Requery, setting the ITMREC index and seeking TxtNbr0 returns the cursor to the
        ' edited item. PageBeginItem and LodrQtItemShowINV then redraw the list starting from that
        ' item.
        Rs1.Requery() : Rs1.Index = "ITMREC" : Rs1.Seek(TxtNbr0.Text) : PageBeginItem = TxtNbr0.Text : LodrQtItemShowINV()
    End Sub

    ''' <summary>
    ''' Follows the same steps as InvDetail, but maps CCDE, FBND, CBCNBR, UPCBC, CUNIT, DESC1 and
    ''' DESC2 into Text10–Text16.
    ''' </summary>
    Public Sub JalrinexDetail()
        Dim K As Integer
        For K = 0 To 7
            Me.Controls("LblExp" & K).Visible = False : Me.Controls("LblExp" & K).Text = ""
        Next
        Text10.Text = Rs1.Fields("CCDE").Value : Text11.Text = Rs1.Fields("FBND").Value : Text12.Text = Rs1.Fields("CBCNBR").Value
        Text13.Text = Rs1.Fields("UPCBC").Value : Text14.Text = Rs1.Fields("CUNIT").Value : Text15.Text = Rs1.Fields("DESC1").Value
        Text16.Text = Rs1.Fields("DESC2").Value
        ' For example, Text10 accepts up to 17 characters for CCDE.
        Text10.MaxLength = 17 : Text11.MaxLength = 10 : Text12.MaxLength = 22 : Text13.MaxLength = 10 : Text14.MaxLength = 5
        Text15.MaxLength = 30 : Text16.MaxLength = 30
        ' The JALRINEX layout uses only the seven boxes Text10–Text16, so this loop stops at 6.
        For i = 0 To 6
            If i <= 6 Then Me.Controls("LblExp" & i).Visible = True : Me.Controls("LblExp" & i).Height = 300 * ScrRate : Me.Controls("LblExp" & i).Width = 1000 * ScrRate2
            Me.Controls("Text1" & i).Visible = True : Me.Controls("Text1" & i).Height = 300 * ScrRate
        Next i
        LblExp7.Visible = True : LblExp7.Top = 5420 * ScrRate : LblExp7.Left = 0 * ScrRate2 : LblExp7.Height = 280 : LblExp7.Width = 2500
        LblExp7.Text = "現在在修改第 " & Rs1.Fields("itmrec").Value & " 筆"

        LblExp0.Top = 5700 * ScrRate : LblExp0.Left = 0 * ScrRate2 : LblExp0.Text = "CCC CODE"
        Text10.Top = LblExp0.Top : Text10.Left = LblExp0.Left + LblExp0.Width : Text10.Width = 2000 * ScrRate2
        LblExp1.Top = 5700 * ScrRate : LblExp1.Left = 4800 * ScrRate2 : LblExp1.Text = "BRAND"
        Text11.Top = LblExp1.Top : Text11.Left = LblExp1.Left + LblExp1.Width : Text11.Width = 2000 * ScrRate2
        LblExp2.Top = 6000 * ScrRate : LblExp2.Left = 0 * ScrRate2 : LblExp2.Text = "JALRINEX 編號"
        Text12.Top = LblExp2.Top : Text12.Left = LblExp2.Left + LblExp2.Width : Text12.Width = 2500 * ScrRate2
        LblExp3.Top = 6000 * ScrRate : LblExp3.Left = 4000 * ScrRate2 : LblExp3.Text = " JALRINEX 單價"
        Text13.Top = LblExp3.Top : Text13.Left = LblExp3.Left + LblExp3.Width : Text13.Width = 1000 * ScrRate2
        LblExp4.Top = 6000 * ScrRate : LblExp4.Left = 7000 * ScrRate2 : LblExp4.Text = "JALRINEX 單位"
        Text14.Top = LblExp4.Top : Text14.Left = LblExp4.Left + LblExp4.Width : Text14.Width = 800 * ScrRate2
        LblExp5.Top = 6300 * ScrRate : LblExp5.Left = 0 * ScrRate2 : LblExp5.Text = "報關品名"
        Text15.Top = LblExp5.Top : Text15.Left = LblExp5.Left + LblExp5.Width : Text15.Width = 3600 * ScrRate2
        Text16.Top = LblExp5.Top : Text16.Left = 4800 * ScrRate2 : Text16.Width = 3600 * ScrRate2
        ' The loop makes LblExp6 visible, but this layout has no box beside it, so its caption
        ' stays blank.
        LblExp6.Text = ""
        Text10.Focus()
    End Sub

End Class
