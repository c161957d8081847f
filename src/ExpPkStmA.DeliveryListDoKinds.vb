' Carries out the delivery-list command held in Para2. A delete asks for confirmation, removes the
' current Rs1 record and redisplays the list from a nearby record. The export and print commands
' make sure a folder exists, then switch the form to a P/I entry prompt. Rs1 must already sit on
' the selected record.
Imports ADODB

Partial Public Class ExpPkStmA
    Inherits System.Windows.Forms.Form

    Sub DeliveryListDoKinds()

        If Para2 = "ADVISEAMD" Then

        End If

        If Para2 = "ADVISEDEL" Then
            MsgResponse = MsgBox("你確定要刪除這筆資料 [Y] 要刪, [N] 不要刪  !!", MsgBoxStyle.YesNo, )
            If MsgResponse = MsgBoxResult.Yes Then
                Rs1.Delete()
                Rs1.Update()
            End If
            ' Runs whether or not the user confirmed. The previous record's PINUMBER and FCTY
            ' (or the first record's, when there is no previous one) become the start of the
            ' redisplayed list.
            Rs1.MovePrevious()
            If Rs1.BOF Then Rs1.MoveFirst()
            PageBeginItem = CStr(Rs1.Fields("PINUMBER").Value)
            PageBeginItem2 = CStr(Rs1.Fields("FCTY").Value)
            BeginShow = "N"
            DeliveryListShow()
        End If

        If Para2 = "ADVISEXLS" Or Para2 = "ADVISEPRT" Then
            ' Dir returns an empty string when the folder is missing, so MkDir runs only then.
            If Dir(Trim("C:\ADVFILE"), FileAttribute.Directory) = "" Then
                MkDir("C:\ADVFILE")
            End If
            ControlHide()
            ControlHide2()
            '要寄或轉出訂單的 P/I 號.
            Label20.Visible = True
            ' Top values scale by ScrRate and Left/Width by ScrRate2, so the label spanning 0–6000
            ' ends where the text box begins.
            Label20.Top = ScrRate * 1000
            Label20.Left = ScrRate2 * 0
            Label20.Height = ScrRate * 300
            Label20.Width = ScrRate2 * 6000
            Label20.RightToLeft = RightToLeft.Yes
            Label20.Text = "請將要寄或轉出貨通知的 P/I 輸入, 按 ENTER 鍵 !"

            Text20.Visible = True
            Text20.Top = ScrRate * 1000
            Text20.Left = ScrRate2 * 6000
            Text20.Height = ScrRate * 300
            Text20.Width = ScrRate2 * 2500
            ' Each P/I entry is capped at 14 characters.
            Text20.MaxLength = 14
            Text20.Text = ""
            Text20.Focus()

            LblExp0.Visible = True
            LblExp0.Top = ScrRate * 1500
            LblExp0.Left = ScrRate2 * 0
            LblExp0.Height = ScrRate * 300
            LblExp0.Width = ScrRate2 * 9600
            LblExp0.Text = "你可以輸入多張要摧貨的訂單 ! 要開始作業時, 讓輸入攔空白 ! "

        End If

    End Sub

End Class
