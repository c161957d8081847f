' Responds to clicks in the DGd3 grid by finding the matching Rs6 record through its CODE index,
' using the code in column 0 of the current row, which is also stored in the shared field EE.
' Before doing anything else, each null field of the found record is filled and saved. A click in
' column 0 then calls PanTex3ConTrolAdd. Column 1 toggles the CHOS1 mark. Column 2 toggles ODRLANG
' and reloads the row's remark cells from the record. Each toggle writes the same value to both
' the record and the grid cell so the two stay in step.
Partial Public Class ExpOdrPrt
    Inherits System.Windows.Forms.Form

    Private Sub DGd3_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DGd3.CellClick
        ' A click on the code column loads the record and passes control to PanTex3ConTrolAdd, but
        ' only after the record's nulls are filled.
        If DGd3.CurrentCell.ColumnIndex = 0 Then
            EE = DGd3(0, DGd3.CurrentRow.Index).Value
            ' Requery reloads the recordset so Seek sees the current stored values. Index must
            ' name CODE before Seek can use it. When no record matches, EOF is true and nothing
            ' below runs.
            Rs6.Requery()
            Rs6.Index = "CODE"
            Rs6.Seek(EE)
            If Not Rs6.EOF Then
                ' Nulls are filled as in the branches below, so the panel never receives DBNull.
                For F As Integer = 0 To Rs6.Fields.Count - 1
                    If IsDBNull(Rs6.Fields(F).Value) Then
                        ' Fields of type 202 get an empty string and fields of any other type get
                        ' zero. Each fill is saved at once with its own Update.
                        If Rs6.Fields(F).Type = 202 Then
                            Rs6.Fields(F).Value = ""
                        Else
                            Rs6.Fields(F).Value = 0
                        End If
                        Rs6.Update()
                    End If
                Next
                PanTex3ConTrolAdd()
            End If
        End If
        ' A RowIndex of -1 is the header row, so a click on the header does not toggle anything.
        If DGd3.CurrentCell.ColumnIndex = 1 AndAlso e.RowIndex >= 0 Then
            EE = DGd3(0, DGd3.CurrentRow.Index).Value
            Rs6.Requery()
            Rs6.Index = "CODE"
            Rs6.Seek(EE)
            If Not Rs6.EOF Then
                'Update EmptyStrings
                For F As Integer = 0 To Rs6.Fields.Count - 1
                    If IsDBNull(Rs6.Fields(F).Value) Then
                        If Rs6.Fields(F).Type = 202 Then
                            Rs6.Fields(F).Value = ""
                        Else
                            Rs6.Fields(F).Value = 0
                        End If
                        Rs6.Update()
                    End If
                Next
                'end
                If Trim(Rs6.Fields("CHOS1").Value) = "" Then
                    Rs6.Fields("CHOS1").Value = "*"
                    DGd3(1, DGd3.CurrentRow.Index).Value = "*"
                Else
                    Rs6.Fields("CHOS1").Value = ""
                    DGd3(1, DGd3.CurrentRow.Index).Value = ""
                End If
                ' A single Update saves the toggled CHOS1. The grid cell has already been set to
                ' the same value.
                Rs6.Update()
            End If
        End If
        If DGd3.CurrentCell.ColumnIndex = 2 AndAlso e.RowIndex >= 0 Then
            EE = DGd3(0, DGd3.CurrentRow.Index).Value
            Rs6.Requery()
            Rs6.Index = "CODE"
            Rs6.Seek(EE)
            If Not Rs6.EOF Then
                'Update EmptyStrings
                For F As Integer = 0 To Rs6.Fields.Count - 1
                    If IsDBNull(Rs6.Fields(F).Value) Then
                        If Rs6.Fields(F).Type = 202 Then
                            Rs6.Fields(F).Value = ""
                        Else
                            Rs6.Fields(F).Value = 0
                        End If
                        Rs6.Update()
                    End If
                Next
                'end
                If Trim(Rs6.Fields("ODRLANG").Value) = "" Then
                    Rs6.Fields("ODRLANG").Value = "EN"
                    DGd3(2, DGd3.CurrentRow.Index).Value = "EN"
                Else
                    Rs6.Fields("ODRLANG").Value = ""
                    DGd3(2, DGd3.CurrentRow.Index).Value = ""
                End If
                Rs6.Update()

                ' RemarkChange runs only when OptOmk2 is checked. It runs before the copy below,
                ' so the grid shows the remarks as they stand after it.
                If OptOmk2.Checked = True Then RemarkChange()

                ' Remarks RMK01 to RMK30 fill grid columns 6 to 35, with the column number equal
                ' to the remark number plus five; for example, RMK12 goes to column 17.
                DGd3(6, DGd3.CurrentRow.Index).Value = Rs6.Fields("RMK01").Value
                DGd3(7, DGd3.CurrentRow.Index).Value = Rs6.Fields("RMK02").Value
                DGd3(8, DGd3.CurrentRow.Index).Value = Rs6.Fields("RMK03").Value
                DGd3(9, DGd3.CurrentRow.Index).Value = Rs6.Fields("RMK04").Value
                DGd3(10, DGd3.CurrentRow.Index).Value = Rs6.Fields("RMK05").Value
                DGd3(11, DGd3.CurrentRow.Index).Value = Rs6.Fields("RMK06").Value
                DGd3(12, DGd3.CurrentRow.Index).Value = Rs6.Fields("RMK07").Value
                DGd3(13, DGd3.CurrentRow.Index).Value = Rs6.Fields("RMK08").Value
                DGd3(14, DGd3.CurrentRow.Index).Value = Rs6.Fields("RMK09").Value
                DGd3(15, DGd3.CurrentRow.Index).Value = Rs6.Fields("RMK10").Value
                DGd3(16, DGd3.CurrentRow.Index).Value = Rs6.Fields("RMK11").Value
                DGd3(17, DGd3.CurrentRow.Index).Value = Rs6.Fields("RMK12").Value
                DGd3(18, DGd3.CurrentRow.Index).Value = Rs6.Fields("RMK13").Value
                DGd3(19, DGd3.CurrentRow.Index).Value = Rs6.Fields("RMK14").Value
                DGd3(20, DGd3.CurrentRow.Index).Value = Rs6.Fields("RMK15").Value
                DGd3(21, DGd3.CurrentRow.Index).Value = Rs6.Fields("RMK16").Value
                DGd3(22, DGd3.CurrentRow.Index).Value = Rs6.Fields("RMK17").Value
                DGd3(23, DGd3.CurrentRow.Index).Value = Rs6.Fields("RMK18").Value
                DGd3(24, DGd3.CurrentRow.Index).Value = Rs6.Fields("RMK19").Value
                DGd3(25, DGd3.CurrentRow.Index).Value = Rs6.Fields("RMK20").Value
                DGd3(26, DGd3.CurrentRow.Index).Value = Rs6.Fields("RMK21").Value
                DGd3(27, DGd3.CurrentRow.Index).Value = Rs6.Fields("RMK22").Value
                DGd3(28, DGd3.CurrentRow.Index).Value = Rs6.Fields("RMK23").Value
                DGd3(29, DGd3.CurrentRow.Index).Value = Rs6.Fields("RMK24").Value
                DGd3(30, DGd3.CurrentRow.Index).Value = Rs6.Fields("RMK25").Value
                DGd3(31, DGd3.CurrentRow.Index).Value = Rs6.Fields("RMK26").Value
                DGd3(32, DGd3.CurrentRow.Index).Value = Rs6.Fields("RMK27").Value
                DGd3(33, DGd3.CurrentRow.Index).Value = Rs6.Fields("RMK28").Value
                DGd3(34, DGd3.CurrentRow.Index).Value = Rs6.Fields("RMK29").Value
                DGd3(35, DGd3.CurrentRow.Index).Value = Rs6.Fields("RMK30").Value
            End If
        End If

    End Sub

    ''' <summary>
    ''' Does the same null fill and CHOS1 toggle as the column 1 branch, but for the current row
    ''' without checking which column was used.
    ''' </summary>
    Private Sub DGd3_MouseDoubleClickOLD(sender As Object, e As MouseEventArgs)
        EE = DGd3(0, DGd3.CurrentRow.Index).Value
        Rs6.Requery()
        Rs6.Index = "CODE"
        Rs6.Seek(EE)
        ' A failed Seek leaves EOF true, which skips both the record changes and the grid change;
        ' Refresh below still runs.
        If Not Rs6.EOF Then
            Dim F As Integer
            'Update EmptyStrings
            For F = 0 To Rs6.Fields.Count - 1
                If IsDBNull(Rs6.Fields(F).Value) Then
                    If Rs6.Fields(F).Type = 202 Then
                        Rs6.Fields(F).Value = ""
                    Else
                        Rs6.Fields(F).Value = 0
                    End If
                    Rs6.Update()

                End If
            Next
            'end
            If Trim(Rs6.Fields("CHOS1").Value) = "" Then
                Rs6.Fields("CHOS1").Value = "*"
                DGd3(1, DGd3.CurrentRow.Index).Value = "*"
            Else
                Rs6.Fields("CHOS1").Value = ""
                DGd3(1, DGd3.CurrentRow.Index).Value = ""
            End If
            Rs6.Update()
        End If
        ' Refresh repaints DGd3 so the changed CHOS1 cell shows at once.
        DGd3.Refresh()
    End Sub


End Class
