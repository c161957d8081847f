' Lays out the ExpStat form's first screen for a statistics recalculation or query, then runs
' CallFile once the user confirms. ChooseKinds reads Para (TOTAL, CSBUY or FABUY), Para3 (TFRALL,
' TFRYEAR, CHKALL or CHKYEAR) and GoVer, sizes the form, and places and labels only the controls
' that combination needs. Vertical measures are scaled by ScrRate and horizontal ones by ScrRate2.
' ChooseKinds also fills TxtCstm and TxtYear with defaults such as ALL or a current-year range. It
' must run before CmdDo is clicked, because CmdDo_Click calls CallFile only when both of those
' boxes hold non-blank text.
Partial Public Class ExpStat
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds the start of the period in the year modes, or the literal ALL in the whole-history
    ''' modes; CmdDo_Click will not proceed while it is blank.
    ''' </summary>
    Friend WithEvents TxtYear As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Holds the end of the period; it is shown and filled only in the TFRYEAR and CHKYEAR layouts,
    ''' and CmdDo_Click does not check it.
    ''' </summary>
    Friend WithEvents TxtYear2 As System.Windows.Forms.TextBox

    '顯示第一個畫面
    Public Sub ChooseKinds()
        '=====================================
        Call ControlHide()
        ' From here on the method only ever sets Visible to True and never hides anything, so any
        ' control not named in the matching branch stays as ControlHide left it.
        Me.Visible = True

        ' Multiplying by 0 pins the form to the top-left corner whatever the scale; the 7200 by
        ' 9600 base leaves room for the buttons placed at 6000 with a height of 400, ending at
        ' 6400.
        Me.Top = ScrRate * 0
        Me.Left = ScrRate2 * 0
        Me.Height = ScrRate * 7200
        Me.Width = ScrRate2 * 9600
        '=====================================
        If Para = "TOTAL" Then
            ' The TOTAL mode has no customer or factory to type, so the box gets ALL, which also
            ' satisfies the non-blank check in CmdDo_Click.
            TxtCstm.Text = "ALL"
            ' The period block and the ALL block below are separate Ifs, but Para3 can match only
            ' one of them, so at most one runs.
            If Para3 = "TFRYEAR" Or Para3 = "CHKYEAR" Then
                Label51.Visible = True
                Label51.Top = ScrRate * 100
                Label51.Left = ScrRate2 * 3600
                Label51.Height = ScrRate * 300
                Label51.Width = ScrRate2 * 1400
                If Para3 = "TFRYEAR" Then
                    Label51.Text = "要重算那段期間:[年/月/日]"
                Else
                    Label51.Text = "要查那段期間的:[年/月/日]"
                End If
                TxtYear.Visible = True
                TxtYear.Top = Label51.Top
                ' Boxes follow the label: with Label51 at 3600 and 1400 wide, TxtYear starts at
                ' 5000 and TxtYear2 at 5000 + 1000 + 100 = 6100, all scaled by ScrRate2.
                TxtYear.Left = Label51.Left + Label51.Width
                TxtYear.Height = ScrRate * 300
                TxtYear.Width = ScrRate2 * 1000
                ' Format yields yyyy/MM/dd, so Mid(..., 1, 4) keeps only the four-digit year; with
                ' /01/01 here and /12/31 below, the default range is the whole current calendar
                ' year.
                TxtYear.Text = Mid(Format(Today, "yyyy/MM/dd"), 1, 4) & "/01/01"  '年份

                TxtYear2.Visible = True
                TxtYear2.Top = Label51.Top
                TxtYear2.Left = TxtYear.Left + TxtYear.Width + ScrRate2 * 100
                TxtYear2.Height = ScrRate * 300
                TxtYear2.Width = ScrRate2 * 1000
                TxtYear2.Text = Mid(Format(Today, "yyyy/MM/dd"), 1, 4) & "/12/31"  '年份

                ' Only the query mode offers the two display kinds, and OptKind0 is pre-checked so
                ' a choice always exists. The options are fetched by name through
                ' FramKind.Controls, so they must be direct children of FramKind named OptKind0
                ' and OptKind1; otherwise the lookup returns Nothing and the property set throws.
                If Para3 = "CHKYEAR" Then
                    FramKind.Visible = True
                    FramKind.Top = ScrRate * 600
                    FramKind.Left = ScrRate2 * 100
                    FramKind.Height = ScrRate * 600
                    FramKind.Width = ScrRate2 * 9500
                    FramKind.Text = "查詢種類"
                    FramKind.Controls("OptKind" & 0).Visible = True
                    FramKind.Controls("OptKind" & 0).Top = ScrRate * 200
                    FramKind.Controls("OptKind" & 0).Left = ScrRate2 * 300
                    FramKind.Controls("OptKind" & 0).Height = ScrRate * 300
                    FramKind.Controls("OptKind" & 0).Width = ScrRate2 * 3500
                    OptKind0.Text = "相同編號金額數量加在一起"
                    FramKind.Controls("OptKind" & 1).Visible = True
                    FramKind.Controls("OptKind" & 1).Top = ScrRate * 200
                    FramKind.Controls("OptKind" & 1).Left = ScrRate2 * 4800
                    FramKind.Controls("OptKind" & 1).Height = ScrRate * 300
                    FramKind.Controls("OptKind" & 1).Width = ScrRate2 * 3500
                    OptKind1.Text = "相同編號依PI分別顯示"
                    OptKind0.Checked = True
                End If

                ' Stacks LblExp0 to LblExp4 at 300 intervals from 1500: label 0 sits at 1500 and
                ' label 4 at 1500 + 4 × 300 = 2700. Each is 300 tall, so they touch without
                ' overlapping. The names are looked up in Me.Controls, so the labels must sit
                ' directly on the form.
                For s = 0 To 4
                    Me.Controls("LblExp" & s).Visible = True
                    Me.Controls("LblExp" & s).Top = ScrRate * 1500 + ScrRate * s * 300
                    Me.Controls("LblExp" & s).Left = ScrRate2 * 100
                    Me.Controls("LblExp" & s).Height = ScrRate * 300
                    Me.Controls("LblExp" & s).Width = ScrRate2 * 9300
                Next s

                LblExp0.Text = ""
                LblExp1.Text = ""
                If Para3 = "TFRALL" Then
                    ' GoVer selects the warning wording: LOCAL gets the long-run advice, and any
                    ' other value gets the off-peak advice.
                    If GoVer = "LOCAL" Then
                        LblExp2.Text = "[總體重整] 是統計所有產品的金額及數量, 需要很久的時間, 請用[虛擬機器]來做 !!"
                        LblExp3.Text = ""
                        LblExp4.Text = ""
                    Else
                        LblExp2.Text = "[總體重整] 是統計所有產品的金額及數量, 需要比較久的時間, 請盡量於離峰時間作業 !!"
                        LblExp3.Text = ""
                        LblExp4.Text = ""
                    End If
                Else
                    If Para3 = "TFRYEAR" Then
                        If GoVer = "LOCAL" Then
                            LblExp2.Text = "[總體重整] 雖然只是一段期間, 還是需要很久的時間, 請用[虛擬機器]來做 !!"
                            LblExp3.Text = ""
                            LblExp4.Text = ""
                        Else
                            LblExp2.Text = "[總體重整]  雖然只是一段期間, 需要比較久的時間, 請盡量於離峰時間作業 !!"
                            LblExp3.Text = ""
                            LblExp4.Text = ""
                        End If
                    Else
                        ' Reached for CHKYEAR, the only other Para3 value that enters this block.
                        LblExp2.Text = "你目前選的是查詢一段期間的成交項目 !!"
                        LblExp3.Text = ""
                        LblExp4.Text = ""
                    End If
                End If

                CmdDo.Visible = True
                ' Me.Top was set to 0 above, so this equals ScrRate * 6000, the same row used in
                ' the other branches. CmdEnd fills the left half (0 to 4800) and CmdDo the right
                ' half.
                CmdDo.Top = Me.Top + ScrRate * 6000
                CmdDo.Left = ScrRate2 * 4800
                CmdDo.Height = ScrRate * 400
                CmdDo.Width = ScrRate2 * 4800
                CmdDo.Text = "輸好以後請點此處開始做 !"

                CmdEnd.Visible = True
                CmdEnd.Top = Me.Top + ScrRate * 6000
                CmdEnd.Left = ScrRate2 * 0
                CmdEnd.Height = ScrRate * 400
                CmdEnd.Width = ScrRate2 * 4800
                CmdEnd.Text = "如不要做, 請點此結束"
            End If

            ' In the whole-history modes TxtYear gets ALL instead of a date and is not made
            ' visible here, so the user only picks the display kind (CHKALL) or confirms.
            If Para3 = "TFRALL" Or Para3 = "CHKALL" Then
                TxtYear.Text = "ALL"
                If Para3 = "CHKALL" Then
                    FramKind.Visible = True
                    FramKind.Top = ScrRate * 600
                    FramKind.Left = ScrRate2 * 100
                    FramKind.Height = ScrRate * 600
                    FramKind.Width = ScrRate2 * 9500
                    FramKind.Text = "查詢種類"
                    FramKind.Controls("OptKind" & 0).Visible = True
                    FramKind.Controls("OptKind" & 0).Top = ScrRate * 200
                    FramKind.Controls("OptKind" & 0).Left = ScrRate2 * 300
                    FramKind.Controls("OptKind" & 0).Height = ScrRate * 300
                    FramKind.Controls("OptKind" & 0).Width = ScrRate2 * 3500
                    OptKind0.Text = "相同編號金額數量加在一起"
                    FramKind.Controls("OptKind" & 1).Visible = True
                    FramKind.Controls("OptKind" & 1).Top = ScrRate * 200
                    FramKind.Controls("OptKind" & 1).Left = ScrRate2 * 4800
                    FramKind.Controls("OptKind" & 1).Height = ScrRate * 300
                    FramKind.Controls("OptKind" & 1).Width = ScrRate2 * 3500
                    OptKind1.Text = "相同編號依PI分別顯示"
                    OptKind0.Checked = True
                End If

                For dg = 0 To 4
                    Me.Controls("LblExp" & dg).Visible = True
                    Me.Controls("LblExp" & dg).Top = ScrRate * 1500 + ScrRate * dg * 300
                    Me.Controls("LblExp" & dg).Left = ScrRate2 * 100
                    Me.Controls("LblExp" & dg).Height = ScrRate * 300
                    Me.Controls("LblExp" & dg).Width = ScrRate2 * 9300
                Next dg

                LblExp0.Text = ""
                LblExp1.Text = ""
                If Para3 = "TFRALL" Then
                    If GoVer = "LOCAL" Then
                        LblExp2.Text = "[總體重整] 是統計所有產品的金額及數量, 需要很久的時間, 請用[虛擬機器]來做 !!"
                        LblExp3.Text = ""
                        LblExp4.Text = ""
                    Else
                        LblExp2.Text = "[總體重整] 是統計所有產品的金額及數量, 需要比較久的時間, 請盡量於離峰時間作業 !!"
                        LblExp3.Text = ""
                        LblExp4.Text = ""
                    End If
                Else
                    If Para3 = "TFRYEAR" Then
                        If GoVer = "LOCAL" Then
                            LblExp2.Text = "[總體重整] 雖然只是一段期間, 還是需要很久的時間, 請用[虛擬機器]來做 !!"
                            LblExp3.Text = ""
                            LblExp4.Text = ""
                        Else
                            LblExp2.Text = "[總體重整]  雖然只是一段期間, 需要比較久的時間, 請盡量於離峰時間作業 !!"
                            LblExp3.Text = ""
                            LblExp4.Text = ""
                        End If
                    Else
                        ' Reached for CHKALL, the other Para3 value that enters this block.
                        LblExp2.Text = "你目前選的是查詢從頭到尾全部的成交項目 !!"
                        LblExp3.Text = ""
                        LblExp4.Text = ""
                    End If
                End If
                CmdDo.Visible = True
                CmdDo.Top = ScrRate * 6000
                CmdDo.Left = ScrRate2 * 4800
                CmdDo.Height = ScrRate * 400
                CmdDo.Width = ScrRate2 * 4800
                CmdDo.Text = "輸好以後請點此處開始做 !"

                CmdEnd.Visible = True
                CmdEnd.Top = ScrRate * 6000
                CmdEnd.Left = ScrRate2 * 0
                CmdEnd.Height = ScrRate * 400
                CmdEnd.Width = ScrRate2 * 4800
                CmdEnd.Text = "如不要做, 請點此結束"
            End If

        End If

        ' Per-customer (CSBUY) or per-factory (FABUY) mode: Label50's prompt uses recalculation
        ' wording for TFRALL or TFRYEAR and query wording for anything else.
        If Para = "CSBUY" Or Para = "FABUY" Then
            Label50.Visible = True
            Label50.Top = ScrRate * 100
            Label50.Left = ScrRate2 * 0
            Label50.Height = ScrRate * 300
            Label50.Width = ScrRate2 * 4100
            If Para = "CSBUY" Then
                If Para3 = "TFRALL" Or Para3 = "TFRYEAR" Then
                    Label50.Text = "你要重算那一客戶的成交金額, 請輸入客戶簡名:"
                Else
                    Label50.Text = "你要查那一客戶的成交金額, 請輸入客戶簡名:"
                End If
            End If
            If Para = "FABUY" Then
                If Para3 = "TFRALL" Or Para3 = "TFRYEAR" Then
                    Label50.Text = "你要重算那一工廠的下單金額, 請輸入工廠代碼:"
                Else
                    Label50.Text = "你要查那一工廠的下單金額, 請輸入工廠代碼:"
                End If
            End If

            TxtCstm.Visible = True
            TxtCstm.Top = Label50.Top
            TxtCstm.Left = Label50.Left + Label50.Width
            TxtCstm.Height = ScrRate * 300
            TxtCstm.Width = ScrRate2 * 1500
            ' Cleared so the user must type a customer short name or factory code; until then
            ' CmdDo_Click does nothing.
            TxtCstm.Text = ""

            If Para3 = "CHKYEAR" Or Para3 = "TFRYEAR" Then
                Label51.Visible = True
                Label51.Top = ScrRate * 100
                ' Shifted right to 4800 because the customer prompt and box take the left part of
                ' the row; TxtYear then starts at 6200 and TxtYear2 at 7300.
                Label51.Left = ScrRate2 * 4800
                Label51.Height = ScrRate * 300
                Label51.Width = ScrRate2 * 1400
                If Para3 = "TFRYEAR" Then
                    Label51.Text = "要重算那段期間:[年/月/日]"
                Else
                    Label51.Text = "要查那段期間的:[年/月/日]"
                End If
                TxtYear.Visible = True
                TxtYear.Top = Label51.Top
                TxtYear.Left = Label51.Left + Label51.Width
                TxtYear.Height = ScrRate * 300
                TxtYear.Width = ScrRate2 * 1000
                TxtYear.Text = Mid(Format(Today, "yyyy/MM/dd"), 1, 4) & "/01/01"  '年份

                TxtYear2.Visible = True
                TxtYear2.Top = Label51.Top
                TxtYear2.Left = TxtYear.Left + TxtYear.Width + ScrRate2 * 100
                TxtYear2.Height = ScrRate * 300
                TxtYear2.Width = ScrRate2 * 1000
                TxtYear2.Text = Mid(Format(Today, "yyyy/MM/dd"), 1, 4) & "/12/31"  '年份

                For ds = 0 To 4
                    Me.Controls("LblExp" & ds).Visible = True
                    Me.Controls("LblExp" & ds).Top = ScrRate * 1500 + ScrRate * ds * 300
                    Me.Controls("LblExp" & ds).Left = ScrRate2 * 100
                    Me.Controls("LblExp" & ds).Height = ScrRate * 300
                    Me.Controls("LblExp" & ds).Width = ScrRate2 * 9300
                Next ds

                LblExp0.Text = "輸好以後請將滑鼠點在上面客戶, 工廠或年份的空格內, 點下面的按鈕開始做 !!!"
                LblExp1.Text = ""
                ' Stays blank unless GoVer is LOCAL, in which case the long-run warning is shown.
                LblExp2.Text = ""
                If GoVer = "LOCAL" Then LblExp2.Text = " 需要很久的時間, 請在離峰時間來做 !!"
                LblExp3.Text = ""
                LblExp4.Text = ""
            Else
                ' For TFRALL the range becomes ALL. For CHKALL neither branch touches TxtYear, so
                ' whatever text it already holds is what CmdDo_Click will test.
                If Para3 = "TFRALL" Then
                    TxtYear.Text = "ALL"
                    For dv = 0 To 4
                        Me.Controls("LblExp" & dv).Visible = True
                        Me.Controls("LblExp" & dv).Top = ScrRate * 1500 + ScrRate * dv * 300
                        Me.Controls("LblExp" & dv).Left = ScrRate2 * 100
                        Me.Controls("LblExp" & dv).Height = ScrRate * 300
                        Me.Controls("LblExp" & dv).Width = ScrRate2 * 9300
                    Next dv

                    LblExp0.Text = "輸好以後請將滑鼠點在上面客戶, 工廠或年份的空格內, 點下面的按鈕開始做 !!!"
                    LblExp1.Text = ""
                    If GoVer = "LOCAL" Then
                        LblExp2.Text = "[總體重整] 是統計所有產品的金額及數量, 需要很久的時間, 請用虛擬機器來做 !!"
                    Else
                        LblExp2.Text = "[總體重整] 是統計所有產品的金額及數量, 需要比較久的時間, 請盡量於離峰時間作業 !!"
                    End If
                    LblExp3.Text = ""
                    LblExp4.Text = ""
                End If
            End If

            ' Both query modes of this branch share one FramKind layout, identical to the one used
            ' under TOTAL.
            If Para3 = "CHKYEAR" Or Para3 = "CHKALL" Then
                FramKind.Visible = True
                FramKind.Top = ScrRate * 600
                FramKind.Left = ScrRate2 * 100
                FramKind.Height = ScrRate * 600
                FramKind.Width = ScrRate2 * 9500
                FramKind.Text = "查詢種類"
                FramKind.Controls("OptKind" & 0).Visible = True
                FramKind.Controls("OptKind" & 0).Top = ScrRate * 200
                FramKind.Controls("OptKind" & 0).Left = ScrRate2 * 300
                FramKind.Controls("OptKind" & 0).Height = ScrRate * 300
                FramKind.Controls("OptKind" & 0).Width = ScrRate2 * 3500
                OptKind0.Text = "相同編號金額數量加在一起"
                FramKind.Controls("OptKind" & 1).Visible = True
                FramKind.Controls("OptKind" & 1).Top = ScrRate * 200
                FramKind.Controls("OptKind" & 1).Left = ScrRate2 * 4800
                FramKind.Controls("OptKind" & 1).Height = ScrRate * 300
                FramKind.Controls("OptKind" & 1).Width = ScrRate2 * 3500
                OptKind1.Text = "相同編號依PI分別顯示"
                OptKind0.Checked = True
            End If

            ' The buttons are shown for every Para3 value in this branch, whereas under TOTAL they
            ' appear only when Para3 matches one of the four known values.
            CmdDo.Visible = True
            CmdDo.Top = ScrRate * 6000
            CmdDo.Left = ScrRate2 * 4800
            CmdDo.Height = ScrRate * 400
            CmdDo.Width = ScrRate2 * 4800
            CmdDo.Text = "輸好以後請點此處開始做 !"

            CmdEnd.Visible = True
            CmdEnd.Top = ScrRate * 6000
            CmdEnd.Left = ScrRate2 * 0
            CmdEnd.Height = ScrRate * 400
            CmdEnd.Width = ScrRate2 * 4800
            CmdEnd.Text = "如不要做, 請點此結束"

        End If
    End Sub

    Private Sub CmdDo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdDo.Click
        ' Both boxes must hold something other than spaces; otherwise the click is ignored without
        ' any message. VB's And evaluates both Trim calls. No parsing happens here, so a date, ALL
        ' or any other non-blank text lets CallFile run.
        If Trim(TxtCstm.Text) <> "" And Trim(TxtYear.Text) <> "" Then
            CallFile()
        End If
    End Sub

    Private Sub TxtCstm_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtCstm.Click
    End Sub

End Class
