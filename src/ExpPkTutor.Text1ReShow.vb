' Resets the packing-detail entry screen for the next box. It writes the volume, gross weight and
' last-package/total-package figures into the summary labels. It then shows, enables and clears
' the numbered Label1n/Text1n controls, which it looks up by name. Depending on the flags, it may
' call PkaddItemValue and set an instruction message. Finally it zeroes T1 and focuses Text10.
Partial Public Class ExpPkTutor
    Inherits System.Windows.Forms.Form

    Sub Text1ReShow() '顯示不同的輸入畫面
        CmdMore.Visible = False
        ' When FRTCAC is "2" the unit is CBM, otherwise CFT. For example, TTMEA 1234.5 gives "總材積:
        ' 1,234.50 CBM".
        If ExpTableStru.FRTCAC = "2" Then
            Label222.Text = "總材積: " + Format(TTMEA, "##,##0.00") + " CBM"
        Else
            Label222.Text = "總材積: " + Format(TTMEA, "##,##0.00") + "CFT"
        End If
        Label223.Text = "總毛重: " + Format(TTGW, "###,##0.00") + " KGS"
        Label224.Text = "尾箱號/總箱數: " + Format(LASTPKG, "##,##0") + " / " + CStr(TTPKG)
        TXT1SHOW = "2"
        Dim my As Integer
        For my = 0 To 7
            ' Field 2 appears only when InsertType is "Y". Even then it ends up disabled, because
            ' the next Enabled=False overrides True, and its text is kept.
            If my = 2 Then
                If InsertType = "Y" Then
                    Me.Controls("Label1" & CStr(my)).Visible = True
                    Me.Controls("Text1" & CStr(my)).Visible = True
                    Me.Controls("Text1" & CStr(my)).Enabled = True
                    Me.Controls("Text1" & CStr(my)).Enabled = False
                Else
                    Me.Controls("Label1" & CStr(my)).Visible = False
                    Me.Controls("Text1" & CStr(my)).Visible = False
                End If
            Else
                Me.Controls("Label1" & CStr(my)).Visible = True
                Me.Controls("Label1" & CStr(my)).Enabled = True
                Me.Controls("Text1" & CStr(my)).Visible = True
                Me.Controls("Text1" & CStr(my)).Enabled = True
                Me.Controls("Text1" & CStr(my)).Text = ""
            End If
        Next

        ' Fields 8 to 17 are always shown, enabled and cleared, and they have no matching labels
        ' to toggle.
        For my = 8 To 17
            Me.Controls("Text1" & CStr(my)).Visible = True
            Me.Controls("Text1" & CStr(my)).Enabled = True
            Me.Controls("Text1" & CStr(my)).Text = ""
        Next
        Label17.Visible = True
        Label17.Enabled = True
        If NETORSIN = "BIG" Then
            If TutorStatus = "Y" Then
                PkaddItemValue()
            End If
        End If
        If Opt7True = "Y" Then
            LblExp20.Text = "你目前要做的是 [多樣裝多箱] 的裝箱明細, 數量已經在[主項]輸好了 !" + Chr(13) + Chr(10) + "所以你只要輸入箱號材積重量 ! 每一箱各裝了主項多少請勿必於此畫面的 10 行內敘述完 ! " + Chr(13) + Chr(10) + "箱號材積重量輸完後請點選 敘述第 1 行開始輸入敘述 ! 然後才按 PageDown 鍵 !"
        End If
        ' If both flags are "Y", this message replaces the previous one.
        If Opt8True = "Y" Then
            LblExp20.Text = "你目前要做的是 [零件分裝] 的裝箱明細, 數量已經在[主項]輸好了, 所以你只要輸入箱號材積重量 !" + Chr(13) + Chr(10) + "由於箱子內所裝的東西是主項中的某種零件, 系統會不斷的提供下面的畫面讓你輸入及敘述! 直到你讓" + Chr(13) + Chr(10) + "[箱號, 材積, 重量 及 10 行敘述攔] 都讓他空白,按 PageDown 鍵才會停止 ! 此點與多樣多箱不一樣"
        End If
        T1 = 0
        Text10.Focus()
    End Sub
End Class
