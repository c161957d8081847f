' Handles the clicks of five buttons that each pick a group numbered 7 to 11. Each handler stores
' its group number in T2 first. Only when Para2 equals "SET" does it go on to three steps: it
' stacks fifteen label and text-box pairs in a column to the right of Cmd10, sets the label
' captions for that group, and loads each text box from the current record of Rs1. All five
' handlers reuse the same thirty controls, so the handler that ran last decides what the rows
' show.
Imports VB = Microsoft.VisualBasic
Imports System.Environment
Imports Microsoft.Office.Interop
Imports ADODB

Partial Public Class ExpMix
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Selects group 7. In setup mode it lays out the rows, captions them and fills them from the
    ''' Rs1 fields R070 to R0714.
    ''' </summary>
    Private Sub Cmd17_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd17.Click
        ' T2 is set before the Para2 check, so the chosen group is recorded even when the rows are
        ' not rebuilt.
        T2 = 7
        ' Everything below runs only in setup mode. Outside it, a click changes T2 and leaves the
        ' rows as they were.
        If Para2 = "SET" Then
            For i As Integer = 0 To 14
                ' Controls are found by building the name from the index, so i = 10 looks up
                ' "Label110" and "Text810". This only works while the form keeps controls named
                ' Label10 to Label114 and Text80 to Text814.
                Me.Controls("Label1" & i).Visible = True
                ' AutoSize is turned off so the Width and Height set below stay fixed when the
                ' caption text changes later.
                Me.Controls("Label1" & i).AutoSize = False
                ' Rows start level with Cmd10 and step down by ScrRate * 300 each. For example,
                ' with ScrRate = 0.1, row 3 sits 90 units below Cmd10.Top.
                Me.Controls("Label1" & i).Top = Cmd10.Top + ScrRate * i * 300
                ' Every label starts a small ScrRate2-scaled gap past Cmd10's right edge, so the
                ' column follows Cmd10 wherever it is placed.
                Me.Controls("Label1" & i).Left = Cmd10.Left + Cmd10.Width + ScrRate2 * 30
                Me.Controls("Label1" & i).Height = ScrRate * 300
                Me.Controls("Label1" & i).Width = ScrRate2 * 2000
                Me.Controls("Text8" & i).Visible = True
                Me.Controls("Text8" & i).Top = Me.Controls("Label1" & i).Top
                ' The text box is placed right against the label's right edge. This reads the
                ' label's Width, so the label must be sized before this line runs.
                Me.Controls("Text8" & i).Left = Me.Controls("Label1" & i).Left + Me.Controls("Label1" & i).Width
                Me.Controls("Text8" & i).Height = ScrRate * 300
                Me.Controls("Text8" & i).Width = ScrRate2 * 200
            Next
            ' A row whose caption is set to an empty string still shows its text box, because
            ' every row was made visible above.
            Label10.Text = "*裝箱單資料添加"
            Label11.Text = "*裝箱單修刪插印轉"
            Label12.Text = "*商業發票  ' '   "
            ' Rows 3 and 4 get captions only for CaseType STA, STB or STM. For any other CaseType
            ' they are blanked.
            If CaseType = "STA" Or CaseType = "STB" Or CaseType = "STM" Then Label13.Text = "修改CBC,押匯資料[簡易]" Else Label13.Text = ""
            If CaseType = "STA" Or CaseType = "STB" Or CaseType = "STM" Then Label14.Text = "PI + PKG 一起複製" Else Label14.Text = ""
            Label15.Text = ""
            Label16.Text = ""
            Label17.Text = ""
            Label18.Text = ""
            Label19.Text = "* 出貨通知"
            Label110.Text = "*修改報關押匯單價品名"
            ' Row 11 is captioned only for CaseType HKS.
            If CaseType = "HKS" Then Label111.Text = "*裝箱單轉 EXCEL [特]" Else Label111.Text = ""
            Label112.Text = ""
            Label113.Text = ""
            Label114.Text = ""
            ' The field name is "R", then the group as two digits, then the row index. Rs1 must be
            ' on a record that has all fifteen fields. A field holding Null cannot be converted to
            ' the string that Text takes.
            Text80.Text = Rs1.Fields("R070").Value
            Text81.Text = Rs1.Fields("R071").Value
            Text82.Text = Rs1.Fields("R072").Value
            Text83.Text = Rs1.Fields("R073").Value
            Text84.Text = Rs1.Fields("R074").Value
            Text85.Text = Rs1.Fields("R075").Value
            Text86.Text = Rs1.Fields("R076").Value
            Text87.Text = Rs1.Fields("R077").Value
            Text88.Text = Rs1.Fields("R078").Value
            Text89.Text = Rs1.Fields("R079").Value
            ' From row 10 on, the index adds two characters, so group 7 row 10 reads "R0710", not
            ' "R071" followed by a digit.
            Text810.Text = Rs1.Fields("R0710").Value
            Text811.Text = Rs1.Fields("R0711").Value
            Text812.Text = Rs1.Fields("R0712").Value
            Text813.Text = Rs1.Fields("R0713").Value
            Text814.Text = Rs1.Fields("R0714").Value
        End If
    End Sub

    ''' <summary>
    ''' Selects group 8 and loads the fields R080 to R0814. The layout loop is the same as in group
    ''' 7.
    ''' </summary>
    Private Sub Cmd18_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd18.Click
        T2 = 8
        If Para2 = "SET" Then
            For i As Integer = 0 To 14
                Me.Controls("Label1" & i).Visible = True
                Me.Controls("Label1" & i).AutoSize = False
                Me.Controls("Label1" & i).Top = Cmd10.Top + ScrRate * i * 300
                Me.Controls("Label1" & i).Left = Cmd10.Left + Cmd10.Width + ScrRate2 * 30
                Me.Controls("Label1" & i).Height = ScrRate * 300
                Me.Controls("Label1" & i).Width = ScrRate2 * 2000
                Me.Controls("Text8" & i).Visible = True
                Me.Controls("Text8" & i).Top = Me.Controls("Label1" & i).Top
                Me.Controls("Text8" & i).Left = Me.Controls("Label1" & i).Left + Me.Controls("Label1" & i).Width
                Me.Controls("Text8" & i).Height = ScrRate * 300
                Me.Controls("Text8" & i).Width = ScrRate2 * 200
            Next
            Label10.Text = ""
            Label11.Text = ""
            Label12.Text = ""
            Label13.Text = ""
            Label14.Text = "*修改押匯文件專用系統[合併]"
            Label15.Text = "*系統內[跨系統]合併出貨"
            ' Rows 6 to 9 depend on CaseType. STA, STB and STM fill rows 6 and 7 and blank rows 8
            ' and 9.
            If CaseType = "STA" Or CaseType = "STB" Or CaseType = "STM" Then
                Label16.Text = "*修改押匯文件 2 [合併]"
                Label17.Text = "*系統內[跨系統]合併出貨 2"
                Label18.Text = ""
                Label19.Text = ""
            Else
                ' HKS fills all four of rows 6 to 9. Any other CaseType leaves all four empty.
                If CaseType = "HKS" Then
                    Label16.Text = "*SASO 基本資料"
                    Label17.Text = "*SASO 船務作業[單批]"
                    Label18.Text = "*SASO 船務作業[合併]"
                    Label19.Text = "*出貨通知"
                Else
                    Label16.Text = ""
                    Label17.Text = ""
                    Label18.Text = ""
                    Label19.Text = ""
                End If
            End If
            Label110.Text = "*有裝箱明細的出貨通知"
            Label111.Text = ""
            Label112.Text = ""
            Label113.Text = ""
            Label114.Text = ""
            ' The group number is written as "08" in these field names, matching the two-digit
            ' pattern used in group 7.
            Text80.Text = Rs1.Fields("R080").Value
            Text81.Text = Rs1.Fields("R081").Value
            Text82.Text = Rs1.Fields("R082").Value
            Text83.Text = Rs1.Fields("R083").Value
            Text84.Text = Rs1.Fields("R084").Value
            Text85.Text = Rs1.Fields("R085").Value
            Text86.Text = Rs1.Fields("R086").Value
            Text87.Text = Rs1.Fields("R087").Value
            Text88.Text = Rs1.Fields("R088").Value
            Text89.Text = Rs1.Fields("R089").Value
            Text810.Text = Rs1.Fields("R0810").Value
            Text811.Text = Rs1.Fields("R0811").Value
            Text812.Text = Rs1.Fields("R0812").Value
            Text813.Text = Rs1.Fields("R0813").Value
            Text814.Text = Rs1.Fields("R0814").Value
        End If
    End Sub

    ''' <summary>
    ''' Selects group 9 and loads the fields R090 to R0914. Only rows 0 and 4 get captions.
    ''' </summary>
    Private Sub Cmd19_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd19.Click
        T2 = 9
        If Para2 = "SET" Then
            For i As Integer = 0 To 14
                Me.Controls("Label1" & i).Visible = True
                Me.Controls("Label1" & i).AutoSize = False
                Me.Controls("Label1" & i).Top = Cmd10.Top + ScrRate * i * 300
                Me.Controls("Label1" & i).Left = Cmd10.Left + Cmd10.Width + ScrRate2 * 30
                Me.Controls("Label1" & i).Height = ScrRate * 300
                Me.Controls("Label1" & i).Width = ScrRate2 * 2000
                Me.Controls("Text8" & i).Visible = True
                Me.Controls("Text8" & i).Top = Me.Controls("Label1" & i).Top
                Me.Controls("Text8" & i).Left = Me.Controls("Label1" & i).Left + Me.Controls("Label1" & i).Width
                Me.Controls("Text8" & i).Height = ScrRate * 300
                Me.Controls("Text8" & i).Width = ScrRate2 * 200
            Next
            ' Captions are assigned for all fifteen rows, including the empty ones. This clears
            ' any text left over from another group's handler.
            Label10.Text = "*工廠應付款計算"
            Label11.Text = ""
            Label12.Text = ""
            Label13.Text = ""
            Label14.Text = "*工廠應付款計算[合併]"
            Label15.Text = ""
            Label16.Text = ""
            Label17.Text = ""
            Label18.Text = ""
            Label19.Text = ""
            Label110.Text = ""
            Label111.Text = ""
            Label112.Text = ""
            Label113.Text = ""
            Label114.Text = ""
            ' Each of these fields is read from Rs1's current record, in the same way and with the
            ' same needs as in group 7.
            Text80.Text = Rs1.Fields("R090").Value
            Text81.Text = Rs1.Fields("R091").Value
            Text82.Text = Rs1.Fields("R092").Value
            Text83.Text = Rs1.Fields("R093").Value
            Text84.Text = Rs1.Fields("R094").Value
            Text85.Text = Rs1.Fields("R095").Value
            Text86.Text = Rs1.Fields("R096").Value
            Text87.Text = Rs1.Fields("R097").Value
            Text88.Text = Rs1.Fields("R098").Value
            Text89.Text = Rs1.Fields("R099").Value
            Text810.Text = Rs1.Fields("R0910").Value
            Text811.Text = Rs1.Fields("R0911").Value
            Text812.Text = Rs1.Fields("R0912").Value
            Text813.Text = Rs1.Fields("R0913").Value
            Text814.Text = Rs1.Fields("R0914").Value
        End If
    End Sub

    ''' <summary>
    ''' Selects group 10. Every caption is set to an empty string, but the fifteen text boxes are
    ''' still shown and filled from the fields R100 to R1014.
    ''' </summary>
    Private Sub Cmd110_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd110.Click
        T2 = 10
        If Para2 = "SET" Then
            For i As Integer = 0 To 14
                Me.Controls("Label1" & i).Visible = True
                Me.Controls("Label1" & i).AutoSize = False
                Me.Controls("Label1" & i).Top = Cmd10.Top + ScrRate * i * 300
                Me.Controls("Label1" & i).Left = Cmd10.Left + Cmd10.Width + ScrRate2 * 30
                Me.Controls("Label1" & i).Height = ScrRate * 300
                Me.Controls("Label1" & i).Width = ScrRate2 * 2000
                Me.Controls("Text8" & i).Visible = True
                Me.Controls("Text8" & i).Top = Me.Controls("Label1" & i).Top
                Me.Controls("Text8" & i).Left = Me.Controls("Label1" & i).Left + Me.Controls("Label1" & i).Width
                Me.Controls("Text8" & i).Height = ScrRate * 300
                Me.Controls("Text8" & i).Width = ScrRate2 * 200
            Next
            ' Blanking every label clears the captions that the previous group's handler wrote
            ' into these shared controls.
            Label10.Text = ""
            Label11.Text = ""
            Label12.Text = ""
            Label13.Text = ""
            Label14.Text = ""
            Label15.Text = ""
            Label16.Text = ""
            Label17.Text = ""
            Label18.Text = ""
            Label19.Text = ""
            Label110.Text = ""
            Label111.Text = ""
            Label112.Text = ""
            Label113.Text = ""
            Label114.Text = ""
            ' The group is now written as "10", so row 0 reads "R100" and row 9 reads "R109".
            Text80.Text = Rs1.Fields("R100").Value
            Text81.Text = Rs1.Fields("R101").Value
            Text82.Text = Rs1.Fields("R102").Value
            Text83.Text = Rs1.Fields("R103").Value
            Text84.Text = Rs1.Fields("R104").Value
            Text85.Text = Rs1.Fields("R105").Value
            Text86.Text = Rs1.Fields("R106").Value
            Text87.Text = Rs1.Fields("R107").Value
            Text88.Text = Rs1.Fields("R108").Value
            Text89.Text = Rs1.Fields("R109").Value
            ' Row 10 gives "R1010": the group "10" followed by the index "10".
            Text810.Text = Rs1.Fields("R1010").Value
            Text811.Text = Rs1.Fields("R1011").Value
            Text812.Text = Rs1.Fields("R1012").Value
            Text813.Text = Rs1.Fields("R1013").Value
            Text814.Text = Rs1.Fields("R1014").Value
        End If
    End Sub

    ''' <summary>
    ''' Selects group 11. It captions rows 0, 2 and 5 and loads the fields R110 to R1114.
    ''' </summary>
    Private Sub Cmd111_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd111.Click
        T2 = 11
        If Para2 = "SET" Then
            For i As Integer = 0 To 14
                Me.Controls("Label1" & i).Visible = True
                Me.Controls("Label1" & i).AutoSize = False
                Me.Controls("Label1" & i).Top = Cmd10.Top + ScrRate * i * 300
                Me.Controls("Label1" & i).Left = Cmd10.Left + Cmd10.Width + ScrRate2 * 30
                Me.Controls("Label1" & i).Height = ScrRate * 300
                Me.Controls("Label1" & i).Width = ScrRate2 * 2000
                Me.Controls("Text8" & i).Visible = True
                Me.Controls("Text8" & i).Top = Me.Controls("Label1" & i).Top
                Me.Controls("Text8" & i).Left = Me.Controls("Label1" & i).Left + Me.Controls("Label1" & i).Width
                Me.Controls("Text8" & i).Height = ScrRate * 300
                Me.Controls("Text8" & i).Width = ScrRate2 * 200
            Next
            ' These captions do not depend on CaseType, so every case type sees the same three
            ' rows labelled.
            Label10.Text = "客戶別接單統計"
            Label11.Text = ""
            Label12.Text = "工廠別下單統計"
            Label13.Text = ""
            Label14.Text = ""
            Label15.Text = "年度總接單統計"
            Label16.Text = ""
            Label17.Text = ""
            Label18.Text = ""
            Label19.Text = ""
            Label110.Text = ""
            Label111.Text = ""
            Label112.Text = ""
            Label113.Text = ""
            Label114.Text = ""
            ' Row 0 of group 11 reads "R110", that is "R" then "11" then "0".
            Text80.Text = Rs1.Fields("R110").Value
            Text81.Text = Rs1.Fields("R111").Value
            Text82.Text = Rs1.Fields("R112").Value
            Text83.Text = Rs1.Fields("R113").Value
            Text84.Text = Rs1.Fields("R114").Value
            Text85.Text = Rs1.Fields("R115").Value
            Text86.Text = Rs1.Fields("R116").Value
            Text87.Text = Rs1.Fields("R117").Value
            Text88.Text = Rs1.Fields("R118").Value
            Text89.Text = Rs1.Fields("R119").Value
            ' Row 10 gives "R1110". As in every group, rows 10 to 14 append a two-digit index.
            Text810.Text = Rs1.Fields("R1110").Value
            Text811.Text = Rs1.Fields("R1111").Value
            Text812.Text = Rs1.Fields("R1112").Value
            Text813.Text = Rs1.Fields("R1113").Value
            Text814.Text = Rs1.Fields("R1114").Value
        End If
    End Sub

End Class
