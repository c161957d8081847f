' Handles the form's main button and a small editor that turns a length, width and height into a
' cubic volume. Cmd20 chooses its action from the shared Para and Para2 values (Para2 being AM,
' AD, CK or DL) and works on the open Rs1 or RsAuto recordsets; when a delete leaves nothing, it
' closes the form and returns to EXPALL. Cmd119 swaps a block of fields for Label20–Label26 and
' Text70–Text76 and fills them from Rs1, Text119 and Text135. Cmd118 computes the volume into
' Text120 and Text123 and puts the block back. T1 holds the index of the editor box in use, so the
' arrow and Enter keys can move between boxes.
Imports System.Data.OleDb
Imports System.Math
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Core
Imports Microsoft.VisualBasic
Imports ADODB
Partial Public Class CsFaAllAdAm
    Inherits System.Windows.Forms.Form

    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label

    ''' <summary>
    ''' Shared loop counter for the copy loops in Cmd20; although it is a Double, it concatenates as
    ''' a whole number, so "Text4" &amp; 5 gives "Text45".
    ''' </summary>
    Dim Lti As Double
    ''' <summary>
    ''' Each Para block is tested separately, so the result depends on the exact pair of Para and
    ''' Para2. The DL branches Seek Rs1 or RsAuto on its current index, which must therefore already
    ''' be keyed on the value in TxtNbr0.
    ''' </summary>
    Private Sub Cmd20_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd20.Click
        If Para = "CHRMK" Or Para = "ENRMK" Then
            Call ChEnRmkSave()
        End If
        If Para = "CSLIST" Or Para = "CSA000ADD" Then
            If Para2 = "AM" Or Para2 = "AD" Then
                If ScreenTurns = "1" Then
                    ' When ScreenTurns is "1", each Text1n is copied into Text4n before saving,
                    ' for n from 0 to 39; for example, Text15 goes to Text45 and Text125 to
                    ' Text425.
                    For Lti = 0 To 39
                        Me.Controls("Text4" & Lti).Text = Me.Controls("Text1" & Lti).Text
                    Next
                    If Para2 = "AD" Then
                        ' For case type RT, ScreenTurns becomes "2" before the remark routine
                        ' runs. While it stays "2", a later click skips the copy and goes straight
                        ' to CsListSaveItem.
                        If CaseType = "RT" Then
                            ScreenTurns = "2"
                            Call OdrRmkAdd()
                        Else
                            Call CsListSaveItem()
                        End If
                    End If
                    If Para2 = "AM" Then
                        If CaseType = "RT" Then
                            ScreenTurns = "2"
                            Call OdrRmkItemAmd()
                        Else
                            Call CsListSaveItem()
                        End If
                    End If
                Else
                    Call CsListSaveItem()
                End If
                ' The carried-over CsA000 value on ExpBrarorexA is cleared after every add or
                ' amend in this branch.
                ExpBrarorexA.CsA000 = ""
            End If
            If Para2 = "CK" Then
                Call CsListItemShow()
            End If
            If Para2 = "DL" Then
                ' A000 is refused as a system code, and the current record is shown again instead.
                If Trim(TxtNbr0.Text) = "A000" Then
                    MsgBox("這些是系統要使用的代碼, 不能刪除 !! ")
                    Call CsListItemShow()
                Else
                    ' This branch deletes without asking. Seek looks for the first record equal to
                    ' TxtNbr0; if none matches, EOF is set and nothing is deleted.
                    Rs1.Seek(TxtNbr0.Text, SeekEnum.adSeekFirstEQ)
                    If Rs1.EOF = False Then
                        Rs1.Delete(AffectEnum.adAffectCurrent)
                        Rs1.Update()
                    End If
                    ' Requery reloads the set after the delete. An empty result closes the
                    ' recordsets through CloseRsConn, closes this form and returns to EXPALL;
                    ' otherwise the current record is shown.
                    Rs1.Requery()
                    If Rs1.EOF = True Or Rs1.BOF = True Then
                        MsgBox("已經沒有資料了")
                        Call CloseRsConn()
                        Me.Close()
                        EXPALL.Show()
                    Else
                        Call CsListItemShow()
                    End If
                End If
            End If
        End If
        If Para = "FALIST" Then
            If Para2 = "AD" Then
                If ScreenTurns = "1" Then
                    ' Factory records copy only 30 boxes: Text10–Text19 and Text110–Text129 go
                    ' into the matching Text4 names. In add mode nothing is saved unless
                    ' ScreenTurns is "1".
                    For Lti = 0 To 29
                        Me.Controls("Text4" & Lti).Text = Me.Controls("Text1" & Lti).Text
                    Next
                    If Para2 = "AD" Then
                        Call FctyListSaveItem()
                    End If
                End If
            End If
            If Para2 = "AM" Then
                If ScreenTurns = "1" Then
                    For Lti = 0 To 29
                        Me.Controls("Text4" & Lti).Text = Me.Controls("Text1" & Lti).Text
                    Next
                    Call FctyListSaveItem()
                Else
                    Call FctyListSaveItem()
                End If
                ' Both carried-over codes are cleared after an amend, whichever ScreenTurns branch
                ' ran.
                ExpBrarorexA.FaA000 = ""
                ExpBrarorexA.CsA000 = ""
            End If
            If Para2 = "CK" Then
                Call FctyListItemShow()
            End If
            If Para2 = "DL" Then
                ' These five codes are reserved and cannot be deleted here.
                If Trim(TxtNbr0.Text) = "GENERAL" Or Trim(TxtNbr0.Text) = "A000" Or Trim(TxtNbr0.Text) = "A0000" Or _
                    Trim(TxtNbr0.Text) = "ENGRMK" Or Trim(TxtNbr0.Text) = "HOUSE" Then
                    MsgBox("這些是系統要使用的代碼, 不能刪除 !! ")
                    Call FctyListItemShow()
                Else
                    Rs1.Seek(TxtNbr0.Text, SeekEnum.adSeekFirstEQ)
                    If Rs1.EOF = False Then
                        Rs1.Delete(AffectEnum.adAffectCurrent)
                        Rs1.Update()
                    End If
                    Rs1.Requery()
                    If Rs1.EOF = True Or Rs1.BOF = True Then
                        MsgBox("已經沒有資料了")
                        Call CloseRsConn()
                        Me.Close()
                        EXPALL.Show()
                    Else
                        Call FctyListItemShow()
                    End If
                End If
            End If
        End If
        If Para = "FCTY" Then
            If Para2 = "AM" Or Para2 = "AD" Then
                ' Saving needs both Text10 and Text11 filled. With either one blank, add mode
                ' starts a new number through FctyNbrAdd and amend mode shows the record again.
                If Trim(Text10.Text) <> "" And Trim(Text11.Text) <> "" Then
                    Call FctySaveItem()
                Else
                    If Para2 = "AD" Then
                        Call FctyNbrAdd()
                    Else
                        Call FctyItemShow()
                    End If
                End If
            End If
            If Para2 = "CK" Then
                Call FctyItemShow()
            End If
            If Para2 = "DL" Then
                ' Only the FCTY and ALL branches ask Yes/No. The requery and redisplay after it
                ' run whichever answer is given.
                MsgResponse = MsgBox("你確定要刪除這筆資料 ? Yes(刪除), No(不要刪除)", MsgBoxStyle.YesNo)
                If MsgResponse = MsgBoxResult.Yes Then
                    Rs1.Seek(TxtNbr0.Text, SeekEnum.adSeekFirstEQ)
                    If Rs1.EOF = False Then
                        Rs1.Delete(AffectEnum.adAffectCurrent)
                        Rs1.Update()
                    End If
                End If
                Rs1.Requery()
                If Rs1.EOF = True Or Rs1.BOF = True Then
                    MsgBox("已經沒有資料了")
                    Call CloseRsConn()
                    Me.Close()
                    EXPALL.Show()
                Else
                    Call FctyItemShow()
                End If
            End If
        End If
        If Para = "ALL" Then
            If Para2 = "AM" Or Para2 = "AD" Then
                Call AllDataItemSave()
            End If
            If Para2 = "CK" Then
                Call AllDataItemShow()
            End If
            If Para2 = "DL" Then
                MsgResponse = MsgBox("你確定要刪除這筆資料 ? Yes(刪除), No(不要刪除)", MsgBoxStyle.YesNo)
                If MsgResponse = MsgBoxResult.Yes Then
                    RsAuto.Seek(TxtNbr0.Text, SeekEnum.adSeekFirstEQ)
                    If RsAuto.EOF = False Then
                        RsAuto.Delete(AffectEnum.adAffectCurrent)
                        RsAuto.Update()
                    End If
                    If RsAuto.EOF = False And RsAuto.BOF = False Then
                        RsAuto.MovePrevious()
                    End If
                End If
                RsAuto.Requery()
                If RsAuto.EOF = True Or RsAuto.BOF = True Then
                    MsgBox("已經沒有資料了")
                    Call CloseRsConn()
                    Me.Close()
                    EXPALL.Show()
                Else
                    ' PageBeginItem takes the value of the field named like RsAuto's current
                    ' index, read from whatever record the requeried RsAuto is positioned on,
                    ' before AllDataItemShow runs.
                    PageBeginItem = RsAuto.Fields(RsAuto.Index).Value
                    Call AllDataItemShow()
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Opens the dimension editor in place of rows 25–42. It hides Label125–Label142,
    ''' Text125–Text142 and their partner boxes Text168–Text185, then lays out Label20–Label26 and
    ''' Text70–Text76 as seven rows.
    ''' </summary>
    Private Sub Cmd119_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd119.Click
        For Li As Integer = 25 To 42
            Me.Controls("Label1" & Li).Visible = False
            Me.Controls("Text1" & Li).Visible = False
            Me.Controls("Text1" & Li + 43).Visible = False
        Next
        Cmd119.Visible = False
        ' This loop declares its own Integer Lti, which hides the form-level Double. Row n sits n
        ' × 300 × ScrRate below Label126, so with ScrRate 1, row 3 is 900 below. Labels start 5000
        ' × ScrRate2 right of the form's Left, and boxes start 2500 × ScrRate2 further right.
        For Lti As Integer = 0 To 6
            Me.Controls("Label2" & Lti).Visible = True
            Me.Controls("Label2" & Lti).ForeColor = Color.Blue
            Me.Controls("Label2" & Lti).Top = Label126.Top + (ScrRate * Lti * 300)
            Me.Controls("Label2" & Lti).Left = Me.Left + (ScrRate2 * 5000)
            Me.Controls("Label2" & Lti).Width = ScrRate2 * 2500
            Me.Controls("Label2" & Lti).Height = ScrRate * 300
            Me.Controls("Text7" & Lti).Visible = True
            Me.Controls("Text7" & Lti).Top = Label126.Top + (ScrRate * Lti * 300)
            Me.Controls("Text7" & Lti).Left = Me.Controls("Label2" & Lti).Left + (ScrRate2 * 2500)
            Me.Controls("Text7" & Lti).Height = ScrRate * 300
            Me.Controls("Text7" & Lti).Width = ScrRate2 * 1000
            Me.Controls("Text7" & Lti).Text = ""
        Next Lti
        ' The product is looked up on the NBR index using the number in Text10. Rs1.Index is
        ' switched here, so any later Seek on Rs1 also uses NBR.
        Rs1.Requery()
        Rs1.Index = "NBR"
        Rs1.Seek(Text10.Text, SeekEnum.adSeekFirstEQ)
        If Rs1.EOF = False Then
            Text70.Text = Rs1.Fields("LENGTH").Value
            Text71.Text = Rs1.Fields("WIDTH").Value
            Text72.Text = Rs1.Fields("HEIGHT").Value
            ' A blank CMINCH is taken as choice 1, centimetres.
            If Trim(Rs1.Fields("CMINCH").Value) <> "" Then
                Text73.Text = Rs1.Fields("CMINCH").Value
            Else
                Text73.Text = "1"
            End If
            ' A nonzero stored QNTY preselects choice 1 in Text74 and brings the quantity already
            ' in Text119 into Text75. Text76 likewise reuses Text135, which Cmd118 writes, and
            ' defaults to 1.
            If Rs1.Fields("QNTY").Value <> 0 Then
                Text74.Text = "1"
                Text75.Text = Text119.Text
            Else
                Text74.Text = ""
                Text75.Text = ""
            End If
            If Trim(Text135.Text) <> "" Then
                Text76.Text = Text135.Text
            Else
                Text76.Text = "1"
            End If
        Else
            ' With no matching product, all seven boxes start blank.
            Text70.Text = ""
            Text71.Text = ""
            Text72.Text = ""
            Text73.Text = ""
            Text74.Text = ""
            Text75.Text = ""
            Text76.Text = ""
        End If
        Label20.Text = "請輸入長度"
        Label21.Text = "請輸入寬度"
        Label22.Text = "請輸入高度"
        Label23.Text = "長寬高是 1. CM  2. INCH"
        Label24.Text = "是 1. 一箱的 2. 1 PC 的"
        Label25.Text = "一箱的請輸入一箱數量"
        Label26.Text = "換算成 1. CFT 2. CBM "
        ' Length limits are 8 characters for each dimension, 1 for each menu choice and 5 for the
        ' quantity.
        Text70.MaxLength = 8
        Text71.MaxLength = 8
        Text72.MaxLength = 8
        Text73.MaxLength = 1
        Text74.MaxLength = 1
        Text75.MaxLength = 5
        Text76.MaxLength = 1

        ' Cmd118 sits 400 × ScrRate below Label26; it both computes the volume and restores the
        ' hidden rows.
        Cmd118.Visible = True
        Cmd118.Top = Label26.Top + (ScrRate * 400)
        Cmd118.Left = Label26.Left
        Cmd118.Height = ScrRate * 400
        Cmd118.Width = ScrRate2 * 3500
        Cmd118.Text = "輸入完成後請點此按鈕存檔"
    End Sub

    ''' <summary>
    ''' Checks the three dimensions and fills defaults. It then writes the total volume to Text120
    ''' and the per-unit share to Text123. It copies the quantity and unit choice back to Text119
    ''' and Text135, so the next Cmd119 run starts from them.
    ''' </summary>
    Private Sub Cmd118_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd118.Click
        ' Any non-numeric dimension restores the normal rows without calculating, which leaves
        ' Text120 and Text123 as they were.
        If IsNumeric(Text70.Text) = False Or IsNumeric(Text71.Text) = False Or IsNumeric(Text72.Text) = False Then
            MsgBox("長度或寬度或高度沒填, 請填上後再來做 !!!")
            Cmd118.Visible = False
            For Lti As Integer = 0 To 6
                Me.Controls("Label2" & Lti).Visible = False
                Me.Controls("Text7" & Lti).Visible = False
            Next Lti
            For Li As Integer = 25 To 42
                Me.Controls("Label1" & Li).Visible = True
                Me.Controls("Text1" & Li).Visible = True
                Me.Controls("Text1" & Li + 43).Visible = True
            Next Li
            Cmd119.Visible = True
            Text10.Focus()
            Exit Sub
        End If
        ' Blank choices default to centimetres, a quantity of 1 and CFT. A quantity that is not
        ' a number, or is zero, is also taken as 1.
        If Trim(Text73.Text) = "" Then Text73.Text = "1"
        If Trim(Text75.Text) = "" Then Text75.Text = "1"
        If IsNumeric(Text75.Text) = False OrElse CDbl(Text75.Text) = 0 Then Text75.Text = "1"
        If Trim(Text76.Text) = "" Then Text76.Text = "1"
        ' LWH is the plain product of the three sizes: 50 × 40 × 30 gives 60000, in cubic
        ' centimetres or cubic inches depending on Text73.
        LWH = CDbl(Text70.Text) * CDbl(Text71.Text) * CDbl(Text72.Text)

        Text119.Text = Text75.Text
        Text135.Text = Text76.Text
        ' Any unit choice other than "1" is treated as inch, and any output choice other than "1"
        ' as CBM. CFT totals are rounded to two decimals and CBM totals to four.
        If Text73.Text = "1" Then   '1. CM 2. INCH
            If Text76.Text = "1" Then   '1. CFT  2. CBM 
                Text120.Text = Format(LWH * CmtoCbm * CbmToCftRate, "###0.##")
                ' Text75 is numeric and nonzero here, as set above.
                ' The per-piece value is worked from the rounded total: a total of 2.40 with
                ' quantity 12 gives 0.2.
                Text123.Text = Format(CDbl(Text120.Text) / Text75.Text, "#0.####")
            Else
                Text120.Text = Format(LWH * CmtoCbm, "#0.####")
                Text123.Text = Format(CDbl(Text120.Text) / Text75.Text, "#0.####")
            End If
        Else
            If Text76.Text = "1" Then
                ' Inch input uses CInToCft directly. The CBM result below is then derived from
                ' that cubic-foot figure through CftToCbmRate.
                Text120.Text = Format(LWH * CInToCft, "###0.##")
                Text123.Text = Format(CDbl(Text120.Text) / Text75.Text, "#0.####")
            Else
                Text120.Text = Format(LWH * CInToCft * CftToCbmRate, "#0.####")
                Text123.Text = Format(CDbl(Text120.Text) / Text75.Text, "#0.####")
            End If
        End If
        ' Restoring the layout here mirrors the early exit above.
        Cmd118.Visible = False
        For Lti As Integer = 0 To 6
            Me.Controls("Label2" & Lti).Visible = False
            Me.Controls("Text7" & Lti).Visible = False
        Next Lti
        For Li As Integer = 25 To 42
            Me.Controls("Label1" & Li).Visible = True
            Me.Controls("Text1" & Li).Visible = True
            Me.Controls("Text1" & Li + 43).Visible = True
        Next Li
        Cmd119.Visible = True
        Text10.Focus()
    End Sub

    ''' <summary>
    ''' Each click records the box's position, 0 to 6, in T1 for the key handler; Text70 is 0 and
    ''' Text76 is 6.
    ''' </summary>
    Private Sub Text70_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text70.Click
        T1 = 0
    End Sub

    Private Sub Text71_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text71.Click
        T1 = 1
    End Sub

    Private Sub Text72_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text72.Click
        T1 = 2
    End Sub

    Private Sub Text73_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text73.Click
        T1 = 3
    End Sub

    Private Sub Text74_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text74.Click
        T1 = 4
    End Sub

    Private Sub Text75_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text75.Click
        T1 = 5
    End Sub

    Private Sub Text76_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text76.Click
        T1 = 6
    End Sub

    ''' <summary>
    ''' Navigation depends on T1, which changes only in the Click handlers and in this handler;
    ''' focus moved any other way leaves T1 as it was.
    ''' </summary>
    Private Sub Text70_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Text76.KeyDown, Text75.KeyDown, Text74.KeyDown, Text73.KeyDown, Text72.KeyDown, Text71.KeyDown, Text70.KeyDown
        ' Up from Text70 leaves the editor for Text10; Up from any other box moves one box back.
        If e.KeyCode = Keys.Up Then
            If T1 > 0 Then
                Me.Controls("Text7" & T1 - 1).Focus()
                T1 = T1 - 1
            Else
                Text10.Focus()
                T1 = 0
            End If
            Exit Sub
        End If
        ' Down stops at Text76, while Enter there wraps to Text70. For example, Enter from Text73
        ' (T1 = 3) focuses Text74 and sets T1 to 4.
        If e.KeyCode = Keys.Down Then
            If T1 < 6 Then
                Me.Controls("Text7" & T1 + 1).Focus()
                T1 = T1 + 1
            Else
                Text76.Focus()
                T1 = 6
            End If
            Exit Sub
        End If
        If e.KeyCode = Keys.Enter Then
            If T1 < 6 Then
                Me.Controls("Text7" & T1 + 1).Focus()
                T1 = T1 + 1
            Else
                If T1 = 6 Then
                    Text70.Focus()
                    T1 = 0
                End If
            End If
            Exit Sub
        End If
    End Sub

End Class
