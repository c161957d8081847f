' Lays out this form as a unit-price recalculation screen for a quotation or a P/I, chosen by
' Para. ControlHide runs first, then PiQtPrcChk sizes the form and places a prompt, the document
' number, three option frames, a percentage box and two buttons, each scaled by ScrRate vertically
' and ScrRate2 horizontally. Defaults come from PINO and MCAC. Clicking CmdPrt passes control to
' PiQtRePrc, with the choices made here still on the form.
Imports PELNEREX.ProSinMdl01
Imports System.Math

Partial Public Class ReportTutor
    Inherits System.Windows.Forms.Form

    Public Sub PiQtPrcChk()

        ' Hiding comes before the Para check, so any other Para value leaves the form with its
        ' controls hidden and nothing new shown.
        ControlHide()

        If Para = "PIPRC" Or Para = "QTPRC" Then
            ' Multiplying by zero puts Top at 0 and leaves Left where it already was.
            Top = ScrRate * 0
            Left = Left + ScrRate2 * 0
            Height = ScrRate * 7200
            Width = ScrRate2 * 9600

            LblExp10.Visible = True
            LblExp10.Font = New System.Drawing.Font("細明體", 11)
            LblExp10.Top = ScrRate * 500
            LblExp10.Left = Left + ScrRate2 * 0
            LblExp10.Height = ScrRate * 300
            LblExp10.Width = ScrRate2 * 5000
            If Para = "QTPRC" Then LblExp10.Text = "您要將那張報價單重算單價, 請輸入報價單編號:"
            If Para = "PIPRC" Then LblExp10.Text = "您要將那張P/I[官票]重算單價, 請輸入報P/I編號:"

            TextQtNo.Font = New System.Drawing.Font("細明體", 11)
            TextQtNo.Visible = True
            TextQtNo.Top = LblExp10.Top
            TextQtNo.Left = LblExp10.Left + LblExp10.Width + ScrRate2 * 50
            TextQtNo.Height = ScrRate * 300
            TextQtNo.Width = ScrRate2 * 2000
            ' The number comes from PINO and the box is disabled, so the user can see the document
            ' but cannot switch it here.
            TextQtNo.Text = PINO
            TextQtNo.Enabled = False

            FramKind.Visible = True
            FramKind.Top = ScrRate * 1000
            FramKind.Left = Left + ScrRate2 * 300
            FramKind.Width = ScrRate2 * 6000
            FramKind.Height = ScrRate * 600
            FramKind.Text = "價錢之算法根據:"

            For i = 0 To 3
                ' Controls are looked up by name ("OptKind0" to "OptKind3"). A missing name
                ' returns Nothing and the next member access throws. For example, with i = 2, Left
                ' is Left + 500*ScrRate2 + 2500*ScrRate2.
                FramKind.Controls("OptKind" & CStr(i)).Visible = True
                FramKind.Controls("OptKind" & CStr(i)).Top = ScrRate * 200
                FramKind.Controls("OptKind" & CStr(i)).Left = Left + ScrRate2 * 500 + ScrRate2 * i * 1250
                FramKind.Controls("OptKind" & CStr(i)).Width = ScrRate2 * 1250
                FramKind.Controls("OptKind" & CStr(i)).Height = ScrRate * 250
                FramKind.Controls("OptKind" & CStr(i)).Text = "公式 " & CStr(i + 1)
            Next i

            ' MCAC picks the default formula: "4" selects OptKind3, "3" selects OptKind2 and "1"
            ' selects OptKind0. Any other value, including empty, falls through to OptKind1.
            If MCAC = "4" Then
                OptKind3.Checked = True
            Else
                If MCAC = "3" Then
                    OptKind2.Checked = True
                Else
                    If MCAC = "1" Then
                        OptKind0.Checked = True
                    Else
                        OptKind1.Checked = True
                    End If
                End If
            End If

            FramIndex.Visible = True
            ' Each frame sits a fixed step below the previous one, 600 scaled units apart. LblExp9
            ' sits 800 below FramDes and the buttons 800 below LblExp9, so moving one frame shifts
            ' everything placed after it.
            FramIndex.Top = FramKind.Top + ScrRate * 600
            FramIndex.Left = Left + ScrRate2 * 300
            FramIndex.Width = ScrRate2 * 6000
            FramIndex.Height = ScrRate * 500
            FramIndex.Text = "計算之成本根據:"

            For i = 0 To 2
                FramIndex.Controls("OptIndex" & CStr(i)).Visible = True
                FramIndex.Controls("OptIndex" & CStr(i)).Top = ScrRate * 200
                FramIndex.Controls("OptIndex" & CStr(i)).Left = Left + ScrRate2 * 500 + ScrRate2 * i * 1800
                FramIndex.Controls("OptIndex" & CStr(i)).Width = ScrRate2 * 1500
                FramIndex.Controls("OptIndex" & CStr(i)).Height = ScrRate * 250
            Next i
            OptIndex0.Text = "報 價"
            OptIndex1.Text = "報價成本"
            OptIndex2.Text = "採購成本"
            OptIndex0.Checked = True

            FramDes.Visible = True
            FramDes.Top = FramIndex.Top + ScrRate * 600
            FramDes.Left = Left + ScrRate2 * 300
            FramDes.Width = ScrRate2 * 6000
            FramDes.Height = ScrRate * 500
            FramDes.Text = "重算之範圍:"

            For i = 0 To 1
                FramDes.Controls("OptDes" & CStr(i)).Visible = True
                FramDes.Controls("OptDes" & CStr(i)).Top = ScrRate * 200
                FramDes.Controls("OptDes" & CStr(i)).Left = Left + ScrRate2 * 500 + ScrRate2 * i * 2500
                FramDes.Controls("OptDes" & CStr(i)).Width = ScrRate2 * 2000
                FramDes.Controls("OptDes" & CStr(i)).Height = ScrRate * 250
            Next i
            OptDes0.Text = "全  部"
            OptDes1.Text = "報價為 0 者"
            OptDes0.Checked = True

            LblExp9.Visible = True
            LblExp9.Top = FramDes.Top + ScrRate * 800
            LblExp9.Left = Left + ScrRate2 * 0
            LblExp9.Height = ScrRate * 300
            LblExp9.Width = ScrRate2 * 7000
            ' The prompt says the number means a quote percentage under the quote basis but a
            ' profit percentage under either cost basis. It should be typed without the % sign.
            LblExp9.Text = "選報價者請輸要照幾 % [不要輸%] 來算 ! 選成本者, 是輸利潤要幾 % [不要輸%] ! 兩者不一樣的 !"

            TextPcnt.Visible = True
            TextPcnt.Top = LblExp9.Top
            ' The box starts at the label's right edge, so widening LblExp9 pushes it further
            ' right.
            TextPcnt.Left = LblExp9.Left + LblExp9.Width
            TextPcnt.Width = ScrRate2 * 750
            TextPcnt.Height = ScrRate * 300
            TextPcnt.Text = ""

            CmdPrt.Visible = True
            CmdPrt.Top = LblExp9.Top + ScrRate * 800
            CmdPrt.Left = 0
            CmdPrt.Height = ScrRate * 400
            CmdPrt.Width = ScrRate2 * 4800
            CmdPrt.Text = "選好後請點此一下繼續做"

            CmdEnd.Visible = True
            CmdEnd.Top = LblExp9.Top + ScrRate * 800
            CmdEnd.Left = Left + ScrRate2 * 4800
            CmdEnd.Height = ScrRate * 400
            CmdEnd.Width = ScrRate2 * 4800
            CmdEnd.Text = "結         束"

            ' The box is cleared above and receives focus, so the percentage is the first value
            ' the user types.
            TextPcnt.Focus()
        End If

    End Sub

    Private Sub CmdPrt_Click() Handles CmdPrt.Click
        ' Only delegates. The option buttons, TextQtNo and TextPcnt stay as set here when
        ' PiQtRePrc runs.
        PiQtRePrc()
    End Sub

End Class
