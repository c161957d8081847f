' Fills a quotation line's item fields from a product record looked up by number. When Text60 is
' blank, it only resets the item unit and its rate, and it returns without touching the database.
' Otherwise it searches Rs8 by TxtNbr0 on the NBR index and, if that fails, by TxtNbr1 on the
' OURNBR index. Both branches run the same steps: they fill nulls, then copy size, packing,
' currency and price values into the text boxes and the shared PiQt variables. Both paths end at
' LINE3, which drops the null fill and closes the record set, and for some GoVer values the
' connection too.
Partial Class ExpPiQtStm
    Inherits System.Windows.Forms.Form
#Region " Windows Form Designer generated code "

    Public Sub Text6KeyDownPrcHiLowReturnClick()
        '
        MFA = Text60.Text : MPIC = Text61.Text : MC = Text62.Text : MQUP = Text63.Text
        ' Text113 gets the trimmed Text61 value, and later it is the test for whether the stored
        ' price replaces MC.
        Text111.Text = Trim(Text63.Text) '物料编号
        Text112.Text = Trim(Text60.Text)                                 '物料名称
        Text113.Text = Trim(Text61.Text)                                  '供货商
        Text114.Text = Trim(Text62.Text)                   '币种
        ' A blank Text60 skips the lookup. PiQtUseMfrt is not recomputed on this path, so it keeps
        ' whatever value it had before.
        If Trim(MFA) = "" Then
            PiQtMFaMea = "" : PiQtMeaRate = 1
            GoTo LINE10
        End If
LINE9:  'Find Record
        'ADO 2014 08 09----------------------
        Call ADOFctyFile()
        Call ConnFctyTbl()
        ' Requery refreshes the record set before the seek, so the lookup sees current rows.
        Rs8.Requery()
        Rs8.Index = "NBR" : Rs8.Seek(Trim(Trim(TxtNbr0.Text)), 1)
        ' With no NBR match, control falls back to the OURNBR lookup at LINE2. Filled is still
        ' False there, because the fill loop has not run.
        If Rs8.EOF = True Then GoTo LINE2
        '处理空值 2010/11/09-----------------------------
        Dim K As Integer
        ' Filled is shared by both lookup branches and read at LINE3. It starts False, so a record
        ' with no nulls is left with no pending edit.
        Dim Filled As Boolean = False
        ' This loop fills the record for the reads below only. Text fields (type 202) with null
        ' become "" and all other fields become 0; CancelUpdate at LINE3 drops the fill, so the
        ' table keeps its nulls. The Trim comparisons below depend on this, because Trim of a
        ' DBNull value throws.
        For K = 0 To Rs8.Fields.Count - 1
            If IsDBNull(Rs8.Fields(K).Value) = True Then
                If Rs8.Fields(K).Type = 202 Then
                    Rs8.Fields(K).Value = ""
                Else
                    Rs8.Fields(K).Value = 0
                End If
                Filled = True
            End If
        Next K
        '------------------------------------------------
        If IsDBNull(Rs8.Fields("LENGTH").Value) = False Then
            ' Size values are copied straight through, and a missing CMINCH defaults to 1.
            Text70.Text = Rs8.Fields("LENGTH").Value
        Else
            Text70.Text = ""
        End If
        If IsDBNull(Rs8.Fields("WIDTH").Value) = False Then
            Text71.Text = Rs8.Fields("WIDTH").Value
        Else
            Text71.Text = ""
        End If
        If IsDBNull(Rs8.Fields("HEIGHT").Value) = False Then
            Text72.Text = Rs8.Fields("HEIGHT").Value
        Else
            Text72.Text = ""
        End If
        If IsDBNull(Rs8.Fields("CMINCH").Value) = False Then
            Text73.Text = Rs8.Fields("CMINCH").Value
        Else
            Text73.Text = "1"
        End If
        ' After the fill, a null QNTY reads as 0 and takes the else branch, so Text74 becomes 2
        ' and Text75 becomes 1. A QNTY of 12 gives 1 and 12.
        If Rs8.Fields("QNTY").Value > 0 Then
            Text74.Text = "1" : Text75.Text = Rs8.Fields("QNTY").Value
        Else
            Text74.Text = "2" : Text75.Text = "1"
        End If
        If Trim(Rs8.Fields("CFTCBM").Value) <> "" Then
            Text76.Text = Rs8.Fields("CFTCBM").Value
        Else
            Text76.Text = ""
        End If
        ' PiQtMfaRate falls back to 1 when there is no currency or PQRAT is 0, so the rate set
        ' here is never 0.
        If Trim(Rs8.Fields("PCRY").Value) <> "" Then
            PiQtMfaDlr = Rs8.Fields("PCRY").Value  '进货币种
            If Rs8.Fields("PQRAT").Value <> 0 Then
                PiQtMfaRate = Rs8.Fields("PQRAT").Value
            Else
                PiQtMfaRate = 1
            End If
        Else
            PiQtMfaDlr = "" : PiQtMfaRate = 1
        End If
        If Trim(Rs8.Fields("CFTCBM").Value) <> "" Then
            PiQtMFaMea = Rs8.Fields("CFTCBM").Value  '物料单位
            '将2改为1/35
            '对数量、体积、重量进行折算一定是数量对数量，体积对体积，重量对重量
            If Rs8.Fields("CFTCBM").Value = "2" Then
                If FRTCAC = "2" Then
                    PiQtMeaRate = 1
                Else
                    PiQtMeaRate = CbmToCftRate
                End If
            Else
                If FRTCAC = "2" Then
                    PiQtMeaRate = 1 / 35
                Else
                    PiQtMeaRate = 1
                End If
            End If
        Else
            PiQtMFaMea = "" : PiQtMeaRate = 1
        End If
        ' For example, MFRT 70 per CBM for an item in CFT gives 70 * 1/35 = 2, and 2 per CFT for an
        ' item in CBM gives 2 * 35.315 = 70.63. With matching units it stays as it is.
        PiQtUseMfrt = MFRT * PiQtMeaRate  '转换汇率
        '-----------标准专工号----------------------
        If IsDBNull(Rs8.Fields("FCTYNBR").Value) = False Then
            FNBR = Rs8.Fields("FCTYNBR").Value
        Else
            FNBR = ""
        End If
        '-----------进货单价---------------------------
        If Trim(Text113.Text) = "" Then
            If IsDBNull(Rs8.Fields("NOWPRC").Value) = False And Rs8.Fields("NOWPRC").Value <> 0 Then
                MC = Format(Rs8.Fields("NOWPRC").Value, "#####0.0##") '币种(成本)
            Else
                MC = ""
            End If
        End If
        ' The currency and unit are read again, this time trimmed, so PiQtMfaDlr and PiQtMFaMea
        ' end up without padding. PiQtMfaRate keeps the value set above.
        If Trim(Rs8.Fields("PCRY").Value) <> "" Then
            PiQtMfaDlr = Trim(Rs8.Fields("PCRY").Value) '进货币种
        Else
            PiQtMfaDlr = ""
        End If
        If Trim(Rs8.Fields("CFTCBM").Value) <> "" Then
            PiQtMFaMea = Trim(Rs8.Fields("CFTCBM").Value) '物料单位
        Else
            PiQtMFaMea = ""
        End If
        ' Zero counts as missing for these packing values and gives an empty string. Volume for
        ' unit 2 keeps a leading zero and up to five decimals, so 0.0283 stays 0.0283 and 5
        ' becomes 5.0.
        If Not IsDBNull(Rs8.Fields("MEA").Value) And Rs8.Fields("MEA").Value <> 0 Then
            If PiQtMFaMea = "2" Then
                MMEA = Format(Rs8.Fields("MEA").Value, "0.0####")
            Else
                MMEA = Format(Rs8.Fields("MEA").Value, "#0.0###")
            End If
        Else
            MMEA = ""
        End If
        If Not IsDBNull(Rs8.Fields("QNTY").Value) And Rs8.Fields("QNTY").Value <> 0 Then
            ' The QNTY format has no decimals, so 12 shows as 12 and 12.6 rounds to 13.
            MPQ = Format(Rs8.Fields("QNTY").Value, "#####")
        Else
            MPQ = ""
        End If
        If Not IsDBNull(Rs8.Fields("PACK").Value) And Rs8.Fields("PACK").Value <> 0 Then
            ' PACK, NW and GW get two decimals, so 7.5 shows as 7.50.
            MCFT = Format(Rs8.Fields("PACK").Value, "##0.00")
        Else
            MCFT = ""
        End If
        If Not IsDBNull(Rs8.Fields("NW").Value) And Rs8.Fields("NW").Value <> 0 Then
            MNW = Format(Rs8.Fields("NW").Value, "##0.00")
        Else
            MNW = ""
        End If
        If Not IsDBNull(Rs8.Fields("GW").Value) And Rs8.Fields("GW").Value <> 0 Then
            MGW = Format(Rs8.Fields("GW").Value, "##0.00")
        Else
            MGW = ""
        End If
        '----------------------------------
        If CaseType = "HKS" Then
        End If
        ' SASONBR is shown only for CaseType HKS, and other cases leave Text141 as it was.
        If CaseType = "HKS" Then Text141.Text = Rs8.Fields("SASONBR").Value '2006/09/08
        Text13.Text = FNBR  'txt_成本专工号
        ' This overwrites the Text62 value put into Text114 at the start with MC.
        Text114.Text = MC   '单价
        Text115.Text = MMEA '体积
        Text116.Text = MPQ  '单件数量
        Text117.Text = MCFT '箱数
        Text118.Text = MNW  '净重
        Text119.Text = MGW  '毛重

        ' Jumping to LINE3 skips the OURNBR branch, so a record found by NBR is not read twice.
        GoTo LINE3
LINE2:  'Not Find
        Rs8.Requery()
        ' This is the second lookup, by TxtNbr1 on OURNBR. Its body repeats the NBR branch step
        ' for step, so a change to one must be matched in the other to keep both lookups alike.
        Rs8.Index = "OURNBR"
        Rs8.Seek(Trim(Trim(TxtNbr1.Text)), 1)
        ' With no match here either, the text boxes keep their current values and only the cleanup
        ' runs.
        If Rs8.EOF = True Then GoTo LINE3
        '处理空值 2010/11/09--------------------------------------
        For K = 0 To Rs8.Fields.Count - 1
            If IsDBNull(Rs8.Fields(K).Value) = True Then
                If Rs8.Fields(K).Type = 202 Then
                    Rs8.Fields(K).Value = ""
                Else
                    Rs8.Fields(K).Value = 0
                End If
                ' Filled carries over from the declaration in the first branch, so LINE3 cancels
                ' this fill too.
                Filled = True
            End If
        Next K
        '------------------------------------------------
        If IsDBNull(Rs8.Fields("LENGTH").Value) = False Then
            Text70.Text = Rs8.Fields("LENGTH").Value
        Else
            Text70.Text = ""
        End If
        If IsDBNull(Rs8.Fields("WIDTH").Value) = False Then
            Text71.Text = Rs8.Fields("WIDTH").Value
        Else
            Text71.Text = ""
        End If
        If IsDBNull(Rs8.Fields("HEIGHT").Value) = False Then
            Text72.Text = Rs8.Fields("HEIGHT").Value
        Else
            Text72.Text = ""
        End If
        If IsDBNull(Rs8.Fields("CMINCH").Value) = False Then
            Text73.Text = Rs8.Fields("CMINCH").Value
        Else
            Text73.Text = "1"
        End If
        If Rs8.Fields("QNTY").Value > 0 Then
            Text74.Text = "1" : Text75.Text = Rs8.Fields("QNTY").Value
        Else
            Text74.Text = "2" : Text75.Text = "1"
        End If
        If Trim(Rs8.Fields("CFTCBM").Value) <> "" Then
            Text76.Text = Rs8.Fields("CFTCBM").Value
        Else
            Text76.Text = ""
        End If
        If Trim(Rs8.Fields("PCRY").Value) <> "" Then
            PiQtMfaDlr = Rs8.Fields("PCRY").Value  '进货币种
            If Rs8.Fields("PQRAT").Value <> 0 Then
                PiQtMfaRate = Rs8.Fields("PQRAT").Value
            Else
                PiQtMfaRate = 1
            End If
        Else
            PiQtMfaDlr = "" : PiQtMfaRate = 1
        End If
        If Trim(Rs8.Fields("CFTCBM").Value) <> "" Then
            PiQtMFaMea = Rs8.Fields("CFTCBM").Value  '物料单位
            '将2改为1/35
            '对数量、体积、重量进行折算一定是数量对数量，体积对体积，重量对重量
            If Rs8.Fields("CFTCBM").Value = "2" Then
                If FRTCAC = "2" Then
                    PiQtMeaRate = 1
                Else
                    PiQtMeaRate = CbmToCftRate
                End If
            Else
                If FRTCAC = "2" Then
                    PiQtMeaRate = 1 / 35
                Else
                    PiQtMeaRate = 1
                End If
            End If
        Else
            PiQtMFaMea = "" : PiQtMeaRate = 1
        End If
        PiQtUseMfrt = MFRT * PiQtMeaRate  '转换汇率
        '-----------标准工号----------------------
        If IsDBNull(Rs8.Fields("FCTYNBR").Value) = False Then
            FNBR = Rs8.Fields("FCTYNBR").Value
        Else
            FNBR = ""
        End If
        '-----------进货单价---------------------------
        If Trim(Text113.Text) = "" Then
            If IsDBNull(Rs8.Fields("NOWPRC").Value) = False And Rs8.Fields("NOWPRC").Value <> 0 Then
                MC = Format(Rs8.Fields("NOWPRC").Value, "#####0.0##") '币种(成本)
            Else
                MC = ""
            End If
        End If
        If Trim(Rs8.Fields("PCRY").Value) <> "" Then
            PiQtMfaDlr = Trim(Rs8.Fields("PCRY").Value) '进货币种
        Else
            PiQtMfaDlr = ""
        End If
        If Trim(Rs8.Fields("CFTCBM").Value) <> "" Then
            PiQtMFaMea = Trim(Rs8.Fields("CFTCBM").Value) '物料单位
        Else
            PiQtMFaMea = ""
        End If
        If Not IsDBNull(Rs8.Fields("MEA").Value) And Rs8.Fields("MEA").Value <> 0 Then
            If PiQtMFaMea = "2" Then
                MMEA = Format(Rs8.Fields("MEA").Value, "0.0####")
            Else
                MMEA = Format(Rs8.Fields("MEA").Value, "#0.0###")
            End If
        Else
            MMEA = ""
        End If
        If Not IsDBNull(Rs8.Fields("QNTY").Value) And Rs8.Fields("QNTY").Value <> 0 Then
            MPQ = Format(Rs8.Fields("QNTY").Value, "#####")
        Else
            MPQ = ""
        End If
        If Not IsDBNull(Rs8.Fields("PACK").Value) And Rs8.Fields("PACK").Value <> 0 Then
            MCFT = Format(Rs8.Fields("PACK").Value, "##0.00")
        Else
            MCFT = ""
        End If
        If Not IsDBNull(Rs8.Fields("NW").Value) And Rs8.Fields("NW").Value <> 0 Then
            MNW = Format(Rs8.Fields("NW").Value, "##0.00")
        Else
            MNW = ""
        End If
        If Not IsDBNull(Rs8.Fields("GW").Value) And Rs8.Fields("GW").Value <> 0 Then
            MGW = Format(Rs8.Fields("GW").Value, "##0.00")
        Else
            MGW = ""
        End If
        '----------------------------------
        If CaseType = "HKS" Then
        End If
        If CaseType = "HKS" Then Text141.Text = Rs8.Fields("SASONBR").Value '2006/09/08
        Text13.Text = FNBR  'txt_成本专工号
        Text114.Text = MC   '单价
        Text115.Text = MMEA '体积
        Text116.Text = MPQ  '单件数量
        Text117.Text = MCFT '箱数
        Text118.Text = MNW  '净重
        Text119.Text = MGW  '毛重
LINE3:
        ' CancelUpdate is called only when a value was filled, because otherwise no edit is
        ' pending on the record.
        If Filled Then Rs8.CancelUpdate()
        ' For any GoVer other than LOCAL or AZURE, Conn8 is closed as well. For those two values
        ' the connection stays open and only the record set closes.
        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
            Rs8.Close() : Conn8.Close() '关闭数据库
            RsOp8 = "N" '关闭数据库标志
        Else
            Rs8.Close() : RsOp8 = "N" '关闭数据库标志
        End If
' This is the target of the blank Text60 path, which reaches here without opening or closing Rs8.
LINE10:
    End Sub
#End Region
End Class
