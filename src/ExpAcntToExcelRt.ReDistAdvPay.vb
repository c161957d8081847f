' Spreads an advance amount over the Rs6 and Rs7 rows that share each Rs5 row's PINUMBER,
' rewriting ADVUSED, ADVREST and PPAIDAMT on them. Rs5 drives the outer walk in CODE order. For
' each Rs5 row, Rs6 is opened, rewritten and closed with Conn6, and then Rs7 is sought by PINUMBER
' and rewritten the same way. AmtPrt runs after the walk only when PORN is "Y" or "y". Option
' Strict Off lets the Field values be used late-bound in arithmetic and comparisons.
Option Strict Off
Imports ADODB
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel

Partial Public Class ExpAcntToExcelRt
    Inherits System.Windows.Forms.Form

#Region "Local variable declaration"
#End Region
    Public Sub ReDistAdvPay()
        If RsOp7 <> "Y" Then
            OpenFaAcnt()
        End If

        With Rs5
            .Requery()
            .Index = "CODE"
            .MoveFirst()

            ' OFA starts as the first CODE. When a row's CODE differs, the Else branch at the
            ' bottom only updates OFA without moving, so that same row is processed on the next
            ' pass and every Rs5 row is handled once.
            OFA = .Fields("CODE").Value
            Do While Not .EOF
                If .Fields("CODE").Value = OFA Then
                    PKPI = .Fields("PINUMBER").Value
                    PINO2 = .Fields("PINUMBER").Value
                    ' Rs6 is closed and RsOp6 set to "N" at the end of each pass, so OpenRs6 is
                    ' called again for every Rs5 row.
                    If RsOp6 <> "Y" Then
                        OpenRs6()
                    End If
                    With Rs6
                        .Requery()
                        .Index = "CODE"
                        .MoveFirst()

                        ' The advance comes from the first Rs6 row in CODE order only. The loop
                        ' below handles rows from the start only while they carry PKPI.
                        MTADVR = .Fields("ADVAMT").Value
                        If MTADVR <> 0 Then
                            Do While Not .EOF
                                If .Fields("PINUMBER").Value = PKPI Then
                                    OPPAY = .Fields("PPAIDAMT").Value
                                    OUSED = .Fields("ADVUSED").Value
                                    ' BRDPAY is PSHAMT less PDCNTAMT, OTINA and OTINB, plus
                                    ' OTOUTA, OTOUTB and UNTAXAMT.
                                    BRDPAY = .Fields("PSHAMT").Value - .Fields("PDCNTAMT").Value - .Fields("OTINA").Value - .Fields("OTINB").Value + .Fields("OTOUTA").Value + .Fields("OTOUTB").Value + .Fields("UNTAXAMT").Value
                                    ' Example: advance 500, rows owing 300 then 400. The first row
                                    ' gets ADVUSED 300, ADVREST 200 and PPAIDAMT 300. The second
                                    ' gets ADVUSED 200, ADVREST 0, and PPAIDAMT equal to its old
                                    ' PPAIDAMT plus 200 minus its old ADVUSED.
                                    If MTADVR >= BRDPAY Then
                                        .Fields("ADVUSED").Value = BRDPAY
                                        .Fields("ADVREST").Value = MTADVR - BRDPAY
                                        .Fields("PPAIDAMT").Value = BRDPAY
                                        MTADVR = MTADVR - BRDPAY
                                    Else
                                        .Fields("ADVUSED").Value = MTADVR
                                        .Fields("ADVREST").Value = 0
                                        .Fields("PPAIDAMT").Value = OPPAY + MTADVR - OUSED
                                        MTADVR = 0
                                    End If
                                    .MoveNext()
                                Else
                                    ' MoveLast followed by MoveNext leaves the recordset at EOF,
                                    ' ending the loop at the first row whose PINUMBER differs.
                                    .MoveLast()
                                    .MoveNext()
                                End If
                            Loop
                        End If
                    End With
                    With Rs7
                        .Requery()
                        .Index = "PINUMBER"
                        ' With adSeekFirstEQ the cursor lands on the first row whose PINUMBER
                        ' equals PKPI. With no match it sits at EOF and the advance becomes zero.
                        .Seek(PKPI, SeekEnum.adSeekFirstEQ)

                        If .EOF Then MTADVR = 0 Else MTADVR = .Fields("ADVAMT").Value
                        If MTADVR <> 0 Then
                            Do While Not .EOF
                                If .Fields("PINUMBER").Value = PKPI Then
                                    OPPAY = .Fields("PPAIDAMT").Value
                                    OUSED = .Fields("ADVUSED").Value

                                    BRDPAY = .Fields("PSHAMT").Value - .Fields("PDCNTAMT").Value - .Fields("OTINA").Value - .Fields("OTINB").Value + .Fields("OTOUTA").Value + .Fields("OTOUTB").Value + .Fields("UNTAXAMT").Value
                                    If MTADVR >= BRDPAY Then
                                        .Fields("ADVUSED").Value = BRDPAY
                                        .Fields("ADVREST").Value = MTADVR - BRDPAY
                                        .Fields("PPAIDAMT").Value = BRDPAY
                                        MTADVR = MTADVR - BRDPAY
                                    Else
                                        .Fields("ADVUSED").Value = MTADVR
                                        .Fields("ADVREST").Value = 0
                                        .Fields("PPAIDAMT").Value = OPPAY + MTADVR - OUSED
                                        MTADVR = 0
                                    End If
                                    .MoveNext()
                                Else
                                    .MoveLast()
                                    .MoveNext()
                                End If
                            Loop
                        End If
                    End With
                    Rs6.Close()
                    Conn6.Close()
                    RsOp6 = "N"
                    ' Rs5 advances only in this branch.
                    .MoveNext()
                Else
                    OFA = .Fields("CODE").Value
                End If
            Loop
        End With
        ' Trim drops surrounding spaces, and both cases of Y are accepted.
        If Trim(PORN) = "Y" Or Trim(PORN) = "y" Then
            AmtPrt()
        End If

    End Sub
End Class
