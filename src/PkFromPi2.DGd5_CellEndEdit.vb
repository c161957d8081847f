' Handles the end of a cell edit in the DGd5 grid. It checks the typed value, fills in dependent
' cells and writes the result to the matching record of the ADODB recordset Rs5. Shared form state
' picks the path: NowOPerType chooses the "PK" branch, CaseType enables the column 11 quantity
' rule, BeginEndMerge switches between writing packing fields and marking rows, and NowIndexRs5
' chooses the seek index. Before each write the code calls Requery, sets Index and calls Seek, so
' the record is found again from the row's key cells. The restore paths depend on ODgd5Clm11 and
' ODgd5Clm4 being set before the edit.
Imports System.Data.OleDb
Imports ADODB

Partial Public Class PkFromPi2
    Inherits System.Windows.Forms.Form

    Private Sub DGd5_CellEndEdit(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGd5.CellEndEdit
        ' The form caption always shows the current operation type, whichever branch runs below.
        Me.Text = NowOPerType
        If NowOPerType = "PK" Then
            ' A column 5 edit is capped at column 4. When columns 8 to 11 are all positive, column
            ' 5 is split into whole multiples of column 8 (column 6) and the rest (column 7). For
            ' example, column 5 = 25 and column 8 = 12 give column 6 = 2 and column 7 = 1.
            If DGd5.CurrentCell.ColumnIndex = 5 Then
                ' Non-numeric input becomes "0" so that the CDbl conversions below get a number.
                If Not IsNumeric(DGd5.CurrentCell.Value) Then DGd5.CurrentCell.Value = "0"
                If CDbl(Str(DGd5(5, DGd5.CurrentRow.Index).Value)) > CDbl(Str(DGd5(4, DGd5.CurrentRow.Index).Value)) Then
                    ' An amount over column 4 is set back to column 4 before the message shows.
                    ' The split is then skipped for this edit.
                    DGd5(5, DGd5.CurrentRow.Index).Value = DGd5(4, DGd5.CurrentRow.Index).Value
                    MsgBox("實出量 不能大於 未出量 !!")
                Else
                    ' All four cells must be positive, so the division by column 8 below never
                    ' uses zero.
                    If (Str(DGd5(8, DGd5.CurrentRow.Index).Value) > 0 And Str(DGd5(9, DGd5.CurrentRow.Index).Value) > 0 And Str(DGd5(10, DGd5.CurrentRow.Index).Value) > 0 And Str(DGd5(11, DGd5.CurrentRow.Index).Value) > 0) Then
                        DGd5(6, DGd5.CurrentRow.Index).Value = Int(Str(DGd5(5, DGd5.CurrentRow.Index).Value) / Str(DGd5(8, DGd5.CurrentRow.Index).Value))
                        ' The remainder is 25 - 2 * 12 = 1 in the example above. It is stored as
                        ' the Str text of the number.
                        DGd5(7, DGd5.CurrentRow.Index).Value = Str(DGd5(5, DGd5.CurrentRow.Index).Value - (Int(Str(DGd5(5, DGd5.CurrentRow.Index).Value) / Str(DGd5(8, DGd5.CurrentRow.Index).Value)) * Str(DGd5(8, DGd5.CurrentRow.Index).Value)))
                    End If
                End If
            End If
            ' A column 8 edit recomputes columns 6 and 7 in the same way. They are zeroed when
            ' column 8 is not positive, and the edited value is then stored in QNTY.
            If DGd5.CurrentCell.ColumnIndex = 8 Then
                If Not IsNumeric(DGd5.CurrentCell.Value) Then DGd5.CurrentCell.Value = "0"
                If (Str(DGd5(8, DGd5.CurrentRow.Index).Value) > 0) Then
                    DGd5(6, DGd5.CurrentRow.Index).Value = Int(Str(DGd5(5, DGd5.CurrentRow.Index).Value) / Str(DGd5(8, DGd5.CurrentRow.Index).Value))
                    DGd5(7, DGd5.CurrentRow.Index).Value = Str(DGd5(5, DGd5.CurrentRow.Index).Value - (Int(Str(DGd5(5, DGd5.CurrentRow.Index).Value) / Str(DGd5(8, DGd5.CurrentRow.Index).Value)) * Str(DGd5(8, DGd5.CurrentRow.Index).Value)))
                Else
                    DGd5(6, DGd5.CurrentRow.Index).Value = "0"
                    DGd5(7, DGd5.CurrentRow.Index).Value = "0"
                End If
                ' The FCTY key is column 2 as a string plus column 1 through Str. If EOF is true
                ' after Seek, no record matched and nothing is written.
                Rs5.REQUERY()
                Rs5.Index = "FCTY"
                Rs5.Seek(New Object() {CStr(DGd5(2, DGd5.CurrentRow.Index).Value), Str(DGd5(1, DGd5.CurrentRow.Index).Value)}, SeekEnum.adSeekFirstEQ)
                If Not Rs5.EOF Then
                    Rs5.Fields("QNTY").Value = DGd5.CurrentCell.Value
                    Rs5.Update()
                End If
            End If
            ' Columns 9, 10 and 11 follow the column 8 pattern without derived cells. They store
            ' into NW, GW and PACK.
            If DGd5.CurrentCell.ColumnIndex = 9 Then
                If Not IsNumeric(DGd5.CurrentCell.Value) Then DGd5.CurrentCell.Value = "0"
                Rs5.REQUERY()
                Rs5.Index = "FCTY"
                Rs5.Seek(New Object() {CStr(DGd5(2, DGd5.CurrentRow.Index).Value), Str(DGd5(1, DGd5.CurrentRow.Index).Value)}, SeekEnum.adSeekFirstEQ)
                If Not Rs5.EOF Then
                    Rs5.Fields("NW").Value = DGd5.CurrentCell.Value
                    Rs5.Update()
                End If
            End If
            If DGd5.CurrentCell.ColumnIndex = 10 Then
                If Not IsNumeric(DGd5.CurrentCell.Value) Then DGd5.CurrentCell.Value = "0"
                Rs5.REQUERY()
                Rs5.Index = "FCTY"
                Rs5.Seek(New Object() {CStr(DGd5(2, DGd5.CurrentRow.Index).Value), Str(DGd5(1, DGd5.CurrentRow.Index).Value)}, SeekEnum.adSeekFirstEQ)
                If Not Rs5.EOF Then
                    Rs5.Fields("GW").Value = DGd5.CurrentCell.Value
                    Rs5.Update()
                End If
            End If
            If DGd5.CurrentCell.ColumnIndex = 11 Then
                If Not IsNumeric(DGd5.CurrentCell.Value) Then DGd5.CurrentCell.Value = "0"
                Rs5.REQUERY()
                Rs5.Index = "FCTY"
                Rs5.Seek(New Object() {CStr(DGd5(2, DGd5.CurrentRow.Index).Value), Str(DGd5(1, DGd5.CurrentRow.Index).Value)}, SeekEnum.adSeekFirstEQ)
                If Not Rs5.EOF Then
                    Rs5.Fields("PACK").Value = DGd5.CurrentCell.Value
                    Rs5.Update()
                End If
            End If
        Else
            ' Outside "PK", ELLEVAN cases treat column 11 as a quantity. Accepted values go to
            ' QTY, and column 13 is refreshed from the record.
            If CaseType = "ELLEVAN" Then
                If DGd5.CurrentCell.ColumnIndex = 11 Then
                    If Not IsNumeric(DGd5.CurrentCell.Value) Then DGd5.CurrentCell.Value = "0"
                    Dgd5Clm11 = CDbl(Str(DGd5(11, DGd5.CurrentRow.Index).Value))
                    ' For ELLEVAN, column 11 may only rise above its earlier value, ODgd5Clm11. A
                    ' lower value is put back.
                    If Dgd5Clm11 < ODgd5Clm11 Then
                        MsgBox("只能改多, 不能改少 !!")
                        DGd5(11, DGd5.CurrentRow.Index).Value = ODgd5Clm11
                    Else
                        ' The ITMREC index seeks on column 1 alone. Otherwise FCTY is keyed on
                        ' column 12 and column 1, unlike the column 2 key used in the "PK" branch.
                        If NowIndexRs5 = "ITMREC" Then
                            Rs5.Requery()
                            Rs5.Index = "ITMREC"
                            Rs5.Seek(Str(DGd5(1, DGd5.CurrentRow.Index).Value), SeekEnum.adSeekFirstEQ)
                            If Not Rs5.EOF Then
                                Rs5.Fields("QTY").Value = Dgd5Clm11
                                Rs5.Update()
                                DGd5(11, DGd5.CurrentRow.Index).Value = Dgd5Clm11
                                ' Column 13 is QTY minus BQ01 through BQ10, read from the record
                                ' just updated. For example, QTY 100 with BQ01 = 30, BQ02 = 20 and
                                ' the rest 0 gives 50.
                                DGd5(13, DGd5.CurrentRow.Index).Value = Rs5.Fields("QTY").Value - Rs5.Fields("BQ01").Value - Rs5.Fields("BQ02").Value - Rs5.Fields("BQ03").Value - Rs5.Fields("BQ04").Value - Rs5.Fields("BQ05").Value - Rs5.Fields("BQ06").Value - Rs5.Fields("BQ07").Value - Rs5.Fields("BQ08").Value - Rs5.Fields("BQ09").Value - Rs5.Fields("BQ10").Value
                            End If
                        Else
                            Rs5.Requery()
                            Rs5.Index = "FCTY"
                            Rs5.Seek((New Object() {CStr(DGd5(12, DGd5.CurrentRow.Index).Value), Str(DGd5(1, DGd5.CurrentRow.Index).Value)}), SeekEnum.adSeekFirstEQ) ' 根據欄位
                            If Not Rs5.EOF Then
                                Rs5.Fields("QTY").Value = Dgd5Clm11
                                Rs5.Update()
                                DGd5(11, DGd5.CurrentRow.Index).Value = Dgd5Clm11
                                DGd5(13, DGd5.CurrentRow.Index).Value = Rs5.Fields("QTY").Value - Rs5.Fields("BQ01").Value - Rs5.Fields("BQ02").Value - Rs5.Fields("BQ03").Value - Rs5.Fields("BQ04").Value - Rs5.Fields("BQ05").Value - Rs5.Fields("BQ06").Value - Rs5.Fields("BQ07").Value - Rs5.Fields("BQ08").Value - Rs5.Fields("BQ09").Value - Rs5.Fields("BQ10").Value
                            End If
                        End If
                    End If
                End If
            End If
            ' Outside merge mode, an edit in any of columns 2 to 8 rewrites the whole row's
            ' columns 2 to 8 into PK1, PK2, QNTY, NW, GW, PACK and PKTL.
            If BeginEndMerge <> "Y" Then
                If DGd5.CurrentCell.ColumnIndex = 2 Or DGd5.CurrentCell.ColumnIndex = 3 Or DGd5.CurrentCell.ColumnIndex = 4 Or DGd5.CurrentCell.ColumnIndex = 5 Or DGd5.CurrentCell.ColumnIndex = 6 Or DGd5.CurrentCell.ColumnIndex = 7 Or DGd5.CurrentCell.ColumnIndex = 8 Then
                    ' Column 8 holds text. DBNull becomes an empty string there, while the numeric
                    ' columns fall back to "0".
                    If DGd5.CurrentCell.ColumnIndex <> 8 Then
                        If Not IsNumeric(DGd5.CurrentCell.Value) Then DGd5.CurrentCell.Value = "0"
                    Else
                        If IsDBNull(DGd5.CurrentCell.Value) Then DGd5.CurrentCell.Value = ""
                    End If
                    ' Str then CDbl turns each cell into a Double; the earlier "0" substitution
                    ' covers only the edited cell.
                    Dgd5Clm2 = CDbl(Str(DGd5(2, DGd5.CurrentRow.Index).Value))
                    Dgd5Clm3 = CDbl(Str(DGd5(3, DGd5.CurrentRow.Index).Value))
                    Dgd5Clm13 = CDbl(Str(DGd5(13, DGd5.CurrentRow.Index).Value))
                    Dgd5Clm4 = CDbl(Str(DGd5(4, DGd5.CurrentRow.Index).Value))
                    Dgd5Clm5 = CDbl(Str(DGd5(5, DGd5.CurrentRow.Index).Value))
                    Dgd5Clm6 = CDbl(Str(DGd5(6, DGd5.CurrentRow.Index).Value))
                    Dgd5Clm7 = CDbl(Str(DGd5(7, DGd5.CurrentRow.Index).Value))
                    ' Column 8 goes to PKTL without any numeric conversion.
                    Dgd5Clm8 = DGd5(8, DGd5.CurrentRow.Index).Value
                    If NowIndexRs5 = "ITMREC" Then
                        Rs5.Requery()
                        Rs5.Index = "ITMREC"
                        Rs5.Seek(Str(DGd5(1, DGd5.CurrentRow.Index).Value), SeekEnum.adSeekFirstEQ)
                        If Not Rs5.EOF Then
                            Rs5.Fields("PK1").Value = Dgd5Clm2
                            Rs5.Fields("PK2").Value = Dgd5Clm3
                            Rs5.Fields("QNTY").Value = Dgd5Clm4
                            Rs5.Fields("NW").Value = Dgd5Clm5
                            Rs5.Fields("GW").Value = Dgd5Clm6
                            Rs5.Fields("PACK").Value = Dgd5Clm7
                            Rs5.Fields("PKTL").Value = Dgd5Clm8
                            Rs5.Update()
                        End If
                    Else
                        Rs5.Requery()
                        Rs5.Index = "FCTY"
                        Rs5.Seek((New Object() {CStr(DGd5(12, DGd5.CurrentRow.Index).Value), Str(DGd5(1, DGd5.CurrentRow.Index).Value)}), SeekEnum.adSeekFirstEQ) ' 根據欄位
                        If Not Rs5.EOF Then
                            Rs5.Fields("PK1").Value = Dgd5Clm2
                            Rs5.Fields("PK2").Value = Dgd5Clm3
                            Rs5.Fields("QNTY").Value = Dgd5Clm4
                            Rs5.Fields("NW").Value = Dgd5Clm5
                            Rs5.Fields("GW").Value = Dgd5Clm6
                            Rs5.Fields("PACK").Value = Dgd5Clm7
                            Rs5.Fields("PKTL").Value = Dgd5Clm8
                            Rs5.Update()
                        End If
                    End If
                End If
            Else
                ' In merge mode only column 4 edits are handled. The quantity must be positive and
                ' no larger than column 13.
                If DGd5.CurrentCell.ColumnIndex = 4 Then
                    Dgd5Clm4 = CDbl(Str(DGd5(4, DGd5.CurrentRow.Index).Value))
                    Dgd5Clm13 = CDbl(Str(DGd5(13, DGd5.CurrentRow.Index).Value))
                    QtyChkOk = "Y"
                    If Dgd5Clm4 <= 0 Then
                        QtyChkOk = "N"
                        MsgBox("2. 1 箱數量 不能為負數, 也不能為 0 !!")
                        ' A non-positive entry is replaced in the grid by ODgd5Clm4.
                        DGd5(4, DGd5.CurrentRow.Index).Value = ODgd5Clm4
                        Dgd5Clm4 = ODgd5Clm4
                    Else
                        ' With column 13 = 10, typing 12 is rejected and 8 is accepted. On
                        ' rejection Dgd5Clm4 becomes 0, but the grid cell keeps the typed value.
                        If (1 * Dgd5Clm4 > Dgd5Clm13) Then
                            QtyChkOk = "N"
                            MsgBox("1. 未出貨只有 " & Dgd5Clm13 & "無法出這麼多 " & Dgd5Clm4 & " !!")
                            Dgd5Clm4 = 0
                        End If
                    End If
                    ' The seek runs whatever the check result, so that MEMK can be either set or
                    ' cleared on the matched record.
                    If NowIndexRs5 = "ITMREC" Then
                        Rs5.Requery()
                        Rs5.Index = "ITMREC"
                        Rs5.Seek(Str(DGd5(1, DGd5.CurrentRow.Index).Value), SeekEnum.adSeekFirstEQ)
                    Else
                        Rs5.Requery()
                        Rs5.Index = "FCTY"
                        Rs5.Seek((New Object() {CStr(DGd5(12, DGd5.CurrentRow.Index).Value), Str(DGd5(1, DGd5.CurrentRow.Index).Value)}), SeekEnum.adSeekFirstEQ)
                    End If
                    If QtyChkOk = "Y" Then
                        ' The record is sought from the edited row before the mark is written.
                        If Not Rs5.EOF Then Rs5.Fields("MEMK").Value = "*"
                        ' MergeQty grows in both branches. It counts column 4 edits handled in
                        ' merge mode, not only accepted ones.
                        MergeQty = MergeQty + 1
                        DGd5(0, DGd5.CurrentRow.Index).Value = "*"
                    Else
                        ' A rejected quantity clears MEMK and the column 0 mark for this row.
                        If Not Rs5.EOF Then Rs5.Fields("MEMK").Value = ""
                        MergeQty = MergeQty + 1
                        DGd5(0, DGd5.CurrentRow.Index).Value = ""
                    End If
                    ' A single Update saves the MEMK change. It is skipped when the seek found no
                    ' record.
                    If Not Rs5.EOF Then Rs5.Update()
                End If
            End If
        End If
    End Sub

End Class
