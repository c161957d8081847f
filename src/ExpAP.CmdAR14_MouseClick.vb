' Stamps a shared serial number onto every row of the Rs34 recordset on the ExpAP form, then runs
' the routines that follow that step. The click handler first checks the bank code in Text1(2) and
' opens Rs37 if it is not already open. It then scans Rs34 for an existing WATERNO. If none is
' found, it builds a new serial from the date in Text1(1) plus a four-digit counter read from the
' last matching Rs33 row. The number is held in APMOD.MAdoOdrAcntAP8WATER, and a second pass
' writes it into each Rs34 row before Rs34ToRs32, ARBalance, Dgd7In and Rs34delete run in that
' order. Text1_1ToRs34 separately inserts or updates a single Rs34 row from APMOD fields, looked
' up by the ACCT4 index.
Imports ADODB
Imports Microsoft.VisualBasic.CompilerServices
Imports System.Runtime.InteropServices


Partial Public Class ExpAP
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Nothing is written when ARMOD.Hexcheck is "N". Otherwise the routine refreshes Rs34 and
    ''' seeks a three-part key on the ACCT4 index, then either inserts or updates.
    ''' </summary>
    Public Sub Text1_1ToRs34()
        If ARMOD.Hexcheck = "N" Then
            MsgBox("有未填入之欄位")
        Else
            Rs34.Requery()
            Rs34.Index = "ACCT4"
            ' adSeekFirstEQ stops on the first row that matches all three key values. When no row
            ' matches, EOF is left true, which sends control to the insert branch.
            Rs34.Seek(New Object() {APMOD.MAdoOdrAcntAP8ACCT4, ARMOD.MADOPIMORETLE, APMOD.MAdoOdrAcntAP8ARDATEPOSINO}, SeekEnum.adSeekFirstEQ)
            If Rs34.EOF = True Then
                Rs34.AddNew()
                ' Every field of the new row is first set to "" for adVarWChar columns and to 0
                ' for all other types, so no column stays empty before the real values are copied
                ' in.
                For count28 As Integer = 0 To Rs34.Fields.Count - 1 Step 1
                    If Rs34.Fields(count28).Type = ADODB.DataTypeEnum.adVarWChar Then
                        Rs34.Fields(count28).Value = ""
                    Else
                        Rs34.Fields(count28).Value = 0
                    End If
                Next
                Rs34.Fields("ITMREC").Value = CDbl(Rs34.RecordCount)
                Rs34.Fields("ACCT4").Value = APMOD.MAdoOdrAcntAP8ACCT4
                Rs34.Fields("ARDATEPOSINO").Value = APMOD.MAdoOdrAcntAP8ARDATEPOSINO
                Rs34.Fields("ARDATE").Value = APMOD.MAdoOdrAcntAP8ARDATE
                ' ARDATEPOSI takes the four characters starting at position 9 of ARDATEPOSINO. For
                ' example, "ABCDEFGH0007" gives "0007".
                Rs34.Fields("ARDATEPOSI").Value = Mid(APMOD.MAdoOdrAcntAP8ARDATEPOSINO, 9, 4)
                Rs34.Fields("ARDATEP").Value = APMOD.MAdoOdrAcntAP8ARDATEP
                Rs34.Fields("ARDATEA").Value = APMOD.MAdoOdrAcntAP8ARDATEA
                Rs34.Fields("CODE").Value = APMOD.MAdoOdrAcntAP8CODE
                Rs34.Fields("SNME").Value = APMOD.MAdoOdrAcntAP8SNME
                Rs34.Fields("PINUMBER").Value = APMOD.MAdoOdrAcntAP8PINUMBER
                Rs34.Fields("PKNO").Value = APMOD.MAdoOdrAcntAP8PKNO
                Rs34.Fields("UNINVAMT").Value = APMOD.MAdoOdrAcntAP8UNINVAMT
                Rs34.Update()
            Else
                ' An existing row has the same fields overwritten in place. ITMREC is not touched
                ' here, so it keeps its earlier value.
                Rs34.Fields("ACCT4").Value = APMOD.MAdoOdrAcntAP8ACCT4
                Rs34.Fields("ARDATEPOSINO").Value = APMOD.MAdoOdrAcntAP8ARDATEPOSINO
                Rs34.Fields("ARDATE").Value = APMOD.MAdoOdrAcntAP8ARDATE
                Rs34.Fields("ARDATEPOSI").Value = Mid(APMOD.MAdoOdrAcntAP8ARDATEPOSINO, 9, 4)
                Rs34.Fields("ARDATEP").Value = APMOD.MAdoOdrAcntAP8ARDATEP
                Rs34.Fields("ARDATEA").Value = APMOD.MAdoOdrAcntAP8ARDATEA
                Rs34.Fields("CODE").Value = APMOD.MAdoOdrAcntAP8CODE
                Rs34.Fields("SNME").Value = APMOD.MAdoOdrAcntAP8SNME
                Rs34.Fields("PINUMBER").Value = APMOD.MAdoOdrAcntAP8PINUMBER
                Rs34.Fields("PKNO").Value = APMOD.MAdoOdrAcntAP8PKNO
                Rs34.Fields("UNINVAMT").Value = APMOD.MAdoOdrAcntAP8UNINVAMT
                Rs34.Update()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Writes into whichever Rs34 row is current, so the caller must position the recordset first.
    ''' </summary>
    Public Sub Dgd8toRs34()
        Rs34.Fields("ITMREC").Value = CDbl(Rs34.RecordCount)
        Rs34.Update()
    End Sub
    Public Sub Dgd8toWATERNO()
        '這是在TEXT1(1)最後一個項目寫入後才執行的,此時已經確定有東西,不需再做判斷
        APMOD.MAdoOdrAcntAP8ARDATE = APMOD.MAdoOdrAcntAPARDate
        '以防前後期同時作業
        Rs33Rs34Rs37Compare()
        ' The serial is the date formatted as yyyyMMdd followed by the item counter padded to four
        ' digits. For example, a counter of 7 adds "0007". This runs after Rs33Rs34Rs37Compare.
        APMOD.MAdoOdrAcntAP8WATER = Trim(Trim(Format(APMOD.MAdoOdrAcntAP8ARDATE, "yyyyMMdd") + Trim(Format(APMOD.MAdoOdrAcntAPITEMREC8, "0000"))))
    End Sub
    Public Sub Max()
        Dim a() As Integer = {ARMOD.xxx, ARMOD.yyy, ARMOD.zzz}
        ' Starting Largest at MinValue and Smallest at MaxValue lets the first element replace
        ' both. For example, xxx=5, yyy=-2, zzz=9 gives Largest 9 and Smallest -2.
        ARMOD.Largest = Integer.MinValue
        ARMOD.Smallest = Integer.MaxValue
        Dim num As Integer
        For Each num In a
            ARMOD.Largest = Math.Max(ARMOD.Largest, num)
            ARMOD.Smallest = Math.Min(ARMOD.Smallest, num)
        Next
    End Sub
    Private Sub CmdAR14_MouseClick(sender As Object, e As MouseEventArgs) Handles CmdAR14.MouseClick
        If Text1(2).Text = "" Then
            MsgBox("請輸入銀行代碼")
        Else
            '把原本的select case改成多個if用and
            If Len(Text1(2).Text) >= 3 AndAlso (Mid(Text1(2).Text, 1, 1) = "1" And Mid(Text1(2).Text, 2, 1) = "1" And Asc(Mid(Text1(2).Text, 3, 1)) >= 48 And Asc(Mid(Text1(2).Text, 3, 1)) <= 57) Then
                If RsOp37 = "Y" Then
                Else
                    OpenRs37()
                End If
                ' The stamping only runs when RsOp34 is "Y". Otherwise the controls are hidden,
                ' Rs34delete runs and Dgd8 is cleared.
                If RsOp34 = "Y" Then
                    ' AR13MouseCLICK runs before Rs34 is refreshed and ordered by the CODEARMO
                    ' index.
                    AR13MouseCLICK()
                    Rs34.Requery()
                    Rs34.Index = "CODEARMO"
                    If Rs34.BOF And Rs34.EOF Then
                        MsgBox("Rs34沒有任何一筆資料")
                    Else
                        Rs34.MoveFirst()
                    End If
                    ' KeyDo is shared state, so it is cleared before the scan that uses it as a
                    ' stop flag.
                    KeyDo = ""
                    If Rs34.EOF Or Rs34.BOF Then
                        MsgBox("Rs34無聯合沖轉號碼")
                    Else
                        ' The loop stops at the first row whose WATERNO is filled, or once it
                        ' moves past the last row. A filled WATERNO sets KeyDo to "N" and that
                        ' number is reused; otherwise KeyDo becomes "P" and a new serial is built below.
                        Do While KeyDo <> "N" And KeyDo <> "P"
                            If Rs34.Fields("WATERNO").Value = "" Or Rs34.Fields("WATERNO").Value = vbNullString Then
                                If Rs34.BOF And Rs34.EOF Then
                                    MsgBox("Rs34沒有任何一筆資料")
                                    KeyDo = "P"
                                Else
                                    Rs34.MoveNext()
                                    If Rs34.EOF Or Rs34.BOF Then
                                        MsgBox("Rs34為全新的一筆沖轉")
                                        KeyDo = "P"
                                    Else

                                        KeyDo = ""
                                    End If
                                End If
                            Else
                                KeyDo = "N"
                            End If
                            If KeyDo = "P" Then
                                ' A new serial uses the Text1(1) date, formatted as yyyyMMdd, as
                                ' its eight-character prefix, which also serves as the Rs33 seek
                                ' key.
                                APMOD.MAdoOdrAcntAP8ARDATE = Text1(1).Text
                                APMOD.MAdoOdrAcntAP8WATERNO8 = Format(APMOD.MAdoOdrAcntAP8ARDATE, "yyyyMMdd")
                                MsgBox("CMDAR14未偵測到有沖轉過")
                                Rs33.Requery()
                                Rs33.Index = "WATERNO8"
                                ' adSeekLastEQ lands on the last Rs33 row with that prefix in
                                ' index order. If no row has the prefix, EOF or BOF is set and the
                                ' counter starts at "0001".
                                Rs33.Seek(APMOD.MAdoOdrAcntAP8WATERNO8, SeekEnum.adSeekLastEQ)
                                If Rs33.EOF Or Rs33.BOF Then
                                    APMOD.MAdoOdrAcntAP8WATERFOUR = "0001"
                                    APMOD.MAdoOdrAcntAP8WATER = Trim(Trim(Format(APMOD.MAdoOdrAcntAP8ARDATE, "yyyyMMdd") + APMOD.MAdoOdrAcntAP8WATERFOUR))
                                Else
                                    If Rs33.Fields("WATERNO8").Value = "" Then
                                        APMOD.MAdoOdrAcntAP8WATERFOUR = "0001"
                                    Else
                                        ' Characters 9 to 12 of that row's WATERNO are converted
                                        ' to a number, increased by one and padded to four digits.
                                        ' For example, "0041" becomes "0042", while "9999" becomes
                                        ' "10000", which is five characters.
                                        APMOD.MAdoOdrAcntAP8WATERFOUR = Format(CDbl(Mid(Rs33.Fields("WATERNO").Value, 9, 4)) + CDbl(1.ToString), "0000")
                                    End If
                                    APMOD.MAdoOdrAcntAP8WATER = Trim(Trim(Format(APMOD.MAdoOdrAcntAP8ARDATE, "yyyyMMdd") + APMOD.MAdoOdrAcntAP8WATERFOUR))
                                End If
                            Else
                                If KeyDo = "N" Then
                                    MsgBox("CMDAR14有偵測到有沖轉過") '以上可能會在已有沖轉時也跑出來
                                    ' The existing number is reused as-is, and WATERFOUR is read
                                    ' back from its characters 9 to 12.
                                    APMOD.MAdoOdrAcntAP8WATER = Rs34.Fields("WATERNO").Value
                                    APMOD.MAdoOdrAcntAP8WATERFOUR = Trim(Mid(APMOD.MAdoOdrAcntAP8WATER, 9, 4))
                                End If
                            End If
                        Loop
                    End If


                    ' The second pass starts again from the first row in CODEARMO order, so every
                    ' row gets the same serial.
                    Rs34.Requery()
                    Rs34.Index = "CODEARMO"
                    If Rs34.BOF And Rs34.EOF Then
                    Else
                        Rs34.MoveFirst()
                    End If
                    ' RS34WATERITMREC numbers the rows 1, 2, 3 and so on in index order, and each
                    ' value is written to WATERITMREC.
                    RS34WATERITMREC = 0
                    KeyDo = ""
                    ' The loop ends once MoveNext passes the last row, or right away if Rs34 is
                    ' empty.
                    Do While KeyDo <> "N" And Not (Rs34.BOF And Rs34.EOF)
                        Rs34.Fields("WATERNO").Value = APMOD.MAdoOdrAcntAP8WATER
                        ' WATERNO8 holds the eight-character date prefix and WATERFOUR holds the
                        ' four-digit suffix, so both can be searched on their own.
                        Rs34.Fields("WATERNO8").Value = Mid(APMOD.MAdoOdrAcntAP8WATER, 1, 8)
                        RS34WATERITMREC = RS34WATERITMREC + 1
                        Rs34.Fields("WATERITMREC").Value = RS34WATERITMREC
                        Rs34.Fields("WATERFOUR").Value = Trim(Mid(APMOD.MAdoOdrAcntAP8WATER, 9, 4))
                        Rs34.Update()
                        If Rs34.BOF And Rs34.EOF Then
                        Else
                            Rs34.MoveNext()
                        End If
                        If Rs34.EOF Or Rs34.BOF Then KeyDo = "N"
                    Loop

                    ' These follow-up calls run only after every row has been stamped. Rs34delete
                    ' and clearing Dgd8 come last, after Rs34 has been copied to Rs32 and used by
                    ' ARBalance and Dgd7In.
                    Rs34ToRs32()
                    CMDAR11VisibleFalse() ''cmdar21 22 23 24 其他 可能會丟失visible的特性
                    TextBox801.Visible = False
                    CmdAR15.Visible = False
                    ARBalance()
                    Dgd7In() 'DGD7這裡面用的是RS34不是DGD08喔
                    Rs34delete()
                    Dgd8.Rows.Clear() '這再 cmdar 1 2 3 004 005中開啟
                    MsgBox("cmd14click")
                Else
                    MsgBox("Rs34未開啟")
                    CMDAR11VisibleFalse() ''cmdar21 22 23 24 其他 可能會丟失visible的特性
                    TextBox801.Visible = False
                    CmdAR15.Visible = False
                    Rs34delete()
                    Dgd8.Rows.Clear()
                End If
            Else
                MsgBox("所輸入的銀行代碼格式不符")
            End If
        End If
    End Sub
    Public Sub Rs34Savev2()

    End Sub
End Class
