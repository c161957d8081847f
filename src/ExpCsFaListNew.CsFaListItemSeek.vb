' Lays out the search prompt for a lookup and runs the lookup itself. Each method ending in
' "Seek", other than CsFaListItemSeek, places LblNbr1 and TxtNbr1 in one row at height ScrRate *
' 300, clears and focuses the box, and sets its MaxLength to the key being asked for.
' CsFaListItemSeek reads the key from TxtNbr0 and uses Para to choose the recordset and block. On
' a hit, Para2 chooses the edit or show routine it hands off to. State is shared through form
' fields (Para, Para2, IndexField, ScreenTurns, BeginShow, Rs1, RsAuto), so these must be set
' before the call.
Partial Public Class ExpCsFaListNew
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The label text depends on IndexField, with three recognised values. Any other value leaves
    ''' the label showing whatever text it already had.
    ''' </summary>
    Public Sub FctyNbrSeek()
        LblNbr1.Visible = True
        LblNbr1.AutoSize = True
        LblNbr1.Top = ScrRate * 300
        LblNbr1.Left = Me.Left + ScrRate2 * 1000
        LblNbr1.Height = ScrRate * 300
        LblNbr1.Width = ScrRate2 * 6500
        If IndexField = "OURNBR" Then
            LblNbr1.Text = "請先輸入一個 [公司編號] 後, 按 ENTER 鍵 !  "
        Else

            If IndexField = "FCTYNBR" Then
                LblNbr1.Text = "請先輸入一個 [工廠編號] 後, 按 ENTER 鍵 !  "
            Else
                If IndexField = "NBR" Then
                    LblNbr1.Text = "請先輸入一個 [原廠編號] 後, 按 ENTER 鍵 !  "
                End If
            End If
        End If
        ' The box always sits at ScrRate2 * 6500 from the form's left edge. With ScrRate2 = 1 it
        ' is 2000 wide, so it spans 6500 to 8500.
        TxtNbr1.Visible = True
        TxtNbr1.Top = ScrRate * 300
        TxtNbr1.Left = Me.Left + ScrRate2 * 6500
        TxtNbr1.Height = ScrRate * 300
        TxtNbr1.Width = ScrRate2 * 2000
        TxtNbr1.Text = ""
        ' Keys typed here are capped at 22 characters, the same cap SasoItemSeek uses.
        TxtNbr1.MaxLength = 22
        TxtNbr1.Focus()
    End Sub

    ''' <summary>
    ''' Both branches use the same layout and differ only in prompt and cap. A unit name (Para
    ''' "SETUNIT") allows 5 characters, and a customer short name allows 14.
    ''' </summary>
    Public Sub CsSnmeSeek()
        If Para = "SETUNIT" Then
            LblNbr1.Visible = True
            LblNbr1.AutoSize = True
            LblNbr1.Top = ScrRate * 300
            LblNbr1.Left = Me.Left + ScrRate2 * 0
            LblNbr1.Height = ScrRate * 300
            LblNbr1.Width = ScrRate2 * 6500
            LblNbr1.Text = "請先輸入一個單位名稱後, 按 ENTER 鍵 !  "
            TxtNbr1.Visible = True
            TxtNbr1.Top = ScrRate * 300
            TxtNbr1.Left = Me.Left + ScrRate2 * 6500
            TxtNbr1.Height = ScrRate * 300
            TxtNbr1.Width = ScrRate2 * 2000
            TxtNbr1.Text = ""
            TxtNbr1.MaxLength = 5
            TxtNbr1.Focus()
        Else
            LblNbr1.Visible = True
            LblNbr1.AutoSize = True
            LblNbr1.Top = ScrRate * 300
            LblNbr1.Left = Me.Left + ScrRate2 * 0
            LblNbr1.Height = ScrRate * 300
            LblNbr1.Width = ScrRate2 * 6500
            LblNbr1.Text = "請先輸入一個客戶簡名後, 按 ENTER 鍵 !  "
            TxtNbr1.Visible = True
            TxtNbr1.Top = ScrRate * 300
            TxtNbr1.Left = Me.Left + ScrRate2 * 6500
            TxtNbr1.Height = ScrRate * 300
            TxtNbr1.Width = ScrRate2 * 2000
            TxtNbr1.Text = ""
            TxtNbr1.MaxLength = 14
            TxtNbr1.Focus()
        End If
    End Sub
    ''' <summary>
    ''' The prompt follows Rs1's current index: "SNME" asks for a factory short name, and any other
    ''' index asks for a factory code. Both allow 8 characters.
    ''' </summary>
    Public Sub FctyCodeSeek()
        LblNbr1.Visible = True
        LblNbr1.AutoSize = True
        LblNbr1.Top = ScrRate * 300
        LblNbr1.Left = Me.Left + ScrRate2 * 0
        LblNbr1.Height = ScrRate * 300
        LblNbr1.Width = ScrRate2 * 6500
        If Rs1.Index = "SNME" Then
            LblNbr1.Text = "請先輸入一個工廠簡名後, 按 ENTER 鍵 !  "
        Else
            LblNbr1.Text = "請先輸入一個工廠代碼後, 按 ENTER 鍵 !  "
        End If
        TxtNbr1.Visible = True
        TxtNbr1.Top = ScrRate * 300
        TxtNbr1.Left = Me.Left + ScrRate2 * 6500
        TxtNbr1.Height = ScrRate * 300
        TxtNbr1.Width = ScrRate2 * 2000
        TxtNbr1.Text = ""
        TxtNbr1.MaxLength = 8
        TxtNbr1.Focus()
    End Sub
    Public Sub SasoItemSeek()
        LblNbr1.Visible = True
        LblNbr1.AutoSize = True
        LblNbr1.Top = ScrRate * 300
        LblNbr1.Left = Me.Left + ScrRate2 * 1000
        LblNbr1.Height = ScrRate * 300
        LblNbr1.Width = ScrRate2 * 6500
        LblNbr1.Text = "請先輸入一個 [SASO 編號] 後, 按 ENTER 鍵 !  "
        TxtNbr1.Visible = True
        TxtNbr1.Top = ScrRate * 300
        TxtNbr1.Left = Me.Left + ScrRate2 * 6500
        TxtNbr1.Height = ScrRate * 300
        TxtNbr1.Width = ScrRate2 * 2000
        TxtNbr1.Text = ""
        TxtNbr1.MaxLength = 22
        TxtNbr1.Focus()
    End Sub
    ''' <summary>
    ''' Each Para value is tested in its own If, not ElseIf. A routine called from one block that
    ''' changed Para could therefore let a later block run in the same call.
    ''' </summary>
    Public Sub CsFaListItemSeek()
        If Para = "BIGCLASS" Then
            ' Seek matches TxtNbr0.Text against whatever index Rs1 already has. EOF right after it
            ' means no match.
            Rs1.Seek(TxtNbr0.Text)
            If Rs1.EOF = True Then
                MsgBox("NOT FOUND !!")
                ' Unlike every other miss, which calls FormReNew, a miss here closes the
                ' recordset, the connection and this form, then shows EXPALL.
                Rs1.Close()
                Conn1.Close()
                Me.Close()
                EXPALL.Show()
            Else
                ' Para2 is forced to "AM" so BigClassAdAm runs in amend mode on the found CODE.
                Text140.Text = Rs1.Fields("CODE").Value
                Para2 = "AM"
                BigClassAdAm()
            End If
        End If
        If Para = "SETUNIT" Then
            Rs1.Seek(TxtNbr0.Text)
            If Rs1.EOF = True Then
                MsgBox("NOT FOUND !!")
                FormReNew()
            Else
                ' Both the unit and its CUNIT are copied out before UnitAmdAdd is called in amend
                ' mode.
                Text110.Text = Rs1.Fields("UNIT").Value
                Text111.Text = Rs1.Fields("CUNIT").Value
                Para2 = "AM"
                UnitAmdAdd()
            End If
        End If
        If Para = "CSLIST" Then
            Rs1.Seek(TxtNbr0.Text)
            If Rs1.EOF = True Then
                MsgBox("NOT FOUND !!")
                FormReNew()
            Else
                ' "AM", "DL" and "CK" all take the same path with ScreenTurns "1". "PR" and "CP"
                ' do nothing.
                If (Para2 = "AM" Or Para2 = "DL") Then
                    ScreenTurns = "1"
                    CsListItemAmd()
                End If
                If Para2 = "CK" Then
                    ScreenTurns = "1"
                    CsListItemAmd()
                End If
                If Para2 = "PR" Then
                End If
                If Para2 = "CP" Then
                End If
            End If
        End If
        If Para = "FALIST" Then
            ' With an empty key, the first record in CODE order is deleted only when its CODE is
            ' blank. The list is then reshown with BeginShow set to "Y".
            If Trim(TxtNbr0.Text) = "" Then
                ' Requery runs before the index switch so MoveFirst sees current data. Only the
                ' first record is checked, so at most one blank entry is removed per call.
                Rs1.Requery()
                Rs1.Index = "CODE"
                Rs1.MoveFirst()
                If Trim(Rs1.Fields("CODE").Value) = "" Then
                    Rs1.Delete()
                    Rs1.Update()
                End If
                BeginShow = "Y"
                FctyListItemShow()
            Else
                Rs1.Seek(TxtNbr0.Text)
                If Rs1.EOF = True Then
                    MsgBox("NOT FOUND !!")
                    FormReNew()
                Else
                    ' This mirrors CSLIST but calls FctyListItemAmd.
                    If (Para2 = "AM" Or Para2 = "DL") Then
                        ScreenTurns = "1"
                        FctyListItemAmd()
                    End If
                    If Para2 = "CK" Then
                        ScreenTurns = "1"
                        FctyListItemAmd()
                    End If
                    If Para2 = "PR" Then
                    End If
                    If Para2 = "CP" Then
                    End If
                End If
            End If
        End If
        ' RsAuto is requeried and set to the NBR index before either branch. The seek below
        ' therefore always matches on NBR, whatever IndexField says.
        If Para = "ALL" Then
            RsAuto.Requery()
            RsAuto.Index = "NBR"
            If Trim(TxtNbr0.Text) = "" Then
                RsAuto.MoveFirst()
                ' The first record in NBR order is deleted if either NBR or OURNBR is blank. The
                ' message, which says blank entries are always deleted, is shown only when a
                ' deletion happened.
                If Trim(RsAuto.Fields("NBR").Value) = "" Or Trim(RsAuto.Fields("OURNBR").Value) = "" Then
                    RsAuto.Delete()
                    RsAuto.Update()
                    MsgBox("原廠編號空白者一律刪除 !!")
                End If
                ' After the possible delete, the set is requeried and the NBR index is set again,
                ' so AllDataItemShow starts from fresh data.
                RsAuto.Requery()
                RsAuto.Index = "NBR"

                BeginShow = "Y"

                AllDataItemShow()
            Else
                RsAuto.Seek(TxtNbr0.Text)
                If RsAuto.EOF = True Then
                    MsgBox("NOT FOUND !!")
                    FormReNew()
                Else
                    If Para2 = "AM" Or Para2 = "CK" Or Para2 = "DL" Then
                        ' After editing, the index goes back to IndexField rather than NBR. If
                        ' IndexField is "OURNBR", later seeks on RsAuto use OURNBR.
                        AllDataItemAmd()
                        RsAuto.Index = IndexField
                    End If
                End If
            End If
        End If
        ' This is the same flow as "ALL" but on Rs1. After FctyItemAmd the index returns to NBR,
        ' not to IndexField.
        If Para = "FCTY" Then
            Rs1.Requery()
            Rs1.Index = "NBR"
            If Trim(TxtNbr0.Text) = "" Then
                Rs1.MoveFirst()
                If Trim(Rs1.Fields("NBR").Value) = "" Or Trim(Rs1.Fields("OURNBR").Value) = "" Then
                    Rs1.Delete()
                    Rs1.Update()
                    MsgBox("原廠編號空白者一律刪除 !!")
                End If
                Rs1.Requery()
                Rs1.Index = "NBR"

                BeginShow = "Y"

                FctyItemShow()
            Else
                Rs1.Seek(TxtNbr0.Text)
                If Rs1.EOF = True Then
                    MsgBox("NOT FOUND !!")
                    FormReNew()
                Else
                    If Para2 = "AM" Or Para2 = "CK" Or Para2 = "DL" Then
                        FctyItemAmd()
                        Rs1.Index = "NBR"
                    End If
                End If
            End If
        End If
        ' This is the same flow keyed on SASONBR. The index is set to SASONBR before the seek and
        ' again after the requery and after editing.
        If Para = "SASO" Then
            Rs1.Requery()
            Rs1.Index = "SASONBR"

            If Trim(TxtNbr0.Text) = "" Then
                ' With an empty key, the first record in SASONBR order is deleted only when its
                ' SASONBR is blank, and the message is shown only then.
                Rs1.MoveFirst()
                If Trim(Rs1.Fields("SASONBR").Value) = "" Then
                    Rs1.Delete()
                    Rs1.Update()
                    MsgBox("SASO編號空白者一律刪除 !!")
                End If
                Rs1.Requery()
                Rs1.Index = "SASONBR"

                BeginShow = "Y"

                SasoItemShow()

            Else
                Rs1.Seek(TxtNbr0.Text)
                If Rs1.EOF = True Then
                    MsgBox("NOT FOUND !!")
                    FormReNew()
                Else
                    If Para2 = "AM" Or Para2 = "CK" Or Para2 = "DL" Then
                        ' Restoring SASONBR here keeps the next seek on SASO numbers even if
                        ' SasoItemAmd changed the index.
                        SasoItemAmd()
                        Rs1.Index = "SASONBR"
                    End If
                End If
            End If
        End If
        ' Only "AM" acts here, and it uses ScreenTurns "2" where the list branches use "1". "PR"
        ' and "CP" are accepted but do nothing.
        If Para = "NTUCSRMK" Then
            Rs1.Seek(TxtNbr0.Text)
            If Rs1.EOF = True Then
                MsgBox("NOT FOUND !!")
                FormReNew()
            Else
                If Para2 = "AM" Then
                    ScreenTurns = "2"
                    NtuCsRmkAmd()
                End If
                If Para2 = "PR" Then
                End If
                If Para2 = "CP" Then
                End If
            End If
        End If

    End Sub

End Class
