' Runs the item-entry step of a packing list on this form. When Enter is pressed on an item-type
' option, it shows only the inputs and labels that type needs and clears the hidden ones. For
' single-item types it prefills weights and volume from Rs5. It then writes guidance into LblExp20
' and focuses the first input. Form state such as InsertType, BgnPinbrChs, MainItemMea, MORE,
' Opt7True and Opt8True carries these choices forward. The delivery and standard-pack option
' handlers check themselves and move focus to the starting input for the current item type, gated
' by BgnPinbrChs and by whether Text26 and Text27 are filled.
Imports ADODB
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports Microsoft.Office.Interop

Partial Public Class ExpPkReport
   Inherits System.Windows.Forms.Form

   ''' <summary>
   ''' When "Y", any key on an item-type option skips the normal layout and goes straight to parts
   ''' entry with OptItem8 checked.
   ''' </summary>
   Dim InsertType As String
   ''' <summary>
   ''' Set to "N" on every key press in an item-type option that is not in InsertType "Y" mode; the
   ''' four delivery and packing option click handlers gate their focus moves on it.
   ''' </summary>
   Dim BgnPinbrChs As String    '記錄是否執行了PinbrCHs程式
   ''' <summary>
   ''' Compared as "2" alongside ExpTableStru.FRTCAC to decide whether the PACK volume must be
   ''' converted between CBM and CFT.
   ''' </summary>
   Dim MainItemMea As String    '記錄主項列入裝箱單時是用甚麼單位
   ''' <summary>
   ''' All nine options share this handler, which reads their Checked states rather than the sender,
   ''' so the layout follows whichever option is currently selected; the Cmd21 setup above the Enter
   ''' test runs on any key.
   ''' </summary>
   Private Sub OptItem0_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles OptItem0.KeyDown, OptItem1.KeyDown, OptItem2.KeyDown, OptItem3.KeyDown, OptItem4.KeyDown, OptItem5.KeyDown, OptItem6.KeyDown, OptItem7.KeyDown, OptItem8.KeyDown
      Cmd21.Visible = True
      ' Cmd21 is sized like CmdReturn3 and placed just below it, with the gap scaled by ScrRate.
      Cmd21.Top = CmdReturn3.Top + CmdReturn3.Height + (ScrRate * 50)
      Cmd21.Left = CmdReturn3.Left
      Cmd21.Height = CmdReturn3.Height
      Cmd21.Width = CmdReturn3.Width
      Cmd21.Font = New System.Drawing.Font("細明體", CSng(FontRate * 10), FontStyle.Bold)
      Cmd21.ForeColor = Color.Red
      Cmd21.Text = "或點此或點此存檔"

      ' A TutorStatus of "Y" or "X" runs PkgMethodChecked on every key press, before the
      ' InsertType and Enter tests.
      If ExpBrarorexA.TutorStatus = "Y" Or ExpBrarorexA.TutorStatus = "X" Then
         PkgMethodChecked()
      End If

      T1 = T1

      ' This branch sits before the Enter test, so any key triggers it; TXT1SHOW is "2" here and
      ' "1" on the normal path.
      If InsertType = "Y" Then
         OptItem8.Checked = True
         TXT1SHOW = "2"
         PkItemInputForParts()
         Exit Sub
      End If

      ' The reset happens before the Enter test, so even a non-Enter key re-arms the focus moves
      ' in the option click handlers.
      BgnPinbrChs = "N"

      If e.KeyCode <> Keys.Enter Then Exit Sub

      TXT1SHOW = "1"

      ' Names are built by appending the index to "Text1": 8 gives "Text18" and 10 gives
      ' "Text110"; each name must exist in the form's Controls collection.
      For T1 As Integer = 8 To 17
         Controls("Text1" & T1).Visible = False
      Next

      Label18.Visible = False

      LblExp20.Visible = True
      LblExp20.ForeColor = Color.Blue
      LblExp20.BorderStyle = BorderStyle.FixedSingle
      ' Height and top use ScrRate while the width uses ScrRate2, so the label follows separate
      ' vertical and horizontal scales.
      LblExp20.Top = Label222.Top + Label222.Height + (ScrRate * 100)
      LblExp20.Left = Label222.Left
      LblExp20.Height = ScrRate * 400
      LblExp20.Width = ScrRate2 * 5000
      LblExp20.Text = ""

      ' For one item per box, net weight, gross weight and volume are prefilled from the current
      ' Rs5 record.
      If OptItem0.Checked = True Then
         Text13.Text = Rs5.Fields("NW").Value
         Text14.Text = Rs5.Fields("GW").Value
         '2015/02/03 PATCH
         If ExpTableStru.FRTCAC = "2" Then
            If MainItemMea = "2" Then
               Text15.Text = Rs5.Fields("PACK").Value
            Else
               ' For example, a PACK of 70.63 CFT divided by 35.315 gives 2, and "#0.####" shows
               ' it as "2" with up to four decimals.
               Text15.Text = Format(Rs5.Fields("PACK").Value / 35.315, "#0.####")
               MsgBox("此 ITEM 是以 CFT 報材積, 但整份 裝箱單是選擇用 CBM 來計算 !! 系統已幫你轉換 !! 輸入時請 以 多少CBM 輸入 !!")
            End If
         Else
            If MainItemMea = "2" Then
               ' For example, a PACK of 1.5 CBM times 35.315 is 52.9725, and "#0.##" shows it as
               ' "52.97".
               Text15.Text = Format(Rs5.Fields("PACK").Value * 35.315, "#0.##")
               MsgBox("此 ITEM 是以 CBM 報材積, 但整份 裝箱單是選擇用 CFT 來計算 !! 系統已幫你轉換 !! 輸入時請 以 多少CFT 輸入 !!")
            Else
               Text15.Text = Rs5.Fields("PACK").Value
            End If
         End If

         ' Index 0 to 7 maps to Text10/Label10 through Text17/Label17. Only Text11 is hidden here,
         ' and it is also cleared so stale text from an earlier item type is not carried over.
         For T1 As Integer = 0 To 7
            If T1 <> 1 Then
               Controls("Text1" & T1).Visible = True
               Controls("Text1" & T1).Enabled = True
               Controls("Label1" & T1).Visible = True
               Controls("Label1" & T1).Enabled = True
            Else
               Controls("Text1" & T1).Text = ""
               Controls("Text1" & T1).Visible = False
               Controls("Label1" & T1).Visible = False
            End If
         Next

         LblExp20.Text = "你目前要做的是 [一樣裝一箱], 這箱只裝了一種貨品 ! 所以不用輸入[到那箱為止], 只要輸入" _
                               & vbCrLf & "[從那箱開始, 數量, 淨毛重及材積]  就好 ! 輸好後請按 PageDown 鍵 !"
         Text10.Focus()
      End If

      ' The first item of a mixed box shows Text10, Text12, Text16 and Text17, and focus starts at
      ' the from-box field.
      If OptItem1.Checked = True Then
         For T1 As Integer = 0 To 7
            If T1 = 0 Or T1 = 2 Or T1 = 6 Or T1 = 7 Then
               Controls("Text1" & T1).Visible = True
               Controls("Text1" & T1).Enabled = True
               Controls("Label1" & T1).Visible = True
               Controls("Label1" & T1).Enabled = True
            Else
               Controls("Text1" & T1).Text = ""
               Controls("Text1" & T1).Visible = False
               Controls("Label1" & T1).Visible = False
            End If
         Next
         LblExp20.Text = "你目前要做的是[多樣裝一箱的第一項], 這箱裝了兩種或以上的貨品 ! 第一項只要輸入 [從那箱開始]," _
                               & vbCrLf & "[數量] 就好 ! 輸好後請按 PageDown 鍵 !"
         Text10.Focus()
      End If

      ' A middle item of a mixed box needs only Text12 and Text17, so focus starts at Text12.
      If OptItem2.Checked = True Then
         For T1 As Integer = 0 To 7
            If T1 = 2 Or T1 = 7 Then
               Controls("Text1" & T1).Visible = True
               Controls("Text1" & T1).Enabled = True
               Controls("Label1" & T1).Visible = True
               Controls("Label1" & T1).Enabled = True
            Else
               Controls("Text1" & T1).Text = ""
               Controls("Text1" & T1).Visible = False
               Controls("Label1" & T1).Visible = False
            End If
         Next
         LblExp20.Text = "你目前要做的是[多樣裝一箱的中間項], 這箱裝了兩種或以上的貨品 ! 中間項只要輸入[數量]" _
                               & vbCrLf & " 就好 ! 輸好後請按 PageDown 鍵 !"
         Text12.Focus()
      End If

      ' The last item of a mixed box shows Text12 through Text15 plus Text17, so the box's weights
      ' and volume are entered once, on its last item.
      If OptItem3.Checked = True Then
         For T1 As Integer = 0 To 7
            If T1 = 2 Or T1 = 3 Or T1 = 4 Or T1 = 5 Or T1 = 7 Then
               Controls("Text1" & T1).Visible = True
               Controls("Text1" & T1).Enabled = True
               Controls("Label1" & T1).Visible = True
               Controls("Label1" & T1).Enabled = True
            Else
               Controls("Text1" & T1).Text = ""
               Controls("Text1" & T1).Visible = False
               Controls("Label1" & T1).Visible = False
            End If
         Next
         LblExp20.Text = "你目前要做的是[多樣裝一箱的最後一項], 這箱裝了兩種或以上的貨品 ! 最後一項只要輸入 [數量]" _
                               & vbCrLf & "[淨重], [毛重]及[材積] 就好 ! 輸好後請按 PageDown 鍵 !"
         Text12.Focus()
      End If

      ' One item over many boxes also checks OptStdPk, prefills the same Rs5 values as OptItem0,
      ' and shows all eight inputs.
      If OptItem4.Checked = True Then
         OptStdPk.Checked = True
         Text13.Text = Rs5.Fields("NW").Value
         Text14.Text = Rs5.Fields("GW").Value

         If ExpTableStru.FRTCAC = "2" Then
            If MainItemMea = "2" Then
               Text15.Text = Rs5.Fields("PACK").Value
            Else
               Text15.Text = Format(Rs5.Fields("PACK").Value / 35.315, "#0.####")
               MsgBox("此 ITEM 是以 CFT 報材積, 但整份 裝箱單是選擇用 CBM 來計算 !! 系統已幫你轉換 !! 輸入時請 以 多少CBM 輸入 !!")
            End If
         Else
            If MainItemMea = "2" Then
               Text15.Text = Format(Rs5.Fields("PACK").Value * 35.315, "#0.##")
               MsgBox("此 ITEM 是以 CBM 報材積, 但整份 裝箱單是選擇用 CFT 來計算 !! 系統已幫你轉換 !! 輸入時請 以 多少CFT 輸入 !!")
            Else
               Text15.Text = Rs5.Fields("PACK").Value
            End If
         End If

         For T1 As Integer = 0 To 7
            Controls("Text1" & T1).Visible = True
            Controls("Text1" & T1).Enabled = True
            Controls("Label1" & T1).Visible = True
            Controls("Label1" & T1).Enabled = True
         Next
         LblExp20.Text = "你目前要做的是 [一樣裝多箱], 這些箱都裝了一種貨品 ! 所以 [從那箱開始, [到那箱為止]," _
                               & vbCrLf & "[數量], [淨毛重及材積]  就都要要輸入 ! 輸好後請按 PageDown 鍵 !"
         Text10.Focus()
      End If

      If OptItem5.Checked = True Then
         For T1 As Integer = 0 To 7
            If T1 = 2 Or T1 = 7 Then
               Controls("Text1" & T1).Visible = True
               Controls("Text1" & T1).Enabled = True
               Controls("Label1" & T1).Visible = True
               Controls("Label1" & T1).Enabled = True
               ' OptItem5 through OptItem8 all relabel Label12 as a total quantity; Label17 reads
               ' as a remark only when CaseType is "RT".
               Label12.Text = "此項共出多少"
               If CaseType = "RT" Then
                  Label17.Text = "裝箱單REMARK"
               Else
                  Label17.Text = "無用途"
               End If
            Else
               Controls("Text1" & T1).Text = ""
               Controls("Text1" & T1).Visible = False
               Controls("Label1" & T1).Visible = False
            End If
         Next
         LblExp20.Text = "你目前要做的是[多樣裝多箱的第一項主項], 這個 Item 是要顯示在 Invoice 上的 ! 我們稱之為 [主項] ! " _
                                 & vbCrLf & "主項只要輸 [數量] 就好 ! 輸好後請按 PageDown 鍵 !"
         Text12.Focus()
      End If

      If OptItem6.Checked = True Then
         For T1 As Integer = 0 To 7
            If T1 = 2 Or T1 = 7 Then
               Controls("Text1" & T1).Visible = True
               Controls("Text1" & T1).Enabled = True
               Controls("Label1" & T1).Visible = True
               Controls("Label1" & T1).Enabled = True
               Label12.Text = "此項共出多少"
               If CaseType = "RT" Then
                  Label17.Text = "裝箱單REMARK"
               Else
                  Label17.Text = "無用途"
               End If
            Else
               Controls("Text1" & T1).Text = ""
               Controls("Text1" & T1).Visible = False
               Controls("Label1" & T1).Visible = False
            End If
         Next
         LblExp20.Text = "你目前要做的是[多樣裝多箱的中間項主項], 這個 Item 是要顯示在 Invoice 上的 ! 我們稱之為 [主項] ! " _
                               & vbCrLf & "主項只要輸 [數量] 就好 ! 輸好後請按 PageDown 鍵 !"
         Text12.Focus()
      End If

      If OptItem7.Checked = True Then
         ' Opt7True and Opt8True are set as a pair so only the most recently chosen of OptItem7
         ' and OptItem8 is flagged.
         Opt7True = "Y"
         Opt8True = ""
         For T1 As Integer = 0 To 7
            If T1 = 2 Or T1 = 7 Then
               Controls("Text1" & T1).Visible = True
               Controls("Text1" & T1).Enabled = True
               Controls("Label1" & T1).Visible = True
               Controls("Label1" & T1).Enabled = True
               Label12.Text = "此項共出多少"
               If CaseType = "RT" Then
                  Label17.Text = "裝箱單REMARK"
               Else
                  Label17.Text = "無用途"
               End If
            Else
               Controls("Text1" & T1).Text = ""
               Controls("Text1" & T1).Visible = False
               Controls("Label1" & T1).Visible = False
            End If
         Next
         LblExp20.Text = "你目前要做的是[多樣裝多箱的最後一項主項],  ! " _
                         & vbCrLf & "主項只要輸 [數量] 就好 ! 當你按下 PageDown 建後, 就會要你輸入包裝明細 ! "
         Text12.Focus()
      End If

      If OptItem8.Checked = True Then
         Opt8True = "Y"
         Opt7True = ""
         For T1 As Integer = 0 To 7
            If T1 = 2 Or T1 = 7 Then
               Controls("Text1" & T1).Visible = True
               Controls("Text1" & T1).Enabled = True
               Controls("Label1" & T1).Visible = True
               Controls("Label1" & T1).Enabled = True
               Label12.Text = "此項共出多少"
               If CaseType = "RT" Then
                  Label17.Text = "裝箱單REMARK"
               Else
                  Label17.Text = "無用途"
               End If
            Else
               Controls("Text1" & T1).Text = ""
               Controls("Text1" & T1).Visible = False
               Controls("Label1" & T1).Visible = False
            End If
         Next
         ' CmdMore appears below Text12 and lets the user mark that other records' parts are
         ' packed together with this one.
         CmdMore.Visible = True
         CmdMore.Top = Text12.Top + Text12.Height + (ScrRate * 200)
         CmdMore.Left = Text12.Left
         CmdMore.Height = ScrRate * 800
         CmdMore.Width = ScrRate2 * 2000
         CmdMore.Text = "如果還有其他筆資料的零件合起來分裝者, 請點此一下 !!"
         LblExp20.Text = "你目前要做的是[零件分裝的主項], 此 Item 是要顯示在 Invoice 上的, 只要輸 [數量] 就好 !" _
                       & vbCrLf & "請注意數量下方方塊的提示, 點選他就會要求你輸入其他主項 ! 輸好後請按 PageDown 鍵 !"
         Text12.Focus()
      End If

      ' These frames and options are enabled only after the layout is set, so delivery and packing
      ' choices follow the item-type choice.
      FrameDelivery.Enabled = True
      OptWhouse.Enabled = True
      OptFcty.Enabled = True
      FrameStdPk.Enabled = True
      OptStdPk.Enabled = True
      OptNoStd.Enabled = True
   End Sub

   ''' <summary>
   ''' Each click flips MORE between "Y" and empty and swaps the caption to match; focus returns to
   ''' Text12 either way.
   ''' </summary>
   Private Sub CmdMore_Click(sender As System.Object, e As System.EventArgs) Handles CmdMore.Click
      If MORE <> "Y" Then
         MORE = "Y"
         CmdMore.Text = "還有其它筆資料要加入零件分裝 ! "
         Text12.Focus()
      Else
         MORE = ""
         CmdMore.Text = "如果還有其他筆資料的零件合起來分裝者, 請點此一下 !!"
         Text12.Focus()
      End If
   End Sub

   Private Sub OptWhouse_Click1(sender As System.Object, e As System.EventArgs) Handles OptWhouse.Click
      OptWhouse.Checked = True

      ' With Text26 and Text27 both filled, focus always moves regardless of BgnPinbrChs. In PKAD
      ' or AD mode, OptItem4 and OptItem0 start at Text10 and every other type at Text12;
      ' otherwise Text10.
      If Trim(Text26.Text) <> "" And Trim(Text27.Text) <> "" Then
         If Para = "PKAD" Or Para2 = "AD" Then
            If OptItem4.Checked = True Then
               Text10.Focus()
               Exit Sub
            Else
               If OptItem0.Checked = True Then
                  Text10.Focus()
                  Exit Sub
               Else
                  Text12.Focus()
                  Exit Sub
               End If
            End If
         End If
         Text10.Focus()
         Exit Sub
      Else
         ' With either box blank, focus moves to Text10 only while BgnPinbrChs is "N".
         If BgnPinbrChs = "N" Then
            Text10.Focus()
         End If
      End If
   End Sub

   Private Sub OptFcty_Click1(sender As System.Object, e As System.EventArgs) Handles OptFcty.Click
      OptFcty.Checked = True
      ' Unlike OptWhouse, the whole focus logic is gated on BgnPinbrChs being "N"; otherwise the
      ' click only checks the option.
      If BgnPinbrChs = "N" Then
         If Trim(Text26.Text) <> "" And Trim(Text27.Text) <> "" Then
            If Para = "PKAD" Or Para2 = "AD" Then
               If OptItem4.Checked = True Then
                  Text10.Focus()
                  Exit Sub
               Else
                  If OptItem0.Checked = True Then
                     Text10.Focus()
                     Exit Sub
                  Else
                     Text12.Focus()
                     Exit Sub
                  End If
               End If
            End If
            Text10.Focus()
            Exit Sub
         Else
            If BgnPinbrChs = "N" Then
               Text10.Focus()
            End If
         End If
      End If
   End Sub

   Private Sub OptStdPk_Click1(sender As System.Object, e As System.EventArgs) Handles OptStdPk.Click
      OptStdPk.Checked = True
      ' Same gating and focus mapping as OptFcty: Text10 for OptItem4 or OptItem0 in PKAD or AD
      ' mode with both boxes filled, Text12 for other types, Text10 in the remaining cases.
      If BgnPinbrChs = "N" Then
         If Trim(Text26.Text) <> "" And Trim(Text27.Text) <> "" Then
            If Para = "PKAD" Or Para2 = "AD" Then
               If OptItem4.Checked = True Then
                  Text10.Focus()
                  Exit Sub
               Else
                  If OptItem0.Checked = True Then
                     Text10.Focus()
                     Exit Sub
                  Else
                     Text12.Focus()
                     Exit Sub
                  End If
               End If
            End If
            Text10.Focus()
            Exit Sub
         Else
            If BgnPinbrChs = "N" Then
               Text10.Focus()
            End If
         End If
      End If
   End Sub

   Private Sub OptNoStd_Click1(sender As System.Object, e As System.EventArgs) Handles OptNoStd.Click
      OptNoStd.Checked = True
      ' Same as OptStdPk. When BgnPinbrChs is not "N", the option is checked and focus stays where
      ' it is.
      If BgnPinbrChs = "N" Then
         If Trim(Text26.Text) <> "" And Trim(Text27.Text) <> "" Then
            If Para = "PKAD" Or Para2 = "AD" Then
               If OptItem4.Checked = True Then
                  Text10.Focus()
                  Exit Sub
               Else
                  If OptItem0.Checked = True Then
                     Text10.Focus()
                     Exit Sub
                  Else
                     Text12.Focus()
                     Exit Sub
                  End If
               End If
            End If
            Text10.Focus()
            Exit Sub
         Else
            If BgnPinbrChs = "N" Then
               Text10.Focus()
            End If
         End If
      End If
   End Sub

   Private Sub CmdItemType_MouseEnter(sender As System.Object, e As System.EventArgs) Handles CmdItemType.MouseEnter

   End Sub

End Class
