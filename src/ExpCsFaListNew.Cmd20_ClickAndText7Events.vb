' Runs the main action button of a multi-mode list form and a small panel that works out carton
' volume. The shared strings Para (which list) and Para2 (AM, AD, CK or DL) pick the branch in
' Cmd20. Add and amend copy the on-screen Text1n fields into Text4n before calling the save
' routines. Delete works on the ADODB recordset Rs1 or RsAuto and closes the form back to EXPALL
' once no rows remain. Cmd119 opens the seven Text7n inputs and Cmd118 writes the results back to
' the main fields. T1 tracks the current Text7n box for the key handler.
Imports Microsoft.VisualBasic
Imports System.Deployment.Application
Imports ADODB

Partial Public Class ExpCsFaListNew
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Loop counter for the copy loops in Cmd20; its value is concatenated into control names, so
    ''' 12 yields "Text412" and "Text112".
    ''' </summary>
    Dim Lti As Double

    ''' <summary>
    ''' Label23 to Label26 fall inside the Label20 to Label26 range that Cmd119 shows as prompts,
    ''' and Label26 also anchors where Cmd118 is placed.
    ''' </summary>
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label

    ''' <summary>
    ''' The Para blocks are independent Ifs, but Para holds one value, so at most one block does
    ''' work per click.
    ''' </summary>
    Private Sub Cmd20_Click(sender As Object, e As EventArgs) Handles Cmd20.Click
        If Para = "CHRMK" Or Para = "ENRMK" Then ChEnRmkSave()
        If Para = "CSLIST" Or Para = "CSA000ADD" Then
            If Para2 = "AM" Or Para2 = "AD" Then
                ' On the first screen, fields Text10 to Text139 are copied into Text40 to Text439,
                ' and Text1110 into Text4110, so the save routines see the edited values.
                If ScreenTurns = "1" Then
                    Lti = 0
                    Do Until Lti > 39
                        Controls("Text4" & Lti).Text = Controls("Text1" & Lti).Text
                        Text4110.Text = Text1110.Text
                        Lti = Lti + 1
                    Loop
                    If Para2 = "AD" Then
                        ' For RT and SOIKON cases, ScreenTurns moves to "2" and the remark screen
                        ' runs instead of saving directly.
                        If CaseType = "RT" Or CaseType = "SOIKON" Then
                            ScreenTurns = "2"
                            OdrRmkAdd()
                        Else
                            CsListSaveItem()
                        End If
                    End If
                    If Para2 = "AM" Then
                        If CaseType = "RT" Or CaseType = "SOIKON" Then
                            ScreenTurns = "2"
                            OdrRmkItemAmd()
                        Else
                            CsListSaveItem()
                        End If
                    End If
                Else
                    CsListSaveItem()
                End If
                ' CsA000 is cleared after every add or amend in this mode.
                CsA000 = ""
            End If
            If Para2 = "CK" Then CsListItemShow()
            If Para2 = "DL" Then
                ' A000 is a reserved code; the delete is refused and the current item is shown
                ' again.
                If Trim(TxtNbr0.Text) = "A000" Then
                    MsgBox("這些是系統要使用的代碼, 不能刪除 !! ")
                    CsListItemShow()
                Else
                    ' Seek uses the recordset's current index. EOF afterwards means no match, so
                    ' nothing is deleted.
                    Rs1.Seek(TxtNbr0.Text, SeekEnum.adSeekFirstEQ)
                    If Not Rs1.EOF Then
                        Rs1.Delete(AffectEnum.adAffectCurrent)
                        Rs1.Update()
                    End If
                    ' After Requery, an empty recordset (EOF or BOF) closes the form and returns
                    ' to EXPALL; otherwise the list is shown again.
                    Rs1.Requery()
                    If Rs1.EOF Or Rs1.BOF Then
                        MsgBox("已經沒有資料了")
                        CloseRsConn()
                        Me.Close()
                        EXPALL.Show()
                    Else
                        CsListItemShow()
                    End If
                End If
            End If
        End If

        ' This mode copies 30 fields, Text10 to Text129, into Text40 to Text429.
        If Para = "FALIST" Then
            If Para2 = "AD" Then
                If ScreenTurns = "1" Then
                    Lti = 0
                    Do Until Lti > 29
                        Controls("Text4" & Lti).Text = Controls("Text1" & Lti).Text
                        Lti = Lti + 1
                    Loop
                    ' Para2 is already "AD" inside this block, so the save always runs after the
                    ' copy.
                    If Para2 = "AD" Then FctyListSaveItem()
                End If
            End If
            If Para2 = "AM" Then
                If ScreenTurns = "1" Then
                    Lti = 0
                    Do Until Lti > 29
                        Controls("Text4" & Lti).Text = Controls("Text1" & Lti).Text
                        Lti = Lti + 1
                    Loop
                    FctyListSaveItem()
                Else
                    FctyListSaveItem()
                End If
                ' An amend clears both FaA000 and CsA000.
                FaA000 = ""
                CsA000 = ""
            End If
            If Para2 = "CK" Then FctyListItemShow()
            If Para2 = "DL" Then
                ' These five codes are reserved and cannot be deleted.
                If Trim(TxtNbr0.Text) = "GENERAL" Or Trim(TxtNbr0.Text) = "A000" Or Trim(TxtNbr0.Text) = "A0000" Or Trim(TxtNbr0.Text) = "ENGRMK" Or Trim(TxtNbr0.Text) = "HOUSE" Then
                    MsgBox("這些是系統要使用的代碼, 不能刪除 !! ")
                    FctyListItemShow()
                Else
                    Rs1.Seek(TxtNbr0.Text, SeekEnum.adSeekFirstEQ)
                    If Not Rs1.EOF Then
                        Rs1.Delete(AffectEnum.adAffectCurrent)
                        Rs1.Update()
                    End If
                    Rs1.Requery()
                    If Rs1.EOF Or Rs1.BOF Then
                        MsgBox("已經沒有資料了")
                        CloseRsConn()
                        Me.Close()
                        EXPALL.Show()
                    Else
                        FctyListItemShow()
                    End If
                End If
            End If
        End If

        If Para = "FCTY" Then
            If (Para2 = "AM" Or Para2 = "AD") Then
                ' A save needs both Text10 and Text11 filled in. Otherwise an add falls back to
                ' FctyNbrAdd and an amend just redisplays the item.
                If Trim(Text10.Text) <> "" And Trim(Text11.Text) <> "" Then
                    FctySaveItem()
                Else
                    If Para2 = "AD" Then
                        FctyNbrAdd()
                    Else
                        FctyItemShow()
                    End If
                End If
            End If
            If Para2 = "CK" Then FctyItemShow()
            If Para2 = "DL" Then
                ' The Requery and redisplay below run even when the user answers No.
                MsgResponse = MsgBox("你確定要刪除這筆資料 ? Yes(刪除), No(不要刪除)", MsgBoxStyle.YesNo)
                If MsgResponse = vbYes Then
                    Rs1.Seek(TxtNbr0.Text, SeekEnum.adSeekFirstEQ)
                    If Not Rs1.EOF Then
                        Rs1.Delete(AffectEnum.adAffectCurrent)
                        Rs1.Update()
                    End If
                End If

                Rs1.Requery()
                If Rs1.EOF Or Rs1.BOF Then
                    MsgBox("已經沒有資料了")
                    CloseRsConn()
                    Me.Close()
                    EXPALL.Show()
                Else
                    FctyItemShow()
                End If
            End If
        End If
        If Para = "ALL" Then
            If Para2 = "AM" Or Para2 = "AD" Then AllDataItemSave()
            If Para2 = "CK" Then AllDataItemShow()
            If Para2 = "DL" Then
                MsgResponse = MsgBox("你確定要刪除這筆資料 ? Yes(刪除), No(不要刪除)", MsgBoxStyle.YesNo)
                If MsgResponse = vbYes Then
                    RsAuto.Seek(TxtNbr0.Text, SeekEnum.adSeekFirstEQ)
                    If Not RsAuto.EOF Then
                        RsAuto.Delete(AffectEnum.adAffectCurrent)
                        RsAuto.Update()
                    End If
                    ' Once the row is deleted, the cursor steps back if it still sits inside the
                    ' recordset.
                    If Not RsAuto.EOF And Not RsAuto.BOF Then RsAuto.MovePrevious()
                End If

                RsAuto.Requery()
                If RsAuto.EOF Or RsAuto.BOF Then
                    MsgBox("已經沒有資料了")
                    CloseRsConn()
                    Me.Close()
                    EXPALL.Show()
                Else
                    ' RsAuto.Index is used as a field name here, so the index name must match a
                    ' field in the recordset.
                    PageBeginItem = RsAuto.Fields(RsAuto.Index).Value
                    AllDataItemShow()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Swaps part of the main fields for the seven dimension inputs and prefills them from the
    ''' record whose NBR equals Text10.
    ''' </summary>
    Private Sub Cmd119_Click(sender As Object, e As EventArgs) Handles Cmd119.Click
        ' f from 25 to 42 hides Label125 to Label142, Text125 to Text142 and Text168 to Text185,
        ' clearing room for the panel.
        For f = 25 To 42
            Controls("Label1" & f).Visible = False
            Controls("Text1" & f).Visible = False
            Controls("Text1" & f + 43).Visible = False
        Next
        Cmd119.Visible = False
        ' Label20 to Label26 and Text70 to Text76 are stacked 300 scaled units apart from
        ' Label126's top. For example, i = 3 lands at Label126.Top + ScrRate * 900, with each box
        ' 2500 units to the right of its label.
        For i = 0 To 6
            Controls("Label2" & i).Visible = True
            Controls("Label2" & i).ForeColor = Color.Blue
            Controls("Label2" & i).Top = Label126.Top + ScrRate * i * 300
            Controls("Label2" & i).Left = Me.Left + ScrRate2 * 5000
            Controls("Label2" & i).Width = ScrRate2 * 2500
            Controls("Label2" & i).Height = ScrRate * 300
            Controls("Text7" & i).Visible = True
            Controls("Text7" & i).Top = Label126.Top + ScrRate * i * 300
            Controls("Text7" & i).Left = Controls("Label2" & i).Left + ScrRate2 * 2500
            Controls("Text7" & i).Height = ScrRate * 300
            Controls("Text7" & i).Width = ScrRate2 * 1000
            Controls("Text7" & i).Text = ""
        Next

        ' The recordset is refreshed and switched to the NBR index before the Seek so the lookup
        ' is by number.
        Rs1.Requery()
        Rs1.Index = "NBR"
        Rs1.Seek(Text10.Text, SeekEnum.adSeekFirstEQ)
        If Not Rs1.EOF Then
            Text70.Text = Rs1.Fields("LENGTH").Value
            Text71.Text = Rs1.Fields("WIDTH").Value
            Text72.Text = Rs1.Fields("HEIGHT").Value
            ' A blank CMINCH defaults the unit to "1", meaning centimetres.
            If Trim(Rs1.Fields("CMINCH").Value) <> "" Then
                Text73.Text = Rs1.Fields("CMINCH").Value
            Else
                Text73.Text = "1"
            End If
            ' A non-zero QNTY means a per-box figure, so the box quantity is taken from Text119.
            If Rs1.Fields("QNTY").Value <> 0 Then
                Text74.Text = "1"
                Text75.Text = Text119.Text
            Else
                Text74.Text = "" : Text75.Text = ""
            End If
            ' Text135 keeps the last chosen conversion and defaults to "1", meaning CFT.
            If Trim(Text135.Text) <> "" Then
                Text76.Text = Text135.Text
            Else
                Text76.Text = "1"
            End If
        Else
            ' With no matching record, all seven inputs start blank.
            Text70.Text = "" : Text71.Text = "" : Text72.Text = "" : Text73.Text = "" : Text74.Text = "" : Text75.Text = "" : Text76.Text = ""
        End If

        Label20.Text = "請輸入長度"
        Label21.Text = "請輸入寬度"
        Label22.Text = "請輸入高度"
        Label23.Text = "長寬高是 1. CM  2. INCH"
        Label24.Text = "是 1. 一箱的 2. 1 PC 的"
        Label25.Text = "一箱的請輸入一箱數量"
        Label26.Text = "換算成 1. CFT 2. CBM "
        ' Dimensions allow 8 characters, quantity 5, and the single-digit choices 1.
        Text70.MaxLength = 8
        Text71.MaxLength = 8
        Text72.MaxLength = 8
        Text73.MaxLength = 1
        Text74.MaxLength = 1
        Text75.MaxLength = 5
        Text76.MaxLength = 1

        Cmd118.Visible = True
        ' The save button goes 400 scaled units below Label26.
        Cmd118.Top = Label26.Top + ScrRate * 400
        Cmd118.Left = Label26.Left
        Cmd118.Height = ScrRate * 400
        Cmd118.Width = ScrRate2 * 3500
        Cmd118.Text = "輸入完成後請點此按鈕存檔"
    End Sub

    ''' <summary>
    ''' Checks the panel inputs, computes total and per-piece volume into Text120 and Text123, and
    ''' hides the panel again.
    ''' </summary>
    Private Sub Cmd118_Click(sender As Object, e As EventArgs) Handles Cmd118.Click
        ' If any dimension is not numeric, nothing is computed and the main fields are restored
        ' the same way as after a successful calculation.
        If IsNumeric(Text70.Text) = False Or IsNumeric(Text71.Text) = False Or IsNumeric(Text72.Text) = False Then
            MsgBox("長度或寬度或高度沒填, 請填上後再來做 !!!") : Cmd118.Visible = False
            For i = 0 To 6 : Controls("Label2" & i).Visible = False : Controls("Text7" & i).Visible = False : Next i
            For f = 25 To 42
                Controls("Label1" & f).Visible = True : Controls("Text1" & f).Visible = True : Controls("Text1" & f + 43).Visible = True
            Next f : Cmd119.Visible = True
            Text10.Focus()
        Else
            ' Blank choices default to centimetres, quantity 1 and CFT.
            If Trim(Text73.Text) = "" Then Text73.Text = "1"
            If Trim(Text75.Text) = "" Then Text75.Text = "1"
            ' Forcing a non-numeric or zero quantity to 1 keeps the divisions below from dividing
            ' by zero.
            If IsNumeric(Text75.Text) = False OrElse CDbl(Text75.Text) = 0 Then Text75.Text = "1"
            If Trim(Text76.Text) = "" Then Text76.Text = "1"

            ' The text values are converted implicitly; for example, 50, 40 and 30 give 60000.
            LWH = Text70.Text * Text71.Text * Text72.Text

            ' These values are stored back so the next Cmd119 prefills quantity and conversion
            ' from them.
            Text119.Text = Text75.Text
            Text135.Text = Text76.Text

            ' There are four paths. Centimetres go through CmtoCbm, and then CbmToCftRate when CFT
            ' is wanted. Inches go through CInToCft, and then CftToCbmRate when CBM is wanted. CFT
            ' results keep two decimals and CBM results keep four.
            If Text73.Text = "1" Then       '尺寸為 cm
                If Text76.Text = "1" Then
                    Text120.Text = Format(LWH * CmtoCbm * CbmToCftRate, "###0.##")
                    ' The per-piece value divides the already rounded total text; for example,
                    ' "2.12" with quantity 4 gives "0.53".
                    Text123.Text = Format(Text120.Text / Text75.Text, "#0.####")
                Else
                    Text120.Text = Format(LWH * CmtoCbm, "#0.####")
                    Text123.Text = Format(Text120.Text / Text75.Text, "#0.####")
                End If
            Else                            '尺寸為 Inch
                If Text76.Text = "1" Then
                    Text120.Text = Format(LWH * CInToCft, "###0.##")
                    Text123.Text = Format(Text120.Text / Text75.Text, "#0.####")
                Else
                    Text120.Text = Format(LWH * CInToCft * CftToCbmRate, "#0.####")
                    Text123.Text = Format(Text120.Text / Text75.Text, "#0.####")
                End If
            End If

            Cmd118.Visible = False
            For i = 0 To 6 : Controls("Label2" & i).Visible = False : Controls("Text7" & i).Visible = False : Next i
            For f = 25 To 42
                Controls("Label1" & f).Visible = True : Controls("Text1" & f).Visible = True : Controls("Text1" & f + 43).Visible = True
            Next f : Cmd119.Visible = True
        End If
        ' Focus returns to Text10 on both paths.
        Text10.Focus()
    End Sub

    ''' <summary>
    ''' Each click handler records the clicked box's position, from 0 to 6, in T1 so arrow-key
    ''' navigation starts from it.
    ''' </summary>
    Private Sub Text70_Click(sender As Object, e As EventArgs) Handles Text70.Click
        T1 = 0
    End Sub

    Private Sub Text71_Click(sender As Object, e As EventArgs) Handles Text71.Click
        T1 = 1
    End Sub

    Private Sub Text72_Click(sender As Object, e As EventArgs) Handles Text72.Click
        T1 = 2
    End Sub

    Private Sub Text73_Click(sender As Object, e As EventArgs) Handles Text73.Click
        T1 = 3
    End Sub

    Private Sub Text74_Click(sender As Object, e As EventArgs) Handles Text74.Click
        T1 = 4
    End Sub

    Private Sub Text75_Click(sender As Object, e As EventArgs) Handles Text75.Click
        T1 = 5
    End Sub

    Private Sub Text76_Click(sender As Object, e As EventArgs) Handles Text76.Click
        T1 = 6
    End Sub


    ''' <summary>
    ''' Key 38 (Up) moves to the previous box, and from Text70 leaves to Text10. Key 40 (Down) moves
    ''' to the next box and stops at Text76. Key 13 (Enter) also moves forward but wraps from Text76
    ''' to Text70. For example, T1 = 2 with Down focuses Text73 and sets T1 to 3.
    ''' </summary>
    Private Sub Text70_KeyDown(sender As Object, e As KeyEventArgs) Handles Text70.KeyDown, Text71.KeyDown, Text72.KeyDown, Text74.KeyDown, Text75.KeyDown, Text76.KeyDown, Text73.KeyDown
        If e.KeyCode = 38 Then
            If T1 > 0 Then
                Controls("Text7" & T1 - 1).Focus()
                T1 = T1 - 1
            Else
                Text10.Focus()
                T1 = 0
            End If
        End If

        If e.KeyCode = 40 Then
            If T1 < 6 Then
                Controls("Text7" & T1 + 1).Focus()
                T1 = T1 + 1
            Else
                Text76.Focus()
                T1 = 6
            End If
        End If
        If e.KeyCode = 13 Then
            If T1 < 6 Then
                Controls("Text7" & T1 + 1).Focus()
                T1 = T1 + 1
            Else
                If T1 = 6 Then
                    Text70.Focus()
                    T1 = 0
                End If
            End If
        End If

    End Sub


End Class
