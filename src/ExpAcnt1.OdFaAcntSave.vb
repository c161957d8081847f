' Saves the invoicing choices and expense lines from the form's text boxes into the current Rs5
' item record, then copies the same values to matching rows in Rs6 and Rs7. Rs5 is found by PiRec
' through the ITMREC index. Its PKNO, PINUMBER and CODE values pick the rows to update in the
' other two recordsets. Rs6 and Rs7 are opened if needed, walked in index order, and closed again
' when their RsOp flag is "Y". Last, the sixteen label and text box pairs are laid out again, and
' the boxes are refilled from the re-read Rs5 record, so the form shows what was stored.
Partial Public Class ExpAcnt1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Needs PiRec to name an existing ITMREC key, and needs Mtax, ScrRate, ScrRate2 and GoVer to
    ''' be set already. Text10, Text11, Text14, Text16, Text18 and Text110 go through CDbl, so
    ''' non-numeric text there raises an error.
    ''' </summary>
    Sub OdFaAcntSave()
        ' Requery comes before Seek so the record is read fresh. The key values taken right after
        ' are kept in PKBT, PKPI and MFA, because Rs6 and Rs7 are matched on them later.
        Rs5.Requery()
        Rs5.Index = "ITMREC"
        Rs5.Seek(PiRec)
        PKBT = Rs5.Fields("PKNO").Value
        PKPI = Rs5.Fields("PINUMBER").Value
        PINO2 = Rs5.Fields("PINUMBER").Value
        MFA = Rs5.Fields("CODE").Value

        ' Text12 holding "N" marks "no invoice": all four invoice amounts are zeroed and TFRMRK is
        ' stored as "N". Any other value stores the invoice figures and clears TFRMRK.
        If Trim(Text12.Text) <> "N" Then
            ' A percent in Text10 takes priority over the amount in Text11. Text11 is only read
            ' when Text10 is blank or "0".
            If Trim(Text10.Text) <> "" And Trim(Text10.Text) <> "0" Then
                Rs5.Fields("UNPCNT").value = CDbl(Text10.Text)
                ' Net is PSHAMT less the DSCNT percent, times the entered percent, rounded to a
                ' whole number by the "#########0" format. Example: PSHAMT 10000, DSCNT 10 and
                ' Text10 40 give 10000 × 0.9 × 0.4 = 3600.
                Rs5.Fields("UNNETAMT").value = CDbl(Format(Rs5.Fields("PSHAMT").Value * (1 - Rs5.Fields("DSCNT").Value / 100) * (CDbl(Text10.Text) / 100#), "#########0"))
                ' Tax is the rounded net times Mtax, rounded again to a whole number. Continuing
                ' the example with Mtax 0.05: 3600 × 0.05 = 180.
                Rs5.Fields("UNTAXAMT").value = CDbl(Format(CDbl(Format(Rs5.Fields("PSHAMT").Value * (1 - Rs5.Fields("DSCNT").Value / 100) * (CDbl(Text10.Text) / 100#), "#########0")) * Mtax, "#########0"))
                ' The invoice total repeats both rounded steps, so it always equals UNNETAMT plus
                ' UNTAXAMT. In the example, 3600 + 180 = 3780.
                Rs5.Fields("UNINVAMT").value = CDbl(Format(Rs5.Fields("PSHAMT").Value * (1 - Rs5.Fields("DSCNT").Value / 100) * (CDbl(Text10.Text) / 100), "#########0")) + CDbl(Format(CDbl(Format(Rs5.Fields("PSHAMT").Value * (1 - Rs5.Fields("DSCNT").Value / 100) * (CDbl(Text10.Text) / 100), "#########0")) * Mtax, "#########0"))
                Rs5.Fields("UNINVNBR").value = Text13.Text
            Else
                ' With neither a percent nor an amount given, the amounts are zeroed and UNINVNBR
                ' is left unchanged.
                If Trim(Text11.Text) = "" Or Trim(Text11.Text) = "0" Then
                    Rs5.Fields("UNPCNT").value = 0
                    Rs5.Fields("UNNETAMT").value = 0
                    Rs5.Fields("UNTAXAMT").value = 0
                    Rs5.Fields("UNINVAMT").value = 0
                Else
                    ' The entered amount is stored as the net as it stands. Only the tax is
                    ' rounded. Example: Text11 3600 with Mtax 0.05 gives tax 180 and total 3780.
                    Rs5.Fields("UNNETAMT").value = CDbl(Text11.Text)
                    Rs5.Fields("UNTAXAMT").value = CDbl(Format(CDbl(Text11.Text) * Mtax, "#########0"))
                    Rs5.Fields("UNINVAMT").value = CDbl(CDbl(Text11.Text) + CDbl(Format(CDbl(Text11.Text) * Mtax, "#########0")))
                    ' The percent is taken of PSHAMT less the DSCNT percent, as above. When that is
                    ' zero, UNPCNT keeps its previous value.
                    If (Rs5.Fields("PSHAMT").Value * (1 - Rs5.Fields("DSCNT").Value / 100)) <> 0 Then
                        ' Back-derives the percent to two decimals. Example: 3600 × 100 / (10000 ×
                        ' 0.9) = 40.00.
                        Rs5.Fields("UNPCNT").value = CDbl(Format(CDbl(Text11.Text) * 100# / (Rs5.Fields("PSHAMT").Value * (1 - Rs5.Fields("DSCNT").Value / 100)), "##0.00"))
                    End If
                    Rs5.Fields("UNINVNBR").value = Text13.Text
                End If
            End If
            Rs5.Fields("TFRMRK").value = ""
        Else
            Rs5.Fields("UNPCNT").value = 0
            Rs5.Fields("UNNETAMT").value = 0
            Rs5.Fields("UNTAXAMT").value = 0
            Rs5.Fields("UNINVAMT").value = 0
            Rs5.Fields("TFRMRK").value = "N"
        End If
        ' Each of the four expense lines is a remark plus an amount. A blank amount is stored as
        ' 0, not null.
        Rs5.Fields("INARMK").value = Trim(Text13.Text)
        If Trim(Text14.Text) <> "" Then
            Rs5.Fields("OTINA").value = CDbl(Text14.Text)
        Else
            Rs5.Fields("OTINA").value = 0
        End If
        Rs5.Fields("INBRMK").value = Trim(Text15.Text)
        If Trim(Text16.Text) <> "" Then
            Rs5.Fields("OTINB").value = CDbl(Text16.Text)
        Else
            Rs5.Fields("OTINB").value = 0
        End If
        Rs5.Fields("OUTARMK").value = Trim(Text17.Text)
        If Trim(Text18.Text) <> "" Then
            Rs5.Fields("OTOUTA").value = CDbl(Text18.Text)
        Else
            Rs5.Fields("OTOUTA").value = 0
        End If
        Rs5.Fields("OUTBRMK").value = Trim(Text19.Text)
        If Trim(Text110.Text) <> "" Then
            Rs5.Fields("OTOUTB").value = CDbl(Text110.Text)
        Else
            Rs5.Fields("OTOUTB").value = 0
        End If
        ' SENDDATE is written only when Text57 parses as a date. Otherwise the stored date is left
        ' alone.
        If IsDate(Text57.Text) Then Rs5.Fields("SENDDATE").Value = Text57.Text

        ' Rs5 stays on this record after Update. The loops below read its fields as the source
        ' values.
        Rs5.Update()


        ' Rs6 is opened here only when RsOp6 says it is not open already.
        If RsOp6 = "N" Then
            PINO2 = PINO2
            OpenRs6()
        End If
        Rs6.Requery()
        Rs6.Index = "CODE"
        Rs6.Seek(MFA)
        ' Rows are walked from the Seek position in CODE order. Rows with the same CODE but a
        ' different PKNO are skipped. Each row whose CODE and PKNO both match gets the saved
        ' values.
        Do While Not Rs6.EOF
            If Rs6.Fields("CODE").Value = MFA Then
                If Rs6.Fields("PKNO").Value = PKBT Then
                    Rs6.Fields("UNPCNT").Value = Rs5.Fields("UNPCNT").Value
                    Rs6.Fields("UNNETAMT").Value = Rs5.Fields("UNNETAMT").Value
                    Rs6.Fields("UNTAXAMT").Value = Rs5.Fields("UNTAXAMT").Value
                    Rs6.Fields("UNINVAMT").Value = Rs5.Fields("UNINVAMT").Value
                    Rs6.Fields("UNINVNBR").Value = Rs5.Fields("UNINVNBR").Value
                    Rs6.Fields("TFRMRK").Value = Rs5.Fields("TFRMRK").Value
                    Rs6.Fields("INARMK").Value = Rs5.Fields("INARMK").Value
                    Rs6.Fields("OTINA").Value = Rs5.Fields("OTINA").Value
                    Rs6.Fields("INBRMK").Value = Rs5.Fields("INBRMK").Value
                    Rs6.Fields("OTINB").Value = Rs5.Fields("OTINB").Value
                    Rs6.Fields("OUTARMK").Value = Rs5.Fields("OUTARMK").Value
                    Rs6.Fields("OTOUTA").Value = Rs5.Fields("OTOUTA").Value
                    Rs6.Fields("OUTBRMK").Value = Rs5.Fields("OUTBRMK").Value
                    Rs6.Fields("OTOUTB").Value = Rs5.Fields("OTOUTB").Value
                    If IsDate(Text57.Text) Then Rs6.Fields("SENDDATE").Value = Text57.Text
                    Rs6.Update()
                    Rs6.MoveNext()
                Else
                    Rs6.MoveNext()
                End If
            Else
                ' The first row with a different CODE ends the scan. Moving past the last row sets
                ' EOF, which ends the loop.
                Rs6.MoveLast()
                Rs6.MoveNext()
            End If
        Loop
        If RsOp6 = "Y" Then
            Rs6.Close()
            ' The connection is closed as well, except when GoVer is "LOCAL" or "AZURE".
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then Conn6.Close()
            RsOp6 = "N"
        End If

        ' Gets Rs7 ready for the copy below. Its open state is tracked by RsOp7.
        OpenFaAcnt()

        Rs7.Requery()
        Rs7.Index = "PINUMBER"
        Rs7.Seek(PKPI)
        ' The EOF check skips the loop when the Seek on PKPI leaves the recordset at EOF.
        If Not Rs7.EOF Then
            Do While Not Rs7.EOF
                ' A row is updated only when it matches both the PKNO and the PINUMBER taken from
                ' Rs5.
                If (Rs7.Fields("PKNO").Value = PKBT And Rs7.Fields("PINUMBER").Value = PKPI) Then
                    Rs7.Fields("UNPCNT").Value = Rs5.Fields("UNPCNT").Value
                    Rs7.Fields("UNNETAMT").Value = Rs5.Fields("UNNETAMT").Value
                    Rs7.Fields("UNTAXAMT").Value = Rs5.Fields("UNTAXAMT").Value
                    Rs7.Fields("UNINVAMT").Value = Rs5.Fields("UNINVAMT").Value
                    Rs7.Fields("UNINVNBR").Value = Rs5.Fields("UNINVNBR").Value
                    Rs7.Fields("TFRMRK").Value = Rs5.Fields("TFRMRK").Value
                    Rs7.Fields("INARMK").Value = Rs5.Fields("INARMK").Value
                    Rs7.Fields("OTINA").Value = Rs5.Fields("OTINA").Value
                    Rs7.Fields("INBRMK").Value = Rs5.Fields("INBRMK").Value
                    Rs7.Fields("OTINB").Value = Rs5.Fields("OTINB").Value
                    Rs7.Fields("OUTARMK").Value = Rs5.Fields("OUTARMK").Value
                    Rs7.Fields("OTOUTA").Value = Rs5.Fields("OTOUTA").Value
                    Rs7.Fields("OUTBRMK").Value = Rs5.Fields("OUTBRMK").Value
                    Rs7.Fields("OTOUTB").Value = Rs5.Fields("OTOUTB").Value
                    If IsDate(Text57.Text) Then Rs7.Fields("SENDDATE").Value = Text57.Text
                    Rs7.Update()
                    Rs7.MoveNext()
                Else
                    ' Rs7 is in PINUMBER order, so reaching a different PINUMBER ends the scan.
                    ' Rows with the same PINUMBER but another PKNO are stepped over.
                    If Rs7.Fields("PINUMBER").Value <> PKPI Then
                        Rs7.MoveLast()
                        Rs7.MoveNext()
                    Else
                        Rs7.MoveNext()
                    End If
                End If
            Loop
        End If
        If RsOp7 = "Y" Then
            Rs7.Close()
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then Conn7.Close()
            RsOp7 = "N"
        End If

        ' Lays out sixteen pairs found by name: "Label1" plus 0 to 15, which gives Label10 to
        ' Label115, and the same for Text1. Each row sits 280 units below the one before and is
        ' scaled by ScrRate. Example: row 3 gets Top = ScrRate × 1140.
        For loopj As Integer = 0 To 15
            Me.Controls("Label1" & CStr(loopj)).Visible = True
            Me.Controls("Label1" & CStr(loopj)).Top = CInt(ScrRate * (300 + loopj * 280))
            Me.Controls("Label1" & CStr(loopj)).Left = CInt(ScrRate2 * (3700))
            Me.Controls("Label1" & CStr(loopj)).Height = CInt(ScrRate * (280))
            Me.Controls("Label1" & CStr(loopj)).Width = CInt(ScrRate2 * (1900))
            ' Boxes 0 to 10 hold user input. Boxes 11 to 15 show stored or computed figures and
            ' are read-only.
            If loopj <= 10 Then
                Me.Controls("Text1" & CStr(loopj)).Enabled = True
            Else
                Me.Controls("Text1" & CStr(loopj)).Enabled = False
            End If
            Me.Controls("Text1" & CStr(loopj)).Visible = True
            Me.Controls("Text1" & CStr(loopj)).Top = Me.Controls("Label1" & CStr(loopj)).Top
            Me.Controls("Text1" & CStr(loopj)).Left = Me.Controls("Label1" & CStr(loopj)).Left + Me.Controls("Label1" & CStr(loopj)).Width
            Me.Controls("Text1" & CStr(loopj)).Height = CInt(ScrRate * (280))
            ' Each text box starts right after its label and stretches to the scaled 9600 right
            ' edge.
            Me.Controls("Text1" & CStr(loopj)).Width = CInt(ScrRate2 * 9600 - Me.Controls("Text1" & CStr(loopj)).Left)
        Next loopj


        ' These are the captions for the sixteen rows, in the same order as the fields refilled
        ' below.
        Label10.Text = "發票開百分之幾"
        Label11.Text = "或者開多少金額"
        Label12.Text = "不開發票註記"
        Label13.Text = "扣除費用名目一"
        Label14.Text = "扣除費用金額一"
        Label15.Text = "扣除費用名目二"
        Label16.Text = "扣除費用金額二"
        Label17.Text = "貼補費用名目一"
        Label18.Text = "貼補費用金額一"
        Label19.Text = "貼補費用名目二"
        Label110.Text = "貼補費用金額二"
        Label111.Text = "本批出貨金額"
        Label112.Text = "折扣及折扣額"
        Label113.Text = "應開發票淨額"
        Label114.Text = "發票營業稅額"
        Label115.Text = "應開發票總額"


        ' Rs5 is requeried and repositioned because the Rs6 and Rs7 work ran in between. The boxes
        ' then show the values as stored.
        Rs5.Requery()
        Rs5.Index = "ITMREC"
        Rs5.Seek(PiRec)


        ' Each null field shows as an empty box. Text10 may show a UNPCNT kept from earlier, when
        ' no new percent was derived.
        If Not IsDBNull(Rs5.Fields("UNPCNT").Value) Then
            Text10.Text = Rs5.Fields("UNPCNT").Value
        Else
            Text10.Text = ""
        End If

        If Not IsDBNull(Rs5.Fields("UNNETAMT").Value) Then
            Text11.Text = Rs5.Fields("UNNETAMT").Value
        Else
            Text11.Text = ""
        End If
        If Not IsDBNull(Rs5.Fields("TFRMRK").Value) Then
            Text12.Text = Rs5.Fields("TFRMRK").Value
        Else
            Text12.Text = ""
        End If
        Text13.Text = ""
        If Not IsDBNull(Rs5.Fields("INARMK").Value) Then
            Text13.Text = Rs5.Fields("INARMK").Value
        Else
            Text13.Text = ""
        End If
        If Not IsDBNull(Rs5.Fields("OTINA").Value) Then
            Text14.Text = Rs5.Fields("OTINA").Value
        Else
            Text14.Text = ""
        End If
        If Not IsDBNull(Rs5.Fields("INBRMK").Value) Then
            Text15.Text = Rs5.Fields("INBRMK").Value
        Else
            Text15.Text = ""
        End If
        If Not IsDBNull(Rs5.Fields("OTINB").Value) Then
            Text16.Text = Rs5.Fields("OTINB").Value
        Else
            Text16.Text = ""
        End If
        If Not IsDBNull(Rs5.Fields("OUTARMK").Value) Then
            Text17.Text = Rs5.Fields("OUTARMK").Value
        Else
            Text17.Text = ""
        End If
        If Not IsDBNull(Rs5.Fields("OTOUTA").Value) Then
            Text18.Text = Rs5.Fields("OTOUTA").Value
        Else
            Text18.Text = ""
        End If
        If Not IsDBNull(Rs5.Fields("OUTBRMK").Value) Then
            Text19.Text = Rs5.Fields("OUTBRMK").Value
        Else
            Text19.Text = ""
        End If
        If Not IsDBNull(Rs5.Fields("OTOUTB").Value) Then
            Text110.Text = Rs5.Fields("OTOUTB").Value
        Else
            Text110.Text = ""
        End If
        If Not IsDBNull(Rs5.Fields("PSHAMT").Value) Then
            Text111.Text = Rs5.Fields("PSHAMT").Value
        Else
            Text111.Text = ""
        End If
        ' Discount percent and discount amount share one display box, joined by "  =  ". The box
        ' is blank if either value is null.
        If Not IsDBNull(Rs5.Fields("DSCNT").Value) And Not IsDBNull(Rs5.Fields("PDCNTAMT").Value) Then
            Text112.Text = Rs5.Fields("DSCNT").Value & "  =  " & Rs5.Fields("PDCNTAMT").Value
        Else
            Text112.Text = ""
        End If
        ' Text113 to Text115 repeat the stored net, tax and total. Text111 above shows PSHAMT, the
        ' base for these figures.
        If Not IsDBNull(Rs5.Fields("UNNETAMT").Value) Then
            Text113.Text = Rs5.Fields("UNNETAMT").Value
        Else
            Text113.Text = ""
        End If
        If Not IsDBNull(Rs5.Fields("UNTAXAMT").Value) Then
            Text114.Text = Rs5.Fields("UNTAXAMT").Value
        Else
            Text114.Text = ""
        End If
        If Not IsDBNull(Rs5.Fields("UNINVAMT").Value) Then
            Text115.Text = Rs5.Fields("UNINVAMT").Value
        Else
            Text115.Text = ""
        End If

    End Sub

End Class
