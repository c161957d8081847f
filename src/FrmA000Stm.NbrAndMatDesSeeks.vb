' Puts up input prompts and then acts on the record found in the Rs1 recordset. Each prompt
' routine lays out a label and a text box using the ScrRate (vertical) and ScrRate2 (horizontal)
' scale factors, clears the box, sets its length limit and gives it focus, so the user's typing
' goes into that box. MatDesListItemSeek reads TxtNbr(0), seeks Rs1, and branches on Para and
' Para2 to delete, amend, export, flag or redraw records. The routines share Rs1, IndexField,
' Para, Para2, PageBeginItem, BeginShow and ScreenTurns.
Partial Public Class FrmA000Stm
    Inherits Form

    Sub A000NbrSeek()
        LblNbr(1).Visible = True : LblNbr(1).AutoSize = True : LblNbr(1).TextAlign = ContentAlignment.MiddleRight
        LblNbr(1).Top = ScrRate * 300 : LblNbr(1).Left = ScrRate2 * 1000 : LblNbr(1).Height = ScrRate * 300 : LblNbr(1).Width = ScrRate2 * 6500
        ' The prompt wording follows IndexField: OURNBR, OURNB2 (where a CaseType of "MEGA" picks
        ' a different wording), FCTYNBR and PRONBR each have their own text, and any other value
        ' falls through to the last prompt.
        If IndexField = "OURNBR" Then
            LblNbr(1).Text = "請先輸入一個 [本廠編號] 後, 按 ENTER 鍵 !  "
        ElseIf IndexField = "OURNB2" Then
            If CaseType = "MEGA" Then : LblNbr(1).Text = "請先輸入一個 [華岳編號] 後, 按 ENTER 鍵 !  " : Else : LblNbr(1).Text = "請先輸入一個 [它廠編號] 後, 按 ENTER 鍵 !  " : End If
        ElseIf IndexField = "FCTYNBR" Then
            LblNbr(1).Text = "請先輸入一個 [工廠編號] 後, 按 ENTER 鍵 !  "
        ElseIf IndexField = "PRONBR" Then
            LblNbr(1).Text = "請先輸入一個 [生產編號] 後, 按 ENTER 鍵 !  "
        Else
            LblNbr(1).Text = "請先輸入一個 [原廠編號] 後, 按 ENTER 鍵 !  "
        End If
        TxtNbr(1).Visible = True
        TxtNbr(1).Top = ScrRate * 300 : TxtNbr(1).Left = ScrRate2 * 6500 : TxtNbr(1).Height = ScrRate * 300 : TxtNbr(1).Width = ScrRate2 * 2000
        TxtNbr(1).Text = "" : TxtNbr(1).MaxLength = 22 : TxtNbr(1).Focus()
    End Sub
    ''' <summary>
    ''' This uses the same box as A000NbrSeek, but the label starts at the left edge and its text is
    ''' fixed rather than chosen by IndexField.
    ''' </summary>
    Sub MatNbrSeek()
        LblNbr(1).Visible = True : LblNbr(1).AutoSize = True : LblNbr(1).TextAlign = ContentAlignment.MiddleRight
        LblNbr(1).Top = ScrRate * 300 : LblNbr(1).Left = ScrRate2 * 0 : LblNbr(1).Height = ScrRate * 300 : LblNbr(1).Width = ScrRate2 * 6500
        LblNbr(1).Text = "請輸入序號號後, 按 ENTER 鍵 !  "
        TxtNbr(1).Visible = True
        TxtNbr(1).Top = ScrRate * 300 : TxtNbr(1).Left = ScrRate2 * 6500 : TxtNbr(1).Height = ScrRate * 300 : TxtNbr(1).Width = ScrRate2 * 2000
        TxtNbr(1).Text = "" : TxtNbr(1).MaxLength = 22 : TxtNbr(1).Focus()
    End Sub
    ''' <summary>
    ''' Input here goes to TxtNbr(7) with an 8-character limit, not to box 1.
    ''' </summary>
    Sub PartNameRecFind()
        LblNbr(1).Visible = True : LblNbr(1).AutoSize = True : LblNbr(1).TextAlign = ContentAlignment.MiddleRight
        LblNbr(1).Top = ScrRate * 300 : LblNbr(1).Left = ScrRate2 * 0 : LblNbr(1).Height = ScrRate * 300 : LblNbr(1).Width = ScrRate2 * 6500
        LblNbr(1).Text = "請輸入序號號後, 按 ENTER 鍵 !  "
        TxtNbr(7).Visible = True
        TxtNbr(7).Top = ScrRate * 300 : TxtNbr(7).Left = ScrRate2 * 6500 : TxtNbr(7).Height = ScrRate * 300 : TxtNbr(7).Width = ScrRate2 * 2000
        TxtNbr(7).Text = "" : TxtNbr(7).MaxLength = 8 : TxtNbr(7).Focus()
    End Sub
    Sub MatDesListItemSeek()
        If Para = "A000" Then
            ' The recordset is requeried so the seek sees current rows, and the index is switched
            ' to NBR so the seek matches on that key whatever index the list is using.
            Rs1.Requery()
            Rs1.Index = "NBR"
            If Trim(TxtNbr(0).Text) = "" Then
                ' With a blank number this deletes the record whose number is blank, then
                ' requeries and redraws the list from the top.
                Rs1.Seek("")
                If Rs1.EOF Then : MsgBox("NOT FOUND !!") : FormRenew() : Exit Sub : End If
                Rs1.Delete() : Rs1.Update()
                MsgBox("原廠編號空白者一律刪除 !!") : Rs1.Requery() : Rs1.Index = "NBR"
                BeginShow = "Y"
                A000ItemShow()
            Else
                Rs1.Seek(TxtNbr(0).Text)
                If Rs1.EOF Then
                    MsgBox("NOT FOUND !!") : FormRenew()
                Else
                    ' AM, CK and DL all open A000ItemAmd, and afterwards the index goes back to
                    ' IndexField because it was switched to NBR above.
                    If Para2 = "AM" Or Para2 = "CK" Or Para2 = "DL" Then
                        A000ItemAmd()
                        Rs1.Index = IndexField
                    End If
                    If Para2 = "TOEXCEL" Then
                        ' This exports the found item, then redraws the list from the current page
                        ' start.
                        PageBeginItem = PageBeginItem : A000ItemToExcel() : A000ItemShow()
                    End If
                End If
            End If
        End If
        ' Unlike the A000 branch, this branch does no Requery and does not set the index, so Seek
        ' uses whatever index Rs1 already has.
        If Para = "CSDATA" Then
            If Trim(TxtNbr(0).Text) = "" Then
                Rs1.Seek("")
                If Rs1.EOF Then : MsgBox("NOT FOUND !!") : FormRenew() : Exit Sub : End If
                Rs1.Delete() : Rs1.Update() : MsgBox("物料編號空白者一律刪除 !!") : FormRenew()
            Else
                Rs1.Seek(TxtNbr(0).Text)
                If Rs1.EOF Then : MsgBox("NOT FOUND !!") : FormRenew() : Exit Sub : End If
                ' For these modes the method only sets ScreenTurns to "1" and does not open a
                ' screen.
                If Para2 = "AM" Or Para2 = "CK" Or Para2 = "DL" Then ScreenTurns = "1"
                ' PR toggles CHO1. A blank value after Trim becomes "*", and anything else becomes
                ' a space, so repeated presses give "*", " ", "*". The change is saved and the
                ' material list is redrawn.
                If Para2 = "PR" Then : If Trim(Rs1.Fields("CHO1").Value) = "" Then : Rs1.Fields("CHO1").Value = "*" : Else : Rs1.Fields("CHO1").Value = " " : End If : Rs1.Update() : PageBeginItem = PageBeginItem : MatListItemShow() : End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' This only asks for the target code in TxtNbr(2), with an 8-character limit, and does not
    ''' copy anything itself.
    ''' </summary>
    Sub MatDesCopyTo()
        LblNbr(2).Visible = True : LblNbr(2).AutoSize = True : LblNbr(2).TextAlign = ContentAlignment.MiddleRight
        LblNbr(2).Top = ScrRate * 300 : LblNbr(2).Left = ScrRate2 * 0 : LblNbr(2).Height = ScrRate * 300 : LblNbr(2).Width = ScrRate2 * 6500
        LblNbr(2).Text = "要 COPY 到那個品名代碼, 輸入後, 按 ENTER 鍵 !  "
        TxtNbr(2).Visible = True
        TxtNbr(2).Top = ScrRate * 300 : TxtNbr(2).Left = ScrRate2 * 6500 : TxtNbr(2).Height = ScrRate * 300 : TxtNbr(2).Width = ScrRate2 * 2000
        TxtNbr(2).Text = "" : TxtNbr(2).MaxLength = 8 : TxtNbr(2).Focus()
    End Sub
End Class
