' Fills seventeen text boxes, Txt0 through Txt16, from the current row of a recordset. TxtR1Show
' picks both the source and the layout: ODQTRCD reads Rs2, ODAM and QTAM read Rs1, QTSTATU reads
' RsQtst, PKAM reads Rs1 and PKMEA reads Rs15. Each call first replaces all seventeen boxes with
' new instances, then copies the row's columns when GG is "1" or blanks every box when GG is "0".
' The PKAM branch also writes back to Rs1, replacing nulls in the current row before reading it.
' Any other TxtR1Show value leaves the new boxes empty.
Partial Public Class ExpPkReport
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Field index for the PKAM null-replacement loop. It is declared at class level, so it keeps
    ''' its last value after the method returns.
    ''' </summary>
    Dim Lti As Double
    Sub FieldValueAdd()
        ' Every call builds new TextBox objects in place of the earlier ones. The font is 12
        ' points scaled by ScrRate2 (1.25 gives 15 points), and the height is 400 scaled by
        ' ScrRate (0.05 gives 20).
        Txt0 = New TextBox() : Txt0.Font = New System.Drawing.Font("細明體", CSng(ScrRate2 * 12)) : Txt0.Height = ScrRate * 400
        Txt1 = New TextBox() : Txt1.Font = New System.Drawing.Font("細明體", CSng(ScrRate2 * 12)) : Txt1.Height = ScrRate * 400
        Txt2 = New TextBox() : Txt2.Font = New System.Drawing.Font("細明體", CSng(ScrRate2 * 12)) : Txt2.Height = ScrRate * 400
        Txt3 = New TextBox() : Txt3.Font = New System.Drawing.Font("細明體", CSng(ScrRate2 * 12)) : Txt3.Height = ScrRate * 400
        Txt4 = New TextBox() : Txt4.Font = New System.Drawing.Font("細明體", CSng(ScrRate2 * 12)) : Txt4.Height = ScrRate * 400
        Txt5 = New TextBox() : Txt5.Font = New System.Drawing.Font("細明體", CSng(ScrRate2 * 12)) : Txt5.Height = ScrRate * 400
        Txt6 = New TextBox() : Txt6.Font = New System.Drawing.Font("細明體", CSng(ScrRate2 * 12)) : Txt6.Height = ScrRate * 400
        Txt7 = New TextBox() : Txt7.Font = New System.Drawing.Font("細明體", CSng(ScrRate2 * 12)) : Txt7.Height = ScrRate * 400
        Txt8 = New TextBox() : Txt8.Font = New System.Drawing.Font("細明體", CSng(ScrRate2 * 12)) : Txt8.Height = ScrRate * 400
        Txt9 = New TextBox() : Txt9.Font = New System.Drawing.Font("細明體", CSng(ScrRate2 * 12)) : Txt9.Height = ScrRate * 400
        Txt10 = New TextBox() : Txt10.Font = New System.Drawing.Font("細明體", CSng(ScrRate2 * 12)) : Txt10.Height = ScrRate * 400
        Txt11 = New TextBox() : Txt11.Font = New System.Drawing.Font("細明體", CSng(ScrRate2 * 12)) : Txt11.Height = ScrRate * 400
        Txt12 = New TextBox() : Txt12.Font = New System.Drawing.Font("細明體", CSng(ScrRate2 * 12)) : Txt12.Height = ScrRate * 400
        Txt13 = New TextBox() : Txt13.Font = New System.Drawing.Font("細明體", CSng(ScrRate2 * 12)) : Txt13.Height = ScrRate * 400
        Txt14 = New TextBox() : Txt14.Font = New System.Drawing.Font("細明體", CSng(ScrRate2 * 12)) : Txt14.Height = ScrRate * 400
        Txt15 = New TextBox() : Txt15.Font = New System.Drawing.Font("細明體", CSng(ScrRate2 * 12)) : Txt15.Height = ScrRate * 400
        Txt16 = New TextBox() : Txt16.Font = New System.Drawing.Font("細明體", CSng(ScrRate2 * 12)) : Txt16.Height = ScrRate * 400

        '開始帶值
        If TxtR1Show = "ODQTRCD" Then
            ' Only GG "1" copies data and only GG "0" clears. Any other GG value leaves the
            ' freshly created boxes with their default empty text.
            If GG = "1" Then
                ' Only PINUMBER and ODRNBR are checked for DBNull here. The remaining columns are
                ' assigned directly, and dates and numbers are converted implicitly to their
                ' string form.
                If IsDBNull(Rs2.Fields("PINUMBER").Value) = False Then Txt0.Text = Rs2.Fields("PINUMBER").Value Else Txt0.Text = ""
                If IsDBNull(Rs2.Fields("ODRNBR").Value) = False Then Txt1.Text = Rs2.Fields("ODRNBR").Value Else Txt1.Text = ""
                Txt2.Text = Rs2.Fields("DATE").Value
                Txt3.Text = Rs2.Fields("TLE").Value
                Txt4.Text = Rs2.Fields("COUNTRY").Value 'COUNTRY
                Txt5.Text = Rs2.Fields("TERMS").Value
                Txt6.Text = Rs2.Fields("QDLR").Value 'QDLR
                Txt7.Text = Rs2.Fields("QRAT").Value
                Txt8.Text = Rs2.Fields("QCAC").Value
                Txt9.Text = Rs2.Fields("AM").Value 'AM
                Txt10.Text = Rs2.Fields("PUMRK").Value
                Txt11.Text = Rs2.Fields("CUSTOMER").Value
                Txt12.Text = Rs2.Fields("ADDRESS").Value
                Txt13.Text = Rs2.Fields("CITY").Value
                Txt14.Text = Rs2.Fields("ODRDTE").Value
                ' This layout fills fifteen boxes, so the last two are blanked explicitly.
                Txt15.Text = ""
                Txt16.Text = ""
            End If
            If GG = "0" Then
                ' Clearing all seventeen boxes keeps the box count the same as in the data case.
                Txt0.Text = "" : Txt1.Text = "" : Txt2.Text = "" : Txt3.Text = "" : Txt4.Text = "" : Txt5.Text = "" : Txt6.Text = "" : Txt7.Text = ""
                Txt8.Text = "" : Txt9.Text = "" : Txt10.Text = "" : Txt11.Text = "" : Txt12.Text = "" : Txt13.Text = "" : Txt14.Text = "" : Txt15.Text = "" : Txt16.Text = ""
            End If
        End If
        '報價單
        If TxtR1Show = "ODAM" Or TxtR1Show = "QTAM" Then
            ' ODAM and QTAM share one layout, so both produce the same box assignments from Rs1.
            If GG = "1" Then
                If IsDBNull(Rs1.Fields("ITMREC").Value) = False Then Txt0.Text = Rs1.Fields("ITMREC").Value Else Txt0.Text = ""  '項次
                If IsDBNull(Rs1.Fields("CSREC").Value) = False Then Txt1.Text = Rs1.Fields("CSREC").Value Else Txt1.Text = ""  '編號
                Txt2.Text = Rs1.Fields("NBR").Value  '品號
                ' When CaseType is "ST", Txt3 shows DESP1; every other CaseType shows DES1.
                If CaseType = "ST" Then Txt3.Text = Rs1.Fields("DESP1").Value Else Txt3.Text = Rs1.Fields("DES1").Value
                Txt4.Text = Rs1.Fields("QTY").Value  '數量
                Txt5.Text = Rs1.Fields("UNIT").Value  '單位
                Txt6.Text = Rs1.Fields("QUP").Value  '單價
                Txt7.Text = Rs1.Fields("FCTY").Value
                Txt8.Text = Rs1.Fields("PICST").Value '發票金額
                ' Txt9 comes from ExpTableStru.OPFT rather than from the row, so it holds the same
                ' value on every row of this layout.
                Txt9.Text = ExpTableStru.OPFT '數量百分比
                Txt10.Text = Rs1.Fields("CST").Value '成本
                Txt11.Text = ""
                Txt12.Text = ""
                Txt13.Text = ""
                Txt14.Text = ""
                Txt15.Text = ""
                Txt16.Text = ""
            End If
            If GG = "0" Then
                Txt0.Text = "" : Txt1.Text = "" : Txt2.Text = "" : Txt3.Text = "" : Txt4.Text = "" : Txt5.Text = "" : Txt6.Text = "" : Txt7.Text = ""
                Txt8.Text = "" : Txt9.Text = "" : Txt10.Text = "" : Txt11.Text = "" : Txt12.Text = "" : Txt13.Text = "" : Txt14.Text = "" : Txt15.Text = "" : Txt16.Text = ""
            End If
        End If
        '報價單轉登
        If TxtR1Show = "QTSTATU" Then
            If GG = "1" Then
                ' None of the RsQtst columns are null-checked before assignment, unlike the first
                ' two boxes in the ODQTRCD and ODAM branches.
                Txt0.Text = RsQtst.Fields("OURNBR").Value  '內部報價編號
                Txt1.Text = RsQtst.Fields("NBR").Value  '單號
                Txt2.Text = RsQtst.Fields("PINUMBER").Value  'QOTE PI
                Txt3.Text = RsQtst.Fields("ORCN").Value '客戶案號
                Txt4.Text = RsQtst.Fields("NODRDTE").Value  '日期
                Txt5.Text = RsQtst.Fields("QTY").Value  '數量
                Txt6.Text = RsQtst.Fields("QUP").Value '單價
                Txt7.Text = RsQtst.Fields("CSTM").Value  '客戶
                Txt8.Text = RsQtst.Fields("QRAT").Value  '匯率
                Txt9.Text = RsQtst.Fields("COUNTRY").Value '交貨國別
                Txt10.Text = RsQtst.Fields("FCTY").Value
                Txt11.Text = RsQtst.Fields("CST").Value  '成本
                Txt12.Text = RsQtst.Fields("DES1").Value  '描述
                Txt13.Text = RsQtst.Fields("PICST").Value  '詢價金額
                ' Fourteen boxes carry data here, and the last three are blanked.
                Txt14.Text = ""
                Txt15.Text = ""
                Txt16.Text = ""
            End If
            If GG = "0" Then
                Txt0.Text = "" : Txt1.Text = "" : Txt2.Text = "" : Txt3.Text = "" : Txt4.Text = "" : Txt5.Text = "" : Txt6.Text = "" : Txt7.Text = ""
                Txt8.Text = "" : Txt9.Text = "" : Txt10.Text = "" : Txt11.Text = "" : Txt12.Text = "" : Txt13.Text = "" : Txt14.Text = "" : Txt15.Text = "" : Txt16.Text = ""
            End If
        End If
        '包裝
        If TxtR1Show = "PKAM" Then
            If GG = "1" Then
                ' For each DBNull column in the current Rs1 row, the loop stores "" if the column
                ' is adVarWChar and 0 for every other type, including other string types. It calls
                ' Update after each change, so the replacement goes back into the recordset. The
                ' later <> 0 tests and concatenations then compare real values rather than DBNull.
                For Lti = 0 To (Rs1.Fields.Count - 1)
                    If IsDBNull(Rs1.Fields(Lti).Value) = True Then
                        If Rs1.Fields(Lti).Type = ADODB.DataTypeEnum.adVarWChar Then '文字欄位
                            Rs1.Fields(Lti).Value = ""
                        Else '數字欄位
                            Rs1.Fields(Lti).Value = 0
                        End If
                        Rs1.Update()
                    End If
                Next
                Txt0.Text = Rs1.Fields("ITMREC").Value  '項次
                Txt1.Text = Rs1.Fields("PIODNB").Value  '編號
                ' CaseType "RT" shows CSREC in Txt2, and any other CaseType shows RCN. A value of
                ' 0 appears as blank: RCN = 5 gives "5", and RCN = 0 gives "".
                If CaseType = "RT" Then
                    If Rs1.Fields("CSREC").Value <> 0 Then Txt2.Text = Rs1.Fields("CSREC").Value Else Txt2.Text = ""  '編號
                Else
                    If Rs1.Fields("RCN").Value <> 0 Then Txt2.Text = Rs1.Fields("RCN").Value Else Txt2.Text = ""  '編號
                End If
                ' The package count is joined directly to PKTL with no separator: PK1 = 12 and
                ' PKTL = "A" give "12A". A count of 0 hides the text completely.
                If Rs1.Fields("PK1").Value <> 0 Then Txt3.Text = Rs1.Fields("PK1").Value & Rs1.Fields("PKTL").Value Else Txt3.Text = ""
                If Rs1.Fields("PK2").Value <> 0 Then Txt4.Text = Rs1.Fields("PK2").Value & Rs1.Fields("PKTL").Value Else Txt4.Text = ""
                ' The all-# format prints no digits for zero and rounds fractions: CTN1 = 0 gives
                ' "" and CTN1 = 12.6 gives "13".
                Txt5.Text = Format(Rs1.Fields("CTN1").Value, "######")
                Txt6.Text = Rs1.Fields("SQ").Value
                If Rs1.Fields("NW").Value <> 0 Then Txt7.Text = Rs1.Fields("NW").Value Else Txt7.Text = ""
                If Rs1.Fields("GW").Value <> 0 Then Txt8.Text = Rs1.Fields("GW").Value Else Txt8.Text = ""

                ' MEA gets a "*" prefix only if it is nonzero and CFTCBM is non-blank after Trim
                ' and differs from ExpTableStru.FRTCAC. For example, CFTCBM = "X", FRTCAC = "Y"
                ' and MEA = 1.5 give "*1.5". A blank or matching CFTCBM shows "1.5", and MEA = 0
                ' shows "".
                If Rs1.Fields("MEA").Value <> 0 Then
                    If Rs1.Fields("CFTCBM").Value <> ExpTableStru.FRTCAC Then
                        If Trim(Rs1.Fields("CFTCBM").Value) <> "" Then
                            Txt9.Text = "*" & Rs1.Fields("MEA").Value
                        Else
                            Txt9.Text = Rs1.Fields("MEA").Value
                        End If
                    Else
                        Txt9.Text = Rs1.Fields("MEA").Value
                    End If
                Else
                    Txt9.Text = ""
                End If
                ' Txt10 through Txt12 carry text columns, which the loop above has already turned
                ' from null into "".
                Txt10.Text = Rs1.Fields("NBR").Value '品號
                Txt11.Text = Rs1.Fields("DES1").Value '品名
                Txt12.Text = Rs1.Fields("DESP1").Value '客戶品號
                Txt13.Text = ""
                Txt14.Text = ""
                Txt15.Text = ""
                Txt16.Text = ""
            End If
            If GG = "0" Then
                Txt0.Text = "" : Txt1.Text = "" : Txt2.Text = "" : Txt3.Text = "" : Txt4.Text = "" : Txt5.Text = "" : Txt6.Text = "" : Txt7.Text = ""
                Txt8.Text = "" : Txt9.Text = "" : Txt10.Text = "" : Txt11.Text = "" : Txt12.Text = "" : Txt13.Text = "" : Txt14.Text = "" : Txt15.Text = "" : Txt16.Text = ""
            End If
        End If
        ' The PKMEA layout reads Rs15 and does not replace nulls first. Each SUB and RES value,
        ' and SUBTGW, shows blank when it equals 0: SUBPKG = 0 gives "", and SUBPKG = 8 gives "8".
        If TxtR1Show = "PKMEA" Then
            If GG = "1" Then
                Txt0.Text = Rs15.Fields("FCTY").Value  '工廠
                Txt1.Text = Rs15.Fields("SNME").Value  '分類
                Txt2.Text = Rs15.Fields("PIODNB").Value  '編號
                If Rs15.Fields("SUBPKG").Value <> 0 Then Txt3.Text = Rs15.Fields("SUBPKG").Value Else Txt3.Text = ""  '小件數
                If Rs15.Fields("SUBMEA").Value <> 0 Then Txt4.Text = Rs15.Fields("SUBMEA").Value Else Txt4.Text = "" '小才積
                If Rs15.Fields("SUBAMT").Value <> 0 Then Txt5.Text = Rs15.Fields("SUBAMT").Value Else Txt5.Text = ""   '小金額
                If Rs15.Fields("RESMEA").Value <> 0 Then Txt6.Text = Rs15.Fields("RESMEA").Value Else Txt6.Text = "" '大才積
                If Rs15.Fields("RESAMT").Value <> 0 Then Txt7.Text = Rs15.Fields("RESAMT").Value Else Txt7.Text = "" '大金額
                If Rs15.Fields("SUBTGW").Value <> 0 Then Txt8.Text = Rs15.Fields("SUBTGW").Value Else Txt8.Text = ""  '重量
                ' Only Txt0 through Txt8 carry data in this layout, so the other eight boxes are
                ' blanked.
                Txt9.Text = "" : Txt10.Text = "" : Txt11.Text = "" : Txt12.Text = "" : Txt13.Text = "" : Txt14.Text = "" : Txt15.Text = "" : Txt16.Text = ""
            End If
            ' With GG "0", all seventeen boxes are cleared, the same as in every other layout.
            If GG = "0" Then
                Txt0.Text = "" : Txt1.Text = "" : Txt2.Text = "" : Txt3.Text = "" : Txt4.Text = "" : Txt5.Text = "" : Txt6.Text = "" : Txt7.Text = ""
                Txt8.Text = "" : Txt9.Text = "" : Txt10.Text = "" : Txt11.Text = "" : Txt12.Text = "" : Txt13.Text = "" : Txt14.Text = "" : Txt15.Text = "" : Txt16.Text = ""
            End If
        End If
    End Sub
End Class
