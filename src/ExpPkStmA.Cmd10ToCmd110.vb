' Click handlers for a row of buttons that reload the item rows of TABLE1 into the shared
' recordset Rs1 with different column layouts; two of them also open a percentage prompt. Each
' handler first hides Cmd24 and DGd3, then acts only when ExpTableStru.PIQT is DOCA, INVEDIT or
' CMBINV, so any other mode leaves Rs1 untouched. Every reload follows the same order: Requery,
' Close, replace Source, then Open, because ADO lets Source be changed only on a closed recordset.
' The queries differ mainly in which column group comes first, so the same rows come back with a
' different block of fields leading; Cmd110 also changes the sort order and adds columns. Cmd18
' edits every row in place through Rs1 before reloading.
Partial Public Class ExpPkStmA
    Inherits System.Windows.Forms.Form

    Dim PPINO As String

    ''' <summary>
    ''' Restores the base layout, with the identifier and number fields ahead of the description
    ''' groups; rows stay in ITMREC order, as in every query here except Cmd110's.
    ''' </summary>
    Private Sub Cmd10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd10.Click
        Cmd24.Visible = False : DGd3.Visible = False
        If ExpTableStru.PIQT = "DOCA" Or ExpTableStru.PIQT = "INVEDIT" Or ExpTableStru.PIQT = "CMBINV" Then
            ' Swapping Source between Close and Open is what changes the layout; every variant in
            ' this class keeps ITMREC and CSREC as its first two columns.
            Rs1.Requery() : Rs1.Close() : Rs1.Source = "SELECT ITMREC,CSREC,NBR,CODENBR,CBCNBR,PINBR,FCTYNBR,OURNBR,QUP,UNIT,BRAND,MODELA,MODELB,YEA,QTY,OUP,PICST,FCTY,CST,MEA,QNTY,PACK,NW,GW,DES1,DES2,DES3,DES4,DES5,DES6,DES7,DES8,DES9,DES10,DESP1,DESP2,DESP3,DESP4,DESP5,DESP6,DESP7,DESP8,DESP9,DESP10,ORCN,OTL1,OTL2,UPUDR,UPCBC,UPINV,DESE1,DESE2,DESE3,DESE4,DESE5,DESE6,DESE7,DESE8,DESE9,DESE10,DESC1,DESC2,DESC3,DESC4,DESC5,DESC6,DESC7,DESC8,DESC9,DESC10,BRCN,BTL1,BTL2,TSHQTY,PSHQTY,TARQTY,PARQTY,CODEMDL,CUNIT,UP,OPICST,PPINO,CRUSD,INREC,OTQTY,PINO,SRCN FROM TABLE1 ORDER BY ITMREC"
            Rs1.Open()
        End If
    End Sub

    ''' <summary>
    ''' Moves UPINV, UPCBC, QUP, QTY and UNIT to just after the keys. This select list is identical
    ''' to the ones Cmd16 and Cmd17 load, so a column change here has to be made there too to keep
    ''' the three layouts the same.
    ''' </summary>
    Private Sub Cmd11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd11.Click
        Cmd24.Visible = False : DGd3.Visible = False
        If ExpTableStru.PIQT = "DOCA" Or ExpTableStru.PIQT = "INVEDIT" Or ExpTableStru.PIQT = "CMBINV" Then
            Rs1.Requery() : Rs1.Close() : Rs1.Source = "SELECT ITMREC,CSREC,UPINV,UPCBC,QUP,QTY,UNIT,NBR,CODENBR,CBCNBR,PINBR,FCTYNBR,OURNBR,BRAND,MODELA,MODELB,YEA,PICST,FCTY,CST,MEA,QNTY,PACK,NW,GW,DES1,DES2,DES3,DES4,DES5,DES6,DES7,DES8,DES9,DES10,DESP1,DESP2,DESP3,DESP4,DESP5,DESP6,DESP7,DESP8,DESP9,DESP10,ORCN,OTL1,OTL2,UPUDR,DESE1,DESE2,DESE3,DESE4,DESE5,DESE6,DESE7,DESE8,DESE9,DESE10,DESC1,DESC2,DESC3,DESC4,DESC5,DESC6,DESC7,DESC8,DESC9,DESC10,BRCN,BTL1,BTL2,TSHQTY,PSHQTY,TARQTY,PARQTY,CODEMDL,CUNIT,UP,OPICST,PPINO,CRUSD,INREC,OTQTY,PINO,SRCN FROM TABLE1 ORDER BY ITMREC"
            Rs1.Open()
        End If
    End Sub

    ''' <summary>
    ''' Leads with DESE1 to DESE10 followed by DESP1 to DESP10, which is the same list Cmd18 reloads
    ''' after copying DESP into DESE.
    ''' </summary>
    Private Sub Cmd12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd12.Click
        Cmd24.Visible = False : DGd3.Visible = False
        If ExpTableStru.PIQT = "DOCA" Or ExpTableStru.PIQT = "INVEDIT" Or ExpTableStru.PIQT = "CMBINV" Then
            Rs1.Requery() : Rs1.Close() : Rs1.Source = "SELECT ITMREC,CSREC,DESE1,DESE2,DESE3,DESE4,DESE5,DESE6,DESE7,DESE8,DESE9,DESE10,DESP1,DESP2,DESP3,DESP4,DESP5,DESP6,DESP7,DESP8,DESP9,DESP10,UPINV,UPCBC,QUP,QTY,UNIT,NBR,CODENBR,CBCNBR,PINBR,FCTYNBR,OURNBR,BRAND,MODELA,MODELB,YEA,PICST,FCTY,CST,MEA,QNTY,PACK,NW,GW,DES1,DES2,DES3,DES4,DES5,DES6,DES7,DES8,DES9,DES10,ORCN,OTL1,OTL2,UPUDR,DESC1,DESC2,DESC3,DESC4,DESC5,DESC6,DESC7,DESC8,DESC9,DESC10,BRCN,BTL1,BTL2,TSHQTY,PSHQTY,TARQTY,PARQTY,CODEMDL,CUNIT,UP,OPICST,PPINO,CRUSD,INREC,OTQTY,PINO,SRCN FROM TABLE1 ORDER BY ITMREC"
            Rs1.Open()
        End If
    End Sub

    ''' <summary>
    ''' Leads with the DESC group, then the DESE and DESP groups.
    ''' </summary>
    Private Sub Cmd13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd13.Click
        Cmd24.Visible = False : DGd3.Visible = False
        If ExpTableStru.PIQT = "DOCA" Or ExpTableStru.PIQT = "INVEDIT" Or ExpTableStru.PIQT = "CMBINV" Then
            Rs1.Requery() : Rs1.Close() : Rs1.Source = "SELECT ITMREC,CSREC,DESC1,DESC2,DESC3,DESC4,DESC5,DESC6,DESC7,DESC8,DESC9,DESC10,DESE1,DESE2,DESE3,DESE4,DESE5,DESE6,DESE7,DESE8,DESE9,DESE10,DESP1,DESP2,DESP3,DESP4,DESP5,DESP6,DESP7,DESP8,DESP9,DESP10,UPINV,UPCBC,QUP,QTY,UNIT,NBR,CODENBR,CBCNBR,PINBR,FCTYNBR,OURNBR,BRAND,MODELA,MODELB,YEA,PICST,FCTY,CST,MEA,QNTY,PACK,NW,GW,DES1,DES2,DES3,DES4,DES5,DES6,DES7,DES8,DES9,DES10,ORCN,OTL1,OTL2,UPUDR,BRCN,BTL1,BTL2,TSHQTY,PSHQTY,TARQTY,PARQTY,CODEMDL,CUNIT,UP,OPICST,PPINO,CRUSD,INREC,OTQTY,PINO,SRCN FROM TABLE1 ORDER BY ITMREC"
            Rs1.Open()
        End If
    End Sub

    ''' <summary>
    ''' Leads with the DESP group, then the DESC and DESE groups.
    ''' </summary>
    Private Sub Cmd14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd14.Click
        Cmd24.Visible = False : DGd3.Visible = False
        If ExpTableStru.PIQT = "DOCA" Or ExpTableStru.PIQT = "INVEDIT" Or ExpTableStru.PIQT = "CMBINV" Then
            Rs1.Requery() : Rs1.Close() : Rs1.Source = "SELECT ITMREC,CSREC,DESP1,DESP2,DESP3,DESP4,DESP5,DESP6,DESP7,DESP8,DESP9,DESP10,DESC1,DESC2,DESC3,DESC4,DESC5,DESC6,DESC7,DESC8,DESC9,DESC10,DESE1,DESE2,DESE3,DESE4,DESE5,DESE6,DESE7,DESE8,DESE9,DESE10,UPINV,UPCBC,QUP,QTY,UNIT,NBR,CODENBR,CBCNBR,PINBR,FCTYNBR,OURNBR,BRAND,MODELA,MODELB,YEA,PICST,FCTY,CST,MEA,QNTY,PACK,NW,GW,DES1,DES2,DES3,DES4,DES5,DES6,DES7,DES8,DES9,DES10,ORCN,OTL1,OTL2,UPUDR,BRCN,BTL1,BTL2,TSHQTY,PSHQTY,TARQTY,PARQTY,CODEMDL,CUNIT,UP,OPICST,PPINO,CRUSD,INREC,OTQTY,PINO,SRCN FROM TABLE1 ORDER BY ITMREC"
            Rs1.Open()
        End If
    End Sub

    ''' <summary>
    ''' Leads with DES1 to DES10, ahead of the DESP, DESC and DESE groups.
    ''' </summary>
    Private Sub Cmd15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd15.Click
        Cmd24.Visible = False : DGd3.Visible = False
        If ExpTableStru.PIQT = "DOCA" Or ExpTableStru.PIQT = "INVEDIT" Or ExpTableStru.PIQT = "CMBINV" Then
            Rs1.Requery() : Rs1.Close() : Rs1.Source = "SELECT ITMREC,CSREC,DES1,DES2,DES3,DES4,DES5,DES6,DES7,DES8,DES9,DES10,DESP1,DESP2,DESP3,DESP4,DESP5,DESP6,DESP7,DESP8,DESP9,DESP10,DESC1,DESC2,DESC3,DESC4,DESC5,DESC6,DESC7,DESC8,DESC9,DESC10,DESE1,DESE2,DESE3,DESE4,DESE5,DESE6,DESE7,DESE8,DESE9,DESE10,UPINV,UPCBC,QUP,QTY,UNIT,NBR,CODENBR,CBCNBR,PINBR,FCTYNBR,OURNBR,BRAND,MODELA,MODELB,YEA,PICST,FCTY,CST,MEA,QNTY,PACK,NW,GW,DES1,DES2,DES3,DES4,DES5,DES6,DES7,DES8,DES9,DES10,ORCN,OTL1,OTL2,UPUDR,BRCN,BTL1,BTL2,TSHQTY,PSHQTY,TARQTY,PARQTY,CODEMDL,CUNIT,UP,OPICST,PPINO,CRUSD,INREC,OTQTY,PINO,SRCN FROM TABLE1 ORDER BY ITMREC"
            Rs1.Open()
        End If
    End Sub

    ''' <summary>
    ''' Loads the Cmd11 layout, then switches the form into an input step. VOTP1 is set to INVPCNT,
    ''' and a label and an empty TxtPiSeek box are placed on the form. The label asks for the
    ''' percentage used to compute the negotiation price, typed as digits without a % sign.
    ''' </summary>
    Private Sub Cmd16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd16.Click
        Cmd24.Visible = False : DGd3.Visible = False
        If ExpTableStru.PIQT = "DOCA" Or ExpTableStru.PIQT = "INVEDIT" Or ExpTableStru.PIQT = "CMBINV" Then
            Rs1.Requery() : Rs1.Close() : Rs1.Source = "SELECT ITMREC,CSREC,UPINV,UPCBC,QUP,QTY,UNIT,NBR,CODENBR,CBCNBR,PINBR,FCTYNBR,OURNBR,BRAND,MODELA,MODELB,YEA,PICST,FCTY,CST,MEA,QNTY,PACK,NW,GW,DES1,DES2,DES3,DES4,DES5,DES6,DES7,DES8,DES9,DES10,DESP1,DESP2,DESP3,DESP4,DESP5,DESP6,DESP7,DESP8,DESP9,DESP10,ORCN,OTL1,OTL2,UPUDR,DESE1,DESE2,DESE3,DESE4,DESE5,DESE6,DESE7,DESE8,DESE9,DESE10,DESC1,DESC2,DESC3,DESC4,DESC5,DESC6,DESC7,DESC8,DESC9,DESC10,BRCN,BTL1,BTL2,TSHQTY,PSHQTY,TARQTY,PARQTY,CODEMDL,CUNIT,UP,OPICST,PPINO,CRUSD,INREC,OTQTY,PINO,SRCN FROM TABLE1 ORDER BY ITMREC"
            ' Controls("Cmd1" & i) builds each name from the loop value, so i = 10 gives "Cmd110"
            ' and i = 19 gives "Cmd119"; the loop hides Cmd110 through Cmd119, not Cmd10 through
            ' Cmd19.
            Rs1.Open() : Dgd1Refresh1() : VOTP1 = "INVPCNT" : For i = 10 To 19 : Controls("Cmd1" & i).Visible = False : Next i
            ' ScrRate scales vertical sizes and ScrRate2 scales horizontal ones. With both at 1,
            ' the label spans 0 to 6000 and the text box starts at 6100, leaving a 100-unit gap;
            ' both are 400 high at top 400.
            Label10.Visible = True : Label10.Top = ScrRate * 400 : Label10.Left = 0 : Label10.Height = ScrRate * 400
            Label10.Width = ScrRate2 * 6000
            Label10.Text = "請輸入要以百分之多少來算押匯價 ! 請輸數字, 不要 % 號 !"
            TxtPiSeek.Visible = True : TxtPiSeek.Top = ScrRate * 400 : TxtPiSeek.Left = ScrRate2 * 6100
            ' The box is cleared so no earlier text sits in front of the percentage typed here.
            TxtPiSeek.Height = ScrRate * 400 : TxtPiSeek.Width = ScrRate2 * 1000 : TxtPiSeek.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Same flow and column layout as Cmd16, but the tag is CBCPCNT and the prompt asks for the
    ''' percentage used for the customs declaration price. VOTP1 is what tells the two prompts
    ''' apart.
    ''' </summary>
    Private Sub Cmd17_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd17.Click
        Cmd24.Visible = False : DGd3.Visible = False
        If ExpTableStru.PIQT = "DOCA" Or ExpTableStru.PIQT = "INVEDIT" Or ExpTableStru.PIQT = "CMBINV" Then
            Rs1.Requery() : Rs1.Close() : Rs1.Source = "SELECT ITMREC,CSREC,UPINV,UPCBC,QUP,QTY,UNIT,NBR,CODENBR,CBCNBR,PINBR,FCTYNBR,OURNBR,BRAND,MODELA,MODELB,YEA,PICST,FCTY,CST,MEA,QNTY,PACK,NW,GW,DES1,DES2,DES3,DES4,DES5,DES6,DES7,DES8,DES9,DES10,DESP1,DESP2,DESP3,DESP4,DESP5,DESP6,DESP7,DESP8,DESP9,DESP10,ORCN,OTL1,OTL2,UPUDR,DESE1,DESE2,DESE3,DESE4,DESE5,DESE6,DESE7,DESE8,DESE9,DESE10,DESC1,DESC2,DESC3,DESC4,DESC5,DESC6,DESC7,DESC8,DESC9,DESC10,BRCN,BTL1,BTL2,TSHQTY,PSHQTY,TARQTY,PARQTY,CODEMDL,CUNIT,UP,OPICST,PPINO,CRUSD,INREC,OTQTY,PINO,SRCN FROM TABLE1 ORDER BY ITMREC"
            Rs1.Open() : Dgd1Refresh1() : VOTP1 = "CBCPCNT" : For i = 10 To 19 : Controls("Cmd1" & i).Visible = False : Next i
            Label10.Visible = True : Label10.Top = ScrRate * 400 : Label10.Left = 0 : Label10.Height = ScrRate * 400
            Label10.Width = ScrRate2 * 6000
            Label10.Text = "請輸入要以百分之多少來算報關價 ! 請輸數字, 不要 % 號 !"
            TxtPiSeek.Visible = True : TxtPiSeek.Top = ScrRate * 400 : TxtPiSeek.Left = ScrRate2 * 6100
            TxtPiSeek.Height = ScrRate * 400 : TxtPiSeek.Width = ScrRate2 * 1000 : TxtPiSeek.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Copies the ten DESP fields into DESE1 to DESE10 on every row. It then reports that all
    ''' negotiation descriptions now match the P/I customer descriptions and reloads the data.
    ''' </summary>
    Private Sub Cmd18_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd18.Click
        Cmd24.Visible = False : DGd3.Visible = False
        If ExpTableStru.PIQT = "DOCA" Or ExpTableStru.PIQT = "INVEDIT" Or ExpTableStru.PIQT = "CMBINV" Then
            ' Starting from the first row means rows above the current position are copied too;
            ' the loop stops once MoveNext passes the last row and EOF turns true.
            Rs1.MoveFirst()
            Do While Rs1.EOF = False
                Rs1.Fields("DESE1").Value = Rs1.Fields("DESP1").Value
                Rs1.Fields("DESE2").Value = Rs1.Fields("DESP2").Value : Rs1.Fields("DESE3").Value = Rs1.Fields("DESP3").Value
                Rs1.Fields("DESE4").Value = Rs1.Fields("DESP4").Value : Rs1.Fields("DESE5").Value = Rs1.Fields("DESP5").Value
                Rs1.Fields("DESE6").Value = Rs1.Fields("DESP6").Value : Rs1.Fields("DESE7").Value = Rs1.Fields("DESP7").Value
                Rs1.Fields("DESE8").Value = Rs1.Fields("DESP8").Value : Rs1.Fields("DESE9").Value = Rs1.Fields("DESP9").Value
                ' Update commits this row's ten assignments before MoveNext leaves the row.
                Rs1.Fields("DESE10").Value = Rs1.Fields("DESP10").Value : Rs1.Update() : Rs1.MoveNext()
            Loop
            MsgBox("所有的押匯用品名已經和 P/I [客戶用] 品名一樣了 !!!")
            ' Reloads in the Cmd12 layout, where each DESE column group sits directly before its
            ' DESP source group, so the copied values can be checked side by side.
            Rs1.Requery() : Rs1.Close() : Rs1.Source = "SELECT ITMREC,CSREC,DESE1,DESE2,DESE3,DESE4,DESE5,DESE6,DESE7,DESE8,DESE9,DESE10,DESP1,DESP2,DESP3,DESP4,DESP5,DESP6,DESP7,DESP8,DESP9,DESP10,UPINV,UPCBC,QUP,QTY,UNIT,NBR,CODENBR,CBCNBR,PINBR,FCTYNBR,OURNBR,BRAND,MODELA,MODELB,YEA,PICST,FCTY,CST,MEA,QNTY,PACK,NW,GW,DES1,DES2,DES3,DES4,DES5,DES6,DES7,DES8,DES9,DES10,ORCN,OTL1,OTL2,UPUDR,DESC1,DESC2,DESC3,DESC4,DESC5,DESC6,DESC7,DESC8,DESC9,DESC10,BRCN,BTL1,BTL2,TSHQTY,PSHQTY,TARQTY,PARQTY,CODEMDL,CUNIT,UP,OPICST,PPINO,CRUSD,INREC,OTQTY,PINO,SRCN FROM TABLE1 ORDER BY ITMREC"
            Rs1.Open() : Dgd1Refresh1()
        End If
    End Sub

    Private Sub Cmd19_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd19.Click
        Cmd24.Visible = False : DGd3.Visible = False
        If ExpTableStru.PIQT = "DOCA" Or ExpTableStru.PIQT = "INVEDIT" Or ExpTableStru.PIQT = "CMBINV" Then
        End If
    End Sub

    ''' <summary>
    ''' Sorts rows by FCTY and then ITMREC, and places FCTY, FBND, CCDE, PINO and CBCNBR right after
    ''' the keys. FBND and CCDE are selected by no other handler in this class, and PINO moves from
    ''' last place to fifth.
    ''' </summary>
    Private Sub Cmd110_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd110.Click
        Cmd24.Visible = False : DGd3.Visible = False
        If ExpTableStru.PIQT = "DOCA" Or ExpTableStru.PIQT = "INVEDIT" Or ExpTableStru.PIQT = "CMBINV" Then
            Rs1.Requery() : Rs1.Close() : Rs1.Source = "SELECT ITMREC,CSREC,FCTY,FBND,CCDE,PINO,CBCNBR,DESC1,DESC2,DESC3,DESC4,DESC5,DESC6,DESC7,DESC8,DESC9,DESC10,DESE1,DESE2,DESE3,DESE4,DESE5,DESE6,DESE7,DESE8,DESE9,DESE10,DESP1,DESP2,DESP3,DESP4,DESP5,DESP6,DESP7,DESP8,DESP9,DESP10,UPINV,UPCBC,QUP,QTY,UNIT,NBR,CODENBR,PINBR,FCTYNBR,OURNBR,BRAND,MODELA,MODELB,YEA,PICST,CST,MEA,QNTY,PACK,NW,GW,DES1,DES2,DES3,DES4,DES5,DES6,DES7,DES8,DES9,DES10,ORCN,OTL1,OTL2,UPUDR,BRCN,BTL1,BTL2,TSHQTY,PSHQTY,TARQTY,PARQTY,CODEMDL,CUNIT,UP,OPICST,PPINO,CRUSD,INREC,OTQTY,SRCN FROM TABLE1 ORDER BY FCTY,ITMREC"
            ' Unlike Cmd10 to Cmd15, this handler calls Dgd1Refresh1 after opening, as Cmd16,
            ' Cmd17 and Cmd18 also do.
            Rs1.Open() : Dgd1Refresh1()
        End If
    End Sub
End Class
