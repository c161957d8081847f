' Spreads an advance amount over the payable rows of each Rs5 entry, first in Rs6 and then in Rs7,
' and writes the used, remaining and paid amounts back to each row. Rs5 drives the outer loop and
' supplies PKPI, which selects the rows in Rs6 and Rs7. The running balance is held in MTADVR and
' is reloaded from ADVAMT before each recordset is processed. Rs6 and its connection are closed
' and reopened for every Rs5 row.
#Region "Imports"

Imports ADODB

#End Region

Partial Public Class ExpAcnt2
    Inherits System.Windows.Forms.Form

#Region "Re-Distribution Advance Payment=AUTO"

    Public Sub ReDistAdvPay()
        If ProSinMdl01.RsOp7 <> "Y" Then OpenFaAcnt()
        Rs5.Requery()
        Rs5.Index = "CODE"
        Rs5.MoveFirst()
        ' OFA starts at the first CODE, so the first row matches.
        OFA = Rs5.Fields("CODE").Value
        Do While Not Rs5.EOF
            If Rs5.Fields("CODE").Value = OFA Then
                PKPI = Rs5.Fields("PINUMBER").Value
                ExpTableStru.PINO2 = Rs5.Fields("PINUMBER").Value
                If ProSinMdl01.RsOp6 <> "Y" Then OpenRs6()
                Rs6.Requery()
                Rs6.Index = "CODE"
                Rs6.MoveFirst()
                MTADVR = Rs6.Fields("ADVAMT").Value
                ' The balance comes from the ADVAMT of the first Rs6 row in CODE order. A zero
                ' balance skips the Rs6 pass.
                If Not MTADVR = 0 Then
                    Do Until Rs6.EOF
                        ' Rows are consumed while PINUMBER equals PKPI. The first other row moves
                        ' the recordset to EOF through MoveLast then MoveNext, which ends the
                        ' scan.
                        If Rs6.Fields("PINUMBER").Value = PKPI Then
                            OPPAY = Rs6.Fields("PPAIDAMT").Value
                            OUSED = Rs6.Fields("ADVUSED").Value
                            ' The net due is PSHAMT less PDCNTAMT, OTINA and OTINB, plus OTOUTA,
                            ' OTOUTB and UNTAXAMT.
                            BRDPAY = Rs6.Fields("PSHAMT").Value - Rs6.Fields("PDCNTAMT").Value - Rs6.Fields("OTINA").Value - Rs6.Fields("OTINB").Value + Rs6.Fields("OTOUTA").Value + Rs6.Fields("OTOUTB").Value + Rs6.Fields("UNTAXAMT").Value
                            ' For example, a balance of 1000 over dues of 600 then 700 gives the
                            ' first row ADVUSED 600 and ADVREST 400, and the second row ADVUSED
                            ' 400 and ADVREST 0.
                            If MTADVR >= BRDPAY Then
                                Rs6.Fields("ADVUSED").Value = BRDPAY
                                Rs6.Fields("ADVREST").Value = MTADVR - BRDPAY
                                Rs6.Fields("PPAIDAMT").Value = BRDPAY
                                MTADVR = MTADVR - BRDPAY
                            Else
                                Rs6.Fields("ADVUSED").Value = MTADVR
                                Rs6.Fields("ADVREST").Value = 0
                                ' A partly covered row keeps its earlier paid amount, less its
                                ' earlier advance, plus the new advance.
                                Rs6.Fields("PPAIDAMT").Value = OPPAY + MTADVR - OUSED
                                MTADVR = 0
                            End If

                            Rs6.MoveNext()
                        Else
                            Rs6.MoveLast()
                            Rs6.MoveNext()
                        End If
                    Loop
                End If
                Rs7.Requery()
                Rs7.Index = "PINUMBER"
                ' Seek puts Rs7 on its first PKPI row, so both the balance and the scan start
                ' there.
                Rs7.Seek(PKPI)
                MTADVR = Rs7.Fields("ADVAMT").Value
                If Not MTADVR = 0 Then
                    Do Until Rs7.EOF
                        If Rs7.Fields("PINUMBER").Value = PKPI Then
                            OPPAY = Rs7.Fields("PPAIDAMT").Value
                            OUSED = Rs7.Fields("ADVUSED").Value
                            BRDPAY = Rs7.Fields("PSHAMT").Value - Rs7.Fields("PDCNTAMT").Value - Rs7.Fields("OTINA").Value - Rs7.Fields("OTINB").Value + Rs7.Fields("OTOUTA").Value + Rs7.Fields("OTOUTB").Value + Rs7.Fields("UNTAXAMT").Value
                            If MTADVR >= BRDPAY Then
                                Rs7.Fields("ADVUSED").Value = BRDPAY
                                Rs7.Fields("ADVREST").Value = MTADVR - BRDPAY
                                Rs7.Fields("PPAIDAMT").Value = BRDPAY
                                MTADVR = MTADVR - BRDPAY
                            Else
                                Rs7.Fields("ADVUSED").Value = MTADVR
                                Rs7.Fields("ADVREST").Value = 0
                                Rs7.Fields("PPAIDAMT").Value = OPPAY + MTADVR - OUSED
                                MTADVR = 0
                            End If
                            Rs7.MoveNext()
                        Else
                            Rs7.MoveLast()
                            Rs7.MoveNext()
                        End If
                    Loop
                End If
                Rs6.Close()
                Conn6.Close()
                ' Setting RsOp6 to "N" makes the next Rs5 row reopen Rs6 through OpenRs6.
                ProSinMdl01.RsOp6 = "N"
                Rs5.MoveNext()
            Else
                ' When CODE changes, only OFA is updated and the cursor does not move, so the next
                ' pass processes this same row.
                OFA = Rs5.Fields("CODE").Value
            End If
        Loop
        ' PORN is trimmed first, so "Y" or "y" with surrounding spaces still triggers AmtPrt.
        If Trim(PORN) = "Y" Or Trim(PORN) = "y" Then AmtPrt()
    End Sub
#End Region

End Class
