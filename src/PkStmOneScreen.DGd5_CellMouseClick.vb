' Handles clicks on the selection column of the DGd5 grid. Each accepted click marks or unmarks
' the matching Rs5 record by toggling its MEMK field between "*" and blank, and copies that mark
' into the clicked cell. The record is found by Seek on one of two indexes, picked by NowIndexRs5:
' ITMREC, keyed on column 1, or FCTY, keyed on a second column plus column 1. In PK mode the
' package type decides which quantity column must be positive and which counter follows the marks:
' Twoto1Qty, MtoMQty or PartsQty. In every other mode a row must still have unshipped quantity in
' column 13. Outside merge mode the carton numbers, per-carton quantity and weights must pass
' checks before the mark is toggled; in merge mode MergeQty follows the marks and is shown in the
' form title.
Imports Microsoft.VisualBasic.PowerPacks
Imports System.Data.OleDb
Imports System.Data.Odbc
Imports System.Math
Imports ADODB

Partial Public Class PkStmOneScreen
    Inherits System.Windows.Forms.Form

#Region "DGd5 Area"
    'DGd5 檔為欄位顯示
    Private Sub DGd5_CellMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DGd5.CellMouseClick
        ' PK mode handles the three package types below; the Else branch at the bottom serves
        ' every other operation type.
        If NowOPerType = "PK" Then
            ' Acts only on a click in column 0 of a data row (RowIndex -1 is the header) while the
            ' current cell is also in column 0, so clicks elsewhere leave the marks and counters
            ' untouched.
            If e.ColumnIndex = 0 AndAlso e.RowIndex >= 0 AndAlso DGd5.CurrentCell.ColumnIndex = 0 Then
                ' The three package-type blocks are separate Ifs rather than ElseIf, but
                ' NowPkgType can match at most one of them per click.
                If NowPkgType = "2TO1" Then
                    ' Column 7 is the quantity tested for this type; a blank or non-numeric value
                    ' is first written back as "0" so the conversion below gets a number.
                    If IsNumeric(DGd5.Item(7, DGd5.CurrentRow.Index).Value()) = False Then
                        DGd5.Item(7, DGd5.CurrentRow.Index).Value() = "0"
                    End If
                    ' Str then CDbl turns the cell into a Double; only a positive value lets the
                    ' row be marked, e.g. 3 passes, while 0 or -2 goes to the message below.
                    If CDbl(Str(DGd5.Item(7, DGd5.CurrentRow.Index).Value())) > 0 Then
                        ' NowIndexRs5 picks the lookup key: ITMREC seeks on column 1 alone, and
                        ' any other value uses FCTY with column 2 and column 1 together.
                        If NowIndexRs5 = "ITMREC" Then
                            ' Requery refetches Rs5 so the Seek and the MEMK test work on the
                            ' stored values before the index is set.
                            Rs5.Requery()
                            Rs5.Index = "ITMREC"
                            ' Seek needs Index set first; adSeekFirstEQ lands on the first record
                            ' whose key equals the text from Str, which carries a leading space
                            ' for non-negative numbers.
                            Rs5.Seek(Str(DGd5.Item(1, DGd5.CurrentRow.Index).Value()), SeekEnum.adSeekFirstEQ)
                            ' If no record matches, Rs5 sits at EOF and nothing changes: no mark
                            ' and no counter step.
                            If Rs5.EOF = False Then
                                ' The toggle decides from MEMK, not from the grid cell: blank
                                ' becomes "*" and counts up, while any non-blank value is cleared
                                ' and counts down.
                                If Trim(Rs5.Fields("MEMK").Value) = "" Then
                                    Rs5.Fields("MEMK").Value = "*"
                                    DGd5.CurrentCell.Value = "*"
                                    Twoto1Qty += 1
                                Else
                                    Rs5.Fields("MEMK").Value = ""
                                    DGd5.CurrentCell.Value = ""
                                    Twoto1Qty -= 1
                                End If
                                ' Update writes the changed MEMK back through the recordset; the
                                ' grid cell was already set above.
                                Rs5.Update()
                            End If
                        Else
                            Rs5.Requery()
                            Rs5.Index = "FCTY"
                            ' FCTY is a two-part index, so the key is passed as an array in index
                            ' order: column 2 as text, then column 1 through Str.
                            Rs5.Seek(New Object() {CStr(DGd5.Item(2, DGd5.CurrentRow.Index).Value()), Str(DGd5.Item(1, DGd5.CurrentRow.Index).Value())}, SeekEnum.adSeekFirstEQ)
                            If Rs5.EOF = False Then
                                If Trim(Rs5.Fields("MEMK").Value) = "" Then
                                    Rs5.Fields("MEMK").Value = "*"
                                    DGd5.CurrentCell.Value = "*"
                                    Twoto1Qty += 1
                                Else
                                    Rs5.Fields("MEMK").Value = ""
                                    DGd5.CurrentCell.Value = ""
                                    Twoto1Qty -= 1
                                End If
                                Rs5.Update()
                            End If
                        End If
                    Else
                        ' The message says multi-item cartons may only select rows with a
                        ' remainder; the cell is then blanked rather than set to "0".
                        MsgBox("多樣一箱只能選有 [餘數] 的 !!")
                        DGd5.Item(7, DGd5.CurrentRow.Index).Value() = ""
                    End If
                End If
                ' MTOM and PARTS test column 5 instead of column 7 and keep their own counters,
                ' but otherwise follow the same lookup and toggle.
                If NowPkgType = "MTOM" Then
                    If IsNumeric(DGd5.Item(5, DGd5.CurrentRow.Index).Value()) = False Then
                        DGd5.Item(5, DGd5.CurrentRow.Index).Value() = "0"
                    End If
                    If CDbl(Str(DGd5.Item(5, DGd5.CurrentRow.Index).Value())) > 0 Then
                        If NowIndexRs5 = "ITMREC" Then
                            Rs5.Requery()
                            Rs5.Index = "ITMREC"
                            Rs5.Seek(Str(DGd5.Item(1, DGd5.CurrentRow.Index).Value()), SeekEnum.adSeekFirstEQ)
                            If Rs5.EOF = False Then
                                If Trim(Rs5.Fields("MEMK").Value) = "" Then
                                    Rs5.Fields("MEMK").Value = "*"
                                    DGd5.CurrentCell.Value = "*"
                                    MtoMQty += 1
                                Else
                                    Rs5.Fields("MEMK").Value = ""
                                    DGd5.CurrentCell.Value = ""
                                    MtoMQty -= 1
                                End If
                                Rs5.Update()
                            End If
                        Else
                            Rs5.Requery()
                            Rs5.Index = "FCTY"
                            Rs5.Seek(New Object() {CStr(DGd5.Item(2, DGd5.CurrentRow.Index).Value()), Str(DGd5.Item(1, DGd5.CurrentRow.Index).Value())}, SeekEnum.adSeekFirstEQ)
                            If Rs5.EOF = False Then
                                If Trim(Rs5.Fields("MEMK").Value) = "" Then
                                    Rs5.Fields("MEMK").Value = "*"
                                    DGd5.CurrentCell.Value = "*"
                                    MtoMQty += 1
                                Else
                                    Rs5.Fields("MEMK").Value = ""
                                    DGd5.CurrentCell.Value = ""
                                    MtoMQty -= 1
                                End If
                                Rs5.Update()
                            End If
                        End If
                    Else
                        ' The message reports a shipped quantity of 0; column 5 is reset to "0"
                        ' and the record's mark is left as it was.
                        MsgBox("實出數量 = 0 ")
                        DGd5.Item(5, DGd5.CurrentRow.Index).Value() = "0"
                    End If
                End If
                ' PARTS repeats the MTOM steps, differing only in that PartsQty is the counter
                ' moved.
                If NowPkgType = "PARTS" Then
                    If IsNumeric(DGd5.Item(5, DGd5.CurrentRow.Index).Value()) = False Then
                        DGd5.Item(5, DGd5.CurrentRow.Index).Value() = "0"
                    End If
                    If CDbl(Str(DGd5.Item(5, DGd5.CurrentRow.Index).Value())) > 0 Then
                        If NowIndexRs5 = "ITMREC" Then
                            Rs5.Requery()
                            Rs5.Index = "ITMREC"
                            Rs5.Seek(Str(DGd5.Item(1, DGd5.CurrentRow.Index).Value()), SeekEnum.adSeekFirstEQ)
                            If Rs5.EOF = False Then
                                If Trim(Rs5.Fields("MEMK").Value) = "" Then
                                    Rs5.Fields("MEMK").Value = "*"
                                    DGd5.CurrentCell.Value = "*"
                                    PartsQty += 1
                                Else
                                    Rs5.Fields("MEMK").Value = ""
                                    DGd5.CurrentCell.Value = ""
                                    PartsQty -= 1
                                End If
                                Rs5.Update()
                            End If
                        Else
                            Rs5.Requery()
                            Rs5.Index = "FCTY"
                            Rs5.Seek(New Object() {CStr(DGd5.Item(2, DGd5.CurrentRow.Index).Value()), Str(DGd5.Item(1, DGd5.CurrentRow.Index).Value())}, SeekEnum.adSeekFirstEQ)
                            If Rs5.EOF = False Then
                                If Trim(Rs5.Fields("MEMK").Value) = "" Then
                                    Rs5.Fields("MEMK").Value = "*"
                                    DGd5.CurrentCell.Value = "*"
                                    PartsQty += 1
                                Else
                                    Rs5.Fields("MEMK").Value = ""
                                    DGd5.CurrentCell.Value = ""
                                    PartsQty -= 1
                                End If
                                Rs5.Update()
                            End If
                        End If
                    Else
                        MsgBox("實出數量 = 0 ")
                        DGd5.Item(5, DGd5.CurrentRow.Index).Value() = "0"
                    End If
                End If
            End If
        Else
            ' Outside PK mode the same column-0 click rule applies, but the FCTY key below takes
            ' its first part from column 12 rather than column 2.
            If e.ColumnIndex = 0 AndAlso e.RowIndex >= 0 AndAlso DGd5.CurrentCell.ColumnIndex = 0 Then
                ' Column 13 is the unshipped quantity; at 0 or below the row counts as fully moved
                ' to the packing list and only a message is shown.
                If CDbl(Str(DGd5.Item(13, DGd5.CurrentRow.Index).Value())) > 0 Then
                    ' With BeginEndMerge other than "Y" the row is validated as a carton entry;
                    ' with "Y" the Else branch toggles the mark without checks and keeps MergeQty.
                    If BeginEndMerge <> "Y" Then
                        ' Per the checks and messages below, column 2 is carton 1, column 3 is
                        ' carton 2, column 4 is quantity per carton, column 13 is unshipped
                        ' quantity, and columns 5 to 7 are net weight, gross weight and
                        ' measurement.
                        Dgd5Clm2 = CDbl(Str(DGd5.Item(2, DGd5.CurrentRow.Index).Value()))
                        Dgd5Clm3 = CDbl(Str(DGd5.Item(3, DGd5.CurrentRow.Index).Value()))
                        Dgd5Clm13 = CDbl(Str(DGd5.Item(13, DGd5.CurrentRow.Index).Value()))
                        Dgd5Clm4 = CDbl(Str(DGd5.Item(4, DGd5.CurrentRow.Index).Value()))
                        Dgd5Clm5 = CDbl(Str(DGd5.Item(5, DGd5.CurrentRow.Index).Value()))
                        Dgd5Clm6 = CDbl(Str(DGd5.Item(6, DGd5.CurrentRow.Index).Value()))
                        Dgd5Clm7 = CDbl(Str(DGd5.Item(7, DGd5.CurrentRow.Index).Value()))
                        ' Column 8 is copied as is, without numeric conversion, and is not used
                        ' again in this method.
                        Dgd5Clm8 = DGd5.Item(8, DGd5.CurrentRow.Index).Value()
                        ' The three flags start as passed and each check below can only turn one
                        ' to "N"; the row is marked only if all three stay "Y".
                        QtyChkOk = "Y"
                        NwGwMeaOk = "Y"
                        Pk1Pk2Ok = "Y"
                        ' Both carton numbers at 0 fails the carton-number check, matching point 5
                        ' of the failure message.
                        If Dgd5Clm2 = 0 And Dgd5Clm3 = 0 Then Pk1Pk2Ok = "N"
                        ' A per-carton quantity of exactly 0 is handled on its own: after the
                        ' message the record's mark is cleared rather than toggled, and the method
                        ' exits before the flag tests.
                        If Dgd5Clm4 = 0 Then
                            '*** 1 箱數量不能為 ** 0 ** ...
                            MsgBox("先輸數量, 箱號...再來選 !!!")
                            ' Same lookup as the marking step below, but it only ever blanks MEMK,
                            ' so a zero-quantity row cannot stay marked.
                            If NowIndexRs5 = "ITMREC" Then
                                Rs5.Requery()
                                Rs5.Index = "ITMREC"
                                Rs5.Seek(Str(DGd5.Item(1, DGd5.CurrentRow.Index).Value()), SeekEnum.adSeekFirstEQ)
                                If Rs5.EOF = False Then
                                    Rs5.Fields("MEMK").Value = ""
                                    DGd5.CurrentCell.Value = ""
                                    Rs5.Update()
                                End If
                            Else
                                Rs5.Requery()
                                Rs5.Index = "FCTY"
                                ' Column 12 supplies the first FCTY key part in this branch.
                                Rs5.Seek(New Object() {CStr(DGd5.Item(12, DGd5.CurrentRow.Index).Value()), Str(DGd5.Item(1, DGd5.CurrentRow.Index).Value())}, SeekEnum.adSeekFirstEQ)
                                If Rs5.EOF = False Then
                                    Rs5.Fields("MEMK").Value = ""
                                    DGd5.CurrentCell.Value = ""
                                    Rs5.Update()
                                End If
                            End If
                            Exit Sub
                        ElseIf Dgd5Clm4 <= 0 Then
                            '*** 1 箱數量不能為負數 ....
                            QtyChkOk = "N"
                        ElseIf Dgd5Clm2 > 0 Then
                            '*** 已經有輸入箱號 1 ....
                            If Dgd5Clm3 > Dgd5Clm2 Then
                                '*** 確定有輸入箱號 1, 也有輸入箱號2 以及 箱號 1 <> 箱號 2 ....
                                '*** 判斷 等出貨箱數 * ( 箱號2 - 箱號1 + 1 ) 是不是大於 未出貨總箱數 ....
                                If (Dgd5Clm3 - Dgd5Clm2 + 1) * Dgd5Clm4 > Dgd5Clm13 Then
                                    ' Example: cartons 3 to 5 at 10 per carton need (5 - 3 + 1) *
                                    ' 10 = 30, so with 25 unshipped the quantity check fails.
                                    QtyChkOk = "N"
                                End If
                            ElseIf Dgd5Clm3 = 0 Then
                                ' Single carton: at 10 per carton, 8 unshipped fails since 10 > 8,
                                ' while 10 unshipped passes.
                                If 1 * Dgd5Clm4 > Dgd5Clm13 Then
                                    '*** 因為箱號 2 是 0, 所以不需要乘 (自己 - 自已 + 1 ) ... 只要用1 * 要出箱數 >= 未出貨總箱數就代表不可轉箱 (只要大於時才不可轉) ....
                                    QtyChkOk = "N"
                                End If
                            Else
                                ' A carton 2 that is equal to carton 1 is checked as a single
                                ' carton here. A carton 2 below carton 1 is refused.
                                If Dgd5Clm3 < Dgd5Clm2 Then Pk1Pk2Ok = "N"
                                ' Example: carton 1 = 4 and carton 2 = 4 at 6 per carton needs
                                ' only 6 unshipped.
                                If 1 * Dgd5Clm4 > Dgd5Clm13 Then
                                    QtyChkOk = "N"
                                End If
                            End If
                        ElseIf Dgd5Clm3 > 0 Then
                            ' Carton 2 without carton 1 is treated as a single carton; only the
                            ' local copy of carton 2 is zeroed, so the failure message shows one
                            ' carton's worth.
                            Dgd5Clm3 = 0
                            If 1 * Dgd5Clm4 > Dgd5Clm13 Then
                                QtyChkOk = "N"
                            End If
                        End If
                        '*** 要加入淨重或毛重才可以轉入 ....
                        If Dgd5Clm5 = 0 And Dgd5Clm6 = 0 And Dgd5Clm7 = 0 Then NwGwMeaOk = "N"
                        ' Marking here toggles MEMK the same way as in PK mode but moves no
                        ' counter.
                        If QtyChkOk = "Y" And NwGwMeaOk = "Y" And Pk1Pk2Ok = "Y" Then
                            '*** 要轉箱號才可以按 ....
                            If NowIndexRs5 = "ITMREC" Then
                                Rs5.Requery()
                                Rs5.Index = "ITMREC"
                                Rs5.Seek(Str(DGd5.Item(1, DGd5.CurrentRow.Index).Value()), SeekEnum.adSeekFirstEQ)
                                If Rs5.EOF = False Then
                                    If Trim(Rs5.Fields("MEMK").Value) = "" Then
                                        Rs5.Fields("MEMK").Value = "*"
                                        DGd5.CurrentCell.Value = "*"
                                    Else
                                        Rs5.Fields("MEMK").Value = ""
                                        DGd5.CurrentCell.Value = ""
                                    End If
                                    Rs5.Update()
                                End If
                            Else
                                Rs5.Requery()
                                Rs5.Index = "FCTY"
                                Rs5.Seek(New Object() {CStr(DGd5.Item(12, DGd5.CurrentRow.Index).Value()), Str(DGd5.Item(1, DGd5.CurrentRow.Index).Value())}, SeekEnum.adSeekFirstEQ)
                                If Rs5.EOF = False Then
                                    If Trim(Rs5.Fields("MEMK").Value) = "" Then
                                        Rs5.Fields("MEMK").Value = "*"
                                        DGd5.CurrentCell.Value = "*"
                                    Else
                                        Rs5.Fields("MEMK").Value = ""
                                        DGd5.CurrentCell.Value = ""
                                    End If
                                    Rs5.Update()
                                End If
                            End If
                        Else
                            ' The message lists every possible reason rather than the one that
                            ' failed; its quantity figure is (carton 2 - carton 1 + 1) *
                            ' per-carton quantity from the values read above.
                            MsgBox("此箱不能轉入裝箱單, 原因可能是: " & vbCrLf & _
                                   "1. 未出貨只有 " & Dgd5Clm13 & _
                                   "無法出這麼多 " & (Dgd5Clm3 - Dgd5Clm2 + 1) * Dgd5Clm4 & " !!" & vbCrLf & _
                                   "2. 1 箱數量 不能為負數, 也不能為 0 !!" & Dgd5Clm4 & vbCrLf & _
                                   "3. 箱號 2 不能小於箱號 1 !! 如果是只有 1 箱, 就讓箱號 2 保持 0 " & vbCrLf & _
                                   "4. 淨重, 毛重, 材積 不完整 !!! 請填上 !!!" & vbCrLf & _
                                   "5. 箱號1, 箱號 2 都沒輸. 至少箱號 1 不能等於 0")
                        End If
                    Else
                        ' MergeQty is clamped at 0 before the step, so a count that has gone
                        ' negative restarts from 0.
                        If MergeQty < 0 Then
                            MergeQty = 0
                        End If
                        If NowIndexRs5 = "ITMREC" Then
                            Rs5.Requery()
                            Rs5.Index = "ITMREC"
                            Rs5.Seek(Str(DGd5.Item(1, DGd5.CurrentRow.Index).Value()), SeekEnum.adSeekFirstEQ)
                            If Rs5.EOF = False Then
                                ' Here the test is for "*" first: a record holding "*" is cleared
                                ' and MergeQty drops, while blank or any other value becomes "*"
                                ' and MergeQty rises.
                                If Trim(Rs5.Fields("MEMK").Value) = "*" Then
                                    Rs5.Fields("MEMK").Value = ""
                                    DGd5.CurrentCell.Value = ""
                                    MergeQty -= 1
                                Else
                                    Rs5.Fields("MEMK").Value = "*"
                                    DGd5.CurrentCell.Value = "*"
                                    MergeQty += 1
                                End If
                                Rs5.Update()
                            End If
                        Else
                            Rs5.Requery()
                            Rs5.Index = "FCTY"
                            Rs5.Seek(New Object() {CStr(DGd5.Item(12, DGd5.CurrentRow.Index).Value()), Str(DGd5.Item(1, DGd5.CurrentRow.Index).Value())}, SeekEnum.adSeekFirstEQ)
                            If Rs5.EOF = False Then
                                If Trim(Rs5.Fields("MEMK").Value) = "*" Then
                                    Rs5.Fields("MEMK").Value = ""
                                    DGd5.CurrentCell.Value = ""
                                    MergeQty -= 1
                                Else
                                    Rs5.Fields("MEMK").Value = "*"
                                    DGd5.CurrentCell.Value = "*"
                                    MergeQty += 1
                                End If
                                Rs5.Update()
                            End If
                        End If
                        ' The form title shows the operation type directly followed by the current
                        ' MergeQty, e.g. the type text ending in 3 after three marks.
                        Me.Text = NowOPerType & MergeQty
                    End If
                Else
                    ' Reached when column 13 is 0 or less; the message directs changes to the
                    ' packing list instead.
                    MsgBox("已經全出轉入到裝箱單了, 要修改請到裝箱單修改 !!")
                End If
            End If
        End If
    End Sub
#End Region

End Class
