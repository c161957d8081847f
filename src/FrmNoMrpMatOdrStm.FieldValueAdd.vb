' Builds a fresh set of seventeen text boxes, Txt0 through Txt16, and fills them with one record's
' values for the display mode held in TxtR1Show. Each mode reads its own recordset: ODQTRCD uses
' Rs2, QTAM and ODAM use Rs1, PLODR uses Rs6, and PMODR uses Rs8. GG chooses between filling from
' the current row ("1") and blanking every box ("0"). The caller must set TxtR1Show and GG, and
' position the matching recordset on a row, before calling. The boxes it creates replace whatever
' the Txt fields held before.
Partial Public Class FrmNoMrpMatOdrStm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each call first creates new text boxes and then sets their text. If TxtR1Show matches no
    ''' mode, or GG is neither "1" nor "0", the boxes are left with their default empty text.
    ''' </summary>
    Sub FieldValueAdd()
        '動態加入欄位TEXTBOX  
        Txt0 = New TextBox
        ' Font size and height are scaled by ScrRate2 and ScrRate, so the boxes keep their
        ' proportions at other screen resolutions; at a ratio of 1.5, the font is 18 points and
        ' the height is 600.
        Txt0.Font = New System.Drawing.Font("細明體", 12 * ScrRate2)
        Txt0.Height = 400 * ScrRate
        Txt1 = New TextBox
        Txt1.Font = New System.Drawing.Font("細明體", 12 * ScrRate2)
        Txt1.Height = 400 * ScrRate
        Txt2 = New TextBox
        Txt2.Font = New System.Drawing.Font("細明體", 12 * ScrRate2)
        Txt2.Height = 400 * ScrRate
        Txt3 = New TextBox
        Txt3.Font = New System.Drawing.Font("細明體", 12 * ScrRate2)
        Txt3.Height = 400 * ScrRate
        Txt4 = New TextBox
        Txt4.Font = New System.Drawing.Font("細明體", 12 * ScrRate2)
        Txt4.Height = 400 * ScrRate
        Txt5 = New TextBox
        Txt5.Font = New System.Drawing.Font("細明體", 12 * ScrRate2)
        Txt5.Height = 400 * ScrRate
        Txt6 = New TextBox
        Txt6.Font = New System.Drawing.Font("細明體", 12 * ScrRate2)
        Txt6.Height = 400 * ScrRate
        Txt7 = New TextBox
        Txt7.Font = New System.Drawing.Font("細明體", 12 * ScrRate2)
        Txt7.Height = 400 * ScrRate
        Txt8 = New TextBox
        Txt8.Font = New System.Drawing.Font("細明體", 12 * ScrRate2)
        Txt8.Height = 400 * ScrRate
        Txt9 = New TextBox
        Txt9.Font = New System.Drawing.Font("細明體", 12 * ScrRate2)
        Txt9.Height = 400 * ScrRate
        Txt10 = New TextBox
        Txt10.Font = New System.Drawing.Font("細明體", 12 * ScrRate2)
        Txt10.Height = 400 * ScrRate
        Txt11 = New TextBox
        Txt11.Font = New System.Drawing.Font("細明體", 12 * ScrRate2)
        Txt11.Height = 400 * ScrRate
        Txt12 = New TextBox
        Txt12.Font = New System.Drawing.Font("細明體", 12 * ScrRate2)
        Txt12.Height = 400 * ScrRate
        Txt13 = New TextBox
        Txt13.Font = New System.Drawing.Font("細明體", 12 * ScrRate2)
        Txt13.Height = 400 * ScrRate
        Txt14 = New TextBox
        Txt14.Font = New System.Drawing.Font("細明體", 12 * ScrRate2)
        Txt14.Height = 400 * ScrRate
        Txt15 = New TextBox
        Txt15.Font = New System.Drawing.Font("細明體", 12 * ScrRate2)
        Txt15.Height = 400 * ScrRate
        Txt16 = New TextBox
        Txt16.Font = New System.Drawing.Font("細明體", 12 * ScrRate2)
        Txt16.Height = 400 * ScrRate

        ' In order mode, only Txt0 to Txt6 carry data; the remaining boxes are blanked so no value
        ' from an earlier layout appears in them.
        If TxtR1Show = "ODQTRCD" Then
            If GG = "1" Then
                Txt0.Text = Rs2.Fields("MAODNBR").Value
                Txt1.Text = Rs2.Fields("ODRNBR").Value
                Txt2.Text = Rs2.Fields("CSTMCODE").Value
                ' The import status in Txt3 is chosen by priority: a TOALLMRK of "Y" shows it as
                ' imported, even when JOINMSTK is "N". Otherwise, a JOINMSTK of "N" shows that no
                ' import is needed, and any other value leaves the box blank.
                If Trim(Rs2.Fields("TOALLMRK").Value) = "Y" Then
                    Txt3.Text = "已匯入"
                Else
                    If Trim(Rs2.Fields("JOINMSTK").Value) = "N" Then
                        Txt3.Text = "不用匯"
                    Else
                        Txt3.Text = ""
                    End If
                End If
                ' The OLE Automation base date is treated as "no close date". Any other MRPCLOSE
                ' value is shown, followed by a suffix that depends on JOINMSTK.
                If Rs2.Fields("MRPCLOSE").Value <> #12/30/1899 00:00:00# Then
                    If Trim(Rs2.Fields("JOINMSTK").Value) = "N" Then
                        ' Example: with a real close date and a JOINMSTK of "S", Txt4 shows the
                        ' date text followed by the stock-order suffix on the next branch. With
                        ' "N", it gets the not-entering-stock suffix. With any other value, it
                        ' shows the date alone.
                        Txt4.Text = Rs2.Fields("MRPCLOSE").Value & "不入物料庫"
                    Else
                        If Trim(Rs2.Fields("JOINMSTK").Value) = "S" Then
                            Txt4.Text = Rs2.Fields("MRPCLOSE").Value & "庫存訂單"
                        Else
                            Txt4.Text = Rs2.Fields("MRPCLOSE").Value
                        End If
                    End If
                Else
                    ' With no close date, the same three JOINMSTK cases give the "not yet closed"
                    ' text, with the matching suffix or none.
                    If Trim(Rs2.Fields("JOINMSTK").Value) = "N" Then
                        Txt4.Text = "尚未結案, 不入物料庫"
                    Else
                        If Trim(Rs2.Fields("JOINMSTK").Value) = "S" Then
                            Txt4.Text = "尚未結案, 庫存訂單"
                        Else
                            Txt4.Text = "尚未結案"
                        End If
                    End If
                End If

                ' MDLR and RATE are copied as they are. Their values are converted to text by the
                ' assignment.
                Txt5.Text = Rs2.Fields("MDLR").Value
                Txt6.Text = Rs2.Fields("RATE").Value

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
            ' Blank mode clears all seventeen boxes, including the data boxes Txt0 to Txt6.
            If GG = "0" Then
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

        ' QTAM and ODAM share one layout fed from Rs1, with data in Txt0 to Txt8.
        If TxtR1Show = "QTAM" Or TxtR1Show = "ODAM" Then
            If GG = "1" Then
                Txt0.Text = Rs1.Fields("ITMREC").Value
                Txt1.Text = Rs1.Fields("MATNBR").Value
                ' The material text joins SFTMRK and MATNME01 with " - ", so an empty SFTMRK still
                ' leaves the leading separator.
                Txt2.Text = Rs1.Fields("SFTMRK").Value & " - " & Rs1.Fields("MATNME01").Value
                ' The key text is STEP, then BEODRQ, a slash, and BEODRQ1ST, with no separator
                ' after STEP. For example, a STEP of "A", a BEODRQ of 5 and a BEODRQ1ST of 3 give
                ' "A5/3".
                Txt3.Text = Rs1.Fields("STEP").Value & Rs1.Fields("BEODRQ").Value & "/" & Rs1.Fields("BEODRQ1ST").Value '動態欄位KEY
                Txt4.Text = Rs1.Fields("PUNIT").Value
                Txt5.Text = Rs1.Fields("SCST").Value
                Txt6.Text = Rs1.Fields("SFCTY").Value
                Txt7.Text = Rs1.Fields("LSTEP").Value
                Txt8.Text = Rs1.Fields("LOWNBR").Value
                ' Boxes beyond the material layout are cleared.
                Txt9.Text = ""
                Txt10.Text = ""
                Txt11.Text = ""
                Txt12.Text = ""
                Txt13.Text = ""
                Txt14.Text = ""
                Txt15.Text = ""
                Txt16.Text = ""
            End If
            ' Clears every box when GG is "0".
            If GG = "0" Then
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
        '=============================================Rs6_Sta========================================================
        If TxtR1Show = "PLODR" Then
            ' The PLODR layout reads product rows from Rs6 into Txt0 to Txt6.
            If GG = "1" Then
                Txt0.Text = Rs6.Fields("ITMREC").Value
                Txt1.Text = Rs6.Fields("PRONBR").Value
                Txt2.Text = Rs6.Fields("PRODES").Value
                Txt3.Text = Rs6.Fields("QTY").Value
                Txt4.Text = Rs6.Fields("PUNIT").Value
                Txt5.Text = Rs6.Fields("MRPNBR").Value
                ' Trim means a padded "*" still counts as open. Any other MRP value, including
                ' empty, replaces the MRPSTAT status with the not-open notice.
                If Trim(Rs6.Fields("MRP").Value) <> "*" Then
                    Txt6.Text = "**MRP 未開放"
                Else
                    Txt6.Text = Rs6.Fields("MRPSTAT").Value
                End If
                ' Unused boxes in this layout are cleared.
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
            ' Clears every box when GG is "0".
            If GG = "0" Then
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
        '=============================================Rs6_End========================================================
        If TxtR1Show = "PMODR" Then
            ' PMODR mirrors the PLODR layout but reads from Rs8. It shows PRODR in Txt5 and always
            ' shows MRPSTAT, with no MRP-open check.
            If GG = "1" Then
                Txt0.Text = Rs8.Fields("ITMREC").Value
                Txt1.Text = Rs8.Fields("PRONBR").Value
                Txt2.Text = Rs8.Fields("PRODES").Value
                Txt3.Text = Rs8.Fields("QTY").Value
                Txt4.Text = Rs8.Fields("PUNIT").Value
                Txt5.Text = Rs8.Fields("PRODR").Value
                Txt6.Text = Rs8.Fields("MRPSTAT").Value
                ' Unused boxes are cleared as in the other layouts.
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
            ' Clears every box when GG is "0".
            If GG = "0" Then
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
