' Button handlers for a form that edits rows of TABLE1 through the shared recordset
' ProSinMdl01.Rs1. Most handlers first hide Cmd24 and DGd3, then act only when ExpTableStru.PIQT
' is "DOCA", "INVEDIT" or "CMBINV". The active handlers either re-sort Rs1 or copy the DES1–DES10
' columns into another set of description columns row by row. After any change to Rs1 they close
' it, swap its SQL, reopen it and call Dgd1Refresh1 so the grid shows the new row set. Cmd119
' hides the description labels and buttons and calls FormReNew, and Cmd20 steps
' ExpTableStru.NowScr back one and calls RorL.
Partial Public Class ExpPkStmA
    Inherits System.Windows.Forms.Form

    Private Sub Cmd111_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd111.Click
        Cmd24.Visible = False : DGd3.Visible = False

        ' The three PIQT values are compared exactly, so any other value, including different
        ' letter case, makes the handler do nothing beyond hiding the two controls.
        If ExpTableStru.PIQT = "DOCA" Or ExpTableStru.PIQT = "INVEDIT" Or ExpTableStru.PIQT = "CMBINV" Then
            ProSinMdl01.Rs1.Requery()
            ' The ADO Recordset Source can only be changed while the recordset is closed, so Close
            ' must come before the new SELECT is assigned and Open is called.
            ProSinMdl01.Rs1.Close()

            ' The same columns are reloaded but sorted by BRCN instead of ITMREC, and Dgd1Refresh1
            ' then rebinds the grid to that order.
            ProSinMdl01.Rs1.Source = "SELECT ITMREC,BRCN,CODENBR,BTL1,BTL2,UNIT,UPINV,DESE1,DESE2,DESE3,DESE4,DESE5,DESE6,DESE7,DESE8,DESE9,DESE10,CSREC,PINO,CBCNBR,DESC1,DESC2,DESC3,DESC4,DESC5,DESC6,DESC7,DESC8,DESC9,DESC10,DESP1,DESP2,DESP3,DESP4,DESP5,DESP6,DESP7,DESP8,DESP9,DESP10,UPCBC,QUP,QTY,NBR,PINBR,FCTYNBR,OURNBR,BRAND,MODELA,MODELB,YEA,PICST,CST,MEA,QNTY,PACK,NW,GW,DES1,DES2,DES3,DES4,DES5,DES6,DES7,DES8,DES9,DES10,ORCN,OTL1,OTL2,UPUDR,FCTY,FBND,CCDE,TSHQTY,PSHQTY,TARQTY,PARQTY,CODEMDL,CUNIT,UP,OPICST,PPINO,CRUSD,INREC,OTQTY,SRCN FROM TABLE1 ORDER BY BRCN"
            ProSinMdl01.Rs1.Open()

            Dgd1Refresh1()
        End If
    End Sub

    Private Sub Cmd112_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd112.Click
        Cmd24.Visible = False : DGd3.Visible = False
        If ExpTableStru.PIQT = "DOCA" Or ExpTableStru.PIQT = "INVEDIT" Or ExpTableStru.PIQT = "CMBINV" Then

            ' BOF and EOF are both true only on an empty recordset; in that case MoveFirst is
            ' skipped and the loop below never runs, so only the message and the reload happen.
            If Not (ProSinMdl01.Rs1.BOF And ProSinMdl01.Rs1.EOF) Then ProSinMdl01.Rs1.MoveFirst()
            Do While ProSinMdl01.Rs1.EOF = False
                ProSinMdl01.Rs1.Fields("DESC1").Value = ProSinMdl01.Rs1.Fields("DES1").Value
                ProSinMdl01.Rs1.Fields("DESC2").Value = ProSinMdl01.Rs1.Fields("DES2").Value
                ProSinMdl01.Rs1.Fields("DESC3").Value = ProSinMdl01.Rs1.Fields("DES3").Value
                ProSinMdl01.Rs1.Fields("DESC4").Value = ProSinMdl01.Rs1.Fields("DES4").Value
                ProSinMdl01.Rs1.Fields("DESC5").Value = ProSinMdl01.Rs1.Fields("DES5").Value
                ProSinMdl01.Rs1.Fields("DESC6").Value = ProSinMdl01.Rs1.Fields("DES6").Value
                ProSinMdl01.Rs1.Fields("DESC7").Value = ProSinMdl01.Rs1.Fields("DES7").Value
                ProSinMdl01.Rs1.Fields("DESC8").Value = ProSinMdl01.Rs1.Fields("DES8").Value
                ProSinMdl01.Rs1.Fields("DESC9").Value = ProSinMdl01.Rs1.Fields("DES9").Value
                ProSinMdl01.Rs1.Fields("DESC10").Value = ProSinMdl01.Rs1.Fields("DES10").Value
                ' Each row is saved before MoveNext, so every row is written back one by one
                ' rather than in a batch. For example, a row with DES3 set to "X" leaves here with
                ' DESC3 also set to "X".
                ProSinMdl01.Rs1.Update()
                ProSinMdl01.Rs1.MoveNext()
            Loop
            MsgBox("所有的報關用品名已經和 訂單品名一樣了 !!!")

            ProSinMdl01.Rs1.Requery()
            ProSinMdl01.Rs1.Close()

            ' The reload is ordered by ITMREC and puts DESC1–DESC10 right after ITMREC and CSREC,
            ' so the columns just overwritten come first in the result.
            ProSinMdl01.Rs1.Source = "SELECT ITMREC,CSREC,DESC1,DESC2,DESC3,DESC4,DESC5,DESC6,DESC7,DESC8,DESC9,DESC10,DESE1,DESE2,DESE3,DESE4,DESE5,DESE6,DESE7,DESE8,DESE9,DESE10,DESP1,DESP2,DESP3,DESP4,DESP5,DESP6,DESP7,DESP8,DESP9,DESP10,UPINV,UPCBC,QUP,QTY,UNIT,NBR,CODENBR,CBCNBR,PINBR,FCTYNBR,OURNBR,BRAND,MODELA,MODELB,YEA,PICST,FCTY,CST,MEA,QNTY,PACK,NW,GW,DES1,DES2,DES3,DES4,DES5,DES6,DES7,DES8,DES9,DES10,ORCN,OTL1,OTL2,UPUDR,BRCN,BTL1,BTL2,TSHQTY,PSHQTY,TARQTY,PARQTY,CODEMDL,CUNIT,UP,OPICST,PPINO,CRUSD,INREC,OTQTY,PINO,SRCN FROM TABLE1 ORDER BY ITMREC"
            ProSinMdl01.Rs1.Open()

            Dgd1Refresh1()
        End If
    End Sub

    Private Sub Cmd113_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd113.Click
        Cmd24.Visible = False : DGd3.Visible = False
        If ExpTableStru.PIQT = "DOCA" Or ExpTableStru.PIQT = "INVEDIT" Or ExpTableStru.PIQT = "CMBINV" Then

            ' Same copy loop as Cmd112, but the target is DESE1–DESE10. The empty-recordset guard
            ' works the same way.
            If Not (ProSinMdl01.Rs1.BOF And ProSinMdl01.Rs1.EOF) Then ProSinMdl01.Rs1.MoveFirst()
            Do While ProSinMdl01.Rs1.EOF = False
                ProSinMdl01.Rs1.Fields("DESE1").Value = ProSinMdl01.Rs1.Fields("DES1").Value
                ProSinMdl01.Rs1.Fields("DESE2").Value = ProSinMdl01.Rs1.Fields("DES2").Value
                ProSinMdl01.Rs1.Fields("DESE3").Value = ProSinMdl01.Rs1.Fields("DES3").Value
                ProSinMdl01.Rs1.Fields("DESE4").Value = ProSinMdl01.Rs1.Fields("DES4").Value
                ProSinMdl01.Rs1.Fields("DESE5").Value = ProSinMdl01.Rs1.Fields("DES5").Value
                ProSinMdl01.Rs1.Fields("DESE6").Value = ProSinMdl01.Rs1.Fields("DES6").Value
                ProSinMdl01.Rs1.Fields("DESE7").Value = ProSinMdl01.Rs1.Fields("DES7").Value
                ProSinMdl01.Rs1.Fields("DESE8").Value = ProSinMdl01.Rs1.Fields("DES8").Value
                ProSinMdl01.Rs1.Fields("DESE9").Value = ProSinMdl01.Rs1.Fields("DES9").Value
                ProSinMdl01.Rs1.Fields("DESE10").Value = ProSinMdl01.Rs1.Fields("DES10").Value
                ProSinMdl01.Rs1.Update()
                ProSinMdl01.Rs1.MoveNext()
            Loop
            MsgBox("所有的押匯用品名已經和 訂單品名一樣了 !!!")

            ProSinMdl01.Rs1.Requery()
            ProSinMdl01.Rs1.Close()

            ' The reload lists DESE1–DESE10 right after ITMREC and CSREC, mirroring how Cmd112
            ' puts its own target columns first.
            ProSinMdl01.Rs1.Source = "SELECT ITMREC,CSREC,DESE1,DESE2,DESE3,DESE4,DESE5,DESE6,DESE7,DESE8,DESE9,DESE10,DESP1,DESP2,DESP3,DESP4,DESP5,DESP6,DESP7,DESP8,DESP9,DESP10,UPINV,UPCBC,QUP,QTY,UNIT,NBR,CODENBR,CBCNBR,PINBR,FCTYNBR,OURNBR,BRAND,MODELA,MODELB,YEA,PICST,FCTY,CST,MEA,QNTY,PACK,NW,GW,DES1,DES2,DES3,DES4,DES5,DES6,DES7,DES8,DES9,DES10,ORCN,OTL1,OTL2,UPUDR,DESC1,DESC2,DESC3,DESC4,DESC5,DESC6,DESC7,DESC8,DESC9,DESC10,BRCN,BTL1,BTL2,TSHQTY,PSHQTY,TARQTY,PARQTY,CODEMDL,CUNIT,UP,OPICST,PPINO,CRUSD,INREC,OTQTY,PINO,SRCN FROM TABLE1 ORDER BY ITMREC"
            ProSinMdl01.Rs1.Open()

            Dgd1Refresh1()
        End If
    End Sub

    Private Sub Cmd114_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd114.Click
        Cmd24.Visible = False : DGd3.Visible = False

        If ExpTableStru.PIQT = "DOCA" Or ExpTableStru.PIQT = "INVEDIT" Or ExpTableStru.PIQT = "CMBINV" Then
        End If
    End Sub

    Private Sub Cmd115_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd115.Click
        Cmd24.Visible = False : DGd3.Visible = False

        If ExpTableStru.PIQT = "DOCA" Or ExpTableStru.PIQT = "INVEDIT" Or ExpTableStru.PIQT = "CMBINV" Then
        End If
    End Sub

    Private Sub Cmd116_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd116.Click
        Cmd24.Visible = False : DGd3.Visible = False

        If ExpTableStru.PIQT = "DOCA" Or ExpTableStru.PIQT = "INVEDIT" Or ExpTableStru.PIQT = "CMBINV" Then
        End If
    End Sub

    Private Sub Cmd117_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd117.Click
        Cmd24.Visible = False : DGd3.Visible = False

        If ExpTableStru.PIQT = "DOCA" Or ExpTableStru.PIQT = "INVEDIT" Or ExpTableStru.PIQT = "CMBINV" Then

        End If
    End Sub


    Private Sub Cmd118_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd118.Click
        Cmd24.Visible = False : DGd3.Visible = False

        If ExpTableStru.PIQT = "DOCA" Or ExpTableStru.PIQT = "INVEDIT" Or ExpTableStru.PIQT = "CMBINV" Then
        End If
    End Sub

    Private Sub Cmd119_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd119.Click
        '返回到 PkStmt

        For i = 0 To 20
            ' Me.Controls looks up a direct child by name and returns Nothing when none matches,
            ' so LblDes0 through LblDes20 must all exist on the form itself or this line throws.
            Me.Controls("LblDes" & i).Visible = False
        Next i
        For i = 0 To 5
            ' "Cmd2" & i builds the names Cmd20 through Cmd25, so this also hides Cmd24 and the
            ' Cmd20 scroll button.
            Me.Controls("Cmd2" & i).Visible = False
        Next i

        DGd3.Visible = False

        ' Hiding happens before FormReNew, so the form is reset with these labels, buttons and
        ' DGd3 already out of view.
        FormReNew()
    End Sub

    Private Sub Cmd20_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd20.Click
        ' NowScr counts screen positions from 1. For example, 3 becomes 2 and RorL then redraws at
        ' the new position.
        If ExpTableStru.NowScr > 1 Then
            ExpTableStru.NowScr = ExpTableStru.NowScr - 1
            Call RorL()
        Else
            ' Any value of 1 or less, including 0 or a negative value, shows the message and is
            ' forced back to 1 without calling RorL.
            MsgBox("已經移到最左邊了 !!!") : ExpTableStru.NowScr = 1
        End If
    End Sub

End Class
