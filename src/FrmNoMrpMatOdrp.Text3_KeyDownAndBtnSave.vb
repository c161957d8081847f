' Edits one order record in the ADO recordset Rs6 through a panel of text boxes, where each box's
' TabIndex is also its index in Text3. The key handler keeps the discount percentage, discount
' amount and net amount in the record consistent while boxes 7 and 8 are edited. It also trims
' remark lines at index 20 and above, and moves focus on Enter, Down and Up. The save handler
' hides the panel, reloads the record keyed by EE, replaces nulls, writes boxes 2 through 49 into
' their fields, and copies the two discount values into the grid's current row.
Imports ADODB
Imports System.DirectoryServices
Imports Microsoft.VisualBasic.DateAndTime
Imports VB = Microsoft.VisualBasic

Partial Public Class FrmNoMrpMatOdrp
    Inherits System.Windows.Forms.Form

#Region "Text3_KeyDown"
    ''' <summary>
    ''' Casts the sender to TextBox and uses its TabIndex to reach the same box through Text3, so
    ''' the two numberings must match.
    ''' </summary>
    Private Sub Text3_KeyDown(sender As Object, e As KeyEventArgs)
        Dim tb As TextBox
        tb = sender
        '文字欄
        If tb.TabIndex > 19 Then
            'CHRTYPE =需做字串長度邏輯檢查的字串,
            CHRTYPE = Trim(Text3(tb.TabIndex).Text)
            ' ChrChk works on CHRTYPE and leaves the Chinese and other character counts in CCHI
            ' and CENG, which are added and tested below.
            ChrChk()
            If CCHI + CENG > 75 Then
                MsgBox("你的附註條件行有超過 75 個字元的, 中文字是 2 個字元 !")
                ' Cuts the text to 75 minus half the Chinese count minus 1 characters. For
                ' example, CCHI = 20 and CENG = 60 gives 80, which is over the limit, so Mid keeps
                ' 75 - 10 - 1 = 64 characters.
                Text3(tb.TabIndex).Text = Mid(CHRTYPE, 1, CInt(75 - (CCHI / 2) - 1))
                Text3(tb.TabIndex).Refresh()
            End If
        End If
        ' Runs on any key in either discount box. A positive percentage in box 7 takes precedence
        ' and recomputes the amount. Otherwise box 8's amount is used as typed.
        If tb.TabIndex = 7 Or tb.TabIndex = 8 Then
            If IsNumeric(Text3(7).Text) Then
                If CDbl(Text3(7).Text) > 0 Then
                    Rs6.Fields("DSCNT").Value = CDbl(Text3(7).Text)
                    ' Int rounds down. For example, DSCNT 5 on ODRAMT 1234 gives 61.7, stored as
                    ' 61, so NETAMT becomes 1173.
                    Rs6.Fields("DSCNTAMT").Value = Int(CDbl(Text3(7).Text) * Rs6.Fields("ODRAMT").Value / 100)
                    Rs6.Fields("NETAMT").Value = Rs6.Fields("ODRAMT").Value - Rs6.Fields("DSCNTAMT").Value
                    Rs6.Update()
                Else
                    ' A zero or negative percentage is stored as 0, and the discount comes from
                    ' box 8, or is 0 if box 8 is not numeric.
                    Rs6.Fields("DSCNT").Value = 0
                    If IsNumeric(Text3(8).Text) Then
                        Rs6.Fields("DSCNTAMT").Value = CDbl(Text3(8).Text)
                        Rs6.Fields("NETAMT").Value = Rs6.Fields("ODRAMT").Value - Rs6.Fields("DSCNTAMT").Value
                        Rs6.Update()
                    Else
                        Rs6.Fields("DSCNTAMT").Value = 0
                        Rs6.Fields("NETAMT").Value = Rs6.Fields("ODRAMT").Value - Rs6.Fields("DSCNTAMT").Value
                        Rs6.Update()
                    End If
                End If
            Else
                Rs6.Fields("DSCNT").Value = 0
                ' A non-numeric percentage is reset to 0 in the record, and in the box unless it is
                ' still being typed.
                If tb.TabIndex <> 7 Or e.KeyCode = Keys.Enter Then Text3(7).Text = 0
                If IsNumeric(Text3(8).Text) Then
                    Rs6.Fields("DSCNTAMT").Value = CDbl(Text3(8).Text)
                    Rs6.Fields("NETAMT").Value = Rs6.Fields("ODRAMT").Value - Rs6.Fields("DSCNTAMT").Value
                    Rs6.Update()
                Else
                    Rs6.Fields("DSCNTAMT").Value = 0
                    Rs6.Fields("NETAMT").Value = Rs6.Fields("ODRAMT").Value - Rs6.Fields("DSCNTAMT").Value
                    Rs6.Update()
                End If
            End If
            ' Copy the stored values back so both boxes show what was written to the record,
            ' except into the box still being typed in.
            If tb.TabIndex <> 7 Or e.KeyCode = Keys.Enter Then Text3(7).Text = Rs6.Fields("DSCNT").Value
            If tb.TabIndex <> 8 Or e.KeyCode = Keys.Enter Then Text3(8).Text = Rs6.Fields("DSCNTAMT").Value
        End If
        ' Enter moves focus to the next box, and from box 49 it wraps to box 0. Only boxes whose
        ' Name is "Text" plus their TabIndex move focus.
        If e.KeyCode = Keys.Enter Then
            If tb.TabIndex < 49 Then
                If tb.Name = "Text" & tb.TabIndex Then
                    If tb.TabIndex > 19 Then
                        ' Widens the remark box being entered and narrows the one being left. For
                        ' boxes 20 to 24 it also hides Label3 at index + 25 and shows Label3 at
                        ' index + 24.
                        Text3(tb.TabIndex + 1).Width = 700
                        Text3(tb.TabIndex).Width = 350
                        If tb.TabIndex <= 24 Then
                            Label3(tb.TabIndex + 25).Visible = False
                            Label3(tb.TabIndex + 24).Visible = True
                        End If
                    End If
                    Text3(tb.TabIndex + 1).Focus()
                End If
            Else
                Text3(0).Focus()
            End If
        End If
        If e.KeyCode = Keys.Down Then
            If tb.TabIndex < 49 Then
                If tb.Name = "Text" & tb.TabIndex Then
                    If tb.TabIndex > 19 Then
                        Text3(tb.TabIndex + 1).Width = 700
                        Text3(tb.TabIndex).Width = 350
                        If tb.TabIndex <= 24 Then
                            Label3(tb.TabIndex + 25).Visible = False
                            Label3(tb.TabIndex + 24).Visible = True
                        End If
                    End If
                    Text3(tb.TabIndex + 1).Focus()
                End If
            Else
                ' Unlike Enter, Down on the last box keeps focus there instead of wrapping.
                Text3(49).Focus()
            End If
        End If
        If e.KeyCode = Keys.Up Then
            If tb.TabIndex > 0 Then
                ' Up moves to the previous box, and box 0 keeps focus.
                If tb.Name = "Text" & tb.TabIndex Then Text3(tb.TabIndex - 1).Focus()
            Else
                Text3(0).Focus()
            End If
        End If

    End Sub
#End Region
#Region "BtnSave_Click"
    Private Sub BtnSave_Click(sender As Object, e As EventArgs)
        PanText3.Visible = False
        ' Requery drops the cached rows so the values written by the key handler are read back
        ' from the source. Index must be set before Seek can find the first row whose CODE equals
        ' EE.
        Rs6.Requery()
        Rs6.Index = "CODE"
        Rs6.Seek(EE, SeekEnum.adSeekFirstEQ)
        If Not Rs6.EOF Then
            For i As Integer = 0 To Rs6.Fields.Count - 1
                If IsDBNull(Rs6.Fields(i).Value) Then
                    ' Only fields typed adVarWChar get an empty string; every other null field
                    ' gets 0, and each replacement is written at once.
                    If Rs6.Fields(i).Type = DataTypeEnum.adVarWChar Then
                        Rs6.Fields(i).Value = ""
                    Else
                        Rs6.Fields(i).Value = 0
                    End If
                    Rs6.Update()
                End If
            Next i
            ' Boxes 0 and 1 are not written back. Each box from 2 to 49 maps to the field in its
            ' own assignment, and the remarks follow in order from box 20.
            Rs6.Fields("ODRNBR").Value = Text3(2).Text
            Rs6.Fields("ODRDTE").Value = Text3(3).Text
            Rs6.Fields("DELDTE").Value = Text3(4).Text
            Rs6.Fields("ODRAMT").Value = Text3(5).Text
            Rs6.Fields("SCSTDLR").Value = Text3(6).Text
            Rs6.Fields("DSCNT").Value = Text3(7).Text
            Rs6.Fields("DSCNTAMT").Value = Text3(8).Text
            Rs6.Fields("ADVAMT").Value = Text3(9).Text
            Rs6.Fields("UNPCNT").Value = Text3(10).Text
            Rs6.Fields("TAXPCNT").Value = Text3(11).Text
            Rs6.Fields("INARMK").Value = Text3(12).Text
            Rs6.Fields("OTINA").Value = Text3(13).Text
            Rs6.Fields("INBRMK").Value = Text3(14).Text
            Rs6.Fields("OTINB").Value = Text3(15).Text
            Rs6.Fields("OUTARMK").Value = Text3(16).Text
            Rs6.Fields("OTOUTA").Value = Text3(17).Text
            Rs6.Fields("OUTBRMK").Value = Text3(18).Text
            Rs6.Fields("OTOUTB").Value = Text3(19).Text
            Rs6.Fields("RMK01").Value = Text3(20).Text
            Rs6.Fields("RMK02").Value = Text3(21).Text
            Rs6.Fields("RMK03").Value = Text3(22).Text
            Rs6.Fields("RMK04").Value = Text3(23).Text
            Rs6.Fields("RMK05").Value = Text3(24).Text
            Rs6.Fields("RMK06").Value = Text3(25).Text
            Rs6.Fields("RMK07").Value = Text3(26).Text
            Rs6.Fields("RMK08").Value = Text3(27).Text
            Rs6.Fields("RMK09").Value = Text3(28).Text
            Rs6.Fields("RMK10").Value = Text3(29).Text
            Rs6.Fields("RMK11").Value = Text3(30).Text
            Rs6.Fields("RMK12").Value = Text3(31).Text
            Rs6.Fields("RMK13").Value = Text3(32).Text
            Rs6.Fields("RMK14").Value = Text3(33).Text
            Rs6.Fields("RMK15").Value = Text3(34).Text
            Rs6.Fields("RMK16").Value = Text3(35).Text
            Rs6.Fields("RMK17").Value = Text3(36).Text
            Rs6.Fields("RMK18").Value = Text3(37).Text
            Rs6.Fields("RMK19").Value = Text3(38).Text
            Rs6.Fields("RMK20").Value = Text3(39).Text
            Rs6.Fields("RMK21").Value = Text3(40).Text
            Rs6.Fields("RMK22").Value = Text3(41).Text
            Rs6.Fields("RMK23").Value = Text3(42).Text
            Rs6.Fields("RMK24").Value = Text3(43).Text
            Rs6.Fields("RMK25").Value = Text3(44).Text
            Rs6.Fields("RMK26").Value = Text3(45).Text
            Rs6.Fields("RMK27").Value = Text3(46).Text
            Rs6.Fields("RMK28").Value = Text3(47).Text
            Rs6.Fields("RMK29").Value = Text3(48).Text
            Rs6.Fields("RMK30").Value = Text3(49).Text
            Rs6.Update()
            ' Columns 4 and 5 of the selected grid row show the saved discount values, so the grid
            ' needs a current row when a record is found.
            DGd3(4, DGd3.CurrentRow.Index).Value = Rs6.Fields("DSCNT").Value
            DGd3(5, DGd3.CurrentRow.Index).Value = Rs6.Fields("DSCNTAMT").Value
        End If
        ' The grid width is reset and redrawn even when no record matched EE.
        DGd3.Width = ScrRate2 * 9600
        DGd3.Refresh()
    End Sub
#End Region
#Region "MAOdrp"
    Public Sub MAOdrp()

    End Sub
#End Region
#Region "MAodrFldKind"
    Public Sub MAodrFldKind()

    End Sub
#End Region
#Region "MAodrClmTle"
    Public Sub MAodrClmTle()

    End Sub
#End Region

End Class
