' Saves edits from the Text3 input panel back to the Rs6 record whose CODE equals Text3(0). It
' then copies some of the saved values into the current row of DGd3. Six numeric boxes must pass a
' check before anything changes. The record is found by requerying and seeking on the CODE index;
' if none matches, every write is skipped and only the grid resize runs. Before the new values go
' in, null fields are reset, the thirty remark fields are filled, and TAXMARK is derived from the
' stored percentages.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient

Partial Public Class ExpOdrPrt
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' DGd3 is updated through CurrentRow, so the caller's grid selection decides which row
    ''' changes. A current row must exist, because CurrentRow is Nothing when none is selected.
    ''' </summary>
    Private Sub BtnSave_Click(sender As System.Object, e As System.EventArgs)
        ' Boxes 5 and 7 to 11 feed ODRAMT, DSCNT, DSCNTAMT, ADVAMT, UNPCNT and TAXPCNT. An empty
        ' box fails IsNumeric just like text does. The first failing box gets focus and the sub
        ' exits with the panel still visible and nothing written.
        For Each k As Integer In New Integer() {5, 7, 8, 9, 10, 11}
            If Not IsNumeric(Text3(k).Text) Then
                Text3(k).Focus()
                Exit Sub
            End If
        Next

        ' The panel is hidden only after every numeric check has passed.
        PanText3.Visible = False
        ' Requery reloads the recordset so Seek sees current data. Index must be set to CODE
        ' before Seek, because Seek searches the active index.
        Rs6.Requery()
        Rs6.Index = "CODE"
        Rs6.Seek(Text3(0).Text)
        ' With no match the cursor sits at EOF. GoTo skips all writes but still reaches the grid
        ' resize at EXIT_SUB.
        If Rs6.EOF = True Then
            GoTo EXIT_SUB
        End If
        Dim I As Integer
        ' Each null field is replaced before the edits are written. Only adVarWChar fields become
        ' an empty string; every other type, including other string types, gets 0. For example, a
        ' null adInteger field becomes 0. Update is called after each replacement.
        For I = 0 To Rs6.Fields.Count - 1
            If IsDBNull(Rs6.Fields(I).Value) Then
                If Rs6.Fields(I).Type = ADODB.DataTypeEnum.adVarWChar Then
                    Rs6.Fields(I).Value = ""
                Else
                    Rs6.Fields(I).Value = 0
                End If
                Rs6.Update()
            End If
        Next
        ' Boxes 2 to 4, 6 and 12 to 19 are assigned as raw text without the numeric check. With
        ' Option Strict Off, conversion to each field's type is left to ADO at assignment.
        Rs6.Fields("ODRNBR").Value = Text3(2).Text
        Rs6.Fields("ODRDTE").Value = Text3(3).Text
        Rs6.Fields("DELDTE").Value = Text3(4).Text
        Rs6.Fields("ODRAMT").Value = Text3(5).Text
        Rs6.Fields("CDLR").Value = Text3(6).Text
        Rs6.Fields("DSCNT").Value = Text3(7).Text
        Rs6.Fields("DSCNTAMT").Value = Text3(8).Text
        Rs6.Fields("ADVAMT").Value = Text3(9).Text
        Rs6.Fields("UNPCNT").Value = Text3(10).Text
        Rs6.Fields("TAXPCNT").Value = Text3(11).Text
        Rs6.Fields("INARMK").Value = Text3(12).Text
        Rs6.Fields("OTINA").Value = Text3(13).Text
        Rs6.Fields("INBRMK").Value = Text3(14).Text
        Rs6.Fields("OTINB").Value = Text3(15).Text
        Rs6.Fields("OUTARMK").Value = Text3(16).Text
        Rs6.Fields("OTOUTA").Value = Text3(17).Text
        Rs6.Fields("OUTBRMK").Value = Text3(18).Text
        Rs6.Fields("OTOUTB").Value = Text3(19).Text

        ' This pattern repeats for all thirty remarks, mapping Text3(19 + n) to RMKnn; for
        ' example, Text3(30) goes to RMK11. Whenever IsInputChar returns True for a box, the field
        ' is stored as an empty string instead of the box text.
        If Not IsInputChar(Text3(20).Text) Then
            Rs6.Fields("RMK01").Value = Text3(20).Text
        Else
            Rs6.Fields("RMK01").Value = ""
        End If
        If Not IsInputChar(Text3(21).Text) Then
            Rs6.Fields("RMK02").Value = Text3(21).Text
        Else
            Rs6.Fields("RMK02").Value = ""
        End If
        If Not IsInputChar(Text3(22).Text) Then
            Rs6.Fields("RMK03").Value = Text3(22).Text
        Else
            Rs6.Fields("RMK03").Value = ""
        End If
        If Not IsInputChar(Text3(23).Text) Then
            Rs6.Fields("RMK04").Value = Text3(23).Text
        Else
            Rs6.Fields("RMK04").Value = ""
        End If
        If Not IsInputChar(Text3(24).Text) Then
            Rs6.Fields("RMK05").Value = Text3(24).Text
        Else
            Rs6.Fields("RMK05").Value = ""
        End If
        If Not IsInputChar(Text3(25).Text) Then
            Rs6.Fields("RMK06").Value = Text3(25).Text
        Else
            Rs6.Fields("RMK06").Value = ""
        End If
        If Not IsInputChar(Text3(26).Text) Then
            Rs6.Fields("RMK07").Value = Text3(26).Text
        Else
            Rs6.Fields("RMK07").Value = ""
        End If
        If Not IsInputChar(Text3(27).Text) Then
            Rs6.Fields("RMK08").Value = Text3(27).Text
        Else
            Rs6.Fields("RMK08").Value = ""
        End If
        If Not IsInputChar(Text3(28).Text) Then
            Rs6.Fields("RMK09").Value = Text3(28).Text
        Else
            Rs6.Fields("RMK09").Value = ""
        End If
        If Not IsInputChar(Text3(29).Text) Then
            Rs6.Fields("RMK10").Value = Text3(29).Text
        Else
            Rs6.Fields("RMK10").Value = ""
        End If
        '11
        If Not IsInputChar(Text3(30).Text) Then
            Rs6.Fields("RMK11").Value = Text3(30).Text
        Else
            Rs6.Fields("RMK11").Value = ""
        End If
        If Not IsInputChar(Text3(31).Text) Then
            Rs6.Fields("RMK12").Value = Text3(31).Text
        Else
            Rs6.Fields("RMK12").Value = ""
        End If
        If Not IsInputChar(Text3(32).Text) Then
            Rs6.Fields("RMK13").Value = Text3(32).Text
        Else
            Rs6.Fields("RMK13").Value = ""
        End If
        If Not IsInputChar(Text3(33).Text) Then
            Rs6.Fields("RMK14").Value = Text3(33).Text
        Else
            Rs6.Fields("RMK14").Value = ""
        End If
        If Not IsInputChar(Text3(34).Text) Then
            Rs6.Fields("RMK15").Value = Text3(34).Text
        Else
            Rs6.Fields("RMK15").Value = ""
        End If
        '16
        If Not IsInputChar(Text3(35).Text) Then
            Rs6.Fields("RMK16").Value = Text3(35).Text
        Else
            Rs6.Fields("RMK16").Value = ""
        End If
        If Not IsInputChar(Text3(36).Text) Then
            Rs6.Fields("RMK17").Value = Text3(36).Text
        Else
            Rs6.Fields("RMK17").Value = ""
        End If
        If Not IsInputChar(Text3(37).Text) Then
            Rs6.Fields("RMK18").Value = Text3(37).Text
        Else
            Rs6.Fields("RMK18").Value = ""
        End If
        If Not IsInputChar(Text3(38).Text) Then
            Rs6.Fields("RMK19").Value = Text3(38).Text
        Else
            Rs6.Fields("RMK19").Value = ""
        End If
        If Not IsInputChar(Text3(39).Text) Then
            Rs6.Fields("RMK20").Value = Text3(39).Text
        Else
            Rs6.Fields("RMK20").Value = ""
        End If
        If Not IsInputChar(Text3(40).Text) Then
            Rs6.Fields("RMK21").Value = Text3(40).Text
        Else
            Rs6.Fields("RMK21").Value = ""
        End If
        If Not IsInputChar(Text3(41).Text) Then
            Rs6.Fields("RMK22").Value = Text3(41).Text
        Else
            Rs6.Fields("RMK22").Value = ""
        End If
        If Not IsInputChar(Text3(42).Text) Then
            Rs6.Fields("RMK23").Value = Text3(42).Text
        Else
            Rs6.Fields("RMK23").Value = ""
        End If
        If Not IsInputChar(Text3(43).Text) Then
            Rs6.Fields("RMK24").Value = Text3(43).Text
        Else
            Rs6.Fields("RMK24").Value = ""
        End If
        If Not IsInputChar(Text3(44).Text) Then
            Rs6.Fields("RMK25").Value = Text3(44).Text
        Else
            Rs6.Fields("RMK25").Value = ""
        End If
        '26
        If Not IsInputChar(Text3(45).Text) Then
            Rs6.Fields("RMK26").Value = Text3(45).Text
        Else
            Rs6.Fields("RMK26").Value = ""
        End If
        If Not IsInputChar(Text3(46).Text) Then
            Rs6.Fields("RMK27").Value = Text3(46).Text
        Else
            Rs6.Fields("RMK27").Value = ""
        End If
        If Not IsInputChar(Text3(47).Text) Then
            Rs6.Fields("RMK28").Value = Text3(47).Text
        Else
            Rs6.Fields("RMK28").Value = ""
        End If
        If Not IsInputChar(Text3(48).Text) Then
            Rs6.Fields("RMK29").Value = Text3(48).Text
        Else
            Rs6.Fields("RMK29").Value = ""
        End If
        If Not IsInputChar(Text3(49).Text) Then
            Rs6.Fields("RMK30").Value = Text3(49).Text
        Else
            Rs6.Fields("RMK30").Value = ""
        End If
        ' This first Update commits the typed values. TAXPCNT and UNPCNT are therefore read back
        ' below as stored, not as typed.
        Rs6.Update()
        ' Or evaluates both comparisons. The flag is "*" when either percentage is zero; for
        ' example, TAXPCNT 0 and UNPCNT 8 give "*", while 5 and 8 give an empty string.
        If Rs6.Fields("TAXPCNT").Value = 0 Or Rs6.Fields("UNPCNT").Value = 0 Then
            Rs6.Fields("TAXMARK").Value = "*"
        Else
            Rs6.Fields("TAXMARK").Value = ""
        End If

        ' A second Update is needed because TAXMARK was set after the first commit.
        Rs6.Update()

        '----------------------DGd3に表示
        DGd3(4, DGd3.CurrentRow.Index).Value = Rs6.Fields("DSCNT").Value
        ' Columns 4 and 5 receive DSCNT and DSCNTAMT. Columns 6 to 35 receive RMK01 to RMK30, so
        ' the column is the remark number plus 5; for example, RMK10 goes to column 15. Values
        ' come from the record rather than the text boxes, so a remark blanked by the IsInputChar
        ' test shows empty in the grid.
        DGd3(5, DGd3.CurrentRow.Index).Value = Rs6.Fields("DSCNTAMT").Value
        DGd3(6, DGd3.CurrentRow.Index).Value = Rs6.Fields("RMK01").Value
        DGd3(7, DGd3.CurrentRow.Index).Value = Rs6.Fields("RMK02").Value
        DGd3(8, DGd3.CurrentRow.Index).Value = Rs6.Fields("RMK03").Value
        '09
        DGd3(9, DGd3.CurrentRow.Index).Value = Rs6.Fields("RMK04").Value
        DGd3(10, DGd3.CurrentRow.Index).Value = Rs6.Fields("RMK05").Value
        DGd3(11, DGd3.CurrentRow.Index).Value = Rs6.Fields("RMK06").Value
        DGd3(12, DGd3.CurrentRow.Index).Value = Rs6.Fields("RMK07").Value
        DGd3(13, DGd3.CurrentRow.Index).Value = Rs6.Fields("RMK08").Value
        '14
        DGd3(14, DGd3.CurrentRow.Index).Value = Rs6.Fields("RMK09").Value
        DGd3(15, DGd3.CurrentRow.Index).Value = Rs6.Fields("RMK10").Value
        DGd3(16, DGd3.CurrentRow.Index).Value = Rs6.Fields("RMK11").Value
        DGd3(17, DGd3.CurrentRow.Index).Value = Rs6.Fields("RMK12").Value
        DGd3(18, DGd3.CurrentRow.Index).Value = Rs6.Fields("RMK13").Value
        '19
        DGd3(19, DGd3.CurrentRow.Index).Value = Rs6.Fields("RMK14").Value
        DGd3(20, DGd3.CurrentRow.Index).Value = Rs6.Fields("RMK15").Value
        DGd3(21, DGd3.CurrentRow.Index).Value = Rs6.Fields("RMK16").Value
        DGd3(22, DGd3.CurrentRow.Index).Value = Rs6.Fields("RMK17").Value
        DGd3(23, DGd3.CurrentRow.Index).Value = Rs6.Fields("RMK18").Value
        '24
        DGd3(24, DGd3.CurrentRow.Index).Value = Rs6.Fields("RMK19").Value
        DGd3(25, DGd3.CurrentRow.Index).Value = Rs6.Fields("RMK20").Value
        DGd3(26, DGd3.CurrentRow.Index).Value = Rs6.Fields("RMK21").Value
        DGd3(27, DGd3.CurrentRow.Index).Value = Rs6.Fields("RMK22").Value
        DGd3(28, DGd3.CurrentRow.Index).Value = Rs6.Fields("RMK23").Value
        '29
        DGd3(29, DGd3.CurrentRow.Index).Value = Rs6.Fields("RMK24").Value
        DGd3(30, DGd3.CurrentRow.Index).Value = Rs6.Fields("RMK25").Value
        DGd3(31, DGd3.CurrentRow.Index).Value = Rs6.Fields("RMK26").Value
        DGd3(32, DGd3.CurrentRow.Index).Value = Rs6.Fields("RMK27").Value
        DGd3(33, DGd3.CurrentRow.Index).Value = Rs6.Fields("RMK28").Value
        DGd3(34, DGd3.CurrentRow.Index).Value = Rs6.Fields("RMK29").Value
        DGd3(35, DGd3.CurrentRow.Index).Value = Rs6.Fields("RMK30").Value
        '----------------------------------------------------------------

EXIT_SUB:
        ' This runs on both the saved path and the not-found path. The width scales a fixed 9600
        ' by ScrRate2; for example, a rate of 0.1 gives 960.
        DGd3.Width = ScrRate2 * 9600
        ' Refresh redraws the grid so the new cell values and width appear at once.
        DGd3.Refresh()
    End Sub

End Class
