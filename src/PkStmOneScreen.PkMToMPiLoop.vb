' Drives entry of packing rows spread across several marked items. PkmTomMainDesAdd lays out and
' captions the eighteen label/text pairs in PanelRs1Pk and shows the confirm button. PkMToMPiLoop
' then snapshots those text boxes and walks Rs5. For each row flagged with MEMK "*", it fills the
' boxes from that row's BQ20 quantity, calls PkMToMpkg, and clears the flag and quantity fields.
' Afterwards the snapshot is restored and passed through PkMToMpkg once more, the panel is hidden,
' and Rs1 is moved back from its last record so the item view can be redrawn.
Imports VB = Microsoft.VisualBasic
Imports System.Windows.Forms
Partial Public Class PkStmOneScreen
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Snapshot of Text17 through Text117 taken at the start of PkMToMPiLoop and written back after
    ''' the Rs5 loop, so entries made before the loop survive the per-row overwrites.
    ''' </summary>
    Dim OldText17 As Object
    Dim OldText18 As Object
    Dim OldText19 As Object
    Dim OldText110 As Object
    Dim OldText111 As Object
    Dim OldText112, OldText113, OldText114, OldText115, OldText116, OldText117 As Object

    Public Sub PkmTomMainDesAdd()
        PanelRs1Pk.Left = Me.Left
        PanelRs1Pk.Width = Me.Left + (ScrRate2 * 8500)
        DGd1.Left = PanelRs1Pk.Left
        PanelRs5Pi.Left = Me.Left + (ScrRate2 * 8500)
        PanelRs5Pi.Width = (ScrRate2 * 1000)
        DGd5.Width = (ScrRate2 * 1000)
        ' Controls are looked up by name, so Label10..Label117 and Text10..Text117 must exist in
        ' PanelRs1Pk. Rows are stacked 250 units apart starting at 1000, so i = 3 gives Top =
        ' ScrRate * 1750.
        For i = 0 To 17
            PanelRs1Pk.Controls("Label1" & i).Visible = True
            PanelRs1Pk.Controls("Label1" & i).Top = (ScrRate * 1000) + (ScrRate * i * 250)
            PanelRs1Pk.Controls("Label1" & i).Left = DGd1.Left + DGd1.Width + (ScrRate2 * 100)
            PanelRs1Pk.Controls("Label1" & i).Height = (ScrRate * 250)
            PanelRs1Pk.Controls("Label1" & i).Width = (ScrRate2 * 600)
            PanelRs1Pk.Controls("Text1" & i).Visible = True
            PanelRs1Pk.Controls("Text1" & i).Top = (ScrRate * 1000) + (ScrRate * i * 250)
            PanelRs1Pk.Controls("Text1" & i).Left = DGd1.Left + DGd1.Width + (ScrRate2 * 750)
            PanelRs1Pk.Controls("Text1" & i).Height = (ScrRate * 250)
            ' Boxes 0 to 7 get the narrow width and boxes 8 to 17 get five times that width.
            If i <= 7 Then
                PanelRs1Pk.Controls("Text1" & i).Width = (ScrRate2 * 600)
            Else
                PanelRs1Pk.Controls("Text1" & i).Width = (ScrRate2 * 3000)
            End If
            PanelRs1Pk.Controls("Text1" & i).Text = ""
        Next
        ' The package number offered starts one past LASTPKG.
        Text10.Text = LASTPKG + 1
        Text11.Enabled = True
        Text12.Enabled = True
        Label10.Text = "箱號1"
        Label11.Text = "箱號2"
        Label12.Text = "不用填"
        Label13.Text = "淨重"
        Label14.Text = "毛重"
        If FRTCAC = "2" Then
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
        ' The button is placed just below the last row and spans both the label column and the
        ' text column.
        BtnCfmDo.Top = Label117.Top + Label117.Height + (ScrRate * 150)
        BtnCfmDo.Left = Label117.Left
        BtnCfmDo.Height = ScrRate * 400
        BtnCfmDo.Width = Label117.Width + Text117.Width
        BtnCfmDo.ForeColor = Color.Blue
        BtnCfmDo.Text = "請按 PageDown 或點此按鈕 儲存到裝箱單"
        Text10.Focus()
    End Sub
    Public Sub PkMToMPiLoop()
        ' Taken from MtoMQty before MtoMQty is reset to zero further down. It is the number of
        ' steps Rs1 is moved back from its last record at the end.
        PkBackRec = MtoMQty + 1
        OldText10 = Text10.Text
        OldText11 = Text11.Text
        ' Text12 is restored to 0, not to its current text.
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
        ' MtoMTrn counts marked rows from 1 and chooses the option for each pass. The first pass
        ' gets OptItem5, later passes below MtoMQty get OptItem6, and the pass equal to MtoMQty
        ' gets OptItem7. With MtoMQty = 3 the rows get OptItem5, OptItem6, OptItem7; with MtoMQty
        ' = 1 the single row is set to OptItem5 and then to OptItem7.
        MtoMTrn = 1
        Rs5.MoveFirst()
        Do While Not Rs5.EOF
            If Rs5.Fields("MEMK").Value = "*" Then
                RECN = Rs5.Fields("ITMREC").Value
                MFA = Rs5.Fields("FCTY").Value
                TXT1SHOW = "1"
                ' A marked row with no BQ20 quantity skips PkMToMpkg, but it is still unmarked and
                ' still advances MtoMTrn.
                If Rs5.Fields("BQ20").Value > 0 Then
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
                    Text12.Text = Rs5.Fields("BQ20").Value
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
                ' Clearing the mark before Update stops the row from being processed again after
                ' the requery below.
                Rs5.Fields("MEMK").Value = ""
                Rs5.Fields("BQ20").Value = 0
                Rs5.Fields("BQ19").Value = 0
                Rs5.Fields("BQ18").Value = 0
                Rs5.Update()
                MtoMTrn = MtoMTrn + 1
                ' Requery loses the cursor position, so the row is found again by its key (ITMREC
                ' alone, or FCTY plus ITMREC) before MoveNext continues the walk.
                If NowIndexRs5 = "ITMREC" Then
                    Rs5.Requery()
                    Rs5.Index = "ITMREC"
                    Rs5.Seek(CDbl(RECN))
                Else
                    Rs5.Requery()
                    Rs5.Index = "FCTY"
                    Rs5.Seek(New Object() {MFA, RECN})
                End If
                Rs5.MoveNext()
            Else
                Rs5.MoveNext()
            End If
        Loop
        ' With the saved values back in place, the final PkMToMpkg call below works on the user's
        ' own entries, using TXT1SHOW = "2" and OptItem7.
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

        MORE = "N"
        TXT1SHOW = "2"
        OptItem7.Checked = True
        PkMToMpkg()
        MtoMQty = 0
        For i = 0 To 17
            PanelRs1Pk.Controls("Label1" & i).Visible = False
            PanelRs1Pk.Controls("Text1" & i).Visible = False
        Next
        BtnCfmDo.Visible = False
        If PkBackRec > 0 Then
            Rs1.Requery()
            Rs1.Index = "ITMREC"
            Rs1.MoveLast()
            ' For example, with MtoMQty = 3, PkBackRec is 4, so Rs1 steps back four records from
            ' its last ITMREC record. That record's ITMREC then becomes BgnItemRs1.
            Do While PkBackRec > 0 'TO FIND THE CURRENT RECORD
                Rs1.MovePrevious()
                PkBackRec = PkBackRec - 1
            Loop
            BgnItemRs1 = Rs1.Fields("ITMREC").Value
            NowRs1Size = "SMALL"
            BeginShowRs1 = "N"
            PkItemChoose()
            PiItemShowForPkaddIn()
        End If

    End Sub

End Class
