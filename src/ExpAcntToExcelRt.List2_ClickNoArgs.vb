' When an entry in List2 is clicked, this handler finds the matching Rs5 record by ITMREC and
' fills the Label1/Text1 control arrays with its data, placing each control with the ScrRate and
' ScrRate2 scale factors. In "CAC" mode it shows seventeen read-only invoice and fee fields and
' stops there. Otherwise it shows check and payment fields and a payment summary. With SORM "2" it
' summarises only the selected record, and with any other SORM it totals every record that has the
' same CODE. TXJN decides whether UNTAXAMT counts toward the payable amount, and results pass
' through shared form fields (MPSHA, CBEPAY and others) before reaching the text boxes.
Imports Microsoft.Office.Interop
Partial Public Class ExpAcntToExcelRt
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' List1 and List2 are treated as parallel lists, so an index picked in List2 selects the
    ''' matching List1 entry whose text carries the record number.
    ''' </summary>
    Private Sub List2_Click() Handles List2.Click
        If PRTFORM = "CAC" Then
            ' Val takes the leading numeric part of List1.Text, so text that does not start with a
            ' number gives PiRec 0.
            List1.SelectedIndex = List2.SelectedIndex
            PiRec = Val(List1.Text)
            ' Requery refreshes Rs5 so Find sees current rows, and Find searches forward from the
            ' first record (start bookmark 1, adBookmarkFirst) with no rows skipped.
            Rs5.Requery()
            Rs5.Find("ITMREC='" & PiRec & "'", 0, ADODB.SearchDirectionEnum.adSearchForward, 1)

            ' No matching ITMREC leaves the cursor at EOF, and the form is left exactly as it was.
            If Rs5.EOF Then Exit Sub
            '-----------------------------------
            For I04 = 0 To 16
                ' Builds rows 0 to 16 as 300-unit-high strips stacked from 300. For example, I04 =
                ' 2 gives Top = ScrRate * 900, with the label at 3700 and 1900 wide.
                Label1(I04).Visible = True
                Label1(I04).Top = ScrRate * (300 + I04 * 300 + 0)
                Label1(I04).Left = ScrRate2 * (3700 + 0)
                Label1(I04).Height = ScrRate * 300
                Label1(I04).Width = ScrRate2 * 1900

                ' The boxes are disabled, so this mode only displays values. Each box starts right
                ' after its label and stretches to 9600.
                Text1(I04).Enabled = False
                Text1(I04).Visible = True
                Text1(I04).Top = Label1(I04).Top
                Text1(I04).Left = Label1(I04).Left + Label1(I04).Width
                Text1(I04).Height = ScrRate * 300
                Text1(I04).Width = ScrRate2 * 9600 - Text1(I04).Left
            Next
            '---------------------------------------
            Label1(0).Text = "發票開百分之幾"
            Label1(1).Text = "或者開多少金額"
            Label1(2).Text = "不開發票註記"
            Label1(3).Text = "扣除費用名目一"
            Label1(4).Text = "扣除費用金額一"
            Label1(5).Text = "扣除費用名目二"
            Label1(6).Text = "扣除費用金額二"
            Label1(7).Text = "貼補費用名目一"
            Label1(8).Text = "貼補費用金額一"
            Label1(9).Text = "貼補費用名目二"
            Label1(10).Text = "貼補費用金額二"
            Label1(11).Text = "本批出貨金額"
            Label1(12).Text = "折扣及折扣額"
            Label1(13).Text = "應開發票淨額"
            Label1(14).Text = "發票營業稅額"
            Label1(15).Text = "應開發票總額"
            Label1(16).Text = "統一發票編號"
            '-----------------------------------------------
            If Not (IsDBNull(Rs5.Fields("UNPCNT").Value)) Then
                ' Each field is copied only when it is not DBNull, and a null shows as an empty
                ' box. Values reach Text through implicit string conversion.
                Text1(0).Text = Rs5.Fields("UNPCNT").Value
            Else
                Text1(0).Text = ""
            End If
            '--------------------------------------------------------------------------
            If Not (IsDBNull(Rs5.Fields("UNNETAMT").Value)) Then
                Text1(1).Text = Rs5.Fields("UNNETAMT").Value
            Else
                Text1(1).Text = ""
            End If
            '--------------------------------------------------------------------------
            If Not (IsDBNull(Rs5.Fields("TFRMRK").Value)) Then
                Text1(2).Text = Rs5.Fields("TFRMRK").Value
            Else
                Text1(2).Text = ""
            End If
            '--------------------------------------------------------------------------
            If Not (IsDBNull(Rs5.Fields("INARMK").Value)) Then
                Text1(3).Text = Rs5.Fields("INARMK").Value
            Else
                Text1(3).Text = ""
            End If
            '--------------------------------------------------------------------------
            If Not (IsDBNull(Rs5.Fields("OTINA").Value)) Then
                Text1(4).Text = Rs5.Fields("OTINA").Value
            Else
                Text1(4).Text = ""
            End If
            '--------------------------------------------------------------------------
            If Not (IsDBNull(Rs5.Fields("INBRMK").Value)) Then
                Text1(5).Text = Rs5.Fields("INBRMK").Value
            Else
                Text1(5).Text = ""
            End If
            '--------------------------------------------------------------------------
            If Not (IsDBNull(Rs5.Fields("OTINB").Value)) Then
                Text1(6).Text = Rs5.Fields("OTINB").Value
            Else
                Text1(6).Text = ""
            End If
            '------------------------------------------------------------------------
            If Not (IsDBNull(Rs5.Fields("OUTARMK").Value)) Then
                Text1(7).Text = Rs5.Fields("OUTARMK").Value
            Else
                Text1(7).Text = ""
            End If
            '--------------------------------------------------------------------------
            If Not (IsDBNull(Rs5.Fields("OTOUTA").Value)) Then
                Text1(8).Text = Rs5.Fields("OTOUTA").Value
            Else
                Text1(8).Text = ""
            End If
            '--------------------------------------------------------------------------
            If Not (IsDBNull(Rs5.Fields("OUTBRMK").Value)) Then
                Text1(9).Text = Rs5.Fields("OUTBRMK").Value
            Else
                Text1(9).Text = ""
            End If
            '--------------------------------------------------------------------------
            If Not (IsDBNull(Rs5.Fields("OTOUTB").Value)) Then
                Text1(10).Text = Rs5.Fields("OTOUTB").Value
            Else
                Text1(10).Text = ""
            End If
            '--------------------------------------------------------------------------
            If Not (IsDBNull(Rs5.Fields("PSHAMT").Value)) Then
                Text1(11).Text = Rs5.Fields("PSHAMT").Value
            Else
                Text1(11).Text = ""
            End If
            '-----------------------------------------------------------------------
            If Not (IsDBNull(Rs5.Fields("DSCNT").Value)) And Not (IsDBNull(Rs5.Fields("PDCNTAMT").Value)) Then
                ' Discount percent and discount amount share one box as "DSCNT  =  PDCNTAMT". The
                ' box is blank if either value is null.
                Text1(12).Text = Rs5.Fields("DSCNT").Value & "  =  " & Rs5.Fields("PDCNTAMT").Value
            Else
                Text1(12).Text = ""
            End If
            '----------------------------------------------------------------------
            If Not (IsDBNull(Rs5.Fields("UNNETAMT").Value)) Then
                Text1(13).Text = Rs5.Fields("UNNETAMT").Value
            Else
                Text1(13).Text = ""
            End If
            '--------------------------------------------------------------------------
            If Not (IsDBNull(Rs5.Fields("UNTAXAMT").Value)) Then
                Text1(14).Text = Rs5.Fields("UNTAXAMT").Value
            Else
                Text1(14).Text = ""
            End If
            '------------ ------------------------------------------------------------------
            If Not (IsDBNull(Rs5.Fields("UNINVAMT").Value)) Then
                Text1(15).Text = Rs5.Fields("UNINVAMT").Value
            Else
                Text1(15).Text = ""
            End If
            '--------------------------------------------------------------------------
            If Not (IsDBNull(Rs5.Fields("UNINVNBR").Value)) Then
                Text1(16).Text = Rs5.Fields("UNINVNBR").Value
            Else
                Text1(16).Text = ""
            End If
            '---------------------------------------------------------------
            Text1(16).MaxLength = 15
            ' Leaving here keeps the payment layout below from replacing the seventeen CAC rows.
            Exit Sub

        End If

        ' This is the same lookup as in the CAC branch, repeated for the payment view.
        List1.SelectedIndex = List2.SelectedIndex
        PiRec = Val(List1.Text)
        Rs5.Requery()
        Rs5.Find("ITMREC='" & PiRec & "'", 0, ADODB.SearchDirectionEnum.adSearchForward, 1)
        If Rs5.EOF Then Exit Sub
        '-----------------------------------------------------
        MFA = Rs5.Fields("CODE").Value
        SOMP = Rs5.Fields("PAIDMRK").Value
        ' TBEPAY is reset so the outstanding amount starts from zero for this click.
        TBEPAY = 0
        ' SORM "2" summarises the selected record alone. Any other SORM falls to the totals branch
        ' further down.
        If Trim(SORM) = "2" Then
            ACFA = Rs5.Fields("CODE").Value
            PKPI = Rs5.Fields("PINUMBER").Value
            PKBT = Rs5.Fields("PKNO").Value
            ' Each check field is shown and also stored in an O* field as its loaded value. Null
            ' gives empty text, or 0 for the amount fields.
            If Not (IsDBNull(Rs5.Fields("CHKNBR").Value)) Then
                Text1(0).Text = Rs5.Fields("CHKNBR").Value
                OCHKN = Rs5.Fields("CHKNBR").Value
            Else
                Text1(0).Text = ""
                OCHKN = ""
            End If
            ' These MaxLength limits also set the box widths in the layout loop below, and they
            ' match the hint texts in Text1(20) to Text1(27).
            Text1(0).MaxLength = 14
            If Not (IsDBNull(Rs5.Fields("CHKAMT").Value)) Then
                Text1(1).Text = Rs5.Fields("CHKAMT").Value
                OCHKA = Rs5.Fields("CHKAMT").Value
            Else
                Text1(1).Text = ""
                OCHKA = 0
            End If
            Text1(1).MaxLength = 10
            If Not (IsDBNull(Rs5.Fields("CHKBNK").Value)) Then
                Text1(2).Text = Rs5.Fields("CHKBNK").Value
                OCHKB = Rs5.Fields("CHKBNK").Value
            Else
                Text1(2).Text = ""
                OCHKB = ""
            End If
            Text1(2).MaxLength = 12
            If Not (IsDBNull(Rs5.Fields("CHKACNT").Value)) Then
                Text1(3).Text = Rs5.Fields("CHKACNT").Value
                OCHKC = Rs5.Fields("CHKACNT").Value
            Else
                Text1(3).Text = ""
                OCHKC = ""
            End If
            Text1(3).MaxLength = 14
            If Not (IsDBNull(Rs5.Fields("CHKNB2").Value)) Then
                Text1(4).Text = Rs5.Fields("CHKNB2").Value
                OCHKN2 = Rs5.Fields("CHKNB2").Value
            Else
                Text1(4).Text = ""
                OCHKN2 = ""
            End If
            Text1(4).MaxLength = 14
            If Not (IsDBNull(Rs5.Fields("CHKAM2").Value)) Then
                Text1(5).Text = Rs5.Fields("CHKAM2").Value
                OCHKA2 = Rs5.Fields("CHKAM2").Value
            Else
                Text1(5).Text = ""
                OCHKA2 = 0
            End If
            Text1(5).MaxLength = 10
            If Not (IsDBNull(Rs5.Fields("CHKBN2").Value)) Then
                Text1(6).Text = Rs5.Fields("CHKBN2").Value
                OCHKB2 = Rs5.Fields("CHKBN2").Value
            Else
                Text1(6).Text = ""
                OCHKB2 = ""
            End If
            Text1(6).MaxLength = 12
            If Not (IsDBNull(Rs5.Fields("CHKACN2").Value)) Then
                Text1(7).Text = Rs5.Fields("CHKACN2").Value
                OCHKC2 = Rs5.Fields("CHKACN2").Value
            Else
                Text1(7).Text = ""
                OCHKC2 = ""
            End If
            Text1(7).MaxLength = 14
            If Not (IsDBNull(Rs5.Fields("UNINVNBR").Value)) Then
                Text1(8).Text = Rs5.Fields("UNINVNBR").Value
            Else
                Text1(8).Text = ""
            End If
            Text1(8).MaxLength = 15
            ' An amount that is null or zero is shown as "0.0" and set to 0 in the record, so the
            ' payable arithmetic below never meets DBNull. For example, 1234.5 formats as
            ' "1,234.5".
            If Not (IsDBNull(Rs5.Fields("PSHAMT").Value)) AndAlso Rs5.Fields("PSHAMT").Value <> 0 Then
                MPSHA = Format(Rs5.Fields("PSHAMT").Value, "###,###,##0.0")
            Else
                MPSHA = Format(0, "###,###,##0.0")
                Rs5.Fields("PSHAMT").Value = 0
            End If
            If Not (IsDBNull(Rs5.Fields("PPAIDAMT").Value)) AndAlso Rs5.Fields("PPAIDAMT").Value <> 0 Then
                MPPAY = Format(Rs5.Fields("PPAIDAMT").Value, "###,###,##0.0")
            Else
                MPPAY = Format(0, "###,###,##0.0")
                Rs5.Fields("PPAIDAMT").Value = 0
            End If
            If Not (IsDBNull(Rs5.Fields("DSCNT").Value)) AndAlso Rs5.Fields("DSCNT").Value <> 0 Then
                ' The discount percent uses "#0.0#" plus "%", so 5 shows as "5.0%". A zero or null
                ' percent leaves MDNT blank and stores 0.
                MDNT = Format(Rs5.Fields("DSCNT").Value, "#0.0#") + "%"
            Else
                MDNT = ""
                Rs5.Fields("DSCNT").Value = 0
            End If
            If Not (IsDBNull(Rs5.Fields("PDCNTAMT").Value)) AndAlso Rs5.Fields("PDCNTAMT").Value <> 0 Then
                MDNTA = Format(Rs5.Fields("PDCNTAMT").Value, "###,###,##0.0")
            Else
                MDNTA = Format(0, "###,###,##0.0")
                Rs5.Fields("PDCNTAMT").Value = 0
            End If
            If Not (IsDBNull(Rs5.Fields("ADVREST").Value)) AndAlso Rs5.Fields("ADVREST").Value <> 0 Then
                MADVR = Format(Rs5.Fields("ADVREST").Value, "###,###,##0.0")
            Else
                MADVR = Format(0, "###,###,##0.0")
                Rs5.Fields("ADVREST").Value = 0
            End If
            ' Remark texts are only read into the M* fields for the summary labels and are never
            ' written back.
            If Not (IsDBNull(Rs5.Fields("INARMK").Value)) Then
                MINRA = Rs5.Fields("INARMK").Value
            Else
                MINRA = ""
            End If
            If Not (IsDBNull(Rs5.Fields("INBRMK").Value)) Then
                MINRB = Rs5.Fields("INBRMK").Value
            Else
                MINRB = ""
            End If
            If Not (IsDBNull(Rs5.Fields("OTINA").Value)) AndAlso Rs5.Fields("OTINA").Value <> 0 Then
                MINAA = Format(Rs5.Fields("OTINA").Value, "###,###,##0.0")
            Else
                MINAA = Format(0, "###,###,##0.0")
                Rs5.Fields("OTINA").Value = 0
            End If
            If Not (IsDBNull(Rs5.Fields("OTINB").Value)) AndAlso Rs5.Fields("OTINB").Value <> 0 Then
                MINAB = Format(Rs5.Fields("OTINB").Value, "###,###,##0.0")
            Else
                MINAB = Format(0, "###,###,##0.0")
                Rs5.Fields("OTINB").Value = 0
            End If
            If Not (IsDBNull(Rs5.Fields("OUTARMK").Value)) Then
                MOURA = Rs5.Fields("OUTARMK").Value
            Else
                MOURA = ""
            End If
            If Not (IsDBNull(Rs5.Fields("OUTBRMK").Value)) Then
                MOURB = Rs5.Fields("OUTBRMK").Value
            Else
                MOURB = ""
            End If
            If Not (IsDBNull(Rs5.Fields("OTOUTA").Value)) AndAlso Rs5.Fields("OTOUTA").Value <> 0 Then
                MOUAA = Format(Rs5.Fields("OTOUTA").Value, "###,###,##0.0")
            Else
                MOUAA = Format(0, "###,###,##0.0")
                Rs5.Fields("OTOUTA").Value = 0
            End If
            If Not (IsDBNull(Rs5.Fields("OTOUTB").Value)) AndAlso Rs5.Fields("OTOUTB").Value <> 0 Then
                MOUAB = Format(Rs5.Fields("OTOUTB").Value, "###,###,##0.0")
            Else
                MOUAB = Format(0, "###,###,##0.0")
                Rs5.Fields("OTOUTB").Value = 0
            End If
            If Not (IsDBNull(Rs5.Fields("UNNETAMT").Value)) AndAlso Rs5.Fields("UNNETAMT").Value <> 0 Then
                MINVNEA = Format(Rs5.Fields("UNNETAMT").Value, "###,###,##0.0")
            Else
                MINVNEA = Format(0, "###,###,##0.0")
                Rs5.Fields("UNNETAMT").Value = 0
            End If
            If Not (IsDBNull(Rs5.Fields("UNTAXAMT").Value)) AndAlso Rs5.Fields("UNTAXAMT").Value <> 0 Then
                MINVTXA = Format(Rs5.Fields("UNTAXAMT").Value, "###,###,##0.0")
            Else
                MINVTXA = Format(0, "###,###,##0.0")
                Rs5.Fields("UNTAXAMT").Value = 0
            End If
            ' A null or zero UNPCNT becomes 100 in both the record and EUNIP, and EUNIP appears in
            ' the tax label.
            If Not (IsDBNull(Rs5.Fields("UNPCNT").Value)) AndAlso Rs5.Fields("UNPCNT").Value <> 0 Then
                EUNIP = Format(Rs5.Fields("UNPCNT").Value, "###,###,##0.0")
            Else
                EUNIP = Format(100, "###,###,##0.0")
                Rs5.Fields("UNPCNT").Value = 100
            End If

            ' ADVUSED and PAIDAMT are not displayed here; they are only set to zero when null so
            ' they can be used in arithmetic.
            If IsDBNull(Rs5.Fields("ADVUSED").Value) Then
                Rs5.Fields("ADVUSED").Value = 0
            End If

            If IsDBNull(Rs5.Fields("PAIDAMT").Value) Then
                Rs5.Fields("PAIDAMT").Value = 0
            End If
            '---------------------------------------------------------------------
            Rs5.Update()
            '--------------------------------------------------------------------
            '--------------------------------------------------------------------
            If Trim(TXJN) = "Y" Or Trim(TXJN) = "y" Then
                MBEPAY = (Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value _
                    - Rs5.Fields("ADVREST").Value - Rs5.Fields("ADVUSED").Value _
                    - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value _
                    + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value)

                BRDPAY = (Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value _
                    - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value _
                    + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value)
            Else
                ' When tax is paid together, UNTAXAMT is added. In the same example with UNTAXAMT
                ' 50, MBEPAY becomes 890 and BRDPAY becomes 990.
                MBEPAY = (Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value + _
                    Rs5.Fields("UNTAXAMT").Value - Rs5.Fields("ADVREST").Value - Rs5.Fields("ADVUSED").Value _
                    - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value _
                    + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value)

                BRDPAY = (Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value + _
                    Rs5.Fields("UNTAXAMT").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value _
                    + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value)


            End If

            ' A negative payable, for example when advances exceed the net amount, counts as 0.
            If MBEPAY > 0 Then
                MBEPAY = MBEPAY
            Else
                MBEPAY = 0
            End If
            ' PPAIDAMT is subtracted after the clamp, so TBEPAY can go negative. For example, 840
            ' - 900 shows as "-60.0".
            TBEPAY = TBEPAY + MBEPAY - Rs5.Fields("PPAIDAMT").Value
            CBEPAY = Format(TBEPAY, "###,###,##0.0")
        Else '------------------ 合計 ------------
            ' The totals branch shows the selected record's check fields the same way but writes
            ' nothing back to Rs5.
            If Not (IsDBNull(Rs5.Fields("CHKNBR").Value)) Then
                Text1(0).Text = Rs5.Fields("CHKNBR").Value
                OCHKN = Rs5.Fields("CHKNBR").Value
            Else
                Text1(0).Text = ""
                OCHKN = ""
            End If
            Text1(0).MaxLength = 14
            If Not (IsDBNull(Rs5.Fields("CHKAMT").Value)) Then
                Text1(1).Text = Rs5.Fields("CHKAMT").Value
                OCHKA = Rs5.Fields("CHKAMT").Value
            Else
                Text1(1).Text = ""
                OCHKA = 0
            End If
            Text1(1).MaxLength = 10
            If Not (IsDBNull(Rs5.Fields("CHKBNK").Value)) Then
                Text1(2).Text = Rs5.Fields("CHKBNK").Value
                OCHKB = Rs5.Fields("CHKBNK").Value
            Else
                Text1(2).Text = ""
                OCHKB = ""
            End If
            Text1(2).MaxLength = 12
            If Not (IsDBNull(Rs5.Fields("CHKACNT").Value)) Then
                Text1(3).Text = Rs5.Fields("CHKACNT").Value
                OCHKC = Rs5.Fields("CHKACNT").Value
            Else
                Text1(3).Text = ""
                OCHKC = ""
            End If
            Text1(3).MaxLength = 14
            If Not (IsDBNull(Rs5.Fields("CHKNB2").Value)) Then
                Text1(4).Text = Rs5.Fields("CHKNB2").Value
                OCHKN2 = Rs5.Fields("CHKNB2").Value
            Else
                Text1(4).Text = ""
                OCHKN2 = ""
            End If
            Text1(4).MaxLength = 14
            If Not (IsDBNull(Rs5.Fields("CHKAM2").Value)) Then
                Text1(5).Text = Rs5.Fields("CHKAM2").Value
                OCHKA2 = Rs5.Fields("CHKAM2").Value
            Else
                Text1(5).Text = ""
                OCHKA2 = 0
            End If
            Text1(5).MaxLength = 10
            If Not (IsDBNull(Rs5.Fields("CHKBN2").Value)) Then
                Text1(6).Text = Rs5.Fields("CHKBN2").Value
                OCHKB2 = Rs5.Fields("CHKBN2").Value
            Else
                Text1(6).Text = ""
                OCHKB2 = ""
            End If
            Text1(6).MaxLength = 12
            If Not (IsDBNull(Rs5.Fields("CHKACN2").Value)) Then
                Text1(7).Text = Rs5.Fields("CHKACN2").Value
                OCHKC2 = Rs5.Fields("CHKACN2").Value
            Else
                Text1(7).Text = ""
                OCHKC2 = ""
            End If
            Text1(7).MaxLength = 14
            If Not (IsDBNull(Rs5.Fields("UNINVNBR").Value)) Then
                Text1(8).Text = Rs5.Fields("UNINVNBR").Value
            Else
                Text1(8).Text = ""
            End If
            Text1(8).MaxLength = 15

            ' All accumulators are reset before summing. EUNIP is blanked because no single tax
            ' percent applies to a group, so label 11 shows no percent figure.
            NPSHA = 0 : NPPAY = 0 : NDNT = 0 : NDNTA = 0 : NPPAY = 0
            NADVR = 0 : NINAA = 0 : NINAB = 0 : NOUAA = 0 : NOUAB = 0
            NINVNEA = 0 : NINVTXA = 0 : TBEPAY = 0 : GBEPAY = 0
            EUNIP = ""
            ' After Requery, the CODE index is selected and Seek jumps to the first record whose
            ' CODE equals MFA. The loop below relies on records with equal CODE lying next to each
            ' other in that index order.
            Rs5.Requery()
            Rs5.Index = "CODE"
            Rs5.Seek(MFA, ADODB.SeekEnum.adSeekFirstEQ)
            ' If the seek finds nothing, the summary fields are not recomputed and keep their
            ' earlier values.
            If Not Rs5.EOF Then
            ' OFA fixes the CODE being totalled, and the loop stops at the first record with a
            ' different CODE.
            OFA = Rs5.Fields("CODE").Value


' Step2 runs once for each record of the group. ACFA, PKPI and PKBT end up holding the values of
' the last record visited.
Step2:

            MFA = Rs5.Fields("CODE").Value
            ACFA = MFA
            PKPI = Rs5.Fields("PINUMBER").Value
            PKBT = Rs5.Fields("PKNO").Value

            If MFA = OFA Then
                NPSHA = NPSHA + Rs5.Fields("PSHAMT").Value
                NPPAY = NPPAY + Rs5.Fields("PPAIDAMT").Value
                NDNTA = NDNTA + Rs5.Fields("PDCNTAMT").Value
                If Trim(TXJN) = "Y" Or Trim(TXJN) = "y" Then
                    ' The advance counted for one record is capped at that record's net amount.
                    ' For example, with a net of 940 and ADVREST + ADVUSED = 1000, only 940 is
                    ' added to NADVR.
                    If Rs5.Fields("ADVREST").Value + Rs5.Fields("ADVUSED").Value <= Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value _
                    - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value Then
                        NADVR = NADVR + Rs5.Fields("ADVREST").Value + Rs5.Fields("ADVUSED").Value
                    Else
                        NADVR = NADVR + Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value _
                    - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value
                    End If
                Else
                    ' This is the same cap, except that the net amount includes UNTAXAMT when tax
                    ' is paid together.
                    If Rs5.Fields("ADVREST").Value + Rs5.Fields("ADVUSED").Value <= Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value _
                    + Rs5.Fields("UNTAXAMT").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value Then
                        NADVR = NADVR + Rs5.Fields("ADVREST").Value + Rs5.Fields("ADVUSED").Value
                    Else
                        NADVR = NADVR + Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value _
                                        + Rs5.Fields("UNTAXAMT").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value
                    End If
                End If
                NINAA = NINAA + Rs5.Fields("OTINA").Value
                NINAB = NINAB + Rs5.Fields("OTINB").Value
                NOUAA = NOUAA + Rs5.Fields("OTOUTA").Value
                NOUAB = NOUAB + Rs5.Fields("OTOUTB").Value
                ' Invoice net and tax amounts are summed for the group's tax and net totals.
                NINVNEA = NINVNEA + Rs5.Fields("UNNETAMT").Value
                NINVTXA = NINVTXA + Rs5.Fields("UNTAXAMT").Value
                If Trim(TXJN) = "Y" Or Trim(TXJN) = "y" Then
                    ' Each record's payable is computed exactly as in the single-record branch and
                    ' clamped at zero before being added.
                    MBEPAY = (Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value _
                              - Rs5.Fields("ADVREST").Value - Rs5.Fields("ADVUSED").Value _
                              - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value _
                              + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value)

                    BRDPAY = (Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value _
                             - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value _
                             + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value)
                Else
                    MBEPAY = (Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value + _
                              Rs5.Fields("UNTAXAMT").Value - Rs5.Fields("ADVREST").Value - Rs5.Fields("ADVUSED").Value _
                              - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value _
                              + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value)

                    BRDPAY = (Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value + _
                              Rs5.Fields("UNTAXAMT").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value _
                              + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value)
                End If
                If MBEPAY > 0 Then
                    MBEPAY = MBEPAY
                Else
                    MBEPAY = 0
                End If
                ' TBEPAY sums each payable minus its PPAIDAMT, while GBEPAY sums payables only.
                ' For two records with MBEPAY 840 and 300 and PPAIDAMT 0 and 100, TBEPAY is 1040
                ' and GBEPAY is 1140.
                TBEPAY = TBEPAY + MBEPAY - Rs5.Fields("PPAIDAMT").Value
                GBEPAY = GBEPAY + MBEPAY
                ' After MoveNext, reaching EOF ends the group. A differing CODE ends it through
                ' the Else below.
                Rs5.MoveNext()

                If Rs5.EOF Then GoTo Step3
                GoTo Step2
            Else
                GoTo Step3
            End If

' Step3 formats the group totals. MDNT stays blank because percentages are not summed, and the
' per-record remark names are replaced by fixed captions.
Step3:
            MPSHA = Format(NPSHA, "###,###,##0.0")
            MPPAY = Format(NPPAY, "###,###,##0.0")
            MDNT = ""
            MDNTA = Format(NDNTA, "###,###,##0.0")
            MADVR = Format(NADVR, "###,###,##0.0")
            MINRA = "扣除額 1" : MINRB = "扣除額 2"
            MINAA = Format(NINAA, "###,###,##0.0")
            MINAB = Format(NINAB, "###,###,##0.0")
            MOURA = "補貼額 1" : MOURB = "補貼額 2"
            MOUAA = Format(NOUAA, "###,###,##0.0")
            MOUAB = Format(NOUAB, "###,###,##0.0")

            MINVNEA = Format(NINVNEA, "###,###,##0.0")
            MINVTXA = Format(NINVTXA, "###,###,##0.0")

            ' CBEPAY shows the group's outstanding total, net of amounts already paid.
            CBEPAY = Format(TBEPAY, "###,###,##0.0")
            End If

        End If

        ' These label texts serve both SORM branches. Rows 0 to 7 hold two sets of check details,
        ' and row 8 holds the invoice number.
        Label1(0).Text = "票據號碼 1" : Label1(1).Text = "付款金額 1" : Label1(2).Text = "付款銀行 1" : Label1(3).Text = "銀行帳號 1"
        Label1(4).Text = "票據號碼 2" : Label1(5).Text = "付款金額 2" : Label1(6).Text = "付款銀行 2" : Label1(7).Text = "銀行帳號 2"
        Label1(8).Text = "統一發票編號"

        ' Labels 9 to 18 read as a formula, with each sign showing how its amount enters the
        ' payable total in row 18.
        Label1(9).Text = ">>出貨金額: "
        Label1(10).Text = "- 折扣: " + MDNT + " "
        Label1(11).Text = "+ 應稅 " + EUNIP + "% :"
        Label1(12).Text = "- 預付款: "
        Label1(13).Text = "- " + MINRA + ": "
        Label1(14).Text = "- " + MINRB + ": "
        Label1(15).Text = "+ " + MOURA + ": "
        Label1(16).Text = "+ " + MOURB + ": "
        Label1(17).Text = "- 已付貨款: "
        Label1(18).Text = "= 應付總額: "

        ' For rows 0 to 8, each entry box is 125 units wide per allowed character. For example,
        ' MaxLength 14 gives ScrRate2 * 1750, and the companion box Text1(I04 + 20) fills the rest
        ' of the row up to 9600.
        For I04 = 0 To 8
            Label1(I04).Visible = True
            Label1(I04).Top = ScrRate * (300 + I04 * 300 + 0)
            Label1(I04).Left = ScrRate2 * (3700 + 0)
            Label1(I04).Height = ScrRate * 300
            Label1(I04).Width = ScrRate2 * 1900

            Text1(I04).Enabled = False
            Text1(I04).Visible = True
            Text1(I04).Top = Label1(I04).Top
            Text1(I04).Left = Label1(I04).Left + Label1(I04).Width
            Text1(I04).Height = ScrRate * 300
            If I04 <= 8 Then


                Text1(I04).Width = ScrRate2 * 125 * Text1(I04).MaxLength
                Text1(I04 + 20).Visible = True
                Text1(I04 + 20).Top = Text1(I04).Top
                Text1(I04 + 20).Left = Text1(I04).Left + Text1(I04).Width
                Text1(I04 + 20).Height = Text1(I04).Height
                Text1(I04 + 20).Width = ScrRate2 * 9600 - Text1(I04 + 20).Left
                Text1(I04 + 20).Enabled = False

            Else
                Text1(I04).Width = ScrRate2 * 9600 - Text1(I04).Left
            End If


        Next
        ' Hint texts for the companion boxes repeat the MaxLength limits and input rules of the
        ' check fields beside them.
        Text1(20).Text = "最多 14 碼" : Text1(21).Text = "請輸數字" : Text1(22).Text = "12 碼, 中文只能 6 碼"
        Text1(23).Text = "14 碼, 中文只能 7 碼"
        Text1(24).Text = "最多 14 碼" : Text1(25).Text = "請輸數字" : Text1(26).Text = "12 碼, 中文只能 6 碼"
        Text1(27).Text = "14 碼, 中文只能 7 碼"

        ' The invoice row's companion box is left empty.
        Text1(28).Text = ""
        ' Text1(29) and Text1(30) sit 350 below row 8 as read-only captions. The first shows
        ' whether tax is paid separately (TXJN "Y"/"y") or together.
        Text1(29).Visible = True
        Text1(29).Enabled = False
        Text1(29).Top = Label1(8).Top + ScrRate * 350
        Text1(29).Left = ScrRate2 * 4400
        Text1(29).Height = ScrRate * 300
        Text1(29).Width = ScrRate2 * 1500
        If Trim(TXJN) = "Y" Or Trim(TXJN) = "y" Then
            Text1(29).Text = "應稅分開付"
        Else
            Text1(29).Text = "應稅一起付"
        End If
        Text1(30).Visible = True
        Text1(30).Enabled = False
        Text1(30).Top = Label1(8).Top + ScrRate * 350
        Text1(30).Left = ScrRate2 * 7300
        Text1(30).Height = ScrRate * 300
        Text1(30).Width = ScrRate2 * 1500

        ' PAIDMRK "J" or SORM "1" shows the caption for paying several orders together. Anything
        ' else shows the caption for paying order by order.
        If SOMP = "J" Then
            Text1(30).Text = "數單一起付"
        Else
            If Trim(SORM) = "1" Then
                Text1(30).Text = "數單一起付"
            Else
                Text1(30).Text = "一單一單付"
            End If
        End If
        ' Builds a two-column grid with odd indices at 3700 and even indices at 6600. The (I04 -
        ' 8) and (I04 - 9) offsets put pairs on one row, so 9 and 10 both sit at Label1(8).Top +
        ' ScrRate * 900, and 11 and 12 sit 600 lower.
        For I04 = 9 To 18

            Label1(I04).Visible = True
            If I04 = 9 Or I04 = 11 Or I04 = 13 Or I04 = 15 Or I04 = 17 Then
                Label1(I04).Top = Label1(8).Top + ScrRate * 600 + ScrRate * (I04 - 8) * 300
                Label1(I04).Left = ScrRate2 * 3700
                Label1(I04).Width = ScrRate2 * 1500
                Label1(I04).Height = ScrRate * 300
            End If
            If I04 = 10 Or I04 = 12 Or I04 = 14 Or I04 = 16 Or I04 = 18 Then
                Label1(I04).Top = Label1(8).Top + ScrRate * 600 + ScrRate * (I04 - 9) * 300
                Label1(I04).Left = ScrRate2 * 6600
                Label1(I04).Width = ScrRate2 * 1500
                Label1(I04).Height = ScrRate * 300
            End If


            Text1(I04).Visible = True
            Text1(I04).Enabled = False

            Text1(I04).Top = Label1(I04).Top
            ' Each value box starts 1500 right of its label's left edge, which is the label's
            ' width, and is 1350 wide.
            Text1(I04).Left = Label1(I04).Left + ScrRate2 * 1500
            Text1(I04).Height = ScrRate * 300
            Text1(I04).Width = ScrRate2 * 1350
        Next



        ' Values come from the shared fields set by whichever branch ran. Text1(11) shows the tax
        ' amount, which label 11 reads as the "+" tax line.
        Text1(9).Text = MPSHA
        Text1(10).Text = MDNTA
        Text1(11).Text = MINVTXA
        Text1(12).Text = MADVR
        Text1(13).Text = MINAA
        Text1(14).Text = MINAB
        Text1(15).Text = MOUAA
        Text1(16).Text = MOUAB
        Text1(17).Text = MPPAY
        Text1(18).Text = CBEPAY



    End Sub

End Class
