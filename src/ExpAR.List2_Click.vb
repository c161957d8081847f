' Shows the details of the record picked in List2, reading them read-only into the form's
' Label1/Text1 control arrays. List1 is a hidden list kept in step with List2, and its text gives
' the record number used to find the row in Rs5. When PRTFORM is "CAC", the invoice figures are
' listed. Otherwise, the cheque fields are listed along with a summary of the amount due. SORM "2"
' computes that summary from one record. Any other SORM value totals every consecutive record
' sharing the picked record's CODE, and the results are left in form-level variables (MPSHA,
' MADVR, CBEPAY, OCHK* and so on) that other code can read.
Imports System.Data.OleDb
Imports System.Runtime.InteropServices
Imports ADODB
Imports ADOX

Partial Public Class ExpAR
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each click redoes the layout and refills the same controls. Values from an earlier click
    ''' stay visible whenever the lookup below finds nothing.
    ''' </summary>
    Private Sub List2_Click(sender As Object, e As EventArgs) Handles List2.Click
        ' ScrRate scales vertical sizes and ScrRate2 scales horizontal ones. The form is placed at
        ' the origin with a base size of 7200 by 9600 units, and every position below is measured
        ' against that 9600 width.
        Me.Top = ScrRate * 0
        Me.Left = ScrRate2 * 0
        Me.Height = ScrRate * 7200
        Me.Width = ScrRate2 * 9600
        ' Only List2 is shown. List1 is used as a parallel list that gives the record number for
        ' the same index.
        List1.Visible = False
        List2.Visible = True

        ' "CAC" shows the invoice breakdown. Every other PRTFORM value shows the payment screen.
        If PRTFORM = "CAC" Then
            ' Matching the index makes List1.Text the entry for the same row. Val reads only the
            ' leading number, so "125 ABC" gives 125, and text with no leading digits gives 0.
            List1.SelectedIndex = List2.SelectedIndex
            PiRec = Val(List1.Text)

            ' Requery reloads the rows so that changes made elsewhere are seen. Find then searches
            ' forward from the first record for ITMREC equal to PiRec. With no match the cursor
            ' ends at EOF and the handler returns, leaving the controls as they were.
            Rs5.Requery()
            Rs5.Find("ITMREC='" & PiRec & "'", , 1, 1)
            If Rs5.EOF Then Exit Sub
            ' Sixteen labels are stacked one row (300 units) apart, starting at 300. For example,
            ' label 15 lands at ScrRate * 4800.
            For L As Integer = 0 To 15
                Paneltext5.Controls.Add(Label1(L))
                Label1(L).Visible = 1
                Label1(L).Top = ScrRate * (300 + (L * 300))
                Label1(L).Left = ScrRate2 * 3700
                Label1(L).Height = ScrRate * 300
                Label1(L).Width = ScrRate2 * 1900
            Next
            ' Each text box sits just right of the label with the same index and stretches to the
            ' 9600 right edge. The boxes are disabled, so the screen is read-only.
            For L As Integer = 0 To 30
                Paneltext5.Controls.Add(Text1(L))
                Text1(L).Enabled = False
                Text1(L).Visible = 1
                Text1(L).Top = Label1(L).Top
                Text1(L).Left = Label1(L).Left + Label1(L).Width
                Text1(L).Height = ScrRate * 300
                Text1(L).Width = ScrRate2 * 9600 - Text1(L).Left
            Next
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

            ' Each field is null-checked before it is shown. A null shows as an empty box instead
            ' of raising a conversion error.
            If IsDBNull(Rs5.Fields("UNPCNT").Value) = False Then Text1(0).Text = Rs5.Fields("UNPCNT").Value Else Text1(0).Text = ""
            If IsDBNull(Rs5.Fields("UNNETAMT").Value) = False Then Text1(1).Text = Rs5.Fields("UNNETAMT").Value Else Text1(1).Text = ""
            If IsDBNull(Rs5.Fields("TFRMRK").Value) = False Then Text1(2).Text = Rs5.Fields("TFRMRK").Value Else Text1(2).Text = ""
            If IsDBNull(Rs5.Fields("INARMK").Value) = False Then Text1(3).Text = Rs5.Fields("INARMK").Value Else Text1(3).Text = ""
            If IsDBNull(Rs5.Fields("OTINA").Value) = False Then Text1(4).Text = Rs5.Fields("OTINA").Value Else Text1(4).Text = ""
            If IsDBNull(Rs5.Fields("INBRMK").Value) = False Then Text1(5).Text = Rs5.Fields("INBRMK").Value Else Text1(5).Text = ""
            If IsDBNull(Rs5.Fields("OTINB").Value) = False Then Text1(6).Text = Rs5.Fields("OTINB").Value Else Text1(6).Text = ""
            If IsDBNull(Rs5.Fields("OUTARMK").Value) = False Then Text1(7).Text = Rs5.Fields("OUTARMK").Value Else Text1(7).Text = ""
            If IsDBNull(Rs5.Fields("OTOUTA").Value) = False Then Text1(8).Text = Rs5.Fields("OTOUTA").Value Else Text1(8).Text = ""
            If IsDBNull(Rs5.Fields("OUTBRMK").Value) = False Then Text1(9).Text = Rs5.Fields("OUTBRMK").Value Else Text1(9).Text = ""
            If IsDBNull(Rs5.Fields("OTOUTB").Value) = False Then Text1(10).Text = Rs5.Fields("OTOUTB").Value Else Text1(10).Text = ""
            If IsDBNull(Rs5.Fields("PSHAMT").Value) = False Then Text1(11).Text = Rs5.Fields("PSHAMT").Value Else Text1(11).Text = ""
            ' The discount row needs both the percentage and the amount. It shows them as "percent
            ' =  amount", for example "5  =  50", and stays empty if either one is null.
            If IsDBNull(Rs5.Fields("DSCNT").Value) = False And IsDBNull(Rs5.Fields("PDCNTAMT").Value) = False Then Text1(12).Text = Rs5.Fields("DSCNT").Value & "  =  " & Rs5.Fields("PDCNTAMT").Value Else Text1(12).Text = ""
            ' UNNETAMT is shown a second time here, in the net invoice row, in addition to box 1.
            If IsDBNull(Rs5.Fields("UNNETAMT").Value) = False Then Text1(13).Text = Rs5.Fields("UNNETAMT").Value Else Text1(13).Text = ""
            If IsDBNull(Rs5.Fields("UNTAXAMT").Value) = False Then Text1(14).Text = Rs5.Fields("UNTAXAMT").Value Else Text1(14).Text = ""
            If IsDBNull(Rs5.Fields("UNINVAMT").Value) = False Then Text1(15).Text = Rs5.Fields("UNINVAMT").Value Else Text1(15).Text = ""
        Else
            ' Same lookup as the invoice branch: the index is synced, the record number is taken
            ' from List1, and Find runs from the first record.
            List1.SelectedIndex = List2.SelectedIndex
            PiRec = Val(List1.Text)

            Rs5.Requery()
            Rs5.Find("ITMREC='" & PiRec & "'", , 1, 1)
            ' With no matching ITMREC nothing is updated, and the screen keeps its previous
            ' contents.
            If Rs5.EOF Then
            Else
                ' MFA keeps this record's CODE. The grouped branch below uses it as the Seek key.
                MFA = Rs5.Fields("CODE").Value
                ' SOMP holds PAIDMRK. A value of "J" later changes the payment-grouping caption in
                ' Text1(30).
                If IsDBNull(Rs5.Fields("PAIDMRK").Value) = False Then SOMP = Rs5.Fields("PAIDMRK").Value Else SOMP = ""
                ' TBEPAY is reset here, so in the single-record path it ends up holding only this
                ' record's balance.
                TBEPAY = 0
                ' SORM "2" summarises just the picked record. Any other value sums the whole CODE
                ' group.
                If Trim(SORM) = "2" Then
                    ACFA = Rs5.Fields("CODE").Value
                    PKPI = Rs5.Fields("PINUMBER").Value
                    PKBT = Rs5.Fields("PKNO").Value

                    ' Each cheque field is both displayed and copied into an O* variable as the
                    ' original value. Nulls become "" for text and 0 for amounts. MaxLength is set
                    ' to match the width hints written into Text1(20..27) further down.
                    If IsDBNull(Rs5.Fields("CHKNBR").Value) = False Then Text1(0).Text = Rs5.Fields("CHKNBR").Value : OCHKN = Rs5.Fields("CHKNBR").Value Else Text1(0).Text = "" : OCHKN = ""
                    Text1(0).MaxLength = 14
                    If IsDBNull(Rs5.Fields("CHKAMT").Value) = False Then Text1(1).Text = Rs5.Fields("CHKAMT").Value : OCHKA = Rs5.Fields("CHKAMT").Value Else Text1(1).Text = "" : OCHKA = 0
                    Text1(1).MaxLength = 10
                    If IsDBNull(Rs5.Fields("CHKBNK").Value) = False Then Text1(2).Text = Rs5.Fields("CHKBNK").Value : OCHKB = Rs5.Fields("CHKBNK").Value Else Text1(2).Text = "" : OCHKB = ""
                    Text1(2).MaxLength = 12
                    If IsDBNull(Rs5.Fields("CHKACNT").Value) = False Then Text1(3).Text = Rs5.Fields("CHKACNT").Value : OCHKC = Rs5.Fields("CHKACNT").Value Else Text1(3).Text = "" : OCHKC = ""
                    Text1(3).MaxLength = 14
                    'CHKNB2, CHKAM2, CHKBN2, CHKACN2
                    If IsDBNull(Rs5.Fields("CHKNB2").Value) = False Then Text1(4).Text = Rs5.Fields("CHKNB2").Value : OCHKN2 = Rs5.Fields("CHKNB2").Value Else Text1(4).Text = "" : OCHKN2 = ""
                    Text1(4).MaxLength = 14
                    If IsDBNull(Rs5.Fields("CHKAM2").Value) = False Then Text1(5).Text = Rs5.Fields("CHKAM2").Value : OCHKA2 = Rs5.Fields("CHKAM2").Value Else Text1(5).Text = "" : OCHKA2 = 0
                    Text1(5).MaxLength = 10
                    If IsDBNull(Rs5.Fields("CHKBN2").Value) = False Then Text1(6).Text = Rs5.Fields("CHKBN2").Value : OCHKB2 = Rs5.Fields("CHKBN2").Value Else Text1(6).Text = "" : OCHKB2 = ""
                    Text1(6).MaxLength = 12
                    If IsDBNull(Rs5.Fields("CHKACN2").Value) = False Then Text1(7).Text = Rs5.Fields("CHKACN2").Value : OCHKC2 = Rs5.Fields("CHKACN2").Value Else Text1(7).Text = "" : OCHKC2 = ""
                    Text1(7).MaxLength = 14
                    If IsDBNull(Rs5.Fields("UNIVNBR").Value) = False Then Text1(8).Text = Rs5.Fields("UNIVNBR").Value Else Text1(8).Text = ""
                    Text1(8).MaxLength = 15
                    'MPSHA, PPAIDAMT
                    'ADVREST, OTINA
                    If IsDBNull(Rs5.Fields("PSHAMT").Value) = False AndAlso Rs5.Fields("PSHAMT").Value <> 0 Then MPSHA = Format(Rs5.Fields("PSHAMT").Value, "###,###,##0.0") Else MPSHA = Format(0, "###,###,##0.0") : Rs5.Fields("PSHAMT").Value = 0

                    If IsDBNull(Rs5.Fields("PPAIDAMT").Value) = False AndAlso Rs5.Fields("PPAIDAMT").Value <> 0 Then MPPAY = Format(Rs5.Fields("PPAIDAMT").Value, "###,###,##0.0") Else MPPAY = Format(0, "###,###,##0.0") : Rs5.Fields("PPAIDAMT").Value = 0
                    'chgdate 93.12.3 (修正10%領收書)
                    'DSCNT, PDCNTAMT, ADVREST
                    If IsDBNull(Rs5.Fields("DSCNT").Value) = False AndAlso Rs5.Fields("DSCNT").Value <> 0 Then MDNT = Format(Rs5.Fields("DSCNT").Value, "#0.0#") & "%" Else MDNT = "" : Rs5.Fields("DSCNT").Value = 0
                    If IsDBNull(Rs5.Fields("PDCNTAMT").Value) = False AndAlso Rs5.Fields("PDCNTAMT").Value <> 0 Then MDNTA = Format(Rs5.Fields("PDCNTAMT").Value, "###,###,##0.0") Else MDNTA = Format(0, "###,###,##0.0") : Rs5.Fields("PDCNTAMT").Value = 0
                    If IsDBNull(Rs5.Fields("ADVREST").Value) = False AndAlso Rs5.Fields("ADVREST").Value <> 0 Then MADVR = Format(Rs5.Fields("ADVREST").Value, "###,###,##0.0") Else MADVR = Format(0, "###,###,##0.0") : Rs5.Fields("ADVREST").Value = 0

                    ' Remark texts go straight into the label variables, and a null becomes "".
                    ' They later complete captions such as "- " & MINRA & ": ".
                    If IsDBNull(Rs5.Fields("INARMK").Value) = False Then MINRA = Rs5.Fields("INARMK").Value Else MINRA = ""
                    If IsDBNull(Rs5.Fields("INBRMK").Value) = False Then MINRB = Rs5.Fields("INBRMK").Value Else MINRB = ""

                    If IsDBNull(Rs5.Fields("OTINA").Value) = False AndAlso Rs5.Fields("OTINA").Value <> 0 Then MINAA = Format(Rs5.Fields("OTINA").Value, "###,###,##0.0") Else MINAA = Format(0, "###,###,##0.0") : Rs5.Fields("OTINA").Value = 0
                    If IsDBNull(Rs5.Fields("OTINB").Value) = False AndAlso Rs5.Fields("OTINB").Value <> 0 Then MINAB = Format(Rs5.Fields("OTINB").Value, "###,###,##0.0") Else MINAB = Format(0, "###,###,##0.0") : Rs5.Fields("OTINB").Value = 0

                    If IsDBNull(Rs5.Fields("OUTARMK").Value) = False Then MOURA = Rs5.Fields("OUTARMK").Value Else MOURA = ""
                    If IsDBNull(Rs5.Fields("OUTBRMK").Value) = False Then MOURB = Rs5.Fields("OUTBRMK").Value Else MOURB = ""

                    If IsDBNull(Rs5.Fields("OTOUTA").Value) = False AndAlso Rs5.Fields("OTOUTA").Value <> 0 Then MOUAA = Format(Rs5.Fields("OTOUTA").Value, "###,###,##0.0") Else MOUAA = Format(0, "###,###,##0.0") : Rs5.Fields("OTOUTA").Value = 0
                    If IsDBNull(Rs5.Fields("OTOUTB").Value) = False AndAlso Rs5.Fields("OTOUTB").Value <> 0 Then MOUAB = Format(Rs5.Fields("OTOUTB").Value, "###,###,##0.0") Else MOUAB = Format(0, "###,###,##0.0") : Rs5.Fields("OTOUTB").Value = 0

                    If IsDBNull(Rs5.Fields("UNNETAMT").Value) = False AndAlso Rs5.Fields("UNNETAMT").Value <> 0 Then MINVNEA = Format(Rs5.Fields("UNNETAMT").Value, "###,###,##0.0") Else MINVNEA = Format(0, "###,###,##0.0") : Rs5.Fields("UNNETAMT").Value = 0
                    If IsDBNull(Rs5.Fields("UNTAXAMT").Value) = False AndAlso Rs5.Fields("UNTAXAMT").Value <> 0 Then MINVTXA = Format(Rs5.Fields("UNTAXAMT").Value, "###,###,##0.0") Else MINVTXA = Format(0, "###,###,##0.0") : Rs5.Fields("UNTAXAMT").Value = 0
                    ' Unlike the other amounts, a null or zero UNPCNT defaults to 100. The value
                    ' 100 is both displayed and stored.
                    If IsDBNull(Rs5.Fields("UNPCNT").Value) = False AndAlso Rs5.Fields("UNPCNT").Value <> 0 Then EUNIP = Format(Rs5.Fields("UNPCNT").Value, "###,###,##0.0") Else EUNIP = Format(100, "###,###,##0.0") : Rs5.Fields("UNPCNT").Value = 100

                    ' These two fields are not displayed. They are zeroed only when null, so that
                    ' the formulas below can read them.
                    If IsDBNull(Rs5.Fields("ADVUSED").Value) Then Rs5.Fields("ADVUSED").Value = 0
                    If IsDBNull(Rs5.Fields("PAIDAMT").Value) Then Rs5.Fields("PAIDAMT").Value = 0
                    ' Update saves the zero and 100 defaults written above into the data source
                    ' before the amount due is calculated from the same fields.
                    Rs5.Update()

                    ' TXJN "Y" or "y" leaves the tax out of the amount due, and any other value
                    ' adds UNTAXAMT. For example, with PSHAMT 1000, PDCNTAMT 50, UNTAXAMT 47.5,
                    ' ADVREST 100 and the rest 0: MBEPAY is 850 with "Y" and 897.5 otherwise.
                    ' BRDPAY uses the same formula minus the advances, giving 950 or 997.5.
                    If Trim(TXJN) = "Y" Or Trim(TXJN) = "y" Then
                        MBEPAY = Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value - Rs5.Fields("ADVREST").Value - Rs5.Fields("ADVUSED").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value
                        BRDPAY = Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value

                    Else
                        MBEPAY = Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value + Rs5.Fields("UNTAXAMT").Value - Rs5.Fields("ADVREST").Value - Rs5.Fields("ADVUSED").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value
                        BRDPAY = Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value + Rs5.Fields("UNTAXAMT").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value
                    End If

                    ' A negative amount due is clamped to 0, so advances larger than the bill
                    ' never show as a credit here.
                    If MBEPAY > 0 Then MBEPAY = MBEPAY Else MBEPAY = 0
                    ' PPAIDAMT is subtracted after the clamp, so the balance can go negative. For
                    ' example, MBEPAY 850 with PPAIDAMT 900 gives -50, shown as "-50.0".
                    TBEPAY = TBEPAY + MBEPAY - Rs5.Fields("PPAIDAMT").Value
                    CBEPAY = Format(TBEPAY, "###,###,##0.0")
                Else
                    ' Grouped path: the cheque fields come from the picked record only, even
                    ' though the amounts below are totalled over its CODE group.
                    If IsDBNull(Rs5.Fields("CHKNBR").Value) = False Then Text1(0).Text = Rs5.Fields("CHKNBR").Value : OCHKN = Rs5.Fields("CHKNBR").Value Else Text1(0).Text = "" : OCHKN = ""
                    Text1(0).MaxLength = 14
                    If IsDBNull(Rs5.Fields("CHKAMT").Value) = False Then Text1(1).Text = Rs5.Fields("CHKAMT").Value : OCHKA = Rs5.Fields("CHKAMT").Value Else Text1(1).Text = "" : OCHKA = 0
                    Text1(1).MaxLength = 10
                    If IsDBNull(Rs5.Fields("CHKBNK").Value) = False Then Text1(2).Text = Rs5.Fields("CHKBNK").Value : OCHKB = Rs5.Fields("CHKBNK").Value Else Text1(2).Text = "" : OCHKB = ""
                    Text1(2).MaxLength = 12
                    If IsDBNull(Rs5.Fields("CHKACNT").Value) = False Then Text1(3).Text = Rs5.Fields("CHKACNT").Value : OCHKC = Rs5.Fields("CHKACNT").Value Else Text1(3).Text = "" : OCHKC = ""
                    Text1(3).MaxLength = 14
                    If IsDBNull(Rs5.Fields("CHKNB2").Value) = False Then Text1(4).Text = Rs5.Fields("CHKNB2").Value : OCHKN2 = Rs5.Fields("CHKNB2").Value Else Text1(4).Text = "" : OCHKN2 = ""
                    Text1(4).MaxLength = 14
                    If IsDBNull(Rs5.Fields("CHKAM2").Value) = False Then Text1(5).Text = Rs5.Fields("CHKAM2").Value : OCHKA2 = Rs5.Fields("CHKAM2").Value Else Text1(5).Text = "" : OCHKA2 = 0
                    Text1(5).MaxLength = 10
                    If IsDBNull(Rs5.Fields("CHKBN2").Value) = False Then Text1(6).Text = Rs5.Fields("CHKBN2").Value : OCHKB2 = Rs5.Fields("CHKBN2").Value Else Text1(6).Text = "" : OCHKB2 = ""
                    Text1(6).MaxLength = 12
                    If IsDBNull(Rs5.Fields("CHKACN2").Value) = False Then Text1(7).Text = Rs5.Fields("CHKACN2").Value : OCHKC2 = Rs5.Fields("CHKACN2").Value Else Text1(7).Text = "" : OCHKC2 = ""
                    Text1(7).MaxLength = 14
                    If IsDBNull(Rs5.Fields("UNIVNBR").Value) = False Then Text1(8).Text = Rs5.Fields("UNIVNBR").Value Else Text1(8).Text = ""
                    Text1(8).MaxLength = 15

                    ' The group accumulators start at zero. EUNIP is cleared, so the tax caption
                    ' reads "+ 應稅 %" with no percentage for a group.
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
                    'chgdate 93.12.03 修正未稅額(應收稅額 1)發票開得與金額對不上(10%一起付)
                    'Requery the table in order to get recordset matching code
                    Rs5.Requery()
                    ' Seek with option 1 needs the CODE index and moves to the first record whose
                    ' CODE equals MFA. In index order the records of one code are adjacent, which
                    ' lets the loop below walk them with MoveNext.
                    Rs5.Index = "CODE"
                    Rs5.Seek(MFA, 1)
                    ' If Seek finds no row, the summary variables keep whatever values they had
                    ' before.
                    If Not Rs5.EOF Then
                        ' OFA fixes the group key. The loop stops at the first record whose CODE
                        ' differs from it.
                        OFA = Rs5.Fields("CODE").Value
                        '*********************************
                        'start taking out bill-to 
                        '*********************************
                        Do While True
                            ' MFA, ACFA, PKPI and PKBT are overwritten for each record read. After
                            ' the loop they hold the values of the last record in the group, or of
                            ' the first record beyond it when that record ends the loop.
                            MFA = Rs5.Fields("CODE").Value
                            ACFA = MFA
                            PKPI = Rs5.Fields("PINUMBER").Value
                            PKBT = Rs5.Fields("PKNO").Value
                            If MFA = OFA Then
                                ' Each amount is passed through NzAmt before it is added, both
                                ' here and in the running totals below.
                                NPSHA = NPSHA + NzAmt(Rs5.Fields("PSHAMT").Value)
                                NPPAY = NPPAY + NzAmt(Rs5.Fields("PPAIDAMT").Value)
                                NDNTA = NDNTA + NzAmt(Rs5.Fields("PDCNTAMT").Value)
                                '*****************************************************************
                                'SONET500 數金額加"已收金額"
                                'ADVREST已收, ADVUSED已從已收扣除, 所餘ADVREST帶入counter side
                                '**************************************************************
                                'Chgdate 93.12.3 修正10%領收書
                                If Trim(TXJN) = "Y" Or Trim(TXJN) = "y" Then
                                    ' Per record, the advance counted is ADVREST plus ADVUSED,
                                    ' capped at that record's bill before advances. With a bill of
                                    ' 200, advances of 150 add 150, while advances of 300 add only
                                    ' 200. The tax is part of the cap only when TXJN is not "Y".
                                    If (NzAmt(Rs5.Fields("ADVREST").Value) + NzAmt(Rs5.Fields("ADVUSED").Value)) <= (NzAmt(Rs5.Fields("PSHAMT").Value) - NzAmt(Rs5.Fields("PDCNTAMT").Value) - NzAmt(Rs5.Fields("OTINA").Value) - NzAmt(Rs5.Fields("OTINB").Value) + NzAmt(Rs5.Fields("OTOUTA").Value) + NzAmt(Rs5.Fields("OTOUTB").Value)) Then
                                        NADVR = NADVR + NzAmt(Rs5.Fields("ADVREST").Value) + NzAmt(Rs5.Fields("ADVUSED").Value)
                                    Else
                                        NADVR = NADVR + NzAmt(Rs5.Fields("PSHAMT").Value) - NzAmt(Rs5.Fields("PDCNTAMT").Value) - NzAmt(Rs5.Fields("OTINA").Value) - NzAmt(Rs5.Fields("OTINB").Value) + NzAmt(Rs5.Fields("OTOUTA").Value) + NzAmt(Rs5.Fields("OTOUTB").Value)
                                    End If
                                Else
                                    If (NzAmt(Rs5.Fields("ADVREST").Value) + NzAmt(Rs5.Fields("ADVUSED").Value)) <= (NzAmt(Rs5.Fields("PSHAMT").Value) - NzAmt(Rs5.Fields("PDCNTAMT").Value) + NzAmt(Rs5.Fields("UNTAXAMT").Value) - NzAmt(Rs5.Fields("OTINA").Value) - NzAmt(Rs5.Fields("OTINB").Value) + NzAmt(Rs5.Fields("OTOUTA").Value) + NzAmt(Rs5.Fields("OTOUTB").Value)) Then
                                        NADVR = NADVR + NzAmt(Rs5.Fields("ADVREST").Value) + NzAmt(Rs5.Fields("ADVUSED").Value)
                                    Else
                                        NADVR = NADVR + NzAmt(Rs5.Fields("PSHAMT").Value) - NzAmt(Rs5.Fields("PDCNTAMT").Value) + NzAmt(Rs5.Fields("UNTAXAMT").Value) - NzAmt(Rs5.Fields("OTINA").Value) - NzAmt(Rs5.Fields("OTINB").Value) + NzAmt(Rs5.Fields("OTOUTA").Value) + NzAmt(Rs5.Fields("OTOUTB").Value)
                                    End If
                                End If
                                ' These sums feed the deduction, subsidy and invoice rows of the
                                ' summary.
                                NINAA = NINAA + NzAmt(Rs5.Fields("OTINA").Value)
                                NINAB = NINAB + NzAmt(Rs5.Fields("OTINB").Value)
                                NOUAA = NOUAA + NzAmt(Rs5.Fields("OTOUTA").Value)
                                NOUAB = NOUAB + NzAmt(Rs5.Fields("OTOUTB").Value)
                                NINVNEA = NINVNEA + NzAmt(Rs5.Fields("UNNETAMT").Value)
                                NINVTXA = NINVTXA + NzAmt(Rs5.Fields("UNTAXAMT").Value)


                                ' This is the same per-record amount-due formula as in the
                                ' single-record path, applied to each record in the group.
                                If Trim(TXJN) = "Y" Or Trim(TXJN) = "y" Then
                                    MBEPAY = NzAmt(Rs5.Fields("PSHAMT").Value) - NzAmt(Rs5.Fields("PDCNTAMT").Value) - NzAmt(Rs5.Fields("ADVREST").Value) - NzAmt(Rs5.Fields("ADVUSED").Value) - NzAmt(Rs5.Fields("OTINA").Value) - NzAmt(Rs5.Fields("OTINB").Value) + NzAmt(Rs5.Fields("OTOUTA").Value) + NzAmt(Rs5.Fields("OTOUTB").Value)
                                    BRDPAY = NzAmt(Rs5.Fields("PSHAMT").Value) - NzAmt(Rs5.Fields("PDCNTAMT").Value) - NzAmt(Rs5.Fields("OTINA").Value) - NzAmt(Rs5.Fields("OTINB").Value) + NzAmt(Rs5.Fields("OTOUTA").Value) + NzAmt(Rs5.Fields("OTOUTB").Value)
                                Else
                                    MBEPAY = NzAmt(Rs5.Fields("PSHAMT").Value) - NzAmt(Rs5.Fields("PDCNTAMT").Value) + NzAmt(Rs5.Fields("UNTAXAMT").Value) - NzAmt(Rs5.Fields("ADVREST").Value) - NzAmt(Rs5.Fields("ADVUSED").Value) - NzAmt(Rs5.Fields("OTINA").Value) - NzAmt(Rs5.Fields("OTINB").Value) + NzAmt(Rs5.Fields("OTOUTA").Value) + NzAmt(Rs5.Fields("OTOUTB").Value)
                                    BRDPAY = NzAmt(Rs5.Fields("PSHAMT").Value) - NzAmt(Rs5.Fields("PDCNTAMT").Value) + NzAmt(Rs5.Fields("UNTAXAMT").Value) - NzAmt(Rs5.Fields("OTINA").Value) - NzAmt(Rs5.Fields("OTINB").Value) + NzAmt(Rs5.Fields("OTOUTA").Value) + NzAmt(Rs5.Fields("OTOUTB").Value)
                                End If

                                ' The clamp applies per record, so an over-advanced record adds 0
                                ' instead of reducing the group total.
                                If MBEPAY > 0 Then MBEPAY = MBEPAY Else MBEPAY = 0
                                ' TBEPAY collects each clamped amount minus that record's
                                ' PPAIDAMT. GBEPAY collects the clamped amounts without
                                ' subtracting payments.
                                TBEPAY = TBEPAY + MBEPAY - NzAmt(Rs5.Fields("PPAIDAMT").Value)
                                GBEPAY = GBEPAY + MBEPAY
                                ' Moving past the last row ends the loop through EOF. Otherwise,
                                ' the next pass compares the new CODE with OFA.
                                Rs5.MoveNext()
                                '**************************
                                'End taking out bill-to 
                                '**************************
                                If Rs5.EOF = True Then Exit Do
                            Else
                                Exit Do
                            End If
                        Loop
                        ' The group totals are formatted for display. MDNT stays empty because a
                        ' single percentage does not fit a group. The remark captions are replaced
                        ' with fixed texts for deduction 1/2 and subsidy 1/2.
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

                ' Rows 0 to 8 hold the two cheques and the invoice number. Labels 9 to 18 form the
                ' summary, whose captions read as a formula: shipped amount, minus discount, plus
                ' tax, minus advance, minus deductions, plus subsidies, minus paid, equals total
                ' due.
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
                ' MaxLen repeats the MaxLength set for each input row (14, 10, 12, 14, 14, 10, 12,
                ' 14, 15). It sizes each value box to its allowed length.
                For Lti = 0 To 8
                    If Lti = 0 Or Lti = 3 Or Lti = 4 Or Lti = 7 Then MaxLen = 14
                    If Lti = 1 Or Lti = 5 Then MaxLen = 10
                    If Lti = 8 Then MaxLen = 15
                    If Lti = 2 Or Lti = 6 Then MaxLen = 12
                    Label1(Lti).Visible = 1
                    Label1(Lti).Top = ScrRate * (300 + (Lti * 300))
                    Label1(Lti).Left = ScrRate2 * 3700
                    Label1(Lti).Height = ScrRate * 300
                    Label1(Lti).Width = ScrRate2 * 1900
                    Text1(Lti).Enabled = False
                    Text1(Lti).Visible = 1
                    Text1(Lti).Top = Label1(Lti).Top
                    Text1(Lti).Left = Label1(Lti).Left + Label1(Lti).Width
                    Text1(Lti).Height = ScrRate * 300
                    If Lti <= 8 Then
                        ' The width grows with MaxLen. For MaxLen 14 it is ScrRate2 * 12 * 1.55 *
                        ' 14, which is 260.4 * ScrRate2. The hint box Text1(Lti + 20) then fills
                        ' the rest of the row up to the 9600 edge.
                        Text1(Lti).Width = ScrRate2 * 12 * 1.55 * MaxLen
                        Text1(Lti + 20).Visible = 1
                        Text1(Lti + 20).Top = Text1(Lti).Top
                        Text1(Lti + 20).Left = Text1(Lti).Left + Text1(Lti).Width
                        Text1(Lti + 20).Height = Text1(Lti).Height
                        Text1(Lti + 20).Width = ScrRate2 * 9600 - Text1(Lti + 20).Left
                        Text1(Lti + 20).Enabled = False
                    Else
                        Text1(Lti).Width = ScrRate2 * 9600 - Text1(Lti).Left
                    End If
                Next Lti
                ' These hints give the length limit or the digits-only rule for each cheque row.
                ' The invoice-number row gets no hint.
                Text1(20).Text = "最多 14 碼"
                Text1(21).Text = "請輸數字"
                Text1(22).Text = "12 碼, 中文只能 6 碼"
                Text1(23).Text = "14 碼, 中文只能 7 碼"
                Text1(24).Text = "最多 14 碼"
                Text1(25).Text = "請輸數字"
                Text1(26).Text = "12 碼, 中文只能 6 碼"
                Text1(27).Text = "14 碼, 中文只能 7 碼"
                Text1(28).Text = ""
                ' Text1(29) sits 350 units below the invoice-number label. It states whether the
                ' tax is paid separately ("Y") or together with the goods.
                Text1(29).Visible = 1
                Text1(29).Enabled = False
                Text1(29).Top = Label1(8).Top + (ScrRate * 350)
                Text1(29).Left = ScrRate2 * 4400
                Text1(29).Height = ScrRate * 300
                Text1(29).Width = ScrRate2 * 1500
                If Trim(TXJN) = "Y" Or Trim(TXJN) = "y" Then
                    Text1(29).Text = "應稅分開付"
                Else
                    Text1(29).Text = "應稅一起付"
                End If
                ' Text1(30) sits on the same row as Text1(29). It reads "數單一起付" when SOMP is "J"
                ' or SORM is "1", and "一單一單付" in every other case.
                Text1(30).Visible = 1
                Text1(30).Enabled = False
                Text1(30).Top = Label1(8).Top + (ScrRate * 350)
                Text1(30).Left = ScrRate2 * 7300
                Text1(30).Height = ScrRate * 300
                Text1(30).Width = ScrRate2 * 1500

                'changdate 93.10.25 加入"J"款式付付法條件
                If SOMP = "J" Then Text1(30).Text = "數單一起付" Else If Trim(SORM) = "1" Then Text1(30).Text = "數單一起付" Else Text1(30).Text = "一單一單付"

                ' The summary uses two columns. Odd indexes sit at 3700 and even ones at 6600, and
                ' each even label shares a row with the odd one before it. For example, with label
                ' 8 at top T, labels 9 and 10 are at T + 900 and labels 11 and 12 at T + 1500, so
                ' each row steps down 600 units.
                For Lti = 9 To 18
                    Label1(Lti).Visible = 1
                    If Lti = 9 Or Lti = 11 Or Lti = 13 Or Lti = 15 Or Lti = 17 Then
                        Label1(Lti).Top = Label1(8).Top + (ScrRate * 600) + (ScrRate * (Lti - 8) * 300)
                        Label1(Lti).Left = ScrRate2 * 3700
                        Label1(Lti).Width = ScrRate2 * 1500
                        Label1(Lti).Height = ScrRate * 300
                    End If
                    If Lti = 10 Or Lti = 12 Or Lti = 14 Or Lti = 16 Or Lti = 18 Then
                        Label1(Lti).Top = Label1(8).Top + ScrRate * 600 + ScrRate * (Lti - 9) * 300
                        Label1(Lti).Left = ScrRate2 * 6600
                        Label1(Lti).Width = ScrRate2 * 1500
                        Label1(Lti).Height = ScrRate * 300
                    End If
                    Text1(Lti).Visible = 1
                    Text1(Lti).Enabled = False
                    Text1(Lti).Top = Label1(Lti).Top
                    ' The value box starts 1500 units right of its label, the same as the label
                    ' width, so each pair sits flush side by side.
                    Text1(Lti).Left = Label1(Lti).Left + (ScrRate2 * 1500)
                    Text1(Lti).Height = ScrRate * 300
                    Text1(Lti).Width = ScrRate2 * 1350
                Next
                ' The summary boxes show the formatted strings built in the chosen branch. Box 11
                ' holds the tax total, and box 18 holds CBEPAY, the balance after amounts already
                ' paid.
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
