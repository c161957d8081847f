' Handles clicks on the first column of the DGd5 grid, which toggles a row's mark between "*" and
' empty in two places: the grid cell and the MEMK field of the matching Rs5 record. In PK
' operation the row must have a positive quantity for the current package type, and each toggle
' moves that type's counter up or down. Otherwise the row must have unshipped quantity in column
' 13. It is then either checked for carton numbers, per-carton quantity and weights before
' toggling, or, in merge mode, toggled freely while MergeQty counts the marks and is shown in the
' form title. NowIndexRs5 picks which Rs5 index and which key columns locate the record.
Imports ADODB
Partial Public Class PkFromPi2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs on every mouse click in DGd5, but the code below acts only on a click in column 0 of a
    ''' data row; any other click passes through without effect.
    ''' </summary>
    Private Sub DGd5_CellMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DGd5.CellMouseClick
        If NowOPerType = "PK" Then
            ' The current cell must also be column 0, not just the clicked one, because every
            ' write below goes through CurrentCell. A negative RowIndex is the header row, which
            ' has no data to read.
            If e.ColumnIndex = 0 AndAlso e.RowIndex >= 0 AndAlso DGd5.CurrentCell.ColumnIndex = 0 Then
                ' The three package-type blocks are separate Ifs rather than ElseIf, but each
                ' compares NowPkgType to a different literal, so at most one of them runs per
                ' click.
                If NowPkgType = "2TO1" Then
                    ' A blank or non-numeric quantity is first written back as "0", so the
                    ' positive test below always sees a number and sends such a row to the
                    ' rejection message.
                    If IsNumeric(DGd5.Item(7, DGd5.CurrentRow.Index).Value) = False Then
                        DGd5.Item(7, DGd5.CurrentRow.Index).Value = "0"
                    End If
                    ' In 2TO1 mode column 7 holds the quantity that must be positive. For example,
                    ' with 3 there the record is toggled and Twoto1Qty goes from 0 to 1, and a
                    ' second click brings it back to 0.
                    If Str(DGd5.Item(7, DGd5.CurrentRow.Index).Value) > 0 Then
                        ' NowIndexRs5 decides how the grid row maps to an Rs5 record: under ITMREC
                        ' column 1 alone is the key, otherwise the FCTY index is searched with
                        ' column 2 and column 1 together.
                        If NowIndexRs5 = "ITMREC" Then
                            ' Requery refreshes Rs5 before the seek, and Index must be set before
                            ' Seek because ADO Seek searches on the current index. With
                            ' adSeekFirstEQ, EOF is left true when no key matches; then nothing
                            ' changes and the counter stays as it was.
                            Rs5.Requery()
                            Rs5.Index = "ITMREC"
                            Rs5.Seek(Str(DGd5.Item(1, DGd5.CurrentRow.Index).Value), SeekEnum.adSeekFirstEQ)
                            If Rs5.EOF = False Then
                                ' The mark flips on the stored MEMK value, not on the grid cell,
                                ' so the record decides the new state and the grid is overwritten
                                ' to match it.
                                If Trim(Rs5.Fields("MEMK").Value) = "" Then
                                    Rs5.Fields("MEMK").Value = "*"
                                    DGd5.CurrentCell.Value = "*"
                                    Twoto1Qty = Twoto1Qty + 1
                                Else
                                    Rs5.Fields("MEMK").Value = ""
                                    DGd5.CurrentCell.Value = ""
                                    Twoto1Qty = Twoto1Qty - 1
                                End If
                                ' Update writes the changed MEMK back to the record; the grid and
                                ' the counter were already changed just before it.
                                Rs5.Update()
                            End If
                        Else
                            Rs5.Requery()
                            Rs5.Index = "FCTY"
                            ' The FCTY key is passed as an array in the index's field order:
                            ' column 2 as a string, then column 1 formatted with Str.
                            Rs5.Seek(New Object() {CStr(DGd5.Item(2, DGd5.CurrentRow.Index).Value), Str(DGd5.Item(1, DGd5.CurrentRow.Index).Value)}, SeekEnum.adSeekFirstEQ)
                            If Rs5.EOF = False Then
                                If Trim(Rs5.Fields("MEMK").Value) = "" Then
                                    Rs5.Fields("MEMK").Value = "*"
                                    DGd5.CurrentCell.Value = "*"
                                    Twoto1Qty = Twoto1Qty + 1
                                Else
                                    Rs5.Fields("MEMK").Value = ""
                                    DGd5.CurrentCell.Value = ""
                                    Twoto1Qty = Twoto1Qty - 1
                                End If
                                Rs5.Update()
                            End If
                        End If
                    Else
                        ' In 2TO1 the rejected quantity is blanked rather than set to "0"; the
                        ' next click turns the blank back into "0" at the numeric check.
                        MsgBox("多樣一箱只能選有 [餘數] 的 !!")
                        DGd5.Item(7, DGd5.CurrentRow.Index).Value = ""
                    End If
                End If
                ' MTOM uses column 5 as the quantity and keeps its own counter, MtoMQty, but
                ' otherwise follows the same lookup and toggle as 2TO1.
                If NowPkgType = "MTOM" Then
                    If IsNumeric(DGd5.Item(5, DGd5.CurrentRow.Index).Value) = False Then
                        DGd5.Item(5, DGd5.CurrentRow.Index).Value = "0"
                    End If
                    If Str(DGd5.Item(5, DGd5.CurrentRow.Index).Value) > 0 Then
                        If NowIndexRs5 = "ITMREC" Then
                            Rs5.Requery()
                            Rs5.Index = "ITMREC"
                            Rs5.Seek(Str(DGd5.Item(1, DGd5.CurrentRow.Index).Value), SeekEnum.adSeekFirstEQ)
                            If Rs5.EOF = False Then
                                If Trim(Rs5.Fields("MEMK").Value) = "" Then
                                    Rs5.Fields("MEMK").Value = "*"
                                    DGd5.CurrentCell.Value = "*"
                                    MtoMQty = MtoMQty + 1
                                Else
                                    Rs5.Fields("MEMK").Value = ""
                                    DGd5.CurrentCell.Value = ""
                                    MtoMQty = MtoMQty - 1
                                End If
                                Rs5.Update()
                            End If
                        Else
                            Rs5.Requery()
                            Rs5.Index = "FCTY"
                            Rs5.Seek(New Object() {CStr(DGd5.Item(2, DGd5.CurrentRow.Index).Value), Str(DGd5.Item(1, DGd5.CurrentRow.Index).Value)}, SeekEnum.adSeekFirstEQ)
                            If Rs5.EOF = False Then
                                If Trim(Rs5.Fields("MEMK").Value) = "" Then
                                    Rs5.Fields("MEMK").Value = "*"
                                    DGd5.CurrentCell.Value = "*"
                                    MtoMQty = MtoMQty + 1
                                Else
                                    Rs5.Fields("MEMK").Value = ""
                                    DGd5.CurrentCell.Value = ""
                                    MtoMQty = MtoMQty - 1
                                End If
                                Rs5.Update()
                            End If
                        End If
                    Else
                        MsgBox("實出數量 = 0 ")
                        DGd5.Item(5, DGd5.CurrentRow.Index).Value = "0"
                    End If
                End If
                ' PARTS repeats the MTOM logic exactly, differing only in moving PartsQty.
                If NowPkgType = "PARTS" Then
                    If IsNumeric(DGd5.Item(5, DGd5.CurrentRow.Index).Value) = False Then
                        DGd5.Item(5, DGd5.CurrentRow.Index).Value = "0"
                    End If
                    If Str(DGd5.Item(5, DGd5.CurrentRow.Index).Value) > 0 Then
                        If NowIndexRs5 = "ITMREC" Then
                            Rs5.Requery()
                            Rs5.Index = "ITMREC"
                            Rs5.Seek(Str(DGd5.Item(1, DGd5.CurrentRow.Index).Value), SeekEnum.adSeekFirstEQ)
                            If Rs5.EOF = False Then
                                If Trim(Rs5.Fields("MEMK").Value) = "" Then
                                    Rs5.Fields("MEMK").Value = "*"
                                    DGd5.CurrentCell.Value = "*"
                                    PartsQty = PartsQty + 1
                                Else
                                    Rs5.Fields("MEMK").Value = ""
                                    DGd5.CurrentCell.Value = ""
                                    PartsQty = PartsQty - 1
                                End If
                                Rs5.Update()
                            End If
                        Else
                            Rs5.Requery()
                            Rs5.Index = "FCTY"
                            Rs5.Seek(New Object() {CStr(DGd5.Item(2, DGd5.CurrentRow.Index).Value), Str(DGd5.Item(1, DGd5.CurrentRow.Index).Value)}, SeekEnum.adSeekFirstEQ)
                            If Rs5.EOF = False Then
                                If Trim(Rs5.Fields("MEMK").Value) = "" Then
                                    Rs5.Fields("MEMK").Value = "*"
                                    DGd5.CurrentCell.Value = "*"
                                    PartsQty = PartsQty + 1
                                Else
                                    Rs5.Fields("MEMK").Value = ""
                                    DGd5.CurrentCell.Value = ""
                                    PartsQty = PartsQty - 1
                                End If
                                Rs5.Update()
                            End If
                        End If
                    Else
                        MsgBox("實出數量 = 0 ")
                        DGd5.Item(5, DGd5.CurrentRow.Index).Value = "0"
                    End If
                End If
            End If
        Else
            ' Outside PK operation the same column-0 click is accepted, but the row must still
            ' have unshipped quantity in column 13. A value of 0 or less ends at the message
            ' saying everything has already gone to the packing list.
            If e.ColumnIndex = 0 AndAlso e.RowIndex >= 0 AndAlso DGd5.CurrentCell.ColumnIndex = 0 Then
                If Str(DGd5.Item(13, DGd5.CurrentRow.Index).Value) > 0 Then
                    ' Unless merge mode is on (BeginEndMerge = "Y"), the row's carton numbers,
                    ' per-carton quantity and weights are validated before the mark may be set or
                    ' cleared.
                    If BeginEndMerge <> "Y" Then
                        ' The row's values are copied into form-level fields. As the rejection
                        ' message names them, Dgd5Clm2 and Dgd5Clm3 are the first and second
                        ' carton numbers, Dgd5Clm4 the quantity per carton, and Dgd5Clm5 to
                        ' Dgd5Clm7 the net weight, gross weight and measurement; Dgd5Clm8 keeps
                        ' column 8 unconverted.
                        Dgd5Clm2 = CDbl(Str(DGd5.Item(2, DGd5.CurrentRow.Index).Value))
                        Dgd5Clm3 = CDbl(Str(DGd5.Item(3, DGd5.CurrentRow.Index).Value))
                        Dgd5Clm13 = CDbl(Str(DGd5.Item(13, DGd5.CurrentRow.Index).Value))
                        Dgd5Clm4 = CDbl(Str(DGd5.Item(4, DGd5.CurrentRow.Index).Value))
                        Dgd5Clm5 = CDbl(Str(DGd5.Item(5, DGd5.CurrentRow.Index).Value))
                        Dgd5Clm6 = CDbl(Str(DGd5.Item(6, DGd5.CurrentRow.Index).Value))
                        Dgd5Clm7 = CDbl(Str(DGd5.Item(7, DGd5.CurrentRow.Index).Value))
                        Dgd5Clm8 = DGd5.Item(8, DGd5.CurrentRow.Index).Value
                        ' All three flags start as passing, and each check below can only turn one
                        ' of them to "N"; every flag must still be "Y" for the toggle to happen.
                        QtyChkOk = "Y"
                        NwGwMeaOk = "Y"
                        Pk1Pk2Ok = "Y"
                        If Dgd5Clm2 = 0 And Dgd5Clm3 = 0 Then
                            Pk1Pk2Ok = "N"
                        End If
                        ' A per-carton quantity of 0 does not toggle. It always clears the mark in
                        ' the record and the grid, so a row marked earlier is unmarked once its
                        ' quantity is zeroed.
                        If Dgd5Clm4 = 0 Then
                            MsgBox("先輸數量, 箱號...再來選 !!!")
                            If NowIndexRs5 = "ITMREC" Then
                                Rs5.Requery()
                                Rs5.Index = "ITMREC"
                                Rs5.Seek(Str(DGd5.Item(1, DGd5.CurrentRow.Index).Value), SeekEnum.adSeekFirstEQ)
                                If Rs5.EOF = False Then
                                    Rs5.Fields("MEMK").Value = ""
                                    DGd5.CurrentCell.Value = ""
                                    Rs5.Update()
                                End If
                            Else
                                Rs5.Requery()
                                Rs5.Index = "FCTY"
                                ' In this mode the FCTY key takes column 12 rather than column 2,
                                ' since column 2 here is the first carton number.
                                Rs5.Seek(New Object() {CStr(DGd5.Item(12, DGd5.CurrentRow.Index).Value), Str(DGd5.Item(1, DGd5.CurrentRow.Index).Value)}, SeekEnum.adSeekFirstEQ)
                                If Rs5.EOF = False Then
                                    Rs5.Fields("MEMK").Value = ""
                                    DGd5.CurrentCell.Value = ""
                                    Rs5.Update()
                                End If
                            End If
                        Else
                            ' This is reached only for a nonzero quantity, so it catches negative
                            ' per-carton quantities.
                            If Dgd5Clm4 <= 0 Then
                                QtyChkOk = "N"
                            Else
                                If Dgd5Clm2 > 0 Then
                                    If Dgd5Clm3 > Dgd5Clm2 Then
                                        ' A carton range holds Dgd5Clm3 - Dgd5Clm2 + 1 cartons.
                                        ' For example, cartons 3 to 5 with 10 each ask for 30,
                                        ' which fails against 25 unshipped but passes against 30.
                                        If ((Dgd5Clm3 - Dgd5Clm2 + 1) * Dgd5Clm4) > Dgd5Clm13 Then
                                            QtyChkOk = "N"
                                        End If
                                    Else
                                        ' A second carton number of 0, or one equal to the first,
                                        ' counts as a single carton, so one carton's quantity must
                                        ' fit within the unshipped amount; one below the first is
                                        ' rejected.
                                        If Dgd5Clm3 = 0 Then
                                            If ((1) * Dgd5Clm4) > Dgd5Clm13 Then
                                                QtyChkOk = "N"
                                            End If
                                        Else
                                            If Dgd5Clm3 < Dgd5Clm2 Or ((1) * Dgd5Clm4) > Dgd5Clm13 Then
                                                QtyChkOk = "N"
                                            End If
                                        End If
                                    End If
                                Else
                                    ' With no first carton number only the local copy of the
                                    ' second is cleared; the grid and the record keep their
                                    ' values. An end carton alone is one carton, so one
                                    ' carton's quantity must fit within the unshipped amount.
                                    If Dgd5Clm3 > 0 Then
                                        Dgd5Clm3 = 0
                                        If ((1) * Dgd5Clm4) > Dgd5Clm13 Then
                                            QtyChkOk = "N"
                                        End If
                                    End If
                                End If
                            End If
                            ' Net weight, gross weight and measurement fail only when all three
                            ' are 0; any one nonzero value passes.
                            If Dgd5Clm5 = 0 And Dgd5Clm6 = 0 And Dgd5Clm7 = 0 Then
                                NwGwMeaOk = "N"
                            End If
                            ' When every check passes, the mark toggles as in PK operation, but no
                            ' counter is kept on this path.
                            If QtyChkOk = "Y" And NwGwMeaOk = "Y" And Pk1Pk2Ok = "Y" Then
                                If NowIndexRs5 = "ITMREC" Then
                                    Rs5.Requery()
                                    Rs5.Index = "ITMREC"
                                    Rs5.Seek(Str(DGd5.Item(1, DGd5.CurrentRow.Index).Value), SeekEnum.adSeekFirstEQ)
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
                                    Rs5.Seek(New Object() {CStr(DGd5.Item(12, DGd5.CurrentRow.Index).Value), Str(DGd5.Item(1, DGd5.CurrentRow.Index).Value)}, SeekEnum.adSeekFirstEQ)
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
                                ' One message lists every possible reason, so the user must tell
                                ' from the row which one applied. The quantity it shows is the
                                ' range formula's product, computed from the current local values.
                                MsgBox("此箱不能轉入裝箱單, 原因可能是: " & vbCrLf & "1. 未出貨只有 " & Dgd5Clm13 & "無法出這麼多 " & (Dgd5Clm3 - Dgd5Clm2 + 1) * Dgd5Clm4 & " !!" & vbCrLf & "2. 1 箱數量 不能為負數, 也不能為 0 !!" & Dgd5Clm4 & vbCrLf & "3. 箱號 2 不能小於箱號 1 !! 如果是只有 1 箱, 就讓箱號 2 保持 0 " & vbCrLf & "4. 淨重, 毛重, 材積 不完整 !!! 請填上 !!!" & vbCrLf & "5. 箱號1, 箱號 2 都沒輸. 至少箱號 1 不能等於 0")
                            End If
                        End If
                    Else
                        ' In merge mode no validation runs. MergeQty is first pulled back to 0 if
                        ' an earlier click left it negative, so counting restarts from 0 rather
                        ' than carrying a negative value.
                        If MergeQty < 0 Then MergeQty = 0
                        If NowIndexRs5 = "ITMREC" Then
                            Rs5.Requery()
                            Rs5.Index = "ITMREC"
                            Rs5.Seek(Str(DGd5.Item(1, DGd5.CurrentRow.Index).Value), SeekEnum.adSeekFirstEQ)
                            If Rs5.EOF = False Then
                                ' Here the test is for "*" rather than for empty, so any other
                                ' stored value is replaced by "*" and counted as a new mark. For
                                ' example, with MergeQty at 2, clicking a row that holds "*"
                                ' clears it and MergeQty drops to 1.
                                If Trim(Rs5.Fields("MEMK").Value) = "*" Then
                                    Rs5.Fields("MEMK").Value = ""
                                    DGd5.CurrentCell.Value = ""
                                    MergeQty = MergeQty - 1
                                Else
                                    Rs5.Fields("MEMK").Value = "*"
                                    DGd5.CurrentCell.Value = "*"
                                    MergeQty = MergeQty + 1
                                End If
                                Rs5.Update()
                            End If
                        Else
                            Rs5.Requery()
                            Rs5.Index = "FCTY"
                            Rs5.Seek(New Object() {CStr(DGd5.Item(12, DGd5.CurrentRow.Index).Value), Str(DGd5.Item(1, DGd5.CurrentRow.Index).Value)}, SeekEnum.adSeekFirstEQ)
                            If Rs5.EOF = False Then
                                If Trim(Rs5.Fields("MEMK").Value) = "*" Then
                                    Rs5.Fields("MEMK").Value = ""
                                    DGd5.CurrentCell.Value = ""
                                    MergeQty = MergeQty - 1
                                Else
                                    Rs5.Fields("MEMK").Value = "*"
                                    DGd5.CurrentCell.Value = "*"
                                    MergeQty = MergeQty + 1
                                End If
                                Rs5.Update()
                            End If
                        End If
                        ' The title shows the operation type followed directly by the merge count,
                        ' so after three marks it ends in 3 and the user can see how many rows are
                        ' selected.
                        Me.Text = NowOPerType & MergeQty
                    End If
                Else
                    MsgBox("已經全出轉入到裝箱單了, 要修改請到裝箱單修改 !!")
                End If
            End If
        End If
    End Sub
End Class
