' Handles the end of a cell edit in the DGd5 grid: it checks the entered value, recomputes
' dependent columns and writes the row back to the Rs5 recordset. NowOPerType selects between a
' "PK" path, which handles columns 5 and 8 to 11 one at a time, and another path that CaseType and
' BeginEndMerge split further. Every write follows the same order: Requery, set Rs5.Index, Seek on
' a key built from the current row, then change fields and Update only when the seek did not end
' at EOF. The form-level values NowIndexRs5, ODgd5Clm4, ODgd5Clm11 and MergeQty are shared with
' the rest of the class and are read or changed here.
Imports System.Data.SqlClient
Imports Microsoft.VisualBasic.PowerPacks
Imports Microsoft.Office.Interop.Excel
Imports System.IO.Ports

Partial Public Class PkStmOneScreen
    Inherits System.Windows.Forms.Form

    Private Sub DGd5_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles DGd5.CellEndEdit
        ' The form caption is reset to the current operation type after every finished edit,
        ' whichever column was edited.
        Me.Text = NowOPerType
        If NowOPerType = "PK" Then
            ' A non-numeric entry in column 5 is first replaced by "0" so that the CDbl(Str(...))
            ' conversions below do not fail.
            If DGd5.CurrentCell.ColumnIndex = 5 Then
                If IsNumeric(DGd5.CurrentCell.Value) = False Then
                    DGd5.CurrentCell.Value = "0"
                End If
                ' A value larger than column 4 is clamped to column 4 before the message is shown,
                ' so the grid never keeps the larger number.
                If CDbl(Str(DGd5(5, DGd5.CurrentRow.Index).Value)) > CDbl(Str(DGd5(4, DGd5.CurrentRow.Index).Value)) Then
                    DGd5(5, DGd5.CurrentRow.Index).Value = DGd5(4, DGd5.CurrentRow.Index).Value
                    MsgBox("實出量 不能大於 未出量 !!")
                Else
                    ' Columns 6 and 7 are recomputed only when columns 8 to 11 are all above zero.
                    ' Column 5 itself is not written to Rs5 here.
                    If CDbl(Str(DGd5(8, DGd5.CurrentRow.Index).Value)) > 0 And CDbl(Str(DGd5(9, DGd5.CurrentRow.Index).Value)) > 0 And CDbl(Str(DGd5(10, DGd5.CurrentRow.Index).Value)) > 0 And CDbl(Str(DGd5(11, DGd5.CurrentRow.Index).Value)) > 0 Then
                        ' Column 6 is the number of whole times column 8 fits into column 5, and
                        ' column 7 is the remainder. For example, 25 in column 5 and 10 in column
                        ' 8 give Int(2.5) = 2 and 25 - 2 * 10 = 5.
                        DGd5(6, DGd5.CurrentRow.Index).Value = Int(CDbl(Str(DGd5(5, DGd5.CurrentRow.Index).Value)) / CDbl(Str(DGd5(8, DGd5.CurrentRow.Index).Value)))
                        DGd5(7, DGd5.CurrentRow.Index).Value = Str(DGd5(5, DGd5.CurrentRow.Index).Value - (Int(CDbl(Str(DGd5(5, DGd5.CurrentRow.Index).Value)) / CDbl(Str(DGd5(8, DGd5.CurrentRow.Index).Value))) * CDbl(Str(DGd5(8, DGd5.CurrentRow.Index).Value))))
                    End If
                End If
            End If
            If DGd5.CurrentCell.ColumnIndex = 8 Then
                If IsNumeric(DGd5.CurrentCell.Value) = False Then
                    DGd5.CurrentCell.Value = "0"
                End If
                ' A positive column 8 repeats the split done for column 5. Zero or a negative
                ' value sets both column 6 and column 7 to "0", so no division by zero happens.
                If CDbl(Str(DGd5(8, DGd5.CurrentRow.Index).Value)) > 0 Then
                    DGd5(6, DGd5.CurrentRow.Index).Value = Int(CDbl(Str(DGd5(5, DGd5.CurrentRow.Index).Value)) / CDbl(Str(DGd5(8, DGd5.CurrentRow.Index).Value)))
                    DGd5(7, DGd5.CurrentRow.Index).Value = Str(DGd5(5, DGd5.CurrentRow.Index).Value - (Int(CDbl(Str(DGd5(5, DGd5.CurrentRow.Index).Value)) / CDbl(Str(DGd5(8, DGd5.CurrentRow.Index).Value))) * CDbl(Str(DGd5(8, DGd5.CurrentRow.Index).Value))))
                Else
                    DGd5(6, DGd5.CurrentRow.Index).Value = "0" : DGd5(7, DGd5.CurrentRow.Index).Value = "0"
                End If
                ' Index must be set before Seek, which finds the first record equal to column 2 as
                ' text and column 1 through Str. When nothing matches, EOF is true and the edit
                ' stays in the grid only.
                Rs5.Requery()
                Rs5.Index = "FCTY"
                Rs5.Seek(New Object() {CStr(DGd5(2, DGd5.CurrentRow.Index).Value), Str(DGd5(1, DGd5.CurrentRow.Index).Value)}, ADODB.SeekEnum.adSeekFirstEQ)
                If Rs5.EOF = False Then
                    Rs5.Fields("QNTY").Value = DGd5.CurrentCell.Value
                    Rs5.Update()
                End If
            End If
            ' Columns 9, 10 and 11 follow the same pattern as column 8 but skip the recalculation,
            ' and they store the edited cell into NW, GW and PACK.
            If DGd5.CurrentCell.ColumnIndex = 9 Then
                If IsNumeric(DGd5.CurrentCell.Value) = False Then
                    DGd5.CurrentCell.Value = "0"
                End If
                Rs5.Requery()
                Rs5.Index = "FCTY"
                Rs5.Seek(New Object() {CStr(DGd5(2, DGd5.CurrentRow.Index).Value), Str(DGd5(1, DGd5.CurrentRow.Index).Value)}, ADODB.SeekEnum.adSeekFirstEQ)
                If Rs5.EOF = False Then
                    Rs5.Fields("NW").Value = DGd5.CurrentCell.Value
                    Rs5.Update()
                End If
            End If
            If DGd5.CurrentCell.ColumnIndex = 10 Then
                If IsNumeric(DGd5.CurrentCell.Value) = False Then
                    DGd5.CurrentCell.Value = "0"
                End If
                Rs5.Requery()
                Rs5.Index = "FCTY"
                Rs5.Seek(New Object() {CStr(DGd5(2, DGd5.CurrentRow.Index).Value), Str(DGd5(1, DGd5.CurrentRow.Index).Value)}, ADODB.SeekEnum.adSeekFirstEQ)
                If Rs5.EOF = False Then
                    Rs5.Fields("GW").Value = DGd5.CurrentCell.Value
                    Rs5.Update()
                End If
            End If
            If DGd5.CurrentCell.ColumnIndex = 11 Then
                If IsNumeric(DGd5.CurrentCell.Value) = False Then
                    DGd5.CurrentCell.Value = "0"
                End If
                Rs5.Requery()
                Rs5.Index = "FCTY"
                Rs5.Seek(New Object() {CStr(DGd5(2, DGd5.CurrentRow.Index).Value), Str(DGd5(1, DGd5.CurrentRow.Index).Value)}, ADODB.SeekEnum.adSeekFirstEQ)
                If Rs5.EOF = False Then
                    Rs5.Fields("PACK").Value = DGd5.CurrentCell.Value
                    Rs5.Update()
                End If
            End If

        Else
            ' In the ELLEVAN case only column 11 is handled, and this block runs before the
            ' BeginEndMerge block below on the same edit.
            If CaseType = "ELLEVAN" Then
                If DGd5.CurrentCell.ColumnIndex = 11 Then
                    If IsNumeric(DGd5.CurrentCell.Value) = False Then
                        DGd5.CurrentCell.Value = "0"
                    End If
                    Dgd5Clm11 = CDbl(Str(DGd5(11, DGd5.CurrentRow.Index).Value))
                    ' ODgd5Clm11 is the lower bound. A smaller entry is restored to it and nothing
                    ' is written, while an equal or larger entry goes to Rs5.
                    If Dgd5Clm11 < ODgd5Clm11 Then
                        '改數量時，只能改多，不能改少
                        MsgBox("只能改多, 不能改少 !!")
                        DGd5(11, DGd5.CurrentRow.Index).Value = ODgd5Clm11
                    Else
                        ' NowIndexRs5 decides the lookup: ITMREC seeks on column 1 alone, and any
                        ' other value seeks on the FCTY pair of column 12 and column 1. Column 12
                        ' is used here where the PK path used column 2.
                        If NowIndexRs5 = "ITMREC" Then
                            Rs5.Requery()
                            Rs5.Index = "ITMREC"
                            Rs5.Seek(Str(DGd5(1, DGd5.CurrentRow.Index).Value), ADODB.SeekEnum.adSeekFirstEQ)
                            If Rs5.EOF = False Then
                                Rs5.Fields("QTY").Value = Dgd5Clm11
                                Rs5.Update()
                                DGd5(11, DGd5.CurrentRow.Index).Value = Dgd5Clm11
                                ' Column 13 is QTY minus BQ01 through BQ10, read back after
                                ' Update. For example, QTY 100 with BQ01 30, BQ02 20 and the rest
                                ' 0 gives 50.
                                DGd5(13, DGd5.CurrentRow.Index).Value = Rs5.Fields("QTY").Value - Rs5.Fields("BQ01").Value - Rs5.Fields("BQ02").Value - Rs5.Fields("BQ03").Value - Rs5.Fields("BQ04").Value - Rs5.Fields("BQ05").Value - Rs5.Fields("BQ06").Value - Rs5.Fields("BQ07").Value - Rs5.Fields("BQ08").Value - Rs5.Fields("BQ09").Value - Rs5.Fields("BQ10").Value
                            End If
                        Else
                            Rs5.Requery()
                            Rs5.Index = "FCTY"
                            Rs5.Seek(New Object() {CStr(DGd5(12, DGd5.CurrentRow.Index).Value), Str(DGd5(1, DGd5.CurrentRow.Index).Value)}, ADODB.SeekEnum.adSeekFirstEQ)
                            If Rs5.EOF = False Then
                                Rs5.Fields("QTY").Value = Dgd5Clm11
                                Rs5.Update()
                                DGd5(11, DGd5.CurrentRow.Index).Value = Dgd5Clm11
                                DGd5(13, DGd5.CurrentRow.Index).Value = Rs5.Fields("QTY").Value - Rs5.Fields("BQ01").Value - Rs5.Fields("BQ02").Value - Rs5.Fields("BQ03").Value - Rs5.Fields("BQ04").Value - Rs5.Fields("BQ05").Value - Rs5.Fields("BQ06").Value - Rs5.Fields("BQ07").Value - Rs5.Fields("BQ08").Value - Rs5.Fields("BQ09").Value - Rs5.Fields("BQ10").Value
                            End If
                        End If
                    End If
                End If
            End If

            ' Outside merge mode, an edit in any of columns 2 to 8 writes all seven of those
            ' columns to Rs5 at once, not only the edited one.
            If BeginEndMerge <> "Y" Then
                If DGd5.CurrentCell.ColumnIndex = 2 Or DGd5.CurrentCell.ColumnIndex = 3 Or DGd5.CurrentCell.ColumnIndex = 4 Or DGd5.CurrentCell.ColumnIndex = 5 Or DGd5.CurrentCell.ColumnIndex = 6 Or DGd5.CurrentCell.ColumnIndex = 7 Or DGd5.CurrentCell.ColumnIndex = 8 Then
                    ' Column 8 is treated as text, so only DBNull is replaced, by an empty string.
                    ' The numeric columns fall back to "0" so that the CDbl conversions succeed.
                    If DGd5.CurrentCell.ColumnIndex <> 8 Then
                        If IsNumeric(DGd5.CurrentCell.Value) = False Then
                            DGd5.CurrentCell.Value = "0"
                        End If
                    Else
                        If IsDBNull(DGd5.CurrentCell.Value) Then
                            DGd5.CurrentCell.Value = ""
                        End If
                    End If
                    Dgd5Clm2 = CDbl(Str(DGd5(2, DGd5.CurrentRow.Index).Value))
                    Dgd5Clm3 = CDbl(Str(DGd5(3, DGd5.CurrentRow.Index).Value))
                    Dgd5Clm13 = CDbl(Str(DGd5(13, DGd5.CurrentRow.Index).Value))
                    Dgd5Clm4 = CDbl(Str(DGd5(4, DGd5.CurrentRow.Index).Value))
                    Dgd5Clm5 = CDbl(Str(DGd5(5, DGd5.CurrentRow.Index).Value))
                    Dgd5Clm6 = CDbl(Str(DGd5(6, DGd5.CurrentRow.Index).Value))
                    Dgd5Clm7 = CDbl(Str(DGd5(7, DGd5.CurrentRow.Index).Value))
                    Dgd5Clm8 = DGd5(8, DGd5.CurrentRow.Index).Value
                    If NowIndexRs5 = "ITMREC" Then
                        Rs5.Requery()
                        Rs5.Index = "ITMREC"
                        Rs5.Seek(Str(DGd5(1, DGd5.CurrentRow.Index).Value), ADODB.SeekEnum.adSeekFirstEQ)
                        If Rs5.EOF = False Then
                            ' Column 2 maps to PK1, 3 to PK2, 4 to QNTY, 5 to NW, 6 to GW, 7 to
                            ' PACK and 8 to PKTL. The FCTY branch below uses the same mapping.
                            Rs5.Fields("PK1").Value = Dgd5Clm2 : Rs5.Fields("PK2").Value = Dgd5Clm3 : Rs5.Fields("QNTY").Value = Dgd5Clm4
                            Rs5.Fields("NW").Value = Dgd5Clm5 : Rs5.Fields("GW").Value = Dgd5Clm6 : Rs5.Fields("PACK").Value = Dgd5Clm7
                            Rs5.Fields("PKTL").Value = Dgd5Clm8
                            Rs5.Update()
                        End If
                    Else
                        Rs5.Requery()
                        Rs5.Index = "FCTY"
                        Rs5.Seek(New Object() {CStr(DGd5(12, DGd5.CurrentRow.Index).Value), Str(DGd5(1, DGd5.CurrentRow.Index).Value)}, ADODB.SeekEnum.adSeekFirstEQ)
                        If Rs5.EOF = False Then
                            Rs5.Fields("PK1").Value = Dgd5Clm2 : Rs5.Fields("PK2").Value = Dgd5Clm3 : Rs5.Fields("QNTY").Value = Dgd5Clm4
                            Rs5.Fields("NW").Value = Dgd5Clm5 : Rs5.Fields("GW").Value = Dgd5Clm6 : Rs5.Fields("PACK").Value = Dgd5Clm7
                            Rs5.Fields("PKTL").Value = Dgd5Clm8
                            Rs5.Update()
                        End If
                    End If '-------IF NowIndexRs5 = "ITMREC" Then
                End If '--------If DGd5.CurrentCell.ColumnIndex = 2 Or DGd5.CurrentCell.ColumnIndex = 3 Or DGd5.CurrentCell.ColumnIndex = 4 Or DGd5.CurrentCell.ColumnIndex = 5 Or DGd5.CurrentCell.ColumnIndex = 6 Or DGd5.CurrentCell.ColumnIndex = 7 Or DGd5.CurrentCell.ColumnIndex = 8 Then
            Else '-------BeginEndMerge = "Y"
                ' In merge mode only column 4 is handled, and its value is tested against zero and
                ' against column 13 before Rs5 is touched.
                If DGd5.CurrentCell.ColumnIndex = 4 Then
                    Dgd5Clm4 = CDbl(Str(DGd5(4, DGd5.CurrentRow.Index).Value))
                    Dgd5Clm13 = CDbl(Str(DGd5(13, DGd5.CurrentRow.Index).Value))
                    ' 檢查數量是否OK
                    QtyChkOk = "Y"
                    ' A value of zero or less is restored to ODgd5Clm4. A value above column 13
                    ' shows the available amount and sets Dgd5Clm4 to 0 but leaves the cell as
                    ' typed. For example, with 40 in column 13, entering 50 fails and entering 40
                    ' passes.
                    If Dgd5Clm4 <= 0 Then
                        QtyChkOk = "N" : MsgBox("2. 1 箱數量 不能為負數, 也不能為 0 !!") : DGd5(4, DGd5.CurrentRow.Index).Value = ODgd5Clm4 : Dgd5Clm4 = ODgd5Clm4
                    ElseIf (1 * Dgd5Clm4) > Dgd5Clm13 Then
                        QtyChkOk = "N" : MsgBox("1. 未出貨只有 " & Dgd5Clm13 & "無法出這麼多 " & Dgd5Clm4 & " !!") : Dgd5Clm4 = 0
                    End If
                    ' The seek runs whether or not the check passed, because a failed check must
                    ' still clear the mark on the matching record.
                    If NowIndexRs5 = "ITMREC" Then
                        Rs5.Requery()
                        Rs5.Index = "ITMREC"
                        Rs5.Seek(Str(DGd5(1, DGd5.CurrentRow.Index).Value), ADODB.SeekEnum.adSeekFirstEQ)
                    Else
                        Rs5.Requery()
                        Rs5.Index = "FCTY"
                        Rs5.Seek(New Object() {CStr(DGd5(12, DGd5.CurrentRow.Index).Value), Str(DGd5(1, DGd5.CurrentRow.Index).Value)}, ADODB.SeekEnum.adSeekFirstEQ)
                    End If
                    If QtyChkOk = "Y" Then
                        ' The record is sought from the edited row before the mark is written.
                        If Not Rs5.EOF Then Rs5.Fields("MEMK").Value = "*"
                        ' MergeQty grows by one on every column 4 edit in merge mode, whether it
                        ' passes or fails. Column 0 shows the same mark that MEMK receives.
                        MergeQty = MergeQty + 1
                        DGd5(0, DGd5.CurrentRow.Index).Value = "*"
                    Else
                        If Not Rs5.EOF Then Rs5.Fields("MEMK").Value = ""
                        MergeQty = MergeQty + 1
                        DGd5(0, DGd5.CurrentRow.Index).Value = ""
                    End If
                    ' Update runs only when the seek found a record. Otherwise the grid mark
                    ' changes but Rs5 does not.
                    If Not Rs5.EOF Then Rs5.Update()
                End If '--------If DGd5.CurrentCell.ColumnIndex = 4 Then

            End If '-------BeginEndMerge Then

        End If
    End Sub

End Class
