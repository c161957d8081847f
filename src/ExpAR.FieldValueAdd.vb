' Fills a fixed set of seventeen text boxes, Txt0 to Txt16, with the fields of the current record,
' using a field layout chosen by the display mode in TxtR1Show. It also pages backward and forward
' through the Rs2 listing in the ODQTRCD mode. The recordsets (Rs1, Rs2, RsQtst), the GG fill
' flag, CaseType and the DD loop counter all live in ProSinMdl01, so those recordsets must be open
' and positioned before FieldValueAdd runs. The paging handlers only move PageBeginItem and then
' hand the redraw to PiQtRcdShow. CmdEnd_Click releases the recordsets through CloseRsConn before
' the form closes.
Partial Public Class ExpAR
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each call replaces Txt0 to Txt16 with new TextBox instances, so earlier boxes and their text
    ''' are dropped. Sizes scale with ProSinMdl01: for example, FontRate 1.25 gives a 15-point font,
    ''' and ScrRate 0.0625 gives CInt(25) = 25 for the height.
    ''' </summary>
    Public Sub FieldValueAdd()
        Txt0 = New System.Windows.Forms.TextBox()
        Txt0.Font = New System.Drawing.Font("細明體", CSng(ProSinMdl01.FontRate * 12))
        Txt0.Height = CInt(ProSinMdl01.ScrRate * 400)
        Txt1 = New System.Windows.Forms.TextBox()
        Txt1.Font = New System.Drawing.Font("細明體", CSng(ProSinMdl01.FontRate * 12))
        Txt1.Height = CInt(ProSinMdl01.ScrRate * 400)
        Txt2 = New System.Windows.Forms.TextBox()
        Txt2.Font = New System.Drawing.Font("細明體", CSng(ProSinMdl01.FontRate * 12))
        Txt2.Height = CInt(ProSinMdl01.ScrRate * 400)
        Txt3 = New System.Windows.Forms.TextBox()
        Txt3.Font = New System.Drawing.Font("細明體", CSng(ProSinMdl01.FontRate * 12))
        Txt3.Height = CInt(ProSinMdl01.ScrRate * 400)
        Txt4 = New System.Windows.Forms.TextBox()
        Txt4.Font = New System.Drawing.Font("細明體", CSng(ProSinMdl01.FontRate * 12))
        Txt4.Height = CInt(ProSinMdl01.ScrRate * 400)
        Txt5 = New System.Windows.Forms.TextBox()
        Txt5.Font = New System.Drawing.Font("細明體", CSng(ProSinMdl01.FontRate * 12))
        Txt5.Height = CInt(ProSinMdl01.ScrRate * 400)
        Txt6 = New System.Windows.Forms.TextBox()
        Txt6.Font = New System.Drawing.Font("細明體", CSng(ProSinMdl01.FontRate * 12))
        Txt6.Height = CInt(ProSinMdl01.ScrRate * 400)
        Txt7 = New System.Windows.Forms.TextBox()
        Txt7.Font = New System.Drawing.Font("細明體", CSng(ProSinMdl01.FontRate * 12))
        Txt7.Height = CInt(ProSinMdl01.ScrRate * 400)
        Txt8 = New System.Windows.Forms.TextBox()
        Txt8.Font = New System.Drawing.Font("細明體", CSng(ProSinMdl01.FontRate * 12))
        Txt8.Height = CInt(ProSinMdl01.ScrRate * 400)
        Txt9 = New System.Windows.Forms.TextBox()
        Txt9.Font = New System.Drawing.Font("細明體", CSng(ProSinMdl01.FontRate * 12))
        Txt9.Height = CInt(ProSinMdl01.ScrRate * 400)
        Txt10 = New System.Windows.Forms.TextBox()
        Txt10.Font = New System.Drawing.Font("細明體", CSng(ProSinMdl01.FontRate * 12))
        Txt10.Height = CInt(ProSinMdl01.ScrRate * 400)
        Txt11 = New System.Windows.Forms.TextBox()
        Txt11.Font = New System.Drawing.Font("細明體", CSng(ProSinMdl01.FontRate * 12))
        Txt11.Height = CInt(ProSinMdl01.ScrRate * 400)
        Txt12 = New System.Windows.Forms.TextBox()
        Txt12.Font = New System.Drawing.Font("細明體", CSng(ProSinMdl01.FontRate * 12))
        Txt12.Height = CInt(ProSinMdl01.ScrRate * 400)
        Txt13 = New System.Windows.Forms.TextBox()
        Txt13.Font = New System.Drawing.Font("細明體", CSng(ProSinMdl01.FontRate * 12))
        Txt13.Height = CInt(ProSinMdl01.ScrRate * 400)
        Txt14 = New System.Windows.Forms.TextBox()
        Txt14.Font = New System.Drawing.Font("細明體", CSng(ProSinMdl01.FontRate * 12))
        Txt14.Height = CInt(ProSinMdl01.ScrRate * 400)
        Txt15 = New System.Windows.Forms.TextBox()
        Txt15.Font = New System.Drawing.Font("細明體", CSng(ProSinMdl01.FontRate * 12))
        Txt15.Height = CInt(ProSinMdl01.ScrRate * 400)
        Txt16 = New System.Windows.Forms.TextBox()
        Txt16.Font = New System.Drawing.Font("細明體", CSng(ProSinMdl01.FontRate * 12))
        Txt16.Height = CInt(ProSinMdl01.ScrRate * 400)

        ' ODQTRCD reads the current row of Rs2. In every mode, GG "1" fills the boxes and GG "0"
        ' blanks them. Any other GG value, or a mode not tested below, leaves every box with the
        ' empty text of a newly created TextBox.
        If TxtR1Show = "ODQTRCD" Then
            If ProSinMdl01.GG = "1" Then
                ' Here only PINUMBER and ODRNBR are tested for DBNull, which maps to an empty box.
                ' The remaining fields are assigned directly.
                If Not IsDBNull(ProSinMdl01.Rs2.Fields("PINUMBER").Value) Then
                    Txt0.Text = ProSinMdl01.Rs2.Fields("PINUMBER").Value
                Else
                    Txt0.Text = ""
                End If
                If Not IsDBNull(ProSinMdl01.Rs2.Fields("ODRNBR").Value) Then
                    Txt1.Text = ProSinMdl01.Rs2.Fields("ODRNBR").Value
                Else
                    Txt1.Text = ""
                End If
                Txt2.Text = ProSinMdl01.Rs2.Fields("DATE").Value
                Txt3.Text = ProSinMdl01.Rs2.Fields("TLE").Value
                Txt4.Text = ProSinMdl01.Rs2.Fields("COUNTRY").Value
                Txt5.Text = ProSinMdl01.Rs2.Fields("TERMS").Value
                Txt6.Text = ProSinMdl01.Rs2.Fields("QDLR").Value
                Txt7.Text = ProSinMdl01.Rs2.Fields("QRAT").Value
                Txt8.Text = ProSinMdl01.Rs2.Fields("QCAC").Value
                Txt9.Text = ProSinMdl01.Rs2.Fields("AM").Value
                Txt10.Text = ProSinMdl01.Rs2.Fields("PUMRK").Value
                Txt11.Text = ProSinMdl01.Rs2.Fields("CUSTOMER").Value
                Txt12.Text = ProSinMdl01.Rs2.Fields("ADDRESS").Value
                Txt13.Text = ProSinMdl01.Rs2.Fields("CITY").Value
                Txt14.Text = ProSinMdl01.Rs2.Fields("ODRDTE").Value
                ' Boxes 0 to 14 carry the fifteen fields of this layout, and the last two stay
                ' empty.
                Txt15.Text = ""
                Txt16.Text = ""
            End If
            ' Tested separately from "1"; because GG holds one value, at most one of the two
            ' blocks runs.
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

        ' ODAM and QTAM share one layout, read from the current row of Rs1.
        If TxtR1Show = "ODAM" Or TxtR1Show = "QTAM" Then
            If ProSinMdl01.GG = "1" Then
                If Not IsDBNull(ProSinMdl01.Rs1.Fields("ITMREC").Value) Then
                    Txt0.Text = ProSinMdl01.Rs1.Fields("ITMREC").Value
                Else
                    Txt0.Text = ""
                End If
                If Not IsDBNull(ProSinMdl01.Rs1.Fields("CSREC").Value) Then
                    Txt1.Text = ProSinMdl01.Rs1.Fields("CSREC").Value
                Else
                    Txt1.Text = ""
                End If
                Txt2.Text = ProSinMdl01.Rs1.Fields("NBR").Value
                ' CaseType "ST" takes the description from DESP1; every other case type takes it
                ' from DES1.
                If ProSinMdl01.CaseType = "ST" Then
                    Txt3.Text = ProSinMdl01.Rs1.Fields("DESP1").Value
                Else
                    Txt3.Text = ProSinMdl01.Rs1.Fields("DES1").Value
                End If
                Txt4.Text = ProSinMdl01.Rs1.Fields("QTY").Value
                Txt5.Text = ProSinMdl01.Rs1.Fields("UNIT").Value
                Txt6.Text = ProSinMdl01.Rs1.Fields("QUP").Value
                Txt7.Text = ProSinMdl01.Rs1.Fields("FCTY").Value
                Txt8.Text = ProSinMdl01.Rs1.Fields("PICST").Value
                ' Txt9 comes from ExpTableStru.OPFT through CStr, not from the record, so it shows
                ' that value as it stands at call time, whatever row Rs1 is on.
                Txt9.Text = CStr(ExpTableStru.OPFT)
                Txt10.Text = ProSinMdl01.Rs1.Fields("CST").Value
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

        ' QTSTATU reads its own recordset, RsQtst, into boxes 0 to 13 with no DBNull or zero
        ' tests.
        If TxtR1Show = "QTSTATU" Then
            If ProSinMdl01.GG = "1" Then
                Txt0.Text = ProSinMdl01.RsQtst.Fields("OURNBR").Value
                Txt1.Text = ProSinMdl01.RsQtst.Fields("NBR").Value
                Txt2.Text = ProSinMdl01.RsQtst.Fields("PINUMBER").Value
                Txt3.Text = ProSinMdl01.RsQtst.Fields("ORCN").Value
                Txt4.Text = ProSinMdl01.RsQtst.Fields("NODRDTE").Value
                Txt5.Text = ProSinMdl01.RsQtst.Fields("QTY").Value
                Txt6.Text = ProSinMdl01.RsQtst.Fields("QUP").Value
                Txt7.Text = ProSinMdl01.RsQtst.Fields("CSTM").Value
                Txt8.Text = ProSinMdl01.RsQtst.Fields("QRAT").Value
                Txt9.Text = ProSinMdl01.RsQtst.Fields("COUNTRY").Value
                Txt10.Text = ProSinMdl01.RsQtst.Fields("FCTY").Value
                Txt11.Text = ProSinMdl01.RsQtst.Fields("CST").Value
                Txt12.Text = ProSinMdl01.RsQtst.Fields("DES1").Value
                Txt13.Text = ProSinMdl01.RsQtst.Fields("PICST").Value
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

        ' PKAM reads Rs1. Numeric fields compared with 0 show an empty box instead of "0".
        If TxtR1Show = "PKAM" Then
            If ProSinMdl01.GG = "1" Then
                Txt0.Text = ProSinMdl01.Rs1.Fields("ITMREC").Value
                Txt1.Text = ProSinMdl01.Rs1.Fields("PIODNB").Value
                ' CaseType "RT" takes the number from CSREC, other case types from RCN; in either
                ' case a 0 leaves Txt2 empty.
                If ProSinMdl01.CaseType = "RT" Then
                    If ProSinMdl01.Rs1.Fields("CSREC").Value <> 0 Then
                        Txt2.Text = ProSinMdl01.Rs1.Fields("CSREC").Value
                    Else
                        Txt2.Text = ""
                    End If
                Else
                    If ProSinMdl01.Rs1.Fields("RCN").Value <> 0 Then
                        Txt2.Text = ProSinMdl01.Rs1.Fields("RCN").Value
                    Else
                        Txt2.Text = ""
                    End If
                End If
                ' PK1 is joined to the PKTL text: PK1 = 12 with PKTL = "A" shows "12A". A PK1 of 0
                ' leaves the box empty, so PKTL never appears alone.
                If ProSinMdl01.Rs1.Fields("PK1").Value <> 0 Then
                    Txt3.Text = ProSinMdl01.Rs1.Fields("PK1").Value & ProSinMdl01.Rs1.Fields("PKTL").Value
                Else
                    Txt3.Text = ""
                End If
                ' PK2 uses the same PKTL suffix as PK1 and the same zero rule.
                If ProSinMdl01.Rs1.Fields("PK2").Value <> 0 Then
                    Txt4.Text = ProSinMdl01.Rs1.Fields("PK2").Value & ProSinMdl01.Rs1.Fields("PKTL").Value
                Else
                    Txt4.Text = ""
                End If
                ' The "######" pattern prints no digit for zero, so 0 becomes an empty string, and
                ' fractions round to whole numbers, so 12.6 shows "13".
                Txt5.Text = Format(ProSinMdl01.Rs1.Fields("CTN1").Value, "######")
                ' SQ has no zero test, so a 0 shows as "0".
                Txt6.Text = ProSinMdl01.Rs1.Fields("SQ").Value
                If ProSinMdl01.Rs1.Fields("NW").Value <> 0 Then
                    Txt7.Text = ProSinMdl01.Rs1.Fields("NW").Value
                Else
                    Txt7.Text = ""
                End If
                If ProSinMdl01.Rs1.Fields("GW").Value <> 0 Then
                    Txt8.Text = ProSinMdl01.Rs1.Fields("GW").Value
                Else
                    Txt8.Text = ""
                End If
                If ProSinMdl01.Rs1.Fields("MEA").Value <> 0 Then
                    Txt9.Text = ProSinMdl01.Rs1.Fields("MEA").Value
                Else
                    Txt9.Text = ""
                End If
                ' NBR, DES1 and DESP1 both appear here in separate boxes, unlike ODAM/QTAM, where
                ' CaseType picks one description.
                Txt10.Text = ProSinMdl01.Rs1.Fields("NBR").Value
                Txt11.Text = ProSinMdl01.Rs1.Fields("DES1").Value
                Txt12.Text = ProSinMdl01.Rs1.Fields("DESP1").Value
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

        ' PKMEA reads Rs2 into boxes 0 to 8. Each SUB and RES amount shows an empty box when it
        ' equals 0.
        If TxtR1Show = "PKMEA" Then
            If ProSinMdl01.GG = "1" Then
                Txt0.Text = ProSinMdl01.Rs2.Fields("FCTY").Value
                Txt1.Text = ProSinMdl01.Rs2.Fields("SNME").Value
                Txt2.Text = ProSinMdl01.Rs2.Fields("PIODNB").Value
                If ProSinMdl01.Rs2.Fields("SUBPKG").Value <> 0 Then
                    Txt3.Text = ProSinMdl01.Rs2.Fields("SUBPKG").Value
                Else
                    Txt3.Text = ""
                End If
                If ProSinMdl01.Rs2.Fields("SUBMEA").Value <> 0 Then
                    Txt4.Text = ProSinMdl01.Rs2.Fields("SUBMEA").Value
                Else
                    Txt4.Text = ""
                End If
                If ProSinMdl01.Rs2.Fields("SUBAMT").Value <> 0 Then
                    Txt5.Text = ProSinMdl01.Rs2.Fields("SUBAMT").Value
                Else
                    Txt5.Text = ""
                End If
                If ProSinMdl01.Rs2.Fields("RESMEA").Value <> 0 Then
                    Txt6.Text = ProSinMdl01.Rs2.Fields("RESMEA").Value
                Else
                    Txt6.Text = ""
                End If
                If ProSinMdl01.Rs2.Fields("RESAMT").Value <> 0 Then
                    Txt7.Text = ProSinMdl01.Rs2.Fields("RESAMT").Value
                Else
                    Txt7.Text = ""
                End If
                If ProSinMdl01.Rs2.Fields("SUBTGW").Value <> 0 Then
                    Txt8.Text = ProSinMdl01.Rs2.Fields("SUBTGW").Value
                Else
                    Txt8.Text = ""
                End If
                ' Boxes 9 to 16 are unused in this layout.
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

    ''' <summary>
    ''' CloseRsConn runs first so the recordsets and connection are released while this form is
    ''' still open. After Close, control passes to the EXPALL form.
    ''' </summary>
    Public Sub CmdEnd_Click(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        CloseRsConn()
        Close()
        My.Forms.EXPALL.Show()
    End Sub

    ''' <summary>
    ''' Steps the ODQTRCD listing back by up to fifteen records; other modes ignore the click.
    ''' </summary>
    Public Sub Cmd10_Click()
        If TxtR1Show = "ODQTRCD" Then
            ' adSeekFirstEQ places Rs2 on the first record whose index key equals PageBeginItem.
            ' With no match, EOF is true and the else branch runs.
            ProSinMdl01.Rs2.Seek(PageBeginItem, ADODB.SeekEnum.adSeekFirstEQ)
            If Not ProSinMdl01.Rs2.EOF Then
                ' DD is the shared counter from ProSinMdl01. Starting at 1 with a limit of 15, the
                ' loop makes at most fifteen MovePrevious steps. A page starting at the 40th
                ' record moves to the 25th, and PageBeginItem takes that record's PINUMBER.
                ProSinMdl01.DD = 1
                Do While ProSinMdl01.DD <= 15
                    ProSinMdl01.Rs2.MovePrevious()
                    ' Each step that lands on a record takes its PINUMBER as the new page start.
                    ' Starting at the 4th record, three steps succeed and the fourth reaches BOF.
                    If Not ProSinMdl01.Rs2.BOF Then
                        PageBeginItem = ProSinMdl01.Rs2.Fields("PINUMBER").Value
                        ProSinMdl01.DD = ProSinMdl01.DD + 1
                    Else
                        ' MoveNext steps back off BOF onto the first record so that its PINUMBER
                        ' can be read. Setting DD to 16 and leaving the loop make the first record
                        ' the new page start.
                        ProSinMdl01.Rs2.MoveNext()
                        PageBeginItem = ProSinMdl01.Rs2.Fields("PINUMBER").Value
                        ProSinMdl01.DD = 16
                        Exit Do
                    End If
                Loop
            Else
                ' On a failed seek the user is told nothing changed, and PageBeginItem keeps its
                ' value.
                MsgBox("NOT FOUND, NOT CHANGE !", MsgBoxStyle.OkOnly)
                PageBeginItem = PageBeginItem
            End If
            ' The redraw runs in both branches, so a failed seek redraws the same page.
            PiQtRcdShow()
        End If
    End Sub

    ''' <summary>
    ''' Moves the ODQTRCD listing forward so that the next page begins at the key held in
    ''' PageEndItem; other modes ignore the click.
    ''' </summary>
    Public Sub Cmd11_Click()
        If TxtR1Show = "ODQTRCD" Then
            ' The seek only checks that PageEndItem still matches a record in Rs2.
            ProSinMdl01.Rs2.Seek(PageEndItem, ADODB.SeekEnum.adSeekFirstEQ)
            If Not ProSinMdl01.Rs2.EOF Then
                PageBeginItem = PageEndItem
            Else
                PageBeginItem = PageBeginItem
            End If
            PiQtRcdShow()
        End If
    End Sub
End Class
