' Shows the edit (or delete) screen for one factory record that has already been read into Rs1,
' and otherwise hands off to OdrRmkItemAmd. When ScreenTurns is "1", it copies the record into
' thirty text boxes, sets their captions and length limits, and lays them out in two columns with
' a hint label beside each box. Para2 "DL" changes only the prompt wording to deletion. Para3
' "ADVANCE" uses boxes 119–129 for extra settings instead of branch-office details. Controls are
' found by building names such as "Label1" & II, so the control numbering must stay as it is.
Imports System.Data.Sql
Imports System.Data.SqlClient
Imports System.Data.DataSet
Imports System.Data.DataTable
Imports System.Net.Mail

Partial Public Class CsFaAllAdAm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' ControlHide and CloseAutoSize always run first. Only ScreenTurns "1" or "2" does anything
    ''' after that, and any other value leaves the form with only those two calls applied.
    ''' </summary>
    Sub FctyListItemAmd()
        Call ControlHide()
        Call CloseAutoSize()
        ' Rs1 must already be on the wanted record, because every field below is read from its
        ' current row.
        If ScreenTurns = "1" Then
            LblExp0.Visible = True
            LblExp0.Top = 0
            LblExp0.Left = 0
            ' Horizontal sizes are base units times ScrRate2, and vertical sizes are base units
            ' times ScrRate. For example, with ScrRate 1 this label is 300 high.
            LblExp0.Width = ScrRate2 * 8000
            LblExp0.Height = ScrRate * 300
            ' The same fields are loaded in delete mode. Only the prompt and button texts differ,
            ' telling the user to press PAGEDOWN or Cmd20 to delete, or F4 to cancel.
            If Para2 = "DL" Then
                LblExp0.Text = "這筆資料已經調出, 按 PAGEDOWN 鍵就刪除. 不要刪除請按 F4 鍵 !! "
            Else
                LblExp0.Text = "這筆資料已經建檔, 可於此修改, 改完後按 PAGEDOWN 鍵存檔 !!"
            End If
            Cmd20.Visible = True
            Cmd20.Top = LblExp0.Top
            Cmd20.Left = ScrRate2 * 6800
            Cmd20.Height = ScrRate * 600
            Cmd20.Width = ScrRate2 * 2500
            Cmd20.ForeColor = Color.Red
            Cmd20.Font = New Font("細明體", CSng(FontRate * 9), FontStyle.Bold)
            If Para2 = "DL" Then
                Cmd20.Text = "或點此按鈕刪除,不刪按 F4"
            Else
                Cmd20.Text = "或點此按鈕存檔"
            End If
            ' Unlike the ADVANCE columns below, these columns are assigned with no IsDBNull check,
            ' so they are expected to hold values.
            Text10.Text = Rs1.Fields("CODE").Value
            Text11.Text = Rs1.Fields("SNME").Value
            Text12.Text = Rs1.Fields("NAME").Value
            Text13.Text = Rs1.Fields("ADD1").Value
            Text14.Text = Rs1.Fields("ADD2").Value
            Text15.Text = Rs1.Fields("MAILCODE").Value
            Text16.Text = Rs1.Fields("TEL1").Value
            Text17.Text = Rs1.Fields("TEL2").Value
            Text18.Text = Rs1.Fields("FAX1").Value
            Text19.Text = Rs1.Fields("FAX2").Value
            Text110.Text = Rs1.Fields("EMAIL1").Value
            Text111.Text = Rs1.Fields("EMAIL2").Value
            Text112.Text = Rs1.Fields("REGISNBR").Value
            Text113.Text = Rs1.Fields("UNINBR").Value
            Text114.Text = Rs1.Fields("PROD").Value
            Text115.Text = Rs1.Fields("BOSS").Value
            Text116.Text = Rs1.Fields("OPER").Value
            Text117.Text = Rs1.Fields("ASIT").Value
            Text118.Text = Rs1.Fields("SHIP").Value
            ' In ADVANCE mode, Text119–Text125 take NAME2, ADD3, ADD4, CSTDLR, CFTCBM, CNTYCODE
            ' and TAXRATE. Each one falls back to a blank when the column is NULL.
            If Para3 = "ADVANCE" Then
                If IsDBNull(Rs1.Fields("NAME2").Value) = False Then
                    Text119.Text = Rs1.Fields("NAME2").Value
                Else
                    Text119.Text = ""
                End If
                If IsDBNull(Rs1.Fields("ADD3").Value) = False Then

                    Text120.Text = Rs1.Fields("ADD3").Value
                Else
                    Text120.Text = ""
                End If
                If IsDBNull(Rs1.Fields("ADD4").Value) = False Then

                    Text121.Text = Rs1.Fields("ADD4").Value
                Else
                    Text121.Text = ""
                End If
                If IsDBNull(Rs1.Fields("CSTDLR").Value) = False Then

                    Text122.Text = Rs1.Fields("CSTDLR").Value
                Else
                    Text122.Text = ""
                End If
                If IsDBNull(Rs1.Fields("CFTCBM").Value) = False Then

                    Text123.Text = Rs1.Fields("CFTCBM").Value
                Else
                    Text123.Text = ""
                End If
                If IsDBNull(Rs1.Fields("CNTYCODE").Value) = False Then

                    Text124.Text = Rs1.Fields("CNTYCODE").Value
                Else
                    Text124.Text = ""
                End If
                ' A NULL tax rate gets a default chosen by Version: "TW" gives "0.05", "CN" gives
                ' "0.17", and anything else gives "0". For example, Version "CN" with a NULL
                ' TAXRATE shows 0.17.
                If IsDBNull(Rs1.Fields("TAXRATE").Value) = False Then

                    Text125.Text = Rs1.Fields("TAXRATE").Value
                Else
                    If Version = "TW" Then
                        Text125.Text = "0.05"
                    Else
                        If Version = "CN" Then
                            Text125.Text = "0.17"
                        Else
                            Text125.Text = "0"
                        End If
                    End If
                End If
                ' Text126 and Text127 hold usage notes, not data. The first says to enter 1 for
                ' CFT or 2 for CBM in the volume field. The second says to enter EN for English
                ' order printing, or leave it blank for Chinese.
                Text126.Text = "材積計算: CFT 輸 1 , CBM 輸 2"
                Text127.Text = "訂單格式: 要印英文請輸入 EN , 中文者空白就好"
                Text128.Text = ""
                Text129.Text = ""
            Else
                ' Outside ADVANCE mode, the eleven SUB* branch columns fill Text119–Text129 in
                ' order, again with no NULL checks.
                Text119.Text = Rs1.Fields("SUBNAME").Value
                Text120.Text = Rs1.Fields("SUBADD1").Value
                Text121.Text = Rs1.Fields("SUBADD2").Value
                Text122.Text = Rs1.Fields("SUBTEL1").Value
                Text123.Text = Rs1.Fields("SUBTEL2").Value
                Text124.Text = Rs1.Fields("SUBFAX1").Value
                Text125.Text = Rs1.Fields("SUBFAX2").Value
                Text126.Text = Rs1.Fields("SUBEMAIL1").Value
                Text127.Text = Rs1.Fields("SUBEMAIL2").Value
                Text128.Text = Rs1.Fields("SUBOPER").Value
                Text129.Text = Rs1.Fields("SUBASIT").Value
            End If
            ' Left column, indices 0–14. "Text1" & II yields Text10…Text114. Each row is 300 below
            ' the previous one, starting at 1000, so II = 3 gives a top of 1900 when ScrRate is 1.
            ' Each box starts where its label ends.
            For II As Integer = 0 To 14
                Me.Controls("Label1" & II).Visible = True
                Me.Controls("Label1" & II).Top = ScrRate * 1000 + ScrRate * 300 * II
                Me.Controls("Label1" & II).Left = ScrRate2 * 0
                Me.Controls("Label1" & II).Width = ScrRate2 * 800
                Me.Controls("Label1" & II).Height = ScrRate * 300
                Me.Controls("Text1" & II).Visible = True
                Me.Controls("Text1" & II).Top = ScrRate * 1000 + ScrRate * 300 * II
                Me.Controls("Text1" & II).Left = Me.Controls("Label1" & II).Left + Me.Controls("Label1" & II).Width
                Me.Controls("Text1" & II).Width = ScrRate2 * 3000
                Me.Controls("Text1" & II).Height = ScrRate * 300
            Next II

            ' Right column, indices 15–29. It restarts at the first row through II - 15, so II =
            ' 20 gets a top of 1000 + 5 × 300 = 2500. Its labels start at 4800.
            For II As Integer = 15 To 29
                Me.Controls("Label1" & II).Visible = True
                Me.Controls("Label1" & II).Top = ScrRate * 1000 + ScrRate * 300 * (II - 15)
                Me.Controls("Label1" & II).Left = ScrRate2 * 4800
                Me.Controls("Label1" & II).Width = ScrRate2 * 800
                Me.Controls("Label1" & II).Height = ScrRate * 300
                Me.Controls("Text1" & II).Visible = True
                Me.Controls("Text1" & II).Top = Me.Controls("Label1" & II).Top
                Me.Controls("Text1" & II).Left = Me.Controls("Label1" & II).Left + Me.Controls("Label1" & II).Width
                Me.Controls("Text1" & II).Width = ScrRate2 * 3000
                Me.Controls("Text1" & II).Height = ScrRate * 300
            Next II
            ' Text129 is the last right-column row, with a top of 1000 + 14 × 300 = 5200. So
            ' Cmd120 lands at 5600, with ScrRate 1.
            Cmd120.Visible = True
            Cmd120.ForeColor = Color.Blue
            Cmd120.Top = Text129.Top + ScrRate * 400
            Cmd120.Left = ScrRate2 * 6500
            Cmd120.Width = ScrRate2 * 3000
            Cmd120.Height = ScrRate * 400
            Cmd120.Text = "請點此看這些代碼的用途"

            ' HelpCode is only assigned when Para is "FALIST". The following test is therefore
            ' true exactly when Para is "FALIST", and then CmdHelp shares Cmd120's row at the left
            ' edge.
            If Para = "FALIST" Then ExpBrarorexA.HelpCode = "FctyListItemAmd"
            If Para = "FALIST" And ExpBrarorexA.HelpCode = "FctyListItemAmd" Then
                CmdHelp.Visible = True
                CmdHelp.Top = Cmd120.Top
                CmdHelp.Left = 0
                CmdHelp.Height = ScrRate * 400
                CmdHelp.Width = ScrRate2 * 3000
                CmdHelp.Text = "您可以點此按鈕看操作說明"
            End If

            ' Labels 110–129 take these captions. The text "Label1" & 10 becomes Label110, so
            ' these are the same controls the loops positioned.
            Label10.Text = "工廠代碼"
            Label11.Text = "工廠簡名"
            Label12.Text = "工廠全名"
            Label13.Text = "地址1 行"
            Label14.Text = "地止2 行"
            Label15.Text = "郵遞區號"
            Label16.Text = "電話   1"
            Label17.Text = "電話   2"
            Label18.Text = "傳真   1"
            Label19.Text = "傳真   2"
            Label110.Text = "EMAIL  1"
            Label111.Text = "EMAIL  2"
            Label112.Text = "登記證號"
            Label113.Text = "統一編號"
            Label114.Text = "產品項目"
            Label115.Text = "  負責人"
            Label116.Text = "業務經辦"
            Label117.Text = "助理人員"
            Label118.Text = "船務人員"
            ' These captions must match the branch chosen when loading. ADVANCE marks 126–129 as
            ' unused, and the other mode names the branch-office fields.
            If Para3 = "ADVANCE" Then
                Label119.Text = "廠名 2行"
                Label120.Text = "地址 3行"
                Label121.Text = "地址 4行"
                Label122.Text = "成本幣別"
                Label123.Text = "材積計算"
                Label124.Text = "訂單格式"
                Label125.Text = "營業稅率"
                Label126.Text = "無用途"
                Label127.Text = "無用途"
                Label128.Text = "無用途"
                Label129.Text = "無用途"

            Else
                Label119.Text = "分廠全名"
                Label120.Text = "分廠地址"
                Label121.Text = "地址2 行"
                Label122.Text = "分廠電話"
                Label123.Text = "電話   2"
                Label124.Text = "分廠傳真"
                Label125.Text = "傳真   2"
                Label126.Text = "分廠EMAIL"
                Label127.Text = "EMAIL  2"
                Label128.Text = "分廠經辦"
                Label129.Text = "分廠助理"
            End If
            ' These limits are repeated in the hint texts of Label170–Label199. A change to one
            ' must be matched in the other.
            Text10.MaxLength = 8
            Text11.MaxLength = 8
            Text12.MaxLength = 30
            Text13.MaxLength = 30
            Text14.MaxLength = 30
            Text15.MaxLength = 7
            Text16.MaxLength = 30
            Text17.MaxLength = 30
            Text18.MaxLength = 20
            Text19.MaxLength = 20
            Text110.MaxLength = 40
            Text111.MaxLength = 40
            Text112.MaxLength = 12
            Text113.MaxLength = 10
            Text114.MaxLength = 30
            Text115.MaxLength = 30
            Text116.MaxLength = 30
            Text117.MaxLength = 30
            Text118.MaxLength = 30
            Text119.MaxLength = 30
            Text120.MaxLength = 30
            Text121.MaxLength = 30
            ' ADVANCE narrows the currency, volume-mode and order-format boxes to 3, 1 and 3
            ' characters. The volume mode is a single digit, 1 or 2.
            If Para3 = "ADVANCE" Then
                Text122.MaxLength = 3
                Text123.MaxLength = 1
                Text124.MaxLength = 3
            Else
                Text122.MaxLength = 15
                Text123.MaxLength = 15
                Text124.MaxLength = 15
            End If
            Text125.MaxLength = 15
            Text126.MaxLength = 30
            Text127.MaxLength = 30
            Text128.MaxLength = 30
            Text129.MaxLength = 30

            ' These widths replace the uniform 3000 set in the loops. They must be set before the
            ' hint loops, because each hint's Left is computed from its text box's width.
            Text10.Width = ScrRate2 * 1400
            Text11.Width = ScrRate2 * 1400
            Text12.Width = ScrRate2 * 3000
            Text13.Width = ScrRate2 * 3000
            Text14.Width = ScrRate2 * 3000
            Text15.Width = ScrRate2 * 1400
            Text16.Width = ScrRate2 * 3000
            Text17.Width = ScrRate2 * 3000
            Text18.Width = ScrRate2 * 2500
            Text19.Width = ScrRate2 * 2500
            Text110.Width = ScrRate2 * 3600
            Text111.Width = ScrRate2 * 3600
            Text112.Width = ScrRate2 * 1800
            Text113.Width = ScrRate2 * 1800
            Text114.Width = ScrRate2 * 3000
            Text115.Width = ScrRate2 * 3000
            Text116.Width = ScrRate2 * 3000
            Text117.Width = ScrRate2 * 3000
            Text118.Width = ScrRate2 * 3000
            Text119.Width = ScrRate2 * 3000
            Text120.Width = ScrRate2 * 3000
            Text121.Width = ScrRate2 * 3000
            Text122.Width = ScrRate2 * 2000
            Text123.Width = ScrRate2 * 2000
            Text124.Width = ScrRate2 * 2000
            If Para3 = "ADVANCE" Then
                Text125.Width = ScrRate2 * 3500
                Text126.Width = ScrRate2 * 3500
            Else
                Text125.Width = ScrRate2 * 2000
                Text126.Width = ScrRate2 * 3000
            End If
            Text127.Width = ScrRate2 * 3000
            Text128.Width = ScrRate2 * 3000
            Text129.Width = ScrRate2 * 3000

            ' Hint labels 70–84 pair with index II - 70 in the left column. Each takes the row of
            ' its label and starts right after that row's text box.
            For II As Integer = 70 To 84     ' 先修正Lbl 之 Width
                Me.Controls("Label1" & II).Visible = True
                Me.Controls("Label1" & II).Top = Me.Controls("Label1" & II - 70).Top
                Me.Controls("Label1" & II).Left = Me.Controls("Label1" & II - 70).Left + Me.Controls("Label1" & II - 70).Width + Me.Controls("Text1" & II - 70).Width
                ' Stretches the hint to the column edge at 4700. With ScrRate2 = 1
                ' and Text10 width 1400, Left is 0 + 800 + 1400 = 2200 and Width is 4700 - 2200 =
                ' 2500.
                Me.Controls("Label1" & II).Width = ScrRate2 * 4700 - Me.Controls("Label1" & II).Left
                Me.Controls("Label1" & II).Height = ScrRate * 300
            Next
            ' Right-column hints stretch to 9500. For II = 85, Label115 starts at 4800, plus its
            ' 800 width, plus Text115's 3000, giving a Left of 8600 and a Width of 9500 - 8600 =
            ' 900, with ScrRate2 1.
            For II As Integer = 85 To 99     ' 先修正Lbl 之 Width
                Me.Controls("Label1" & II).Visible = True
                Me.Controls("Label1" & II).Top = Me.Controls("Label1" & II - 70).Top
                Me.Controls("Label1" & II).Left = Me.Controls("Label1" & II - 70).Left + Me.Controls("Label1" & II - 70).Width + Me.Controls("Text1" & II - 70).Width
                Me.Controls("Label1" & II).Width = ScrRate2 * 9500 - Me.Controls("Label1" & II).Left
                Me.Controls("Label1" & II).Height = ScrRate * 300
            Next
            ' Each hint states the maximum length of its box, and matches the MaxLength set above
            ' for the same index.
            Label170.Text = "最多8碼"
            Label171.Text = "最多8碼,中文4字"
            Label172.Text = "最多30碼"
            Label173.Text = "最多30碼"
            Label174.Text = "最多30碼"
            Label175.Text = "最多7碼"
            Label176.Text = "最多30碼"
            Label177.Text = "最多30碼"
            Label178.Text = "最多20碼"
            Label179.Text = "最多20碼"
            Label180.Text = "40碼"
            Label181.Text = "40碼"
            Label182.Text = "最多12碼"
            Label183.Text = "最多10碼"
            Label184.Text = "最多30碼"
            Label185.Text = "最多30碼"
            Label186.Text = "最多30碼"
            Label187.Text = "最多30碼"
            Label188.Text = "最多30碼"
            Label189.Text = "最多30碼"
            Label190.Text = "最多30碼"
            Label191.Text = "最多30碼"
            ' In ADVANCE mode, hints for boxes 125–129 are blanked, because those rows hold the
            ' tax rate, usage notes or unused fields.
            If Para3 = "ADVANCE" Then
                Label192.Text = "最多3碼"
                Label193.Text = "最多1碼"
                Label194.Text = "最多3碼"
                Label195.Text = ""
                Label196.Text = ""
                Label197.Text = ""
                Label198.Text = ""
                Label199.Text = ""
            Else
                Label192.Text = "最多15碼"
                Label193.Text = "最多15碼"
                Label194.Text = "最多15碼"
                Label195.Text = "最多15碼"
                Label196.Text = "最多30碼"
                Label197.Text = "最多30碼"
                Label198.Text = "最多30碼"
                Label199.Text = "最多30碼"
            End If
            ' Puts the cursor on the factory code box so editing starts at the first field.
            Text10.Focus()
        End If
        ' This is a separate If rather than an ElseIf. It reads ScreenTurns again after the step
        ' "1" block has run.
        If ScreenTurns = "2" Then
            OdrRmkItemAmd()
        End If
    End Sub
End Class
