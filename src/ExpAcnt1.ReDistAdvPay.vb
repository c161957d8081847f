' Spreads an advance amount over payment records for each Rs5 entry, first across matching Rs6
' records and then across Rs7 records. Each record records how much of the advance it used and
' what remains, and module fields carry the running balance between steps. Rs6 is closed and
' flagged unopened after each entry so the next pass reopens it, and AmtPrt runs once at the end
' when PORN is Y.
Partial Public Class ExpAcnt1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Advance still to distribute; it shrinks as each matching record absorbs part of it.
    ''' </summary>
    Dim MTADVR As Double
    Dim BRDPAY As Double
    Dim OPPAY As Double
    Dim OUSED As Double
    Sub ReDistAdvPay()
        If RsOp7 <> "Y" Then Call OpenFaAcnt()
        Rs5.Requery()
        Rs5.Index = "CODE"
        Rs5.MoveFirst()
        ' OFA holds the current CODE; when a record's CODE differs, the Else branch adopts it
        ' without moving, so that record is handled on the next pass.
        OFA = (Rs5.Fields("CODE").Value)
        Do Until Rs5.EOF
            If Rs5.Fields("CODE").Value = OFA Then
                PKPI = (Rs5.Fields("PINUMBER").Value)
                PINO2 = (Rs5.Fields("PINUMBER").Value)
                If RsOp6 <> "Y" Then Call OpenRs6()
                Rs6.Requery()
                Rs6.Index = "CODE"
                Rs6.MoveFirst()
                ' The advance is read from the first Rs6 record in CODE order, before any PINUMBER
                ' match; zero skips straight to Rs7.
                MTADVR = (Rs6.Fields("ADVAMT").Value)
                If MTADVR = 0 Then GoTo nxt1
                Do Until Rs6.EOF
                    If Rs6.Fields("PINUMBER").Value = PKPI Then
                        OPPAY = (Rs6.Fields("PPAIDAMT").Value)
                        OUSED = (Rs6.Fields("ADVUSED").Value)
                        BRDPAY = (Rs6.Fields("PSHAMT").Value - Rs6.Fields("PDCNTAMT").Value - Rs6.Fields("OTINA").Value - Rs6.Fields("OTINB").Value - Rs6.Fields("OTOUTA").Value - Rs6.Fields("OTOUTB").Value - Rs6.Fields("UNTAXAMT").Value)
                        ' Example: advance 500 and payable 300 give ADVUSED 300, ADVREST 200,
                        ' PPAIDAMT 300, leaving 200; a next payable of 350 then gets ADVUSED 200
                        ' and ADVREST 0.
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
                        ' Moving past the last record forces EOF, so the loop stops at the first
                        ' record whose PINUMBER differs.
                        Rs6.MoveLast()
                        Rs6.MoveNext()
                    End If
                Loop
nxt1:
                Rs7.Requery()
                Rs7.Index = "PINUMBER"
                ' Rs7 is positioned on the matching PINUMBER, and the same split restarts from
                ' that record's own ADVAMT.
                Rs7.Seek(PKPI)
                If Rs7.EOF Then GoTo nxt2
                MTADVR = (Rs7.Fields("ADVAMT").Value)
                If MTADVR = 0 Then GoTo nxt2
                Do Until Rs7.EOF
                    If Rs7.Fields("PINUMBER").Value = PKPI Then
                        OPPAY = (Rs7.Fields("PPAIDAMT").Value)
                        OUSED = (Rs7.Fields("ADVUSED").Value)
                        BRDPAY = (Rs7.Fields("PSHAMT").Value - Rs7.Fields("PDCNTAMT").Value - Rs7.Fields("OTINA").Value - Rs7.Fields("OTINB").Value - Rs7.Fields("OTOUTA").Value - Rs7.Fields("OTOUTB").Value - Rs7.Fields("UNTAXAMT").Value)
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
nxt2:
                Rs6.Close()
                If GoVer <> "LOCAL" And GoVer <> "AZURE" Then Conn6.Close()
                RsOp6 = "N"
                Rs5.MoveNext()
            Else
                OFA = (Rs5.Fields("CODE").Value)
            End If

        Loop
        If Trim(PORN) = "Y" Or Trim(PORN) = "y" Then Call AmtPrt()

    End Sub
End Class
