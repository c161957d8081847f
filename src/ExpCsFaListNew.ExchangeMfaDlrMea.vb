' Walks every record in Rs1 and, depending on which OptItem controls are checked, sets its
' currency codes to MfaDlr, fills zero rates, divides prices and rescales PACK and MEA to the unit
' named in Text61, then writes the Rs12 row for MFA. The pass over Rs1 follows the NBR index: it
' first replaces nulls with empty strings or zero, then applies each checked block from OptItem0
' to OptItem5, then saves the row. The rate fields HQRAT, LQRAT and PQRAT and the CFTCBM field act
' as markers that stop a second run from dividing prices or rescaling PACK again. Afterwards the
' Rs12 row keyed by MFA is created or updated from Text60 to Text62, the caption is cleared and
' FormReNew is called.
Partial Public Class ExpCsFaListNew
    Inherits Form

    ''' <summary>
    ''' Takes no parameters and reads MFA, MfaDlr, MfaDlrRate, MeaKind2, CftToCbmRate, CbmToCftRate
    ''' and the text boxes as shared form state, so these must be set before the call. Rs1 and Rs12
    ''' must already be open, with the NBR and CODE indexes available.
    ''' </summary>
    Sub ExchangeMfaDlrMea()
        '將 CSMFA 多階層(所有 CSPLIS) 內的 幣別及材積轉成一樣的
        Text = "轉換工廠 " & MFA & " 的幣別 及 材積 !!!! 請稍待 !!!"
        ' With OptItem8 checked, nothing in Rs1 or Rs12 is touched. Only the caption is reset, and
        ' FormReNew still runs below.
        If OptItem8.Checked = True Then
            Text = ""
        Else
            ' Requery reloads Rs1 so the pass sees current data. Setting Index to NBR then makes
            ' MoveFirst and MoveNext follow that index order.
            Rs1.Requery(-1)
            Rs1.Index = "NBR"
            Rs1.MoveFirst()
            While Rs1.EOF = False
                ' Each DBNull field becomes an empty string when its type is adVarWChar, or 0
                ' otherwise, and is saved at once, so the Trim calls and numeric comparisons below
                ' never meet a null. Fields of any other string type also receive 0.
                For I As Integer = 0 To Rs1.Fields.Count - 1
                    If IsDBNull(Rs1.Fields(I).Value) = True Then
                        If Rs1.Fields(I).Type = ADODB.DataTypeEnum.adVarWChar Then
                            Rs1.Fields(I).Value = ""
                        Else
                            Rs1.Fields(I).Value = 0
                        End If
                        Rs1.Update()
                    End If
                Next
                ' The OptItem blocks are separate If statements rather than an ElseIf chain, so
                ' every checked one runs in turn on the same row. Block 0 sets the currency codes,
                ' fills zero rates, divides prices and rescales volume.
                If OptItem0.Checked = True Then
                    If Trim(Rs1.Fields("CSTDLR").Value) <> MfaDlr Then
                        Rs1.Fields("CSTDLR").Value = MfaDlr
                    End If
                    If Trim(Rs1.Fields("HCRY").Value) <> MfaDlr Then
                        Rs1.Fields("HCRY").Value = MfaDlr
                    End If
                    ' A rate of 0 marks a price that has not been converted yet. The rate is set
                    ' to MfaDlrRate and HIPRC is divided by it, rounded to four decimals by the
                    ' format string. Example: HIPRC 100 with MfaDlrRate 3 gives HIPRC 33.3333 and
                    ' HQRAT 3. On a later run HQRAT is no longer 0, so the price is left alone.
                    If Rs1.Fields("HQRAT").Value = 0 Then
                        Rs1.Fields("HQRAT").Value = MfaDlrRate
                        Rs1.Fields("HIPRC").Value = CDbl(Format(Rs1.Fields("HIPRC").Value / MfaDlrRate, "####0.####"))
                    End If
                    If Trim(Rs1.Fields("LCRY").Value) <> MfaDlr Then
                        Rs1.Fields("LCRY").Value = MfaDlr
                    End If
                    If Rs1.Fields("LQRAT").Value = 0 Then
                        Rs1.Fields("LQRAT").Value = MfaDlrRate
                        Rs1.Fields("BSTPRC").Value = CDbl(Format(Rs1.Fields("BSTPRC").Value / MfaDlrRate, "####0.####"))
                    End If
                    If Trim(Rs1.Fields("PCRY").Value) <> MfaDlr Then
                        Rs1.Fields("PCRY").Value = MfaDlr
                    End If
                    If Rs1.Fields("PQRAT").Value = 0 Then
                        Rs1.Fields("PQRAT").Value = MfaDlrRate
                        Rs1.Fields("NOWPRC").Value = CDbl(Format(Rs1.Fields("NOWPRC").Value / MfaDlrRate, "####0.####"))
                    End If
                    ' PACK is scaled only when the row's CFTCBM differs from Text61, and CFTCBM is
                    ' set to Text61 at the end of the block, so repeated runs do not scale twice.
                    ' When MeaKind2 is CBM, PACK is multiplied by CftToCbmRate. Otherwise it is
                    ' multiplied by CbmToCftRate only when MeaKind2 is CFT, and any other value
                    ' leaves PACK unchanged.
                    If Trim(MeaKind2) = "CBM" Then
                        If Rs1.Fields("CFTCBM").Value = Trim(Text61.Text) Then
                        Else
                            Rs1.Fields("PACK").Value = CDbl(Format(Rs1.Fields("PACK").Value * CftToCbmRate, "#0.####"))
                            ' MEA is recomputed as PACK per QNTY from the already scaled PACK.
                            ' When QNTY is 0 or less, MEA keeps its old value. Example: PACK 12
                            ' and QNTY 5 give MEA 2.4.
                            If Rs1.Fields("QNTY").Value > 0 Then
                                Rs1.Fields("MEA").Value = CDbl(Format(Rs1.Fields("PACK").Value / Rs1.Fields("QNTY").Value, "#0.####"))
                            End If
                        End If
                    Else
                        If Rs1.Fields("CFTCBM").Value = Trim(Text61.Text) Then
                        Else
                            If Trim(MeaKind2) = "CFT" Then
                                Rs1.Fields("PACK").Value = CDbl(Format(Rs1.Fields("PACK").Value * CbmToCftRate, "#0.####"))
                                If Rs1.Fields("QNTY").Value > 0 Then
                                    Rs1.Fields("MEA").Value = CDbl(Format(Rs1.Fields("PACK").Value / Rs1.Fields("QNTY").Value, "#0.####"))
                                End If
                            End If
                        End If
                    End If
                    ' Written even when no scaling happened, so the row carries the Text61 unit in
                    ' every case.
                    Rs1.Fields("CFTCBM").Value = Trim(Text61.Text)
                End If
                ' Block 1 only aligns the codes and fills zero rates. It sets CFTCBM to Text61
                ' without scaling PACK and does not divide prices. Because the rates become
                ' nonzero here, a later run of block 0, 3 or 4 will not divide these prices
                ' either.
                If OptItem1.Checked = True Then
                    If Trim(Rs1.Fields("CSTDLR").Value) <> MfaDlr Then
                        Rs1.Fields("CSTDLR").Value = MfaDlr
                    End If
                    Rs1.Fields("CFTCBM").Value = Trim(Text61.Text)
                    If Trim(Rs1.Fields("HCRY").Value) <> MfaDlr Then
                        Rs1.Fields("HCRY").Value = MfaDlr
                    End If
                    If Rs1.Fields("HQRAT").Value = 0 Then
                        Rs1.Fields("HQRAT").Value = MfaDlrRate
                    End If
                    If Trim(Rs1.Fields("LCRY").Value) <> MfaDlr Then
                        Rs1.Fields("LCRY").Value = MfaDlr
                    End If
                    If Rs1.Fields("LQRAT").Value = 0 Then
                        Rs1.Fields("LQRAT").Value = MfaDlrRate
                    End If
                    If Trim(Rs1.Fields("PCRY").Value) <> MfaDlr Then
                        Rs1.Fields("PCRY").Value = MfaDlr
                    End If
                    If Rs1.Fields("PQRAT").Value = 0 Then
                        Rs1.Fields("PQRAT").Value = MfaDlrRate
                    End If
                End If
                ' Block 2 fills the codes and zero rates without dividing prices, then applies the
                ' same PACK and MEA scaling as block 0.
                If OptItem2.Checked = True Then
                    If Trim(Rs1.Fields("CSTDLR").Value) <> MfaDlr Then
                        Rs1.Fields("CSTDLR").Value = MfaDlr
                    End If
                    If Trim(Rs1.Fields("HCRY").Value) <> MfaDlr Then
                        Rs1.Fields("HCRY").Value = MfaDlr
                    End If
                    If Rs1.Fields("HQRAT").Value = 0 Then
                        Rs1.Fields("HQRAT").Value = MfaDlrRate
                    End If
                    If Trim(Rs1.Fields("LCRY").Value) <> MfaDlr Then
                        Rs1.Fields("LCRY").Value = MfaDlr
                    End If
                    If Rs1.Fields("LQRAT").Value = 0 Then
                        Rs1.Fields("LQRAT").Value = MfaDlrRate
                    End If
                    If Trim(Rs1.Fields("PCRY").Value) <> MfaDlr Then
                        Rs1.Fields("PCRY").Value = MfaDlr
                    End If
                    If Rs1.Fields("PQRAT").Value = 0 Then
                        Rs1.Fields("PQRAT").Value = MfaDlrRate
                    End If
                    If Trim(MeaKind2) = "CBM" Then
                        If Rs1.Fields("CFTCBM").Value = Trim(Text61.Text) Then
                        Else
                            Rs1.Fields("PACK").Value = CDbl(Format(Rs1.Fields("PACK").Value * CftToCbmRate, "#0.####"))
                            If Rs1.Fields("QNTY").Value > 0 Then
                                Rs1.Fields("MEA").Value = CDbl(Format(Rs1.Fields("PACK").Value / Rs1.Fields("QNTY").Value, "#0.####"))
                            End If
                        End If
                    Else
                        If Rs1.Fields("CFTCBM").Value = Trim(Text61.Text) Then
                        Else
                            If Trim(MeaKind2) = "CFT" Then
                                Rs1.Fields("PACK").Value = CDbl(Format(Rs1.Fields("PACK").Value * CbmToCftRate, "#0.####"))
                                If Rs1.Fields("QNTY").Value > 0 Then
                                    Rs1.Fields("MEA").Value = CDbl(Format(Rs1.Fields("PACK").Value / Rs1.Fields("QNTY").Value, "#0.####"))
                                End If
                            End If
                        End If
                    End If
                    Rs1.Fields("CFTCBM").Value = Trim(Text61.Text)
                End If
                ' Block 3 sets the codes and divides prices for zero rates. It sets CFTCBM to
                ' Text61 without scaling PACK, so a later run of block 0, 2 or 5 with the same
                ' Text61 will not scale this row's PACK.
                If OptItem3.Checked = True Then
                    If Trim(Rs1.Fields("CSTDLR").Value) <> MfaDlr Then
                        Rs1.Fields("CSTDLR").Value = MfaDlr
                    End If
                    Rs1.Fields("CFTCBM").Value = Trim(Text61.Text)
                    If Trim(Rs1.Fields("HCRY").Value) <> MfaDlr Then
                        Rs1.Fields("HCRY").Value = MfaDlr
                    End If
                    If Rs1.Fields("HQRAT").Value = 0 Then
                        Rs1.Fields("HQRAT").Value = MfaDlrRate
                        Rs1.Fields("HIPRC").Value = CDbl(Format(Rs1.Fields("HIPRC").Value / MfaDlrRate, "####0.####"))
                    End If
                    If Trim(Rs1.Fields("LCRY").Value) <> MfaDlr Then
                        Rs1.Fields("LCRY").Value = MfaDlr
                    End If
                    If Rs1.Fields("LQRAT").Value = 0 Then
                        Rs1.Fields("LQRAT").Value = MfaDlrRate
                        Rs1.Fields("BSTPRC").Value = CDbl(Format(Rs1.Fields("BSTPRC").Value / MfaDlrRate, "####0.####"))
                    End If
                    If Trim(Rs1.Fields("PCRY").Value) <> MfaDlr Then
                        Rs1.Fields("PCRY").Value = MfaDlr
                    End If
                    If Rs1.Fields("PQRAT").Value = 0 Then
                        Rs1.Fields("PQRAT").Value = MfaDlrRate
                        Rs1.Fields("NOWPRC").Value = CDbl(Format(Rs1.Fields("NOWPRC").Value / MfaDlrRate, "####0.####"))
                    End If
                End If
                ' Block 4 repeats block 3 step for step.
                If OptItem4.Checked = True Then
                    If Trim(Rs1.Fields("CSTDLR").Value) <> MfaDlr Then
                        Rs1.Fields("CSTDLR").Value = MfaDlr
                    End If
                    Rs1.Fields("CFTCBM").Value = Trim(Text61.Text)
                    If Trim(Rs1.Fields("HCRY").Value) <> MfaDlr Then
                        Rs1.Fields("HCRY").Value = MfaDlr
                    End If
                    If Rs1.Fields("HQRAT").Value = 0 Then
                        Rs1.Fields("HQRAT").Value = MfaDlrRate
                        Rs1.Fields("HIPRC").Value = CDbl(Format(Rs1.Fields("HIPRC").Value / MfaDlrRate, "####0.####"))
                    End If
                    If Trim(Rs1.Fields("LCRY").Value) <> MfaDlr Then
                        Rs1.Fields("LCRY").Value = MfaDlr
                    End If
                    If Rs1.Fields("LQRAT").Value = 0 Then
                        Rs1.Fields("LQRAT").Value = MfaDlrRate
                        Rs1.Fields("BSTPRC").Value = CDbl(Format(Rs1.Fields("BSTPRC").Value / MfaDlrRate, "####0.####"))
                    End If
                    If Trim(Rs1.Fields("PCRY").Value) <> MfaDlr Then
                        Rs1.Fields("PCRY").Value = MfaDlr
                    End If
                    If Rs1.Fields("PQRAT").Value = 0 Then
                        Rs1.Fields("PQRAT").Value = MfaDlrRate
                        Rs1.Fields("NOWPRC").Value = CDbl(Format(Rs1.Fields("NOWPRC").Value / MfaDlrRate, "####0.####"))
                    End If
                End If
                ' Block 5 repeats block 2 step for step: codes, zero rates filled without price
                ' division, then PACK and MEA scaling.
                If OptItem5.Checked = True Then
                    If Trim(Rs1.Fields("CSTDLR").Value) <> MfaDlr Then
                        Rs1.Fields("CSTDLR").Value = MfaDlr
                    End If
                    If Trim(Rs1.Fields("HCRY").Value) <> MfaDlr Then
                        Rs1.Fields("HCRY").Value = MfaDlr
                    End If
                    If Rs1.Fields("HQRAT").Value = 0 Then
                        Rs1.Fields("HQRAT").Value = MfaDlrRate
                    End If
                    If Trim(Rs1.Fields("LCRY").Value) <> MfaDlr Then
                        Rs1.Fields("LCRY").Value = MfaDlr
                    End If
                    If Rs1.Fields("LQRAT").Value = 0 Then
                        Rs1.Fields("LQRAT").Value = MfaDlrRate
                    End If
                    If Trim(Rs1.Fields("PCRY").Value) <> MfaDlr Then
                        Rs1.Fields("PCRY").Value = MfaDlr
                    End If
                    If Rs1.Fields("PQRAT").Value = 0 Then
                        Rs1.Fields("PQRAT").Value = MfaDlrRate
                    End If
                    If Trim(MeaKind2) = "CBM" Then
                        If Rs1.Fields("CFTCBM").Value = Trim(Text61.Text) Then
                        Else
                            Rs1.Fields("PACK").Value = CDbl(Format(Rs1.Fields("PACK").Value * CftToCbmRate, "#0.####"))
                            If Rs1.Fields("QNTY").Value > 0 Then
                                Rs1.Fields("MEA").Value = CDbl(Format(Rs1.Fields("PACK").Value / Rs1.Fields("QNTY").Value, "#0.####"))
                            End If
                        End If
                    Else
                        If Rs1.Fields("CFTCBM").Value = Trim(Text61.Text) Then
                        Else
                            If Trim(MeaKind2) = "CFT" Then
                                Rs1.Fields("PACK").Value = CDbl(Format(Rs1.Fields("PACK").Value * CbmToCftRate, "#0.####"))
                                If Rs1.Fields("QNTY").Value > 0 Then
                                    Rs1.Fields("MEA").Value = CDbl(Format(Rs1.Fields("PACK").Value / Rs1.Fields("QNTY").Value, "#0.####"))
                                End If
                            End If
                        End If
                    End If
                    Rs1.Fields("CFTCBM").Value = Trim(Text61.Text)
                End If
                ' One Update per row commits everything the checked blocks changed before moving
                ' on. The loop ends when MoveNext passes the last record.
                Rs1.Update()
                Rs1.MoveNext()
            End While
            ' Seek on the CODE index positions Rs12 on the first row equal to MFA. EOF after the
            ' seek means no such row exists.
            Rs12.Requery(-1)
            Rs12.Index = "CODE"
            Rs12.Seek(MFA, ADODB.SeekEnum.adSeekFirstEQ)
            If Rs12.EOF = True Then
                ' A new row starts with every field set to an empty string or 0 by type, so no
                ' column is left null. It then takes CODE from MFA, and CSTDLR, CFTCBM and SNME
                ' from Text60, Text61 and Text62.
                Rs12.AddNew()
                For I As Integer = 0 To Rs12.Fields.Count - 1
                    If Rs12.Fields(I).Type = ADODB.DataTypeEnum.adVarWChar Then
                        Rs12.Fields(I).Value = ""
                    Else
                        Rs12.Fields(I).Value = 0
                    End If
                Next
                Rs12.Fields("CODE").Value = MFA
                Rs12.Fields("CSTDLR").Value = Trim(Text60.Text)
                Rs12.Fields("CFTCBM").Value = Trim(Text61.Text)
                Rs12.Fields("SNME").Value = Trim(Text62.Text)
                Rs12.Update()
            Else
                ' For an existing row, nulls are first replaced the same way as in Rs1.
                For I As Integer = 0 To Rs12.Fields.Count - 1
                    If IsDBNull(Rs12.Fields(I).Value) = True Then
                        If Rs12.Fields(I).Type = ADODB.DataTypeEnum.adVarWChar Then
                            Rs12.Fields(I).Value = ""
                        Else
                            Rs12.Fields(I).Value = 0
                        End If
                        Rs12.Update()
                    End If
                Next
                ' SNME is filled from Text62 only when it is blank, so an existing name is kept.
                ' CSTDLR and CFTCBM are always overwritten with the current text box values.
                If Trim(Rs12.Fields("SNME").Value) = "" Then
                    Rs12.Fields("SNME").Value = Trim(Text62.Text)
                End If
                Rs12.Fields("CSTDLR").Value = Trim(Text60.Text)
                Rs12.Fields("CFTCBM").Value = Trim(Text61.Text)
                Rs12.Update()
            End If
        End If
        ' Reached on both paths, including OptItem8, so the wait caption is cleared and FormReNew
        ' runs after any conversion.
        Text = ""
        FormReNew()
    End Sub
End Class
