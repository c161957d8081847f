' Builds the screen that asks which group a mold belongs to. It calls ControlHide and
' ControlHide2, then places and labels a prompt, a one-character entry box, a group legend, an end
' button and explanation rows. Each position and size is a base unit times ProSinMdl01.ScrRate for
' vertical values or ScrRate2 for horizontal ones.
Imports ADODB
Imports JRO
Partial Public Class FrmMegaMaStm
    Inherits System.Windows.Forms.Form

    Public Sub ChooseModelDepartMent()
        ControlHide()
        ControlHide2()
        LblNbr(1).Visible = True
        LblNbr(1).AutoSize = True
        LblNbr(1).Top = ProSinMdl01.ScrRate * 100
        LblNbr(1).Left = ProSinMdl01.ScrRate2 * 0
        LblNbr(1).Height = ProSinMdl01.ScrRate * 300
        LblNbr(1).Width = ProSinMdl01.ScrRate2 * 6500
        LblNbr(1).Text = "    請選擇此模具是屬於那個群體, 按 ENTER 鍵 !! "
        TxtNbr(2).Visible = True
        TxtNbr(2).Top = ProSinMdl01.ScrRate * 100
        TxtNbr(2).Left = ProSinMdl01.ScrRate2 * 6500
        TxtNbr(2).Height = ProSinMdl01.ScrRate * 300
        TxtNbr(2).Width = ProSinMdl01.ScrRate2 * 300
        ' Defaults to group 1, and MaxLength 1 fits the single-digit codes 1 to 3 listed in
        ' LblNbr(2).
        TxtNbr(2).Text = "1"
        TxtNbr(2).MaxLength = 1
        LblNbr(2).Visible = True
        LblNbr(2).AutoSize = True
        LblNbr(2).TextAlign = ContentAlignment.MiddleRight
        LblNbr(2).Top = ProSinMdl01.ScrRate * 600
        LblNbr(2).Left = ProSinMdl01.ScrRate2 * 1000
        LblNbr(2).Height = ProSinMdl01.ScrRate * 300
        LblNbr(2).Width = ProSinMdl01.ScrRate2 * 8500
        LblNbr(2).Text = "群體分類 : 1 木模群  2 鋼模群  3 合模群 "
        CmdReturn(0).Visible = True
        CmdReturn(0).Top = ProSinMdl01.ScrRate * 100
        CmdReturn(0).Left = ProSinMdl01.ScrRate2 * 8500
        CmdReturn(0).Height = ProSinMdl01.ScrRate * 300
        CmdReturn(0).Width = ProSinMdl01.ScrRate2 * 1100
        CmdReturn(0).Text = "結束"
        For E1 = 0 To 4
            LblExp(E1).Visible = True
            ' Rows stack 300 units apart from 1000, so LblExp(4) sits at ScrRate * 2200.
            LblExp(E1).Top = ProSinMdl01.ScrRate * 1000 + ProSinMdl01.ScrRate * 300 * E1
            LblExp(E1).Left = ProSinMdl01.ScrRate2 * 100
            LblExp(E1).Height = ProSinMdl01.ScrRate * 300
            LblExp(E1).Width = ProSinMdl01.ScrRate2 * 9400
        Next
        ' Only LblExp(0) and LblExp(1) get text here, while all five rows are made visible.
        LblExp(0).Text = "1.  系統將根據你所選擇的群體去編這付模具的模具總編號和製程總編號 !!!! "
        LblExp(1).Text = "2. 如要結束輸入資料, 請點 [結束] 按紐, 或者讓代碼欄空白 按 PAGEDOWN 鍵 或 ENTER 鍵 !! "
    End Sub

End Class
