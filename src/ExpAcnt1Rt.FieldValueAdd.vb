' Builds and fills a row of seventeen text boxes, Txt0 through Txt16, for the form's current
' display mode, and handles three paging buttons for the mode that lists Rs2 records.
' FieldValueAdd reads shared state set outside it. TxtR1Show chooses which recordset and which
' fields feed the boxes, GG chooses between loading the current row ("1") and blanking the row
' ("0"), and CaseType picks between alternative fields. The recordsets must already sit on the
' wanted row before the call. The Cmd10 and Cmd11 handlers move PageBeginItem backward or forward
' by seeking Rs2 and then call PiQtRcdShow to redraw, while Cmd12 hands the lookup to
' RcrdItemSeek.
Imports System.Data.OleDb
Imports ADODB
Imports Microsoft.VisualBasic
Imports Microsoft.VisualBasic.FileIO.FileSystem
Imports PELNEREX.ProSinMdl01
Imports PELNEREX.ExportPublicMdl
Imports PELNEREX.ExpTableStru

Partial Public Class ExpAcnt1Rt
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each call replaces all seventeen Txt fields with fresh TextBox instances. This method only
    ''' creates and fills them and does not add them to the form's Controls. Font size and height
    ''' scale with ScrRate2 and ScrRate: for example ScrRate2 = 1.25 gives a 15-point font, and
    ''' ScrRate = 0.05 gives a height of 20. ScrRate2 must be positive, since Font rejects a size of
    ''' zero or less.
    ''' </summary>
    Public Sub FieldValueAdd()
        Me.Txt0 = New System.Windows.Forms.TextBox
        Me.Txt0.Font = New System.Drawing.Font("細明體", ScrRate2 * 12)
        Me.Txt0.Height = ScrRate * 400
        Me.Txt1 = New System.Windows.Forms.TextBox
        Me.Txt1.Font = New System.Drawing.Font("細明體", ScrRate2 * 12)
        Me.Txt1.Height = ScrRate * 400
        Me.Txt2 = New System.Windows.Forms.TextBox
        Me.Txt2.Font = New System.Drawing.Font("細明體", ScrRate2 * 12)
        Me.Txt2.Height = ScrRate * 400
        Me.Txt3 = New System.Windows.Forms.TextBox
        Me.Txt3.Font = New System.Drawing.Font("細明體", ScrRate2 * 12)
        Me.Txt3.Height = ScrRate * 400
        Me.Txt4 = New System.Windows.Forms.TextBox
        Me.Txt4.Font = New System.Drawing.Font("細明體", ScrRate2 * 12)
        Me.Txt4.Height = ScrRate * 400
        Me.Txt5 = New System.Windows.Forms.TextBox
        Me.Txt5.Font = New System.Drawing.Font("細明體", ScrRate2 * 12)
        Me.Txt5.Height = ScrRate * 400
        Me.Txt6 = New System.Windows.Forms.TextBox
        Me.Txt6.Font = New System.Drawing.Font("細明體", ScrRate2 * 12)
        Me.Txt6.Height = ScrRate * 400
        Me.Txt7 = New System.Windows.Forms.TextBox
        Me.Txt7.Font = New System.Drawing.Font("細明體", ScrRate2 * 12)
        Me.Txt7.Height = ScrRate * 400
        Me.Txt8 = New System.Windows.Forms.TextBox
        Me.Txt8.Font = New System.Drawing.Font("細明體", ScrRate2 * 12)
        Me.Txt8.Height = ScrRate * 400
        Me.Txt9 = New System.Windows.Forms.TextBox
        Me.Txt9.Font = New System.Drawing.Font("細明體", ScrRate2 * 12)
        Me.Txt9.Height = ScrRate * 400
        Me.Txt10 = New System.Windows.Forms.TextBox
        Me.Txt10.Font = New System.Drawing.Font("細明體", ScrRate2 * 12)
        Me.Txt10.Height = ScrRate * 400
        Me.Txt11 = New System.Windows.Forms.TextBox
        Me.Txt11.Font = New System.Drawing.Font("細明體", ScrRate2 * 12)
        Me.Txt11.Height = ScrRate * 400
        Me.Txt12 = New System.Windows.Forms.TextBox
        Me.Txt12.Font = New System.Drawing.Font("細明體", ScrRate2 * 12)
        Me.Txt12.Height = ScrRate * 400
        Me.Txt13 = New System.Windows.Forms.TextBox
        Me.Txt13.Font = New System.Drawing.Font("細明體", ScrRate2 * 12)
        Me.Txt13.Height = ScrRate * 400
        Me.Txt14 = New System.Windows.Forms.TextBox
        Me.Txt14.Font = New System.Drawing.Font("細明體", ScrRate2 * 12)
        Me.Txt14.Height = ScrRate * 400
        Me.Txt15 = New System.Windows.Forms.TextBox
        Me.Txt15.Font = New System.Drawing.Font("細明體", ScrRate2 * 12)
        Me.Txt15.Height = ScrRate * 400
        Me.Txt16 = New System.Windows.Forms.TextBox
        Me.Txt16.Font = New System.Drawing.Font("細明體", ScrRate2 * 12)
        Me.Txt16.Height = ScrRate * 400
        ' The mode blocks below are separate If statements, not ElseIf, so every test runs.
        ' Because TxtR1Show holds one value and the tested values differ, at most one block fills
        ' the boxes. When GG is neither "1" nor "0", the new boxes keep their empty default text.
        If TxtR1Show = "ODQTRCD" Then
            If GG = "1" Then
                ' Only PINUMBER and ODRNBR are checked for DBNull, and a null becomes an empty
                ' box. The other Rs2 fields are assigned straight to Text through implicit
                ' conversion from Object.
                If Not IsDBNull(Rs2.Fields("PINUMBER").Value) Then
                    Me.Txt0.Text = Rs2.Fields("PINUMBER").Value
                Else
                    Me.Txt0.Text = ""
                End If
                If Not IsDBNull(Rs2.Fields("ODRNBR").Value) Then
                    Me.Txt1.Text = Rs2.Fields("ODRNBR").Value
                Else
                    Me.Txt1.Text = ""
                End If
                Me.Txt2.Text = Rs2.Fields("DATE").Value
                Me.Txt3.Text = Rs2.Fields("TLE").Value
                Me.Txt4.Text = Rs2.Fields("COUNTRY").Value
                Me.Txt5.Text = Rs2.Fields("TERMS").Value
                Me.Txt6.Text = Rs2.Fields("QDLR").Value
                Me.Txt7.Text = Rs2.Fields("QRAT").Value
                Me.Txt8.Text = Rs2.Fields("QCAC").Value
                Me.Txt9.Text = Rs2.Fields("AM").Value
                Me.Txt10.Text = Rs2.Fields("PUMRK").Value
                Me.Txt11.Text = Rs2.Fields("CUSTOMER").Value
                Me.Txt12.Text = Rs2.Fields("ADDRESS").Value
                Me.Txt13.Text = Rs2.Fields("CITY").Value
                Me.Txt14.Text = Rs2.Fields("ODRDTE").Value
                Me.Txt15.Text = ""
                Me.Txt16.Text = ""
            End If
            ' GG = "0" blanks every box, giving an empty row with the same seventeen-box layout.
            If GG = "0" Then
                Me.Txt0.Text = ""
                Me.Txt1.Text = ""
                Me.Txt2.Text = ""
                Me.Txt3.Text = ""
                Me.Txt4.Text = ""
                Me.Txt5.Text = ""
                Me.Txt6.Text = ""
                Me.Txt7.Text = ""
                Me.Txt8.Text = ""
                Me.Txt9.Text = ""
                Me.Txt10.Text = ""
                Me.Txt11.Text = ""
                Me.Txt12.Text = ""
                Me.Txt13.Text = ""
                Me.Txt14.Text = ""
                Me.Txt15.Text = ""
                Me.Txt16.Text = ""
            End If
        End If
        ' ODAM and QTAM share one field layout, read from the current Rs1 row.
        If TxtR1Show = "ODAM" Or TxtR1Show = "QTAM" Then
            If GG = "1" Then
                If Not IsDBNull(Rs1.Fields("ITMREC").Value) Then
                    Me.Txt0.Text = Rs1.Fields("ITMREC").Value
                Else
                    Me.Txt0.Text = ""
                End If
                If Not IsDBNull(Rs1.Fields("CSREC").Value) Then
                    Me.Txt1.Text = Rs1.Fields("CSREC").Value
                Else
                    Me.Txt1.Text = ""
                End If
                Me.Txt2.Text = Rs1.Fields("NBR").Value
                ' CaseType "ST" shows DESP1 in Txt3, and any other CaseType shows DES1.
                If CaseType = "ST" Then
                    Me.Txt3.Text = Rs1.Fields("DESP1").Value
                Else
                    Me.Txt3.Text = Rs1.Fields("DES1").Value
                End If
                Me.Txt4.Text = Rs1.Fields("QTY").Value
                Me.Txt5.Text = Rs1.Fields("UNIT").Value
                Me.Txt6.Text = Rs1.Fields("QUP").Value
                Me.Txt7.Text = Rs1.Fields("FCTY").Value
                Me.Txt8.Text = Rs1.Fields("PICST").Value
                ' Txt9 takes the shared OPFT value rather than an Rs1 field, so OPFT must be set
                ' before this method runs.
                Me.Txt9.Text = OPFT
                Me.Txt10.Text = Rs1.Fields("CST").Value
                Me.Txt11.Text = ""
                Me.Txt12.Text = ""
                Me.Txt13.Text = ""
                Me.Txt14.Text = ""
                Me.Txt15.Text = ""
                Me.Txt16.Text = ""
            End If
            If GG = "0" Then
                Me.Txt0.Text = ""
                Me.Txt1.Text = ""
                Me.Txt2.Text = ""
                Me.Txt3.Text = ""
                Me.Txt4.Text = ""
                Me.Txt5.Text = ""
                Me.Txt6.Text = ""
                Me.Txt7.Text = ""
                Me.Txt8.Text = ""
                Me.Txt9.Text = ""
                Me.Txt10.Text = ""
                Me.Txt11.Text = ""
                Me.Txt12.Text = ""
                Me.Txt13.Text = ""
                Me.Txt14.Text = ""
                Me.Txt15.Text = ""
                Me.Txt16.Text = ""
            End If
        End If
        ' QTSTATU reads RsQtst into Txt0 through Txt13 with no DBNull or zero checks, and leaves
        ' the last three boxes blank.
        If TxtR1Show = "QTSTATU" Then
            If GG = "1" Then
                Me.Txt0.Text = RsQtst.Fields("OURNBR").Value
                Me.Txt1.Text = RsQtst.Fields("NBR").Value
                Me.Txt2.Text = RsQtst.Fields("PINUMBER").Value
                Me.Txt3.Text = RsQtst.Fields("ORCN").Value
                Me.Txt4.Text = RsQtst.Fields("NODRDTE").Value

                Me.Txt5.Text = RsQtst.Fields("QTY").Value
                Me.Txt6.Text = RsQtst.Fields("QUP").Value
                Me.Txt7.Text = RsQtst.Fields("CSTM").Value
                Me.Txt8.Text = RsQtst.Fields("QRAT").Value
                Me.Txt9.Text = RsQtst.Fields("COUNTRY").Value
                Me.Txt10.Text = RsQtst.Fields("FCTY").Value
                Me.Txt11.Text = RsQtst.Fields("CST").Value
                Me.Txt12.Text = RsQtst.Fields("DES1").Value
                Me.Txt13.Text = RsQtst.Fields("PICST").Value
                Me.Txt14.Text = ""
                Me.Txt15.Text = ""
                Me.Txt16.Text = ""
            End If
            If GG = "0" Then
                Me.Txt0.Text = ""
                Me.Txt1.Text = ""
                Me.Txt2.Text = ""
                Me.Txt3.Text = ""
                Me.Txt4.Text = ""
                Me.Txt5.Text = ""
                Me.Txt6.Text = ""
                Me.Txt7.Text = ""
                Me.Txt8.Text = ""
                Me.Txt9.Text = ""
                Me.Txt10.Text = ""
                Me.Txt11.Text = ""
                Me.Txt12.Text = ""
                Me.Txt13.Text = ""
                Me.Txt14.Text = ""
                Me.Txt15.Text = ""
                Me.Txt16.Text = ""
            End If
        End If
        ' PKAM reads Rs1 but, unlike ODAM, turns several numeric zeros into blank boxes instead of
        ' showing "0".
        If TxtR1Show = "PKAM" Then
            If GG = "1" Then
                Me.Txt0.Text = Rs1.Fields("ITMREC").Value
                Me.Txt1.Text = Rs1.Fields("PIODNB").Value
                ' CaseType "RT" shows CSREC in Txt2, and other types show RCN. In both cases a
                ' zero value gives a blank box.
                If CaseType = "RT" Then
                    If Not Rs1.Fields("CSREC").Value = 0 Then
                        Me.Txt2.Text = Rs1.Fields("CSREC").Value
                    Else
                        Me.Txt2.Text = ""
                    End If
                Else
                    If Not Rs1.Fields("RCN").Value = 0 Then
                        Me.Txt2.Text = Rs1.Fields("RCN").Value
                    Else
                        Me.Txt2.Text = ""
                    End If
                End If
                ' Package counts are joined with the PKTL field text. For example, PK1 = 12 with
                ' PKTL holding "X" shows "12X", while PK1 = 0 leaves the box blank whatever PKTL
                ' holds.
                If Not Rs1.Fields("PK1").Value = 0 Then
                    Me.Txt3.Text = Rs1.Fields("PK1").Value & Rs1.Fields("PKTL").Value
                Else
                    Me.Txt3.Text = ""
                End If
                If Not Rs1.Fields("PK2").Value = 0 Then
                    Me.Txt4.Text = Rs1.Fields("PK2").Value & Rs1.Fields("PKTL").Value
                Else
                    Me.Txt4.Text = ""
                End If
                ' The "######" pattern drops a zero completely, so CTN1 = 0 shows blank. It also
                ' rounds fractions to whole numbers, so 12.6 shows 13.
                Me.Txt5.Text = Format(Rs1.Fields("CTN1").Value, "######")
                ' SQ has no zero check, so a zero here shows as "0".
                Me.Txt6.Text = Rs1.Fields("SQ").Value
                If Not Rs1.Fields("NW").Value = 0 Then
                    Me.Txt7.Text = Rs1.Fields("NW").Value
                Else
                    Me.Txt7.Text = ""
                End If
                If Not Rs1.Fields("GW").Value = 0 Then
                    Me.Txt8.Text = Rs1.Fields("GW").Value
                Else
                    Me.Txt8.Text = ""
                End If
                If Not Rs1.Fields("MEA").Value = 0 Then
                    Me.Txt9.Text = Rs1.Fields("MEA").Value
                Else
                    Me.Txt9.Text = ""
                End If
                Me.Txt10.Text = Rs1.Fields("NBR").Value
                Me.Txt11.Text = Rs1.Fields("DES1").Value
                Me.Txt12.Text = Rs1.Fields("DESP1").Value
                Me.Txt13.Text = ""
                Me.Txt14.Text = ""
                Me.Txt15.Text = ""
                Me.Txt16.Text = ""
            End If
            If GG = "0" Then
                Me.Txt0.Text = ""
                Me.Txt1.Text = ""
                Me.Txt2.Text = ""
                Me.Txt3.Text = ""
                Me.Txt4.Text = ""
                Me.Txt5.Text = ""
                Me.Txt6.Text = ""
                Me.Txt7.Text = ""
                Me.Txt8.Text = ""
                Me.Txt9.Text = ""
                Me.Txt10.Text = ""
                Me.Txt11.Text = ""
                Me.Txt12.Text = ""
                Me.Txt13.Text = ""
                Me.Txt14.Text = ""
                Me.Txt15.Text = ""
                Me.Txt16.Text = ""
            End If
        End If
        ' PKMEA reads Rs15. The six numeric values from SUBPKG to SUBTGW each show blank when
        ' zero, and Txt9 onward stay empty.
        If TxtR1Show = "PKMEA" Then
            If GG = "1" Then
                Me.Txt0.Text = Rs15.Fields("FCTY").Value
                Me.Txt1.Text = Rs15.Fields("SNME").Value
                Me.Txt2.Text = Rs15.Fields("PIODNB").Value
                If Not Rs15.Fields("SUBPKG").Value = 0 Then
                    Me.Txt3.Text = Rs15.Fields("SUBPKG").Value
                Else
                    Me.Txt3.Text = ""
                End If
                If Not Rs15.Fields("SUBMEA").Value = 0 Then
                    Me.Txt4.Text = Rs15.Fields("SUBMEA").Value
                Else
                    Me.Txt4.Text = ""
                End If
                If Not Rs15.Fields("SUBAMT").Value = 0 Then
                    Me.Txt5.Text = Rs15.Fields("SUBAMT").Value
                Else
                    Me.Txt5.Text = ""
                End If
                If Not Rs15.Fields("RESMEA").Value = 0 Then
                    Me.Txt6.Text = Rs15.Fields("RESMEA").Value
                Else
                    Me.Txt6.Text = ""
                End If
                If Not Rs15.Fields("RESAMT").Value = 0 Then
                    Me.Txt7.Text = Rs15.Fields("RESAMT").Value
                Else
                    Me.Txt7.Text = ""
                End If
                If Not Rs15.Fields("SUBTGW").Value = 0 Then
                    Me.Txt8.Text = Rs15.Fields("SUBTGW").Value
                Else
                    Me.Txt8.Text = ""
                End If
                Me.Txt9.Text = ""
                Me.Txt10.Text = ""
                Me.Txt11.Text = ""
                Me.Txt12.Text = ""
                Me.Txt13.Text = ""
                Me.Txt14.Text = ""
                Me.Txt15.Text = ""
                Me.Txt16.Text = ""
            End If
            If GG = "0" Then
                Me.Txt0.Text = ""
                Me.Txt1.Text = ""
                Me.Txt2.Text = ""
                Me.Txt3.Text = ""
                Me.Txt4.Text = ""
                Me.Txt5.Text = ""
                Me.Txt6.Text = ""
                Me.Txt7.Text = ""
                Me.Txt8.Text = ""
                Me.Txt9.Text = ""
                Me.Txt10.Text = ""
                Me.Txt11.Text = ""
                Me.Txt12.Text = ""
                Me.Txt13.Text = ""
                Me.Txt14.Text = ""
                Me.Txt15.Text = ""
                Me.Txt16.Text = ""
            End If
        End If
    End Sub

    ''' <summary>
    ''' Pages backward in the Rs2 listing by moving PageBeginItem up to fifteen rows earlier, then
    ''' redraws through PiQtRcdShow. Nothing happens outside the ODQTRCD mode.
    ''' </summary>
    Private Sub Cmd10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd10.Click
        If TxtR1Show = "ODQTRCD" Then
            ' ADODB Seek looks for the row whose current index key equals PageBeginItem. With no
            ' match the recordset is left at EOF, which the test below treats as not found.
            Rs2.Seek(PageBeginItem)
            If Not Rs2.EOF Then
                DD = 1
                ' DD counts steps taken, and the loop moves back at most fifteen rows, storing
                ' each row's PINUMBER as it goes. Starting on the 20th row it ends on the 5th.
                ' Starting on the 10th, the tenth MovePrevious reaches BOF, MoveNext returns to
                ' the 1st row, and that row becomes the page start.
                Do While DD <= 15
                    Rs2.MovePrevious()
                    If Not Rs2.BOF Then
                        PageBeginItem = Rs2.Fields("PINUMBER").Value
                        DD = DD + 1
                    Else
                        ' Stepping forward again is needed because fields cannot be read while the
                        ' recordset is positioned before the first row.
                        Rs2.MoveNext()
                        PageBeginItem = Rs2.Fields("PINUMBER").Value
                        DD = 16
                        Exit Do
                    End If
                Loop
            Else
                ' On a missed seek PageBeginItem keeps its value, and the page is still redrawn
                ' below.
                MsgBox("NOT FOUND, NOT CHANGE !")
                PageBeginItem = PageBeginItem
            End If
            PiQtRcdShow()
        End If
    End Sub

    ''' <summary>
    ''' Pages forward by making PageEndItem the new PageBeginItem, but only when Rs2 still holds a
    ''' row with that key. Otherwise the start stays where it was. PiQtRcdShow runs in both cases.
    ''' </summary>
    Private Sub Cmd11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd11.Click
        If TxtR1Show = "ODQTRCD" Then
            Rs2.Seek(PageEndItem)
            If Not Rs2.EOF Then
                PageBeginItem = PageEndItem
            Else
                PageBeginItem = PageBeginItem
            End If
            PiQtRcdShow()
        End If
    End Sub

    ''' <summary>
    ''' Acts only in the ODQTRCD mode, and the lookup itself is done by RcrdItemSeek.
    ''' </summary>
    Private Sub Cmd12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd12.Click
        If TxtR1Show = "ODQTRCD" Then
            Call RcrdItemSeek()
        End If
    End Sub

End Class
