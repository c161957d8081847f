' Saves the product record entered in the Text1 boxes, keeps the model and make numbers on the
' matching index record in step with it, and sets up the copy-to prompt. WmodelA000SaveItem seeks
' Rs2 by the key in Text1(0). If no row is found it appends a pre-filled one; otherwise it clears
' nulls in the found row. It then writes the form values and saves. Afterwards it re-reads Rs1,
' seeks the same key on the MATNBR index and rewrites the two derived numbers there. MatDesCopyTo
' only lays out the label and text box that ask for a target code, then focuses the box.
Imports PELNEREX.ExpModule1
Imports PROSINMDL01.ProSinMdl01
Imports ADODB

Partial Public Class FrmMegaMaStm
    Inherits System.Windows.Forms.Form

    Public Sub WmodelA000SaveItem()
        '存檔

        Rs2.Seek(Text1(0).Text)

        ' After Seek, EOF means no row has this key, so a new row is added. Both branches then
        ' write the same form fields.
        If Rs2.EOF Then

            ' Every field, including field 0, is pre-filled so that no column is left null. Type
            ' 202 is ADO's adVarWChar, so text columns get "" and all other types get 0.
            Rs2.AddNew()
            For Nx As Integer = 0 To Rs2.Fields.Count - 1
                If Rs2.Fields(Nx).Type = 202 Then
                    Rs2.Fields(Nx).Value = ""
                Else
                    Rs2.Fields(Nx).Value = 0
                End If
            Next Nx
            ' This Update saves the blank row. The assignments below edit that saved current row,
            ' and the Update after MATNME22 commits them.
            Rs2.Update()

            ' PRONBR takes the untrimmed key, while the derived numbers below are built from the
            ' trimmed key.
            Rs2!PRONBR = Text1(0).Text
            '2016/03/11 修改
            If CaseType = "SELRELIA" Then
                ' In the SELRELIA case OURNBR is written only at RightGrade "1"; otherwise the
                ' stored value stays.
                If RightGrade = "1" Then '2016/03/11 修改
                    Rs2!OURNBR = Text1(1).Text
                Else
                    'nop
                End If
            Else
                Rs2!OURNBR = Text1(1).Text
            End If

            ' For example, key "A123" with department "2" gives GMODELNBR "SMA123" and GMAKENBR
            ' "SPA123". For any code other than 1, 2 or 3, both fields keep the "" or 0 from the
            ' pre-fill.
            If Trim(Text1(4).Text) = "1" Then '開發組
                Rs2!GMODELNBR = "WM" & Trim(Text1(0).Text)
                Rs2!GMAKENBR = "WP" & Trim(Text1(0).Text)
            End If

            If Trim(Text1(4).Text) = "2" Then '度量衡組
                Rs2!GMODELNBR = "SM" & Trim(Text1(0).Text)
                Rs2!GMAKENBR = "SP" & Trim(Text1(0).Text)
            End If

            If Trim(Text1(4).Text) = "3" Then '模治具組
                Rs2!GMODELNBR = "CM" & Trim(Text1(0).Text)
                Rs2!GMAKENBR = "CP" & Trim(Text1(0).Text)
            End If

            Rs2!MODELDEPT = Text1(4).Text
            Rs2!MODELKIND = Text1(5).Text
            Rs2!MATNME01 = Text1(6).Text
            Rs2!MATNME02 = Text1(7).Text
            Rs2!MATNME03 = Text1(8).Text
            ' Text that IsDate rejects, such as an empty box, is stored as 0 instead of the text.
            If IsDate(Text1(9).Text) Then
                Rs2!PREOPENDTE = Text1(9).Text
            Else
                Rs2!PREOPENDTE = 0
            End If
            If IsDate(Text1(10).Text) Then
                Rs2!OPENDTE = Text1(10).Text
            Else
                Rs2!OPENDTE = 0
            End If
            If IsDate(Text1(11).Text) Then
                Rs2!PREDONEDTE = Text1(11).Text
            Else
                Rs2!PREDONEDTE = 0
            End If
            If IsDate(Text1(12).Text) Then
                Rs2!DONEDTE = Text1(12).Text
            Else
                Rs2!DONEDTE = 0
            End If
            ' MATNME04 to MATNME22 map to Text1(13) to Text1(31), so each box index is the field
            ' suffix plus 9.
            Rs2!MATNME04 = Text1(13).Text
            Rs2!MATNME05 = Text1(14).Text
            Rs2!MATNME06 = Text1(15).Text
            Rs2!MATNME07 = Text1(16).Text
            Rs2!MATNME08 = Text1(17).Text
            Rs2!MATNME09 = Text1(18).Text
            Rs2!MATNME10 = Text1(19).Text
            Rs2!MATNME11 = Text1(20).Text
            Rs2!MATNME12 = Text1(21).Text
            Rs2!MATNME13 = Text1(22).Text
            Rs2!MATNME14 = Text1(23).Text
            Rs2!MATNME15 = Text1(24).Text
            Rs2!MATNME16 = Text1(25).Text
            Rs2!MATNME17 = Text1(26).Text
            Rs2!MATNME18 = Text1(27).Text
            Rs2!MATNME19 = Text1(28).Text
            Rs2!MATNME20 = Text1(29).Text
            Rs2!MATNME21 = Text1(30).Text
            Rs2!MATNME22 = Text1(31).Text
            Rs2.Update()

            '更新模號索引檔
            Rs1.Requery()
            ' Requery refreshes Rs1 before the search. The index is set first because Seek
            ' searches the current index, here for the first row equal to the trimmed key.
            Rs1.Index = "MATNBR"
            Rs1.Seek(Trim(Text1(0).Text), SeekEnum.adSeekFirstEQ)

            ' The prefix rules match the ones used for Rs2, so both tables carry the same derived
            ' numbers. When no index row is found, Rs1 is left untouched.
            If Rs1.EOF = False Then
                If Trim(Text1(4).Text) = "1" Then '開發組
                    Rs1!GMODELNBR = "WM" & Trim(Text1(0).Text)
                    Rs1!GMAKENBR = "WP" & Trim(Text1(0).Text)
                End If

                If Trim(Text1(4).Text) = "2" Then '度量衡組
                    Rs1!GMODELNBR = "SM" & Trim(Text1(0).Text)
                    Rs1!GMAKENBR = "SP" & Trim(Text1(0).Text)
                End If

                If Trim(Text1(4).Text) = "3" Then '模治具組
                    Rs1!GMODELNBR = "CM" & Trim(Text1(0).Text)
                    Rs1!GMAKENBR = "CP" & Trim(Text1(0).Text)
                End If
                ' Update runs even when the department code matched none of the three cases, in
                ' which case no field has changed.
                Rs1.Update()
            End If
        Else
            '更新UPDATE

            For I As Integer = 1 To Rs2.Fields.Count - 1
                ' For an existing row, only null fields are replaced, and the loop starts at field
                ' 1, so field 0 keeps its stored value. Non-null values stay until the assignments
                ' below overwrite them.
                If IsDBNull(Rs2.Fields(I).Value) Then
                    If Rs2.Fields(I).Type = 202 Then
                        Rs2.Fields(I).Value = ""
                    Else
                        Rs2.Fields(I).Value = 0
                    End If
                End If
            Next I
            ' The null replacements are saved before the form values are written over the row.
            Rs2.Update()
            Rs2!PRONBR = Text1(0).Text
            '2016/03/11 修改
            If CaseType = "SELRELIA" Then
                If RightGrade = "1" Then '2016/03/11 修改
                    Rs2!OURNBR = Text1(1).Text
                Else
                    'nop
                End If
            Else
                Rs2!OURNBR = Text1(1).Text
            End If
            ' These are the same derived numbers as in the new-row branch. Here, any other
            ' department code leaves the stored GMODELNBR and GMAKENBR unchanged.
            If Trim(Text1(4).Text) = "1" Then '開發組
                Rs2!GMODELNBR = "WM" & Trim(Text1(0).Text)
                Rs2!GMAKENBR = "WP" & Trim(Text1(0).Text)
            End If
            If Trim(Text1(4).Text) = "2" Then '度量衡組
                Rs2!GMODELNBR = "SM" & Trim(Text1(0).Text)
                Rs2!GMAKENBR = "SP" & Trim(Text1(0).Text)
            End If
            If Trim(Text1(4).Text) = "3" Then '模治具組
                Rs2!GMODELNBR = "CM" & Trim(Text1(0).Text)
                Rs2!GMAKENBR = "CP" & Trim(Text1(0).Text)
            End If
            Rs2!MODELDEPT = Text1(4).Text
            Rs2!MODELKIND = Text1(5).Text
            Rs2!MATNME01 = Text1(6).Text
            Rs2!MATNME02 = Text1(7).Text
            Rs2!MATNME03 = Text1(8).Text
            If IsDate(Text1(9).Text) Then
                Rs2!PREOPENDTE = Text1(9).Text
            Else
                Rs2!PREOPENDTE = 0
            End If
            If IsDate(Text1(10).Text) Then
                Rs2!OPENDTE = Text1(10).Text
            Else
                Rs2!OPENDTE = 0
            End If
            If IsDate(Text1(11).Text) Then
                Rs2!PREDONEDTE = Text1(11).Text
            Else
                Rs2!PREDONEDTE = 0
            End If
            If IsDate(Text1(12).Text) Then
                Rs2!DONEDTE = Text1(12).Text
            Else
                Rs2!DONEDTE = 0
            End If
            Rs2!MATNME04 = Text1(13).Text
            Rs2!MATNME05 = Text1(14).Text
            Rs2!MATNME06 = Text1(15).Text
            Rs2!MATNME07 = Text1(16).Text
            Rs2!MATNME08 = Text1(17).Text
            Rs2!MATNME09 = Text1(18).Text
            Rs2!MATNME10 = Text1(19).Text
            Rs2!MATNME11 = Text1(20).Text
            Rs2!MATNME12 = Text1(21).Text
            Rs2!MATNME13 = Text1(22).Text
            Rs2!MATNME14 = Text1(23).Text
            Rs2!MATNME15 = Text1(24).Text
            Rs2!MATNME16 = Text1(25).Text
            Rs2!MATNME17 = Text1(26).Text
            Rs2!MATNME18 = Text1(27).Text
            Rs2!MATNME19 = Text1(28).Text
            Rs2!MATNME20 = Text1(29).Text
            Rs2!MATNME21 = Text1(30).Text
            Rs2!MATNME22 = Text1(31).Text
            Rs2.Update()

            ' The same index sync as for a new row, seeking Rs1 by the trimmed key.
            Rs1.Requery()
            Rs1.Index = "MATNBR"
            Rs1.Seek(Trim(Text1(0).Text), SeekEnum.adSeekFirstEQ)

            If Rs1.EOF = False Then
                If Trim(Text1(4).Text) = "1" Then '開發組
                    Rs1!GMODELNBR = "WM" & Trim(Text1(0).Text)
                    Rs1!GMAKENBR = "WP" & Trim(Text1(0).Text)
                End If

                If Trim(Text1(4).Text) = "2" Then '度量衡組
                    Rs1!GMODELNBR = "SM" & Trim(Text1(0).Text)
                    Rs1!GMAKENBR = "SP" & Trim(Text1(0).Text)
                End If

                If Trim(Text1(4).Text) = "3" Then '模治具組
                    Rs1!GMODELNBR = "CM" & Trim(Text1(0).Text)
                    Rs1!GMAKENBR = "CP" & Trim(Text1(0).Text)
                End If
                Rs1.Update()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Puts label 2 and text box 2 on one row at height ScrRate * 300, scaling vertical values by
    ''' ScrRate and horizontal ones by ScrRate2. The box's Left equals the label's Width, so the box
    ''' sits right beside the label. For example, with ScrRate2 = 0.1 the label is 650 wide and the
    ''' box starts at 650.
    ''' </summary>
    Public Sub MatDesCopyTo()
        LblNbr(2).Visible = True
        LblNbr(2).AutoSize = True
        LblNbr(2).TextAlign = ContentAlignment.MiddleRight
        LblNbr(2).Top = ScrRate * 300
        LblNbr(2).Left = ScrRate2 * 0
        LblNbr(2).Height = ScrRate * 300
        LblNbr(2).Width = ScrRate2 * 6500
        LblNbr(2).Text = "要 COPY 到那個品名代碼, 輸入後, 按 ENTER 鍵 !  "

        TxtNbr(2).Visible = True
        TxtNbr(2).Top = ScrRate * 300
        TxtNbr(2).Left = ScrRate2 * 6500
        TxtNbr(2).Height = ScrRate * 300
        TxtNbr(2).Width = ScrRate2 * 2000
        ' The box is cleared so an earlier entry is not reused. Input is capped at 8 characters,
        ' and focus moves to the box so the user can type the code at once.
        TxtNbr(2).Text = ""
        TxtNbr(2).MaxLength = 8
        TxtNbr(2).Focus()
    End Sub
End Class
