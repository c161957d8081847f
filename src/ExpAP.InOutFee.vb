' Sets up a record-picking screen on this form. It adds a save button and a continue button to
' Paneltext5, and sizes List1, List2 and a caption label. When ListChg is "1" or "R", it refills
' both lists from Rs5. List2 shows one padded text row per record, and the hidden List1 holds that
' record's ITMREC at the same index.
Partial Public Class ExpAP
    Inherits System.Windows.Forms.Form

    Public Sub InOutFee()
        ControlHide()
        Top = ScrRate * 0
        Left = ScrRate2 * 0
        ' CmdSave clicks go to CmdSave_Click and CmdGoOn clicks go to CmdDo_Click; both buttons
        ' get their final place and size only at the end, once records exist.
        Dim CmdSave As New System.Windows.Forms.Button
        Dim CmdGoOn As New System.Windows.Forms.Button
        With CmdSave
            .Name = "CmdSave"
            .Visible = True
            .Text = "修改好後請按此一下或PAGEDOWN存檔"
            .Font = New System.Drawing.Font("細明體", FontRate * 9)
            Paneltext5.Controls.Add(CmdSave)
            AddHandler CmdSave.Click, New System.EventHandler(AddressOf CmdSave_Click)
        End With
        With CmdGoOn
            Paneltext5.Controls.Add(CmdGoOn)
            AddHandler CmdGoOn.Click, New System.EventHandler(AddressOf CmdDo_Click)
            .Visible = True
            .Top = CmdSave.Top
            .Left = CmdSave.Left + CmdSave.Width
            .Height = ScrRate * 700
            ' The two buttons split what List2 leaves of a 9600 span: with ScrRate2 = 1 and List2
            ' 3600 wide, each is (9600 − 3600) / 2 = 3000.
            .Width = (ScrRate2 * 9600 - List2.Width) / 2
            .Text = "全部改好後點此處繼續做"
        End With
        With List1
            .Visible = False
            .Top = Top + ScrRate * 275
            .Left = Left + ScrRate2 * 0
            .Height = ScrRate * 6825
            .Width = ScrRate2 * 3600
        End With
        With List2
            .Visible = True
            .Top = Top + ScrRate * 275
            .Left = Left + ScrRate2 * 0
            .Height = ScrRate * 6825
            .Width = ScrRate2 * 3600
        End With
        Label2(10) = New System.Windows.Forms.Label
        Paneltext5.Controls.Add(Label2(10))
        With (Label2(10))
            .Visible = True
            .Top = Top + ScrRate * 0
            .Left = 0 + ScrRate2 * 0
            .Height = ScrRate * 275
            .Width = ScrRate2 * 3600
            .Text = "請選你要的那筆資料點兩下"
        End With
        ' Any other ListChg value leaves both lists and NoItem as they already were.
        If ListChg = "1" Or ListChg = "R" Then
            List1.Items.Clear()
            List2.Items.Clear()
            Text = "**********  系統調檔中, 請稍待 !  **********"
            If Rs5.RecordCount = 0 Then
                NoItem = "Y"
                MsgBox("此張訂單沒有任何工廠代碼資料 !! 無帳可算 !!!")
                ' Both record sets and connections are closed and their RsOp flags set to "N"
                ' before this form closes and EXPALL is shown.
                Rs5.Close() : Conn5.Close() : RsOp5 = "N"
                Rs4.Close() : Conn4.Close() : RsOp4 = "N"
                Call CloseRsConn()
                Me.Close()
                EXPALL.Show()
            Else
                NoItem = "N"
                TAMT = 0
                ' Requery comes before choosing the CODE index and the first row, so the lists
                ' fill in CODE order from fresh data.
                Rs5.Requery()
                Rs5.Index = "CODE"
                Rs5.MoveFirst()
                Do While Not Rs5.EOF
                    ITMSTRG = Rs5.Fields.Item("ITMREC").Value
                    ' Each field is padded to a fixed width so columns line up in Courier New: a
                    ' CODE of "A12" gets 8 − 3 = 5 spaces, then one separator space.
                    ITMSTRG2 = Rs5.Fields.Item("CODE").Value & Space(8 - Len(Rs5.Fields.Item("CODE").Value)) & " " & Rs5.Fields.Item("SNME").Value & Space(8 - Len(Rs5.Fields.Item("SNME").Value)) & " " & Rs5.Fields.Item("PINUMBER").Value & Space(14 - Len(Rs5.Fields.Item("PINUMBER").Value))
                    ' List1 grows in step with List2, so one index gives both a displayed row and
                    ' its ITMREC.
                    List1.Items.Add(ITMSTRG)
                    List2.Font = New System.Drawing.Font("COURIER NEW", CSng(FontRate * 9), System.Drawing.FontStyle.Underline)
                    List2.Items.Add(ITMSTRG2)
                    Rs5.MoveNext()
                Loop
            End If
        End If
        If NoItem = "N" Then
            If PRTFORM = "CAC" Then
                Text = "應收貨款補,扣款添修... 總貨款: " & Format(AllNetAmt, "###,###,##0.00") & " 應稅: " & Format(AllTaxAmt, "##,###,##0.00") & " 總應付: " & Format(AllTtlAmt, "###,###,##0.00")
            End If
            CmdSave.Visible = True
            ' CmdSave sits 800 scaled units above the form's bottom edge, just right of List2.
            CmdSave.Top = Me.Height - ScrRate * 800
            CmdSave.Left = List2.Left + List2.Width
            CmdSave.Height = ScrRate * 700
            CmdSave.Width = (ScrRate2 * 9600 - List2.Width) / 2
            CmdSave.Text = "修改好後請點此一下或按PAGEDOWN存檔"
            CmdGoOn.Visible = True
            CmdGoOn.Top = CmdSave.Top
            CmdGoOn.Left = CmdSave.Left + CmdSave.Width
            CmdGoOn.Height = ScrRate * 700
            CmdGoOn.Width = (ScrRate2 * 9600 - List2.Width) / 2
            CmdGoOn.Text = "全部改好後點此處繼續做"
            List2.Focus()
        End If
    End Sub
End Class
