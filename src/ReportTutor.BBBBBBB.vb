' Computes the unit prices on Rs1's current record from the form's text boxes and the rates held
' in ExpTableStru. When a markup applies, a cost from Text113 is converted by MRATE, and by MQRAT
' for the second price. It is then marked up by MPFT percent and, depending on MCAC, loaded with
' freight (MFRT times Text115) and MINS, rounded to the decimals MDCI selects, and written to UP
' and QUP. Otherwise the price in Text111 is used as given, and for RT cases USD is set to "*"
' rather than "". CaseType, Para, Para2 and ExpTableStru must be filled, and Rs1 positioned,
' before BBBBBBB runs.
Partial Public Class ReportTutor
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' There are three paths. RT cases with Para QTAD or ODAD, Para2 AD, or no usable Text111
    ''' recompute whenever a markup exists. Other RT cases recompute only if MPFT differs from OPFT.
    ''' Non-RT cases recompute whenever MPFT and Text113 are nonzero.
    ''' </summary>
    Public Sub BBBBBBB()
        If CaseType = "RT" Then

            ' Or and OrElse share one precedence level and are evaluated left to right, so
            ' CDbl(Text111.Text) runs only when every earlier test is False. By then IsNumeric has
            ' already passed, so a blank or non-numeric Text111 enters this branch without the
            ' conversion being attempted.
            If Para = "QTAD" Or Para = "ODAD" Or Para2 = "AD" Or Not IsNumeric(Text111.Text) OrElse CDbl(Text111.Text) = 0 Then

                ' (MPFT <> 0 And IsNumeric) is evaluated first, and AndAlso then skips CDbl when
                ' Text113 is not numeric. A zero markup or an unusable cost drops to the branch
                ' that takes Text111 as the price.
                If ExpTableStru.MPFT <> 0 And IsNumeric(Text113.Text) AndAlso CDbl(Text113.Text) <> 0 Then
                    ' An empty USD marks a computed price. The alternative branches write "*"
                    ' instead.
                    Rs1("USD").Value = ""

                    If ExpTableStru.MCAC = "1" Then

                        ' For example, Text113 100, MRATE 6.5 and MPFT 20 give 100 / 6.5 * 1.2 =
                        ' 18.4615…, which is stored as 18.46 when MDCI is "2". Because the two
                        ' prices differ only by divisor, MUP / MQUP equals MQRAT / MRATE, the same
                        ' ratio the Text111 branch applies.
                        ExpTableStru.MUP = Text113.Text / ExpTableStru.MRATE * (1 + ExpTableStru.MPFT / 100)
                        ExpTableStru.MQUP = Text113.Text / ExpTableStru.MQRAT * (1 + ExpTableStru.MPFT / 100)

                    ElseIf ExpTableStru.MCAC = "2" Then

                        ' The markup applies to the converted cost only, freight is added after
                        ' it, and the sum is scaled by 1 + MINS. MINS is used as a fraction while
                        ' MPFT is a percent. Example: cost 100, MRATE 5, MPFT 10, MFRT 0.5,
                        ' Text115 2, MINS 0.01 gives (22 + 1) * 1.01 = 23.23.
                        ExpTableStru.MUP = (Text113.Text / ExpTableStru.MRATE * (1 + ExpTableStru.MPFT / 100) _
                                           + ExpTableStru.MFRT * Text115.Text) _
                                           * (1 + ExpTableStru.MINS)
                        ExpTableStru.MQUP = (Text113.Text / ExpTableStru.MQRAT * (1 + ExpTableStru.MPFT / 100) _
                                            + ExpTableStru.MFRT * Text115.Text) _
                                            * (1 + ExpTableStru.MINS)

                    ElseIf ExpTableStru.MCAC = "3" Then

                        ' Here freight is added before the markup, and MPFT and MINS are summed
                        ' into a single factor. The same inputs give (20 + 1) * 1.11 = 23.31.
                        ExpTableStru.MUP = (Text113.Text / ExpTableStru.MRATE + ExpTableStru.MFRT * Text115.Text) _
                                           * (1 + ExpTableStru.MPFT / 100 + ExpTableStru.MINS)
                        ExpTableStru.MQUP = (Text113.Text / ExpTableStru.MQRAT + ExpTableStru.MFRT * Text115.Text) _
                                           * (1 + ExpTableStru.MPFT / 100 + ExpTableStru.MINS)

                    Else

                        ' Any other MCAC, including empty, divides so that the markup and MINS
                        ' become shares of the final price. The same inputs give 21 / 0.89 =
                        ' 23.5955…, stored as 23.60 at MDCI "2". The result only makes sense while
                        ' MPFT / 100 + MINS stays below 1, because otherwise the divisor is zero
                        ' or negative.
                        ExpTableStru.MUP = _
                           (Text113.Text / ExpTableStru.MRATE + ExpTableStru.MFRT * Text115.Text) _
                           / (1 - ExpTableStru.MPFT / 100 - ExpTableStru.MINS)
                        ExpTableStru.MQUP = _
                           (Text113.Text / ExpTableStru.MQRAT + ExpTableStru.MFRT * Text115.Text) _
                           / (1 - ExpTableStru.MPFT / 100 - ExpTableStru.MINS)

                    End If

                    ' MDCI gives the decimals: 0, 1, 2 or 4. Any other value gives 3. "####0"
                    ' rounds to a whole number.
                    If ExpTableStru.MDCI = "2" Then

                        ' Rounding works by formatting to a fixed number of decimals and
                        ' converting the text back to Double. The trailing 0 before the point
                        ' keeps a leading digit, so 0.456 becomes "0.46" and then 0.46.
                        Rs1("UP").Value = CDbl(Format(CDbl(ExpTableStru.MUP), "####0.00"))
                        Rs1("QUP").Value = CDbl(Format(CDbl(ExpTableStru.MQUP), "####0.00"))
                        ' For ODAD and ODAM only, the three extra price fields receive the rounded
                        ' QUP. For every other Para they keep whatever the record already held.
                        If Para = "ODAD" Or Para = "ODAM" Then

                            Rs1("UPINV").Value = CDbl(Format(CDbl(ExpTableStru.MQUP), "####0.00"))
                            Rs1("UPCBC").Value = CDbl(Format(CDbl(ExpTableStru.MQUP), "####0.00"))
                            Rs1("UPUDR").Value = CDbl(Format(CDbl(ExpTableStru.MQUP), "####0.00"))

                        End If

                    ElseIf ExpTableStru.MDCI = "4" Then

                        Rs1("UP").Value = CDbl(Format(CDbl(ExpTableStru.MUP), "####0.0000"))
                        Rs1("QUP").Value = CDbl(Format(CDbl(ExpTableStru.MQUP), "####0.0000"))
                        If Para = "ODAD" Or Para = "ODAM" Then

                            Rs1("UPINV").Value = CDbl(Format(CDbl(ExpTableStru.MQUP), "####0.0000"))
                            Rs1("UPCBC").Value = CDbl(Format(CDbl(ExpTableStru.MQUP), "####0.0000"))
                            Rs1("UPUDR").Value = CDbl(Format(CDbl(ExpTableStru.MQUP), "####0.0000"))

                        End If

                    ElseIf ExpTableStru.MDCI = "1" Then

                        Rs1("UP").Value = CDbl(Format(CDbl(ExpTableStru.MUP), "####0.0"))
                        Rs1("QUP").Value = CDbl(Format(CDbl(ExpTableStru.MQUP), "####0.0"))
                        If Para = "ODAD" Or Para = "ODAM" Then

                            Rs1("UPINV").Value = CDbl(Format(CDbl(ExpTableStru.MQUP), "####0.0"))
                            Rs1("UPCBC").Value = CDbl(Format(CDbl(ExpTableStru.MQUP), "####0.0"))
                            Rs1("UPUDR").Value = CDbl(Format(CDbl(ExpTableStru.MQUP), "####0.0"))

                        End If

                    ElseIf ExpTableStru.MDCI = "0" Then

                        ' "####0" rounds to the nearest whole number.
                        Rs1("UP").Value = CDbl(Format(CDbl(ExpTableStru.MUP), "####0"))
                        Rs1("QUP").Value = CDbl(Format(CDbl(ExpTableStru.MQUP), "####0"))
                        If Para = "ODAD" Or Para = "ODAM" Then

                            Rs1("UPINV").Value = CDbl(Format(CDbl(ExpTableStru.MQUP), "####0"))
                            Rs1("UPCBC").Value = CDbl(Format(CDbl(ExpTableStru.MQUP), "####0"))
                            Rs1("UPUDR").Value = CDbl(Format(CDbl(ExpTableStru.MQUP), "####0"))

                        End If

                    Else

                        Rs1("UP").Value = CDbl(Format(CDbl(ExpTableStru.MUP), "####0.000"))
                        Rs1("QUP").Value = CDbl(Format(CDbl(ExpTableStru.MQUP), "####0.000"))
                        If Para = "ODAD" Or Para = "ODAM" Then

                            Rs1("UPINV").Value = CDbl(Format(CDbl(ExpTableStru.MQUP), "####0.000"))
                            Rs1("UPCBC").Value = CDbl(Format(CDbl(ExpTableStru.MQUP), "####0.000"))
                            Rs1("UPUDR").Value = CDbl(Format(CDbl(ExpTableStru.MQUP), "####0.000"))

                        End If

                    End If

                Else

                    ' "*" marks a price taken from Text111 rather than computed. This branch
                    ' writes only Rs1: ExpTableStru.MUP and MQUP keep their earlier values, and
                    ' UPINV, UPCBC and UPUDR are not touched.
                    Rs1("USD").Value = "*"

                    If ExpTableStru.MDCI = "2" Then

                        '修改进一法问题
                        Rs1("QUP").Value = System.Math.Round(CType(Text111.Text * (1), Double), 2)
                        ' Text111 is treated as the QUP-basis price and converted to the UP basis
                        ' by MQRAT / MRATE. For example, 10 * 7 / 6.5 = 10.769… gives 10.77.
                        ' Math.Round defaults to round-half-to-even, so Round(2.125, 2) gives
                        ' 2.12, which can differ from the Format-based rounding used in the
                        ' computed branches.
                        Rs1("UP").Value = System.Math.Round(Text111.Text * ExpTableStru.MQRAT _
                                           / ExpTableStru.MRATE * 1, 2) '2015/08/03

                    ElseIf ExpTableStru.MDCI = "4" Then

                        Rs1("QUP").Value = System.Math.Round(CType(Text111.Text * (1), Double), 4)
                        Rs1("UP").Value = System.Math.Round(Text111.Text * ExpTableStru.MQRAT _
                                           / ExpTableStru.MRATE * 1, 4) '2015/08/03

                    ElseIf ExpTableStru.MDCI = "1" Then

                        Rs1("QUP").Value = System.Math.Round(CType(Text111.Text * (1), Double), 1)
                        Rs1("UP").Value = System.Math.Round(Text111.Text * ExpTableStru.MQRAT _
                                           / ExpTableStru.MRATE * 1, 1) '2015/08/03

                    ElseIf ExpTableStru.MDCI = "0" Then

                        ' With zero digits, half-to-even rounding sends 2.5 to 2 and 3.5 to 4.
                        Rs1("QUP").Value = System.Math.Round(CType(Text111.Text * (1), Double), 0)
                        Rs1("UP").Value = System.Math.Round(Text111.Text * ExpTableStru.MQRAT _
                                           / ExpTableStru.MRATE * 1, 0) '2015/08/03

                    Else

                        Rs1("QUP").Value = System.Math.Round(CType(Text111.Text * (1), Double), 3)
                        Rs1("UP").Value = System.Math.Round(Text111.Text * ExpTableStru.MQRAT _
                                           / ExpTableStru.MRATE * 1, 3)

                    End If
                End If


            Else
                '需对主机做的修改
                If ExpTableStru.MPFT <> 0 And Not Text113.Text = 0 And (System.Math.Round(ExpTableStru.MPFT, 2) <> System.Math.Round(ExpTableStru.OPFT, 2)) Then
                    ' This is reached only when MPFT is nonzero, Text113 compares as nonzero, and
                    ' MPFT and OPFT differ after rounding to two decimals. For example, MPFT
                    ' 10.001 and OPFT 10.004 both round to 10.00, so this is skipped and the typed
                    ' Text111 price is kept.
                    Rs1("USD").Value = ""

                    ' The formulas and rounding that follow repeat the first RT branch line for
                    ' line. A change to one has to be mirrored here and in the non-RT branch so
                    ' that the paths stay consistent.
                    If ExpTableStru.MCAC = "1" Then '毛巾

                        ExpTableStru.MUP = Text113.Text / ExpTableStru.MRATE * (1 + ExpTableStru.MPFT / 100)
                        ExpTableStru.MQUP = Text113.Text / ExpTableStru.MQRAT * (1 + ExpTableStru.MPFT / 100)

                    ElseIf ExpTableStru.MCAC = "2" Then

                        ExpTableStru.MUP = (Text113.Text / ExpTableStru.MRATE * (1 + ExpTableStru.MPFT / 100) _
                                           + ExpTableStru.MFRT * Text115.Text) _
                                           * (1 + ExpTableStru.MINS)
                        ExpTableStru.MQUP = (Text113.Text / ExpTableStru.MQRAT * (1 + ExpTableStru.MPFT / 100) _
                                            + ExpTableStru.MFRT * Text115.Text) _
                                            * (1 + ExpTableStru.MINS)

                    ElseIf ExpTableStru.MCAC = "3" Then

                        ExpTableStru.MUP = (Text113.Text / ExpTableStru.MRATE + ExpTableStru.MFRT * Text115.Text) _
                                           * (1 + ExpTableStru.MPFT / 100 + ExpTableStru.MINS)
                        ExpTableStru.MQUP = (Text113.Text / ExpTableStru.MQRAT + ExpTableStru.MFRT * Text115.Text) _
                                           * (1 + ExpTableStru.MPFT / 100 + ExpTableStru.MINS)

                    Else

                        ExpTableStru.MUP = _
                           (Text113.Text / ExpTableStru.MRATE + ExpTableStru.MFRT * Text115.Text) _
                           / (1 - ExpTableStru.MPFT / 100 - ExpTableStru.MINS)
                        ExpTableStru.MQUP = _
                           (Text113.Text / ExpTableStru.MQRAT + ExpTableStru.MFRT * Text115.Text) _
                           / (1 - ExpTableStru.MPFT / 100 - ExpTableStru.MINS)

                    End If

                    If ExpTableStru.MDCI = "2" Then

                        Rs1("UP").Value = CDbl(Format(CDbl(ExpTableStru.MUP), "####0.00"))
                        Rs1("QUP").Value = CDbl(Format(CDbl(ExpTableStru.MQUP), "####0.00"))
                        If Para = "ODAD" Or Para = "ODAM" Then

                            Rs1("UPINV").Value = CDbl(Format(CDbl(ExpTableStru.MQUP), "####0.00"))
                            Rs1("UPCBC").Value = CDbl(Format(CDbl(ExpTableStru.MQUP), "####0.00"))
                            Rs1("UPUDR").Value = CDbl(Format(CDbl(ExpTableStru.MQUP), "####0.00"))

                        End If

                    ElseIf ExpTableStru.MDCI = "4" Then

                        Rs1("UP").Value = CDbl(Format(CDbl(ExpTableStru.MUP), "####0.0000"))
                        Rs1("QUP").Value = CDbl(Format(CDbl(ExpTableStru.MQUP), "####0.0000"))
                        If Para = "ODAD" Or Para = "ODAM" Then

                            Rs1("UPINV").Value = CDbl(Format(CDbl(ExpTableStru.MQUP), "####0.0000"))
                            Rs1("UPCBC").Value = CDbl(Format(CDbl(ExpTableStru.MQUP), "####0.0000"))
                            Rs1("UPUDR").Value = CDbl(Format(CDbl(ExpTableStru.MQUP), "####0.0000"))

                        End If

                    ElseIf ExpTableStru.MDCI = "1" Then

                        Rs1("UP").Value = CDbl(Format(CDbl(ExpTableStru.MUP), "####0.0"))
                        Rs1("QUP").Value = CDbl(Format(CDbl(ExpTableStru.MQUP), "####0.0"))
                        If Para = "ODAD" Or Para = "ODAM" Then

                            Rs1("UPINV").Value = CDbl(Format(CDbl(ExpTableStru.MQUP), "####0.0"))
                            Rs1("UPCBC").Value = CDbl(Format(CDbl(ExpTableStru.MQUP), "####0.0"))
                            Rs1("UPUDR").Value = CDbl(Format(CDbl(ExpTableStru.MQUP), "####0.0"))

                        End If

                    ElseIf ExpTableStru.MDCI = "0" Then

                        Rs1("UP").Value = CDbl(Format(CDbl(ExpTableStru.MUP), "####0"))
                        Rs1("QUP").Value = CDbl(Format(CDbl(ExpTableStru.MQUP), "####0"))
                        If Para = "ODAD" Or Para = "ODAM" Then

                            Rs1("UPINV").Value = CDbl(Format(CDbl(ExpTableStru.MQUP), "####0"))
                            Rs1("UPCBC").Value = CDbl(Format(CDbl(ExpTableStru.MQUP), "####0"))
                            Rs1("UPUDR").Value = CDbl(Format(CDbl(ExpTableStru.MQUP), "####0"))

                        End If

                    Else

                        Rs1("UP").Value = CDbl(Format(CDbl(ExpTableStru.MUP), "####0.000"))
                        Rs1("QUP").Value = CDbl(Format(CDbl(ExpTableStru.MQUP), "####0.000"))
                        If Para = "ODAD" Or Para = "ODAM" Then

                            Rs1("UPINV").Value = CDbl(Format(CDbl(ExpTableStru.MQUP), "####0.000"))
                            Rs1("UPCBC").Value = CDbl(Format(CDbl(ExpTableStru.MQUP), "####0.000"))
                            Rs1("UPUDR").Value = CDbl(Format(CDbl(ExpTableStru.MQUP), "####0.000"))

                        End If

                    End If

                Else

                    ' On this path the outer test has already established that Text111 is numeric
                    ' and nonzero, so the conversions below always receive a number.
                    Rs1("USD").Value = "*"

                    If ExpTableStru.MDCI = "2" Then

                        '修改进一法问题
                        Rs1("QUP").Value = System.Math.Round(CType(Text111.Text * (1), Double), 2)
                        Rs1("UP").Value = System.Math.Round(Text111.Text * ExpTableStru.MQRAT _
                                           / ExpTableStru.MRATE * 1, 2) '2015/08/03

                    ElseIf ExpTableStru.MDCI = "4" Then

                        Rs1("QUP").Value = System.Math.Round(CType(Text111.Text * (1), Double), 4)
                        Rs1("UP").Value = System.Math.Round(Text111.Text * ExpTableStru.MQRAT _
                                           / ExpTableStru.MRATE * 1, 4) '2015/08/03

                    ElseIf ExpTableStru.MDCI = "1" Then

                        Rs1("QUP").Value = System.Math.Round(CType(Text111.Text * (1), Double), 1)
                        Rs1("UP").Value = System.Math.Round(Text111.Text * ExpTableStru.MQRAT _
                                           / ExpTableStru.MRATE * 1, 1) '2015/08/03

                    ElseIf ExpTableStru.MDCI = "0" Then

                        Rs1("QUP").Value = System.Math.Round(CType(Text111.Text * (1), Double), 0)
                        Rs1("UP").Value = System.Math.Round(Text111.Text * ExpTableStru.MQRAT _
                                           / ExpTableStru.MRATE * 1, 0) '2015/08/03

                    Else

                        Rs1("QUP").Value = System.Math.Round(CType(Text111.Text * (1), Double), 3)
                        Rs1("UP").Value = System.Math.Round(Text111.Text * ExpTableStru.MQRAT _
                                           / ExpTableStru.MRATE * 1, 3)

                    End If
                End If



            End If

        Else
            '需对主机做的修改
            If ExpTableStru.MPFT <> 0 And Not Text113.Text = 0 Then

                ' Non-RT cases recompute without comparing MPFT to OPFT or checking Para, and
                ' neither non-RT path ever writes USD.
                If ExpTableStru.MCAC = "1" Then

                    ExpTableStru.MUP = Text113.Text / ExpTableStru.MRATE * (1 + ExpTableStru.MPFT / 100)
                    ExpTableStru.MQUP = Text113.Text / ExpTableStru.MQRAT * (1 + ExpTableStru.MPFT / 100)

                ElseIf ExpTableStru.MCAC = "2" Then

                    ExpTableStru.MUP = (Text113.Text / ExpTableStru.MRATE * (1 + ExpTableStru.MPFT / 100) _
                                       + ExpTableStru.MFRT * Text115.Text) _
                                       * (1 + ExpTableStru.MINS)
                    ExpTableStru.MQUP = (Text113.Text / ExpTableStru.MQRAT * (1 + ExpTableStru.MPFT / 100) _
                                        + ExpTableStru.MFRT * Text115.Text) _
                                        * (1 + ExpTableStru.MINS)

                ElseIf ExpTableStru.MCAC = "3" Then

                    ExpTableStru.MUP = (Text113.Text / ExpTableStru.MRATE + ExpTableStru.MFRT * Text115.Text) _
                                       * (1 + ExpTableStru.MPFT / 100 + ExpTableStru.MINS)
                    ExpTableStru.MQUP = (Text113.Text / ExpTableStru.MQRAT + ExpTableStru.MFRT * Text115.Text) _
                                       * (1 + ExpTableStru.MPFT / 100 + ExpTableStru.MINS)

                Else

                    ExpTableStru.MUP = _
                       (Text113.Text / ExpTableStru.MRATE + ExpTableStru.MFRT * Text115.Text) _
                       / (1 - ExpTableStru.MPFT / 100 - ExpTableStru.MINS)
                    ExpTableStru.MQUP = _
                       (Text113.Text / ExpTableStru.MQRAT + ExpTableStru.MFRT * Text115.Text) _
                       / (1 - ExpTableStru.MPFT / 100 - ExpTableStru.MINS)

                End If

                ' In this branch UP is always rounded to two decimals whatever MDCI holds. Only
                ' QUP and the ODAD/ODAM copies follow MDCI. For example, at MDCI "4" an MUP of
                ' 18.461538 is stored as 18.46, while QUP keeps four decimals.
                If ExpTableStru.MDCI = "2" Then

                    Rs1("UP").Value = CDbl(Format(CDbl(ExpTableStru.MUP), "####0.00"))
                    Rs1("QUP").Value = CDbl(Format(CDbl(ExpTableStru.MQUP), "####0.00"))
                    If Para = "ODAD" Or Para = "ODAM" Then

                        Rs1("UPINV").Value = CDbl(Format(CDbl(ExpTableStru.MQUP), "####0.00"))
                        Rs1("UPCBC").Value = CDbl(Format(CDbl(ExpTableStru.MQUP), "####0.00"))
                        Rs1("UPUDR").Value = CDbl(Format(CDbl(ExpTableStru.MQUP), "####0.00"))

                    End If

                ElseIf ExpTableStru.MDCI = "4" Then

                    Rs1("UP").Value = CDbl(Format(CDbl(ExpTableStru.MUP), "####0.00"))
                    Rs1("QUP").Value = CDbl(Format(CDbl(ExpTableStru.MQUP), "####0.0000"))
                    If Para = "ODAD" Or Para = "ODAM" Then

                        Rs1("UPINV").Value = CDbl(Format(CDbl(ExpTableStru.MQUP), "####0.0000"))
                        Rs1("UPCBC").Value = CDbl(Format(CDbl(ExpTableStru.MQUP), "####0.0000"))
                        Rs1("UPUDR").Value = CDbl(Format(CDbl(ExpTableStru.MQUP), "####0.0000"))

                    End If

                ElseIf ExpTableStru.MDCI = "1" Then

                    Rs1("UP").Value = CDbl(Format(CDbl(ExpTableStru.MUP), "####0.00"))
                    Rs1("QUP").Value = CDbl(Format(CDbl(ExpTableStru.MQUP), "####0.0"))
                    If Para = "ODAD" Or Para = "ODAM" Then

                        Rs1("UPINV").Value = CDbl(Format(CDbl(ExpTableStru.MQUP), "####0.0"))
                        Rs1("UPCBC").Value = CDbl(Format(CDbl(ExpTableStru.MQUP), "####0.0"))
                        Rs1("UPUDR").Value = CDbl(Format(CDbl(ExpTableStru.MQUP), "####0.0"))

                    End If

                ElseIf ExpTableStru.MDCI = "0" Then

                    Rs1("UP").Value = CDbl(Format(CDbl(ExpTableStru.MUP), "####0.00"))
                    Rs1("QUP").Value = CDbl(Format(CDbl(ExpTableStru.MQUP), "####0"))
                    If Para = "ODAD" Or Para = "ODAM" Then

                        Rs1("UPINV").Value = CDbl(Format(CDbl(ExpTableStru.MQUP), "####0"))
                        Rs1("UPCBC").Value = CDbl(Format(CDbl(ExpTableStru.MQUP), "####0"))
                        Rs1("UPUDR").Value = CDbl(Format(CDbl(ExpTableStru.MQUP), "####0"))

                    End If

                Else

                    ' When MDCI is any other value, QUP and its copies get three decimals, but UP
                    ' still gets two.
                    Rs1("UP").Value = CDbl(Format(CDbl(ExpTableStru.MUP), "####0.00"))
                    Rs1("QUP").Value = CDbl(Format(CDbl(ExpTableStru.MQUP), "####0.000"))
                    If Para = "ODAD" Or Para = "ODAM" Then

                        Rs1("UPINV").Value = CDbl(Format(CDbl(ExpTableStru.MQUP), "####0.000"))
                        Rs1("UPCBC").Value = CDbl(Format(CDbl(ExpTableStru.MQUP), "####0.000"))
                        Rs1("UPUDR").Value = CDbl(Format(CDbl(ExpTableStru.MQUP), "####0.000"))

                    End If

                End If


            Else
                ' This is the fallback when MPFT or Text113 is zero. Text111 supplies both prices:
                ' MQUP is kept unrounded and MUP is rounded to three decimals regardless of MDCI,
                ' so 12.34567 gives QUP 12.34567 and UP 12.346.
                If IsNumeric(Text111.Text) Then
                    ExpTableStru.MQUP = CDbl(Text111.Text)
                    ExpTableStru.MUP = CDbl(Format(CDbl(Text111.Text), "####0.000"))
                    Rs1("UP").Value = ExpTableStru.MUP
                    Rs1("QUP").Value = ExpTableStru.MQUP
                Else
                    ' A non-numeric entry is overwritten with 0 in the text box itself, so the
                    ' form shows the reset and both prices become 0.
                    Text111.Text = 0
                    ExpTableStru.MQUP = CDbl(Text111.Text)
                    ExpTableStru.MUP = CDbl(Format(CDbl(Text111.Text), "####0.000"))
                    Rs1("UP").Value = ExpTableStru.MUP
                    Rs1("QUP").Value = ExpTableStru.MQUP
                End If

                ' Unlike the computed branches, the copies here take MQUP unrounded, exactly as it
                ' was read from Text111.
                If Para = "ODAD" Or Para = "ODAM" Then

                    Rs1("UPINV").Value = ExpTableStru.MQUP
                    Rs1("UPCBC").Value = ExpTableStru.MQUP
                    Rs1("UPUDR").Value = ExpTableStru.MQUP

                End If


            End If
        End If

    End Sub
End Class
