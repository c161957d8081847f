' Copies the item form's text boxes into the current row of Rs1: currencies, quantities, weights,
' measurements and prices. Non-numeric quantity and weight text becomes 0, while price and date
' fields are left as stored when their box does not parse. The row is saved, then rates for the
' three currency codes are looked up in Rs100 and dimensions are added before a second save. The
' same field copy then runs again, and the price history fields are set either from
' ExpModule1.Text1 when CaseType is "HKS" or by comparing MC with the stored best, high and
' current prices.
Imports System.Xml ' Namespace for XML in .NET Framework
Imports System.Math
Imports ADODB
Imports JRO
Partial Public Class ExpCsFaListNew
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Works on whatever record Rs1 is positioned on, and that record must accept field assignments
    ''' and Update.
    ''' </summary>
    Public Sub MOREDELET()
        Rs1.Fields("PCRY").Value = Text125.Text
        Rs1.Fields("LCRY").Value = Text131.Text
        If IsNumeric(Text118.Text) Then
            ' MC holds the entered price for the comparisons at the end of the method, and
            ' non-numeric text makes it 0.
            MC = CDbl(Text118.Text)
        Else
            MC = 0
        End If
        If IsNumeric(Text119.Text) Then
            Rs1.Fields("QNTY").Value = CDbl(Text119.Text)
        Else
            Rs1.Fields("QNTY").Value = 0
        End If
        If IsNumeric(Text120.Text) Then
            Rs1.Fields("PACK").Value = CDbl(Text120.Text)
        Else
            Rs1.Fields("PACK").Value = 0
        End If
        If IsNumeric(Text121.Text) Then
            Rs1.Fields("NW").Value = CDbl(Text121.Text)
        Else
            Rs1.Fields("NW").Value = 0
        End If
        If IsNumeric(Text122.Text) Then
            Rs1.Fields("GW").Value = CDbl(Text122.Text)
        Else
            Rs1.Fields("GW").Value = 0
        End If
        Rs1.Fields("SASONBR").Value = Text133.Text
        Rs1.Fields("CSTDLR").Value = Text134.Text
        Rs1.Fields("CFTCBM").Value = Text135.Text
        Rs1.Fields("QUP").Value = 0
        Rs1.Fields("QQRAT").Value = 0
        Rs1.Fields("QCRY").Value = ""
        Rs1.Fields("QPRC").Value = 0
        Rs1.Fields("QDTE").Value = 0
        ' MEA is the pack-per-quantity ratio rounded to 4 places when both values are positive.
        ' For example, quantity "200" and pack "50" give Round(50 / 200, 4) = 0.25. Otherwise the
        ' typed value in Text123 is used, or 0. The > 0 tests compare text with a number, so the
        ' strings are converted to numbers at run time.
        If IsNumeric(Text119.Text) And IsNumeric(Text120.Text) Then
            If Text119.Text > 0 And Text120.Text > 0 Then
                Rs1.Fields("MEA").Value = Math.Round(Text120.Text / Text119.Text, 4)
            Else
                If IsNumeric(Text123.Text) Then
                    Rs1.Fields("MEA").Value = CDbl(Text123.Text)
                Else
                    Rs1.Fields("MEA").Value = 0
                End If
            End If
        Else
            If IsNumeric(Text123.Text) Then
                Rs1.Fields("MEA").Value = CDbl(Text123.Text)
            Else
                Rs1.Fields("MEA").Value = 0
            End If
        End If
        Rs1.Fields("FCTY").Value = Trim(Text124.Text)
        ' Unlike quantity and weight, these price and date fields keep their stored values when
        ' the box is not numeric or not a date.
        If IsNumeric(Text118.Text) Then
            Rs1.Fields("NOWPRC").Value = CDbl(Text118.Text)
        End If
        If IsDate(Text126.Text) Then
            Rs1.Fields("PDTE").Value = Text126.Text
        End If
        If IsNumeric(Text127.Text) Then
            Rs1.Fields("HIPRC").Value = CDbl(Text127.Text)
        End If
        If IsDate(Text129.Text) Then
            Rs1.Fields("HDTE").Value = Text129.Text
        End If
        If IsNumeric(Text130.Text) Then
            Rs1.Fields("BSTPRC").Value = CDbl(Text130.Text)
        End If
        If IsDate(Text132.Text) Then
            Rs1.Fields("LDTE").Value = Text132.Text
        End If
        ' Saving here commits the copied values before the currency rates are filled in.
        Rs1.Update()
        '-----add 13-11-26
        If Trim(Rs1.Fields("HCRY").Value) <> "" Then
            ' Requery reloads the rate table, and Seek then looks the code up on Rs100's current
            ' index. EOF after Seek means no match.
            Rs100.Requery()
            Rs100.Seek(Rs1.Fields("HCRY").Value)
            If Rs100.EOF = False Then
                Rs1.Fields("HQRAT").Value = Rs100.Fields("RATE").Value
            Else
                Rs1.Fields("HQRAT").Value = 1
            End If
        End If

        ' The same lookup is done for LCRY and PCRY, which were just copied from Text131 and
        ' Text125.
        If Trim(Rs1.Fields("LCRY").Value) <> "" Then
            Rs100.Requery()
            Rs100.Seek(Rs1.Fields("LCRY").Value)
            If Rs100.EOF = False Then
                Rs1.Fields("LQRAT").Value = Rs100.Fields("RATE").Value
            Else
                Rs1.Fields("LQRAT").Value = 1
            End If
        End If
        If Trim(Rs1.Fields("PCRY").Value) <> "" Then
            Rs100.Requery()
            Rs100.Seek(Rs1.Fields("PCRY").Value)
            If Rs100.EOF = False Then
                Rs1.Fields("PQRAT").Value = Rs100.Fields("RATE").Value
            Else
                Rs1.Fields("PQRAT").Value = 1
            End If
        End If
        ' Dimensions are written only when numeric, while CMINCH is copied as raw text.
        If IsNumeric(Text70.Text) Then
            Rs1.Fields("LENGTH").Value = CDbl(Text70.Text)
        End If
        If IsNumeric(Text71.Text) Then
            Rs1.Fields("WIDTH").Value = CDbl(Text71.Text)
        End If
        If IsNumeric(Text72.Text) Then
            Rs1.Fields("HEIGHT").Value = CDbl(Text72.Text)
        End If
        Rs1.Fields("CMINCH").Value = Text73.Text
        ' The second save stores the rates and dimensions.
        Rs1.Update()
        '------
        Rs1.Fields("PCRY").Value = Text125.Text
        Rs1.Fields("LCRY").Value = Text131.Text
        If IsNumeric(Text118.Text) Then
            MC = CDbl(Text118.Text)
        Else
            MC = 0
        End If
        If IsNumeric(Text119.Text) Then
            Rs1.Fields("QNTY").Value = CDbl(Text119.Text)
        Else
            Rs1.Fields("QNTY").Value = 0
        End If
        If IsNumeric(Text120.Text) Then
            Rs1.Fields("PACK").Value = CDbl(Text120.Text)
        Else
            Rs1.Fields("PACK").Value = 0
        End If
        If IsNumeric(Text121.Text) Then
            Rs1.Fields("NW").Value = CDbl(Text121.Text)
        Else
            Rs1.Fields("NW").Value = 0
        End If
        If IsNumeric(Text122.Text) Then
            Rs1.Fields("GW").Value = CDbl(Text122.Text)
        Else
            Rs1.Fields("GW").Value = 0
        End If
        Rs1.Fields("SASONBR").Value = Text133.Text
        Rs1.Fields("CSTDLR").Value = Text134.Text
        Rs1.Fields("CFTCBM").Value = Text135.Text
        Rs1.Fields("QUP").Value = 0
        Rs1.Fields("QQRAT").Value = 0
        Rs1.Fields("QCRY").Value = ""
        Rs1.Fields("QPRC").Value = 0
        Rs1.Fields("QDTE").Value = 0
        If IsNumeric(Text119.Text) And IsNumeric(Text120.Text) Then
            If Text119.Text > 0 And Text120.Text > 0 Then
                Rs1.Fields("MEA").Value = Math.Round(Text120.Text / Text119.Text, 4)
            Else
                If IsNumeric(Text123.Text) Then
                    Rs1.Fields("MEA").Value = CDbl(Text123.Text)
                Else
                    Rs1.Fields("MEA").Value = 0
                End If
            End If
        Else
            If IsNumeric(Text123.Text) Then
                Rs1.Fields("MEA").Value = CDbl(Text123.Text)
            Else
                Rs1.Fields("MEA").Value = 0
            End If
        End If
        Rs1.Fields("FCTY").Value = Trim(Text124.Text)
        ' For "HKS" the price and date fields come from ExpModule1.Text1 elements 18 and 25 to 29
        ' instead of this form's boxes, each written only when it parses as a number or date.
        If CaseType = "HKS" Then
            If IsNumeric(ExpModule1.Text1(18).Text) Then
                Rs1.Fields("NOWPRC").Value = CDbl(ExpModule1.Text1(18).Text)
            End If
            If IsDate(ExpModule1.Text1(25).Text) Then
                Rs1.Fields("PDTE").Value = ExpModule1.Text1(25).Text
            End If
            If IsNumeric(ExpModule1.Text1(26).Text) Then
                Rs1.Fields("HIPRC").Value = CDbl(ExpModule1.Text1(26).Text)
            End If
            If IsDate(ExpModule1.Text1(27).Text) Then
                Rs1.Fields("HDTE").Value = ExpModule1.Text1(27).Text
            End If
            If IsNumeric(ExpModule1.Text1(28).Text) Then
                Rs1.Fields("BSTPRC").Value = CDbl(ExpModule1.Text1(28).Text)
            End If
            If IsDate(ExpModule1.Text1(29).Text) Then
                Rs1.Fields("LDTE").Value = ExpModule1.Text1(29).Text
            End If
        Else
            ' Otherwise the stored prices act as a history driven by MC. Empty or zero prices are
            ' seeded with MC and today's date, the best price is only lowered by a nonzero MC, the
            ' high price only rises, and the current price follows any nonzero MC. For example,
            ' best 12, high 15, current 14 and MC 10 give best 10 and current 10 with today's
            ' dates, while high stays 15.
            If IsDBNull(Rs1.Fields("BSTPRC").Value) OrElse Rs1.Fields("BSTPRC").Value = 0 Then
                Rs1.Fields("BSTPRC").Value = MC
                Rs1.Fields("LDTE").Value = Today()
            End If
            If IsDBNull(Rs1.Fields("HIPRC").Value) OrElse Rs1.Fields("HIPRC").Value = 0 Then
                Rs1.Fields("HIPRC").Value = MC
                Rs1.Fields("HDTE").Value = Today()
            End If
            If IsDBNull(Rs1.Fields("NOWPRC").Value) OrElse Rs1.Fields("NOWPRC").Value = 0 Then
                Rs1.Fields("NOWPRC").Value = MC
                Rs1.Fields("PDTE").Value = Today()
            End If
            If MC <> 0 And Rs1.Fields("BSTPRC").Value > MC Then
                Rs1.Fields("BSTPRC").Value = MC
                Rs1.Fields("LDTE").Value = Today()
            End If
            If Rs1.Fields("HIPRC").Value < MC Then
                Rs1.Fields("HIPRC").Value = MC
                Rs1.Fields("HDTE").Value = Today()
            End If
            ' A zero MC never overwrites a nonzero current price, so a blank or non-numeric price
            ' box keeps the last price and its date.
            If MC <> 0 Then
                If Rs1.Fields("NOWPRC").Value <> MC Then
                    Rs1.Fields("NOWPRC").Value = MC
                    Rs1.Fields("PDTE").Value = Today()
                End If
            End If
        End If

    End Sub

End Class
