' Maintains the parts rows of a bill of materials held in the form-level recordsets Rs5 (parts)
' and Rs4 (material master), keyed by material number and item number PNO. Rs4ToRs5 refreshes the
' ten name columns of every Rs5 row from Rs4. BomPartsItemSeek finds the Rs5 row whose number is
' typed in TxtNbr(0), then loads it for amending or deletes it, depending on the mode flags
' TxtR1Show and Para3. A000BomNbrSeek lays out the prompt and input box for a company or
' production number. Rs4ToRs5 leaves Rs5 on the MATNBR index, and BomPartsItemSeek seeks Rs5 on
' whatever index is current.
Option Strict Off
Option Explicit On

Imports ADODB

Partial Public Class FrmExpBom01
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Walks Rs5 in MATNBR order and copies MATNME01 to MATNME10 from the Rs4 row with the same
    ''' material number. Rows with no Rs4 match keep their names. Rs4 is requeried and re-indexed
    ''' for every row, so each seek sees current master data.
    ''' </summary>
    Public Sub Rs4ToRs5()
        Rs5.Requery()
        Rs5.Index = "MATNBR"
        Rs5.MoveFirst()
        Do While Not Rs5.EOF
            ' Trim turns blank and all-space numbers into "", so those rows are skipped.
            If Trim(Rs5.Fields("MATNBR").Value) = "" Then
            Else
                Rs4.Requery()
                Rs4.Index = "MATNBR"
                Rs4.Seek(Rs5.Fields("MATNBR").Value)
                ' Seek leaves Rs4 at EOF when no row matches, so this test separates found from
                ' missing.
                If Rs4.EOF = False Then
                    Rs5.Fields("MATNME01").Value = Rs4.Fields("MATNME01").Value
                    Rs5.Fields("MATNME02").Value = Rs4.Fields("MATNME02").Value
                    Rs5.Fields("MATNME03").Value = Rs4.Fields("MATNME03").Value
                    Rs5.Fields("MATNME04").Value = Rs4.Fields("MATNME04").Value
                    Rs5.Fields("MATNME05").Value = Rs4.Fields("MATNME05").Value
                    Rs5.Fields("MATNME06").Value = Rs4.Fields("MATNME06").Value
                    Rs5.Fields("MATNME07").Value = Rs4.Fields("MATNME07").Value
                    Rs5.Fields("MATNME08").Value = Rs4.Fields("MATNME08").Value
                    Rs5.Fields("MATNME09").Value = Rs4.Fields("MATNME09").Value
                    Rs5.Fields("MATNME10").Value = Rs4.Fields("MATNME10").Value
                    Rs5.Update()
                End If
            End If
            Rs5.MoveNext()
        Loop
    End Sub

    ''' <summary>
    ''' Acts only on the PARTS screen with a numeric entry. A zero entry deletes the current row.
    ''' Otherwise the entry is sought as a number, and Para3 chooses the action: AM fills the edit
    ''' fields, DL deletes after confirmation.
    ''' </summary>
    Public Sub BomPartsItemSeek()
        If TxtR1Show = "PARTS" Then
            If IsNumeric(TxtNbr(0).Text) = True Then
                ' With Option Strict Off the text is compared as a number, so "0" and "0.0" both
                ' match. The row deleted is whichever row Rs5 is already on, since no seek has
                ' happened yet.
                If TxtNbr(0).Text = 0 Then
                    Rs5.Delete()
                    Rs5.Update()
                    MsgBox("物料[分件]編號空白者一律刪除 !!") : ControlHide2() : FormRenew()
                    Exit Sub
                End If
                Rs5.Seek(CDbl(TxtNbr(0).Text))
                If Rs5.EOF = True Then
                    MsgBox("NOT FOUND !!")
                    FormRenew()
                    Exit Sub
                End If
                ' BomBegin keeps the found row's PNO, and MfaBom.MATN keeps its material number
                ' for the lookups and messages below.
                BomBegin = Rs5.Fields("PNO").Value
                MfaBom.MATN = Rs5.Fields("MATNBR").Value
                If Para3 = "AM" Then
                    Rs4.Requery()
                    Rs4.Index = "MATNBR"
                    Rs4.Seek(MfaBom.MATN)
                    ' Takes the description and GMAKENBR from the material master when the number
                    ' exists there. Otherwise it falls back to the part's own MATDES and clears
                    ' the box.
                    If Rs4.EOF = False Then
                        TxtNbr(2).Text = Trim(Rs4.Fields("MATNME01").Value)
                        Me.TxtGmakeNo.Text = Trim(Rs4.Fields("GMAKENBR").Value)
                    Else
                        TxtNbr(2).Text = Rs5.Fields("MATDES").Value
                        Me.TxtGmakeNo.Text = ""
                    End If
                    MatNbrAdd()
                End If
                If Para3 = "DL" Then
                    ' For case type SELRELIA, only RightGrade "1" may delete. Other case types
                    ' only need the user to confirm.
                    If CaseType = "SELRELIA" Then
                        If RightGrade = "1" Then
                            MSGREPLY = MsgBox("你確定要刪除  " & MfaBom.MATN & "  這個物料 !!", MsgBoxStyle.YesNo)
                            If MSGREPLY = MsgBoxResult.Yes Then
                                Rs5.Delete()
                                Rs5.Update()
                                ' After a delete, MovePrevious steps to the row before the deleted
                                ' one, and MoveFirst covers the first row. With rows in PNO order,
                                ' deleting PNO 5 of 8 gives PageBeginItem 4. Deleting PNO 1 gives
                                ' the old PNO 2.
                                If Rs5.RecordCount > 0 Then
                                    Rs5.MovePrevious()
                                    If Rs5.BOF = False Then
                                        PageBeginItem = Rs5.Fields("PNO").Value
                                    Else
                                        Rs5.MoveFirst()
                                        PageBeginItem = Rs5.Fields("PNO").Value
                                    End If
                                    ' Rewrites PNO as 1, 2, 3 and so on in the current row order
                                    ' to close the gap. For example, 1,2,3,5,6 becomes 1 to 5.
                                    Lti = 1
                                    Rs5.MoveFirst()
                                    Do While Not Rs5.EOF
                                        Rs5.Fields("PNO").Value = Lti
                                        Rs5.Update()
                                        Lti = Lti + 1
                                        Rs5.MoveNext()
                                    Loop
                                End If
                                ' Resets the screen flags, with Para3 kept as DL, and redraws the
                                ' list starting from PageBeginItem.
                                TxtR1Show = "PARTS"
                                BeginShow = "N"
                                Para3 = "DL"
                                Call BomPartsItemShow()
                            Else
                                ' On No, nothing is deleted, and the list redraws from the
                                ' unchanged PageBeginItem.
                                TxtR1Show = "PARTS"
                                BeginShow = "N"
                                PageBeginItem = PageBeginItem
                                Para3 = "DL"
                                Call BomPartsItemShow()
                                Exit Sub
                            End If
                        Else
                            ' Users without RightGrade "1" are refused, and the redraw switches
                            ' Para3 to AM.
                            MsgBox("你無權刪除這筆資料 !! 請你的主管來做 !!")
                            TxtR1Show = "PARTS"
                            BeginShow = "N"
                            PageBeginItem = PageBeginItem
                            Para3 = "AM"
                            Call BomPartsItemShow()
                            Exit Sub
                        End If
                    Else
                        ' For other case types only the Yes/No answer is needed. The delete,
                        ' reposition and renumber steps match the SELRELIA branch.
                        MSGREPLY = MsgBox("你確定要刪除  " & MfaBom.MATN & "  這個物料 !!", MsgBoxStyle.YesNo)
                        If MSGREPLY = MsgBoxResult.Yes Then
                            Rs5.Delete()
                            Rs5.Update()
                            If Rs5.RecordCount > 0 Then
                                Rs5.MovePrevious()
                                If Rs5.BOF = False Then
                                    PageBeginItem = Rs5.Fields("PNO").Value
                                Else
                                    Rs5.MoveFirst()
                                    PageBeginItem = Rs5.Fields("PNO").Value
                                End If
                                Lti = 1
                                Rs5.MoveFirst()
                                Do While Not Rs5.EOF
                                    Rs5.Fields("PNO").Value = Lti
                                    Rs5.Update()
                                    Lti = Lti + 1
                                    Rs5.MoveNext()
                                Loop
                            End If

                            TxtR1Show = "PARTS"
                            BeginShow = "N"
                            Para3 = "DL"
                            Call BomPartsItemShow()
                        Else
                            TxtR1Show = "PARTS"
                            BeginShow = "N"
                            PageBeginItem = PageBeginItem
                            Para3 = "DL"
                            Call BomPartsItemShow()
                            Exit Sub
                        End If
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Places label LblNbr(1) and box TxtNbr(1) side by side on one row. Vertical values use
    ''' ScrRate and horizontal values use ScrRate2: the label spans 0 to 6500 and the box starts at
    ''' 6500, 2000 wide. The box is emptied, limited to 22 characters and focused.
    ''' </summary>
    Public Sub A000BomNbrSeek()
        If TxtR1Show = "A000" Then
            LblNbr(1).Visible = True
            LblNbr(1).AutoSize = True
            LblNbr(1).RightToLeft = Me.RightToLeft
            LblNbr(1).Top = ScrRate * 300
            LblNbr(1).Left = ScrRate2 * 0
            LblNbr(1).Height = ScrRate * 300
            LblNbr(1).Width = ScrRate2 * 6500
            LblNbr(1).Text = "請先輸入一個公司編號後, 按 ENTER 鍵 !  "
            TxtNbr(1).Visible = True
            TxtNbr(1).Top = ScrRate * 300
            TxtNbr(1).Left = ScrRate2 * 6500
            TxtNbr(1).Height = ScrRate * 300
            TxtNbr(1).Width = ScrRate2 * 2000
            TxtNbr(1).Text = ""
            TxtNbr(1).MaxLength = 22
            TxtNbr(1).Focus()
        End If

        If TxtR1Show = "BOM" Then
            ' Only this branch re-enables TxtNbr(1); the A000 branch leaves its Enabled state as
            ' it was.
            TxtNbr(1).Enabled = True
            LblNbr(1).Visible = True
            LblNbr(1).AutoSize = True
            LblNbr(1).RightToLeft = Me.RightToLeft
            LblNbr(1).Top = ScrRate * 300
            LblNbr(1).Left = ScrRate2 * 0
            LblNbr(1).Height = ScrRate * 300
            LblNbr(1).Width = ScrRate2 * 6500
            LblNbr(1).Text = "請先輸入一個生產編號後, 按 ENTER 鍵 !  "
            TxtNbr(1).Visible = True
            TxtNbr(1).Top = ScrRate * 300
            TxtNbr(1).Left = ScrRate2 * 6500
            TxtNbr(1).Height = ScrRate * 300
            TxtNbr(1).Width = ScrRate2 * 2000
            TxtNbr(1).Text = ""
            TxtNbr(1).MaxLength = 22
            TxtNbr(1).Focus()
        End If
    End Sub

End Class
