' Builds an entry-and-edit screen for one SASO record on this form, keyed by the number typed in
' TxtNbr0. SasoListAdd looks that key up in the open recordset Rs1. On a miss it clears thirty
' input boxes for a new record; on a hit it copies the record's fields into them, and NewItem
' records which case applied. Both paths then lay the boxes out in a two-column grid of fifteen
' rows, caption them, cap their lengths and place a hint label to the right of each box. Sizes
' scale by ScrRate vertically and ScrRate2 horizontally, and the banner tells the user to press
' PAGEDOWN to save.
Option Strict Off
Imports ADODB
Imports System.Array
Imports System.Data.OleDb
Imports Microsoft.VisualBasic.PowerPacks
Imports System.Drawing.Printing
Imports System.Data.SqlClient
Partial Public Class CsFaAllAdAm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Hint labels Label170 to Label199 sit to the right of input boxes Text10 to Text129, one per
    ''' row, and show each box's length limit; the last two loops of SasoListAdd find and place them
    ''' by a name built from a number.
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
    ''' Set to "Y" when the key was not found and the boxes were cleared for a new record, and to
    ''' "N" when an existing record was loaded for editing.
    ''' </summary>
    Dim NewItem As String
    ''' <summary>
    ''' Controls are reached both directly and through Me.Controls by names built as "Label1" or
    ''' "Text1" plus a number, so i = 0..29 covers Label10..Label129 and Text10..Text129, and i =
    ''' 70..99 covers Label170..Label199; renaming any of these controls breaks the lookup at run
    ''' time.
    ''' </summary>
    Sub SasoListAdd()
        ControlHide()
        ' ADODB Seek looks the typed text up on the recordset's current index; when nothing
        ' matches the cursor ends at EOF, which is what the test below checks.
        Rs1.Seek(TxtNbr0.Text)
        If Rs1.EOF Then
            NewItem = "Y"
            LblExp0.Visible = True
            LblExp0.Top = 0
            LblExp0.Left = Me.Left + 1000
            ' The banner spans the full two-column width of 9600 scaled units and is one row high
            ' at the top of the form.
            LblExp0.Width = Math.Round(ScrRate2 * 9600)
            LblExp0.Height = Math.Round(ScrRate * 300)
            LblExp0.Text = "這是一筆新的資料, 請依序輸入, 輸完後按 PAGEDOWN 鍵存檔 !!"
            ' Left column, rows 0..14: with ScrRate = 1, row i = 3 gets Top 1000 + 300 × 3 = 1900,
            ' so rows step down by 300 starting from 1000.
            For i = 0 To 14
                Me.Controls("Label1" & CStr(i)).Visible = True 'label
                Me.Controls("Label1" & CStr(i)).Top = Math.Round(ScrRate * 1000 + (ScrRate * 300) * i) 'label
                Me.Controls("Label1" & CStr(i)).Left = Math.Round(Me.Left + (ScrRate2 * 0))
                Me.Controls("Label1" & CStr(i)).Width = Math.Round(ScrRate2 * 800) 'rate
                Me.Controls("Label1" & CStr(i)).Height = Math.Round(ScrRate * 300) 'rate
                Me.Controls("Text1" & CStr(i)).Visible = True 'text
                Me.Controls("Text1" & CStr(i)).Top = Math.Round(ScrRate * 1000 + (ScrRate * 300) * i) 'text 隨著label起伏
                ' The text box starts where its label ends. The label's Left already includes
                ' Me.Left.
                Me.Controls("Text1" & CStr(i)).Left = Me.Controls("Label1" & CStr(i)).Left + Me.Controls("Label1" & CStr(i)).Width
                Me.Controls("Text1" & CStr(i)).Width = Math.Round(ScrRate2 * 3000) 'rate
                Me.Controls("Text1" & CStr(i)).Height = Math.Round(ScrRate * 300) 'rate
                ' Clearing here matters because the same boxes may still hold values from a record
                ' shown before.
                Me.Controls("Text1" & CStr(i)).Text = ""
            Next
            ' Right column: i = 15..29 reuses rows 0..14 through i - 15, so Label118 shares
            ' Label13's Top, and the column starts at ScrRate2 × 4800, half of the banner width.
            For i = 15 To 29
                Me.Controls("Label1" & CStr(i)).Visible = True 'label
                Me.Controls("Label1" & CStr(i)).Top = Math.Round(ScrRate * 1000 + (ScrRate * 300) * (i - 15)) 'label
                Me.Controls("Label1" & CStr(i)).Left = Math.Round(Me.Left + (ScrRate2 * 4800))
                Me.Controls("Label1" & CStr(i)).Width = Math.Round(ScrRate2 * 800) 'rate
                Me.Controls("Label1" & CStr(i)).Height = Math.Round(ScrRate * 300) 'rate
                Me.Controls("Text1" & CStr(i)).Visible = True 'text
                Me.Controls("Text1" & CStr(i)).Top = Me.Controls("Label1" & CStr(i)).Top 'text 隨著label起伏
                Me.Controls("Text1" & CStr(i)).Left = Me.Controls("Label1" & CStr(i)).Left + Me.Controls("Label1" & CStr(i)).Width
                Me.Controls("Text1" & CStr(i)).Width = Math.Round(ScrRate2 * 3000) 'rate
                Me.Controls("Text1" & CStr(i)).Height = Math.Round(ScrRate * 300) 'rate
                Me.Controls("Text1" & CStr(i)).Text = ""
            Next
            ' A new record starts with the looked-up number, trimmed, already in the SASO number
            ' box; every other box stays empty.
            Text11.Text = Trim(TxtNbr0.Text)
        Else
            ' Existing record: the banner says it is already on file, can be changed here and is
            ' saved with PAGEDOWN.
            NewItem = "N"
            LblExp0.Visible = True
            LblExp0.Top = 0
            LblExp0.Left = Me.Left + 1000
            LblExp0.Width = Math.Round(ScrRate2 * 9600)
            LblExp0.Height = Math.Round(ScrRate * 300)
            LblExp0.Text = "這筆資料已經建檔, 可於此修改, 改完後按 PAGEDOWN 鍵存檔 !!"
            ' Field order follows the boxes: ITMREC, SOSANBR and FCTY go to Text10..Text12, SDES1
            ' and SDES2 to Text13 and Text14, and DES1..DES20 to Text15..Text124. With Option
            ' Strict Off each Value is converted to String at run time, and a DBNull value does
            ' not convert, so these fields must hold values.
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
            ' Text125..Text129 have no field behind them and are blanked so nothing from an
            ' earlier record remains in them.
            Text125.Text = ""
            Text126.Text = ""
            Text127.Text = ""
            Text128.Text = ""
            Text129.Text = ""
            Text129.Text = ""

        End If
        ' Runs in both cases, so an existing record gets the same grid; unlike the loops above it
        ' leaves Text alone, so the loaded values are kept.
        For i = 0 To 14
                Me.Controls("Label1" & CStr(i)).Visible = True 'label
                Me.Controls("Label1" & CStr(i)).Top = Math.Round(ScrRate * 1000 + (ScrRate * 300) * i) 'label
                Me.Controls("Label1" & CStr(i)).Left = Math.Round(Me.Left + (ScrRate2 * 0))
                Me.Controls("Label1" & CStr(i)).Width = Math.Round(ScrRate2 * 800) 'rate
                Me.Controls("Label1" & CStr(i)).Height = Math.Round(ScrRate * 300) 'rate
                Me.Controls("Text1" & CStr(i)).Visible = True 'text
                Me.Controls("Text1" & CStr(i)).Top = Math.Round(ScrRate * 1000 + (ScrRate * 300) * i) 'text 隨著label起伏
                Me.Controls("Text1" & CStr(i)).Left = Me.Controls("Label1" & CStr(i)).Left + Me.Controls("Label1" & CStr(i)).Width
                Me.Controls("Text1" & CStr(i)).Width = Math.Round(ScrRate2 * 3000) 'rate
                Me.Controls("Text1" & CStr(i)).Height = Math.Round(ScrRate * 300) 'rate
            Next
            For i = 15 To 29
                Me.Controls("Label1" & CStr(i)).Visible = True 'label
                Me.Controls("Label1" & CStr(i)).Top = Math.Round(ScrRate * 1000 + (ScrRate * 300) * (i - 15)) 'label
                Me.Controls("Label1" & CStr(i)).Left = Math.Round(Me.Left + (ScrRate2 * 4800))
                Me.Controls("Label1" & CStr(i)).Width = Math.Round(ScrRate2 * 800) 'rate
                Me.Controls("Label1" & CStr(i)).Height = Math.Round(ScrRate * 300) 'rate
                Me.Controls("Text1" & CStr(i)).Visible = True 'text
                Me.Controls("Text1" & CStr(i)).Top = Me.Controls("Label1" & CStr(i)).Top 'text 隨著label起伏
                Me.Controls("Text1" & CStr(i)).Left = Me.Controls("Label1" & CStr(i)).Left + Me.Controls("Label1" & CStr(i)).Width
                Me.Controls("Text1" & CStr(i)).Width = Math.Round(ScrRate2 * 3000) 'rate
                Me.Controls("Text1" & CStr(i)).Height = Math.Round(ScrRate * 300) 'rate
            Next
        ' Captions Label10..Label129 name what each box holds; Label15 through Label115 together
        ' spell one note down the rows, saying the 20 DES rows take the general item names used
        ' with this SASO number, such as LAMP, LIGHT, MIRROR and BUMPER.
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
        Label116.Text = ""
        Label117.Text = ""
        Label118.Text = ""
        Label119.Text = ""
        Label120.Text = ""
        Label121.Text = ""
        Label122.Text = ""
        Label123.Text = ""
        Label124.Text = ""
        ' The five spare rows are captioned as having no use.
        Label125.Text = "無用途"
        Label126.Text = "無用途"
        Label127.Text = "無用途"
        Label128.Text = "無用途"
        Label129.Text = "無用途"

        ' Limits match the hint texts set on Label170..Label199 below: 8, 22 and 8 characters for
        ' the first three boxes and 30 for the rest, so changing one means changing its hint too.
        Text10.MaxLength = 8
        Text11.MaxLength = 22
        Text12.MaxLength = 8
        Text13.MaxLength = 30
        Text14.MaxLength = 30
        Text15.MaxLength = 30
        Text16.MaxLength = 30
        Text17.MaxLength = 30
        Text18.MaxLength = 30
        Text19.MaxLength = 30
        Text110.MaxLength = 30
        Text111.MaxLength = 30
        Text112.MaxLength = 30
        Text113.MaxLength = 30
        Text114.MaxLength = 30
        Text115.MaxLength = 30
        Text116.MaxLength = 30
        Text117.MaxLength = 30
        Text118.MaxLength = 30
        Text119.MaxLength = 30
        Text120.MaxLength = 30
        Text121.MaxLength = 30
        Text122.MaxLength = 30
        Text123.MaxLength = 30
        Text124.MaxLength = 30
        Text125.MaxLength = 30
        Text126.MaxLength = 30
        Text127.MaxLength = 30
        Text128.MaxLength = 30
        Text129.MaxLength = 30

        ' These widths override the uniform 3000 set by the grid loops and must come before the
        ' hint-label loops, which read each box's Width to position its hint.
        Text10.Width = Math.Round(ScrRate2 * 1400)
        Text11.Width = Math.Round(ScrRate2 * 2500)
        Text12.Width = Math.Round(ScrRate2 * 1400)
        Text13.Width = Math.Round(ScrRate2 * 3000)
        Text14.Width = Math.Round(ScrRate2 * 3000)
        Text15.Width = Math.Round(ScrRate2 * 3000)
        Text16.Width = Math.Round(ScrRate2 * 3000)
        Text17.Width = Math.Round(ScrRate2 * 3000)
        Text18.Width = Math.Round(ScrRate2 * 3000)
        Text19.Width = Math.Round(ScrRate2 * 3000)
        Text110.Width = Math.Round(ScrRate2 * 3000)
        Text111.Width = Math.Round(ScrRate2 * 3000)
        Text112.Width = Math.Round(ScrRate2 * 3000)
        Text113.Width = Math.Round(ScrRate2 * 3000)
        Text114.Width = Math.Round(ScrRate2 * 3000)
        Text115.Width = Math.Round(ScrRate2 * 3000)
        Text116.Width = Math.Round(ScrRate2 * 3000)
        Text117.Width = Math.Round(ScrRate2 * 3000)
        Text118.Width = Math.Round(ScrRate2 * 3000)
        Text119.Width = Math.Round(ScrRate2 * 3000)
        Text120.Width = Math.Round(ScrRate2 * 3000)
        Text121.Width = Math.Round(ScrRate2 * 3000)
        Text122.Width = Math.Round(ScrRate2 * 3000)
        Text123.Width = Math.Round(ScrRate2 * 3000)
        Text124.Width = Math.Round(ScrRate2 * 3000)
        Text125.Width = Math.Round(ScrRate2 * 3000)
        Text126.Width = Math.Round(ScrRate2 * 3000)
        Text127.Width = Math.Round(ScrRate2 * 3000)
        Text128.Width = Math.Round(ScrRate2 * 3000)
        Text129.Width = Math.Round(ScrRate2 * 3000)

        ' Hint for left-column row i - 70: it starts where that row's box ends and stretches to
        ' where the right column starts. With Me.Left = 0 and ScrRate2 = 1, Label170 gets Left 0 +
        ' 800 + 1400 = 2200 and Width 4800 - 2200 = 2600.
        For i = 70 To 84
            Me.Controls("Label1" & CStr(i)).Visible = True 'label
            Me.Controls("Label1" & CStr(i)).Top = Me.Controls("Label1" & CStr(i - 70)).Top 'label 隨著label起伏
            Me.Controls("Label1" & CStr(i)).Left = Me.Controls("Label1" & CStr(i - 70)).Left + Me.Controls("Label1" & CStr(i - 70)).Width + Me.Controls("Text1" & CStr(i - 70)).Width
            ' Width is measured against the fixed point ScrRate2 × 4800 without adding Me.Left,
            ' while Left does include Me.Left, so a nonzero form Left narrows the hint.
            Me.Controls("Label1" & CStr(i)).Width = Math.Round(ScrRate2 * 4800 - Me.Controls("Label1" & CStr(i)).Left) 'rate
            Me.Controls("Label1" & CStr(i)).Height = Math.Round(ScrRate * 300) 'rate
        Next
        ' Right-column rows work the same way: Label185..Label199 follow Text115..Text129 and
        ' stretch to ScrRate2 × 9600, the banner's right edge. For Label185 with Me.Left = 0 and
        ' ScrRate2 = 1, Left = 4800 + 800 + 3000 = 8600 and Width = 1000.
        For i = 85 To 99
            Me.Controls("Label1" & CStr(i)).Visible = True 'label
            Me.Controls("Label1" & CStr(i)).Top = Me.Controls("Label1" & CStr(i - 70)).Top 'label 隨著label起伏
            Me.Controls("Label1" & CStr(i)).Left = Me.Controls("Label1" & CStr(i - 70)).Left + Me.Controls("Label1" & CStr(i - 70)).Width + Me.Controls("Text1" & CStr(i - 70)).Width
            Me.Controls("Label1" & CStr(i)).Width = Math.Round(ScrRate2 * 9600 - Me.Controls("Label1" & CStr(i)).Left) 'rate
            Me.Controls("Label1" & CStr(i)).Height = Math.Round(ScrRate * 300) 'rate
        Next
        ' Each hint states the maximum length of the box in its row, matching the MaxLength values
        ' above.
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
        ' The five spare rows say no input is needed.
        Label195.Text = "不用輸"
        Label196.Text = "不用輸"
        Label197.Text = "不用輸"
        Label198.Text = "不用輸"
        Label199.Text = "不用輸"
        ' Focus goes to the SASO number box, the second box of the grid, not the first.
        Text11.Focus()
    End Sub
End Class
