' These routines drive a keyed lookup screen. The four Seek setup routines show a prompt label and
' an entry box, placing them at sizes scaled by ScrRate and ScrRate2. Each one also sets the box's
' length limit and moves focus to it. CsFaListItemSeek then reads the shared mode flags
' QuareTecMdl01.Para and Para2 and the key in TxtNbr0. It seeks that key in Rs1 or RsAuto and, on
' a match, hands the current record to the matching amend or show routine. A miss calls FormReNew,
' except in BIGCLASS mode, which closes the screen. Callers must set Para, Para2 and, for ALL,
' IndexField beforehand, because every branch reads them.
Imports ADODB
Partial Public Class CsFaAllAdAm
    Inherits System.Windows.Forms.Form

#Region "  Sub CsSnmeSeek (單位基本資料輸入) "
    ''' <summary>
    ''' Sets up the entry box for either a unit name or a customer short name. Only the prompt text
    ''' and the length limit differ between the two branches.
    ''' </summary>
    Sub CsSnmeSeek()                          '--單位基本資料輸入
        ' Any Para value other than SETUNIT falls to the customer short-name layout, so a new mode
        ' gets that prompt by default.
        If QuareTecMdl01.Para = "SETUNIT" Then
            'UNIT,CUNIT
            LblNbr1.Visible = True
            LblNbr1.AutoSize = True
            ' Label and box share one row. With ScrRate2 = 1, the label's set width runs from 0 to
            ' 6500 past Me.Left and the box starts at 6500. Because AutoSize is True, the label
            ' may size itself to its text rather than keep that width.
            LblNbr1.Top = QuareTecMdl01.ScrRate * 300
            LblNbr1.Left = Me.Left + QuareTecMdl01.ScrRate2 * 0
            LblNbr1.Height = QuareTecMdl01.ScrRate * 300
            LblNbr1.Width = QuareTecMdl01.ScrRate2 * 6500
            LblNbr1.Text = "請先輸入一個單位名稱後, 按 ENTER 鍵 !  "
            TxtNbr1.Visible = True
            TxtNbr1.Top = QuareTecMdl01.ScrRate * 300
            TxtNbr1.Left = Me.Left + QuareTecMdl01.ScrRate2 * 6500
            TxtNbr1.Height = QuareTecMdl01.ScrRate * 300
            TxtNbr1.Width = QuareTecMdl01.ScrRate2 * 2000
            TxtNbr1.Text = ""
            ' A unit entry is limited to 5 characters, against 14 for a customer short name.
            TxtNbr1.MaxLength = 5
            TxtNbr1.Focus()
        Else
            LblNbr1.Visible = True
            LblNbr1.AutoSize = True
            LblNbr1.Top = QuareTecMdl01.ScrRate * 300
            LblNbr1.Left = Me.Left + QuareTecMdl01.ScrRate2 * 0
            LblNbr1.Height = QuareTecMdl01.ScrRate * 300
            LblNbr1.Width = QuareTecMdl01.ScrRate2 * 6500
            LblNbr1.Text = "請先輸入一個客戶簡名後, 按 ENTER 鍵 !  "
            TxtNbr1.Visible = True
            TxtNbr1.Top = QuareTecMdl01.ScrRate * 300
            TxtNbr1.Left = Me.Left + QuareTecMdl01.ScrRate2 * 6500
            TxtNbr1.Height = QuareTecMdl01.ScrRate * 300
            TxtNbr1.Width = QuareTecMdl01.ScrRate2 * 2000
            TxtNbr1.Text = ""
            TxtNbr1.MaxLength = 14
            TxtNbr1.Focus()
        End If
    End Sub
#End Region

#Region "  Sub FctyNbrSeek (工廠原廠代號輸入,找尋) "
    ''' <summary>
    ''' The prompt wording follows IndexField, which is the same key field that the ALL branch of
    ''' CsFaListItemSeek seeks on.
    ''' </summary>
    Sub FctyNbrSeek()                           '--工廠基本資料輸入,找尋
        LblNbr1.Visible = True
        LblNbr1.AutoSize = True
        LblNbr1.Top = QuareTecMdl01.ScrRate * 300
        ' This label starts at 1000 scaled units, not 0, while the box stays at 6500.
        LblNbr1.Left = Me.Left + QuareTecMdl01.ScrRate2 * 1000

        LblNbr1.Height = QuareTecMdl01.ScrRate * 300
        LblNbr1.Width = QuareTecMdl01.ScrRate2 * 6500
        ' When IndexField is none of OURNBR, FCTYNBR or NBR, no branch sets the text, so the label
        ' keeps whatever text it last showed.
        If QuareTecMdl01.IndexField = "OURNBR" Then
            LblNbr1.Text = "請先輸入一個 [公司編號] 後, 按 ENTER 鍵 !  "
        Else
            If QuareTecMdl01.IndexField = "FCTYNBR" Then
                LblNbr1.Text = "請先輸入一個 [工廠編號] 後, 按 ENTER 鍵 !  "
            Else
                If QuareTecMdl01.IndexField = "NBR" Then
                    LblNbr1.Text = "請先輸入一個 [原廠編號] 後, 按 ENTER 鍵 !  "
                End If
            End If
        End If

        TxtNbr1.Visible = True
        TxtNbr1.Top = QuareTecMdl01.ScrRate * 300
        TxtNbr1.Left = Me.Left + QuareTecMdl01.ScrRate2 * 6500
        TxtNbr1.Height = QuareTecMdl01.ScrRate * 300
        TxtNbr1.Width = QuareTecMdl01.ScrRate2 * 2000
        TxtNbr1.Text = ""
        ' The 22-character limit is shared by all three key fields.
        TxtNbr1.MaxLength = 22
        TxtNbr1.Focus()
    End Sub
#End Region

#Region "  Sub FctyCodeSeek (工廠代號輸入,找尋) "
    Sub FctyCodeSeek()                           '--工廠基本資料代號輸入,找尋
        LblNbr1.Visible = True
        LblNbr1.AutoSize = True
        LblNbr1.Top = QuareTecMdl01.ScrRate * 300
        LblNbr1.Left = Me.Left + QuareTecMdl01.ScrRate2 * 0

        LblNbr1.Height = QuareTecMdl01.ScrRate * 300
        LblNbr1.Width = QuareTecMdl01.ScrRate2 * 6500
        ' The prompt follows Rs1's active index: SNME asks for a short name, and any other index
        ' asks for a code.
        If Rs1.Index = "SNME" Then
            LblNbr1.Text = "請先輸入一個工廠簡名後, 按 ENTER 鍵 !  "
        Else
            LblNbr1.Text = "請先輸入一個工廠代碼後, 按 ENTER 鍵 !  "
        End If
        TxtNbr1.Visible = True
        TxtNbr1.Top = QuareTecMdl01.ScrRate * 300
        TxtNbr1.Left = Me.Left + QuareTecMdl01.ScrRate2 * 6500
        TxtNbr1.Height = QuareTecMdl01.ScrRate * 300
        TxtNbr1.Width = QuareTecMdl01.ScrRate2 * 2000
        TxtNbr1.Text = ""
        ' Input here is capped at 8 characters.
        TxtNbr1.MaxLength = 8
        TxtNbr1.Focus()
    End Sub
#End Region

#Region "  Sub SasoItemSeek (SASO編號輸入,找尋) "
    ''' <summary>
    ''' Same layout as FctyNbrSeek, with a single fixed prompt.
    ''' </summary>
    Sub SasoItemSeek()                          '--SASO 編號輸入,找尋
        LblNbr1.Visible = True
        LblNbr1.AutoSize = True
        LblNbr1.Top = QuareTecMdl01.ScrRate * 300
        LblNbr1.Left = Me.Left + QuareTecMdl01.ScrRate2 * 1000

        LblNbr1.Height = QuareTecMdl01.ScrRate * 300
        LblNbr1.Width = QuareTecMdl01.ScrRate2 * 6500
        LblNbr1.Text = "請先輸入一個 [SASO 編號] 後, 按 ENTER 鍵 !  "
        TxtNbr1.Visible = True
        TxtNbr1.Top = QuareTecMdl01.ScrRate * 300
        TxtNbr1.Left = Me.Left + QuareTecMdl01.ScrRate2 * 6500
        TxtNbr1.Height = QuareTecMdl01.ScrRate * 300
        TxtNbr1.Width = QuareTecMdl01.ScrRate2 * 2000
        TxtNbr1.Text = ""
        TxtNbr1.MaxLength = 22
        TxtNbr1.Focus()

    End Sub
#End Region

#Region "  Sub CsFaListItemSeek (編號輸入後,找尋) "
    ''' <summary>
    ''' Dispatches the typed key by QuareTecMdl01.Para. The blocks are separate Ifs, not ElseIf, so
    ''' each Para value is tested in turn. Seek matches TxtNbr0.Text against the recordset's current
    ''' Index, and EOF afterwards means no match.
    ''' </summary>
    Sub CsFaListItemSeek()
        If QuareTecMdl01.Para = "BIGCLASS" Then
            ' BIGCLASS seeks on whatever index Rs1 already has, since this branch never sets one.
            Rs1.Seek(TxtNbr0.Text, SeekEnum.adSeekFirstEQ)
            If Rs1.EOF Then
                MsgBox("NOT FOUND !!")
                ' A miss here closes the recordset before its connection, then closes this form
                ' and shows EXPALL, instead of resetting the form with FormReNew.
                Rs1.Close()
                Conn1.Close()
                Me.Close()
                EXPALL.Show()
            Else
                Text140.Text = Rs1.Fields("CODE").Value
                ' Para2 is forced to AM before BigClassAdAm runs, so the routine always starts in
                ' amend mode after a match.
                QuareTecMdl01.Para2 = "AM"
                BigClassAdAm()
            End If
        End If
        ' On a match, both columns are copied into the text boxes and Para2 is set to AM before
        ' UnitAmdAdd runs.
        If QuareTecMdl01.Para = "SETUNIT" Then
            Rs1.Seek(TxtNbr0.Text, SeekEnum.adSeekFirstEQ)
            If Rs1.EOF Then
                MsgBox("NOT FOUND !!")
                FormReNew()
            Else
                Text110.Text = Rs1.Fields("UNIT").Value
                Text111.Text = Rs1.Fields("CUNIT").Value
                QuareTecMdl01.Para2 = "AM"
                UnitAmdAdd()
            End If
        End If
        If QuareTecMdl01.Para = "CSLIST" Then
            Rs1.Seek(TxtNbr0.Text, SeekEnum.adSeekFirstEQ)
            If Rs1.EOF Then
                MsgBox("NOT FOUND !!")
                FormReNew()
            Else
                ' AM, DL and CK all reach CsListItemAmd with ScreenTurns "1". PR and CP match but
                ' do nothing, and any other Para2 value also does nothing.
                If QuareTecMdl01.Para2 = "AM" Or QuareTecMdl01.Para2 = "DL" Then
                    ScreenTurns = "1"
                    CsListItemAmd()
                End If
                If QuareTecMdl01.Para2 = "CK" Then
                    ScreenTurns = "1"
                    CsListItemAmd()
                End If
                If QuareTecMdl01.Para2 = "PR" Then
                End If
                If QuareTecMdl01.Para2 = "CP" Then
                End If
            End If
        End If
        If QuareTecMdl01.Para = "FALIST" Then
            ' A blank entry skips the search and runs a cleanup instead. Only the first record in
            ' CODE order is looked at, and it is deleted only when its CODE is blank.
            If Trim(TxtNbr0.Text) = "" Then
                ' Requery refreshes the data before the index is set and the first row is checked.
                Rs1.Requery()
                Rs1.Index = "CODE"
                Rs1.MoveFirst()
                If Trim(Rs1.Fields("CODE").Value) = "" Then
                    Rs1.Delete(AffectEnum.adAffectCurrent)
                    Rs1.Update()
                End If
                ' BeginShow is set to "Y" on every blank-entry path, right before the list routine
                ' runs.
                BeginShow = "Y"
                FctyListItemShow()
            Else
                Rs1.Seek(TxtNbr0.Text, SeekEnum.adSeekFirstEQ)
                If Rs1.EOF Then
                    MsgBox("NOT FOUND !!")
                    FormReNew()
                Else
                    ' Same Para2 routing as CSLIST, sending matches to FctyListItemAmd.
                    If QuareTecMdl01.Para2 = "AM" Or QuareTecMdl01.Para2 = "DL" Then
                        ScreenTurns = "1"
                        FctyListItemAmd()
                    End If
                    If QuareTecMdl01.Para2 = "CK" Then
                        ScreenTurns = "1"
                        FctyListItemAmd()
                    End If
                    If QuareTecMdl01.Para2 = "PR" Then
                    End If
                    If QuareTecMdl01.Para2 = "CP" Then
                    End If
                End If
            End If
        End If
        ' ALL works on RsAuto, not Rs1. Requery and the NBR index run before the blank test, so
        ' both paths start from fresh data.
        If QuareTecMdl01.Para = "ALL" Then
            RsAuto.Requery()
            RsAuto.Index = "NBR"
            If Trim(TxtNbr0.Text) = "" Then
                RsAuto.MoveFirst()
                ' The row is deleted when either field trims to empty. For example, NBR "A1" with
                ' OURNBR "  " is deleted.
                If Trim(RsAuto.Fields("NBR").Value) = "" Or Trim(RsAuto.Fields("OURNBR").Value) = "" Then
                    RsAuto.Delete(AffectEnum.adAffectCurrent)
                    RsAuto.Update()
                    MsgBox("原廠編號空白者一律刪除 !!")
                End If
                ' After a possible delete, the data is re-read and put back in NBR order before
                ' AllDataItemShow lists it.
                RsAuto.Requery()
                RsAuto.Index = "NBR"
                BeginShow = "Y"
                AllDataItemShow()
            Else
                ' The search key field comes from IndexField, so one typed value can match OURNBR,
                ' FCTYNBR or NBR.
                RsAuto.Index = QuareTecMdl01.IndexField
                RsAuto.Seek(TxtNbr0.Text, SeekEnum.adSeekFirstEQ)
                If RsAuto.EOF Then
                    MsgBox("NOT FOUND !!")
                    FormReNew()
                Else
                    If QuareTecMdl01.Para2 = "AM" Or QuareTecMdl01.Para2 = "CK" Or QuareTecMdl01.Para2 = "DL" Then
                        AllDataItemAmd()
                        ' The index is reset to IndexField after the amend, so the next seek uses
                        ' the same key field.
                        RsAuto.Index = QuareTecMdl01.IndexField
                    End If
                End If
            End If
        End If
        ' FCTY repeats the ALL cleanup on Rs1, but searches only on NBR.
        If QuareTecMdl01.Para = "FCTY" Then
            Rs1.Requery()
            Rs1.Index = "NBR"
            If Trim(TxtNbr0.Text) = "" Then
                Rs1.MoveFirst()
                If Trim(Rs1.Fields("NBR").Value) = "" Or Trim(Rs1.Fields("OURNBR").Value) = "" Then
                    Rs1.Delete(AffectEnum.adAffectCurrent)
                    Rs1.Update()
                    MsgBox("原廠編號空白者一律刪除 !!")
                End If
                Rs1.Requery()
                Rs1.Index = "NBR"
                BeginShow = "Y"
                FctyItemShow()
            Else
                ' The seek uses the NBR index set at the top of this branch, not IndexField.
                Rs1.Seek(TxtNbr0.Text, SeekEnum.adSeekFirstEQ)
                If Rs1.EOF Then
                    MsgBox("NOT FOUND !!")
                    FormReNew()
                Else
                    If QuareTecMdl01.Para2 = "AM" Or QuareTecMdl01.Para2 = "CK" Or QuareTecMdl01.Para2 = "DL" Then
                        FctyItemAmd()
                        ' NBR order is restored after FctyItemAmd returns.
                        Rs1.Index = "NBR"
                    End If
                End If
            End If
        End If
        If QuareTecMdl01.Para = "SASO" Then
            Rs1.Requery()
            Rs1.Index = "SASONBR"
            ' As in ALL and FCTY, the first record in SASONBR order is deleted only when its
            ' SASONBR is blank.
            If Trim(TxtNbr0.Text) = "" Then
                Rs1.MoveFirst()
                If Trim(Rs1.Fields("SASONBR").Value) = "" Then
                    Rs1.Delete(AffectEnum.adAffectCurrent)
                    Rs1.Update()
                    MsgBox("SASO編號空白者一律刪除 !!")
                End If
                Rs1.Requery()
                Rs1.Index = "SASONBR"
                BeginShow = "Y"
                SasoItemShow()
            Else
                ' The typed value is matched against SASONBR.
                Rs1.Seek(TxtNbr0.Text, SeekEnum.adSeekFirstEQ)
                If Rs1.EOF Then
                    MsgBox("NOT FOUND !!")
                    FormReNew()
                Else
                    If QuareTecMdl01.Para2 = "AM" Or QuareTecMdl01.Para2 = "CK" Or QuareTecMdl01.Para2 = "DL" Then
                        SasoItemAmd()
                        ' SASONBR order is restored after SasoItemAmd returns.
                        Rs1.Index = "SASONBR"
                    End If
                End If
            End If
        End If
        ' NTUCSRMK seeks on Rs1's current index, with no Requery first.
        If QuareTecMdl01.Para = "NTUCSRMK" Then
            Rs1.Seek(TxtNbr0.Text, SeekEnum.adSeekFirstEQ)
            If Rs1.EOF Then
                MsgBox("NOT FOUND !!")
                FormReNew()
            Else
                ' Only AM acts on a match, and it uses ScreenTurns "2" where CSLIST and FALIST use
                ' "1". PR, CP and other values do nothing.
                If QuareTecMdl01.Para2 = "AM" Then
                    ScreenTurns = "2"
                    NtuCsRmkAmd()
                End If
                If QuareTecMdl01.Para2 = "PR" Then
                End If
                If QuareTecMdl01.Para2 = "CP" Then
                End If
            End If
        End If
    End Sub
#End Region

End Class
