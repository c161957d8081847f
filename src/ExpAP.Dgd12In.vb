' Fills the Dgd12 grid on the ExpAP form with one page of exactly fifteen rows built from the Rs34
' recordset. It makes sure recordsets 37, 34 and 32 are open and calls Rs34delete. It then finds
' the Rs32 record whose UNIN index equals MAdoOdrAcntAP9UNINVAMTARNO and hands off to
' LoopRs32ToRs34. Next it walks Rs34 in WATERNO order: for each row it sets the shared flag GG,
' calls FieldValueAdd12, and snapshots the seventeen text boxes Txt0 to Txt16 as that row's cells.
' The text boxes are therefore the channel between FieldValueAdd12 and the grid, and the
' ARDATEPOSINO of the last record reached ends up in PageEndItem.
Imports EXPPDD.ProSinMdl01
Imports PELNEREX.APMOD
Imports PELNEREX.ARMOD
Imports System.Data.OleDb
Partial Public Class ExpAP
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Rebuilds the grid on every call: clears the rows, resets the layout, repositions the
    ''' recordsets and adds fifteen rows. It takes no parameters and works only through form-level
    ''' state (the RsOp flags, GG, KeyDo, PageEndItem and MAdoOdrAcntAP9UNINVAMTARNO), so
    ''' MAdoOdrAcntAP9UNINVAMTARNO must hold the wanted key before it is called.
    ''' </summary>
    Sub Dgd12In()

        With Me.Dgd12

            .Rows.Clear()
            .Visible = True
            ' Seventeen columns match the seventeen values captured per row from Txt0 to Txt16.
            ' Only columns 0 to 14 get names below, so columns 15 and 16 keep their default names.
            .ColumnCount = 17
            .ColumnHeadersVisible = True
            .AllowUserToAddRows = False
            .AllowUserToDeleteRows = False
            ' The header takes one sixteenth of the grid's current height.
            .ColumnHeadersHeight = .Height / 16
            .Columns(0).Name = "日期加序號"
            .Columns(1).Name = "科目"
            .Columns(2).Name = "科目名稱"
            .Columns(3).Name = "工廠代碼"
            .Columns(4).Name = "工廠名稱"
            .Columns(5).Name = "原PI號碼"
            .Columns(6).Name = "歸屬批次"
            .Columns(7).Name = "金額或餘額"
            .Columns(8).Name = "實際收款日"
            .Columns(9).Name = "預計收款日"
            .Columns(10).Name = "日期"
            ' The amount or balance column is right-aligned so figures line up.
            .Columns(7).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns(11).Name = "單筆沖轉碼"
            .Columns(12).Name = "單筆沖轉序"
            .Columns(13).Name = "聯合沖轉碼"
            .Columns(14).Name = "聯合沖轉序"
            ' Any RsOp37 value other than "Y" causes OpenRs37 to be called. The same guard pattern
            ' protects Rs34 and Rs32 below.
            If RsOp37 = "Y" Then
            Else
                OpenRs37()

            End If
            If RsOp34 = "Y" Then
            Else
                OpenRs34()
            End If

            ' Rs34delete runs after Rs34 is ensured open and before LoopRs32ToRs34. Rs34 is
            ' requeried afterwards, so the page shows whatever those two calls leave in it.
            Rs34delete()
            If RsOp32 = "Y" Then
            Else
                ' A MADOPIMORETLE value of "ADEL" only shows a message box; OpenRS32 is still
                ' called afterwards.
                If MADOPIMORETLE = "ADEL" Then
                    MsgBox("MADOPIMORETLE為ADEL")

                End If
                OpenRS32()

            End If
            ' Rs32 is refreshed before its index is switched to UNIN, because an ADO Seek searches
            ' on whichever Index is current.
            Rs32.Requery()
            Rs32.Index = "UNIN"
            ' Seek is skipped when Rs32 is empty (BOF and EOF both true). That case then falls
            ' through to the message at the next check.
            If Rs32.BOF And Rs32.EOF Then
            Else
                ' adSeekFirstEQ moves to the first record whose UNIN key equals the stored value.
                ' If nothing matches, ADO leaves the cursor at EOF, so "not found" and "empty"
                ' both end in the message below.
                Rs32.Seek(MAdoOdrAcntAP9UNINVAMTARNO, ADODB.SeekEnum.adSeekFirstEQ)
            End If
            If Rs32.EOF = True Or Rs32.BOF = True Then
                MsgBox("dgd12IN 沒有任何Rs37")
            Else
                ' Both key variables are overwritten with the matched record's UNINVAMTARNO as a
                ' string. KeyDo is then cleared before LoopRs32ToRs34 runs.
                MAdoOdrAcntAP9UNINVAMTARNO = CStr(Rs32.Fields("UNINVAMTARNO").Value)
                OMAdoOdrAcntAP9UNINVAMTARNO = CStr(Rs32.Fields("UNINVAMTARNO").Value)
                KeyDo = ""
                Call LoopRs32ToRs34()
            End If
            ' After the requery, Rs34 is read in WATERNO order from its first record. MoveFirst is
            ' skipped on an empty recordset, where ADO would raise an error.
            Rs34.Requery()
            Rs34.Index = "WATERNO"
            If Rs34.BOF And Rs34.EOF Then
            Else
                Rs34.MoveFirst()
            End If
            ' There is no MoveNext for the first row because MoveFirst has already positioned the
            ' cursor. GG "1" marks a live record. GG "0" marks running past the end: the cursor is
            ' stepped back onto the last record, or left alone when Rs34 is empty.
            If Rs34.EOF = False Then
                GG = "1"
                Call FieldValueAdd12()
            Else
                If Rs34.BOF And Rs34.EOF Then
                Else
                    Rs34.MovePrevious()
                End If
                GG = "0"
                Call FieldValueAdd12()
            End If
            ' Each StrData array is a fresh snapshot of Txt0 to Txt16 taken right after
            ' FieldValueAdd12. Later calls therefore do not change rows already captured. The
            ' names count down, so StrData15 holds the first record.
            Dim StrData15() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
            ' This advance-then-test block repeats for each remaining row. Worked example: Rs34
            ' holds 3 records, so rows 1 to 3 use GG "1" on records 1 to 3. For row 4, MoveNext
            ' hits EOF, MovePrevious returns to record 3 and GG is "0". Every later row repeats
            ' the same step past the end and back, so rows 4 to 15 all come from GG "0" with
            ' record 3 current. When Rs34 is empty, no move happens and all fifteen rows use GG
            ' "0".
            If Rs34.BOF And Rs34.EOF Then
            Else
                Rs34.MoveNext()
            End If
            If Rs34.EOF = False Then
                GG = "1"
                Call FieldValueAdd12()
            Else
                If Rs34.EOF And Rs34.BOF Then
                Else
                    Rs34.MovePrevious()
                End If
                GG = "0"
                Call FieldValueAdd12()
            End If
            Dim StrData14() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
            If Rs34.BOF And Rs34.EOF Then
            Else
                Rs34.MoveNext()
            End If
            If Rs34.EOF = False Then
                GG = "1"
                Call FieldValueAdd12()
            Else
                If Rs34.EOF And Rs34.BOF Then
                Else
                    Rs34.MovePrevious()
                End If
                GG = "0"
                Call FieldValueAdd12()
            End If
            Dim StrData13() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
            If Rs34.BOF And Rs34.EOF Then
            Else
                Rs34.MoveNext()
            End If
            If Rs34.EOF = False Then
                GG = "1"
                Call FieldValueAdd12()
            Else
                If Rs34.BOF And Rs34.EOF Then
                Else
                    Rs34.MovePrevious()
                End If
                GG = "0"
                Call FieldValueAdd12()
            End If
            Dim StrData12() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
            If Rs34.BOF And Rs34.EOF Then
            Else
                Rs34.MoveNext()
            End If
            If Rs34.EOF = False Then
                GG = "1"
                Call FieldValueAdd12()
            Else
                If Rs34.BOF And Rs34.EOF Then
                Else
                    Rs34.MovePrevious()
                End If
                GG = "0"
                Call FieldValueAdd12()
            End If
            Dim StrData11() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
            If Rs34.BOF And Rs34.EOF Then
            Else
                Rs34.MoveNext()
            End If
            If Rs34.EOF = False Then
                GG = "1"
                Call FieldValueAdd12()
            Else
                If Rs34.EOF And Rs34.BOF Then
                Else
                    Rs34.MovePrevious()
                End If
                GG = "0"
                Call FieldValueAdd12()
            End If
            Dim StrData10() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
            If Rs34.BOF And Rs34.EOF Then
            Else
                Rs34.MoveNext()
            End If
            If Rs34.EOF = False Then
                GG = "1"
                Call FieldValueAdd12()
            Else
                If Rs34.EOF And Rs34.BOF Then
                Else
                    Rs34.MovePrevious()
                End If
                GG = "0"
                Call FieldValueAdd12()
            End If
            Dim StrData9() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
            If Rs34.BOF And Rs34.EOF Then
            Else
                Rs34.MoveNext()
            End If
            If Rs34.EOF = False Then
                GG = "1"
                Call FieldValueAdd12()
            Else
                If Rs34.BOF And Rs34.EOF Then
                Else
                    Rs34.MovePrevious()
                End If
                GG = "0"
                Call FieldValueAdd12()
            End If
            Dim StrData8() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
            If Rs34.BOF And Rs34.EOF Then
            Else
                Rs34.MoveNext()
            End If
            If Rs34.EOF = False Then
                GG = "1"
                Call FieldValueAdd12()
            Else
                If Rs34.EOF And Rs34.BOF Then
                Else
                    Rs34.MovePrevious()
                End If
                GG = "0"
                Call FieldValueAdd12()
            End If
            Dim StrData7() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
            If Rs34.BOF And Rs34.EOF Then
            Else
                Rs34.MoveNext()
            End If
            If Rs34.EOF = False Then
                GG = "1"
                Call FieldValueAdd12()
            Else
                If Rs34.BOF And Rs34.EOF Then
                Else
                    Rs34.MovePrevious()
                End If
                GG = "0"
                Call FieldValueAdd12()
            End If
            Dim StrData6() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
            ' The nested guard repeats the same test, so this block behaves exactly like the
            ' others.
            If Rs34.BOF And Rs34.EOF Then
            Else
                If Rs34.BOF And Rs34.EOF Then
                Else
                    Rs34.MoveNext()
                End If
            End If
            If Rs34.EOF = False Then
                GG = "1"
                Call FieldValueAdd12()
            Else
                If Rs34.BOF And Rs34.EOF Then
                Else
                    Rs34.MovePrevious()
                End If
                GG = "0"
                Call FieldValueAdd12()
            End If
            Dim StrData5() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
            If Rs34.BOF And Rs34.EOF Then
            Else
                Rs34.MoveNext()
            End If
            If Rs34.EOF = False Then
                GG = "1"
                Call FieldValueAdd12()
            Else
                If Rs34.EOF And Rs34.BOF Then
                Else
                    Rs34.MovePrevious()
                End If
                GG = "0"
                Call FieldValueAdd12()
            End If
            Dim StrData4() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
            If Rs34.BOF And Rs34.EOF Then
            Else
                Rs34.MoveNext()
            End If
            If Rs34.EOF = False Then
                GG = "1"
                Call FieldValueAdd12()
            Else
                If Rs34.BOF And Rs34.EOF Then
                Else
                    Rs34.MovePrevious()
                End If
                GG = "0"
                Call FieldValueAdd12()
            End If
            Dim StrData3() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
            If Rs34.BOF And Rs34.EOF Then
            Else
                Rs34.MoveNext()
            End If
            If Rs34.EOF = False Then
                GG = "1"
                Call FieldValueAdd12()
            Else
                If Rs34.EOF And Rs34.BOF Then
                Else
                    Rs34.MovePrevious()
                End If
                GG = "0"
                Call FieldValueAdd12()
            End If
            Dim StrData2() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
            If Rs34.BOF And Rs34.EOF Then
            Else
                Rs34.MoveNext()
            End If
            If Rs34.EOF = False Then
                GG = "1"
                Call FieldValueAdd12()
            Else
                If Rs34.EOF And Rs34.BOF Then
                Else
                    Rs34.MovePrevious()
                End If
                GG = "0"
                Call FieldValueAdd12()
            End If
            Dim StrData1() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
            If Rs34.BOF And Rs34.EOF Then
            Else
                Rs34.MoveNext()
            End If
            ' The fifteenth block also records PageEndItem. When at least fifteen records exist,
            ' it takes the ARDATEPOSINO of the fifteenth record.
            If Rs34.EOF = False Then
                GG = "1"
                Call FieldValueAdd12()
                If Rs34.EOF And Rs34.BOF Then
                Else
                    PageEndItem = CStr(Rs34.Fields("ARDATEPOSINO").Value)
                End If
            Else
                ' With fewer than fifteen records, MovePrevious lands on the last record and
                ' PageEndItem takes that record's ARDATEPOSINO. With an empty Rs34, PageEndItem
                ' keeps whatever value it had before.
                If Rs34.EOF And Rs34.BOF Then
                Else
                    Rs34.MovePrevious()
                    PageEndItem = CStr(Rs34.Fields("ARDATEPOSINO").Value)
                End If
                GG = "0"
                Call FieldValueAdd12()
            End If
            ' The arrays are listed from StrData15 down to StrData1. The first record therefore
            ' becomes row 0 and the fifteenth becomes row 14, so the grid reads top to bottom in
            ' WATERNO order.
            Dim StrData() As Object = {StrData15, StrData14, StrData13, StrData12, StrData11, StrData10, _
                                        StrData9, StrData8, StrData7, StrData6, StrData5, StrData4, StrData3, _
                                        StrData2, StrData1}
            Dim item As String()
            ' Rows.Add takes each string array as the row's cell values, one per column in order.
            For Each item In StrData
                .Rows.Add(item)
            Next
            ' Every row gets the same height: the constant scaled by ScrRate and divided by 16.
            ' Indexes 0 to 14 are valid because exactly fifteen rows were just added.
            .Rows(0).Height = 3333.3333333333335 * ScrRate / 16
            .Rows(1).Height = 3333.3333333333335 * ScrRate / 16
            .Rows(2).Height = 3333.3333333333335 * ScrRate / 16
            .Rows(3).Height = 3333.3333333333335 * ScrRate / 16
            .Rows(4).Height = 3333.3333333333335 * ScrRate / 16
            .Rows(5).Height = 3333.3333333333335 * ScrRate / 16
            .Rows(6).Height = 3333.3333333333335 * ScrRate / 16
            .Rows(7).Height = 3333.3333333333335 * ScrRate / 16
            .Rows(8).Height = 3333.3333333333335 * ScrRate / 16
            .Rows(9).Height = 3333.3333333333335 * ScrRate / 16
            .Rows(10).Height = 3333.3333333333335 * ScrRate / 16
            .Rows(11).Height = 3333.3333333333335 * ScrRate / 16
            .Rows(12).Height = 3333.3333333333335 * ScrRate / 16
            .Rows(13).Height = 3333.3333333333335 * ScrRate / 16
            .Rows(14).Height = 3333.3333333333335 * ScrRate / 16
            ' Column widths are fitted after all rows exist, so AllCells sizes each column to its
            ' widest cell, header included.
            .AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)
        End With

    End Sub

End Class
