' Spreads the advance amount recorded for each PINUMBER across that number's detail rows in two
' tables. ReDistAdvPay walks Rs5 in CODE order and takes each row's PINUMBER. For that number it
' scans Rs6 and then seeks in Rs7, drawing the advance down through the run of matching rows. Rs6
' is closed and flagged unopened after every Rs5 row, so it is reopened and requeried for the next
' one. The module-level fields carry the current code, the PINUMBER and the running amounts
' between these steps.
Partial Public Class ExpAcnt1Rt
    Inherits Form

    Dim OFA As String
    Dim PKPI As String
    ''' <summary>
    ''' MTADVR is the advance still left to hand out and BRDPAY is what the current row needs; OPPAY
    ''' and OUSED keep that row's earlier paid and used values.
    ''' </summary>
    Dim MTADVR, BRDPAY, OPPAY, OUSED As Double

    Public Sub ReDistAdvPay()

        If ProSinMdl01.RsOp7 <> "Y" Then
            OpenFaAcnt()
        End If

        Rs5.Requery()
        Rs5.Index = "CODE"

        Rs5.MoveFirst()
        OFA = Rs5.Fields("CODE").Value
        Do Until Rs5.EOF
            If Rs5.Fields("CODE").Value = OFA Then
                PKPI = Rs5.Fields("PINUMBER").Value
                PINO2 = Rs5.Fields("PINUMBER").Value

                If RsOp6 <> "Y" Then
                    OpenRs6()
                End If

                Rs6.Requery()
                Rs6.Index = "CODE"

                Rs6.MoveFirst()
                Do Until Rs6.EOF
                    ' A linear scan is used because Rs6 is indexed by CODE, not PINUMBER; it stops
                    ' on the first row with this number or at EOF.
                    If Rs6.Fields("PINUMBER").Value = PKPI Then Exit Do
                    Rs6.MoveNext()
                Loop
                MTADVR = 0
                ' Only the first matching row's ADVAMT is taken as the whole advance for the
                ' group.
                If Not Rs6.EOF Then MTADVR = Rs6.Fields("ADVAMT").Value
                If MTADVR <> 0 Then
                    Do Until Rs6.EOF
                        If Rs6.Fields("PINUMBER").Value = PKPI Then
                            OPPAY = Rs6.Fields("PPAIDAMT").Value
                            OUSED = Rs6.Fields("ADVUSED").Value
                            BRDPAY = Rs6.Fields("PSHAMT").Value - Rs6.Fields("PDCNTAMT").Value - _
                                     Rs6.Fields("OTINA").Value - Rs6.Fields("OTINB").Value + Rs6.Fields("OTOUTA").Value + _
                               Rs6.Fields("OTOUTB").Value + Rs6.Fields("UNTAXAMT").Value
                            ' Example: an advance of 1000 over rows needing 600 then 700. The
                            ' first row gets ADVUSED 600, ADVREST 400 and PPAIDAMT 600. The second
                            ' gets ADVUSED 400, ADVREST 0 and PPAIDAMT equal to its old paid
                            ' amount plus 400 minus its old used amount.
                            If MTADVR >= BRDPAY Then
                                Rs6.Fields("ADVUSED").Value = BRDPAY
                                Rs6.Fields("ADVREST").Value = MTADVR - BRDPAY
                                Rs6.Fields("PPAIDAMT").Value = BRDPAY
                                MTADVR = MTADVR - BRDPAY
                            Else
                                Rs6.Fields("ADVUSED").Value = MTADVR
                                Rs6.Fields("ADVREST").Value = 0
                                Rs6.Fields("PPAIDAMT").Value = OPPAY + MTADVR - OUSED
                                MTADVR = 0
                            End If

                            Rs6.MoveNext()
                        Else
                            ' Stepping past the last record forces EOF, so the loop ends at the
                            ' first non-matching row and only a contiguous run of this PINUMBER is
                            ' distributed.
                            Rs6.MoveLast()
                            Rs6.MoveNext()
                        End If
                    Loop
                End If

                Rs7.Requery()
                Rs7.Index = "PINUMBER"

                ' Rs7 gets the same distribution, but its PINUMBER index lets Seek jump straight
                ' to the number.
                Rs7.Seek(PKPI)
                MTADVR = 0
                If Not Rs7.EOF Then MTADVR = Rs7.Fields("ADVAMT").Value
                If MTADVR <> 0 Then
                    Do Until Rs7.EOF
                        If Rs7.Fields("PINUMBER").Value = PKPI Then
                            OPPAY = Rs7.Fields("PPAIDAMT").Value
                            OUSED = Rs7.Fields("ADVUSED").Value
                            BRDPAY = Rs7.Fields("PSHAMT").Value - Rs7.Fields("PDCNTAMT").Value - _
                                     Rs7.Fields("OTINA").Value - Rs7.Fields("OTINB").Value + Rs7.Fields("OTOUTA").Value + _
                               Rs7.Fields("OTOUTB").Value + Rs7.Fields("UNTAXAMT").Value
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
                If GoVer <> "LOCAL" And GoVer <> "AZURE" Then Conn6.Close()
                ' Resetting the flag makes the next Rs5 row reopen Rs6.
                RsOp6 = "N"
                Rs5.MoveNext()
            Else
                ' There is no MoveNext here, so the same row is revisited with OFA now equal to
                ' its code and is then processed.
                OFA = Rs5.Fields("CODE").Value
            End If
        Loop

        ' The amounts are printed only when PORN is Y in either case.
        If Trim(PORN) = "Y" Or Trim(PORN) = "y" Then AmtPrt()
    End Sub

End Class
