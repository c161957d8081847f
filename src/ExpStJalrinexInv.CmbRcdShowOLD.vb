' Sets up a record-picking screen. It hides the other controls, then places an end button, three
' instruction labels and three paging buttons using the screen ratios in ProSinMdl01, and words
' the labels by ProSinMdl01.Para. It then moves the shared recordset Rs7 to the page start, kept
' as the key pair PageBeginItem/PageBeginItem2. Nulls in that row are replaced and the row is
' updated. The next row's keys are recorded as the page end.
Imports ADODB
Imports System.Data.SqlClient
Imports Microsoft.Office.Interop

Partial Public Class ExpStJalrinexInv
    Inherits System.Windows.Forms.Form

    Public Sub CmbRcdShowOLD()
        Dim Pic1 As Integer
        ControlHide()
        ShowColum = 11
        CmdReturn0.Visible = True
        ' Top and Height scale base units by ScrRate, while Left and Width use ScrRate2; with
        ' ScrRate 0.1 the button's top is 600.
        CmdReturn0.Top = ProSinMdl01.ScrRate * 6000
        CmdReturn0.Left = ProSinMdl01.ScrRate2 * 8500
        CmdReturn0.Height = ProSinMdl01.ScrRate * 500
        CmdReturn0.Width = ProSinMdl01.ScrRate2 * 1100
        CmdReturn0.Text = "結束"

        For Pic1 = 0 To 2
            Me.Controls("LblExp" & Pic1).Visible = True
            ' The labels stack 300 units apart, so LblExp2's top is ScrRate*6600.
            Me.Controls("LblExp" & Pic1).Top = ProSinMdl01.ScrRate * 6000 + ProSinMdl01.ScrRate * 300 * Pic1
            Me.Controls("LblExp" & Pic1).Left = ProSinMdl01.ScrRate2 * 500
            Me.Controls("LblExp" & Pic1).Height = ProSinMdl01.ScrRate * 300
            Me.Controls("LblExp" & Pic1).Width = ProSinMdl01.ScrRate2 * 8500
        Next

        ' A Para value matching none of these branches leaves the label texts as they were.
        If ProSinMdl01.Para = "CMB" Or ProSinMdl01.Para = "PIR" Then
            LblExp0.Text = "1. 你要修改那一份官票(P/I), 就將滑鼠移到那筆資料, 點一下 !!!!"
            LblExp1.Text = "2. 如果這些資料都不是你想要改的 P/I, 可點選上面的按紐去找 !!!!"
            LblExp2.Text = "3. 如要結束修改資料, 請點右邊 [結束] 按紐, !!"
        End If

        If ProSinMdl01.Para = "QTAM" Or ProSinMdl01.Para = "QTR" Then
            LblExp0.Text = "1. 你要修改那一份報價單, 就將滑鼠移到那筆資料, 點一下 !!!!"
            LblExp1.Text = "2. 如果這些資料都不是你想要改的報價單, 可點選上面的按紐去找 !!!!"
            LblExp2.Text = "3. 如要結束修改資料, 請點右邊 [結束] 按紐, !!"
        End If

        If ProSinMdl01.Para = "ODPRNT" Then
            LblExp0.Text = "1. 你要列印那一份訂單, 就將滑鼠移到那筆資料, 點一下 !!!!"
            LblExp1.Text = "2. 如果這些資料都不是你想要印的訂單, 可點選上面的按紐去找 !!!!"
            LblExp2.Text = "3. 如要結束修改資料, 請點右邊 [結束] 按紐, !!"
        End If

        If ProSinMdl01.Para = "ODEXCEL" Then
            LblExp0.Text = "1. 你要轉那一份訂單, 就將滑鼠移到那筆資料, 點一下 !!!!"
            LblExp1.Text = "2. 如果這些資料都不是你想要轉的訂單, 可點選上面的按紐去找 !!!!"
            LblExp2.Text = "3. 如要結束修改資料, 請點右邊 [結束] 按紐, !!"
        End If

        For Pic1 = 0 To 2
            Me.Controls("Cmd4" & Pic1).Visible = True
            Me.Controls("Cmd4" & Pic1).Top = ProSinMdl01.ScrRate * 700
            ' The buttons sit side by side, each 3200 wide, so Cmd42 starts at ScrRate2*6400.
            Me.Controls("Cmd4" & Pic1).Left = ProSinMdl01.ScrRate2 * 0 + ProSinMdl01.ScrRate2 * Pic1 * 3200
            Me.Controls("Cmd4" & Pic1).Height = ProSinMdl01.ScrRate * 500
            Me.Controls("Cmd4" & Pic1).Width = ProSinMdl01.ScrRate2 * 3200
        Next

        Cmd40.Text = "上一頁 PageUp"
        Cmd41.Text = "下一頁 PageDown"
        Cmd42.Text = "輸某一為首P/I號搜尋 F2"

        ' On first display the page starts at the first record and BeginShow is cleared; later
        ' calls return to the saved page start.
        If BeginShow = "Y" Then
            Rs7.MoveFirst()
            PageBeginItem = Rs7.Fields("PI01").Value
            PageBeginItem2 = Rs7.Fields("BTH01").Value
            BeginShow = "N"
        Else
            ' Seek takes PI01 then BTH01 as the key; if the pair is not found, paging restarts at
            ' the first record.
            Rs7.Seek(New Object() {PageBeginItem, PageBeginItem2}, SeekEnum.adSeekFirstEQ)
            If Not Rs7.EOF Then
                PageBeginItem = Rs7.Fields("PI01").Value
                PageBeginItem2 = Rs7.Fields("BTH01").Value
            Else
                Rs7.MoveFirst()
                PageBeginItem = Rs7.Fields("PI01").Value
                PageBeginItem2 = Rs7.Fields("BTH01").Value
            End If
        End If
        ' Where the check reports a null, wide-varchar fields get "" and other types get 0; Update
        ' then writes the current row.
        For Pic1 = 0 To Rs7.Fields.Count - 1
            If IsDBNull(Rs7.Fields(Pic1)) Then
                If Rs7.Fields(Pic1).Type = DataTypeEnum.adVarWChar Then
                    Rs7.Fields(Pic1).Value = ""
                Else
                    Rs7.Fields(Pic1).Value = 0
                End If
            End If
        Next
        Rs7.Update()
        Rs7.MoveNext()
        ' If the start row is the last one, it also becomes the page end, the cursor is left past
        ' the end, and CC is set to 16.
        If Rs7.EOF Then
            Rs7.MovePrevious()
            PageEndItem = Rs7.Fields("PI01").Value
            PageEndItem2 = Rs7.Fields("BTH01").Value
            Rs7.MoveNext()
            ProSinMdl01.CC = 16
        Else
            PageEndItem = Rs7.Fields("PI01").Value
            PageEndItem2 = Rs7.Fields("BTH01").Value
        End If
    End Sub
End Class
