' Part of the ExpAP form that works on ADO recordsets. It works out the next item number for an
' entry date from three tables, empties the Rs5 table, and edits one Rs34 row picked from grid
' Dgd8. Clicking a Dgd8 row copies its cells into the form's MAdoOdrAcntAP8* fields and shows
' TextBox801 and CmdAR15. Clicking CmdAR15 then seeks that row in Rs34 by the copied code and
' ARDATEPOSINO, reloads the fields from the record, takes the amount from TextBox801, calls one of
' two save routines and refills the grid. Rs34 and Rs37 are opened on first use, guarded by the
' RsOp34 and RsOp37 flags, and RS33RS5RS37Compare reads the MAdoOdrAcntAP8ARDATE field that both
' click handlers fill.
Imports ADODB
Partial Public Class ExpAP
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sets MAdoOdrAcntAPITEMREC8 for the date in MAdoOdrAcntAP8ARDATE by seeking the last record
    ''' with that date in Rs37, Rs33 and Rs5, in that order; every path seeks all three. When none
    ''' of them has the date the result is 1. Otherwise each recordset that found a record passes
    ''' its ARDATEPOSI through zzz, xxx or yyy, and each miss passes 0. Max() is then called and the
    ''' result is Largest + 1. For example, a hit only in Rs33 with ARDATEPOSI 4 gives xxx = 4, yyy
    ''' = 0 and zzz = 0 before Max().
    ''' </summary>
    Sub RS33RS5RS37Compare()
        '篩選"ARDATE"給rs34--------2014/10/29唯變數MARDATE 若仍為2014/10/27 則會跟之前一樣2016/2/21
        If RsOp37 = "Y" Then

        Else
            ' Rs37 is opened only when RsOp37 is not "Y"; otherwise the recordset already open is
            ' reused.
            OpenRs37()
        End If
        '---Start----Rs37
        Rs37.Requery()
        ' Requery comes first so rows added since the recordset was opened are seen, and the index
        ' must be set before Seek. adSeekLastEQ lands on the last row whose ARDATEC key equals the
        ' date, or leaves EOF set when no row matches.
        Rs37.Index = "ARDATEC"
        Rs37.Seek(New Object() {MAdoOdrAcntAP8ARDATE}, SeekEnum.adSeekLastEQ)
        '---------------
        If Rs37.EOF = True Then
            '---Start------Rs33
            Rs33.Requery()
            Rs33.Index = "ARDATEC"
            Rs33.Seek(New Object() {MAdoOdrAcntAP8ARDATE}, SeekEnum.adSeekLastEQ)
            '---------------
            If Rs33.EOF = True Then
                '---Start----Rs5
                Rs5.Requery()
                Rs5.Index = "ARDATEC"
                Rs5.Seek(New Object() {MAdoOdrAcntAP8ARDATE}, SeekEnum.adSeekLastEQ)
                '---------Rs5--------
                If Rs5.EOF = True Then
                    ' None of the three tables has a record for this date, so numbering starts at
                    ' 1.
                    MAdoOdrAcntAPITEMREC8 = 1
                Else
                    '============================================
                    If Rs33.EOF = True Then
                        xxx = 0
                    Else
                        xxx = Rs33.Fields("ARDATEPOSI").Value
                    End If
                    If Rs5.EOF = True Then
                        yyy = 0
                    Else
                        yyy = Rs5.Fields("ARDATEPOSI").Value
                    End If
                    If Rs37.EOF = True Then
                        zzz = 0
                    Else
                        zzz = Rs37.Fields("ARDATEPOSI").Value
                    End If
                    ' In this branch only Rs5 found the date, so xxx and zzz end up 0 and yyy
                    ' carries Rs5's ARDATEPOSI.
                    Max()
                    MAdoOdrAcntAPITEMREC8 = Largest + 1
                End If
            Else
                '---Start----Rs5
                Rs5.Requery()
                Rs5.Index = "ARDATEC"
                Rs5.Seek(New Object() {MAdoOdrAcntAP8ARDATE}, SeekEnum.adSeekLastEQ)
                '---------Rs5--------
                If Rs5.EOF = True Then
                    '============================================
                    If Rs33.EOF = True Then
                        xxx = 0
                    Else
                        xxx = Rs33.Fields("ARDATEPOSI").Value
                    End If
                    If Rs5.EOF = True Then
                        yyy = 0
                    Else
                        yyy = Rs5.Fields("ARDATEPOSI").Value
                    End If
                    If Rs37.EOF = True Then
                        zzz = 0
                    Else
                        zzz = Rs37.Fields("ARDATEPOSI").Value
                    End If
                    ' Here Rs33 found the date while Rs5 and Rs37 missed, so only xxx is nonzero.
                    Max()
                    MAdoOdrAcntAPITEMREC8 = Largest + 1
                Else
                    '============================================
                    If Rs33.EOF = True Then
                        xxx = 0
                    Else
                        xxx = Rs33.Fields("ARDATEPOSI").Value
                    End If
                    If Rs5.EOF = True Then
                        yyy = 0
                    Else
                        yyy = Rs5.Fields("ARDATEPOSI").Value
                    End If
                    If Rs37.EOF = True Then
                        zzz = 0
                    Else
                        zzz = Rs37.Fields("ARDATEPOSI").Value
                    End If
                    ' Rs33 and Rs5 both found the date and Rs37 missed, so zzz is 0.
                    Max()
                    MAdoOdrAcntAPITEMREC8 = Largest + 1
                End If
            End If
        Else
            '==========================================================================
            '---Start------Rs33
            Rs33.Requery()
            ' Rs37 found the date, so this path never gives 1; Rs33 and Rs5 are still sought so
            ' their positions take part as well.
            Rs33.Index = "ARDATEC"
            Rs33.Seek(New Object() {MAdoOdrAcntAP8ARDATE}, SeekEnum.adSeekLastEQ)
            '---Start----Rs5
            Rs5.Requery()
            Rs5.Index = "ARDATEC"
            Rs5.Seek(New Object() {MAdoOdrAcntAP8ARDATE}, SeekEnum.adSeekLastEQ)
            '---------Rs5--------
            If Rs5.EOF = True Then
                '============================================
                If Rs33.EOF = True Then
                    xxx = 0
                Else
                    xxx = Rs33.Fields("ARDATEPOSI").Value
                End If
                If Rs5.EOF = True Then
                    yyy = 0
                Else
                    yyy = Rs5.Fields("ARDATEPOSI").Value
                End If
                If Rs37.EOF = True Then
                    zzz = 0
                Else
                    zzz = Rs37.Fields("ARDATEPOSI").Value
                End If
                ' zzz always comes from Rs37 on this path, because its seek succeeded.
                Max()
                MAdoOdrAcntAPITEMREC8 = Largest + 1
            Else
                '============================================
                If Rs33.EOF = True Then
                    xxx = 0
                Else
                    xxx = Rs33.Fields("ARDATEPOSI").Value
                End If
                If Rs5.EOF = True Then
                    yyy = 0
                Else
                    yyy = Rs5.Fields("ARDATEPOSI").Value
                End If
                If Rs37.EOF = True Then
                    zzz = 0
                Else
                    zzz = Rs37.Fields("ARDATEPOSI").Value
                End If
                Max()
                MAdoOdrAcntAPITEMREC8 = Largest + 1
            End If
        End If
    End Sub


    ''' <summary>
    ''' Deletes every row of Rs5 one at a time. Each pass moves to the first row, deletes and
    ''' updates it, then requeries and sets the index again to see what is left. The loop ends
    ''' through KeyDo = "N" once the recordset is both BOF and EOF, and a table that is already
    ''' empty is left untouched.
    ''' </summary>
    Sub RS5delete()
        Rs5.Requery()
        Rs5.Index = "WATERNO" '設定索引欄位
        If Rs5.BOF = True And Rs5.EOF = True Then '如果該TABLE沒有任何資料就不做動了
        Else
            ' GG1 keeps the row count as it was before any delete.
            GG1 = Rs5.RecordCount

            KeyDo = ""
            Do Until KeyDo = "N"
                If Rs5.EOF = True And Rs5.BOF = True Then
                Else
                    Rs5.MoveFirst()
                End If
                ' Update right after Delete commits the removal before the emptiness check that
                ' follows.
                Rs5.Delete()
                Rs5.Update()
                If Rs5.BOF = True And Rs5.EOF = True Then
                    KeyDo = "N"
                Else
                    ' Requery resets the recordset, so the WATERNO index is set again and the
                    ' cursor is moved back to the first row before the next delete.
                    Rs5.Requery() '執行查詢
                    Rs5.Index = "WATERNO" '設定索引欄位
                    If Rs5.BOF = True And Rs5.EOF = True Then '如果該TABLE沒有任何資料就不做動了
                        KeyDo = "N"
                    Else
                        If Rs5.EOF = True And Rs5.BOF = True Then
                        Else
                            Rs5.MoveFirst()
                        End If
                        KeyDo = ""
                    End If
                End If
            Loop
        End If
    End Sub

    ''' <summary>
    ''' Copies the clicked Dgd8 row into the MAdoOdrAcntAP8* fields and shows the amount editor;
    ''' rows whose first cell is empty are ignored. Cells 10, 9 and 8 go through CDate and cell 7
    ''' through CDbl, so they must hold text those conversions accept.
    ''' </summary>
    Private Sub Dgd8_MouseClick(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles Dgd8.MouseClick
        '本程式設定的格式,有一個格式只出現在資料呈現,另一個格式是可以在空白的地方輸入資料... 為貨暫時先不用
        If IsNothing(Dgd8.CurrentRow) Then Exit Sub
        If CStr(Dgd8.Item(0, Dgd8.CurrentRow.Index).Value) = "" Then '當該項目為"",就不執行滑鼠
            Exit Sub
        End If
        TextBox801.Visible = True
        CmdAR15.Visible = True
        ' Both recordsets are opened on first use, guarded by their "Y" flags.
        If RsOp34 = "Y" Then

        Else
            OpenRs34()
        End If
        If RsOp37 = "Y" Then

        Else
            OpenRs37()
        End If

        MAdoOdrAcntAP8ACCT4 = Dgd8.Item(1, Dgd8.CurrentRow.Index).Value '呼叫GRID的資料到Text
        MAdoOdrAcntAP8ARDATEPOSINO = Dgd8.Item(0, Dgd8.CurrentRow.Index).Value '顯示出滑鼠點陣式的資料
        MAdoOdrAcntAP8ARDATE = CDate(CStr(Dgd8.Item(10, Dgd8.CurrentRow.Index).Value))  '顯示出滑鼠點陣式的資料
        MAdoOdrAcntAP8ARDATEP = CDate(CStr(Dgd8.Item(9, Dgd8.CurrentRow.Index).Value))  '顯示出滑鼠點陣式的資料
        MAdoOdrAcntAP8ARDATEA = CDate(CStr(Dgd8.Item(8, Dgd8.CurrentRow.Index).Value))  '顯示出滑鼠點陣式的資料
        MAdoOdrAcntAP8CODE = Dgd8.Item(3, Dgd8.CurrentRow.Index).Value  '顯示出滑鼠點陣式的資料
        MAdoOdrAcntAP8SNME = Dgd8.Item(4, Dgd8.CurrentRow.Index).Value  '顯示出滑鼠點陣式的資料
        MAdoOdrAcntAP8PINUMBER = Dgd8.Item(5, Dgd8.CurrentRow.Index).Value  '顯示出滑鼠點陣式的資料
        MAdoOdrAcntAP8PKNO = Dgd8.Item(6, Dgd8.CurrentRow.Index).Value  '顯示出滑鼠點陣式的資料
        MAdoOdrAcntAP8UNINVAMT = CDbl(CStr(Dgd8.Item(7, Dgd8.CurrentRow.Index).Value))  '顯示出滑鼠點陣式的資料

        ' Column 3 is also kept in MADOPIMORETLE, the first part of the Rs34 seek key used by
        ' CmdAR15; column 0, held in MAdoOdrAcntAP8ARDATEPOSINO, is the second part.
        MADOPIMORETLE = Dgd8.Item(3, Dgd8.CurrentRow.Index).Value '顯示出滑鼠點陣式的資料
        ' TextBox801 starts with the row's amount, and CmdAR15 reads the value back from it.
        TextBox801.Text = MAdoOdrAcntAP8UNINVAMT '顯示出滑鼠點陣式的資料
    End Sub

    ''' <summary>
    ''' Saves the amount typed in TextBox801 for the Rs34 record chosen by the last grid click, then
    ''' hides the editor and refills Dgd8.
    ''' </summary>
    Private Sub CmdAR15_MouseClick(sender As Object, e As MouseEventArgs) Handles CmdAR15.MouseClick
        If RsOp34 = "Y" Then

        Else
            OpenRs34()
        End If

        Rs34.Requery()
        Rs34.Index = "CODEARMO"
        ' Seek is skipped on an empty recordset; EOF is already true then, so that case falls into
        ' the not-found branch below.
        If Rs34.BOF = True And Rs34.EOF = True Then

        Else
            Rs34.Seek(New Object() {MADOPIMORETLE, MAdoOdrAcntAP8ARDATEPOSINO}, SeekEnum.adSeekFirstEQ)
        End If

        ' Not found: the editor is reset and hidden and the grid is refilled from Rs34 without
        ' saving.
        If Rs34.EOF = True Then
            MsgBox("Rs34沒有這一筆資料")
            TextBox801.Text = 0
            TextBox801.Visible = False
            CmdAR15.Visible = False
            Rs34toDgd8()
        Else
            ' Values are reloaded from the record, replacing what the grid click stored.
            MAdoOdrAcntAP8ACCT4 = Rs34.Fields("ACCT4").Value '客戶代碼
            MAdoOdrAcntAP8ARDATEPOSINO = Rs34.Fields("ARDATEPOSINO").Value '粗序碼
            ' Each field that compares equal to Nothing gets a default: "" for text, 0 for
            ' numbers, #12/30/1899# for dates. In Visual Basic an empty string and 0 also compare
            ' equal to Nothing, so they take the same branch.
            If Rs34.Fields("UNINVAMTARNO").Value = Nothing Then
                MAdoOdrAcntAP8UNINVAMTARNO = ""
            Else
                MAdoOdrAcntAP8UNINVAMTARNO = Rs34.Fields("UNINVAMTARNO").Value '標籤1
            End If
            If Rs34.Fields("UNINVAMTARFOUR").Value = Nothing Then
                MAdoOdrAcntAP8UNINVAMTARFOUR = ""
            Else
                MAdoOdrAcntAP8UNINVAMTARFOUR = Rs34.Fields("UNINVAMTARFOUR").Value '標籤2
            End If
            If Rs34.Fields("ARDATE").Value = Nothing Then
                MAdoOdrAcntAP8ARDATE = #12/30/1899#
            Else
                MAdoOdrAcntAP8ARDATE = Rs34.Fields("ARDATE").Value '入帳日
            End If
            If Rs34.Fields("ARDATEPOSINO").Value = "" Or Rs34.Fields("ARDATEPOSINO").Value = Nothing Then
                MAdoOdrAcntAP8ARDATEPOSI = ""
            Else
                ' Takes characters 9 to 12 of ARDATEPOSINO; for "ABCDEFGH0012" this gives "0012",
                ' and Mid returns "" when the value has eight characters or fewer.
                MAdoOdrAcntAP8ARDATEPOSI = Mid(Rs34.Fields("ARDATEPOSINO").Value, 9, 4) '入帳流水
            End If
            If Rs34.Fields("ARDATEP").Value = Nothing Then
                MAdoOdrAcntAP8ARDATEP = #12/30/1899#
            Else
                MAdoOdrAcntAP8ARDATEP = Rs34.Fields("ARDATEP").Value '過去入帳日
            End If
            If Rs34.Fields("ARDATEA").Value = Nothing Then
                MAdoOdrAcntAP8ARDATEA = #12/30/1899#
            Else
                MAdoOdrAcntAP8ARDATEA = Rs34.Fields("ARDATEA").Value '平均入帳日
            End If
            If Rs34.Fields("CODE").Value = Nothing Then
                MAdoOdrAcntAP8CODE = ""
            Else
                MAdoOdrAcntAP8CODE = Rs34.Fields("CODE").Value '客戶簡碼
            End If
            If Rs34.Fields("SNME").Value = Nothing Then
                MAdoOdrAcntAP8SNME = ""
            Else
                MAdoOdrAcntAP8SNME = Rs34.Fields("SNME").Value '客戶簡稱
            End If
            If Rs34.Fields("PINUMBER").Value = Nothing Then
                MAdoOdrAcntAP8PINUMBER = ""
            Else
                MAdoOdrAcntAP8PINUMBER = Rs34.Fields("PINUMBER").Value '應收傳票號碼
            End If
            If Rs34.Fields("PKNO").Value = Nothing Then
                MAdoOdrAcntAP8PKNO = ""
            Else
                MAdoOdrAcntAP8PKNO = Rs34.Fields("PKNO").Value '貨號
            End If
            ' The amount comes from the text box, not from Rs34. Text = 0 converts the text to a
            ' number, so text that is not numeric raises an error here.
            If TextBox801.Text = 0 Then     '未沖金額'=========
                MAdoOdrAcntAP8UNINVAMT = 0
            Else
                MAdoOdrAcntAP8UNINVAMT = TextBox801.Text
            End If
            If Rs34.Fields("ITMREC").Value = Nothing Then
                MAdoOdrAcntAP8ITMREC = 0
            Else
                MAdoOdrAcntAP8ITMREC = Rs34.Fields("ITMREC").Value '項次
            End If
            If Rs34.Fields("WATERNO").Value = Nothing Then
                MAdoOdrAcntAP8WATERNO = ""
            Else
                MAdoOdrAcntAP8WATERNO = Rs34.Fields("WATERNO").Value
            End If
            ' WATERNO is split the same way: characters 9 to 12 go into MAdoOdrAcntAP8WATERFOUR
            ' and the first eight into MAdoOdrAcntAP8WATERNO8. For example, "ABCDEFGH0005" gives
            ' "0005" and "ABCDEFGH".
            If Rs34.Fields("WATERNO").Value = "" Or Rs34.Fields("WATERNO").Value = Nothing Then
                MAdoOdrAcntAP8WATERFOUR = ""
            Else
                MAdoOdrAcntAP8WATERFOUR = Mid(Rs34.Fields("WATERNO").Value, 9, 4)
            End If
            If Rs34.Fields("WATERNO").Value = "" Or Rs34.Fields("WATERNO").Value = Nothing Then
                MAdoOdrAcntAP8WATERNO8 = ""
            Else
                MAdoOdrAcntAP8WATERNO8 = Mid(Rs34.Fields("WATERNO").Value, 1, 8)
            End If
            If Rs34.Fields("WATERITMREC").Value = Nothing Then
                MAdoOdrAcntAP8WATERITMREC = 0
            Else
                MAdoOdrAcntAP8WATERITMREC = Rs34.Fields("WATERITMREC").Value
            End If

            '==================================================================
            If TextBox801.Text = 0 Then
                ' A zero amount goes to Rs34save8DgdIF0 and any other amount to Rs34save8Dgd. Both
                ' paths then reset TextBox801 to 0 and hide it together with CmdAR15.
                Rs34save8DgdIF0()
                TextBox801.Text = 0
                TextBox801.Visible = False
                CmdAR15.Visible = False
                ' Rs34 is checked after the save, so the grid is cleared instead of refilled when
                ' no rows remain.
                If Rs34.EOF = True And Rs34.BOF = True Then
                    Dgd8.Rows.Clear()
                Else
                    Rs34toDgd8()
                End If
            Else
                Rs34save8Dgd()
                TextBox801.Text = 0
                TextBox801.Visible = False
                CmdAR15.Visible = False
                Rs34toDgd8()
            End If
        End If
    End Sub

End Class
