' Builds a fresh set of text boxes and fills them with one record's values, choosing the source
' recordset by the mode in TxtR1Show and the section flag GG. Txt0 to Txt16 are re-created on
' every call, so earlier contents are discarded. The method then copies fields from Rs2, Rs1,
' RsQtst, RsOdst or Rs9, which must already sit on the wanted row. For the ODAM and QTAM modes it
' also works out a cost currency and rate, a measure basis and a profit percentage, keeping
' several of these in class-level variables. A detail pass (GG = "0") blanks every box instead.
Imports System.Data.OleDb
Imports CrystalDecisions.CrystalReports.Engine 'RPT元件
Imports CrystalDecisions.Shared  '條碼
Imports CrystalDecisions.Enterprise '條碼
Imports ADODB.FieldAttributeEnum
Imports ADODB.LockTypeEnum
Imports ADODB.CursorOptionEnum
Imports System.DBNull
Imports System.Decimal
Imports System.Type
Imports System.Security.Cryptography

Partial Public Class ReportTutor
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Must run after the relevant recordset is positioned and after TxtR1Show, GG and the
    ''' class-level settings (MCAC, MINS, MQRAT, PiQtUseMfrt, FRTCAC, LocUseDolr, CaseType) are set,
    ''' since it reads them all without checks of its own.
    ''' </summary>
    Sub FieldValueAdd()

        ' Each box gets the 細明體 font at 12 points times ScrRate2 and a height of 400 times
        ' ScrRate, so both scale with the screen factors; for example, with ScrRate2 = 1.25 the
        ' font is 15 points.
        Txt0 = New TextBox
        Txt0.Font = New System.Drawing.Font("細明體", 12 * ScrRate2)                       '設定字型及字體大小
        Txt0.Height = 400 * ScrRate

        Txt1 = New TextBox
        Txt1.Font = New System.Drawing.Font("細明體", 12 * ScrRate2)                       '設定字型及字體大小
        Txt1.Height = 400 * ScrRate

        Txt2 = New TextBox
        Txt2.Font = New System.Drawing.Font("細明體", 12 * ScrRate2)                       '設定字型及字體大小
        Txt2.Height = 400 * ScrRate

        Txt3 = New TextBox
        Txt3.Font = New System.Drawing.Font("細明體", 12 * ScrRate2)                       '設定字型及字體大小
        Txt3.Height = 400 * ScrRate

        Txt4 = New TextBox
        Txt4.Font = New System.Drawing.Font("細明體", 12 * ScrRate2)                       '設定字型及字體大小
        Txt4.Height = 400 * ScrRate

        Txt5 = New TextBox
        Txt5.Font = New System.Drawing.Font("細明體", 12 * ScrRate2)                       '設定字型及字體大小
        Txt5.Height = 400 * ScrRate

        Txt6 = New TextBox
        Txt6.Font = New System.Drawing.Font("細明體", 12 * ScrRate2)                       '設定字型及字體大小
        Txt6.Height = 400 * ScrRate

        Txt7 = New TextBox
        Txt7.Font = New System.Drawing.Font("細明體", 12 * ScrRate2)                       '設定字型及字體大小
        Txt7.Height = 400 * ScrRate

        Txt8 = New TextBox
        Txt8.Font = New System.Drawing.Font("細明體", 12 * ScrRate2)                       '設定字型及字體大小
        Txt8.Height = 400 * ScrRate

        Txt9 = New TextBox
        Txt9.Font = New System.Drawing.Font("細明體", 12 * ScrRate2)                       '設定字型及字體大小
        Txt9.Height = 400 * ScrRate

        Txt10 = New TextBox
        Txt10.Font = New System.Drawing.Font("細明體", 12 * ScrRate2)                       '設定字型及字體大小
        Txt10.Height = 400 * ScrRate

        Txt11 = New TextBox
        Txt11.Font = New System.Drawing.Font("細明體", 12 * ScrRate2)                       '設定字型及字體大小
        Txt11.Height = 400 * ScrRate

        Txt12 = New TextBox
        Txt12.Font = New System.Drawing.Font("細明體", 12 * ScrRate2)                       '設定字型及字體大小
        Txt12.Height = 400 * ScrRate

        Txt13 = New TextBox
        Txt13.Font = New System.Drawing.Font("細明體", 12 * ScrRate2)                       '設定字型及字體大小
        Txt13.Height = 400 * ScrRate

        Txt14 = New TextBox
        Txt14.Font = New System.Drawing.Font("細明體", 12 * ScrRate2)                       '設定字型及字體大小
        Txt14.Height = 400 * ScrRate

        Txt15 = New TextBox
        Txt15.Font = New System.Drawing.Font("細明體", 12 * ScrRate2)                       '設定字型及字體大小
        Txt15.Height = 400 * ScrRate

        Txt16 = New TextBox
        Txt16.Font = New System.Drawing.Font("細明體", 12 * ScrRate2)                       '設定字型及字體大小
        Txt16.Height = 400 * ScrRate

        ' Txt17 is only constructed, without the font and height given to Txt0 to Txt16, and no
        ' branch below writes to it.
        Txt17 = New TextBox


        ' Mode ODQTRCD reads from Rs2. Because all boxes were just created empty, a GG value other
        ' than "1" or "0", or a mode matching no branch, leaves every box empty.
        If TxtR1Show = "ODQTRCD" Then

            If GG = "1" Then 'Master 部分
                ' PINUMBER and ODRNBR are the only Rs2 fields checked for DBNull, with a null
                ' becoming an empty string. The fields from DATE onward are assigned directly and
                ' so must hold non-null values.
                If Not IsDBNull(Rs2.Fields("PINUMBER").Value) Then
                    Txt0.Text = Rs2.Fields("PINUMBER").Value
                Else
                    Txt0.Text = ""
                End If
                If Not IsDBNull(Rs2.Fields("ODRNBR").Value) Then
                    Txt1.Text = Rs2.Fields("ODRNBR").Value
                Else
                    Txt1.Text = ""
                End If
                Txt2.Text = Rs2.Fields("DATE").Value
                Txt3.Text = Rs2.Fields("TLE").Value
                Txt4.Text = Rs2.Fields("COUNTRY").Value
                Txt5.Text = Rs2.Fields("TERMS").Value
                Txt6.Text = Rs2.Fields("QDLR").Value
                Txt7.Text = Rs2.Fields("QRAT").Value
                Txt8.Text = Rs2.Fields("QCAC").Value
                Txt9.Text = Rs2.Fields("AM").Value
                Txt10.Text = Rs2.Fields("PUMRK").Value
                Txt11.Text = Rs2.Fields("CUSTOMER").Value
                Txt12.Text = Rs2.Fields("ADDRESS").Value
                Txt13.Text = Rs2.Fields("CITY").Value
                Txt14.Text = Rs2.Fields("ODRDTE").Value

                Txt15.Text = ""
                Txt16.Text = ""
            End If

            ' The detail pass clears all seventeen filled boxes, which matches the state of the
            ' freshly created boxes.
            If GG = "0" Then 'detail 部分
                Txt0.Text = ""
                Txt1.Text = ""
                Txt2.Text = ""
                Txt3.Text = ""
                Txt4.Text = ""
                Txt5.Text = ""
                Txt6.Text = ""
                Txt7.Text = ""
                Txt8.Text = ""
                Txt9.Text = ""
                Txt10.Text = ""
                Txt11.Text = ""
                Txt12.Text = ""
                Txt13.Text = ""
                Txt14.Text = ""
                Txt15.Text = ""
                Txt16.Text = ""
            End If

        End If

        '1. ODAM,QTAM
        '   Txt0: ITMREC
        '   Txt1: CSREC
        '   Txt2: NO
        '   Txt3: Description
        '   Txt4: Qty
        '   Txt5: UNIT
        '   Txt6: QUP
        '   Txt7: Fact
        '   Txt8: PICST
        '   Txt9: SPFT 計算
        '   Txt10: CST
        '   Txt11: CSTDLR
        '   Txt12: CRUSD
        '   Txt13: 空白
        '   Txt14: 空白
        '   Txt15: 空白
        '   Txt16: 空白
        If TxtR1Show = "ODAM" Or TxtR1Show = "QTAM" Then

            ' Order matters in this branch: the cost currency rate PiQtMfaRate must be settled
            ' before the SPFT formulas below use it.
            If GG = "1" Then 'Master 部分
                '增加新幣別及匯率欄位。
                If Trim(Rs1.Fields("CSTDLR").Value) <> "" Then
                    ' A non-blank CSTDLR names the cost currency. Its rate comes from CRUSD when
                    ' nonzero, otherwise from the RATE column of Rs100 looked up by that currency,
                    ' and falls back to 1 when no Rs100 row matches.
                    PiQtMfaDlr = Rs1.Fields("CSTDLR").Value
                    If Rs1.Fields("CRUSD").Value <> 0 Then
                        PiQtMfaRate = Rs1.Fields("CRUSD").Value
                    Else
                        ' Requery refreshes Rs100 before the indexed Seek. The Seek on index DLR
                        ' with option 1 (first equal match) leaves EOF true when the trimmed
                        ' currency code is not found.
                        Rs100.Requery()
                        Rs100.Index = "DLR"
                        Rs100.Seek(Trim(Rs1.Fields("CSTDLR").Value), 1)
                        If Rs100.EOF = False Then
                            PiQtMfaRate = Rs100.Fields("RATE").Value
                        Else
                            PiQtMfaRate = 1
                        End If

                    End If
                Else
                    ' A blank CSTDLR means the local currency LocUseDolr at rate 1.
                    PiQtMfaDlr = LocUseDolr
                    PiQtMfaRate = 1
                End If
                ' PiQtMFaMea takes CFTCBM, defaulting to "1" when blank. PiQtMeaRate is 1 when
                ' CFTCBM and FRTCAC are both "2" or neither is, and the fixed factor
                ' 0.02857142857142857 when exactly one of them is "2". A blank CFTCBM always gives
                ' 1.
                If Trim(Rs1.Fields("CFTCBM").Value) <> "" Then
                    PiQtMFaMea = Rs1.Fields("CFTCBM").Value '新增計價
                    If Rs1.Fields("CFTCBM").Value = "2" Then
                        If FRTCAC = "2" Then
                            PiQtMeaRate = 1
                        Else
                            PiQtMeaRate = 0.02857142857142857
                        End If
                    Else
                        If FRTCAC = "2" Then
                            PiQtMeaRate = 0.02857142857142857
                        Else
                            PiQtMeaRate = 1
                        End If
                    End If
                Else
                    PiQtMFaMea = "1"
                    PiQtMeaRate = 1
                End If

                ' MPIC, MQUP and MMEA are class-level, so they keep this row's piece cost, quoted
                ' price and measure after the method returns.
                MPIC = Rs1.Fields("PICST").Value
                MQUP = Rs1.Fields("QUP").Value
                MMEA = Rs1.Fields("MEA").Value

                ' SPFT is computed only when both piece cost and quoted price are nonzero. The
                ' result is a percentage string rounded to two decimals; otherwise SPFT is the
                ' number 0, shown without a percent sign. Every formula converts the piece cost by
                ' PiQtMfaRate / MQRAT. MCAC 1 is markup on that cost: for example, MPIC 10, rate
                ' 1, MQRAT 1 and MQUP 12 give (12 - 10) * 100 / 10 = "20%".
                If MPIC <> 0 And MQUP <> 0 Then
                    If MCAC = "1" Then
                        SPFT = Math.Round((MQUP - (MPIC * PiQtMfaRate / MQRAT)) * 100 / (MPIC * PiQtMfaRate / MQRAT), 2) & "%"
                    Else
                        If MCAC = "2" Then
                            ' MCAC 2 first divides the price by 1 + MINS and subtracts the
                            ' PiQtUseMfrt * MMEA term, then measures what is left over the
                            ' converted cost, relative to that cost.
                            SPFT = Math.Round(((((MQUP / (1 + MINS)) - (PiQtUseMfrt * MMEA)) - (MPIC * PiQtMfaRate / MQRAT)) * 100 / (MPIC * PiQtMfaRate / MQRAT)), 2) & "%"
                        Else
                            ' Any MCAC other than 1, 2 or 3 falls to the last formula, which
                            ' measures the margin against the price instead of the cost. For
                            ' example, with MINS 0, a zero PiQtUseMfrt * MMEA term, MPIC 10, rate
                            ' 1, MQRAT 1 and MQUP 12, it gives (12 - 10) / 12 * 100 = "16.67%".
                            If MCAC = "3" Then
                                ' MCAC 3 keeps the MCAC 2 numerator but divides by the converted
                                ' cost plus the PiQtUseMfrt * MMEA term.
                                SPFT = Math.Round(((((MQUP / (1 + MINS)) - (PiQtUseMfrt * MMEA)) - (MPIC * PiQtMfaRate / MQRAT)) * 100 / ((MPIC * PiQtMfaRate / MQRAT) + (PiQtUseMfrt * MMEA))), 2) & "%"
                            Else
                                'MCAC = 4
                                SPFT = Math.Round((((MQUP * (1 - MINS)) - ((MPIC * PiQtMfaRate / MQRAT) + (PiQtUseMfrt * MMEA))) / MQUP * 100), 2) & "%"
                            End If
                        End If
                    End If
                Else
                    SPFT = 0
                End If


                ' ITMREC and CSREC are the only Rs1 fields checked for DBNull. The rest are
                ' assigned directly and must be non-null.
                If Not IsDBNull(Rs1.Fields("ITMREC").Value) Then
                    Txt0.Text = Rs1.Fields("ITMREC").Value
                Else
                    Txt0.Text = ""
                End If

                If Not IsDBNull(Rs1.Fields("CSREC").Value) Then
                    Txt1.Text = Rs1.Fields("CSREC").Value
                Else
                    Txt1.Text = ""
                End If
                Txt2.Text = Rs1.Fields("NBR").Value

                ' CaseType "ST" takes the description from DESP1; any other value takes it from
                ' DES1.
                If CaseType = "ST" Then
                    Txt3.Text = Rs1.Fields("DESP1").Value
                Else
                    Txt3.Text = Rs1.Fields("DES1").Value
                End If
                Txt4.Text = Rs1.Fields("QTY").Value
                Txt5.Text = Rs1.Fields("UNIT").Value
                Txt6.Text = Rs1.Fields("QUP").Value
                Txt7.Text = Rs1.Fields("FCTY").Value
                Txt8.Text = Rs1.Fields("PICST").Value
                ' Txt9 shows the SPFT computed above, not a recordset field.
                Txt9.Text = SPFT
                Txt10.Text = Rs1.Fields("CST").Value
                ' Txt11 and Txt12 stay empty when the trimmed CSTDLR equals LocUseDolr, so only a
                ' different cost currency and its stored CRUSD appear. Txt12 shows the raw CRUSD
                ' field, not the rate that may have been looked up in Rs100.
                If Trim(Rs1.Fields("CSTDLR").Value) = LocUseDolr Then
                    Txt11.Text = ""
                Else
                    Txt11.Text = Rs1.Fields("CSTDLR").Value
                End If
                If Trim(Rs1.Fields("CSTDLR").Value) = LocUseDolr Then
                    Txt12.Text = ""
                Else
                    Txt12.Text = Rs1.Fields("CRUSD").Value
                End If
                Txt13.Text = ""
                Txt14.Text = ""
                Txt15.Text = ""
                Txt16.Text = ""
            End If

            ' The detail pass for ODAM and QTAM clears every box, SPFT included.
            If GG = "0" Then 'detail 部分
                Txt0.Text = ""
                Txt1.Text = ""
                Txt2.Text = ""
                Txt3.Text = ""
                Txt4.Text = ""
                Txt5.Text = ""
                Txt6.Text = ""
                Txt7.Text = ""
                Txt8.Text = ""
                Txt9.Text = ""
                Txt10.Text = ""
                Txt11.Text = ""
                Txt12.Text = ""
                Txt13.Text = ""
                Txt14.Text = ""
                Txt15.Text = ""
                Txt16.Text = ""
            End If

        End If

        '2. QTSTATU
        '   Txt0: OURNBR
        '   Txt1: NBR
        '   Txt2: PINUMBER
        '   Txt3: ORCN
        '   Txt4: NODRDTE
        '   Txt5: QTY
        '   Txt6: QUP
        '   Txt7: CSTM
        '   Txt8: QRAT
        '   Txt9: COUNTRY
        '   Txt10: FCTY
        '   Txt11: CST
        '   Txt12: DES1
        '   Txt13: PICST
        '   Txt14: 空白
        '   Txt15: 空白
        '   Txt16: 空白
        If TxtR1Show = "QTSTATU" Then

            ' QTSTATU copies the current RsQtst row into Txt0 to Txt13 with no DBNull checks, so
            ' each of those fields must be non-null. Txt14 to Txt16 are blanked.
            If GG = "1" Then 'Master 部分

                Txt0.Text = RsQtst.Fields("OURNBR").Value
                Txt1.Text = RsQtst.Fields("NBR").Value
                Txt2.Text = RsQtst.Fields("PINUMBER").Value
                Txt3.Text = RsQtst.Fields("ORCN").Value
                Txt4.Text = RsQtst.Fields("NODRDTE").Value
                Txt5.Text = RsQtst.Fields("QTY").Value
                Txt6.Text = RsQtst.Fields("QUP").Value
                Txt7.Text = RsQtst.Fields("CSTM").Value
                Txt8.Text = RsQtst.Fields("QRAT").Value
                Txt9.Text = RsQtst.Fields("COUNTRY").Value
                Txt10.Text = RsQtst.Fields("FCTY").Value
                Txt11.Text = RsQtst.Fields("CST").Value
                Txt12.Text = RsQtst.Fields("DES1").Value
                Txt13.Text = RsQtst.Fields("PICST").Value

                Txt14.Text = ""
                Txt15.Text = ""
                Txt16.Text = ""

            End If

            ' The detail pass for QTSTATU clears every box.
            If GG = "0" Then 'detail 部分
                Txt0.Text = ""
                Txt1.Text = ""
                Txt2.Text = ""
                Txt3.Text = ""
                Txt4.Text = ""
                Txt5.Text = ""
                Txt6.Text = ""
                Txt7.Text = ""
                Txt8.Text = ""
                Txt9.Text = ""
                Txt10.Text = ""
                Txt11.Text = ""
                Txt12.Text = ""
                Txt13.Text = ""
                Txt14.Text = ""
                Txt15.Text = ""
                Txt16.Text = ""
            End If

        End If

        '3. ODSTATU
        '   Txt0: OURNBR
        '   Txt1: NBR
        '   Txt2: PINUMBER
        '   Txt3: ORCN
        '   Txt4: NODRDTE
        '   Txt5: QTY
        '   Txt6: QUP
        '   Txt7: CSTM
        '   Txt8: QRAT
        '   Txt9: COUNTRY
        '   Txt10: FCTY
        '   Txt11: CST
        '   Txt12: DES1
        '   Txt13: PICST
        '   Txt14: 空白
        '   Txt15: 空白
        '   Txt16: 空白
        If TxtR1Show = "ODSTATU" Then

            ' ODSTATU uses the same box layout as QTSTATU but reads RsOdst, again without DBNull
            ' checks.
            If GG = "1" Then 'Master 部分

                Txt0.Text = RsOdst.Fields("OURNBR").Value
                Txt1.Text = RsOdst.Fields("NBR").Value
                Txt2.Text = RsOdst.Fields("PINUMBER").Value
                Txt3.Text = RsOdst.Fields("ORCN").Value
                Txt4.Text = RsOdst.Fields("NODRDTE").Value
                Txt5.Text = RsOdst.Fields("QTY").Value
                Txt6.Text = RsOdst.Fields("QUP").Value
                Txt7.Text = RsOdst.Fields("CSTM").Value
                Txt8.Text = RsOdst.Fields("QRAT").Value
                Txt9.Text = RsOdst.Fields("COUNTRY").Value
                Txt10.Text = RsOdst.Fields("FCTY").Value
                Txt11.Text = RsOdst.Fields("CST").Value
                Txt12.Text = RsOdst.Fields("DES1").Value
                Txt13.Text = RsOdst.Fields("PICST").Value

                Txt14.Text = ""
                Txt15.Text = ""
                Txt16.Text = ""

            End If

            ' The detail pass for ODSTATU clears every box.
            If GG = "0" Then 'detail 部分
                Txt0.Text = ""
                Txt1.Text = ""
                Txt2.Text = ""
                Txt3.Text = ""
                Txt4.Text = ""
                Txt5.Text = ""
                Txt6.Text = ""
                Txt7.Text = ""
                Txt8.Text = ""
                Txt9.Text = ""
                Txt10.Text = ""
                Txt11.Text = ""
                Txt12.Text = ""
                Txt13.Text = ""
                Txt14.Text = ""
                Txt15.Text = ""
                Txt16.Text = ""
            End If

        End If

        '4. WKSBASE
        '   Txt0: ITMREC
        '   Txt1: NBR
        '   Txt2: FCTY
        '   Txt3: NOWPRC
        '   Txt4: PDTE
        '   Txt5: UNIT
        '   Txt6: QNTY
        '   Txt7: PACK
        '   Txt8: MEA
        '   Txt9: 空白
        '   Txt10: 空白
        '   Txt11: 空白
        '   Txt12: 空白
        '   Txt13: 空白
        '   Txt14: 空白
        '   Txt15: 空白
        '   Txt16: 空白
        If TxtR1Show = "WKSBASE" Then

            ' WKSBASE fills only Txt0 to Txt8 from Rs9, unchecked for DBNull, and blanks Txt9 to
            ' Txt16.
            If GG = "1" Then 'Master 部分

                Txt0.Text = Rs9.Fields("ITMREC").Value
                Txt1.Text = Rs9.Fields("NBR").Value
                Txt2.Text = Rs9.Fields("FCTY").Value
                Txt3.Text = Rs9.Fields("NOWPRC").Value
                Txt4.Text = Rs9.Fields("PDTE").Value
                Txt5.Text = Rs9.Fields("UNIT").Value
                Txt6.Text = Rs9.Fields("QNTY").Value
                Txt7.Text = Rs9.Fields("PACK").Value
                Txt8.Text = Rs9.Fields("MEA").Value

                Txt9.Text = ""
                Txt10.Text = ""
                Txt11.Text = ""
                Txt12.Text = ""
                Txt13.Text = ""
                Txt14.Text = ""
                Txt15.Text = ""
                Txt16.Text = ""

            End If

            ' The detail pass for WKSBASE clears every box, leaving the same empty state a
            ' non-matching mode would.
            If GG = "0" Then 'detail 部分
                Txt0.Text = ""
                Txt1.Text = ""
                Txt2.Text = ""
                Txt3.Text = ""
                Txt4.Text = ""
                Txt5.Text = ""
                Txt6.Text = ""
                Txt7.Text = ""
                Txt8.Text = ""
                Txt9.Text = ""
                Txt10.Text = ""
                Txt11.Text = ""
                Txt12.Text = ""
                Txt13.Text = ""
                Txt14.Text = ""
                Txt15.Text = ""
                Txt16.Text = ""
            End If

        End If


    End Sub

End Class
