' Saves the values typed into the order-print panel back to one record of Rs6 and then copies the
' saved values into DGd3's current row. The handler first checks six numeric boxes, then hides
' PanText3, requeries Rs6 and seeks the record whose CODE key equals EE. It replaces null fields
' with empty or zero values, copies Text3(2) through Text3(49) into named fields and commits them
' with one Update. Only after that does it read the fields back into the grid. Text3, Rs6, EE,
' DGd3, PanText3 and ScrRate2 are form-level state shared with the rest of the class, and the grid
' is resized and repainted whether or not a record was found.
Partial Public Class ExpOdrPrt
    Inherits System.Windows.Forms.Form

#Region "檔案存檔"
    ''' <summary>
    ''' The order of steps matters: validate, then hide the panel, then seek and write, then mirror
    ''' to the grid. Nothing is written unless every checked box is numeric and the seek lands on a
    ''' record.
    ''' </summary>
    Private Sub BtnSaveOLD_Click(sender As Object, e As EventArgs)

        ' Only boxes 5, 7, 8, 9, 10 and 11 are checked with IsNumeric, and only the first failing
        ' box in that order gets focus. For example, if box 7 holds "abc" and box 9 holds "x",
        ' focus goes to box 7 and the sub returns. Box 6, the currency, and all other boxes are
        ' written as text without any check.
        For Each k As Integer In New Integer() {5, 7, 8, 9, 10, 11}
            If Not IsNumeric(Text3(k).Text) Then
                Text3(k).Focus()
                Exit Sub
            End If
        Next

        ' Hiding the panel only after validation keeps it open for correction when a number is
        ' rejected. Once hidden, it stays hidden even if the seek below finds no record.
        PanText3.Visible = False

        With Rs6
            ' Requery reloads the recordset so the seek sees current rows. Seek follows the index
            ' set on the next line, so the Index assignment must come before Seek.
            Rs6.Requery()
            Rs6.Index = "CODE"
            Rs6.Seek(EE)
            ' When no record matches EE, the record and the grid row are left untouched and
            ' control falls through to the resize below.
            If Not Rs6.EOF Then
                ' Each field of the sought record that holds DBNull is given a default: an empty
                ' string when its type code is 202, otherwise 0. Update runs after each
                ' replacement, so these defaults are committed before any typed value is assigned.
                ' After this loop, the later grid copy reads no DBNull from fields that were null
                ' here.
                For i = 0 To .Fields.Count - 1
                    If IsDBNull(Rs6.Fields(i).Value) Then
                        If Rs6.Fields(i).Type = 202 Then
                            Rs6.Fields(i).Value = ""
                        Else
                            Rs6.Fields(i).Value = 0
                        End If
                        Rs6.Update()
                    End If
                Next

                ' These three fields and the amounts below are assigned raw TextBox strings.
                ' Converting each string to the column's type is left to the recordset.
                Rs6.Fields("ODRNBR").Value = Text3(2).Text
                Rs6.Fields("ODRDTE").Value = Text3(3).Text
                Rs6.Fields("DELDTE").Value = Text3(4).Text

                ' The amount and quantity fields take boxes 5 and 7 to 11, which passed the
                ' numeric check above.
                Rs6.Fields("ODRAMT").Value = Text3(5).Text      '訂單金額
                Rs6.Fields("CDLR").Value = Text3(6).Text        '幣別
                Rs6.Fields("DSCNT").Value = Text3(7).Text       '折扣
                Rs6.Fields("DSCNTAMT").Value = Text3(8).Text    '扣除金額
                Rs6.Fields("ADVAMT").Value = Text3(9).Text      '訂金
                Rs6.Fields("UNPCNT").Value = Text3(10).Text     '未稅數量
                Rs6.Fields("TAXPCNT").Value = Text3(11).Text    '含稅數量
                Rs6.Fields("INARMK").Value = Text3(12).Text     '內盒A備註
                Rs6.Fields("OTINA").Value = Text3(13).Text      '內盒A外觀
                Rs6.Fields("INBRMK").Value = Text3(14).Text     '內盒B備註
                Rs6.Fields("OTINB").Value = Text3(15).Text      '內盒B外觀
                Rs6.Fields("OUTARMK").Value = Text3(16).Text    '外箱A備註
                Rs6.Fields("OTOUTA").Value = Text3(17).Text     '外箱A外觀
                Rs6.Fields("OUTBRMK").Value = Text3(18).Text    '外箱B備註
                Rs6.Fields("OTOUTB").Value = Text3(19).Text     '外箱B外觀
                ' Remarks follow one pattern: Text3(19 + n) goes to RMKnn, so Text3(20) feeds
                ' RMK01 and Text3(33) feeds RMK14, up to Text3(49) and RMK30. CChar passes only
                ' the first character of the text to IsInputChar. When that returns True, the
                ' field is stored as an empty string instead of the typed text.
                If Not IsInputChar(CChar(Text3(20).Text)) Then
                    Rs6.Fields("RMK01").Value = Text3(20).Text
                Else
                    Rs6.Fields("RMK01").Value = ""
                End If
                If Not IsInputChar(CChar(Text3(21).Text)) Then
                    Rs6.Fields("RMK02").Value = Text3(21).Text
                Else
                    Rs6.Fields("RMK02").Value = ""
                End If
                If Not IsInputChar(CChar(Text3(22).Text)) Then
                    Rs6.Fields("RMK03").Value = Text3(22).Text
                Else
                    Rs6.Fields("RMK03").Value = ""
                End If
                If Not IsInputChar(CChar(Text3(23).Text)) Then
                    Rs6.Fields("RMK04").Value = Text3(23).Text
                Else
                    Rs6.Fields("RMK04").Value = ""
                End If
                If Not IsInputChar(CChar(Text3(24).Text)) Then
                    Rs6.Fields("RMK05").Value = Text3(24).Text
                Else
                    Rs6.Fields("RMK05").Value = ""
                End If
                If Not IsInputChar(CChar(Text3(25).Text)) Then
                    Rs6.Fields("RMK06").Value = Text3(25).Text
                Else
                    Rs6.Fields("RMK06").Value = ""
                End If
                If Not IsInputChar(CChar(Text3(26).Text)) Then
                    Rs6.Fields("RMK07").Value = Text3(26).Text
                Else
                    Rs6.Fields("RMK07").Value = ""
                End If
                If Not IsInputChar(CChar(Text3(27).Text)) Then
                    Rs6.Fields("RMK08").Value = Text3(27).Text
                Else
                    Rs6.Fields("RMK08").Value = ""
                End If
                If Not IsInputChar(CChar(Text3(28).Text)) Then
                    Rs6.Fields("RMK09").Value = Text3(28).Text
                Else
                    Rs6.Fields("RMK09").Value = ""
                End If
                If Not IsInputChar(CChar(Text3(29).Text)) Then
                    Rs6.Fields("RMK10").Value = Text3(29).Text
                Else
                    Rs6.Fields("RMK10").Value = ""
                End If
                If Not IsInputChar(CChar(Text3(30).Text)) Then
                    Rs6.Fields("RMK11").Value = Text3(30).Text
                Else
                    Rs6.Fields("RMK11").Value = ""
                End If
                If Not IsInputChar(CChar(Text3(31).Text)) Then
                    Rs6.Fields("RMK12").Value = Text3(31).Text
                Else
                    Rs6.Fields("RMK12").Value = ""
                End If
                If Not IsInputChar(CChar(Text3(32).Text)) Then
                    Rs6.Fields("RMK13").Value = Text3(32).Text
                Else
                    Rs6.Fields("RMK13").Value = ""
                End If
                If Not IsInputChar(CChar(Text3(33).Text)) Then
                    Rs6.Fields("RMK14").Value = Text3(33).Text
                Else
                    Rs6.Fields("RMK14").Value = ""
                End If
                If Not IsInputChar(CChar(Text3(34).Text)) Then
                    Rs6.Fields("RMK15").Value = Text3(34).Text
                Else
                    Rs6.Fields("RMK15").Value = ""
                End If
                If Not IsInputChar(CChar(Text3(35).Text)) Then
                    Rs6.Fields("RMK16").Value = Text3(35).Text
                Else
                    Rs6.Fields("RMK16").Value = ""
                End If
                If Not IsInputChar(CChar(Text3(36).Text)) Then
                    Rs6.Fields("RMK17").Value = Text3(36).Text
                Else
                    Rs6.Fields("RMK17").Value = ""
                End If
                If Not IsInputChar(CChar(Text3(37).Text)) Then
                    Rs6.Fields("RMK18").Value = Text3(37).Text
                Else
                    Rs6.Fields("RMK18").Value = ""
                End If
                If Not IsInputChar(CChar(Text3(38).Text)) Then
                    Rs6.Fields("RMK19").Value = Text3(38).Text
                Else
                    Rs6.Fields("RMK19").Value = ""
                End If
                If Not IsInputChar(CChar(Text3(39).Text)) Then
                    Rs6.Fields("RMK20").Value = Text3(39).Text
                Else
                    Rs6.Fields("RMK20").Value = ""
                End If
                If Not IsInputChar(CChar(Text3(40).Text)) Then
                    Rs6.Fields("RMK21").Value = Text3(40).Text
                Else
                    Rs6.Fields("RMK21").Value = ""
                End If
                If Not IsInputChar(CChar(Text3(41).Text)) Then
                    Rs6.Fields("RMK22").Value = Text3(41).Text
                Else
                    Rs6.Fields("RMK22").Value = ""
                End If
                If Not IsInputChar(CChar(Text3(42).Text)) Then
                    Rs6.Fields("RMK23").Value = Text3(42).Text
                Else
                    Rs6.Fields("RMK23").Value = ""
                End If
                If Not IsInputChar(CChar(Text3(43).Text)) Then
                    Rs6.Fields("RMK24").Value = Text3(43).Text
                Else
                    Rs6.Fields("RMK24").Value = ""
                End If
                If Not IsInputChar(CChar(Text3(44).Text)) Then
                    Rs6.Fields("RMK25").Value = Text3(44).Text
                Else
                    Rs6.Fields("RMK25").Value = ""
                End If
                If Not IsInputChar(CChar(Text3(45).Text)) Then
                    Rs6.Fields("RMK26").Value = Text3(45).Text
                Else
                    Rs6.Fields("RMK26").Value = ""
                End If
                If Not IsInputChar(CChar(Text3(46).Text)) Then
                    Rs6.Fields("RMK27").Value = Text3(46).Text
                Else
                    Rs6.Fields("RMK27").Value = ""
                End If
                If Not IsInputChar(CChar(Text3(47).Text)) Then
                    Rs6.Fields("RMK28").Value = Text3(47).Text
                Else
                    Rs6.Fields("RMK28").Value = ""
                End If
                If Not IsInputChar(CChar(Text3(48).Text)) Then
                    Rs6.Fields("RMK29").Value = Text3(48).Text
                Else
                    Rs6.Fields("RMK29").Value = ""
                End If
                If Not IsInputChar(CChar(Text3(49).Text)) Then
                    Rs6.Fields("RMK30").Value = Text3(49).Text
                Else
                    Rs6.Fields("RMK30").Value = ""
                End If
                ' This single Update commits every assignment from ODRNBR through RMK30 together.
                Rs6.Update()


                ' The grid values are read back from Rs6 after Update, so the row shows what the
                ' record now holds rather than the raw box text. DSCNT goes to column 3 and
                ' DSCNTAMT to column 4. The row written is whichever row is current in DGd3, and
                ' nothing here matches it to EE.
                DGd3.Item(3, DGd3.CurrentRow.Index).Value = Rs6.Fields("DSCNT").Value
                DGd3.Item(4, DGd3.CurrentRow.Index).Value = Rs6.Fields("DSCNTAMT").Value
                ' Remark RMKnn goes to grid column n + 5. For example, RMK01 goes to column 6 and
                ' RMK30 to column 35. Column 5 and columns 0 to 2 are not touched.
                DGd3.Item(6, DGd3.CurrentRow.Index).Value = Rs6.Fields("RMK01").Value
                DGd3.Item(7, DGd3.CurrentRow.Index).Value = Rs6.Fields("RMK02").Value
                DGd3.Item(8, DGd3.CurrentRow.Index).Value = Rs6.Fields("RMK03").Value
                DGd3.Item(9, DGd3.CurrentRow.Index).Value = Rs6.Fields("RMK04").Value
                DGd3.Item(10, DGd3.CurrentRow.Index).Value = Rs6.Fields("RMK05").Value
                DGd3.Item(11, DGd3.CurrentRow.Index).Value = Rs6.Fields("RMK06").Value
                DGd3.Item(12, DGd3.CurrentRow.Index).Value = Rs6.Fields("RMK07").Value
                DGd3.Item(13, DGd3.CurrentRow.Index).Value = Rs6.Fields("RMK08").Value
                DGd3.Item(14, DGd3.CurrentRow.Index).Value = Rs6.Fields("RMK09").Value
                DGd3.Item(15, DGd3.CurrentRow.Index).Value = Rs6.Fields("RMK10").Value
                DGd3.Item(16, DGd3.CurrentRow.Index).Value = Rs6.Fields("RMK11").Value
                DGd3.Item(17, DGd3.CurrentRow.Index).Value = Rs6.Fields("RMK12").Value
                DGd3.Item(18, DGd3.CurrentRow.Index).Value = Rs6.Fields("RMK13").Value
                DGd3.Item(19, DGd3.CurrentRow.Index).Value = Rs6.Fields("RMK14").Value
                DGd3.Item(20, DGd3.CurrentRow.Index).Value = Rs6.Fields("RMK15").Value
                DGd3.Item(21, DGd3.CurrentRow.Index).Value = Rs6.Fields("RMK16").Value
                DGd3.Item(22, DGd3.CurrentRow.Index).Value = Rs6.Fields("RMK17").Value
                DGd3.Item(23, DGd3.CurrentRow.Index).Value = Rs6.Fields("RMK18").Value
                DGd3.Item(24, DGd3.CurrentRow.Index).Value = Rs6.Fields("RMK19").Value
                DGd3.Item(25, DGd3.CurrentRow.Index).Value = Rs6.Fields("RMK20").Value
                DGd3.Item(26, DGd3.CurrentRow.Index).Value = Rs6.Fields("RMK21").Value
                DGd3.Item(27, DGd3.CurrentRow.Index).Value = Rs6.Fields("RMK22").Value
                DGd3.Item(28, DGd3.CurrentRow.Index).Value = Rs6.Fields("RMK23").Value
                DGd3.Item(29, DGd3.CurrentRow.Index).Value = Rs6.Fields("RMK24").Value
                DGd3.Item(30, DGd3.CurrentRow.Index).Value = Rs6.Fields("RMK25").Value
                DGd3.Item(31, DGd3.CurrentRow.Index).Value = Rs6.Fields("RMK26").Value
                DGd3.Item(32, DGd3.CurrentRow.Index).Value = Rs6.Fields("RMK27").Value
                DGd3.Item(33, DGd3.CurrentRow.Index).Value = Rs6.Fields("RMK28").Value
                DGd3.Item(34, DGd3.CurrentRow.Index).Value = Rs6.Fields("RMK29").Value
                DGd3.Item(35, DGd3.CurrentRow.Index).Value = Rs6.Fields("RMK30").Value
            End If
        End With
        ' The width is ScrRate2 times 9600. For example, a ScrRate2 of 0.1 gives 960. CInt rounds
        ' any fractional result.
        DGd3.Width = CInt(ScrRate2 * 9600)
        ' Refresh repaints the grid so the resized layout and the copied cell values appear at
        ' once.
        DGd3.Refresh()
    End Sub

#End Region

End Class
