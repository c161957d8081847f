' Prepares and saves two edit screens that share the recordset Rs1 and one set of reused controls,
' Label140 onward and Text140 onward. BigClassAdAm and NtuCsRmkAmd each call ControlHide, then
' fill the text boxes from the current Rs1 row (or blank boxes for a new entry when Para2 is
' "AD"). They lay out the label and box pairs in a column, scaled by ScrRate vertically and
' ScrRate2 horizontally, and focus the first box. BigClassItemSave writes the BigClassAdAm boxes
' back. It relies on Para2 and the Rs1 position being unchanged since that screen was shown.
Option Strict Off
Option Explicit On
Imports ADODB
Partial Public Class CsFaAllAdAm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Label for the twenty-eighth remark line; NtuCsRmkAmd reaches it both by name and through the
    ''' name built when Y is 69.
    ''' </summary>
    Friend WithEvents Label169 As System.Windows.Forms.Label

    ''' <summary>
    ''' Shows the major-class entry screen. With Para2 = "AD" every box starts empty except the
    ''' code, which takes TxtNbr1. Otherwise Rs1 must already sit on the row to edit, since its
    ''' fields are read with no check for an empty recordset.
    ''' </summary>
    Sub BigClassAdAm()
        ControlHide()
        Dim Cnt As Integer
        Dim Work As Integer
        If Para2 = "AD" Then
            Text140.Text = TxtNbr1.Text
            Text141.Text = ""
            Text142.Text = ""
            Text143.Text = ""
            Text144.Text = ""
            Text145.Text = ""
            Text146.Text = ""
            Text147.Text = ""
            Text148.Text = ""
            Text149.Text = ""
            Text150.Text = ""
        Else
            ' Every null field of the current row becomes "" if it is adVarWChar and 0 for any
            ' other type, including other ADO string types. The row is then saved, so the reads
            ' below never pass DBNull to a Text property, where the conversion to String would
            ' fail.
            Work = Rs1.Fields.Count - 1
            For Cnt = 0 To Work
                If IsDBNull(Rs1.Fields(Cnt).Value) Then
                    If Rs1.Fields(Cnt).Type = DataTypeEnum.adVarWChar Then
                        Rs1.Fields(Cnt).Value = ""
                    Else
                        Rs1.Fields(Cnt).Value = 0
                    End If
                End If
            Next
            Rs1.Update()
            ' Each line converts the field's Object value to String implicitly, which compiles
            ' only because Option Strict is Off.
            Text140.Text = Rs1.Fields("CODE").Value
            Text141.Text = Rs1.Fields("DESEN1").Value
            Text142.Text = Rs1.Fields("DESEN2").Value
            Text143.Text = Rs1.Fields("DESEN3").Value
            Text144.Text = Rs1.Fields("DESEN4").Value
            Text145.Text = Rs1.Fields("DESEN5").Value
            Text146.Text = Rs1.Fields("DESCH1").Value
            Text147.Text = Rs1.Fields("DESCH2").Value
            Text148.Text = Rs1.Fields("DESCH3").Value
            Text149.Text = Rs1.Fields("DESCH4").Value
            Text150.Text = Rs1.Fields("DESCH5").Value
        End If
        LblExp0.Visible = True
        ' ScrRate multiplies vertical sizes and ScrRate2 horizontal ones, so the banner is 300
        ' units down and 9600 wide before scaling.
        LblExp0.Top = ScrRate * 300
        LblExp0.Left = Me.Left + ScrRate2 * 500
        LblExp0.Width = ScrRate2 * 9600
        LblExp0.Height = ScrRate * 300
        If Para2 = "AD" Then
            LblExp0.Text = "這是一筆新資料, 請於輸入資料, 輸完後按 PAGEDOWN 鍵存檔 !!"
        Else
            LblExp0.Text = "資料調出如下, 請於此改. 輸完後按 PAGEDOWN 鍵存檔 !!"
        End If
        Dim Y As Integer
        ' Y runs 40 to 50, eleven pairs for eleven fields. Names are built as "Label1" & Y and
        ' "Text1" & Y, so Y = 45 finds Label145 and Text145 and puts both at ScrRate * 800 +
        ' ScrRate * 1500 = ScrRate * 2300. A name with no matching control gives Nothing, and
        ' setting a property on it throws.
        For Y = 40 To 50
            CType(Me.Controls("Label1" & Y), System.Windows.Forms.Label).Visible = True
            CType(Me.Controls("Label1" & Y), System.Windows.Forms.Label).Top = ScrRate * 800 + ScrRate * 300 * (Y - 40)
            CType(Me.Controls("Label1" & Y), System.Windows.Forms.Label).Left = Me.Left + ScrRate2 * 0
            CType(Me.Controls("Label1" & Y), System.Windows.Forms.Label).Width = ScrRate2 * 1000
            CType(Me.Controls("Label1" & Y), System.Windows.Forms.Label).Height = ScrRate * 300

            CType(Me.Controls("Text1" & Y), System.Windows.Forms.TextBox).Visible = True
            CType(Me.Controls("Text1" & Y), System.Windows.Forms.TextBox).Top = ScrRate * 800 + ScrRate * 300 * (Y - 40)
            CType(Me.Controls("Text1" & Y), System.Windows.Forms.TextBox).Left = Me.Left + CType(Me.Controls("Label1" & Y), System.Windows.Forms.Label).Left + CType(Me.Controls("Label1" & Y), System.Windows.Forms.Label).Width
            CType(Me.Controls("Text1" & Y), System.Windows.Forms.TextBox).Width = ScrRate2 * 8000
            CType(Me.Controls("Text1" & Y), System.Windows.Forms.TextBox).Height = ScrRate * 300
        Next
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
        ' MaxLength limits only what is typed, not text set in code: 15 characters for the code
        ' and 80 for each description line.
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
    ''' For a new entry a row is added and saved at once with every field set to "" for adVarWChar
    ''' and 0 for any other type, so no column stays null. For an edit, only null fields are
    ''' cleared, with a save after each one changed.
    ''' </summary>
    Sub BigClassItemSave()
        Dim Cnt As Integer
        Dim Work As Integer
        If Para2 = "AD" Then
            Rs1.AddNew()
            Work = Rs1.Fields.Count - 1
            For Cnt = 0 To Work
                If Rs1.Fields(Cnt).Type = DataTypeEnum.adVarWChar Then
                    Rs1.Fields(Cnt).Value = ""
                Else
                    Rs1.Fields(Cnt).Value = 0
                End If
            Next
            Rs1.Update()
        Else
            Work = Rs1.Fields.Count - 1
            For Cnt = 0 To Work
                If IsDBNull(Rs1.Fields(Cnt).Value) Then
                    If Rs1.Fields(Cnt).Type = DataTypeEnum.adVarWChar Then
                        Rs1.Fields(Cnt).Value = ""
                    Else
                        Rs1.Fields(Cnt).Value = 0
                    End If
                    Rs1.Update()
                End If
            Next
        End If
        ' The boxes are copied after the row is prepared, so the defaults above remain only in
        ' columns these lines do not set.
        Rs1.Fields("CODE").Value = Text140.Text
        Rs1.Fields("DESEN1").Value = Text141.Text
        Rs1.Fields("DESEN2").Value = Text142.Text
        Rs1.Fields("DESEN3").Value = Text143.Text
        Rs1.Fields("DESEN4").Value = Text144.Text
        Rs1.Fields("DESEN5").Value = Text145.Text
        ' This tests the typed first Chinese line in Text146. When it is blank, the five Chinese
        ' columns get the English boxes Text141 to Text145 instead. A new row takes this path only
        ' when Text146 is blank, like any other row.
        If Trim(Text146.Text) <> "" Then
            Rs1.Fields("DESCH1").Value = Text146.Text
            Rs1.Fields("DESCH2").Value = Text147.Text
            Rs1.Fields("DESCH3").Value = Text148.Text
            Rs1.Fields("DESCH4").Value = Text149.Text
            Rs1.Fields("DESCH5").Value = Text150.Text
        Else
            Rs1.Fields("DESCH1").Value = Text141.Text
            Rs1.Fields("DESCH2").Value = Text142.Text
            Rs1.Fields("DESCH3").Value = Text143.Text
            Rs1.Fields("DESCH4").Value = Text144.Text
            Rs1.Fields("DESCH5").Value = Text145.Text
        End If
        ' One Update saves the code and all ten description columns; PageBeginItem then takes the
        ' saved CODE before BigClassItemShow is called.
        Rs1.Update()
        PageBeginItem = Rs1.Fields("CODE").Value
        BigClassItemShow()
    End Sub
    ''' <summary>
    ''' Shows the customer payment-remark screen for the row Rs1 is on. There is no new-entry
    ''' branch, so Rs1 must already be on a row. Nulls are cleared and saved as in BigClassAdAm
    ''' before thirty fields, two heading lines and twenty-eight remark lines, fill Text140 to
    ''' Text169.
    ''' </summary>
    Sub NtuCsRmkAmd()
        ControlHide()
        Dim Cnt As Integer
        Dim Work As Integer
        Work = Rs1.Fields.Count - 1
        For Cnt = 0 To Work
            If IsDBNull(Rs1.Fields(Cnt).Value) Then
                If Rs1.Fields(Cnt).Type = DataTypeEnum.adVarWChar Then
                    Rs1.Fields(Cnt).Value = ""
                Else
                    Rs1.Fields(Cnt).Value = 0
                End If
            End If
        Next
        Rs1.Update()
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
        LblExp0.Visible = True
        LblExp0.Top = 0
        ' Here the banner's top and left offsets are not scaled by ScrRate or ScrRate2.
        LblExp0.Left = Me.Left + 1000
        LblExp0.Width = ScrRate2 * 9600
        LblExp0.Height = ScrRate * 300
        LblExp0.Text = "該客戶的付款附註條款, 請於此改. 輸完後按 PAGEDOWN 鍵存檔 !!"
        Dim Y As Integer
        ' Thirty pairs, Y = 40 to 69, spaced 225 scaled units apart, with each box 100 scaled
        ' units below its label. For Y = 42 the label top is ScrRate * 750 and the box top ScrRate
        ' * 850.
        For Y = 40 To 69
            CType(Me.Controls("Label1" & Y), System.Windows.Forms.Label).Visible = True
            CType(Me.Controls("Label1" & Y), System.Windows.Forms.Label).Top = ScrRate * 300 + ScrRate * 225 * (Y - 40)
            CType(Me.Controls("Label1" & Y), System.Windows.Forms.Label).Left = Me.Left + ScrRate2 * 0
            CType(Me.Controls("Label1" & Y), System.Windows.Forms.Label).Width = ScrRate2 * 800
            CType(Me.Controls("Label1" & Y), System.Windows.Forms.Label).Height = ScrRate * 225

            CType(Me.Controls("Text1" & Y), System.Windows.Forms.TextBox).Visible = True
            CType(Me.Controls("Text1" & Y), System.Windows.Forms.TextBox).Top = ScrRate * 400 + ScrRate * 225 * (Y - 40)
            CType(Me.Controls("Text1" & Y), System.Windows.Forms.TextBox).Left = Me.Left + CType(Me.Controls("Label1" & Y), System.Windows.Forms.Label).Left + CType(Me.Controls("Label1" & Y), System.Windows.Forms.Label).Width
            ' Y 40 and 41 are the two heading boxes, 4800 wide; the remark boxes are 8800 wide.
            If Y <= 41 Then
                CType(Me.Controls("Text1" & Y), System.Windows.Forms.TextBox).Width = ScrRate2 * 4800
            Else
                CType(Me.Controls("Text1" & Y), System.Windows.Forms.TextBox).Width = ScrRate2 * 8800
            End If
            CType(Me.Controls("Text1" & Y), System.Windows.Forms.TextBox).Height = ScrRate * 225
        Next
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
