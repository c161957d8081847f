' Processes every Rs5 record marked "*": one with a positive BQ20 is loaded into the entry boxes
' and passed to PkPartsMainTopkg, then its mark and BQ18 to BQ20 are cleared and saved. Afterwards
' the part entry controls are hidden, Rs1 is repositioned by the saved part count for PkItemChoose
' and PiItemShowForPkaddIn, and PkPartsDesAdd runs last.
Partial Public Class PkStmOneScreen
    Inherits System.Windows.Forms.Form

    Public Sub PkPartsMainPiLoop()
        ' PartsQty is zeroed after the loop, so its count is kept here to set how far back Rs1
        ' starts.
        PkBackRec = PartsQty
        LASTPKG = LASTPKG
        If PartsQty > 1 Then MORE = "Y"
        If NowIndexRs5 = "ITMREC" Then
            Rs5.Requery()
            Rs5.Index = "ITMREC"
        Else
            Rs5.Requery()
            Rs5.Index = "FCTY"
        End If
        PartsTrn = 1
        Rs5.MoveFirst()
        Do While Not Rs5.EOF
            ' Marked records with zero BQ20 skip PkPartsMainTopkg but are still cleared.
            If Rs5("MEMK").Value = "*" Then
                RECN = Rs5("ITMREC").Value
                ExpTableStru.MFA = Rs5("FCTY").Value
                TXT1SHOW = "1"
                If Rs5("BQ20").Value > 0 Then
                    Text10.Text = 0
                    Text16.Text = ""
                    Text11.Text = 0
                    Text12.Text = Rs5("BQ20").Value
                    Text13.Text = 0
                    Text14.Text = 0
                    Text15.Text = 0
                    OptItem8.Checked = True
                    PkPartsMainTopkg()
                End If
                Rs5("MEMK").Value = ""
                Rs5("BQ20").Value = 0
                Rs5("BQ19").Value = 0
                Rs5("BQ18").Value = 0
                Rs5.Update()
                PartsTrn = PartsTrn + 1
                ' Requery loses the position, so the record is sought again by its key before
                ' MoveNext.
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
        PartsQty = 0 : Dim X As Integer : For X = 0 To 17
            PanelRs1Pk.Controls("Label1" & X).Visible = False
            PanelRs1Pk.Controls("Text1" & X).Visible = False
        Next X
        BtnCfmDo.Visible = False
        If PkBackRec > 0 Then
            Rs1.Requery()
            Rs1.Index = "ITMREC"
            Rs1.MoveLast()
            ' With three parts, Rs1 steps back three records from its last; reaching BOF falls
            ' back to the first.
            Do While PkBackRec > 0
                Rs1.MovePrevious()
                PkBackRec = PkBackRec - 1
            Loop
            If Rs1.BOF Then Rs1.MoveFirst()
            BgnItemRs1 = Rs1("ITMREC").Value
            NowRs1Size = "SMALL"
            BeginShowRs1 = "N"
            PkItemChoose()
            PiItemShowForPkaddIn()
        End If
        PkBackRec = 1
        PkPartsDesAdd()
    End Sub
End Class
