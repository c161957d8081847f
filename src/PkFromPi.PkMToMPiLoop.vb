' Builds an 18-row label and text box area beside the packing grid, then turns each Rs5 row marked
' "*" into a packing entry through PkMToMpkg. PkmTomMainDesAdd must run first because it
' positions, captions and clears the boxes. PkMToMPiLoop saves what the user typed, fills the
' boxes row by row and writes each one, then restores the saved values. It writes one closing
' entry from those values, hides the area and moves Rs1 back near its end before redisplaying. The
' counter MtoMTrn is compared with MtoMQty to choose the option button for the first, middle and
' last rows.
Imports ADODB
Partial Public Class PkFromPi
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set to "1" while marked Rs5 rows are passed to PkMToMpkg and to "2" for the closing call
    ''' after the loop.
    ''' </summary>
    Dim TXT1SHOW As Object

#Region " PI TO PK MAIN SUB"
    Sub PkmTomMainDesAdd()
        PanelRs1Pk.Left = Me.Left
        PanelRs1Pk.Width = Me.Left + ScrRate2 * 8500
        DGd1.Left = PanelRs1Pk.Left
        PanelRs5Pi.Left = Me.Left + ScrRate2 * 8500
        PanelRs5Pi.Width = ScrRate2 * 1000
        DGd5.Width = ScrRate2 * 1000
        ' Controls are looked up by name, so Label10 to Label117 and Text10 to Text117 must exist
        ' in PanelRs1Pk. Rows start 1000 units down and sit 250 apart, so Xc = 3 gives a top of
        ' ScrRate * 1750.
        For Xc = 0 To 17
            PanelRs1Pk.Controls("Label1" & Xc).Visible = True
            PanelRs1Pk.Controls("Label1" & Xc).Top = ScrRate * 1000 + ScrRate * Xc * 250
            PanelRs1Pk.Controls("Label1" & Xc).Left = DGd1.Left + DGd1.Width + ScrRate2 * 100
            PanelRs1Pk.Controls("Label1" & Xc).Height = ScrRate * 250
            PanelRs1Pk.Controls("Label1" & Xc).Width = ScrRate2 * 600
            PanelRs1Pk.Controls("Text1" & Xc).Visible = True
            PanelRs1Pk.Controls("Text1" & Xc).Top = ScrRate * 1000 + ScrRate * Xc * 250
            PanelRs1Pk.Controls("Text1" & Xc).Left = DGd1.Left + DGd1.Width + ScrRate2 * 750
            PanelRs1Pk.Controls("Text1" & Xc).Height = ScrRate * 250
            ' Boxes 0 to 7 hold short numbers and get the narrow width. Boxes 8 to 17 get five
            ' times that width.
            If Xc <= 7 Then
                PanelRs1Pk.Controls("Text1" & Xc).Width = ScrRate2 * 600
            Else
                PanelRs1Pk.Controls("Text1" & Xc).Width = ScrRate2 * 3000
            End If
            PanelRs1Pk.Controls("Text1" & Xc).Text = ""
        Next Xc
        ' The package number box starts one past LASTPKG.
        Text10.Text = LASTPKG + 1
        Text11.Enabled = True
        Text12.Enabled = True
        Label10.Text = "箱號1"
        Label11.Text = "箱號2"
        Label12.Text = "不用填"
        Label13.Text = "淨重"
        Label14.Text = "毛重"
        ' When FRTCAC is "2" the volume box is captioned CBM. Any other value captions it CFT.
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
        ' The button sits 150 units under the last row and spans both its label and its text box.
        BtnCfmDo.Top = Label117.Top + Label117.Height + ScrRate * 150
        BtnCfmDo.Left = Label117.Left
        BtnCfmDo.Height = ScrRate * 400
        BtnCfmDo.Width = Label117.Width + Text117.Width
        BtnCfmDo.ForeColor = Color.Blue
        BtnCfmDo.Text = "請按 PageDown 或點此按鈕 儲存到裝箱單"
        Text10.Focus()
    End Sub
#End Region
    Private OldText17 As Object
    Private OldText18, OldText19, OldText110, OldText111, OldText112, OldText113, OldText114 As Object
    Private OldText115, OldText116, OldText117 As Object
#Region " PI TO PK MAIN LOOP SUB"
    Sub PkMToMPiLoop()
        ' After the loop, Rs1 is stepped back this many records from its last record.
        PkBackRec = MtoMQty + 1
        '------- save data ---------
        OldText10 = Text10.Text
        OldText11 = Text11.Text
        ' Text12 is not saved. It comes back as 0 after the loop.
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
        '------- save data ---------
        If NowIndexRs5 = "ITMREC" Then
            Rs5.Requery()
            Rs5.Index = "ITMREC"
        Else
            Rs5.Requery()
            Rs5.Index = "FCTY"
        End If
        MtoMTrn = 1
        Rs5.MoveFirst()
        Do Until Rs5.EOF
            ' Only rows whose MEMK is "*" are handled. A marked row with BQ20 of zero is still
            ' cleared, but no entry is written for it.
            If Rs5!MEMK = "*" Then
                RECN = Rs5!ITMREC
                ExpTableStru.MFA = Rs5!FCTY
                TXT1SHOW = "1"
                If Rs5!BQ20 > 0 Then
                    ' With MtoMQty = 3, rows 1, 2 and 3 check OptItem5, OptItem6 and OptItem7.
                    ' With MtoMQty = 1, the single row checks OptItem5 and then OptItem7.
                    If MtoMTrn = 1 Then
                        Text10.Text = 0
                        Text16.Text = ""
                        OptItem5.Checked = True
                    ElseIf MtoMTrn > 1 And MtoMTrn < MtoMQty Then
                        Text10.Text = 0
                        Text16.Text = ""
                        OptItem6.Checked = True
                    End If
                    Text11.Text = 0
                    ' BQ20 becomes the quantity, and the weight and volume boxes are zeroed for
                    ' every row.
                    Text12.Text = Rs5!BQ20
                    If MtoMTrn = MtoMQty Then
                        Text13.Text = 0
                        Text14.Text = 0
                        Text15.Text = 0
                        OptItem7.Checked = True
                    Else
                        Text13.Text = 0
                        Text14.Text = 0
                        Text15.Text = 0
                    End If
                    PkMToMpkg()
                End If
                ' Clearing the mark and the quantities, then calling Update, keeps the row from
                ' being handled again.
                Rs5!MEMK = ""
                Rs5!BQ20 = 0
                Rs5!BQ19 = 0
                Rs5!BQ18 = 0
                Rs5.Update()
                MtoMTrn = MtoMTrn + 1
                ' Requery loses the current position, so Seek returns to the row just updated
                ' before MoveNext. The FCTY index needs both the factory and ITMREC as its key.
                If NowIndexRs5 = "ITMREC" Then
                    Rs5.Requery()
                    Rs5.Index = "ITMREC"
                    Rs5.Seek(CDbl(RECN))
                Else
                    Rs5.Requery()
                    Rs5.Index = "FCTY"
                    Rs5.Seek(New Object() {ExpTableStru.MFA, RECN})
                End If
                Rs5.MoveNext()
            Else
                Rs5.MoveNext()
            End If
        Loop
        '------- save data ---------
        Text10.Text = OldText10
        Text11.Text = OldText11
        Text12.Text = OldText12
        Text13.Text = OldText13
        Text14.Text = OldText14
        Text15.Text = OldText15
        Text16.Text = OldText16
        Text17.Text = OldText17
        Text18.Text = OldText18
        Text19.Text = OldText19
        Text110.Text = OldText110
        Text111.Text = OldText111
        Text112.Text = OldText112
        Text113.Text = OldText113
        Text114.Text = OldText114
        Text115.Text = OldText115
        Text116.Text = OldText116
        Text117.Text = OldText117
        '------- save data ---------
        MORE = "N"
        TXT1SHOW = "2"
        OptItem7.Checked = True
        PkMToMpkg()
        MtoMQty = 0
        For Xc = 0 To 17
            PanelRs1Pk.Controls("Label1" & Xc).Visible = False
            PanelRs1Pk.Controls("Text1" & Xc).Visible = False
        Next Xc
        BtnCfmDo.Visible = False
        ' With MtoMQty = 2, PkBackRec is 3, so Rs1 moves to its last record and then back three.
        ' If that runs past the start, BOF is corrected with MoveFirst. The record reached becomes
        ' BgnItemRs1 for PkItemChoose and PiItemShowForPkaddIn.
        If PkBackRec > 0 Then
            Rs1.Requery()
            Rs1.Index = "ITMREC"
            Rs1.MoveLast()
            While PkBackRec > 0
                Rs1.MovePrevious()
                PkBackRec = PkBackRec - 1
            End While
            If Rs1.BOF Then Rs1.MoveFirst()
            BgnItemRs1 = Rs1!ITMREC
            NowRs1Size = "SMALL"
            BeginShowRs1 = "N"
            PkItemChoose()
            PiItemShowForPkaddIn()
        End If
    End Sub
#End Region
End Class
