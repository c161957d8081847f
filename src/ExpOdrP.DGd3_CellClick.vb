' Handles clicks on the DGd3 grid by looking up the clicked row's record in Rs6 and acting on the
' clicked column. Column 0 opens the record in a panel, column 1 toggles a "*" mark in CHOS1, and
' column 2 toggles ODRLANG between "EN" and blank, then reloads the thirty remark columns. Each
' branch requeries Rs6, sets the CODE index, seeks with the key from column 0 of the row, and
' turns DBNull fields into "" or 0 before reading any value. EE and Rs6 are shared with the rest
' of the class, so every branch leaves Rs6 positioned on the clicked record.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports ADODB
Imports System.DirectoryServices

Partial Public Class ExpOdrP
    Inherits System.Windows.Forms.Form

    Private Sub DGd3_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGd3.CellClick
        Dim X As Integer
        ' RowIndex is -1 for header clicks. The branches below test CurrentCell.ColumnIndex rather
        ' than e.ColumnIndex, so both CurrentCell and CurrentRow must exist.
        If e.RowIndex < 0 OrElse DGd3.CurrentCell Is Nothing OrElse DGd3.CurrentRow Is Nothing Then Exit Sub
        If DGd3.CurrentCell.ColumnIndex = 0 Then '---測試指定CELL
            ' Column 0 holds the CODE key. Requery comes before Seek so the lookup sees current
            ' table data, and Index is set again each time because Seek searches on the active
            ' index. If no record matches, EOF is True and nothing is changed.
            EE = DGd3.Item(0, DGd3.CurrentRow.Index).Value
            Rs6.Requery()
            Rs6.Index = "CODE"
            Rs6.Seek(EE)
            If Rs6.EOF = False Then
                ' Nulls are filled as in the branches below, so the panel never receives DBNull.
                For X = 0 To Rs6.Fields.Count - 1
                    If IsDBNull(Rs6.Fields(X).Value) = True Then
                        ' ADO type code 202 is adVarWChar, a Unicode text type, so text fields get
                        ' "" and every other type gets 0.
                        If Rs6.Fields(X).Type = 202 Then
                            Rs6.Fields(X).Value = ""
                        Else
                            Rs6.Fields(X).Value = 0
                        End If
                        ' Update runs once per filled field, so a record with three null fields is
                        ' written three times before the panel is built.
                        Rs6.Update()
                    End If
                Next
                PanTex3ConTrolAdd()
            End If
        End If
        ' The three column tests are separate Ifs, but a cell has only one column index, so at
        ' most one branch runs per click.
        If DGd3.CurrentCell.ColumnIndex = 1 Then '---測試指定CELL
            EE = DGd3.Item(0, DGd3.CurrentRow.Index).Value
            Rs6.Requery()
            Rs6.Index = "CODE"
            Rs6.Seek(EE)
            If Rs6.EOF = False Then
                For X = 0 To Rs6.Fields.Count - 1
                    If IsDBNull(Rs6.Fields(X).Value) = True Then
                        If Rs6.Fields(X).Type = 202 Then
                            Rs6.Fields(X).Value = ""
                        Else
                            Rs6.Fields(X).Value = 0
                        End If
                        Rs6.Update()
                    End If
                Next
                ' Trim is safe here because nulls were cleared above. The toggle is blank to "*"
                ' and anything else to "": " " becomes "*" and "X" becomes "". The record and the
                ' grid cell are set together so they stay in step.
                If Trim(Rs6.Fields("CHOS1").Value) = "" Then
                    Rs6.Fields("CHOS1").Value = "*"
                    DGd3.Item(1, DGd3.CurrentRow.Index).Value = "*"
                Else
                    Rs6.Fields("CHOS1").Value = ""
                    DGd3.Item(1, DGd3.CurrentRow.Index).Value = ""
                End If
                ' Writes the CHOS1 change back. Without this call the grid would show a mark that
                ' the table does not hold.
                Rs6.Update()
            End If
        End If
        If DGd3.CurrentCell.ColumnIndex = 2 Then '---測試指定CELL
            EE = DGd3.Item(0, DGd3.CurrentRow.Index).Value
            Rs6.Requery()
            Rs6.Index = "CODE"
            Rs6.Seek(EE)
            If Rs6.EOF = False Then
                For X = 0 To Rs6.Fields.Count - 1
                    If IsDBNull(Rs6.Fields(X).Value) = True Then
                        If Rs6.Fields(X).Type = 202 Then
                            Rs6.Fields(X).Value = ""
                        Else
                            Rs6.Fields(X).Value = 0
                        End If
                        Rs6.Update()
                    End If
                Next
                ' Blank becomes "EN" and any other value, for example "FR", becomes blank.
                ' RemarkChange runs after ODRLANG is set in the current record but before Update
                ' writes it.
                If Trim(Rs6.Fields("ODRLANG").Value) = "" Then
                    Rs6.Fields("ODRLANG").Value = "EN"
                    DGd3.Item(2, DGd3.CurrentRow.Index).Value = "EN"
                    RemarkChange()
                Else
                    Rs6.Fields("ODRLANG").Value = ""
                    DGd3.Item(2, DGd3.CurrentRow.Index).Value = ""
                    RemarkChange()
                End If
                Rs6.Update()
                ' RMKnn is copied to grid column nn + 5, for example RMK01 to column 6 and RMK30
                ' to column 35. The copy happens after Update, so the grid shows whatever the
                ' record holds once RemarkChange has run.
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
        End If
    End Sub
    Public Sub RemarkChangeOLD()
        If Trim(Rs6.Fields("ODRLANG").Value) = "EN" Then
        Else
        End If
    End Sub
    ''' <summary>
    ''' Repeats the column-1 CHOS1 toggle for the current row without checking the column, then
    ''' refreshes the grid so it repaints.
    ''' </summary>
    Private Sub DGd3_MouseDoubleClickOLD(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim X As Integer
        '---測試指定CELL
        EE = DGd3.Item(0, DGd3.CurrentRow.Index).Value
        Rs6.Requery()
        Rs6.Index = "CODE"
        Rs6.Seek(EE)
        If Rs6.EOF = False Then
            For X = 0 To Rs6.Fields.Count - 1
                If IsDBNull(Rs6.Fields(X).Value) = True Then
                    If Rs6.Fields(X).Type = 202 Then
                        Rs6.Fields(X).Value = ""
                    Else
                        Rs6.Fields(X).Value = 0
                    End If
                    Rs6.Update()
                End If
            Next
            If Trim(Rs6.Fields("CHOS1").Value) = "" Then
                Rs6.Fields("CHOS1").Value = "*"
                DGd3.Item(1, DGd3.CurrentRow.Index).Value = "*"
            Else
                Rs6.Fields("CHOS1").Value = ""
                DGd3.Item(1, DGd3.CurrentRow.Index).Value = ""
            End If
            Rs6.Update()
        End If
        DGd3.Refresh()
    End Sub


End Class
