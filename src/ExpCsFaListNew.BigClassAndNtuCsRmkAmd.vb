' Puts one row of the Rs1 recordset into a column of labelled text boxes for editing, and writes
' the edits back. BigClassAdAm fills Text140 to Text150 from the CODE, DESEN1–5 and DESCH1–5
' columns, or blanks them when Para2 is "AD". BigClassItemSave copies those boxes back, and in the
' "AD" case it first adds a new row. NtuCsRmkAmd lays out thirty boxes, Text140 to Text169, and
' fills them from OTNAMEA, OTNAMEB and OTMK01–OTMK28. Each method depends on controls named
' Label1NN and Text1NN, and on Rs1 already sitting on the row to show or edit.
Partial Public Class ExpCsFaListNew
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' NtuCsRmkAmd uses this label as the caption for the 28th remark row, the last row its
    ''' 40-to-69 loop reaches through Me.Controls("Label169").
    ''' </summary>
    Friend WithEvents Label169 As System.Windows.Forms.Label

    ''' <summary>
    ''' Shows the edit rows for one big-class record. When Para2 is "AD", only the code box is
    ''' prefilled, from TxtNbr1, and the others are cleared. In every other case the current Rs1 row
    ''' is read, after each null column has been replaced and written back, so every Text assignment
    ''' gets a value instead of DBNull.
    ''' </summary>
    Sub BigClassAdAm()
        Call ControlHide()
        Dim f, i As Integer
        If Para2 = "AD" Then
            Text140.Text = TxtNbr1.Text   '  大分類代碼
            Text141.Text = ""       '  英文說明 1行
            Text142.Text = ""       '  英文說明 2行
            Text143.Text = ""       '  英文說明 3行
            Text144.Text = ""       '  英文說明 4行
            Text145.Text = ""       '  英文說明 5行
            Text146.Text = ""       '  中文說明 1行
            Text147.Text = ""       '  中文說明 2行
            Text148.Text = ""       '  中文說明 3行
            Text149.Text = ""       '  中文說明 4行
            Text150.Text = ""       '  中文說明 5行
        Else
            ' f is the last field index, so the loop visits every column; a null column with type
            ' code 202 becomes an empty string, and any other null column becomes 0.
            f = Rs1.Fields.Count - 1
            For i = 0 To f
                If IsDBNull(Rs1.Fields(i).Value) = True Then
                    If Rs1.Fields(i).Type = 202 Then
                        Rs1.Fields(i).Value = ""
                    Else
                        Rs1.Fields(i).Value = 0
                    End If
                End If
            Next i
            ' This Update saves the replaced nulls to the row before the fields are read, so the
            ' stored record changes even if the user never saves.
            Rs1.Update()
            '===================================
            Text140.Text = Rs1.Fields("CODE").Value        '  大分類代碼
            Text141.Text = Rs1.Fields("DESEN1").Value      '  英文說明 1行
            Text142.Text = Rs1.Fields("DESEN2").Value      '  英文說明 2行
            Text143.Text = Rs1.Fields("DESEN3").Value      '  英文說明 3行
            Text144.Text = Rs1.Fields("DESEN4").Value      '  英文說明 4行
            Text145.Text = Rs1.Fields("DESEN5").Value      '  英文說明 5行
            Text146.Text = Rs1.Fields("DESCH1").Value      '  中文說明 1行
            Text147.Text = Rs1.Fields("DESCH2").Value      '  中文說明 2行
            Text148.Text = Rs1.Fields("DESCH3").Value      '  中文說明 3行
            Text149.Text = Rs1.Fields("DESCH4").Value      '  中文說明 4行
            Text150.Text = Rs1.Fields("DESCH5").Value      '  中文說明 5行
        End If
        '===========================================
        LblExp0.Visible = True
        ' The hint label scales by ScrRate vertically and ScrRate2 horizontally; with both equal
        ' to 1 it sits 300 units down, Me.Left + 500 across, and is 9600 wide.
        LblExp0.Top = ScrRate * 300
        LblExp0.Left = Me.Left + (ScrRate2 * 500)
        LblExp0.Width = ScrRate2 * 9600
        LblExp0.Height = ScrRate * 300
        If Para2 = "AD" Then
            LblExp0.Text = "這是一筆新資料, 請於輸入資料, 輸完後按 PAGEDOWN 鍵存檔 !!"
        Else
            LblExp0.Text = "資料調出如下, 請於此改. 輸完後按 PAGEDOWN 鍵存檔 !!"
        End If
        '==================================
        For i = 40 To 50
            ' Controls are found by a built name, so i = 40 to 50 reaches Label140 to Label150 and
            ' Text140 to Text150; a renamed control makes the lookup return Nothing and this
            ' assignment throw.
            Me.Controls("Label1" & i).Visible = True
            ' Rows stack 300 units apart starting at 800; with ScrRate = 1, row i = 45 gets Top
            ' 800 + 300 × 5 = 2300, and its text box gets the same Top.
            Me.Controls("Label1" & i).Top = ScrRate * 800 + ScrRate * 300 * (i - 40)
            Me.Controls("Label1" & i).Left = Me.Left + (ScrRate2 * 0)
            Me.Controls("Label1" & i).Width = ScrRate2 * 1000
            Me.Controls("Label1" & i).Height = ScrRate * 300
            '---------------------
            Me.Controls("Text1" & i).Visible = True
            Me.Controls("Text1" & i).Top = ScrRate * 800 + ScrRate * 300 * (i - 40)
            ' Each box starts where its label ends, so with ScrRate2 = 1 the box sits at Me.Left +
            ' 1000.
            Me.Controls("Text1" & i).Left = Me.Controls("Label1" & i).Left +
                                            Me.Controls("Label1" & i).Width
            Me.Controls("Text1" & i).Width = ScrRate2 * 8000
            Me.Controls("Text1" & i).Height = ScrRate * 300
        Next i
        Label140.Text = "大分類代碼"
        Label141.Text = "英文說明 1行"
        Label142.Text = "英文說明 2行"
        Label143.Text = "英文說明 3行"
        Label144.Text = "英文說明 4行"
        Label145.Text = "英文說明 5行"
        Label146.Text = "中文說明 1行"
        Label147.Text = "中文說明 2行"
        Label148.Text = "中文說明 3行"
        Label149.Text = "中文說明 4行"
        Label150.Text = "中文說明 5行"
        ' MaxLength is set after the boxes are filled, so it limits what the user types but does
        ' not cut text already loaded from Rs1.
        Text140.MaxLength = 15
        Text141.MaxLength = 80
        Text142.MaxLength = 80
        Text143.MaxLength = 80
        Text144.MaxLength = 80
        Text145.MaxLength = 80
        Text146.MaxLength = 80
        Text147.MaxLength = 80
        Text148.MaxLength = 80
        Text149.MaxLength = 80
        Text150.MaxLength = 80
        Text140.Focus()
    End Sub
    ''' <summary>
    ''' Writes the eleven boxes into Rs1. In the "AD" case a new row is appended, and every column
    ''' is first given an empty string or 0 and saved, before CODE and the descriptions are
    ''' assigned. In every other case only the current row's null columns are filled.
    ''' </summary>
    Sub BigClassItemSave()
        If Para2 = "AD" Then
            Rs1.AddNew()
            Dim f, i As Integer
            f = Rs1.Fields.Count - 1
            For i = 0 To f
                If Rs1.Fields(i).Type = 202 Then
                    Rs1.Fields(i).Value = ""
                Else
                    Rs1.Fields(i).Value = 0
                End If
            Next i
            Rs1.Update()
        Else
            Dim f, i As Integer
            f = Rs1.Fields.Count - 1
            ' Here Update runs inside the loop, once for each null column it fills, not once after
            ' the loop.
            For i = 0 To f
                If IsDBNull(Rs1.Fields(i).Value) = True Then
                    If Rs1.Fields(i).Type = 202 Then
                        Rs1.Fields(i).Value = ""
                    Else
                        Rs1.Fields(i).Value = 0
                    End If
                    Rs1.Update()
                End If
            Next i
        End If
        ' The box values are assigned after the defaults, so they overwrite the empty strings and
        ' zeros stored just above.
        Rs1.Fields("CODE").Value = Text140.Text    '  大分類代碼
        Rs1.Fields("DESEN1").Value = Text141.Text  '  英文說明 1行
        Rs1.Fields("DESEN2").Value = Text142.Text  '  英文說明 2行
        Rs1.Fields("DESEN3").Value = Text143.Text  '  英文說明 3行
        Rs1.Fields("DESEN4").Value = Text144.Text  '  英文說明 4行
        Rs1.Fields("DESEN5").Value = Text145.Text  '  英文說明 5行
        ' This tests the typed first Chinese line in Text146. When it is blank, the Chinese
        ' columns get the English boxes Text141 to Text145 instead.
        If Trim(Text146.Text) <> "" Then
            Rs1.Fields("DESCH1").Value = Text146.Text  '  中文說明 1行
            Rs1.Fields("DESCH2").Value = Text147.Text  '  中文說明 2行
            Rs1.Fields("DESCH3").Value = Text148.Text  '  中文說明 3行
            Rs1.Fields("DESCH4").Value = Text149.Text  '  中文說明 4行
            Rs1.Fields("DESCH5").Value = Text150.Text  '  中文說明 5行
        Else
            Rs1.Fields("DESCH1").Value = Text141.Text  '  中文說明 1行
            Rs1.Fields("DESCH2").Value = Text142.Text  '  中文說明 2行
            Rs1.Fields("DESCH3").Value = Text143.Text  '  中文說明 3行
            Rs1.Fields("DESCH4").Value = Text144.Text  '  中文說明 4行
            Rs1.Fields("DESCH5").Value = Text145.Text  '  中文說明 5行
        End If
        ' This Update commits the box values; the earlier Updates stored only the defaults.
        Rs1.Update()
        ' The saved CODE is kept in PageBeginItem before BigClassItemShow runs.
        PageBeginItem = Rs1.Fields("CODE").Value
        Call BigClassItemShow() '  再顯示全部記錄
    End Sub
    ''' <summary>
    ''' Loads two header lines (OTNAMEA, OTNAMEB) and 28 remark lines (OTMK01 to OTMK28) from the
    ''' current Rs1 row into Text140 to Text169. Null columns are replaced and saved first, as in
    ''' BigClassAdAm, and then thirty rows are laid out.
    ''' </summary>
    Sub NtuCsRmkAmd()
        Call ControlHide()
        Dim f, i As Integer
        f = Rs1.Fields.Count - 1
        For i = 0 To f
            If IsDBNull(Rs1.Fields(i).Value) = True Then
                If Rs1.Fields(i).Type = 202 Then
                    Rs1.Fields(i).Value = ""
                Else
                    Rs1.Fields(i).Value = 0
                End If
            End If
        Next i
        Rs1.Update()
        '=========================================
        Text140.Text = Rs1.Fields("OTNAMEA").Value
        Text141.Text = Rs1.Fields("OTNAMEB").Value
        Text142.Text = Rs1.Fields("OTMK01").Value
        Text143.Text = Rs1.Fields("OTMK02").Value
        Text144.Text = Rs1.Fields("OTMK03").Value
        Text145.Text = Rs1.Fields("OTMK04").Value
        Text146.Text = Rs1.Fields("OTMK05").Value
        Text147.Text = Rs1.Fields("OTMK06").Value
        Text148.Text = Rs1.Fields("OTMK07").Value
        Text149.Text = Rs1.Fields("OTMK08").Value
        Text150.Text = Rs1.Fields("OTMK09").Value
        Text151.Text = Rs1.Fields("OTMK10").Value
        Text152.Text = Rs1.Fields("OTMK11").Value
        Text153.Text = Rs1.Fields("OTMK12").Value
        Text154.Text = Rs1.Fields("OTMK13").Value
        Text155.Text = Rs1.Fields("OTMK14").Value
        Text156.Text = Rs1.Fields("OTMK15").Value
        Text157.Text = Rs1.Fields("OTMK16").Value
        Text158.Text = Rs1.Fields("OTMK17").Value
        Text159.Text = Rs1.Fields("OTMK18").Value
        Text160.Text = Rs1.Fields("OTMK19").Value
        Text161.Text = Rs1.Fields("OTMK20").Value
        Text162.Text = Rs1.Fields("OTMK21").Value
        Text163.Text = Rs1.Fields("OTMK22").Value
        Text164.Text = Rs1.Fields("OTMK23").Value
        Text165.Text = Rs1.Fields("OTMK24").Value
        Text166.Text = Rs1.Fields("OTMK25").Value
        Text167.Text = Rs1.Fields("OTMK26").Value
        Text168.Text = Rs1.Fields("OTMK27").Value
        Text169.Text = Rs1.Fields("OTMK28").Value
        '===========================================
        LblExp0.Visible = True
        LblExp0.Top = 0
        ' Unlike BigClassAdAm, the Top of 0 and the 1000 offset here are not scaled by ScrRate or
        ' ScrRate2.
        LblExp0.Left = Me.Left + 1000
        LblExp0.Width = ScrRate2 * 9600
        LblExp0.Height = ScrRate * 300
        LblExp0.Text = "該客戶的付款附註條款, 請於此改. 輸完後按 PAGEDOWN 鍵存檔 !!"
        '==================================
        For i = 40 To 69
            Me.Controls("Label1" & i).Visible = True
            ' Rows are 225 units apart starting at 300, and each text box sits 100 units below its
            ' label; with ScrRate = 1, i = 42 gives a label Top of 750 and a box Top of 850.
            Me.Controls("Label1" & i).Top = ScrRate * 300 + ScrRate * 225 * (i - 40)
            Me.Controls("Label1" & i).Left = Me.Left + (ScrRate2 * 0)
            Me.Controls("Label1" & i).Width = ScrRate2 * 800
            Me.Controls("Label1" & i).Height = ScrRate * 225
            '----------------------------------
            Me.Controls("Text1" & i).Visible = True
            Me.Controls("Text1" & i).Top = ScrRate * 400 + ScrRate * 225 * (i - 40)
            Me.Controls("Text1" & i).Left = Me.Controls("Label1" & i).Left +
                                            Me.Controls("Label1" & i).Width
            '=================================
            If i <= 41 Then
                ' Only Text140 and Text141, the two header lines, get the narrower 4800 width; the
                ' 28 remark boxes get 8800.
                Me.Controls("Text1" & i).Width = ScrRate2 * 4800
            Else
                Me.Controls("Text1" & i).Width = ScrRate2 * 8800
            End If
            Me.Controls("Text1" & i).Height = ScrRate * 225
        Next i
        Label140.Text = "抬頭 1行"
        Label141.Text = "抬頭 2行"
        Label142.Text = "附註 1行"
        Label143.Text = "附註 2行"
        Label144.Text = "附註 3行"
        Label145.Text = "附註 4行"
        Label146.Text = "附註 5行"
        Label147.Text = "附註 6行"
        Label148.Text = "附註 7行"
        Label149.Text = "附註 8行"
        Label150.Text = "附註 9行"
        Label151.Text = "附註10行"
        Label152.Text = "附註11行"
        Label153.Text = "附註12行"
        Label154.Text = "附註13行"
        Label155.Text = "附註14行"
        Label156.Text = "附註15行"
        Label157.Text = "附註16行"
        Label158.Text = "附註17行"
        Label159.Text = "附註18行"
        Label160.Text = "附註19行"
        Label161.Text = "附註20行"
        Label162.Text = "附註21行"
        Label163.Text = "附註22行"
        Label164.Text = "附註23行"
        Label165.Text = "附註24行"
        Label166.Text = "附註25行"
        Label167.Text = "附註26行"
        Label168.Text = "附註27行"
        Label169.Text = "附註28行"
        ' Header boxes take up to 30 typed characters and remark boxes up to 75; like the widths,
        ' this splits at Text141.
        Text140.MaxLength = 30
        Text141.MaxLength = 30
        Text142.MaxLength = 75
        Text143.MaxLength = 75
        Text144.MaxLength = 75
        Text145.MaxLength = 75
        Text146.MaxLength = 75
        Text147.MaxLength = 75
        Text148.MaxLength = 75
        Text149.MaxLength = 75
        Text150.MaxLength = 75
        Text151.MaxLength = 75
        Text152.MaxLength = 75
        Text153.MaxLength = 75
        Text154.MaxLength = 75
        Text155.MaxLength = 75
        Text156.MaxLength = 75
        Text157.MaxLength = 75
        Text158.MaxLength = 75
        Text159.MaxLength = 75
        Text160.MaxLength = 75
        Text161.MaxLength = 75
        Text162.MaxLength = 75
        Text163.MaxLength = 75
        Text164.MaxLength = 75
        Text165.MaxLength = 75
        Text166.MaxLength = 75
        Text167.MaxLength = 75
        Text168.MaxLength = 75
        Text169.MaxLength = 75
        Text140.Focus()
    End Sub

End Class
