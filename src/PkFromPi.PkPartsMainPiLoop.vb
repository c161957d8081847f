' Rescans Rs5 for rows still marked "*" and, for each with a positive BQ20, loads that quantity
' into the entry boxes, selects OptItem8 and calls PkPartsMainTopkg. Each handled row is cleared
' and saved, then Rs5 is requeried and repositioned by Seek so the scan resumes after it.
' Afterwards the entry controls are hidden, Rs1 is stepped back from its end to choose where
' display starts, and PkPartsDesAdd runs last.
Imports PELNEREX.ProSinMdl01
Imports PELNEREX.ProSinMdl02
Imports PELNEREX.ProBatZwMdl
Imports PELNEREX.ProBatYsMdl
Imports PELNEREX.ProBatWbMdl
Imports PELNEREX.ProBath5Mdl
Imports PELNEREX.ExPort
Imports PELNEREX.TestOrder
Imports PELNEREX.ExpTableStru
Imports ADODB
Imports Microsoft.Office.Interop
Partial Public Class PkFromPi
    Inherits System.Windows.Forms.Form

    '查找未打印货物重新开始打印总循环流程
    Public Sub PkPartsMainPiLoop()
        ' PkBackRec keeps the starting PartsQty because PartsQty is zeroed before Rs1 is
        ' repositioned.
        PkBackRec = PartsQty : LASTPKG = LASTPKG
        '1.standing method
        If PartsQty > 1 Then MORE = "Y"
        ' The same index is restored after Requery so the later Seek matches the key layout in
        ' use.
        If NowIndexRs5 = "ITMREC" Then
            Rs5.Requery()
            Rs5.Index = "ITMREC"
        Else
            Rs5.Requery()
            Rs5.Index = "FCTY"
        End If
        '2.1.watch and dealing with
        PartsTrn = 1
        Rs5.MoveFirst()
        Do Until Rs5.EOF
            If Rs5.Fields("MEMK").Value = "*" Then  'if not printed record
                RECN = Rs5.Fields("ITMREC").Value
                MFA = Rs5.Fields("FCTY").Value          '并确定工厂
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
                    PkPartsMainTopkg() 'top
                End If
                ' Clearing MEMK and zeroing BQ18 to BQ20 stops the row from being picked up again
                ' after each requery.
                Rs5.Fields("MEMK").Value = "" 'mark it is done
                Rs5.Fields("BQ20").Value = 0
                Rs5.Fields("BQ19").Value = 0
                Rs5.Fields("BQ18").Value = 0
                Rs5.Update()
                PartsTrn = PartsTrn + 1 'next
                ' Requery loses the cursor; Seek finds the handled row again by ITMREC alone, or
                ' by factory plus ITMREC, so MoveNext continues with the following row.
                If NowIndexRs5 = "ITMREC" Then
                    Rs5.Requery()
                    Rs5.Index = "ITMREC"
                    Rs5.Seek(CDbl(RECN))
                Else
                    Rs5.Requery()
                    Rs5.Index = "FCTY"
                    Rs5.Seek(New Object() {MFA, RECN})
                End If
                Rs5.MoveNext()      '下一个记录
            Else
                Rs5.MoveNext()      '下一个记录
            End If
        Loop
        '3.CLOSE ALL ELEMENT  hidden
        PartsQty = 0
        ' Names are built by concatenation, so X=0 gives "Text10" and X=12 gives "Text112"; every
        ' such control must exist on PanelRs1Pk.
        For X = 0 To 17
            PanelRs1Pk.Controls("Label1" & X).Visible = False
            PanelRs1Pk.Controls("Text1" & X).Visible = False
        Next X
        BtnCfmDo.Visible = False
        '4.end to resume Text2 is the LOADING
        If PkBackRec > 0 Then
            Rs1.Requery()
            Rs1.Index = "ITMREC"
            Rs1.MoveLast()
            ' With PkBackRec 3, three MovePrevious calls from the last record land on the fourth
            ' from last; with fewer records BOF is reached and the next line returns to the first.
            Do While PkBackRec > 0
                Rs1.MovePrevious()
                PkBackRec = PkBackRec - 1
            Loop
            If Rs1.BOF Then Rs1.MoveFirst()
            BgnItemRs1 = Rs1.Fields("ITMREC").Value  '记住最后一个记录
            NowRs1Size = "SMALL"
            BeginShowRs1 = "N"
            PkItemChoose()
            PiItemShowForPkaddIn()
        End If
        PkBackRec = 1
        PkPartsDesAdd()  'add single multi rec
    End Sub
End Class
