' Rewrites every record of Rs1 so that its currency fields carry ExpTableStru.MfaDlr and its
' volume unit matches the text in Text61, then stores the same currency, unit and name for
' ExpTableStru.MFA in Rs12. Which fields change depends on which of OptItem0 to OptItem5 is
' checked, and with OptItem8 checked nothing is written. Each Rs1 record first has its null fields
' replaced by an empty string or zero, so the Trim and zero tests that follow work on real values.
' A zero exchange rate, or a CFTCBM value that differs from Text61, marks a record as not yet
' converted. Both are overwritten during the pass, so a second run with the same settings leaves
' prices and volumes alone. FormReNew is called at the end in both branches.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System
Partial Public Class CsFaAllAdAm
    Inherits System.Windows.Forms.Form
    Sub ExchangeMfaDlrMea()
        ' The caption serves as the progress message during the pass and is cleared again before
        ' FormReNew runs.
        Text = "轉換工廠 " & ExpTableStru.MFA & " 的幣別 及 材積 !!!! 請稍待 !!!"
        ' With OptItem8 checked, neither recordset is touched: the caption is cleared and only
        ' FormReNew runs.
        If OptItem8.Checked = True Then
            Text = ""
        Else
            ' Requery reloads Rs1 so the pass sees current data, and the NBR index sets the order
            ' in which records are visited.
            Rs1.Requery()
            Rs1.Index = "NBR"
            ' MoveFirst is skipped on an empty recordset, where BOF and EOF are both true and the
            ' loop body never runs.
            If Not (Rs1.BOF And Rs1.EOF) Then Rs1.MoveFirst()
            Do While Not Rs1.EOF
                For Ib As Integer = 0 To Rs1.Fields.Count - 1
                    ' Null fields are filled before any test below, because Trim and the
                    ' comparisons with zero would otherwise meet DBNull. adVarWChar fields get an
                    ' empty string and every other type gets zero, with Update called right after
                    ' each fill.
                    If IsDBNull(Rs1.Fields.Item(Ib).Value) = True Then
                        If Rs1.Fields.Item(Ib).Type = ADODB.DataTypeEnum.adVarWChar Then
                            Rs1.Fields.Item(Ib).Value = ""
                        Else
                            Rs1.Fields.Item(Ib).Value = 0
                        End If
                        Rs1.Update()
                    End If
                Next

                ' OptItem0 does the full conversion: currency codes, rates with price division,
                ' and volume units.
                If OptItem0.Checked = True Then
                    ' Codes are compared after trimming and written only when they differ, so
                    ' fields already holding MfaDlr are not reassigned.
                    If Trim(Rs1.Fields.Item("CSTDLR").Value) <> ExpTableStru.MfaDlr Then Rs1.Fields.Item("CSTDLR").Value = ExpTableStru.MfaDlr
                    If Trim(Rs1.Fields.Item("HCRY").Value) <> ExpTableStru.MfaDlr Then Rs1.Fields.Item("HCRY").Value = ExpTableStru.MfaDlr
                    ' A zero rate marks prices as not yet converted. The rate is set first, then
                    ' the price is divided by MfaDlrRate and rounded to four decimals through
                    ' Format. For example, HIPRC 300 with a rate of 30 becomes 10, and 100 with a
                    ' rate of 3 becomes 33.3333. Once HQRAT is nonzero, the division is not
                    ' repeated on a later run.
                    If Rs1.Fields.Item("HQRAT").Value = 0 Then
                        Rs1.Fields.Item("HQRAT").Value = ExpTableStru.MfaDlrRate
                        Rs1.Fields.Item("HIPRC").Value = CDbl(Format(Rs1.Fields.Item("HIPRC").Value / ExpTableStru.MfaDlrRate, "####0.####"))
                    End If
                    If Trim(Rs1.Fields.Item("LCRY").Value) <> ExpTableStru.MfaDlr Then Rs1.Fields.Item("LCRY").Value = ExpTableStru.MfaDlr
                    ' Same rule as for HQRAT, applied to the LQRAT rate and the BSTPRC price.
                    If Rs1.Fields.Item("LQRAT").Value = 0 Then
                        Rs1.Fields.Item("LQRAT").Value = ExpTableStru.MfaDlrRate
                        Rs1.Fields.Item("BSTPRC").Value = CDbl(Format(Rs1.Fields.Item("BSTPRC").Value / ExpTableStru.MfaDlrRate, "####0.####"))
                    End If
                    If Trim(Rs1.Fields.Item("PCRY").Value) <> ExpTableStru.MfaDlr Then Rs1.Fields.Item("PCRY").Value = ExpTableStru.MfaDlr
                    ' Same rule again, applied to PQRAT and NOWPRC.
                    If Rs1.Fields.Item("PQRAT").Value = 0 Then
                        Rs1.Fields.Item("PQRAT").Value = ExpTableStru.MfaDlrRate
                        Rs1.Fields.Item("NOWPRC").Value = CDbl(Format(Rs1.Fields.Item("NOWPRC").Value / ExpTableStru.MfaDlrRate, "####0.####"))
                    End If

                    ' PACK is converted only when the record's stored CFTCBM differs from Text61,
                    ' and MeaKind2 sets the direction. CBM multiplies by CftToCbmRate, CFT
                    ' multiplies by CbmToCftRate, and any other MeaKind2 value converts nothing.
                    ' MEA is then recomputed as PACK per QNTY; for example, PACK 2.5 over QNTY 4
                    ' gives 0.625. A QNTY of zero or less leaves MEA as it was and avoids a
                    ' division by zero.
                    If Trim(MeaKind2) = "CBM" Then
                        If Rs1.Fields.Item("CFTCBM").Value = Trim(Text61.Text) Then
                        Else
                            Rs1.Fields.Item("PACK").Value = CDbl(Format(Rs1.Fields.Item("PACK").Value * ExpTableStru.CftToCbmRate, "#0.####"))
                            If Rs1.Fields.Item("QNTY").Value > 0 Then Rs1.Fields.Item("MEA").Value = CDbl(Format(Rs1.Fields.Item("PACK").Value / Rs1.Fields.Item("QNTY").Value, "#0.####"))
                        End If
                    Else
                        If Rs1.Fields.Item("CFTCBM").Value = Trim(Text61.Text) Then
                        Else
                            If Trim(MeaKind2) = "CFT" Then
                                Rs1.Fields.Item("PACK").Value = CDbl(Format(Rs1.Fields.Item("PACK").Value * ExpTableStru.CbmToCftRate, "#0.####"))
                                If Rs1.Fields.Item("QNTY").Value > 0 Then Rs1.Fields.Item("MEA").Value = CDbl(Format(Rs1.Fields.Item("PACK").Value / Rs1.Fields.Item("QNTY").Value, "#0.####"))
                            End If
                        End If
                    End If
                    ' Stamping CFTCBM after the conversion is what stops the same PACK from being
                    ' converted twice on a rerun with the same Text61.
                    Rs1.Fields.Item("CFTCBM").Value = Trim(Text61.Text)
                End If

                ' OptItem1 sets the currency codes and fills zero rates but divides no prices. It
                ' stamps CFTCBM without converting PACK or MEA.
                If OptItem1.Checked = True Then
                    If Trim(Rs1.Fields.Item("CSTDLR").Value) <> ExpTableStru.MfaDlr Then Rs1.Fields.Item("CSTDLR").Value = ExpTableStru.MfaDlr
                    Rs1.Fields.Item("CFTCBM").Value = Trim(Text61.Text)
                    If Trim(Rs1.Fields.Item("HCRY").Value) <> ExpTableStru.MfaDlr Then Rs1.Fields.Item("HCRY").Value = ExpTableStru.MfaDlr
                    If Rs1.Fields.Item("HQRAT").Value = 0 Then Rs1.Fields.Item("HQRAT").Value = ExpTableStru.MfaDlrRate
                    If Trim(Rs1.Fields.Item("LCRY").Value) <> ExpTableStru.MfaDlr Then Rs1.Fields.Item("LCRY").Value = ExpTableStru.MfaDlr
                    If Rs1.Fields.Item("LQRAT").Value = 0 Then Rs1.Fields.Item("LQRAT").Value = ExpTableStru.MfaDlrRate
                    If Trim(Rs1.Fields.Item("PCRY").Value) <> ExpTableStru.MfaDlr Then Rs1.Fields.Item("PCRY").Value = ExpTableStru.MfaDlr
                    If Rs1.Fields.Item("PQRAT").Value = 0 Then Rs1.Fields.Item("PQRAT").Value = ExpTableStru.MfaDlrRate
                End If

                ' OptItem2 fills codes and zero rates without dividing prices, then converts
                ' volumes the same way as OptItem0.
                If OptItem2.Checked = True Then
                    If Trim(Rs1.Fields.Item("CSTDLR").Value) <> ExpTableStru.MfaDlr Then Rs1.Fields.Item("CSTDLR").Value = ExpTableStru.MfaDlr
                    If Trim(Rs1.Fields.Item("HCRY").Value) <> ExpTableStru.MfaDlr Then Rs1.Fields.Item("HCRY").Value = ExpTableStru.MfaDlr
                    If Rs1.Fields.Item("HQRAT").Value = 0 Then Rs1.Fields.Item("HQRAT").Value = ExpTableStru.MfaDlrRate
                    If Trim(Rs1.Fields.Item("LCRY").Value) <> ExpTableStru.MfaDlr Then Rs1.Fields.Item("LCRY").Value = ExpTableStru.MfaDlr
                    If Rs1.Fields.Item("LQRAT").Value = 0 Then Rs1.Fields.Item("LQRAT").Value = ExpTableStru.MfaDlrRate
                    If Trim(Rs1.Fields.Item("PCRY").Value) <> ExpTableStru.MfaDlr Then Rs1.Fields.Item("PCRY").Value = ExpTableStru.MfaDlr
                    If Rs1.Fields.Item("PQRAT").Value = 0 Then Rs1.Fields.Item("PQRAT").Value = ExpTableStru.MfaDlrRate

                    ' Identical to the volume conversion under OptItem0, including the QNTY guard.
                    If Trim(MeaKind2) = "CBM" Then
                        If Rs1.Fields.Item("CFTCBM").Value = Trim(Text61.Text) Then
                        Else
                            Rs1.Fields.Item("PACK").Value = CDbl(Format(Rs1.Fields.Item("PACK").Value * ExpTableStru.CftToCbmRate, "#0.####"))
                            If Rs1.Fields.Item("QNTY").Value > 0 Then Rs1.Fields.Item("MEA").Value = CDbl(Format(Rs1.Fields.Item("PACK").Value / Rs1.Fields.Item("QNTY").Value, "#0.####"))
                        End If
                    Else
                        If Rs1.Fields.Item("CFTCBM").Value = Trim(Text61.Text) Then
                        Else
                            If Trim(MeaKind2) = "CFT" Then
                                Rs1.Fields.Item("PACK").Value = CDbl(Format(Rs1.Fields.Item("PACK").Value * ExpTableStru.CbmToCftRate, "#0.####"))
                                If Rs1.Fields.Item("QNTY").Value > 0 Then Rs1.Fields.Item("MEA").Value = CDbl(Format(Rs1.Fields.Item("PACK").Value / Rs1.Fields.Item("QNTY").Value, "#0.####"))
                            End If
                        End If
                    End If
                    ' CFTCBM is stamped after the conversion, as under OptItem0.
                    Rs1.Fields.Item("CFTCBM").Value = Trim(Text61.Text)
                End If

                ' OptItem3 converts currency and prices like OptItem0 but only stamps CFTCBM,
                ' leaving PACK and MEA unconverted.
                If OptItem3.Checked = True Then
                    If Trim(Rs1.Fields.Item("CSTDLR").Value) <> ExpTableStru.MfaDlr Then Rs1.Fields.Item("CSTDLR").Value = ExpTableStru.MfaDlr
                    Rs1.Fields.Item("CFTCBM").Value = Trim(Text61.Text)
                    If Trim(Rs1.Fields.Item("HCRY").Value) <> ExpTableStru.MfaDlr Then Rs1.Fields.Item("HCRY").Value = ExpTableStru.MfaDlr
                    If Rs1.Fields.Item("HQRAT").Value = 0 Then
                        Rs1.Fields.Item("HQRAT").Value = ExpTableStru.MfaDlrRate
                        Rs1.Fields.Item("HIPRC").Value = CDbl(Format(Rs1.Fields.Item("HIPRC").Value / ExpTableStru.MfaDlrRate, "####0.####"))
                    End If
                    If Trim(Rs1.Fields.Item("LCRY").Value) <> ExpTableStru.MfaDlr Then Rs1.Fields.Item("LCRY").Value = ExpTableStru.MfaDlr
                    If Rs1.Fields.Item("LQRAT").Value = 0 Then
                        Rs1.Fields.Item("LQRAT").Value = ExpTableStru.MfaDlrRate
                        Rs1.Fields.Item("BSTPRC").Value = CDbl(Format(Rs1.Fields.Item("BSTPRC").Value / ExpTableStru.MfaDlrRate, "####0.####"))
                    End If
                    If Trim(Rs1.Fields.Item("PCRY").Value) <> ExpTableStru.MfaDlr Then Rs1.Fields.Item("PCRY").Value = ExpTableStru.MfaDlr
                    If Rs1.Fields.Item("PQRAT").Value = 0 Then
                        Rs1.Fields.Item("PQRAT").Value = ExpTableStru.MfaDlrRate
                        Rs1.Fields.Item("NOWPRC").Value = CDbl(Format(Rs1.Fields.Item("NOWPRC").Value / ExpTableStru.MfaDlrRate, "####0.####"))
                    End If
                End If

                ' OptItem4 carries out the same steps as OptItem3.
                If OptItem4.Checked = True Then
                    If Trim(Rs1.Fields.Item("CSTDLR").Value) <> ExpTableStru.MfaDlr Then Rs1.Fields.Item("CSTDLR").Value = ExpTableStru.MfaDlr
                    Rs1.Fields.Item("CFTCBM").Value = Trim(Text61.Text)
                    If Trim(Rs1.Fields.Item("HCRY").Value) <> ExpTableStru.MfaDlr Then Rs1.Fields.Item("HCRY").Value = ExpTableStru.MfaDlr
                    If Rs1.Fields.Item("HQRAT").Value = 0 Then
                        Rs1.Fields.Item("HQRAT").Value = ExpTableStru.MfaDlrRate
                        Rs1.Fields.Item("HIPRC").Value = CDbl(Format(Rs1.Fields.Item("HIPRC").Value / ExpTableStru.MfaDlrRate, "####0.####"))
                    End If
                    If Trim(Rs1.Fields.Item("LCRY").Value) <> ExpTableStru.MfaDlr Then Rs1.Fields.Item("LCRY").Value = ExpTableStru.MfaDlr
                    If Rs1.Fields.Item("LQRAT").Value = 0 Then
                        Rs1.Fields.Item("LQRAT").Value = ExpTableStru.MfaDlrRate
                        Rs1.Fields.Item("BSTPRC").Value = CDbl(Format(Rs1.Fields.Item("BSTPRC").Value / ExpTableStru.MfaDlrRate, "####0.####"))
                    End If
                    If Trim(Rs1.Fields.Item("PCRY").Value) <> ExpTableStru.MfaDlr Then Rs1.Fields.Item("PCRY").Value = ExpTableStru.MfaDlr
                    If Rs1.Fields.Item("PQRAT").Value = 0 Then
                        Rs1.Fields.Item("PQRAT").Value = ExpTableStru.MfaDlrRate
                        Rs1.Fields.Item("NOWPRC").Value = CDbl(Format(Rs1.Fields.Item("NOWPRC").Value / ExpTableStru.MfaDlrRate, "####0.####"))
                    End If
                End If

                ' OptItem5 carries out the same steps as OptItem2.
                If OptItem5.Checked = True Then
                    If Trim(Rs1.Fields.Item("CSTDLR").Value) <> ExpTableStru.MfaDlr Then Rs1.Fields.Item("CSTDLR").Value = ExpTableStru.MfaDlr
                    If Trim(Rs1.Fields.Item("HCRY").Value) <> ExpTableStru.MfaDlr Then Rs1.Fields.Item("HCRY").Value = ExpTableStru.MfaDlr
                    If Rs1.Fields.Item("HQRAT").Value = 0 Then Rs1.Fields.Item("HQRAT").Value = ExpTableStru.MfaDlrRate
                    If Trim(Rs1.Fields.Item("LCRY").Value) <> ExpTableStru.MfaDlr Then Rs1.Fields.Item("LCRY").Value = ExpTableStru.MfaDlr
                    If Rs1.Fields.Item("LQRAT").Value = 0 Then Rs1.Fields.Item("LQRAT").Value = ExpTableStru.MfaDlrRate
                    If Trim(Rs1.Fields.Item("PCRY").Value) <> ExpTableStru.MfaDlr Then Rs1.Fields.Item("PCRY").Value = ExpTableStru.MfaDlr
                    If Rs1.Fields.Item("PQRAT").Value = 0 Then Rs1.Fields.Item("PQRAT").Value = ExpTableStru.MfaDlrRate

                    If Trim(MeaKind2) = "CBM" Then
                        If Rs1.Fields.Item("CFTCBM").Value = Trim(Text61.Text) Then
                        Else
                            Rs1.Fields.Item("PACK").Value = CDbl(Format(Rs1.Fields.Item("PACK").Value * ExpTableStru.CftToCbmRate, "#0.####"))
                            If Rs1.Fields.Item("QNTY").Value > 0 Then Rs1.Fields.Item("MEA").Value = CDbl(Format(Rs1.Fields.Item("PACK").Value / Rs1.Fields.Item("QNTY").Value, "#0.####"))
                        End If
                    Else
                        If Rs1.Fields.Item("CFTCBM").Value = Trim(Text61.Text) Then
                        Else
                            If Trim(MeaKind2) = "CFT" Then
                                Rs1.Fields.Item("PACK").Value = CDbl(Format(Rs1.Fields.Item("PACK").Value * ExpTableStru.CbmToCftRate, "#0.####"))
                                If Rs1.Fields.Item("QNTY").Value > 0 Then Rs1.Fields.Item("MEA").Value = CDbl(Format(Rs1.Fields.Item("PACK").Value / Rs1.Fields.Item("QNTY").Value, "#0.####"))
                            End If
                        End If
                    End If
                    Rs1.Fields.Item("CFTCBM").Value = Trim(Text61.Text)
                End If

                ' One Update per record saves all changes from the checked options before moving
                ' on. If several options are checked, their blocks run in order on the same
                ' record, and a zero rate is filled by the first block that reaches it.
                Rs1.Update()
                Rs1.MoveNext()
            Loop

            ' Rs12 holds a row per CODE. Seek with adSeekFirstEQ on the CODE index looks for the
            ' row of ExpTableStru.MFA, and EOF after the seek means no such row exists.
            Rs12.Requery()
            Rs12.Index = "CODE"
            Rs12.Seek(ExpTableStru.MFA, ADODB.SeekEnum.adSeekFirstEQ)
            If Rs12.EOF = True Then
                ' A new row has every field set to an empty string or zero first, so none is left
                ' null. CODE then comes from ExpTableStru.MFA, and CSTDLR, CFTCBM and SNME come
                ' from the Text60, Text61 and Text62 boxes.
                Rs12.AddNew()
                For Ix As Integer = 0 To Rs12.Fields.Count - 1
                    If Rs12.Fields.Item(Ix).Type = ADODB.DataTypeEnum.adVarWChar Then
                        Rs12.Fields.Item(Ix).Value = ""
                    Else
                        Rs12.Fields.Item(Ix).Value = 0
                    End If
                Next
                Rs12.Fields.Item("CODE").Value = ExpTableStru.MFA
                Rs12.Fields.Item("CSTDLR").Value = Trim(Text60.Text)
                Rs12.Fields.Item("CFTCBM").Value = Trim(Text61.Text)
                Rs12.Fields.Item("SNME").Value = Trim(Text62.Text)
                Rs12.Update()
            Else
                ' An existing row gets the same null filling as the Rs1 records.
                For Ix As Integer = 0 To Rs12.Fields.Count - 1
                    If IsDBNull(Rs12.Fields.Item(Ix).Value) = True Then
                        If Rs12.Fields.Item(Ix).Type = ADODB.DataTypeEnum.adVarWChar Then
                            Rs12.Fields.Item(Ix).Value = ""
                        Else
                            Rs12.Fields.Item(Ix).Value = 0
                        End If
                        Rs12.Update()
                    End If
                Next
                ' SNME is filled only when blank, so an existing name is kept, while CSTDLR and
                ' CFTCBM are always overwritten with Text60 and Text61.
                If Trim(Rs12.Fields.Item("SNME").Value) = "" Then Rs12.Fields.Item("SNME").Value = Trim(Text62.Text)
                Rs12.Fields.Item("CSTDLR").Value = Trim(Text60.Text)
                Rs12.Fields.Item("CFTCBM").Value = Trim(Text61.Text)
                Rs12.Update()
            End If
        End If

        ' Reached from both branches: the wait caption is cleared and FormReNew runs whether or
        ' not any records were changed.
        Text = ""
        FormReNew()
    End Sub
End Class
