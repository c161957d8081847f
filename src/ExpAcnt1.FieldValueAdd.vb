' Fills a fixed set of seventeen text boxes (Txt0 to Txt16) from the current record of one of
' several ADO recordsets, and pages through the Rs2 recordset. The form-level mode string
' TxtR1Show selects which recordset and field layout is used, and the flag GG selects whether the
' boxes get the record's values ("1") or are blanked ("0"). The three click handlers act only in
' the "ODQTRCD" mode. They move the page start key PageBeginItem backward or forward through Rs2
' and then call PiQtRcdShow to redraw, or they hand off to RcrdItemSeek.
Partial Public Class ExpAcnt1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each call builds seventeen new TextBox objects and stores them in the Txt fields, replacing
    ''' whatever those fields held before, and then fills them according to TxtR1Show and GG. If GG
    ''' is neither "1" nor "0", or TxtR1Show matches no branch, the new boxes keep their empty
    ''' default text.
    ''' </summary>
    Sub FieldValueAdd()
        Txt0 = New System.Windows.Forms.TextBox
        ' The font size scales with ScrRate2 and is converted with CSng because Font takes a
        ' Single size; for example, ScrRate2 = 1.25 gives 1.25 * 12 = 15 points.
        Txt0.Font = New System.Drawing.Font("細明體", CSng(ScrRate2 * 12))
        ' The height scales with ScrRate the same way, so ScrRate = 0.05 gives 0.05 * 400 = 20.
        Txt0.Height = ScrRate * 400
        Txt1 = New System.Windows.Forms.TextBox
        Txt1.Font = New System.Drawing.Font("細明體", CSng(ScrRate2 * 12))
        Txt1.Height = ScrRate * 400

        Txt2 = New System.Windows.Forms.TextBox
        Txt2.Font = New System.Drawing.Font("細明體", CSng(ScrRate2 * 12))
        Txt2.Height = ScrRate * 400
        Txt3 = New System.Windows.Forms.TextBox
        Txt3.Font = New System.Drawing.Font("細明體", CSng(ScrRate2 * 12))
        Txt3.Height = ScrRate * 400

        Txt4 = New System.Windows.Forms.TextBox
        Txt4.Font = New System.Drawing.Font("細明體", CSng(ScrRate2 * 12))
        Txt4.Height = ScrRate * 400
        Txt5 = New System.Windows.Forms.TextBox
        Txt5.Font = New System.Drawing.Font("細明體", CSng(ScrRate2 * 12))
        Txt5.Height = ScrRate * 400

        Txt6 = New System.Windows.Forms.TextBox
        Txt6.Font = New System.Drawing.Font("細明體", CSng(ScrRate2 * 12))
        Txt6.Height = ScrRate * 400
        Txt7 = New System.Windows.Forms.TextBox
        Txt7.Font = New System.Drawing.Font("細明體", CSng(ScrRate2 * 12))
        Txt7.Height = ScrRate * 400

        Txt8 = New System.Windows.Forms.TextBox
        Txt8.Font = New System.Drawing.Font("細明體", CSng(ScrRate2 * 12))
        Txt8.Height = ScrRate * 400
        Txt9 = New System.Windows.Forms.TextBox
        Txt9.Font = New System.Drawing.Font("細明體", CSng(ScrRate2 * 12))
        Txt9.Height = ScrRate * 400

        Txt10 = New System.Windows.Forms.TextBox
        Txt10.Font = New System.Drawing.Font("細明體", CSng(ScrRate2 * 12))
        Txt10.Height = ScrRate * 400
        Txt11 = New System.Windows.Forms.TextBox
        Txt11.Font = New System.Drawing.Font("細明體", CSng(ScrRate2 * 12))
        Txt11.Height = ScrRate * 400

        Txt12 = New System.Windows.Forms.TextBox
        Txt12.Font = New System.Drawing.Font("細明體", CSng(ScrRate2 * 12))
        Txt12.Height = ScrRate * 400
        Txt13 = New System.Windows.Forms.TextBox
        Txt13.Font = New System.Drawing.Font("細明體", CSng(ScrRate2 * 12))
        Txt13.Height = ScrRate * 400

        Txt14 = New System.Windows.Forms.TextBox
        Txt14.Font = New System.Drawing.Font("細明體", CSng(ScrRate2 * 12))
        Txt14.Height = ScrRate * 400
        Txt15 = New System.Windows.Forms.TextBox
        Txt15.Font = New System.Drawing.Font("細明體", CSng(ScrRate2 * 12))
        Txt15.Height = ScrRate * 400

        Txt16 = New System.Windows.Forms.TextBox
        Txt16.Font = New System.Drawing.Font("細明體", CSng(ScrRate2 * 12))
        Txt16.Height = ScrRate * 400


        ' In "ODQTRCD" mode the values come from the record Rs2 is currently positioned on, so the
        ' caller must position Rs2 before calling.
        If TxtR1Show = "ODQTRCD" Then
            If GG = "1" Then
                ' Only PINUMBER and ODRNBR are tested for DBNull, and a null in either becomes an
                ' empty box.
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
                ' Field values are Objects that convert implicitly to text here, and these fields
                ' have no null test, so the record is expected to hold a value in each of them.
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
                ' This layout uses Txt0 to Txt14, and the two unused boxes are set empty so they
                ' never show stale text.
                Txt15.Text = ""
                Txt16.Text = ""
            End If
            ' GG = "0" clears every box, giving an empty row whatever the recordset's position.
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

        ' "ODAM" and "QTAM" share one layout read from Rs1's current record.
        If TxtR1Show = "ODAM" Or TxtR1Show = "QTAM" Then
            If GG = "1" Then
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
                ' CaseType decides which description column fills Txt3: DESP1 when it is "ST", and
                ' DES1 for any other value, including an empty one.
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
                ' Txt9 takes the form variable OPFT rather than a record field, so it must be set
                ' before this call.
                Txt9.Text = OPFT
                Txt10.Text = Rs1.Fields("CST").Value
                Txt11.Text = ""
                Txt12.Text = ""
                Txt13.Text = ""
                Txt14.Text = ""
                Txt15.Text = ""
                Txt16.Text = ""
            End If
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


        ' In "QTSTATU" mode all fourteen shown values come from RsQtst, and none of them is tested
        ' for DBNull.
        If TxtR1Show = "QTSTATU" Then
            If GG = "1" Then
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

        ' In "PKAM" mode the packing layout is read from Rs1, and several numeric columns are
        ' shown blank when they hold zero rather than printing "0".
        If TxtR1Show = "PKAM" Then
            If GG = "1" Then
                Txt0.Text = Rs1.Fields("ITMREC").Value
                Txt1.Text = Rs1.Fields("PIODNB").Value
                ' When CaseType is "RT", Txt2 shows CSREC; for any other case it shows RCN. In
                ' both cases a zero value leaves the box blank.
                If CaseType = "RT" Then
                    If Rs1.Fields("CSREC").Value <> 0 Then
                        Txt2.Text = Rs1.Fields("CSREC").Value
                    Else
                        Txt2.Text = ""
                    End If
                Else
                    If Rs1.Fields("RCN").Value <> 0 Then
                        Txt2.Text = Rs1.Fields("RCN").Value
                    Else
                        Txt2.Text = ""
                    End If
                End If
                If Rs1.Fields("PK1").Value <> 0 Then
                    ' The count and the unit text are joined with no separator, so PK1 = 12 and
                    ' PKTL = "PCS" give "12PCS". PK2 below uses the same PKTL unit.
                    Txt3.Text = Rs1.Fields("PK1").Value & Rs1.Fields("PKTL").Value
                Else
                    Txt3.Text = ""
                End If
                If Rs1.Fields("PK2").Value <> 0 Then
                    Txt4.Text = Rs1.Fields("PK2").Value & Rs1.Fields("PKTL").Value
                Else
                    Txt4.Text = ""
                End If
                ' The "######" pattern prints the value with no decimals and no grouping, so 12.6
                ' shows as "13" and a zero count shows as an empty string.
                Txt5.Text = Format(Rs1.Fields("CTN1").Value, "######")
                Txt6.Text = Rs1.Fields("SQ").Value

                ' NW, GW and MEA follow the same rule: any nonzero value is shown as is, and zero
                ' becomes blank.
                If Rs1.Fields("NW").Value <> 0 Then
                    Txt7.Text = Rs1.Fields("NW").Value
                Else
                    Txt7.Text = ""
                End If
                If Rs1.Fields("GW").Value <> 0 Then
                    Txt8.Text = Rs1.Fields("GW").Value
                Else
                    Txt8.Text = ""
                End If
                If Rs1.Fields("MEA").Value <> 0 Then
                    Txt9.Text = Rs1.Fields("MEA").Value
                Else
                    Txt9.Text = ""
                End If

                ' NBR and both description columns are copied without a zero or null test.
                Txt10.Text = Rs1.Fields("NBR").Value
                Txt11.Text = Rs1.Fields("DES1").Value
                Txt12.Text = Rs1.Fields("DESP1").Value
                Txt13.Text = ""
                Txt14.Text = ""
                Txt15.Text = ""
                Txt16.Text = ""
            End If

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

        ' In "PKMEA" mode the values come from Rs15's current record; the three text columns are
        ' copied directly and each numeric column is blank when zero.
        If TxtR1Show = "PKMEA" Then
            If GG = "1" Then
                Txt0.Text = Rs15.Fields("FCTY").Value
                Txt1.Text = Rs15.Fields("SNME").Value
                Txt2.Text = Rs15.Fields("PIODNB").Value
                If Rs15.Fields("SUBPKG").Value <> 0 Then
                    Txt3.Text = Rs15.Fields("SUBPKG").Value
                Else
                    Txt3.Text = ""
                End If
                If Rs15.Fields("SUBMEA").Value <> 0 Then
                    Txt4.Text = Rs15.Fields("SUBMEA").Value
                Else
                    Txt4.Text = ""
                End If
                If Rs15.Fields("SUBAMT").Value <> 0 Then
                    Txt5.Text = Rs15.Fields("SUBAMT").Value
                Else
                    Txt5.Text = ""
                End If
                If Rs15.Fields("RESMEA").Value <> 0 Then
                    Txt6.Text = Rs15.Fields("RESMEA").Value
                Else
                    Txt6.Text = ""
                End If
                If Rs15.Fields("RESAMT").Value <> 0 Then
                    Txt7.Text = Rs15.Fields("RESAMT").Value
                Else
                    Txt7.Text = ""
                End If
                If Rs15.Fields("SUBTGW").Value <> 0 Then
                    Txt8.Text = Rs15.Fields("SUBTGW").Value
                Else
                    Txt8.Text = ""
                End If

                ' Only Txt0 to Txt8 carry data in this layout, and the rest are cleared.
                Txt9.Text = ""
                Txt10.Text = ""
                Txt11.Text = ""
                Txt12.Text = ""
                Txt13.Text = ""
                Txt14.Text = ""
                Txt15.Text = ""
                Txt16.Text = ""
            End If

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

    ''' <summary>
    ''' Moves the page start up to 15 records back from the current PageBeginItem in Rs2 and redraws
    ''' through PiQtRcdShow; it does nothing outside "ODQTRCD" mode.
    ''' </summary>
    Private Sub Cmd10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd10.Click

        If TxtR1Show = "ODQTRCD" Then

            ' Seek finds PageBeginItem on Rs2's current index with adSeekFirstEQ, which puts the
            ' cursor on the first matching record; when there is no match the cursor is at EOF.
            Rs2.Seek(PageBeginItem, ADODB.SeekEnum.adSeekFirstEQ)
            If Not Rs2.EOF Then

                ' DD counts successful steps back. With the start at the 20th record, fifteen
                ' MovePrevious calls leave PageBeginItem on the 5th record's PINUMBER.
                DD = 1
                Do While DD <= 15
                    Rs2.MovePrevious()
                    ' Starting at the 4th record, three steps reach the 1st record, and the fourth
                    ' MovePrevious hits BOF.
                    If Not Rs2.BOF Then
                        PageBeginItem = Rs2.Fields("PINUMBER").Value
                        DD = DD + 1
                    Else
                        ' MoveNext returns from BOF to the first record, so the page start stops
                        ' at the beginning. DD is set past the limit and the loop exits at once.
                        Rs2.MoveNext()
                        PageBeginItem = Rs2.Fields("PINUMBER").Value
                        DD = 16
                        Exit Do
                    End If
                Loop

            Else
                ' When the key is not found, the user is told, PageBeginItem keeps its value, and
                ' the current page is still redrawn below.
                MsgBox("NOT FOUND, NOT CHANGE !")
                PageBeginItem = PageBeginItem
            End If

            ' PiQtRcdShow is called on both paths, so the display always reflects PageBeginItem
            ' after the click.
            Call PiQtRcdShow()


        End If

    End Sub

    ''' <summary>
    ''' Moves forward one page in "ODQTRCD" mode by making the previous page's end key, PageEndItem,
    ''' the new page start.
    ''' </summary>
    Private Sub Cmd11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd11.Click
        If TxtR1Show = "ODQTRCD" Then

            ' PageEndItem is accepted only if Seek finds it in Rs2; otherwise PageBeginItem stays
            ' as it was and the same page is redrawn.
            Rs2.Seek(PageEndItem, ADODB.SeekEnum.adSeekFirstEQ)
            If Not Rs2.EOF Then
                PageBeginItem = PageEndItem
            Else
                PageBeginItem = PageBeginItem
            End If

            Call PiQtRcdShow()

        End If

    End Sub
    ''' <summary>
    ''' In "ODQTRCD" mode this button hands the lookup to RcrdItemSeek; in other modes it does
    ''' nothing.
    ''' </summary>
    Private Sub Cmd12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd12.Click
        If TxtR1Show = "ODQTRCD" Then

            Call RcrdItemSeek()
        End If
    End Sub


End Class
