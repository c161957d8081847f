' Lays out a form panel of 18 label/text pairs for entering one shared package, then turns each
' marked row of the Rs5 recordset into package entries through PkMToMpkg. PkmTomMainDesAdd must
' run first: it shows and clears the fields, proposes the next package number and shows BtnCfmDo.
' PkMToMPiLoop then walks Rs5, fills the fields for each marked row and clears its marks.
' Afterwards it puts the fields back, hides them again and repositions Rs1 so the new entries are
' shown. Both methods share form-level state such as MtoMQty, MtoMTrn, TXT1SHOW and the OldText
' values.
Imports ADODB

Partial Public Class PkFromPi2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sizes the panels and the entry grid from ScrRate and ScrRate2, then captions and clears the
    ''' 18 fields and focuses the package number field.
    ''' </summary>
    Public Sub PkmTomMainDesAdd()
        PanelRs1Pk.Left = Me.Left
        PanelRs1Pk.Width = Me.Left + ScrRate2 * 8500
        DGd1.Left = PanelRs1Pk.Left
        PanelRs5Pi.Left = Me.Left + ScrRate2 * 8500
        PanelRs5Pi.Width = ScrRate2 * 1000
        DGd5.Width = ScrRate2 * 1000
        ' Names are built as "Label1"/"Text1" & I, so I = 0..17 reaches Label10..Label19 and
        ' Label110..Label117. Each row sits 250 units below the last: I = 3 gives Top =
        ' ScrRate*1000 + ScrRate*750.
        For I As Integer = 0 To 17
            PanelRs1Pk.Controls("Label1" & I).Visible = True
            PanelRs1Pk.Controls("Label1" & I).Top = ScrRate * 1000 + ScrRate * I * 250
            PanelRs1Pk.Controls("Label1" & I).Left = DGd1.Left + DGd1.Width + ScrRate2 * 100
            PanelRs1Pk.Controls("Label1" & I).Height = ScrRate * 250
            PanelRs1Pk.Controls("Label1" & I).Width = ScrRate2 * 600
            PanelRs1Pk.Controls("Text1" & I).Visible = True
            PanelRs1Pk.Controls("Text1" & I).Top = ScrRate * 1000 + ScrRate * I * 250
            PanelRs1Pk.Controls("Text1" & I).Left = DGd1.Left + DGd1.Width + ScrRate2 * 750
            PanelRs1Pk.Controls("Text1" & I).Height = ScrRate * 250
            ' The first eight text boxes (Text10..Text17) are narrow numeric fields. The rest are
            ' widened for longer text.
            If I <= 7 Then
                PanelRs1Pk.Controls("Text1" & I).Width = ScrRate2 * 600
            Else
                PanelRs1Pk.Controls("Text1" & I).Width = ScrRate2 * 3000
            End If
            PanelRs1Pk.Controls("Text1" & I).Text = ""
        Next
        ' Proposes the next package number: a LASTPKG of 12 shows 13.
        Text10.Text = LASTPKG + 1
        Text11.Enabled = True
        Text12.Enabled = True
        Label10.Text = "箱號1"
        Label11.Text = "箱號2"
        Label12.Text = "不用填"
        Label13.Text = "淨重"
        Label14.Text = "毛重"
        ' The volume unit caption follows the freight setting: "2" shows CBM, anything else CFT.
        If ExpTableStru.FRTCAC = "2" Then
            Label15.Text = "CBM"
        Else
            Label15.Text = "CFT"
        End If
        Label16.Text = "附字母"
        Label17.Text = "無用途"
        Label18.Text = "每箱各裝"
        Label19.Text = "主項多少"
        Label110.Text = "數量說明"
        Label111.Text = "共 10 列"
        Label112.Text = "例如P/I"
        Label113.Text = "第幾筆"
        Label114.Text = "@裝多少"
        Label115.Text = "...."
        Label116.Text = ""
        Label117.Text = ""
        BtnCfmDo.Visible = True
        ' The confirm button is placed just under the last row and spans its label and text box.
        BtnCfmDo.Top = Label117.Top + Label117.Height + ScrRate * 150
        BtnCfmDo.Left = Label117.Left
        BtnCfmDo.Height = ScrRate * 400
        BtnCfmDo.Width = Label117.Width + Text117.Width
        BtnCfmDo.ForeColor = Color.Blue
        BtnCfmDo.Text = "請按 PageDown 或點此按鈕 儲存到裝箱單"
        Text10.Focus()
    End Sub

    Public Sub PkMToMPiLoop()
        ' Keeps one more than the marked-row count so Rs1 can later be stepped back that far from
        ' its end.
        PkBackRec = MtoMQty + 1
        ' Saves the user's entries so they can be put back after the loop overwrites the fields.
        ' Text12 is saved as 0 rather than its text.
        OldText10 = Text10.Text
        OldText11 = Text11.Text
        OldText12 = 0
        OldText13 = Text13.Text
        OldText14 = Text14.Text
        OldText15 = Text15.Text
        OldText16 = Text16.Text
        OldText17 = Text17.Text
        OldText18 = Text18.Text
        OldText19 = Text19.Text
        OldText110 = Text110.Text
        OldText111 = Text111.Text
        OldText112 = Text112.Text
        OldText113 = Text113.Text
        OldText114 = Text114.Text
        OldText115 = Text115.Text
        OldText116 = Text116.Text
        OldText117 = Text117.Text
        LASTPKG = LASTPKG
        If NowIndexRs5 = "ITMREC" Then
            Rs5.Requery()
            Rs5.Index = "ITMREC"
        Else
            Rs5.Requery()
            Rs5.Index = "FCTY"
        End If
        ' MtoMTrn counts marked rows from 1, so it selects the first, middle or last option for
        ' each row.
        MtoMTrn = 1
        Rs5.MoveFirst()
        Do While Not Rs5.EOF
            ' Only rows marked "*" are handled. The mark is cleared below, so a handled row is not
            ' picked up again after a Requery.
            If Rs5.Fields("MEMK").Value = "*" Then
                RECN = Rs5.Fields("ITMREC").Value
                ExpTableStru.MFA = Rs5.Fields("FCTY").Value
                TXT1SHOW = "1"
                ' Rows with no BQ20 quantity are unmarked but not packed. They still advance
                ' MtoMTrn.
                If Rs5.Fields("BQ20").Value > 0 Then
                    If MtoMTrn = 1 Then
                        Text10.Text = CType(0, String)
                        Text16.Text = ""
                        OptItem5.Checked = True
                    ElseIf MtoMTrn > 1 And MtoMTrn < MtoMQty Then
                        Text10.Text = CType(0, String)
                        Text16.Text = ""
                        OptItem6.Checked = True
                    End If
                    Text11.Text = CType(0, String)
                    Text12.Text = Rs5.Fields("BQ20").Value
                    ' With MtoMQty = 1, the first row checks OptItem5 and then OptItem7 here.
                    If MtoMTrn = MtoMQty Then
                        Text13.Text = CType(0, String)
                        Text14.Text = CType(0, String)
                        Text15.Text = CType(0, String)
                        OptItem7.Checked = True
                    Else
                        Text13.Text = CType(0, String)
                        Text14.Text = CType(0, String)
                        Text15.Text = CType(0, String)
                    End If
                    PkMToMpkg()
                End If
                ' Clears the mark and the BQ18–BQ20 quantities and saves the row before the
                ' Requery.
                Rs5.Fields("MEMK").Value = ""
                Rs5.Fields("BQ20").Value = 0
                Rs5.Fields("BQ19").Value = 0
                Rs5.Fields("BQ18").Value = 0
                Rs5.Update()
                MtoMTrn = MtoMTrn + 1
                ' Requery moves the cursor, so the row is found again by its key under the active
                ' index before MoveNext.
                If NowIndexRs5 = "ITMREC" Then
                    Rs5.Requery()
                    Rs5.Index = "ITMREC"
                    Rs5.Seek(CDbl(RECN), SeekEnum.adSeekFirstEQ)
                Else
                    Rs5.Requery()
                    Rs5.Index = "FCTY"
                    Rs5.Seek(New Object() {ExpTableStru.MFA, RECN}, SeekEnum.adSeekFirstEQ)
                End If
                Rs5.MoveNext()
            Else
                Rs5.MoveNext()
            End If
        Loop
        ' Puts back the fields saved before the loop.
        Text10.Text = CType(OldText10, String)
        Text11.Text = CType(OldText11, String)
        Text12.Text = CType(OldText12, String)
        Text13.Text = CType(OldText13, String)
        Text14.Text = CType(OldText14, String)
        Text15.Text = CType(OldText15, String)
        Text16.Text = CType(OldText16, String)
        Text17.Text = CType(OldText17, String)
        Text18.Text = CType(OldText18, String)
        Text19.Text = CType(OldText19, String)
        Text110.Text = CType(OldText110, String)
        Text111.Text = CType(OldText111, String)
        Text112.Text = CType(OldText112, String)
        Text113.Text = CType(OldText113, String)
        Text114.Text = CType(OldText114, String)
        Text115.Text = CType(OldText115, String)
        Text116.Text = CType(OldText116, String)
        Text117.Text = CType(OldText117, String)
        ' Runs PkMToMpkg once more in the "2" display mode with the last option checked.
        MORE = "N"
        TXT1SHOW = "2"
        OptItem7.Checked = True
        PkMToMpkg() 'EASY WRONG Here ,TXT1变成2和是否选中选择1 单选按钮必须交换次序！！！
        ' Resets the count and hides the entry fields and button until PkmTomMainDesAdd runs
        ' again.
        MtoMQty = CType(0, Double)
        For I As Integer = 0 To 17
            PanelRs1Pk.Controls("Label1" & I).Visible = False
            PanelRs1Pk.Controls("Text1" & I).Visible = False
        Next
        BtnCfmDo.Visible = False
        ' Steps back PkBackRec rows from the last row of Rs1. For example, MtoMQty = 3 gives 4
        ' steps, which lands 4 rows before the last. Running past the start sets BOF, which falls
        ' back to the first row.
        If PkBackRec > 0 Then
            Rs1.Requery()
            Rs1.Index = "ITMREC"
            Rs1.MoveLast()
            Do While PkBackRec > CType(0, Double)
                Rs1.MovePrevious()
                PkBackRec = PkBackRec - 1
            Loop
            If Rs1.BOF Then Rs1.MoveFirst()
            ' The row reached becomes the first row shown when PkItemChoose and
            ' PiItemShowForPkaddIn refresh the display.
            BgnItemRs1 = Rs1.Fields("ITMREC").Value
            NowRs1Size = "SMALL"
            BeginShowRs1 = "N"
            PkItemChoose()
            PiItemShowForPkaddIn()
        End If

    End Sub

End Class
