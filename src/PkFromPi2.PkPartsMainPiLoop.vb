' Walks Rs5, and for each row marked "*" whose BQ20 is positive it loads the entry fields and
' calls PkPartsMainTopkg. It then clears the row's mark and quantities and seeks back to that row,
' because Requery loses the position. Afterward it hides the entry controls and positions Rs1
' PartsQty records back from the end to show the added parts. It finishes with PkPartsDesAdd.
Partial Public Class PkFromPi2
    Inherits System.Windows.Forms.Form

    Public Sub PkPartsMainPiLoop()
        ' PartsQty is saved here because it is zeroed after the loop, and the Rs1 step still needs
        ' the count to know how many records to step back.
        PkBackRec = PartsQty
        LASTPKG = LASTPKG
        '* MORE
        If PartsQty > 1 Then
            MORE = "Y"
        End If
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
            ' Only marked rows are processed, and each is cleared after, so a later pass won't
            ' match it again.
            If Rs5.Fields("MEMK").Value = "*" Then
                RECN = Rs5.Fields("ITMREC").Value
                MFA = Rs5.Fields("FCTY").Value
                '* SHOW PARTS ----------------------BEGIN---------------------------*
                TXT1SHOW = "1"
                If Rs5.Fields("BQ20").Value > 0 Then
                    Text10.Text = 0
                    Text16.Text = ""
                    Text11.Text = 0
                    Text12.Text = Rs5.Fields("BQ20").Value
                    Text13.Text = 0
                    Text14.Text = 0
                    Text15.Text = 0
                    OptItem8.Checked = True
                    PkPartsMainTopkg()
                End If
                '* SHOW PARTS ----------------------END-----------------------------*
                Rs5.Fields("MEMK").Value = ""
                Rs5.Fields("BQ20").Value = 0
                Rs5.Fields("BQ19").Value = 0
                Rs5.Fields("BQ18").Value = 0
                Rs5.Update()
                PartsTrn = PartsTrn + 1
                ' Requery drops the current record, so the loop seeks back to the saved key on the
                ' same index and MoveNext resumes after it.
                If NowIndexRs5 = "ITMREC" Then
                    Rs5.Requery()
                    Rs5.Index = "ITMREC"
                    Rs5.Seek(CDbl(RECN))
                Else
                    Rs5.Requery()
                    Rs5.Index = "FCTY"
                    Rs5.Seek(New Object() {MFA, RECN})
                End If
            End If
            Rs5.MoveNext()
        Loop
        PartsQty = 0
        For x As Integer = 0 To 17
            PanelRs1Pk.Controls("Label1" & x).Visible = False
            PanelRs1Pk.Controls("Text1" & x).Visible = False
        Next
        BtnCfmDo.Visible = False
        '* ADD PATCH PARTS IN RS1
        If PkBackRec > 0 Then
            Rs1.Requery()
            Rs1.Index = "ITMREC"
            Rs1.MoveLast()
            ' With PartsQty 3 and 10 records, three MovePrevious calls go from record 10 to record
            ' 7; with fewer records BOF is hit and the next line recovers.
            Do While PkBackRec > 0
                Rs1.MovePrevious()
                PkBackRec = PkBackRec - 1
            Loop
            If Rs1.BOF Then Rs1.MoveFirst()
            BgnItemRs1 = Rs1.Fields("ITMREC").Value
            NowRs1Size = "SMALL"
            BeginShowRs1 = "N"
            PkItemChoose()
            PiItemShowForPkaddIn()
        End If
        PkBackRec = 1
        '*************************************************ADD PK ALL TO RS2 RS3 RS4
        PkPartsDesAdd()
    End Sub
End Class
