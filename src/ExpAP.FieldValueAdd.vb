' Builds the row of edit boxes the form shows for one record, and pages through the Rs2 list.
' FieldValueAdd recreates the seventeen text boxes Txt0 to Txt16. It then copies columns of the
' current row of Rs1, Rs2 or RsQtst into them, or blanks them, according to the mode string in
' TxtR1Show and the flag ProSinMdl01.GG. CMD10P_Click and CMD11P_Click move the shared
' PageBeginItem key by seeking Rs2 and then call PiQtRcdShow, so they need Rs2 open with an index
' usable by ADO Seek. CmdEnd_Click runs CloseRsConn before leaving the form.
Imports ADODB

Imports Microsoft.Office.Core

Partial Public Class ExpAP
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each call replaces all seventeen boxes with new instances, so no text, handler or parent
    ''' container of the previous boxes carries over, and this method does not add the new ones to
    ''' any Controls collection. The record set being read must already sit on the wanted row,
    ''' because fields are read without moving it.
    ''' </summary>
    Sub FieldValueAdd()
        Txt0 = New TextBox
        ' Font size and height scale with ProSinMdl01.FontRate and ScrRate. With FontRate 1.25 the
        ' size is 15 points, and with ScrRate 0.05 the requested height is 20.
        Txt0.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 12)
        Txt0.Height = ProSinMdl01.ScrRate * 400

        Txt1 = New TextBox
        Txt1.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 12)
        Txt1.Height = ProSinMdl01.ScrRate * 400

        Txt2 = New TextBox
        Txt2.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 12)
        Txt2.Height = ProSinMdl01.ScrRate * 400

        Txt3 = New TextBox
        Txt3.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 12)
        Txt3.Height = ProSinMdl01.ScrRate * 400

        Txt4 = New TextBox
        Txt4.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 12)
        Txt4.Height = ProSinMdl01.ScrRate * 400

        Txt5 = New TextBox
        Txt5.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 12)
        Txt5.Height = ProSinMdl01.ScrRate * 400

        Txt6 = New TextBox
        Txt6.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 12)
        Txt6.Height = ProSinMdl01.ScrRate * 400

        Txt7 = New TextBox
        Txt7.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 12)
        Txt7.Height = ProSinMdl01.ScrRate * 400

        Txt8 = New TextBox
        Txt8.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 12)
        Txt8.Height = ProSinMdl01.ScrRate * 400

        Txt9 = New TextBox
        Txt9.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 12)
        Txt9.Height = ProSinMdl01.ScrRate * 400

        Txt10 = New TextBox
        Txt10.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 12)
        Txt10.Height = ProSinMdl01.ScrRate * 400

        Txt11 = New TextBox
        Txt11.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 12)
        Txt11.Height = ProSinMdl01.ScrRate * 400

        Txt12 = New TextBox
        Txt12.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 12)
        Txt12.Height = ProSinMdl01.ScrRate * 400

        Txt13 = New TextBox
        Txt13.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 12)
        Txt13.Height = ProSinMdl01.ScrRate * 400

        Txt14 = New TextBox
        Txt14.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 12)
        Txt14.Height = ProSinMdl01.ScrRate * 400

        Txt15 = New TextBox
        Txt15.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 12)
        Txt15.Height = ProSinMdl01.ScrRate * 400

        Txt16 = New TextBox
        Txt16.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 12)
        Txt16.Height = ProSinMdl01.ScrRate * 400

        ' The five modes are separate If blocks rather than ElseIf, and only one can match a given
        ' string. When none matches, or GG is neither "1" nor "0", the boxes keep the empty text
        ' of a new TextBox.
        If TxtR1Show = "ODQTRCD" Then
            If ProSinMdl01.GG = "1" Then
                ' Only the first two columns fall back to empty text in the Else branch; the
                ' remaining columns are assigned straight from their Value.
                If Not IsDBNull(Rs2.Fields("PINUMBER")) Then
                    Txt0.Text = Rs2.Fields("PINUMBER").Value
                Else
                    Txt0.Text = ""
                End If
                If Not IsDBNull(Rs2.Fields("ODRNBR")) Then
                    Txt1.Text = Rs2.Fields("ODRNBR").Value
                Else
                    Txt1.Text = ""
                End If
                ' Txt15 and Txt16 take no column in this mode and are cleared explicitly.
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
            ' With GG "0" every box is blanked, giving an empty row wherever the record set is
            ' positioned.
            If ProSinMdl01.GG = "0" Then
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
        ' Both modes read the same Rs1 columns.
        If TxtR1Show = "ODAM" Or TxtR1Show = "QTAM" Then
            If ProSinMdl01.GG = "1" Then
                If Not IsDBNull(Rs1.Fields("ITMREC")) Then
                    Txt0.Text = Rs1.Fields("ITMREC").Value
                Else
                    Txt0.Text = ""
                End If
                If Not IsDBNull(Rs1.Fields("CSREC")) Then
                    Txt1.Text = Rs1.Fields("CSREC").Value
                Else
                    Txt1.Text = ""
                End If
                Txt2.Text = Rs1.Fields("NBR").Value
                ' CaseType "ST" takes the description from DESP1; any other value takes it from
                ' DES1.
                If ProSinMdl01.CaseType = "ST" Then
                    Txt3.Text = Rs1.Fields("DESP1").Value
                Else
                    Txt3.Text = Rs1.Fields("DES1").Value
                End If
                Txt4.Text = Rs1.Fields("QTY").Value
                Txt5.Text = Rs1.Fields("UNIT").Value
                Txt6.Text = Rs1.Fields("CST").Value
                Txt7.Text = Rs1.Fields("FCTY").Value
                Txt8.Text = Rs1.Fields("PICST").Value
                ' Txt9 comes from ExpTableStru.OPFT rather than from the record, and Txt10 repeats
                ' the CST value already placed in Txt6.
                Txt9.Text = ExpTableStru.OPFT
                Txt10.Text = Rs1.Fields("CST").Value
                Txt11.Text = ""
                Txt12.Text = ""
                Txt13.Text = ""
                Txt14.Text = ""
                Txt15.Text = ""
                Txt16.Text = ""
            End If
            If ProSinMdl01.GG = "0" Then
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
        ' RsQtst is read with no DBNull checks, and CST fills two boxes, Txt6 and Txt11.
        If TxtR1Show = "QTSTATU" Then
            If ProSinMdl01.GG = "1" Then
                Txt0.Text = RsQtst.Fields("OURNBR").Value
                Txt1.Text = RsQtst.Fields("NBR").Value
                Txt2.Text = RsQtst.Fields("PINUMBER").Value
                Txt3.Text = RsQtst.Fields("ORCN").Value
                Txt4.Text = RsQtst.Fields("NODRDTE").Value
                Txt5.Text = RsQtst.Fields("QTY").Value
                Txt6.Text = RsQtst.Fields("CST").Value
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
            If ProSinMdl01.GG = "0" Then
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
        ' In this mode a zero numeric column shows as an empty box instead of "0".
        If TxtR1Show = "PKAM" Then
            If ProSinMdl01.GG = "1" Then
                Txt0.Text = Rs1.Fields("ITMREC").Value
                Txt1.Text = Rs1.Fields("PIODNB").Value
                ' CaseType "RT" reads the third box from CSREC; any other value reads it from RCN.
                If ProSinMdl01.CaseType = "RT" Then
                    If Rs1.Fields("CSREC").Value <> 0 Then Txt2.Text = Rs1.Fields("CSREC").Value Else Txt2.Text = ""
                Else
                    If Rs1.Fields("RCN").Value <> 0 Then Txt2.Text = Rs1.Fields("RCN").Value Else Txt2.Text = ""
                End If
                ' A non-zero count is joined with the PKTL text, so PK1 of 12 with PKTL "AB" shows
                ' "12AB". PK1 of 0 leaves the box empty whatever PKTL holds.
                If Rs1.Fields("PK1").Value <> 0 Then Txt3.Text = Rs1.Fields("PK1").Value & Rs1.Fields("PKTL").Value Else Txt3.Text = ""
                If Rs1.Fields("PK2").Value <> 0 Then Txt4.Text = Rs1.Fields("PK2").Value & Rs1.Fields("PKTL").Value Else Txt4.Text = ""
                ' The "######" pattern has no fixed digits, so 0 formats as an empty string and
                ' 12.6 rounds to "13".
                Txt5.Text = Format(Rs1.Fields("CTN1").Value, "######")
                Txt6.Text = Rs1.Fields("SQ").Value
                If Rs1.Fields("NW").Value <> 0 Then Txt7.Text = Rs1.Fields("NW").Value Else Txt7.Text = ""
                If Rs1.Fields("GW").Value <> 0 Then Txt8.Text = Rs1.Fields("GW").Value Else Txt8.Text = ""
                If Rs1.Fields("MEA").Value <> 0 Then Txt9.Text = Rs1.Fields("MEA").Value Else Txt9.Text = ""
                Txt10.Text = Rs1.Fields("NBR").Value
                Txt11.Text = Rs1.Fields("DES1").Value
                Txt12.Text = Rs1.Fields("DESP1").Value
                Txt13.Text = ""
                Txt14.Text = ""
                Txt15.Text = ""
                Txt16.Text = ""
            End If
            If ProSinMdl01.GG = "0" Then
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
        ' PKMEA reads Rs2 rather than Rs1, and only the first nine boxes carry data.
        If TxtR1Show = "PKMEA" Then
            If ProSinMdl01.GG = "1" Then
                Txt0.Text = Rs2.Fields("FCTY").Value
                Txt1.Text = Rs2.Fields("SNME").Value
                Txt2.Text = Rs2.Fields("PIODNB").Value
                ' Each SUB and RES figure is blank when zero, the same rule PKAM uses.
                If Rs2.Fields("SUBPKG").Value <> 0 Then Txt3.Text = Rs2.Fields("SUBPKG").Value Else Txt3.Text = ""
                If Rs2.Fields("SUBMEA").Value <> 0 Then Txt4.Text = Rs2.Fields("SUBMEA").Value Else Txt4.Text = ""
                If Rs2.Fields("SUBAMT").Value <> 0 Then Txt5.Text = Rs2.Fields("SUBAMT").Value Else Txt5.Text = ""
                If Rs2.Fields("RESMEA").Value <> 0 Then Txt6.Text = Rs2.Fields("RESMEA").Value Else Txt6.Text = ""
                If Rs2.Fields("RESAMT").Value <> 0 Then Txt7.Text = Rs2.Fields("RESAMT").Value Else Txt7.Text = ""
                If Rs2.Fields("SUBTGW").Value <> 0 Then Txt8.Text = Rs2.Fields("SUBTGW").Value Else Txt8.Text = ""
                Txt9.Text = ""
                Txt10.Text = ""
                Txt11.Text = ""
                Txt12.Text = ""
                Txt13.Text = ""
                Txt14.Text = ""
                Txt15.Text = ""
                Txt16.Text = ""
            End If
            If ProSinMdl01.GG = "0" Then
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

    Sub CmdEnd_Click(eventSender As System.Object, eventArgs As System.Windows.Forms.MouseEventArgs)
        ' CloseRsConn runs before Me.Close, and EXPALL is shown only after the close has been
        ' requested.
        CloseRsConn()
        Me.Close()
        EXPALL.Show()
    End Sub

    ''' <summary>
    ''' Pages backward in ODQTRCD mode by moving PageBeginItem up to fifteen rows toward the start
    ''' of Rs2; in other modes the click does nothing.
    ''' </summary>
    Sub CMD10P_Click()
        If TxtR1Show = "ODQTRCD" Then
            ' ADO Seek needs an open index whose key holds the PINUMBER values. adSeekFirstEQ
            ' lands on the first matching row, and EOF afterwards means no match.
            Rs2.Seek(PageBeginItem, SeekEnum.adSeekFirstEQ)
            If Not Rs2.EOF Then
                DD = 1
                ' DD is a shared field, not a local, and counts the rows stepped over. Fifteen
                ' successful MovePrevious calls move the page start fifteen rows back.
                While DD <= 15
                    Rs2.MovePrevious()
                    ' Hitting BOF means fewer than fifteen rows came before the start, so the
                    ' record set steps forward onto the first row and the loop ends. From row 8,
                    ' seven moves reach row 1, the eighth hits BOF, and PageBeginItem becomes row
                    ' 1's PINUMBER.
                    If Not Rs2.BOF Then
                        PageBeginItem = Rs2.Fields("PINUMBER").Value
                        DD = DD + 1
                    Else
                        Rs2.MoveNext()
                        PageBeginItem = Rs2.Fields("PINUMBER").Value
                        DD = 16
                        Exit While
                    End If
                End While
            Else
                ' When the seek fails, the start key is left as it was.
                MsgBox("NOT FOUND, NOT CHANGE !")
                PageBeginItem = PageBeginItem
            End If

            ' PiQtRcdShow is called in both branches, whether or not the start key changed.
            PiQtRcdShow()
        End If
    End Sub

    ''' <summary>
    ''' Pages forward in ODQTRCD mode by making the current PageEndItem the new start key, provided
    ''' Seek still finds that key in Rs2.
    ''' </summary>
    Sub CMD11P_Click()
        If TxtR1Show = "ODQTRCD" Then
            Rs2.Seek(PageEndItem, SeekEnum.adSeekFirstEQ)
            If Not Rs2.EOF Then
                ' If the end key is not found, no message is shown and the start key stays
                ' unchanged before the redraw.
                PageBeginItem = PageEndItem
            Else
                PageBeginItem = PageBeginItem
            End If

            PiQtRcdShow()
        End If
    End Sub

End Class
