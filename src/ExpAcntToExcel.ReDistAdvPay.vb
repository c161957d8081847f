' Spreads an advance amount over the payment rows that share each Rs5 record's PINUMBER, first in
' Rs6 and then in Rs7. For each matched row it writes how much advance the row used (ADVUSED),
' what is left (ADVREST) and the paid amount (PPAIDAMT). The advance is used up in cursor order
' until it runs out. Rs6 is opened and closed again for every Rs5 row, and RsOp6 tracks whether it
' is open. When PORN is "Y" or "y", AmtPrt runs once at the end.
Imports System.Data.OleDb
Imports ADODB
Imports ADOX
Imports JRO

Partial Public Class ExpAcntToExcel
    Inherits System.Windows.Forms.Form

    Sub ReDistAdvPay()
        If RsOp7 <> "Y" Then OpenFaAcnt()
        Rs5.Requery()
        Rs5.Index = "CODE"
        Rs5.MoveFirst()
        OFA = Rs5.Fields("CODE").Value
        Do While Not Rs5.EOF
            ' The Else branch only sets OFA to the current code without moving, so the next pass
            ' takes this branch; in effect each Rs5 row is handled.
            If Rs5.Fields("CODE").Value = OFA Then
                PKPI = Rs5.Fields("PINUMBER").Value
                PINO2 = Rs5.Fields("PINUMBER").Value
                If RsOp6 <> "Y" Then OpenRs6()
                Rs6.Requery()
                Rs6.Index = "CODE"
                Rs6.MoveFirst()
                ' The advance to spread comes from the first row under the CODE index; if it is
                ' zero, the Rs6 pass is skipped.
                MTADVR = Rs6.Fields("ADVAMT").Value
                If MTADVR <> 0 Then
                    Do While Not Rs6.EOF
                        If Rs6.Fields("PINUMBER").Value = PKPI Then
                            OPPAY = Rs6.Fields("PPAIDAMT").Value
                            OUSED = Rs6.Fields("ADVUSED").Value
                            ' The amount a row owes, e.g. PSHAMT 800, PDCNTAMT 100, OTINA 50,
                            ' OTINB 0, OTOUTA 20, OTOUTB 0, UNTAXAMT 30 gives 800-100-50+20+30 =
                            ' 700.
                            BRDPAY = Rs6.Fields("PSHAMT").Value - Rs6.Fields("PDCNTAMT").Value - Rs6.Fields("OTINA").Value - Rs6.Fields("OTINB").Value + Rs6.Fields("OTOUTA").Value + Rs6.Fields("OTOUTB").Value + Rs6.Fields("UNTAXAMT").Value
                            ' With 1000 left and 700 owed, the row uses 700 and records 300 as
                            ' ADVREST, and the next matching row starts from 300.
                            If MTADVR >= BRDPAY Then
                                Rs6.Fields("ADVUSED").Value = BRDPAY
                                Rs6.Fields("ADVREST").Value = MTADVR - BRDPAY
                                Rs6.Fields("PPAIDAMT").Value = BRDPAY
                                MTADVR = MTADVR - BRDPAY
                            Else
                                Rs6.Fields("ADVUSED").Value = MTADVR
                                Rs6.Fields("ADVREST").Value = 0
                                ' When the advance falls short, PPAIDAMT keeps the row's earlier
                                ' payment less its earlier advance use, plus the advance now
                                ' applied.
                                Rs6.Fields("PPAIDAMT").Value = OPPAY + MTADVR - OUSED
                                MTADVR = 0
                            End If
                            Rs6.MoveNext()
                        Else
                            ' MoveLast then MoveNext puts the cursor past the end, so the loop
                            ' stops at the first row whose PINUMBER differs.
                            Rs6.MoveLast()
                            Rs6.MoveNext()
                        End If
                    Loop
                End If
                Rs7.Requery()
                Rs7.Index = "PINUMBER"
                ' Seek goes to the first row with this PINUMBER; if there is none, EOF sets the
                ' advance to zero and skips the Rs7 pass.
                Rs7.Seek(PKPI)
                If Rs7.EOF Then MTADVR = 0 Else MTADVR = Rs7.Fields("ADVAMT").Value
                If MTADVR <> 0 Then
                    Do While Not Rs7.EOF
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
                ' Closing Rs6 and setting RsOp6 to "N" makes the next Rs5 row reopen it through
                ' OpenRs6.
                Rs6.Close()
                Conn6.Close()
                RsOp6 = "N"
                Rs5.MoveNext()
            Else
                OFA = Rs5.Fields("CODE").Value
            End If
        Loop
        If Trim(PORN) = "Y" Or Trim(PORN) = "y" Then Call AmtPrt()
    End Sub
End Class
