' Prepares the form for adding or editing one SASO entry, keyed by the number typed in TxtNbr0.
' SasoListAdd hides other controls, looks that number up in Rs1, and then either clears thirty
' input boxes for a new entry or fills them from the record it found. NewItem records which case
' applied. The method then lays the boxes out as two columns of fifteen label and text pairs,
' writes the captions, sets each box's length limit and width, and places a hint label after every
' box. The on-screen banner tells the user to press PAGEDOWN to save.
Imports ADODB

Partial Public Class ExpCsFaListNew
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Label170 through Label199 are the hint labels, one per input box. The final loop reaches
    ''' them by name as "Label1" &amp; (index + 70), so Label170 sits on Text10's row and Label199
    ''' on Text129's row.
    ''' </summary>
    Friend WithEvents Label199 As System.Windows.Forms.Label
    Friend WithEvents Label198 As System.Windows.Forms.Label
    Friend WithEvents Label197 As System.Windows.Forms.Label
    Friend WithEvents Label196 As System.Windows.Forms.Label
    Friend WithEvents Label195 As System.Windows.Forms.Label
    Friend WithEvents Label194 As System.Windows.Forms.Label
    Friend WithEvents Label193 As System.Windows.Forms.Label
    Friend WithEvents Label192 As System.Windows.Forms.Label
    Friend WithEvents Label191 As System.Windows.Forms.Label
    Friend WithEvents Label190 As System.Windows.Forms.Label
    Friend WithEvents Label189 As System.Windows.Forms.Label
    Friend WithEvents Label188 As System.Windows.Forms.Label
    Friend WithEvents Label187 As System.Windows.Forms.Label
    Friend WithEvents Label186 As System.Windows.Forms.Label
    Friend WithEvents Label185 As System.Windows.Forms.Label
    Friend WithEvents Label184 As System.Windows.Forms.Label
    Friend WithEvents Label183 As System.Windows.Forms.Label
    Friend WithEvents Label182 As System.Windows.Forms.Label
    Friend WithEvents Label181 As System.Windows.Forms.Label
    Friend WithEvents Label180 As System.Windows.Forms.Label
    Friend WithEvents Label179 As System.Windows.Forms.Label
    Friend WithEvents Label178 As System.Windows.Forms.Label
    Friend WithEvents Label177 As System.Windows.Forms.Label
    Friend WithEvents Label176 As System.Windows.Forms.Label
    Friend WithEvents Label175 As System.Windows.Forms.Label
    Friend WithEvents Label174 As System.Windows.Forms.Label
    Friend WithEvents Label173 As System.Windows.Forms.Label
    Friend WithEvents Label172 As System.Windows.Forms.Label
    Friend WithEvents Label171 As System.Windows.Forms.Label
    Friend WithEvents Label170 As System.Windows.Forms.Label

    ''' <summary>
    ''' Holds "Y" when the sought number had no record and "N" when one was found. It is set on
    ''' every call, before any box is filled.
    ''' </summary>
    Dim NewItem As String

    Public Sub SasoListAdd()
        '新增SASO項目2021/11/19增加
        Call ControlHide()
        ' Seek matches against the recordset's current index. adSeekFirstEQ moves to the first
        ' equal key, and when nothing matches the cursor is left at EOF, which is how a new number
        ' is detected below.
        Rs1.Seek(TxtNbr0.Text, SeekEnum.adSeekFirstEQ)
        If Rs1.EOF = True Then
            NewItem = "Y"
            ' The banner spans the top row at 9600*ScrRate2 wide and tells the user this is a new
            ' entry to be typed in order.
            LblExp0.Visible = True : LblExp0.Top = 0 : LblExp0.Left = Me.Left + 1000 : LblExp0.Width = 9600 * ScrRate2 : LblExp0.Height = 300 * ScrRate : LblExp0.Text = "這是一筆新的資料, 請依序輸入, 輸完後按 PAGEDOWN 鍵存檔 !!"

            ' Control names are built by appending the index to "Label1" and "Text1", so index 0
            ' gives Label10 and Text10, and index 15 gives Label115. Indexes 0 to 14 form the left
            ' column, and 15 to 29 restart at the top row of the right column via X2 - 15. For
            ' example, X2 = 16 gives Top = 1000*ScrRate + 300*ScrRate and Left = Me.Left +
            ' 4800*ScrRate2.
            For X2 = 0 To 29
                If X2 <= 14 Then
                    Me.Controls("Label1" & X2).Visible = True : Me.Controls("Label1" & X2).Top = 1000 * ScrRate + 300 * ScrRate * X2 : Me.Controls("Label1" & X2).Left = Me.Left + 0 * ScrRate2 : Me.Controls("Label1" & X2).Width = 800 * ScrRate2 : Me.Controls("Label1" & X2).Height = 300 * ScrRate
                    ' This first pass also clears each box, so no text from an earlier entry
                    ' carries into the new one.
                    Me.Controls("Text1" & X2).Visible = True : Me.Controls("Text1" & X2).Top = 1000 * ScrRate + 300 * ScrRate * X2 : Me.Controls("Text1" & X2).Left = Me.Controls("Label1" & X2).Left + Me.Controls("Label1" & X2).Width : Me.Controls("Text1" & X2).Width = 3000 * ScrRate2 : Me.Controls("Text1" & X2).Height = 300 * ScrRate : Me.Controls("Text1" & X2).Text = ""
                Else
                    Me.Controls("Label1" & X2).Visible = True : Me.Controls("Label1" & X2).Top = 1000 * ScrRate + 300 * ScrRate * (X2 - 15) : Me.Controls("Label1" & X2).Left = Me.Left + 4800 * ScrRate2 : Me.Controls("Label1" & X2).Width = 800 * ScrRate2 : Me.Controls("Label1" & X2).Height = 300 * ScrRate
                    Me.Controls("Text1" & X2).Visible = True : Me.Controls("Text1" & X2).Top = Me.Controls("Label1" & X2).Top : Me.Controls("Text1" & X2).Left = Me.Controls("Label1" & X2).Left + Me.Controls("Label1" & X2).Width : Me.Controls("Text1" & X2).Width = 3000 * ScrRate2 : Me.Controls("Text1" & X2).Height = 300 * ScrRate : Me.Controls("Text1" & X2).Text = ""
                End If
            Next
            ' Pre-fills the SASO number box with the trimmed lookup key, while the Seek above used
            ' the untrimmed text. MaxLength only limits typing, so this assignment is not cut to
            ' 22 characters.
            Text11.Text = Trim(TxtNbr0.Text)
        Else
            NewItem = "N"
            LblExp0.Visible = True : LblExp0.Top = 0 : LblExp0.Left = Me.Left + 1000 : LblExp0.Width = 9600 * ScrRate2 : LblExp0.Height = 300 * ScrRate : LblExp0.Text = "這筆資料已經建檔, 可於此修改, 改完後按 PAGEDOWN 鍵存檔 !!"

            ' Field mapping: ITMREC goes to Text10, SOSANBR to Text11, FCTY to Text12, and SDES1
            ' and SDES2 to Text13 and Text14. DES1 through DES20 land in Text15 through Text124 in
            ' order.
            Text10.Text = Rs1.Fields("ITMREC").Value
            Text11.Text = Rs1.Fields("SOSANBR").Value
            Text12.Text = Rs1.Fields("FCTY").Value
            Text13.Text = Rs1.Fields("SDES1").Value
            Text14.Text = Rs1.Fields("SDES2").Value
            Text15.Text = Rs1.Fields("DES1").Value
            Text16.Text = Rs1.Fields("DES2").Value
            Text17.Text = Rs1.Fields("DES3").Value
            Text18.Text = Rs1.Fields("DES4").Value
            Text19.Text = Rs1.Fields("DES5").Value
            Text110.Text = Rs1.Fields("DES6").Value
            Text111.Text = Rs1.Fields("DES7").Value
            Text112.Text = Rs1.Fields("DES8").Value
            Text113.Text = Rs1.Fields("DES9").Value
            Text114.Text = Rs1.Fields("DES10").Value
            Text115.Text = Rs1.Fields("DES11").Value
            Text116.Text = Rs1.Fields("DES12").Value
            Text117.Text = Rs1.Fields("DES13").Value
            Text118.Text = Rs1.Fields("DES14").Value
            Text119.Text = Rs1.Fields("DES15").Value
            Text120.Text = Rs1.Fields("DES16").Value
            Text121.Text = Rs1.Fields("DES17").Value
            Text122.Text = Rs1.Fields("DES18").Value
            Text123.Text = Rs1.Fields("DES19").Value
            Text124.Text = Rs1.Fields("DES20").Value
            ' Text125 to Text129 have no matching field, so they are blanked rather than keeping
            ' text from an earlier entry.
            Text125.Text = ""
            Text126.Text = ""
            Text127.Text = ""
            Text128.Text = ""
            Text129.Text = ""
            Text129.Text = ""
        End If

        ' Repeats the layout for both branches without touching Text, so values loaded in the edit
        ' branch survive. The edit branch sets no positions of its own and relies on this pass.
        For X2 = 0 To 29
            If X2 <= 14 Then
                Me.Controls("Label1" & X2).Visible = True : Me.Controls("Label1" & X2).Top = 1000 * ScrRate + 300 * ScrRate * X2 : Me.Controls("Label1" & X2).Left = Me.Left + 0 * ScrRate2 : Me.Controls("Label1" & X2).Width = 800 * ScrRate2 : Me.Controls("Label1" & X2).Height = 300 * ScrRate
                Me.Controls("Text1" & X2).Visible = True : Me.Controls("Text1" & X2).Top = 1000 * ScrRate + 300 * ScrRate * X2 : Me.Controls("Text1" & X2).Left = Me.Controls("Label1" & X2).Left + Me.Controls("Label1" & X2).Width : Me.Controls("Text1" & X2).Width = 3000 * ScrRate2 : Me.Controls("Text1" & X2).Height = 300 * ScrRate
            Else
                Me.Controls("Label1" & X2).Visible = True : Me.Controls("Label1" & X2).Top = 1000 * ScrRate + 300 * ScrRate * (X2 - 15) : Me.Controls("Label1" & X2).Left = Me.Left + 4800 * ScrRate2 : Me.Controls("Label1" & X2).Width = 800 * ScrRate2 : Me.Controls("Label1" & X2).Height = 300 * ScrRate
                Me.Controls("Text1" & X2).Visible = True : Me.Controls("Text1" & X2).Top = Me.Controls("Label1" & X2).Top : Me.Controls("Text1" & X2).Left = Me.Controls("Label1" & X2).Left + Me.Controls("Label1" & X2).Width : Me.Controls("Text1" & X2).Width = 3000 * ScrRate2 : Me.Controls("Text1" & X2).Height = 300 * ScrRate
            End If
        Next

        '以下說名格式存放的位置
        Label10.Text = "SASO序號 " : Label11.Text = "SASO編號" : Label12.Text = "對應工廠"
        Label13.Text = "品名 1行" : Label14.Text = "品名 2行"
        ' Label15 through Label115 read down the column as one sentence. It explains that the DES
        ' rows hold the general product names, such as LAMP, LIGHT, MIRROR or BUMPER, that use
        ' this SASO number.
        Label15.Text = "此處 20" : Label16.Text = "行是要你" : Label17.Text = "將使用此" : Label18.Text = "SASO編號" : Label19.Text = "所對應的"
        Label110.Text = "一般品名" : Label111.Text = "如 LAMP" : Label112.Text = "LIGHT,"
        Label113.Text = "MIRROR," : Label114.Text = "BUMPER" : Label115.Text = "... 等"
        Label116.Text = "" : Label117.Text = "" : Label118.Text = "" : Label119.Text = ""
        Label120.Text = "" : Label121.Text = "" : Label122.Text = "" : Label123.Text = ""
        Label124.Text = "" : Label125.Text = "無用途" : Label126.Text = "無用途"
        Label127.Text = "無用途" : Label128.Text = "無用途" : Label129.Text = "無用途"
        'MAXLENGTH
        Text10.MaxLength = 8 : Text11.MaxLength = 22 : Text12.MaxLength = 8
        ' These limits match the hint captions set at the end: 8, 22 and 8 for the first three
        ' boxes, and 30 for every other box.
        Text13.MaxLength = 30 : Text14.MaxLength = 30 : Text15.MaxLength = 30
        Text16.MaxLength = 30 : Text17.MaxLength = 30 : Text18.MaxLength = 30
        Text19.MaxLength = 30 : Text110.MaxLength = 30 : Text111.MaxLength = 30
        Text112.MaxLength = 30 : Text113.MaxLength = 30 : Text114.MaxLength = 30
        Text115.MaxLength = 30 : Text116.MaxLength = 30 : Text117.MaxLength = 30
        Text118.MaxLength = 30 : Text119.MaxLength = 30 : Text120.MaxLength = 30
        Text121.MaxLength = 30 : Text122.MaxLength = 30 : Text123.MaxLength = 30
        Text124.MaxLength = 30 : Text125.MaxLength = 30 : Text126.MaxLength = 30
        Text127.MaxLength = 30 : Text128.MaxLength = 30 : Text129.MaxLength = 30

        ' These widths override the uniform 3000*ScrRate2 set by the loops. They must run before
        ' the hint loop, because each hint label's Left is computed from its box's width.
        Text10.Width = 1400 * ScrRate2 : Text11.Width = 2500 * ScrRate2 : Text12.Width = 1400 * ScrRate2
        Text13.Width = 3000 * ScrRate2 : Text14.Width = 3000 * ScrRate2 : Text15.Width = 3000 * ScrRate2
        Text16.Width = 3000 * ScrRate2 : Text17.Width = 3000 * ScrRate2 : Text18.Width = 3000 * ScrRate2
        Text19.Width = 3000 * ScrRate2 : Text110.Width = 3000 * ScrRate2 : Text111.Width = 3000 * ScrRate2
        Text112.Width = 3000 * ScrRate2 : Text113.Width = 3000 * ScrRate2 : Text114.Width = 3000 * ScrRate2
        Text115.Width = 3000 * ScrRate2 : Text116.Width = 3000 * ScrRate2 : Text117.Width = 3000 * ScrRate2
        Text118.Width = 3000 * ScrRate2 : Text119.Width = 3000 * ScrRate2 : Text120.Width = 3000 * ScrRate2
        Text121.Width = 3000 * ScrRate2 : Text122.Width = 3000 * ScrRate2 : Text123.Width = 3000 * ScrRate2
        Text124.Width = 3000 * ScrRate2 : Text125.Width = 3000 * ScrRate2 : Text126.Width = 3000 * ScrRate2
        Text127.Width = 3000 * ScrRate2 : Text128.Width = 3000 * ScrRate2 : Text129.Width = 3000 * ScrRate2

        ' For each X1, the hint label Label1X1 shares the row of Label1(X1-70) and starts where
        ' Text1(X1-70) ends. With ScrRate2 = 1 and Me.Left = 0, Label170 starts at 0 + 800 + 1400
        ' = 2200.
        For X1 = 70 To 99
            If X1 <= 84 Then
                Me.Controls("Label1" & X1).Visible = True
                Me.Controls("Label1" & X1).Top = Me.Controls("Label1" & X1 - 70).Top
                Me.Controls("Label1" & X1).Left = (Me.Controls("Label1" & X1 - 70).Left + Me.Controls("Label1" & X1 - 70).Width + Me.Controls("Text1" & X1 - 70).Width)
                ' A left-column hint stretches to 4800*ScrRate2, where the right column's labels
                ' begin. For Label170 that is 4800 - 2200 = 2600 wide.
                Me.Controls("Label1" & X1).Width = (4800 * ScrRate2 - Me.Controls("Label1" & X1).Left) : Me.Controls("Label1" & X1).Height = 300 * ScrRate
            Else
                Me.Controls("Label1" & X1).Visible = True
                Me.Controls("Label1" & X1).Top = Me.Controls("Label1" & X1 - 70).Top
                Me.Controls("Label1" & X1).Left = (Me.Controls("Label1" & X1 - 70).Left + Me.Controls("Label1" & X1 - 70).Width + Me.Controls("Text1" & X1 - 70).Width)
                ' A right-column hint stretches to 9600*ScrRate2, the same right edge as the
                ' banner.
                Me.Controls("Label1" & X1).Width = (9600 * ScrRate2 - Me.Controls("Label1" & X1).Left) : Me.Controls("Label1" & X1).Height = 300 * ScrRate
            End If
        Next
        ' Each hint states the box's MaxLength in characters, so the two lists must be changed
        ' together.
        Label170.Text = "最多8碼" : Label171.Text = "最多22碼" : Label172.Text = "最多8碼"
        Label173.Text = "最多30碼" : Label174.Text = "最多30碼" : Label175.Text = "最多30碼"
        Label176.Text = "最多30碼" : Label177.Text = "最多30碼" : Label178.Text = "最多30碼"
        Label179.Text = "最多30碼" : Label180.Text = "最多30碼" : Label181.Text = "最多30碼"
        Label182.Text = "最多30碼" : Label183.Text = "最多30碼" : Label184.Text = "最多30碼"
        Label185.Text = "最多30碼" : Label186.Text = "最多30碼" : Label187.Text = "最多30碼"
        Label188.Text = "最多30碼" : Label189.Text = "最多30碼" : Label190.Text = "最多30碼"
        Label191.Text = "最多30碼" : Label192.Text = "最多30碼" : Label193.Text = "最多30碼"
        ' Label195 to Label199 mark the last five boxes as not needing input, matching the "no
        ' use" captions on Label125 to Label129.
        Label194.Text = "最多30碼" : Label195.Text = "不用輸" : Label196.Text = "不用輸"
        Label197.Text = "不用輸" : Label198.Text = "不用輸" : Label199.Text = "不用輸"

        '將焦點設定於Text11
        Text11.Focus()

    End Sub

End Class
