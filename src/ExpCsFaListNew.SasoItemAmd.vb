' Shows an entry form for one SASO record keyed by the number in TxtNbr0: blank for a new record,
' or filled from the current Rs1 row for an existing one. SasoItemAmd first hides controls through
' ControlHide, looks the key up with Rs1.Seek, and sets NewItem to "Y" or "N" depending on whether
' the lookup ran off the end. It then lays out 30 caption/text box pairs in two columns of 15 and
' sets their captions, input limits and widths. Next to each box it places a hint label repeating
' that box's MaxLength. Vertical positions scale by ScrRate and horizontal ones by ScrRate2, and
' focus ends on Text11.
Partial Public Class ExpCsFaListNew
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Controls are found by name as "Label1" &amp; J and "Text1" &amp; J, so index 0 maps to
    ''' Label10/Text10 and index 29 to Label129/Text129. Every such name for 0 to 29 and 70 to 99
    ''' has to exist on the form, or Me.Controls returns Nothing and the property set throws.
    ''' </summary>
    Sub SasoItemAmd()
        ControlHide()
        ' The seek key is the raw TxtNbr0 text, untrimmed. EOf afterwards means no row matched,
        ' which selects the blank-entry branch.
        Rs1.Seek(TxtNbr0.Text)
        If Rs1.EOf() Then
            NewItem = "Y"
            LblExp0.Visible = True
            LblExp0.Top = 0 : LblExp0.Left = Me.Left + 1000 : LblExp0.Width = ScrRate2 * 9600 : LblExp0.Height = ScrRate * 300
            LblExp0.Text = "這是一筆新的資料, 請依序輸入, 輸完後按 PAGEDOWN 鍵存檔 !!"

            ' Pairs 0-14 fill the left column and 15-29 the right. For example, J = 17 lands in
            ' row 2 of the right column, with Top = ScrRate*1000 + ScrRate*600 = ScrRate*1600 and
            ' Left = Me.Left + ScrRate2*4800, and its box starts ScrRate2*800 further right. Text
            ' boxes are emptied here so nothing from a previous record remains.
            For J As Integer = 0 To 29
                If J <= 14 Then
                    Me.Controls("Label1" & J).Visible = True : Me.Controls("Label1" & J).Top = ScrRate * 1000 + ScrRate * 300 * J : Me.Controls("Label1" & J).Left = Me.Left + ScrRate2 * 0 : Me.Controls("Label1" & J).Width = ScrRate2 * 800 : Me.Controls("Label1" & J).Height = ScrRate * 300
                    Me.Controls("Text1" & J).Visible = True : Me.Controls("Text1" & J).Top = ScrRate * 1000 + ScrRate * 300 * J : Me.Controls("Text1" & J).Left = Me.Controls("Label1" & J).Left + Me.Controls("Label1" & J).Width : Me.Controls("Text1" & J).Width = ScrRate2 * 3000 : Me.Controls("Text1" & J).Height = ScrRate * 300 : Me.Controls("Text1" & J).Text = ""
                Else
                    Me.Controls("Label1" & J).Visible = True : Me.Controls("Label1" & J).Top = ScrRate * 1000 + ScrRate * 300 * (J - 15) : Me.Controls("Label1" & J).Left = Me.Left + ScrRate2 * 4800 : Me.Controls("Label1" & J).Width = ScrRate2 * 800 : Me.Controls("Label1" & J).Height = ScrRate * 300
                    Me.Controls("Text1" & J).Visible = True : Me.Controls("Text1" & J).Top = Me.Controls("Label1" & J).Top : Me.Controls("Text1" & J).Left = Me.Controls("Label1" & J).Left + Me.Controls("Label1" & J).Width : Me.Controls("Text1" & J).Width = ScrRate2 * 3000 : Me.Controls("Text1" & J).Height = ScrRate * 300 : Me.Controls("Text1" & J).Text = ""
                End If
            Next J
            ' The typed key is copied, trimmed, into Text11, the box that holds SASONBR in the
            ' existing-record branch.
            Text11.Text = Trim(TxtNbr0.Text)
        Else
            NewItem = "N"
            LblExp0.Visible = True
            LblExp0.Top = 0 : LblExp0.Left = Me.Left + 1000 : LblExp0.Width = ScrRate2 * 9600 : LblExp0.Height = ScrRate * 300
            LblExp0.Text = "這筆資料已經調出, 可於此修改, 改完後按 PAGEDOWN 鍵存檔 !!"
            ' Fields map one-to-one: Text10 ITMREC, Text11 SASONBR, Text12 FCTY, Text13/Text14
            ' SDES1/SDES2, and Text15 through Text124 DES1 to DES20. Text125 to Text129 have no
            ' field behind them and are set to empty text.
            Text10.Text = Rs1.Fields("ITMREC").Value : Text11.Text = Rs1.Fields("SASONBR").Value : Text12.Text = Rs1.Fields("FCTY").Value
            Text13.Text = Rs1.Fields("SDES1").Value : Text14.Text = Rs1.Fields("SDES2").Value
            Text15.Text = Rs1.Fields("DES1").Value : Text16.Text = Rs1.Fields("DES2").Value
            Text17.Text = Rs1.Fields("DES3").Value : Text18.Text = Rs1.Fields("DES4").Value
            Text19.Text = Rs1.Fields("DES5").Value : Text110.Text = Rs1.Fields("DES6").Value
            Text111.Text = Rs1.Fields("DES7").Value : Text112.Text = Rs1.Fields("DES8").Value
            Text113.Text = Rs1.Fields("DES9").Value : Text114.Text = Rs1.Fields("DES10").Value
            Text115.Text = Rs1.Fields("DES11").Value : Text116.Text = Rs1.Fields("DES12").Value
            Text117.Text = Rs1.Fields("DES13").Value : Text118.Text = Rs1.Fields("DES14").Value
            Text119.Text = Rs1.Fields("DES15").Value : Text120.Text = Rs1.Fields("DES16").Value
            Text121.Text = Rs1.Fields("DES17").Value : Text122.Text = Rs1.Fields("DES18").Value
            Text123.Text = Rs1.Fields("DES19").Value : Text124.Text = Rs1.Fields("DES20").Value
            Text125.Text = "" : Text126.Text = "" : Text127.Text = ""
            Text128.Text = "" : Text129.Text = "" : Text129.Text = ""
        End If

        ' Layout is repeated here for both branches. Unlike the new-record loop it leaves Text
        ' alone, so the values loaded from Rs1 survive.
        For J As Integer = 0 To 29
            If J <= 14 Then
                Me.Controls("Label1" & J).Visible = True : Me.Controls("Label1" & J).Top = ScrRate * 1000 + ScrRate * 300 * J : Me.Controls("Label1" & J).Left = Me.Left + ScrRate2 * 0 : Me.Controls("Label1" & J).Width = ScrRate2 * 800 : Me.Controls("Label1" & J).Height = ScrRate * 300
                Me.Controls("Text1" & J).Visible = True : Me.Controls("Text1" & J).Top = ScrRate * 1000 + ScrRate * 300 * J : Me.Controls("Text1" & J).Left = Me.Controls("Label1" & J).Left + Me.Controls("Label1" & J).Width : Me.Controls("Text1" & J).Width = ScrRate2 * 3000 : Me.Controls("Text1" & J).Height = ScrRate * 300
            Else
                Me.Controls("Label1" & J).Visible = True : Me.Controls("Label1" & J).Top = ScrRate * 1000 + ScrRate * 300 * (J - 15) : Me.Controls("Label1" & J).Left = Me.Left + ScrRate2 * 4800 : Me.Controls("Label1" & J).Width = ScrRate2 * 800 : Me.Controls("Label1" & J).Height = ScrRate * 300
                Me.Controls("Text1" & J).Visible = True : Me.Controls("Text1" & J).Top = Me.Controls("Label1" & J).Top : Me.Controls("Text1" & J).Left = Me.Controls("Label1" & J).Left + Me.Controls("Label1" & J).Width : Me.Controls("Text1" & J).Width = ScrRate2 * 3000 : Me.Controls("Text1" & J).Height = ScrRate * 300
            End If
        Next J

        Label10.Text = "SASO序號 "
        Label11.Text = "SASO編號"
        Label12.Text = "對應工廠"
        Label13.Text = "品名 1行"
        Label14.Text = "品名 2行"
        Label15.Text = "此處 20"
        Label16.Text = "行是要你"
        Label17.Text = "將使用此"
        Label18.Text = "SASO編號"
        Label19.Text = "所對應的"
        Label110.Text = "一般品名"
        Label111.Text = "如 LAMP"
        Label112.Text = "LIGHT,"
        Label113.Text = "MIRROR,"
        Label114.Text = "BUMPER"
        Label115.Text = "... 等"
        ' Pairs 16-24 carry no caption and pairs 25-29 are captioned as unused, matching their
        ' hint labels set further down.
        Label116.Text = "" : Label117.Text = "" : Label118.Text = ""
        Label119.Text = "" : Label120.Text = "" : Label121.Text = ""
        Label122.Text = "" : Label123.Text = "" : Label124.Text = ""
        Label125.Text = "無用途" : Label126.Text = "無用途" : Label127.Text = "無用途"
        Label128.Text = "無用途" : Label129.Text = "無用途"

        ' Length caps match the hint labels: 8 for Text10 and Text12, 22 for Text11, and 30 for
        ' every other box.
        Text10.MaxLength = 8 : Text11.MaxLength = 22 : Text12.MaxLength = 8
        Text13.MaxLength = 30 : Text14.MaxLength = 30 : Text15.MaxLength = 30
        Text16.MaxLength = 30 : Text17.MaxLength = 30 : Text18.MaxLength = 30
        Text19.MaxLength = 30 : Text110.MaxLength = 30 : Text111.MaxLength = 30
        Text112.MaxLength = 30 : Text113.MaxLength = 30 : Text114.MaxLength = 30
        Text115.MaxLength = 30 : Text116.MaxLength = 30 : Text117.MaxLength = 30
        Text118.MaxLength = 30 : Text119.MaxLength = 30 : Text120.MaxLength = 30
        Text121.MaxLength = 30 : Text122.MaxLength = 30 : Text123.MaxLength = 30
        Text124.MaxLength = 30 : Text125.MaxLength = 30 : Text126.MaxLength = 30
        Text127.MaxLength = 30 : Text128.MaxLength = 30 : Text129.MaxLength = 30

        ' These widths override the uniform ScrRate2*3000 from the layout loop. They must be set
        ' before the hint-label loop below, which reads each box's Width to place its label.
        Text10.Width = ScrRate2 * 1400          : Text11.Width = ScrRate2 * 2500        : Text12.Width = ScrRate2 * 1400
        Text13.Width = ScrRate2 * 3000          : Text14.Width = ScrRate2 * 3000        : Text15.Width = ScrRate2 * 3000
        Text16.Width = ScrRate2 * 3000          : Text17.Width = ScrRate2 * 3000        : Text18.Width = ScrRate2 * 3000
        Text19.Width = ScrRate2 * 3000          : Text110.Width = ScrRate2 * 3000       : Text111.Width = ScrRate2 * 3000
        Text112.Width = ScrRate2 * 3000         : Text113.Width = ScrRate2 * 3000       : Text114.Width = ScrRate2 * 3000
        Text115.Width = ScrRate2 * 3000         : Text116.Width = ScrRate2 * 3000       : Text117.Width = ScrRate2 * 3000
        Text118.Width = ScrRate2 * 3000         : Text119.Width = ScrRate2 * 3000       : Text120.Width = ScrRate2 * 3000
        Text121.Width = ScrRate2 * 3000         : Text122.Width = ScrRate2 * 3000       : Text123.Width = ScrRate2 * 3000
        Text124.Width = ScrRate2 * 3000         : Text125.Width = ScrRate2 * 3000       : Text126.Width = ScrRate2 * 3000
        Text127.Width = ScrRate2 * 3000         : Text128.Width = ScrRate2 * 3000       : Text129.Width = ScrRate2 * 3000

        ' Label1(J) for J = 70 to 99 is the hint for pair J - 70, on the same row and starting
        ' where that pair's text box ends. Its width runs up to ScrRate2*4800 for the left column
        ' or ScrRate2*9600 for the right. For example, with Me.Left at 0, Label170 starts at
        ' ScrRate2*(800 + 1400) = ScrRate2*2200 and so is ScrRate2*2600 wide.
        For J As Integer = 70 To 99
            If J <= 84 Then
                Me.Controls("Label1" & J).Visible = True : Me.Controls("Label1" & J).Top = Me.Controls("Label1" & (J - 70)).Top : Me.Controls("Label1" & J).Left = Me.Controls("Label1" & (J - 70)).Left + Me.Controls("Label1" & (J - 70)).Width + Me.Controls("Text1" & (J - 70)).Width : Me.Controls("Label1" & J).Width = ScrRate2 * 4800 - Me.Controls("Label1" & J).Left : Me.Controls("Label1" & J).Height = ScrRate * 300
            Else
                Me.Controls("Label1" & J).Visible = True : Me.Controls("Label1" & J).Top = Me.Controls("Label1" & (J - 70)).Top : Me.Controls("Label1" & J).Left = Me.Controls("Label1" & (J - 70)).Left + Me.Controls("Label1" & (J - 70)).Width + Me.Controls("Text1" & (J - 70)).Width : Me.Controls("Label1" & J).Width = ScrRate2 * 9600 - Me.Controls("Label1" & J).Left : Me.Controls("Label1" & J).Height = ScrRate * 300
            End If
        Next J
        ' Each hint text states the MaxLength set above for the box in the same row.
        Label170.Text = "最多8碼"
        Label171.Text = "最多22碼"
        Label172.Text = "最多8碼"
        Label173.Text = "最多30碼"
        Label174.Text = "最多30碼"
        Label175.Text = "最多30碼"
        Label176.Text = "最多30碼"
        Label177.Text = "最多30碼"
        Label178.Text = "最多30碼"
        Label179.Text = "最多30碼"
        Label180.Text = "最多30碼"
        Label181.Text = "最多30碼"
        Label182.Text = "最多30碼"
        Label183.Text = "最多30碼"
        Label184.Text = "最多30碼"
        Label185.Text = "最多30碼"
        Label186.Text = "最多30碼"
        Label187.Text = "最多30碼"
        Label188.Text = "最多30碼"
        Label189.Text = "最多30碼"
        Label190.Text = "最多30碼"
        Label191.Text = "最多30碼"
        Label192.Text = "最多30碼"
        Label193.Text = "最多30碼"
        Label194.Text = "最多30碼"
        ' Hints for pairs 25-29 match their unused captions and the blank text those boxes get for
        ' an existing record.
        Label195.Text = "不用輸"
        Label196.Text = "不用輸"
        Label197.Text = "不用輸"
        Label198.Text = "不用輸"
        Label199.Text = "不用輸"
        ' Focus goes to Text11 rather than Text10, so typing starts at the SASO number in both the
        ' new and the existing case.
        Text11.Focus()
    End Sub
End Class
