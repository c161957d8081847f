' When an entry in List2 is clicked, the matching entry in List1 is selected, a record number is
' read from it, and that record is located in the shared ADO recordset Rs5. The found record then
' fills read-only label and text-box pairs. PRTFORM "CAC" shows seventeen invoice fields of that
' one record. Any other value shows two cheque slots, the invoice number and a payable breakdown.
' That breakdown comes from the single record when SORM is "2", and otherwise from every record
' sharing its CODE. Results pass through module-level variables such as MFA, the OCHK* values, the
' M* strings and TBEPAY, which keep their values after the call ends.
Imports System.Data.SqlClient
Imports ADODB
Imports ExpDecMod.CommandBtn
Imports ExpDecMod.ExpTableStru
Imports ADOX
Imports JRO
Imports PELNEREX.ProSinMdl01
Imports PELNEREX.ExpModule1
Imports PELNEREX.ExpAcntToExcel28

Partial Public Class ExpAcntToExcel
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs on every List2 click, and both branches redo the whole layout. The two list boxes must
    ''' stay index-aligned, because List2's selected index is copied straight onto List1 to find the
    ''' record number.
    ''' </summary>
    Private Sub List2_Click() Handles List2.Click
        Dim K As Integer

        '** 資料載入檔 (D)
        If PRTFORM = "CAC" Then
            ' List1 holds the record numbers behind List2's entries. Val takes the leading number
            ' of the selected text and gives 0 when the text does not start with a digit.
            List1.SelectedIndex = List2.SelectedIndex
            PiRec = Val(List1.Text)
            ' Requery reloads Rs5 so Find sees current rows. Find then searches forward from the
            ' first row (start bookmark 1, skip 0) for ITMREC equal to the quoted number.
            Rs5.Requery()
            Rs5.Find("ITMREC='" & PiRec & "'", 0, SearchDirectionEnum.adSearchForward, 1)
            ' When no row matches, Find leaves Rs5 at EOF, and the method returns without changing
            ' any control.
            If Rs5.EOF Then
                Exit Sub
            Else
                ' Lays out seventeen rows 300 units apart, scaled by ScrRate vertically and
                ' ScrRate2 horizontally. Row 0 sits at 300 and row 16 at 5100. Each label starts
                ' at 3700 with width 1900, so its text box starts at 5600 and stretches to 9600, a
                ' width of 4000.
                For K = 0 To 16
                    Label1(K).Visible = True
                    Label1(K).Top = (300 + K * 300) * ScrRate
                    Label1(K).Left = 3700 * ScrRate2
                    Label1(K).Height = 300 * ScrRate
                    Label1(K).Width = 1900 * ScrRate2
                    ' The boxes are disabled, so this mode only displays the record and accepts no
                    ' edits.
                    Text1(K).Enabled = False
                    Text1(K).Visible = True
                    Text1(K).Top = Label1(K).Top
                    Text1(K).Left = Label1(K).Left + Label1(K).Width
                    Text1(K).Height = 300 * ScrRate
                    Text1(K).Width = 9600 * ScrRate2 - Text1(K).Left
                Next K
                ' Each label is paired by index with the text box filled below, so Label1(K)
                ' captions the field shown in Text1(K).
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
                ' Every field follows the same rule: a database null shows as an empty box, and
                ' any other value is assigned to Text through implicit conversion.
                If Not IsDBNull(Rs5.Fields("UNPCNT").Value) Then
                    Text1(0).Text = Rs5.Fields("UNPCNT").Value
                Else
                    Text1(0).Text = ""
                End If
                If Not IsDBNull(Rs5.Fields("UNNETAMT").Value) Then
                    Text1(1).Text = Rs5.Fields("UNNETAMT").Value
                Else
                    Text1(1).Text = ""
                End If
                If Not IsDBNull(Rs5.Fields("TFRMRK").Value) Then
                    Text1(2).Text = Rs5.Fields("TFRMRK").Value
                Else
                    Text1(2).Text = ""
                End If
                If Not IsDBNull(Rs5.Fields("INARMK").Value) Then
                    Text1(3).Text = Rs5.Fields("INARMK").Value
                Else
                    Text1(3).Text = ""
                End If
                If Not IsDBNull(Rs5.Fields("OTINA").Value) Then
                    Text1(4).Text = Rs5.Fields("OTINA").Value
                Else
                    Text1(4).Text = ""
                End If
                If Not IsDBNull(Rs5.Fields("INBRMK").Value) Then
                    Text1(5).Text = Rs5.Fields("INBRMK").Value
                Else
                    Text1(5).Text = ""
                End If
                If Not IsDBNull(Rs5.Fields("OTINB").Value) Then
                    Text1(6).Text = Rs5.Fields("OTINB").Value
                Else
                    Text1(6).Text = ""
                End If
                If Not IsDBNull(Rs5.Fields("OUTARMK").Value) Then
                    Text1(7).Text = Rs5.Fields("OUTARMK").Value
                Else
                    Text1(7).Text = ""
                End If
                If Not IsDBNull(Rs5.Fields("OTOUTA").Value) Then
                    Text1(8).Text = Rs5.Fields("OTOUTA").Value
                Else
                    Text1(8).Text = ""
                End If
                If Not IsDBNull(Rs5.Fields("OUTBRMK").Value) Then
                    Text1(9).Text = Rs5.Fields("OUTBRMK").Value
                Else
                    Text1(9).Text = ""
                End If
                If Not IsDBNull(Rs5.Fields("OTOUTB").Value) Then
                    Text1(10).Text = Rs5.Fields("OTOUTB").Value
                Else
                    Text1(10).Text = ""
                End If
                If Not IsDBNull(Rs5.Fields("PSHAMT").Value) Then
                    Text1(11).Text = Rs5.Fields("PSHAMT").Value
                Else
                    Text1(11).Text = ""
                End If
                ' The discount rate and discount amount share one box as "rate  =  amount". The
                ' box stays empty unless both fields are non-null.
                If Not IsDBNull(Rs5.Fields("DSCNT").Value) And Not IsDBNull(Rs5.Fields("PDCNTAMT").Value) Then
                    Text1(12).Text = Rs5.Fields("DSCNT").Value & "  =  " & Rs5.Fields("PDCNTAMT").Value
                Else
                    Text1(12).Text = ""
                End If
                ' UNNETAMT is shown twice, in box 1 and again in box 13.
                If Not IsDBNull(Rs5.Fields("UNNETAMT").Value) Then
                    Text1(13).Text = Rs5.Fields("UNNETAMT").Value
                Else
                    Text1(13).Text = ""
                End If
                If Not IsDBNull(Rs5.Fields("UNTAXAMT").Value) Then
                    Text1(14).Text = Rs5.Fields("UNTAXAMT").Value
                Else
                    Text1(14).Text = ""
                End If
                If Not IsDBNull(Rs5.Fields("UNINVAMT").Value) Then
                    Text1(15).Text = Rs5.Fields("UNINVAMT").Value
                Else
                    Text1(15).Text = ""
                End If
                If Not IsDBNull(Rs5.Fields("UNINVNBR").Value) Then
                    Text1(16).Text = Rs5.Fields("UNINVNBR").Value
                Else
                    Text1(16).Text = ""
                End If
                ' Limits the invoice-number box to 15 characters. The payable branch applies the
                ' same limit to its invoice box.
                Text1(16).MaxLength = 15
            End If
        Else
            ' The payable mode locates the record the same way as the "CAC" mode.
            List1.SelectedIndex = List2.SelectedIndex
            PiRec = Val(List1.Text)
            Rs5.Requery()
            Rs5.Find("ITMREC='" & PiRec & "'", 0, SearchDirectionEnum.adSearchForward, 1)
            If Rs5.EOF Then
                Exit Sub
            Else
                ' CODE and PAIDMRK are read without a null check. MFA becomes the key for the
                ' later Seek, and SOMP decides the caption of Text1(30).
                MFA = Rs5.Fields("CODE").Value
                SOMP = Rs5.Fields("PAIDMRK").Value       '屬不屬多角化貿易
                ' TBEPAY is cleared before either sub-branch adds to it, so its value never
                ' carries over from an earlier click.
                TBEPAY = 0
                ' SORM "2" works from the selected record alone. Every other value sums all
                ' records with the same CODE further below.
                If Trim(SORM) = "2" Then        '多單一起付，再分開的情況
                    ACFA = Rs5.Fields("CODE").Value
                    PKPI = Rs5.Fields("PINUMBER").Value     '揀選訂貨單編號
                    PKBT = Rs5.Fields("PKNO").Value         '揀選單號
                    ' Each cheque field is shown in its box and also copied into an OCHK* module
                    ' variable. Text fields fall back to an empty string and amounts fall back to
                    ' 0.
                    If Not IsDBNull(Rs5.Fields("CHKNBR").Value) Then
                        Text1(0).Text = Rs5.Fields("CHKNBR").Value
                        OCHKN = Rs5.Fields("CHKNBR").Value
                    Else
                        Text1(0).Text = ""
                        OCHKN = ""
                    End If
                    ' These MaxLength values limit typing and also size each box later: width is
                    ' 125 × ScrRate2 per character.
                    Text1(0).MaxLength = 14
                    If Not IsDBNull(Rs5.Fields("CHKAMT").Value) Then
                        Text1(1).Text = Rs5.Fields("CHKAMT").Value
                        OCHKA = Rs5.Fields("CHKAMT").Value
                    Else
                        Text1(1).Text = ""
                        OCHKA = 0
                    End If
                    Text1(1).MaxLength = 10
                    If Not IsDBNull(Rs5.Fields("CHKBNK").Value) Then
                        Text1(2).Text = Rs5.Fields("CHKBNK").Value
                        OCHKB = Rs5.Fields("CHKBNK").Value
                    Else
                        Text1(2).Text = ""
                        OCHKB = ""
                    End If
                    Text1(2).MaxLength = 12
                    If Not IsDBNull(Rs5.Fields("CHKACNT").Value) Then
                        Text1(3).Text = Rs5.Fields("CHKACNT").Value
                        OCHKC = Rs5.Fields("CHKACNT").Value
                    Else
                        Text1(3).Text = ""
                        OCHKC = ""
                    End If
                    Text1(3).MaxLength = 14
                    If Not IsDBNull(Rs5.Fields("CHKNB2").Value) Then
                        Text1(4).Text = Rs5.Fields("CHKNB2").Value
                        OCHKN2 = Rs5.Fields("CHKNB2").Value
                    Else
                        Text1(4).Text = ""
                        OCHKN2 = ""
                    End If
                    Text1(4).MaxLength = 14
                    If Not IsDBNull(Rs5.Fields("CHKAM2").Value) Then
                        Text1(5).Text = Rs5.Fields("CHKAM2").Value
                        OCHKA2 = Rs5.Fields("CHKAM2").Value
                    Else
                        Text1(5).Text = ""
                        OCHKA2 = 0
                    End If
                    Text1(5).MaxLength = 10
                    If Not IsDBNull(Rs5.Fields("CHKBN2").Value) Then
                        Text1(6).Text = Rs5.Fields("CHKBN2").Value
                        OCHKB2 = Rs5.Fields("CHKBN2").Value
                    Else
                        Text1(6).Text = ""
                        OCHKB2 = ""
                    End If
                    Text1(6).MaxLength = 12
                    If Not IsDBNull(Rs5.Fields("CHKACN2").Value) Then
                        Text1(7).Text = Rs5.Fields("CHKACN2").Value
                        OCHKC2 = Rs5.Fields("CHKACN2").Value
                    Else
                        Text1(7).Text = ""
                        OCHKC2 = ""
                    End If
                    Text1(7).MaxLength = 14
                    If Not IsDBNull(Rs5.Fields("UNINVNBR").Value) Then
                        Text1(8).Text = Rs5.Fields("UNINVNBR").Value
                    Else
                        Text1(8).Text = ""
                    End If
                    Text1(8).MaxLength = 15
                    ' Each amount that is null or zero is displayed as "0.0" and written back as 0
                    ' in the record. This keeps the payable arithmetic below working on numbers
                    ' only. A non-zero amount is formatted with thousands separators and one
                    ' decimal, so 12500 becomes "12,500.0".
                    If Not IsDBNull(Rs5.Fields("PSHAMT").Value) AndAlso Rs5.Fields("PSHAMT").Value <> 0 Then
                        MPSHA = Format(Rs5.Fields("PSHAMT").Value, "###,###,##0.0")
                    Else
                        MPSHA = Format(0, "###,###,##0.0")
                        Rs5.Fields("PSHAMT").Value = 0
                    End If
                    If Not IsDBNull(Rs5.Fields("PPAIDAMT").Value) And Rs5.Fields("PPAIDAMT").Value <> 0 Then
                        MPPAY = Format(Rs5.Fields("PPAIDAMT").Value, "###,###,##0.0")
                    Else
                        MPPAY = Format(0, "###,###,##0.0")
                        Rs5.Fields("PPAIDAMT").Value = 0
                    End If
                    ' The discount rate is shown as a percentage with one or two decimals: 5
                    ' becomes "5.0%" and 7.25 becomes "7.25%". A null or zero rate gives an empty
                    ' string, so the discount label carries no rate.
                    If Not IsDBNull(Rs5.Fields("DSCNT").Value) And Rs5.Fields("DSCNT").Value <> 0 Then
                        MDNT = Format(Rs5.Fields("DSCNT").Value, "#0.0#") & "%"
                    Else
                        MDNT = ""
                        Rs5.Fields("DSCNT").Value = 0
                    End If
                    If Not IsDBNull(Rs5.Fields("PDCNTAMT").Value) And Rs5.Fields("PDCNTAMT").Value <> 0 Then
                        MDNTA = Format(Rs5.Fields("PDCNTAMT").Value, "###,###,##0.0")
                    Else
                        MDNTA = Format(0, "###,###,##0.0")
                        Rs5.Fields("PDCNTAMT").Value = 0
                    End If
                    If Not IsDBNull(Rs5.Fields("ADVREST").Value) And Rs5.Fields("ADVREST").Value <> 0 Then
                        MADVR = Format(Rs5.Fields("ADVREST").Value, "###,###,##0.0")
                    Else
                        MADVR = Format(0, "###,###,##0.0")
                        Rs5.Fields("ADVREST").Value = 0
                    End If
                    If Not IsDBNull(Rs5.Fields("INARMK").Value) Then
                        MINRA = Rs5.Fields("INARMK").Value
                    Else
                        MINRA = ""
                    End If
                    If Not IsDBNull(Rs5.Fields("INBRMK").Value) Then
                        MINRB = Rs5.Fields("INBRMK").Value
                    Else
                        MINRB = ""
                    End If
                    If Not IsDBNull(Rs5.Fields("OTINA").Value) And Rs5.Fields("OTINA").Value <> 0 Then
                        MINAA = Format(Rs5.Fields("OTINA").Value, "###,###,##0.0")
                    Else
                        MINAA = Format(0, "###,###,##0.0")
                        Rs5.Fields("OTINA").Value = 0
                    End If
                    If Not IsDBNull(Rs5.Fields("OTINB").Value) And Rs5.Fields("OTINB").Value <> 0 Then
                        MINAB = Format(Rs5.Fields("OTINB").Value, "###,###,##0.0")
                    Else
                        MINAB = Format(0, "###,###,##0.0")
                        Rs5.Fields("OTINB").Value = 0
                    End If
                    If Not IsDBNull(Rs5.Fields("OUTARMK").Value) Then
                        MOURA = Rs5.Fields("OUTARMK").Value
                    Else
                        MOURA = ""
                    End If
                    If Not IsDBNull(Rs5.Fields("OUTBRMK").Value) Then
                        MOURB = Rs5.Fields("OUTBRMK").Value
                    Else
                        MOURB = ""
                    End If
                    If Not IsDBNull(Rs5.Fields("OTOUTA").Value) And Rs5.Fields("OTOUTA").Value <> 0 Then
                        MOUAA = Format(Rs5.Fields("OTOUTA").Value, "###,###,##0.0")
                    Else
                        MOUAA = Format(0, "###,###,##0.0")
                        Rs5.Fields("OTOUTA").Value = 0
                    End If
                    If Not IsDBNull(Rs5.Fields("OTOUTB").Value) And Rs5.Fields("OTOUTB").Value <> 0 Then
                        MOUAB = Format(Rs5.Fields("OTOUTB").Value, "###,###,##0.0")
                    Else
                        MOUAB = Format(0, "###,###,##0.0")
                        Rs5.Fields("OTOUTB").Value = 0
                    End If
                    If Not IsDBNull(Rs5.Fields("UNNETAMT").Value) And Rs5.Fields("UNNETAMT").Value <> 0 Then
                        MINVNEA = Format(Rs5.Fields("UNNETAMT").Value, "###,###,##0.0")
                    Else
                        MINVNEA = Format(0, "###,###,##0.0")
                        Rs5.Fields("UNNETAMT").Value = 0
                    End If
                    If Not IsDBNull(Rs5.Fields("UNTAXAMT").Value) AndAlso Rs5.Fields("UNTAXAMT").Value <> 0 Then
                        MINVTXA = Format(Rs5.Fields("UNTAXAMT").Value, "###,###,##0.0")
                    Else
                        MINVTXA = Format(0, "###,###,##0.0")
                        Rs5.Fields("UNTAXAMT").Value = 0
                    End If
                    ' A null or zero invoice percentage is treated as 100. The value is written
                    ' back to the record, and "100.0" becomes the percentage in the tax label.
                    If Not IsDBNull(Rs5.Fields("UNPCNT").Value) And Rs5.Fields("UNPCNT").Value <> 0 Then
                        EUNIP = Format(Rs5.Fields("UNPCNT").Value, "###,###,##0.0")
                    Else
                        EUNIP = Format(100, "###,###,##0.0")
                        Rs5.Fields("UNPCNT").Value = 100
                    End If
                    ' ADVUSED and PAIDAMT are not displayed here, but they are zeroed when null.
                    ' ADVUSED enters the payable formula below.
                    If IsDBNull(Rs5.Fields("ADVUSED").Value) Then
                        Rs5.Fields("ADVUSED").Value = 0
                    End If
                    If IsDBNull(Rs5.Fields("PAIDAMT").Value) Then
                        Rs5.Fields("PAIDAMT").Value = 0
                    End If
                    ' Commits the defaults filled in above to the current record. The arithmetic
                    ' that follows reads them back from Rs5.
                    Rs5.Update()
                    ' When TXJN is "Y" or "y", UNTAXAMT is left out of the payable. Otherwise it
                    ' is added. MBEPAY subtracts both advance fields, while BRDPAY does not.
                    ' Example: PSHAMT 10000, PDCNTAMT 500, ADVREST 1000, ADVUSED 0, OTINA 200,
                    ' OTOUTA 100, the other two 0, and UNTAXAMT 475. With "Y", MBEPAY is 8400 and
                    ' BRDPAY is 9400. Otherwise they are 8875 and 9875.
                    If Trim(TXJN) = "Y" Or Trim(TXJN) = "y" Then
                        MBEPAY = Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value - Rs5.Fields("ADVREST").Value - Rs5.Fields("ADVUSED").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value
                        BRDPAY = Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value
                    Else
                        MBEPAY = Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value + Rs5.Fields("UNTAXAMT").Value - Rs5.Fields("ADVREST").Value - Rs5.Fields("ADVUSED").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value
                        BRDPAY = Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value + Rs5.Fields("UNTAXAMT").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value
                    End If
                    ' A negative payable is clamped to 0 before amounts already paid are
                    ' subtracted.
                    If MBEPAY > 0 Then
                        MBEPAY = MBEPAY
                    Else
                        MBEPAY = 0
                    End If
                    ' The clamp comes before this subtraction, so TBEPAY can still be negative.
                    ' With MBEPAY 8400 and PPAIDAMT 9000 it becomes -600, shown as "-600.0".
                    TBEPAY = TBEPAY + MBEPAY - Rs5.Fields("PPAIDAMT").Value
                    CBEPAY = Format(TBEPAY, "###,###,##0.0")
                Else        '單單一起付，或多角化貿易
                    ' Cheque fields are shown and copied exactly as in the single-record branch.
                    ' The amounts, however, are summed over the records that share CODE.
                    If Not IsDBNull(Rs5.Fields("CHKNBR").Value) Then
                        Text1(0).Text = Rs5.Fields("CHKNBR").Value
                        OCHKN = Rs5.Fields("CHKNBR").Value
                    Else
                        Text1(0).Text = ""
                        OCHKN = ""
                    End If
                    Text1(0).MaxLength = 14
                    If Not IsDBNull(Rs5.Fields("CHKAMT").Value) Then
                        Text1(1).Text = Rs5.Fields("CHKAMT").Value
                        OCHKA = Rs5.Fields("CHKAMT").Value
                    Else
                        Text1(1).Text = ""
                        OCHKA = 0
                    End If
                    Text1(1).MaxLength = 10
                    If Not IsDBNull(Rs5.Fields("CHKBNK").Value) Then
                        Text1(2).Text = Rs5.Fields("CHKBNK").Value
                        OCHKB = Rs5.Fields("CHKBNK").Value
                    Else
                        Text1(2).Text = ""
                        OCHKB = ""
                    End If
                    Text1(2).MaxLength = 12
                    If Not IsDBNull(Rs5.Fields("CHKACNT").Value) Then
                        Text1(3).Text = Rs5.Fields("CHKACNT").Value
                        OCHKC = Rs5.Fields("CHKACNT").Value
                    Else
                        Text1(3).Text = ""
                        OCHKC = ""
                    End If
                    Text1(3).MaxLength = 14
                    If Not IsDBNull(Rs5.Fields("CHKNB2").Value) Then
                        Text1(4).Text = Rs5.Fields("CHKNB2").Value
                        OCHKN2 = Rs5.Fields("CHKNB2").Value
                    Else
                        Text1(4).Text = ""
                        OCHKN2 = ""
                    End If
                    Text1(4).MaxLength = 14
                    If Not IsDBNull(Rs5.Fields("CHKAM2").Value) Then
                        Text1(5).Text = Rs5.Fields("CHKAM2").Value
                        OCHKA2 = Rs5.Fields("CHKAM2").Value
                    Else
                        Text1(5).Text = ""
                        OCHKA2 = 0
                    End If
                    Text1(5).MaxLength = 10
                    If Not IsDBNull(Rs5.Fields("CHKBN2").Value) Then
                        Text1(6).Text = Rs5.Fields("CHKBN2").Value
                        OCHKB2 = Rs5.Fields("CHKBN2").Value
                    Else
                        Text1(6).Text = ""
                        OCHKB2 = ""
                    End If
                    Text1(6).MaxLength = 12
                    If Not IsDBNull(Rs5.Fields("CHKACN2").Value) Then
                        Text1(7).Text = Rs5.Fields("CHKACN2").Value
                        OCHKC2 = Rs5.Fields("CHKACN2").Value
                    Else
                        Text1(7).Text = ""
                        OCHKC2 = ""
                    End If
                    Text1(7).MaxLength = 14
                    If Not IsDBNull(Rs5.Fields("UNINVNBR").Value) Then
                        Text1(8).Text = Rs5.Fields("UNINVNBR").Value
                    Else
                        Text1(8).Text = ""
                    End If
                    Text1(8).MaxLength = 15
                    ' Running totals start from zero. EUNIP is emptied, so in this mode the tax
                    ' label shows no percentage.
                    NPSHA = 0
                    NPPAY = 0
                    NDNT = 0
                    NDNTA = 0
                    NPPAY = 0
                    NADVR = 0
                    NINAA = 0
                    NINAB = 0
                    NOUAA = 0
                    NOUAB = 0
                    NINVNEA = 0
                    NINVTXA = 0
                    TBEPAY = 0
                    GBEPAY = 0
                    EUNIP = ""
                    ' Requery moves off the record found earlier. The CODE index is then used to
                    ' seek the first row whose CODE equals MFA, the value taken from the clicked
                    ' record. ADO Seek needs a provider and recordset that support indexes.
                    Rs5.Requery()
                    Rs5.Index = "CODE"
                    Rs5.Seek(MFA, SeekEnum.adSeekFirstEQ)
                    ' When Seek finds no row, the M* strings and CBEPAY keep whatever an earlier
                    ' call left in them, and those values appear in Text1(9) to Text1(18).
                    If Not Rs5.EOF Then
                        OFA = Rs5.Fields("CODE").Value
                        ' Rows with the same CODE are contiguous in index order, so the loop walks
                        ' forward until CODE changes. ACFA, PKPI and PKBT end up holding the last
                        ' row of the group.
                        Do While Rs5.Fields("CODE").Value = OFA
                            MFA = Rs5.Fields("CODE").Value
                            ACFA = MFA              '客戶別
                            PKPI = Rs5.Fields("PINUMBER").Value     '揀選訂貨單編號
                            PKBT = Rs5.Fields("PKNO").Value         '揀選單號
                            If MFA = OFA Then
                                ' These aggregate fields are read as stored. No null-to-zero
                                ' defaulting happens in this branch.
                                NPSHA = NPSHA + Rs5.Fields("PSHAMT").Value
                                NPPAY = NPPAY + Rs5.Fields("PPAIDAMT").Value
                                NDNTA = NDNTA + Rs5.Fields("PDCNTAMT").Value
                                If Trim(TXJN) = "Y" Or Trim(TXJN) = "y" Then
                                    ' Each row's advances (ADVREST plus ADVUSED) are capped at
                                    ' that row's payable before advances. TXJN decides whether
                                    ' UNTAXAMT is part of that payable. Example: with a payable of
                                    ' 9400, advances of 1000 add 1000, while advances of 10000 add
                                    ' only 9400.
                                    If Rs5.Fields("ADVREST").Value + Rs5.Fields("ADVUSED").Value <= Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value Then
                                        NADVR = NADVR + Rs5.Fields("ADVREST").Value + Rs5.Fields("ADVUSED").Value
                                    Else
                                        NADVR = NADVR + Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value
                                    End If
                                Else
                                    If Rs5.Fields("ADVREST").Value + Rs5.Fields("ADVUSED").Value <= Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value + Rs5.Fields("UNTAXAMT").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value Then
                                        NADVR = NADVR + Rs5.Fields("ADVREST").Value + Rs5.Fields("ADVUSED").Value
                                    Else
                                        NADVR = NADVR + Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value + Rs5.Fields("UNTAXAMT").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value
                                    End If
                                End If
                                NINAA = NINAA + Rs5.Fields("OTINA").Value
                                NINAB = NINAB + Rs5.Fields("OTINB").Value
                                NOUAA = NOUAA + Rs5.Fields("OTOUTA").Value
                                NOUAB = NOUAB + Rs5.Fields("OTOUTB").Value
                                NINVNEA = NINVNEA + Rs5.Fields("UNNETAMT").Value
                                NINVTXA = NINVTXA + Rs5.Fields("UNTAXAMT").Value
                                ' This per-row payable uses the same formulas as the single-record
                                ' branch and is clamped at 0 the same way.
                                If Trim(TXJN) = "Y" Or Trim(TXJN) = "y" Then
                                    MBEPAY = Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value - Rs5.Fields("ADVREST").Value - Rs5.Fields("ADVUSED").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value
                                    BRDPAY = Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value
                                Else
                                    MBEPAY = Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value + Rs5.Fields("UNTAXAMT").Value - Rs5.Fields("ADVREST").Value - Rs5.Fields("ADVUSED").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value
                                    BRDPAY = Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value + Rs5.Fields("UNTAXAMT").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value
                                End If
                                If MBEPAY > 0 Then
                                    MBEPAY = MBEPAY
                                Else
                                    MBEPAY = 0
                                End If
                                ' TBEPAY accumulates each row's clamped payable minus its paid
                                ' amount. GBEPAY accumulates the clamped payables alone.
                                TBEPAY = TBEPAY + MBEPAY - Rs5.Fields("PPAIDAMT").Value
                                GBEPAY = GBEPAY + MBEPAY
                                ' Stopping at EOF keeps the loop condition from reading CODE past
                                ' the last row.
                                Rs5.MoveNext()
                                If Rs5.EOF Then
                                    Exit Do
                                End If
                            Else

                                Exit Do
                            End If
                        Loop
                        ' In this mode the discount rate stays blank and only the summed discount
                        ' amount is shown. The deduction and subsidy captions are fixed texts
                        ' rather than the per-record remarks.
                        MPSHA = Format(NPSHA, "###,###,##0.0")
                        MPPAY = Format(NPPAY, "###,###,##0.0")
                        MDNT = ""
                        MDNTA = Format(NDNTA, "###,###,##0.0")
                        MADVR = Format(NADVR, "###,###,##0.0")
                        MINRA = "扣除額 1"
                        MINRB = "扣除額 2"
                        MINAA = Format(NINAA, "###,###,##0.0")
                        MINAB = Format(NINAB, "###,###,##0.0")
                        MOURA = "補貼額 1"
                        MOURB = "補貼額 2"
                        MOUAA = Format(NOUAA, "###,###,##0.0")
                        MOUAB = Format(NOUAB, "###,###,##0.0")
                        MINVNEA = Format(NINVNEA, "###,###,##0.0")
                        MINVTXA = Format(NINVTXA, "###,###,##0.0")
                        CBEPAY = Format(TBEPAY, "###,###,##0.0")
                    End If
                End If

                ' The captions from Label1(9) onward are built from the M* strings set above, so
                ' they must be assigned after either sub-branch has run.
                Label1(0).Text = "票據號碼 1"
                Label1(1).Text = "付款金額 1"
                Label1(2).Text = "付款銀行 1"
                Label1(3).Text = "銀行帳號 1"
                Label1(4).Text = "票據號碼 2"
                Label1(5).Text = "付款金額 2"
                Label1(6).Text = "付款銀行 2"
                Label1(7).Text = "銀行帳號 2"
                Label1(8).Text = "統一發票編號"
                Label1(9).Text = ">>出貨金額: "
                Label1(10).Text = "- 折扣: " & MDNT & " "
                Label1(11).Text = "+ 應稅 " & EUNIP & "% :"
                Label1(12).Text = "- 預付款: "
                Label1(13).Text = "- " & MINRA & ": "
                Label1(14).Text = "- " & MINRB & ": "
                Label1(15).Text = "+ " & MOURA & ": "
                Label1(16).Text = "+ " & MOURB & ": "
                Label1(17).Text = "- 已付貨款: "
                Label1(18).Text = "= 應付總額: "

                ' Lays out the first nine rows like the "CAC" mode, but sizes each box from its
                ' MaxLength. A companion hint box Text1(K+20) fills the rest of the row up to
                ' 9600. Example: MaxLength 14 gives a box from 5600 to 7350, with the hint from
                ' 7350 and width 2250. MaxLength 10 moves the hint to 6850 with width 2750.
                For K = 0 To 8
                    Label1(K).Visible = True
                    Label1(K).Top = (300 + K * 300) * ScrRate
                    Label1(K).Left = 3700 * ScrRate2
                    Label1(K).Height = 300 * ScrRate
                    Label1(K).Width = 1900 * ScrRate2
                    Text1(K).Enabled = False
                    Text1(K).Visible = True
                    Text1(K).Top = Label1(K).Top
                    Text1(K).Left = Label1(K).Left + Label1(K).Width
                    Text1(K).Height = 300 * ScrRate
                    If K <= 8 Then
                        Text1(K).Width = 125 * ScrRate2 * Text1(K).MaxLength
                        Text1(K + 20).Visible = True
                        Text1(K + 20).Top = Text1(K).Top
                        Text1(K + 20).Left = Text1(K).Left + Text1(K).Width
                        Text1(K + 20).Height = Text1(K).Height
                        Text1(K + 20).Width = (9600 * ScrRate2 - Text1(K + 20).Left)
                        Text1(K + 20).Enabled = False
                    Else
                        Text1(K).Width = 9600 * ScrRate2 - Text1(K).Left     '2020/07/04 Modify MaxLength (第9項、與貨款無關者)
                    End If
                Next K
                ' The hints repeat the MaxLength limits set earlier. Each Chinese character is
                ' counted as two positions, so 12 positions allow 6 Chinese characters. The
                ' invoice row gets an empty hint.
                Text1(20).Text = "最多 14 碼"
                Text1(21).Text = "請輸數字"
                Text1(22).Text = "12 碼, 中文只能 6 碼"
                Text1(23).Text = "14 碼, 中文只能 7 碼"
                Text1(24).Text = "最多 14 碼"
                Text1(25).Text = "請輸數字"
                Text1(26).Text = "12 碼, 中文只能 6 碼"
                Text1(27).Text = "14 碼, 中文只能 7 碼"
                Text1(28).Text = ""

                ' Text1(29) shows the tax mode taken from TXJN. It sits 350 below Label1(8), which
                ' is at 2700, so at 3050 (times ScrRate).
                Text1(29).Visible = True            '一起付或分開付
                Text1(29).Enabled = False
                Text1(29).Top = Label1(8).Top + 350 * ScrRate
                Text1(29).Left = 4400 * ScrRate2
                Text1(29).Height = 300 * ScrRate
                Text1(29).Width = 1500 * ScrRate2
                If Trim(TXJN) = "Y" Or Trim(TXJN) = "y" Then
                    Text1(29).Text = "應稅分開付"
                Else
                    Text1(29).Text = "應稅一起付"
                End If

                Text1(30).Visible = True           '一單一單付，或數單一起付
                Text1(30).Enabled = False
                Text1(30).Top = Label1(8).Top + 350 * ScrRate
                Text1(30).Left = 7300 * ScrRate2
                Text1(30).Height = 300 * ScrRate
                Text1(30).Width = 1500 * ScrRate2
                ' PAIDMRK "J" takes precedence over SORM and always shows the
                ' several-orders-paid-together caption.
                If SOMP = "J" Then         '單單一起付（多角化貿易時）
                    Text1(30).Text = "數單一起付"
                Else
                    If Trim(SORM) = "1" Then     '數單一起付
                        Text1(30).Text = "數單一起付"
                    Else        '一單一單付
                        Text1(30).Text = "一單一單付"
                    End If
                End If

                ' Rows 9 to 18 form two columns. Odd K goes at 3700 and even K at 6600, and K and
                ' K+1 share a row because the offsets use K-8 and K-9. For example, K 9 and 10
                ' both sit at 2700 + 600 + 300 = 3600, and K 17 and 18 at 6000. Each box starts
                ' 1500 right of its label and is 1350 wide.
                For K = 9 To 18
                    Label1(K).Visible = True
                    If K = 9 Or K = 11 Or K = 13 Or K = 15 Or K = 17 Then
                        Label1(K).Top = Label1(8).Top + 600 * ScrRate + ScrRate * (K - 8) * 300
                        Label1(K).Left = 3700 * ScrRate2
                        Label1(K).Width = 1500 * ScrRate2
                        Label1(K).Height = 300 * ScrRate
                    End If
                    If K = 10 Or K = 12 Or K = 14 Or K = 16 Or K = 18 Then
                        Label1(K).Top = Label1(8).Top + 600 * ScrRate + ScrRate * (K - 9) * 300
                        Label1(K).Left = 6600 * ScrRate2
                        Label1(K).Width = 1500 * ScrRate2
                        Label1(K).Height = 300 * ScrRate
                    End If
                    Text1(K).Visible = True
                    Text1(K).Enabled = False
                    Text1(K).Top = Label1(K).Top
                    Text1(K).Left = Label1(K).Left + ScrRate2 * 1500
                    Text1(K).Height = 300 * ScrRate
                    Text1(K).Width = 1350 * ScrRate2
                Next
                ' Box 11 always shows the tax amount, even when TXJN excludes tax from the
                ' payable. Box 17 shows the paid amount and box 18 the net payable already reduced
                ' by it.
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
            End If
        End If
    End Sub
End Class
