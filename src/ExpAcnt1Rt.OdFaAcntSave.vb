' Saves the invoicing and fee settings typed into the form onto one record of Rs5, then copies the
' same values into matching rows of Rs6 and Rs7, and finally rebuilds and refills the form from
' the stored record. The Rs5 record is found by seeking PiRec on the ITMREC index. PKBT, PKPI and
' MFA are read from that record before it is edited, and they select which Rs6 and Rs7 rows are
' updated. RsOp6 and RsOp7 show whether those recordsets are open: Rs6 is opened on demand, and
' both are closed again once their rows are written.
Imports ADODB
Partial Public Class ExpAcnt1Rt
    Inherits System.Windows.Forms.Form

    Sub OdFaAcntSave()
        ' Requery before Seek so the record is read from current table data; the same
        ' requery-and-seek is repeated at the end to reload the form.
        Rs5.Requery()
        Rs5.Index = "ITMREC"
        Rs5.Seek(PiRec)
        ' These keys are captured before any edit because the Rs6 and Rs7 loops below match rows
        ' on them.
        PKBT = Rs5("PKNO").Value
        PKPI = Rs5("PINUMBER").Value
        PINO2 = Rs5("PINUMBER").Value
        MFA = Rs5("CODE").Value
        ' Text12 equal to "N" marks the batch as not invoiced, so all invoice figures are zeroed.
        ' Otherwise a nonzero percentage in Text10 takes priority over a fixed amount in Text11.
        If Trim(Text12.Text) <> "N" Then
            If (Trim(Text10.Text) <> "" And Trim(Text10.Text) <> "0") Then
                Rs5("UNPCNT").Value = CDbl(Text10.Text)
                ' Net is PSHAMT after discount DSCNT%, times the percentage, rounded to a whole
                ' number by the format. For example, PSHAMT 10000, DSCNT 4 and Text10 50 give
                ' 10000 × 0.96 × 0.5 = 4800.
                Rs5("UNNETAMT").Value = CDbl(Format(Rs5("PSHAMT").Value * (1 - (Rs5("DSCNT").Value / 100)) * (CDbl(Text10.Text) / 100), "#########0"))
                ' Tax is applied to the already rounded net and then rounded, so UNINVAMT is
                ' exactly net plus tax. With Mtax 0.05, 4800 gives 240 and a total of 5040.
                Rs5("UNTAXAMT").Value = CDbl(Format(Format(Rs5("PSHAMT").Value * (1 - (Rs5("DSCNT").Value / 100)) * (CDbl(Text10.Text) / 100), "#########0") * Mtax, "#########0"))
                Rs5("UNINVAMT").Value = CDbl(Format(Rs5("PSHAMT").Value * (1 - (Rs5("DSCNT").Value / 100)) * (CDbl(Text10.Text) / 100), "#########0")) + CDbl(Format(Format(Rs5("PSHAMT").Value * (1 - (Rs5("DSCNT").Value / 100)) * (CDbl(Text10.Text) / 100), "#########0") * Mtax, "#########0"))
                Rs5("UNINVNBR").Value = Text13.Text
            Else
                ' An empty or zero amount zeroes the figures but leaves UNINVNBR as it was.
                If (Trim(Text11.Text) = "" Or Trim(Text11.Text) = "0") Then
                    Rs5("UNPCNT").Value = 0
                    Rs5("UNNETAMT").Value = 0
                    Rs5("UNTAXAMT").Value = 0
                    Rs5("UNINVAMT").Value = 0
                Else
                    ' With a fixed amount, the percentage is worked back from it. Text11 4800
                    ' against PSHAMT 10000 with DSCNT 4 gives 4800 × 100 / 9600 = 50.00.
                    Rs5("UNNETAMT").Value = CDbl(Text11.Text)
                    Rs5("UNTAXAMT").Value = CDbl(Format(CDbl(Text11.Text) * Mtax, "#########0"))
                    Rs5("UNINVAMT").Value = CDbl(Text11.Text) + CDbl(Format(CDbl(Text11.Text) * Mtax, "#########0"))
                    ' With a zero batch amount after discount, UNPCNT keeps its previous value
                    ' instead of dividing by zero.
                    If Rs5("PSHAMT").Value * (1 - (Rs5("DSCNT").Value / 100)) <> 0 Then
                        Rs5("UNPCNT").Value = CDbl(Format(CDbl(Text11.Text) * 100 / (Rs5("PSHAMT").Value * (1 - (Rs5("DSCNT").Value / 100))), "##0.00"))
                    End If
                    Rs5("UNINVNBR").Value = Text13.Text
                End If
            End If
            ' Any invoiced outcome clears the "N" marker.
            Rs5("TFRMRK").Value = ""
        Else
            Rs5("UNPCNT").Value = 0
            Rs5("UNNETAMT").Value = 0
            Rs5("UNTAXAMT").Value = 0
            Rs5("UNINVAMT").Value = 0
            Rs5("TFRMRK").Value = "N"
        End If
        ' Four remark/amount pairs follow. An empty amount is stored as 0, and non-numeric text
        ' makes CDbl throw before Update is reached.
        Rs5("INARMK").Value = Trim(Text13.Text)
        If Trim(Text14.Text) <> "" Then
            Rs5("OTINA").Value = CDbl(Text14.Text)
        Else
            Rs5("OTINA").Value = 0
        End If
        Rs5("INBRMK").Value = Trim(Text15.Text)
        If Trim(Text16.Text) <> "" Then
            Rs5("OTINB").Value = CDbl(Text16.Text)
        Else
            Rs5("OTINB").Value = 0
        End If
        Rs5("OUTARMK").Value = Trim(Text17.Text)
        If Trim(Text18.Text) <> "" Then
            Rs5("OTOUTA").Value = CDbl(Text18.Text)
        Else
            Rs5("OTOUTA").Value = 0
        End If
        Rs5("OUTBRMK").Value = Trim(Text19.Text)
        If Trim(Text110.Text) <> "" Then
            Rs5("OTOUTB").Value = CDbl(Text110.Text)
        Else
            Rs5("OTOUTB").Value = 0
        End If
        ' SENDDATE is written only when Text57 parses as a date; otherwise the stored date is
        ' kept. Rs6 and Rs7 follow the same rule.
        If IsDate(Text57.Text) Then Rs5("SENDDATE").Value = Text57.Text
        Rs5.Update()
        ' Rs6 is opened only if it is not already open.
        If RsOp6 = "N" Then
            PINO2 = PINO2
            OpenRs6()
        End If
        Rs6.Requery()
        Rs6.Index = "CODE"
        Rs6.Seek(MFA)
        ' Seek on the CODE index starts at the first row for MFA. Rows with that code but a
        ' different PKNO are skipped. The first row with another code jumps to EOF through
        ' MoveLast and MoveNext, which ends the loop.
        Do While Not Rs6.EOF
            If Rs6("CODE").Value = MFA Then
                If Rs6("PKNO").Value = PKBT Then
                    Rs6("UNPCNT").Value = Rs5("UNPCNT").Value
                    Rs6("UNNETAMT").Value = Rs5("UNNETAMT").Value
                    Rs6("UNTAXAMT").Value = Rs5("UNTAXAMT").Value
                    Rs6("UNINVAMT").Value = Rs5("UNINVAMT").Value
                    Rs6("UNINVNBR").Value = Rs5("UNINVNBR").Value
                    Rs6("TFRMRK").Value = Rs5("TFRMRK").Value
                    Rs6("INARMK").Value = Rs5("INARMK").Value
                    Rs6("OTINA").Value = Rs5("OTINA").Value
                    Rs6("INBRMK").Value = Rs5("INBRMK").Value
                    Rs6("OTINB").Value = Rs5("OTINB").Value
                    Rs6("OUTARMK").Value = Rs5("OUTARMK").Value
                    Rs6("OTOUTA").Value = Rs5("OTOUTA").Value
                    Rs6("OUTBRMK").Value = Rs5("OUTBRMK").Value
                    Rs6("OTOUTB").Value = Rs5("OTOUTB").Value
                    If IsDate(Text57.Text) Then Rs6("SENDDATE").Value = Text57.Text
                    Rs6.Update()
                    Rs6.MoveNext()
                Else
                    Rs6.MoveNext()
                End If
            Else
                Rs6.MoveLast()
                Rs6.MoveNext()
            End If
        Loop
        ' The connection is closed as well, except when GoVer is LOCAL or AZURE.
        If RsOp6 = "Y" Then
            Rs6.Close()
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then Conn6.Close()
            RsOp6 = "N"
        End If
        OpenFaAcnt()
        Rs7.Requery()
        Rs7.Index = "PINUMBER"
        Rs7.Seek(PKPI)
        ' If Seek finds no PINUMBER match, the recordset is at EOF and no row is touched.
        If Rs7.EOF = False Then
            Do While Not Rs7.EOF
                ' Only rows matching both PKNO and PINUMBER are copied. Rows with the same
                ' PINUMBER but another PKNO are stepped over, and the first row with another
                ' PINUMBER ends the scan.
                If Rs7("PKNO").Value = PKBT And Rs7("PINUMBER").Value = PKPI Then
                    Rs7("UNPCNT").Value = Rs5("UNPCNT").Value
                    Rs7("UNNETAMT").Value = Rs5("UNNETAMT").Value
                    Rs7("UNTAXAMT").Value = Rs5("UNTAXAMT").Value
                    Rs7("UNINVAMT").Value = Rs5("UNINVAMT").Value
                    Rs7("UNINVNBR").Value = Rs5("UNINVNBR").Value
                    Rs7("TFRMRK").Value = Rs5("TFRMRK").Value
                    Rs7("INARMK").Value = Rs5("INARMK").Value
                    Rs7("OTINA").Value = Rs5("OTINA").Value
                    Rs7("INBRMK").Value = Rs5("INBRMK").Value
                    Rs7("OTINB").Value = Rs5("OTINB").Value
                    Rs7("OUTARMK").Value = Rs5("OUTARMK").Value
                    Rs7("OTOUTA").Value = Rs5("OTOUTA").Value
                    Rs7("OUTBRMK").Value = Rs5("OUTBRMK").Value
                    Rs7("OTOUTB").Value = Rs5("OTOUTB").Value
                    If IsDate(Text57.Text) Then Rs7("SENDDATE").Value = Text57.Text
                    Rs7.Update()

                    Rs7.MoveNext()
                Else
                    If Rs7("PINUMBER").Value <> PKPI Then
                        Rs7.MoveLast()
                    End If
                    Rs7.MoveNext()
                End If
            Loop
        End If
        ' Rs7 is closed here only when RsOp7 reports it open.
        If RsOp7 = "Y" Then
            Rs7.Close()
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then Conn7.Close()
            RsOp7 = "N"
        End If
        ' Lays out 16 label/textbox rows, named Label10…Label115 and Text10…Text115, each 280
        ' units high starting at 300. Heights scale by ScrRate and widths by ScrRate2, so row 3
        ' has its top at ScrRate × 1140. Each box starts at its label's right edge and extends to
        ' x = ScrRate2 × 9600.
        For I As Integer = 0 To 15
            Me.Controls("Label1" & CStr(I)).Visible = True
            Me.Controls("Label1" & CStr(I)).Top = ScrRate * (300 + (I * 280))
            Me.Controls("Label1" & CStr(I)).Left = ScrRate2 * 3700
            Me.Controls("Label1" & CStr(I)).Height = ScrRate * 280
            Me.Controls("Label1" & CStr(I)).Width = ScrRate2 * 1900
            ' Rows 0–10 are editable inputs; rows 11–15 are read-only displays of the batch
            ' amount, the discount and the computed invoice figures.
            If I <= 10 Then
                Me.Controls("Text1" & CStr(I)).Enabled = True
            Else
                Me.Controls("Text1" & CStr(I)).Enabled = False
            End If
            Me.Controls("Text1" & CStr(I)).Visible = True
            Me.Controls("Text1" & CStr(I)).Top = Me.Controls("Label1" & CStr(I)).Top
            Me.Controls("Text1" & CStr(I)).Left = Me.Controls("Label1" & CStr(I)).Left + Me.Controls("Label1" & CStr(I)).Width
            Me.Controls("Text1" & CStr(I)).Height = ScrRate * 280
            Me.Controls("Text1" & CStr(I)).Width = ScrRate2 * 9600 - Me.Controls("Text1" & CStr(I)).Left
        Next I
        ' The captions follow the same row order as the fields saved above.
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
        ' Reloads the saved record so the boxes show stored and derived values, such as UNPCNT
        ' computed in the fixed-amount path.
        Rs5.Requery()
        Rs5.Index = "ITMREC"
        Rs5.Seek(PiRec)
        ' Each box is filled from its field, and a null field shows as an empty box.
        If Not IsDBNull(Rs5("UNPCNT").Value) Then
            Text10.Text = Rs5("UNPCNT").Value
        Else
            Text10.Text = ""
        End If
        If Not IsDBNull(Rs5("UNNETAMT").Value) Then
            Text11.Text = Rs5("UNNETAMT").Value
        Else
            Text11.Text = ""
        End If
        If Not IsDBNull(Rs5("TFRMRK").Value) Then
            Text12.Text = Rs5("TFRMRK").Value
        Else
            Text12.Text = ""
        End If
        ' Text13 is refilled from INARMK, the field it was saved to above.
        Text13.Text = ""
        If Not IsDBNull(Rs5("INARMK").Value) Then
            Text13.Text = Rs5("INARMK").Value
        Else
            Text13.Text = ""
        End If

        If Not IsDBNull(Rs5("OTINA").Value) Then
            Text14.Text = Rs5("OTINA").Value
        Else
            Text14.Text = ""
        End If
        If Not IsDBNull(Rs5("INBRMK").Value) Then
            Text15.Text = Rs5("INBRMK").Value
        Else
            Text15.Text = ""
        End If

        If Not IsDBNull(Rs5("OTINB").Value) Then
            Text16.Text = Rs5("OTINB").Value
        Else
            Text16.Text = ""
        End If
        If Not IsDBNull(Rs5("OUTARMK").Value) Then
            Text17.Text = Rs5("OUTARMK").Value
        Else
            Text17.Text = ""
        End If

        If Not IsDBNull(Rs5("OTOUTA").Value) Then
            Text18.Text = Rs5("OTOUTA").Value
        Else
            Text18.Text = ""
        End If
        If Not IsDBNull(Rs5("OUTBRMK").Value) Then
            Text19.Text = Rs5("OUTBRMK").Value
        Else
            Text19.Text = ""
        End If

        If Not IsDBNull(Rs5("OTOUTB").Value) Then
            Text110.Text = Rs5("OTOUTB").Value
        Else
            Text110.Text = ""
        End If
        If Not IsDBNull(Rs5("PSHAMT").Value) Then
            Text111.Text = Rs5("PSHAMT").Value
        Else
            Text111.Text = ""
        End If

        ' Shows the discount rate and discount amount joined by "  =  ", only when both are
        ' non-null.
        If Not IsDBNull(Rs5("DSCNT").Value) And Not IsDBNull(Rs5("PDCNTAMT").Value) Then
            Text112.Text = Rs5("DSCNT").Value & "  =  " & Rs5("PDCNTAMT").Value
        Else
            Text112.Text = ""
        End If
        ' The last three boxes show the net, tax and total produced by the save.
        If Not IsDBNull(Rs5("UNNETAMT").Value) Then
            Text113.Text = Rs5("UNNETAMT").Value
        Else
            Text113.Text = ""
        End If
        If Not IsDBNull(Rs5("UNTAXAMT").Value) Then
            Text114.Text = Rs5("UNTAXAMT").Value
        Else
            Text114.Text = ""
        End If
        If Not IsDBNull(Rs5("UNINVAMT").Value) Then
            Text115.Text = Rs5("UNINVAMT").Value
        Else
            Text115.Text = ""
        End If

    End Sub
End Class
