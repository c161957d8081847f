' Lays out one page of an export document entry form, chosen by OTEXPN ("1" to "4") and, on some
' pages, by the document type in ExpTableStru.PRTFORM. Every page starts from ControlHide and a
' fixed form size, then shows, positions, sizes and length-limits only the labels, text boxes and
' CmdAray buttons that page uses. Page 1 holds the front and side shipping marks plus header
' fields, and a PRTFORM list picks between shipping details and delivery and payment terms. Pages
' 2 and 3 each hold twenty free-text lines. Page 4 holds totals terms and six added and six
' deducted name and amount rows. Many controls are reached by name through Me.Controls, so their
' names carry the layout.
Partial Public Class ExpPkInvPrt
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Vertical values are multiplied by ScrRate and horizontal ones by ScrRate2, so the numbers
    ''' here are base units on a 9600 by 7200 form. The four OTEXPN tests are separate If blocks on
    ''' distinct values, so at most one runs; any other value only hides, moves and resizes the
    ''' form.
    ''' </summary>
    Sub PkInRcdChk()
        ' Runs before any layout, so each branch below only has to turn on the controls it uses.
        ControlHide()
        ' Zero times the scale keeps the same pattern as the other positions and puts the form at
        ' the top-left corner.
        Me.Top = ScrRate * 0
        Me.Left = ScrRate2 * 0
        Me.Height = ScrRate * 7200
        Me.Width = ScrRate2 * 9600
        ' One counter serves every For loop below; its value after a loop is not used.
        Dim I As Integer
        ' Page 1: shipping marks, product name and the invoice header fields.
        If OTEXPN = "1" Then
            ' For "XXXPIPRT" the Then part is empty, so none of the page 1 fields or buttons below
            ' are shown for that form.
            If ExpTableStru.PRTFORM = "XXXPIPRT" Then
            Else
                ' Page 1 offers only CmdAray0 and CmdAray1, so CmdAray2 is hidden here.
                CmdAray2.Visible = False
                ' Both captions sit 50 units down at the left edge of their column, just before
                ' the first text box of that column.
                Label10.Visible = True '正面唛头起
                Label10.Top = ScrRate * 50
                Label10.Left = ScrRate2 * 50
                Label10.Height = ScrRate * 280
                Label10.Width = ScrRate2 * 1000
                Label10.Text = "正嘜共10行"
                Label11.Visible = True '侧面唛头起
                Label11.Top = ScrRate * 50
                Label11.Left = ScrRate2 * 4850
                Label11.Height = ScrRate * 280
                Label11.Width = ScrRate2 * 1000
                Label11.Text = "側嘜共10行"
                For I = 0 To 19
                    Me.Controls("Text8" & I).Visible = True
                    Me.Controls("Text8" & I).Height = ScrRate * 280
                    Me.Controls("Text8" & I).Width = ScrRate2 * 2700
                    If I < 10 Then
                        Me.Controls("Text8" & I).Top = ScrRate * I * 280 + ScrRate * 10
                        Me.Controls("Text8" & I).Left = ScrRate2 * 1050
                    Else
                        Me.Controls("Text8" & I).Top = ScrRate * (I - 10) * 280 + ScrRate * 10
                        Me.Controls("Text8" & I).Left = ScrRate2 * 5850
                    End If
                Next

                ' Front mark lines (left column) allow 30 characters and side mark lines (right
                ' column) allow 20. These limits are all that bounds what the user types.
                Text80.MaxLength = 30
                Text81.MaxLength = 30
                Text82.MaxLength = 30
                Text83.MaxLength = 30
                Text84.MaxLength = 30
                Text85.MaxLength = 30
                Text86.MaxLength = 30
                Text87.MaxLength = 30
                Text88.MaxLength = 30
                Text89.MaxLength = 30
                Text810.MaxLength = 20
                Text811.MaxLength = 20
                Text812.MaxLength = 20
                Text813.MaxLength = 20
                Text814.MaxLength = 20
                Text815.MaxLength = 20
                Text816.MaxLength = 20
                Text817.MaxLength = 20
                Text818.MaxLength = 20
                Text819.MaxLength = 20
                '該部份以上是正麥頭資料
                Label12.Visible = True '大品名起
                ' Starts below the last left mark box: (9 * 280 + 10) + 280 + 50 = 2860 base
                ' units.
                Label12.Top = Text89.Top + Text89.Height + ScrRate * 50
                Label12.Height = ScrRate * 280
                Label12.Left = ScrRate2 * 0
                Label12.Width = ScrRate2 * 750
                Label12.Text = "大品名"
                Label13.Visible = True '大品名起
                ' The second product name row sits one 280 row below the first, and each later row
                ' chains from the row above it, so moving one row moves everything below it.
                Label13.Top = Label12.Top + ScrRate * 280
                Label13.Height = ScrRate * 280
                Label13.Left = ScrRate2 * 0
                Label13.Width = ScrRate2 * 750
                Label13.Text = "共兩行"
                Text820.Visible = True '大品名起
                Text820.Top = Label12.Top
                ' Each box starts where its 750-wide label ends and stretches to the form's right
                ' edge: 9600 - 750 = 8850 units wide.
                Text820.Left = Label12.Left + Label12.Width
                Text820.Height = ScrRate * 280
                Text820.Width = ScrRate2 * 9600 - Text820.Left
                Text820.MaxLength = 80
                Text821.Visible = True
                Text821.Top = Label13.Top
                Text821.Left = Label13.Left + Label13.Width
                Text821.Height = ScrRate * 280
                Text821.Width = ScrRate2 * 9600 - Text821.Left
                Text821.MaxLength = 80
                ' Invoice date row, the third row of this block.
                Label14.Visible = True '發票日
                Label14.Top = Label13.Top + ScrRate * 280
                Label14.Width = ScrRate2 * 750
                Label14.Height = ScrRate * 280
                Label14.Left = Label13.Left
                Label14.Text = "發票日"
                Text822.Visible = True
                Text822.Top = Label14.Top
                Text822.Left = Label14.Left + Label14.Width
                Text822.Height = ScrRate * 280
                ' Text822 ends at 4800, half the form width, which leaves the right half of the
                ' row for the sailing date in the shipping variant.
                Text822.Width = ScrRate2 * 4800 - Text822.Left
                Text822.MaxLength = 30
                ' The listed PRTFORM values get the shipping-detail variant, and every other value
                ' except "XXXPIPRT" gets the terms variant at the Else. Both variants reuse
                ' Text823 to Text831 with different meanings and lengths; Text823, for example,
                ' takes 14 characters as the sailing date here and 80 as the delivery period
                ' there.
                If ExpTableStru.PRTFORM = "PKPRNT" Or ExpTableStru.PRTFORM = "PKMAIL" Or
                    ExpTableStru.PRTFORM = "PKEXCEL" Or ExpTableStru.PRTFORM = "NCMINV" Or
                    ExpTableStru.PRTFORM = "INPRNT" Or ExpTableStru.PRTFORM = "INMAIL" Or
                    ExpTableStru.PRTFORM = "INEXCEL" Or ExpTableStru.PRTFORM = "WTPRNT" Or
                    ExpTableStru.PRTFORM = "WTEXCEL" Or ExpTableStru.PRTFORM = "PIFBND" Or
                    ExpTableStru.PRTFORM = "RTMEXICO" Or ExpTableStru.PRTFORM = "MEXICOPK" Then
                    ' The sailing date label and Text823 share the invoice date row, starting 100
                    ' units to the right of Text822.
                    Label15.Visible = True '開船日
                    Label15.Top = Label14.Top
                    Label15.Width = ScrRate2 * 750
                    Label15.Height = ScrRate * 280
                    Label15.Left = Text822.Left + Text822.Width + ScrRate * 100
                    Label15.Text = "開船日"
                    Text823.Visible = True
                    Text823.Top = Label15.Top
                    Text823.Left = Label15.Left + Label15.Width
                    Text823.Height = ScrRate * 280
                    Text823.Width = ScrRate2 * 9600 - Text823.Left
                    Text823.MaxLength = 14
                    ' From here each label sits 280 below the previous one at the left edge, and
                    ' its box fills the rest of the row.
                    Label16.Visible = True '船名航次
                    Label16.Top = Label14.Top + ScrRate * 280
                    Label16.Width = ScrRate2 * 750
                    Label16.Height = ScrRate * 280
                    Label16.Left = ScrRate2 * 0
                    Label16.Text = "船名航次"
                    Text824.Visible = True
                    Text824.Top = Label16.Top
                    Text824.Left = Label16.Left + Label16.Width
                    Text824.Height = ScrRate * 280
                    Text824.Width = ScrRate2 * 9600 - Text824.Left
                    Text824.MaxLength = 30
                    Label17.Visible = True '裝貨港
                    Label17.Top = Label16.Top + ScrRate * 280
                    Label17.Width = ScrRate2 * 750
                    Label17.Height = ScrRate * 280
                    Label17.Left = ScrRate2 * 0
                    Label17.Text = "裝貨港"
                    Text825.Visible = True
                    Text825.Top = Label17.Top
                    Text825.Left = Label17.Left + Label17.Width
                    Text825.Height = ScrRate * 280
                    Text825.Width = ScrRate2 * 9600 - Text825.Left
                    Text825.MaxLength = 30
                    ' Destination port allows 50 characters, more than the 30 of the loading port.
                    Label18.Visible = True '目的港
                    Label18.Top = Label17.Top + ScrRate * 280
                    Label18.Width = ScrRate2 * 750
                    Label18.Height = ScrRate * 280
                    Label18.Left = ScrRate2 * 0
                    Label18.Text = "目的港"
                    Text826.Visible = True
                    Text826.Top = Label18.Top
                    Text826.Left = Label18.Left + Label18.Width
                    Text826.Height = ScrRate * 280
                    Text826.Width = ScrRate2 * 9600 - Text826.Left
                    Text826.MaxLength = 50
                    ' Rows for the L/C applicant and the two address lines, each 60 characters.
                    Label19.Visible = True
                    Label19.Top = Label18.Top + ScrRate * 280
                    Label19.Width = ScrRate2 * 750
                    Label19.Height = ScrRate * 280
                    Label19.Left = ScrRate2 * 0
                    Label19.Text = "開狀人"
                    Text827.Visible = True
                    Text827.Top = Label19.Top
                    Text827.Left = Label19.Left + Label19.Width
                    Text827.Height = ScrRate * 280
                    Text827.Width = ScrRate2 * 9600 - Text827.Left
                    Text827.MaxLength = 60
                    Label110.Visible = True
                    Label110.Top = Label19.Top + ScrRate * 280
                    Label110.Width = ScrRate2 * 750
                    Label110.Height = ScrRate * 280
                    Label110.Left = ScrRate2 * 0
                    Label110.Text = "地址 1"
                    Text828.Visible = True
                    Text828.Top = Label110.Top
                    Text828.Left = Label110.Left + Label110.Width
                    Text828.Height = ScrRate * 280
                    Text828.Width = ScrRate2 * 9600 - Text828.Left
                    Text828.MaxLength = 60
                    Label111.Visible = True
                    Label111.Top = Label110.Top + ScrRate * 280
                    Label111.Width = ScrRate2 * 750
                    Label111.Height = ScrRate * 280
                    Label111.Left = ScrRate2 * 0
                    Label111.Text = "地址 2"
                    Text829.Visible = True
                    Text829.Top = Label111.Top
                    Text829.Left = Label111.Left + Label111.Width
                    Text829.Height = ScrRate * 280
                    Text829.Width = ScrRate2 * 9600 - Text829.Left
                    Text829.MaxLength = 60

                    ' The L/C number, L/C date and issuing bank rows follow, ending with Text832,
                    ' the last header row of this variant.
                    Label112.Visible = True
                    Label112.Top = Label111.Top + ScrRate * 280
                    Label112.Width = ScrRate2 * 750
                    Label112.Height = ScrRate * 280
                    Label112.Left = ScrRate2 * 0
                    Label112.Text = "L/C 號"
                    Text830.Visible = True
                    Text830.Top = Label112.Top
                    Text830.Left = Label112.Left + Label112.Width
                    Text830.Height = ScrRate * 280
                    Text830.Width = ScrRate2 * 9600 - Text830.Left
                    Text830.MaxLength = 55

                    Label113.Visible = True
                    Label113.Top = Label112.Top + ScrRate * 280
                    Label113.Width = ScrRate2 * 750
                    Label113.Height = ScrRate * 280
                    Label113.Left = ScrRate2 * 0
                    Label113.Text = "開狀日"
                    Text831.Visible = True
                    Text831.Top = Label113.Top
                    Text831.Left = Label113.Left + Label113.Width
                    Text831.Height = ScrRate * 280
                    Text831.Width = ScrRate2 * 9600 - Text831.Left
                    Text831.MaxLength = 51

                    Label114.Visible = True
                    Label114.Top = Label113.Top + ScrRate * 280
                    Label114.Width = ScrRate2 * 750
                    Label114.Height = ScrRate * 280
                    Label114.Left = ScrRate2 * 0
                    Label114.Text = "開狀行"
                    Text832.Visible = True
                    Text832.Top = Label114.Top
                    Text832.Left = Label114.Left + Label114.Width
                    Text832.Height = ScrRate * 280
                    Text832.Width = ScrRate2 * 9600 - Text832.Left
                    Text832.MaxLength = 51

                    ' Placed directly under Text832 using its Top + Height rather than a fixed row
                    ' step. The 1500-wide label is wider than the others, so the 8000-wide box
                    ' spans 1500 to 9500.
                    Label140.Visible = True
                    Label140.Top = Text832.Top + Text832.Height
                    Label140.Left = ScrRate2 * 0
                    Label140.Height = ScrRate * 280
                    Label140.Width = ScrRate2 * 1500
                    Label140.Text = "客戶地址第 3 行"
                    Text8101.Visible = True
                    Text8101.Top = Label140.Top
                    Text8101.Height = Label140.Height
                    Text8101.Left = Label140.Left + Label140.Width
                    Text8101.Width = ScrRate2 * 8000
                    Text8101.MaxLength = 60

                    ' The two buttons split the form width into halves, 0 to 4800 and 4800 to
                    ' 9600, one row below Text8101.
                    CmdAray0.Visible = True
                    CmdAray0.Top = Text8101.Top + ScrRate * 280
                    CmdAray0.Height = ScrRate * 300
                    CmdAray0.Width = ScrRate2 * 4800
                    CmdAray0.Left = ScrRate2 * 0
                    CmdAray0.Text = "點這裏一下開始印表"
                    CmdAray1.Visible = True
                    CmdAray1.Top = Text8101.Top + ScrRate * 280
                    CmdAray1.Height = ScrRate * 300
                    CmdAray1.Width = ScrRate2 * 4800
                    CmdAray1.Left = ScrRate2 * 4800
                    CmdAray1.Text = "點這裏一下增修附註條款"
                Else
                    ' Terms variant. Label15 and Text832 are not shown, and Text823 moves down to
                    ' the delivery period row one row under the invoice date.
                    Label16.Visible = True '交貨期間
                    Label16.Top = Label14.Top + ScrRate * 280
                    Label16.Width = ScrRate2 * 750
                    Label16.Height = ScrRate * 280
                    Label16.Left = ScrRate2 * 0
                    Label16.Text = "交貨期間"
                    Text823.Visible = True
                    Text823.Top = Label16.Top
                    Text823.Left = Label16.Left + Label16.Width
                    Text823.Height = ScrRate * 280
                    Text823.Width = ScrRate2 * 9600 - Text823.Left
                    Text823.MaxLength = 80

                    Label17.Visible = True '付款條件
                    Label17.Top = Label16.Top + ScrRate * 280
                    Label17.Width = ScrRate2 * 750
                    Label17.Height = ScrRate * 280
                    Label17.Left = ScrRate2 * 0
                    Label17.Text = "付款條件"
                    Text824.Visible = True
                    Text824.Top = Label17.Top
                    Text824.Left = Label17.Left + Label17.Width
                    Text824.Height = ScrRate * 280
                    Text824.Width = ScrRate2 * 9600 - Text824.Left
                    Text824.MaxLength = 80
                    Label18.Visible = True '包裝方式
                    Label18.Top = Label17.Top + ScrRate * 280
                    Label18.Width = ScrRate2 * 750
                    Label18.Height = ScrRate * 280
                    Label18.Left = ScrRate2 * 0
                    Label18.Text = "包裝方式"
                    Text825.Visible = True
                    Text825.Top = Label18.Top
                    Text825.Left = Label18.Left + Label18.Width
                    Text825.Height = ScrRate * 280
                    Text825.Width = ScrRate2 * 9600 - Text825.Left
                    Text825.MaxLength = 80
                    Label19.Visible = True '附註一行
                    Label19.Top = Label18.Top + ScrRate * 280
                    Label19.Width = ScrRate2 * 750
                    Label19.Height = ScrRate * 280
                    Label19.Left = ScrRate2 * 0
                    Label19.Text = "附註一行"
                    Text826.Visible = True
                    Text826.Top = Label19.Top
                    Text826.Left = Label19.Left + Label19.Width
                    Text826.Height = ScrRate * 280
                    Text826.Width = ScrRate2 * 9600 - Text826.Left
                    Text826.MaxLength = 80
                    Label110.Visible = True '附註二行
                    Label110.Top = Label19.Top + ScrRate * 280
                    Label110.Width = ScrRate2 * 750
                    Label110.Height = ScrRate * 280
                    Label110.Left = ScrRate2 * 0
                    Label110.Text = "附註二行"
                    Text827.Visible = True
                    Text827.Top = Label110.Top
                    Text827.Left = Label110.Left + Label110.Width
                    Text827.Height = ScrRate * 280
                    Text827.Width = ScrRate2 * 9600 - Text827.Left
                    Text827.MaxLength = 80
                    ' This row is captioned as unused, but its box is still shown and accepts 80
                    ' characters.
                    Label111.Visible = True '暫時無用
                    Label111.Top = Label110.Top + ScrRate * 280
                    Label111.Width = ScrRate2 * 750
                    Label111.Height = ScrRate * 280
                    Label111.Left = ScrRate2 * 0
                    Label111.Text = "暫時無用"
                    Text828.Visible = True
                    Text828.Top = Label111.Top
                    Text828.Left = Label111.Left + Label111.Width
                    Text828.Height = ScrRate * 280
                    Text828.Width = ScrRate2 * 9600 - Text828.Left
                    Text828.MaxLength = 80

                    ' Customer name and two address lines, 60 characters each, mirroring the
                    ' limits of the address rows in the shipping variant.
                    Label112.Visible = True '客戶名稱
                    Label112.Top = Label111.Top + ScrRate * 280
                    Label112.Width = ScrRate2 * 750
                    Label112.Height = ScrRate * 280
                    Label112.Left = ScrRate2 * 0
                    Label112.Text = "客戶名稱"
                    Text829.Visible = True
                    Text829.Top = Label112.Top
                    Text829.Left = Label112.Left + Label112.Width
                    Text829.Height = ScrRate * 280
                    Text829.Width = ScrRate2 * 9600 - Text829.Left
                    Text829.MaxLength = 60
                    Label113.Visible = True '地址一行
                    Label113.Top = Label112.Top + ScrRate * 280
                    Label113.Width = ScrRate2 * 750
                    Label113.Height = ScrRate * 280
                    Label113.Left = ScrRate2 * 0
                    Label113.Text = "地址一行"
                    Text830.Visible = True
                    Text830.Top = Label113.Top
                    Text830.Left = Label113.Left + Label113.Width
                    Text830.Height = ScrRate * 280
                    Text830.Width = ScrRate2 * 9600 - Text830.Left
                    Text830.MaxLength = 60
                    Label114.Visible = True '地址二行
                    Label114.Top = Label113.Top + ScrRate * 280
                    Label114.Width = ScrRate2 * 750
                    Label114.Height = ScrRate * 280
                    Label114.Left = ScrRate2 * 0
                    Label114.Text = "地址二行"
                    Text831.Visible = True
                    Text831.Top = Label114.Top
                    Text831.Left = Label114.Left + Label114.Width
                    Text831.Height = ScrRate * 280
                    Text831.Width = ScrRate2 * 9600 - Text831.Left
                    Text831.MaxLength = 60

                    ' Follows Text831 here because this variant has one row fewer than the
                    ' shipping variant.
                    Label140.Visible = True
                    Label140.Top = Text831.Top + Text831.Height
                    Label140.Left = ScrRate2 * 0
                    Label140.Height = ScrRate * 280
                    Label140.Width = ScrRate2 * 1500
                    Label140.Text = "客戶地址第 3 行"
                    Text8101.Visible = True
                    Text8101.Top = Label140.Top
                    Text8101.Height = Label140.Height
                    Text8101.Left = Label140.Left + Label140.Width
                    Text8101.Width = ScrRate2 * 8000
                    Text8101.MaxLength = 60

                    CmdAray0.Visible = True
                    CmdAray0.Top = Text8101.Top + ScrRate * 280
                    CmdAray0.Height = ScrRate * 300
                    CmdAray0.Width = ScrRate2 * 4800
                    CmdAray0.Left = ScrRate2 * 0
                    CmdAray0.Text = "點這裏一下開始印表"
                    CmdAray1.Visible = True
                    CmdAray1.Top = Text8101.Top + ScrRate * 280
                    CmdAray1.Height = ScrRate * 300
                    CmdAray1.Width = ScrRate2 * 4800
                    CmdAray1.Left = ScrRate2 * 4800
                    CmdAray1.Text = "點這裏一下增修附註條款"
                End If
                ' Puts the cursor on the first front mark line once the page is laid out.
                Text80.Focus()

            End If
        End If
        ' Page 2: the first twenty free-text lines printed on shipping documents.
        If OTEXPN = "2" Then
            Label114.Visible = True
            Label114.Top = ScrRate * 50
            Label114.Left = ScrRate2 * 0
            Label114.Height = ScrRate * 290
            Label114.Width = ScrRate2 * 8000
            Label114.Text = "如需在裝船文件上標示規定的文字, 可於此輸入 ! 1-20 [共40行] !"
            ' Text833 to Text852 are stacked 290 apart from 350 down, full width. For example I =
            ' 40 gives Text840 at (40 - 33) * 290 + 350 = 2380, and the last line Text852 lands at
            ' 5860.
            For I = 33 To 52
                Me.Controls("Text8" & I).Visible = True
                Me.Controls("Text8" & I).Top = ScrRate * (I - 33) * 290 + ScrRate * 350
                Me.Controls("Text8" & I).Left = ScrRate2 * 0
                Me.Controls("Text8" & I).Height = ScrRate * 290
                Me.Controls("Text8" & I).Width = ScrRate2 * 9590
            Next

            ' Each line allows 78 characters.
            Text833.MaxLength = 78
            Text834.MaxLength = 78
            Text835.MaxLength = 78
            Text836.MaxLength = 78
            Text837.MaxLength = 78
            Text838.MaxLength = 78
            Text839.MaxLength = 78
            Text840.MaxLength = 78
            Text841.MaxLength = 78
            Text842.MaxLength = 78
            Text843.MaxLength = 78
            Text844.MaxLength = 78
            Text845.MaxLength = 78
            Text846.MaxLength = 78
            Text847.MaxLength = 78
            Text848.MaxLength = 78
            Text849.MaxLength = 78
            Text850.MaxLength = 78
            Text851.MaxLength = 78
            Text852.MaxLength = 78

            ' Three buttons split the width into thirds at 0, 3200 and 6400, one row below Text852
            ' at 6150. With a height of 300 they end at 6450, inside the 7200 form height.
            CmdAray0.Visible = True
            CmdAray0.Top = Text852.Top + ScrRate * 290
            CmdAray0.Height = ScrRate * 300
            CmdAray0.Width = ScrRate2 * 3200
            CmdAray0.Left = ScrRate2 * 0
            CmdAray0.Text = "點這裏一下開始印表"
            CmdAray1.Visible = True
            CmdAray1.Top = Text852.Top + ScrRate * 290
            CmdAray1.Height = ScrRate * 300
            CmdAray1.Width = ScrRate2 * 3200
            CmdAray1.Left = ScrRate2 * 3200
            CmdAray1.Text = "點這裏一下到下一頁"
            CmdAray2.Visible = True
            CmdAray2.Top = Text852.Top + ScrRate * 290
            CmdAray2.Height = ScrRate * 300
            CmdAray2.Width = ScrRate2 * 3200
            CmdAray2.Left = ScrRate2 * 6400
            CmdAray2.Text = "點這裏一下回上一頁"
            Text833.Focus()
        End If
        If OTEXPN = "3" Then
            If ExpTableStru.PRTFORM = "ORINGIN" Or ExpTableStru.PRTFORM = "INPRNT" Or
               ExpTableStru.PRTFORM = "INMAIL" Or ExpTableStru.PRTFORM = "PIPRNT" Or
               ExpTableStru.PRTFORM = "PIMAIL" Or ExpTableStru.PRTFORM = "PIFBND" Or
                    ExpTableStru.PRTFORM = "NCMINV" Or ExpTableStru.PRTFORM = "NTURMK" Or
                    ExpTableStru.PRTFORM = "RTMEXICO" Or ExpTableStru.PRTFORM = "NCMPI" Or
                    ExpTableStru.PRTFORM = "MEXICOPI" Then

                Label115.Visible = True
                Label115.Top = ScrRate * 50
                Label115.Left = ScrRate2 * 0
                Label115.Height = ScrRate * 290
                Label115.Width = ScrRate2 * 8000
                Label115.Text = "如需在裝船文件上標示規定的文字, 可於此輸入 ! 21-40 行 !"
                ' Same geometry as page 2, offset from 53, so Text853 is at 350 and Text872 is at
                ' 5860.
                For I = 53 To 72
                    Me.Controls("Text8" & I).Visible = True
                    Me.Controls("Text8" & I).Top = ScrRate * (I - 53) * 290 + ScrRate * 350
                    Me.Controls("Text8" & I).Left = ScrRate2 * 0
                    Me.Controls("Text8" & I).Height = ScrRate * 290
                    Me.Controls("Text8" & I).Width = ScrRate2 * 9590
                Next

                Text853.MaxLength = 78
                Text854.MaxLength = 78
                Text855.MaxLength = 78
                Text856.MaxLength = 78
                Text857.MaxLength = 78
                Text858.MaxLength = 78
                Text859.MaxLength = 78
                Text860.MaxLength = 78
                Text861.MaxLength = 78
                Text862.MaxLength = 78
                Text863.MaxLength = 78
                Text864.MaxLength = 78
                Text865.MaxLength = 78
                Text866.MaxLength = 78
                Text867.MaxLength = 78
                Text868.MaxLength = 78
                Text869.MaxLength = 78
                Text870.MaxLength = 78
                Text871.MaxLength = 78
                Text872.MaxLength = 78
                ' Three-button row as on page 2: print, next page, previous page.
                CmdAray0.Visible = True
                CmdAray0.Top = Text872.Top + ScrRate * 290
                CmdAray0.Height = ScrRate * 300
                CmdAray0.Width = ScrRate2 * 3200
                CmdAray0.Left = ScrRate2 * 0
                CmdAray0.Text = "點這裏一下開始印表"
                CmdAray1.Visible = True
                CmdAray1.Top = Text872.Top + ScrRate * 290
                CmdAray1.Height = ScrRate * 300
                CmdAray1.Width = ScrRate2 * 3200
                CmdAray1.Left = ScrRate2 * 3200
                CmdAray1.Text = "點這裏一下到下一頁"
                CmdAray2.Visible = True
                CmdAray2.Top = Text872.Top + ScrRate * 290
                CmdAray2.Height = ScrRate * 300
                CmdAray2.Width = ScrRate2 * 3200
                CmdAray2.Left = ScrRate2 * 6400
                CmdAray2.Text = "點這裏一下回上一頁"
                Text853.Focus()
            Else
                ' For forms without a further page, CmdAray1 is hidden and the two remaining
                ' buttons take half the width each.
                CmdAray1.Visible = False
                Label115.Visible = True
                Label115.Top = ScrRate * 50
                Label115.Left = ScrRate2 * 0
                Label115.Height = ScrRate * 290
                Label115.Width = ScrRate2 * 8000
                Label115.Text = "如需在裝船文件上標示規定的文字, 可於此輸入 ! 21-40 行 !"
                For I = 53 To 72
                    Me.Controls("Text8" & I).Visible = True
                    Me.Controls("Text8" & I).Top = ScrRate * (I - 53) * 290 + ScrRate * 350
                    Me.Controls("Text8" & I).Left = ScrRate2 * 0
                    Me.Controls("Text8" & I).Height = ScrRate * 290
                    Me.Controls("Text8" & I).Width = ScrRate2 * 9590
                Next

                Text853.MaxLength = 78
                Text854.MaxLength = 78
                Text855.MaxLength = 78
                Text856.MaxLength = 78
                Text857.MaxLength = 78
                Text858.MaxLength = 78
                Text859.MaxLength = 78
                Text860.MaxLength = 78
                Text861.MaxLength = 78
                Text862.MaxLength = 78
                Text863.MaxLength = 78
                Text864.MaxLength = 78
                Text865.MaxLength = 78
                Text866.MaxLength = 78
                Text867.MaxLength = 78
                Text868.MaxLength = 78
                Text869.MaxLength = 78
                Text870.MaxLength = 78
                Text871.MaxLength = 78
                Text872.MaxLength = 78
                CmdAray0.Visible = True
                CmdAray0.Top = Text872.Top + ScrRate * 290
                CmdAray0.Height = ScrRate * 300
                CmdAray0.Width = ScrRate2 * 4800
                CmdAray0.Left = ScrRate2 * 0
                CmdAray0.Text = "點這裏一下開始印表"
                CmdAray2.Visible = True
                CmdAray2.Top = Text872.Top + ScrRate * 290
                CmdAray2.Height = ScrRate * 300
                CmdAray2.Width = ScrRate2 * 4800
                CmdAray2.Left = ScrRate2 * 4800
                CmdAray2.Text = "點這裏一下回上一頁"
                Text853.Focus()
            End If
        End If
        ' Page 4: totals terms, amount-in-words currency, the final line, and extra amounts added
        ' to or taken from the total.
        If OTEXPN = "4" Then
            CmdAray1.Visible = False
            Label112.Visible = True
            Label112.Top = ScrRate * 350
            Label112.Left = ScrRate2 * 0
            Label112.Height = ScrRate * 290
            Label112.Width = ScrRate2 * 1200
            Label112.Text = "總計交貨條件:"
            ' The label sits at Left 0, so its width is also where the box starts; 1200 + 8350
            ' puts the box's right edge at 9550.
            Text873.Visible = True
            Text873.Top = Label112.Top
            Text873.Width = ScrRate2 * 8350
            Text873.Left = Label112.Width
            Text873.Height = Label112.Height
            Text873.MaxLength = 30

            Label113.Visible = True
            Label113.Top = ScrRate * 650
            Label113.Left = ScrRate2 * 0
            Label113.Height = ScrRate * 290
            Label113.Width = ScrRate2 * 1200
            Label113.Text = "報價交貨條件:"
            Text874.Visible = True
            Text874.Top = Label113.Top
            Text874.Width = ScrRate2 * 8350
            Text874.Left = Label113.Width
            Text874.Height = Label113.Height
            Text874.MaxLength = 30

            Label114.Visible = True
            Label114.Top = ScrRate * 950
            Label114.Left = ScrRate2 * 0
            Label114.Height = ScrRate * 290
            Label114.Width = ScrRate2 * 1200
            Label114.Text = "大寫金額幣別:"
            Text875.Visible = True
            Text875.Top = Label114.Top
            Text875.Width = ScrRate2 * 8350
            Text875.Left = Label114.Width
            Text875.Height = Label114.Height
            ' The currency for the amount in words is limited to 18 characters and the last
            ' display line to 62.
            Text875.MaxLength = 18

            Label115.Visible = True
            Label115.Top = ScrRate * 1250
            Label115.Left = ScrRate2 * 0
            Label115.Height = ScrRate * 290
            Label115.Width = ScrRate2 * 1200
            Label115.Text = "最後一行顯式:"
            Text876.Visible = True
            Text876.Top = Label115.Top
            Text876.Width = ScrRate2 * 8350
            Text876.Left = Label115.Width
            Text876.Height = Label115.Height
            Text876.MaxLength = 62

            ' Heading for the six added-amount rows, at 1600.
            Label116.Visible = True
            Label116.Top = ScrRate * 1600
            Label116.Left = ScrRate2 * 0
            Label116.Height = ScrRate * 290
            Label116.Width = ScrRate2 * 9450
            Label116.Text = "如果總計以後要[加上]某些金額 (如 報關費, 運費), 可在下面 六 行輸入 !"
            ' I * 2 - 1 runs 1, 3, ..., 11. Adding 16 gives the name labels Label117 to Label127,
            ' adding 17 gives the amount labels Label118 to Label128, and adding 76 and 77 gives
            ' the name boxes Text877 to Text887 and the amount boxes Text878 to Text888. For
            ' example I = 3 gives Label121, Text881, Label122 and Text882, all at 1600 + 350 + 2 *
            ' 290 = 2530.
            For I = 1 To 6
                Me.Controls("Label1" & (I * 2 - 1 + 16)).Visible = True
                Me.Controls("Label1" & (I * 2 - 1 + 16)).Top = ScrRate * (I - 1) * 290 + ScrRate * 350 + Label116.Top
                Me.Controls("Label1" & (I * 2 - 1 + 16)).Left = ScrRate2 * 0
                Me.Controls("Label1" & (I * 2 - 1 + 16)).Width = ScrRate2 * 500
                Me.Controls("Label1" & (I * 2 - 1 + 16)).Height = ScrRate * 290
                Me.Controls("Label1" & (I * 2 - 1 + 16)).Text = "名目:"

                ' The name box runs from 500 to 7100, ending just before the amount label at 7200.
                Me.Controls("Text8" & (I * 2 - 1 + 76)).Visible = True
                Me.Controls("Text8" & (I * 2 - 1 + 76)).Top = Me.Controls("Label1" & (I * 2 - 1 + 16)).Top
                Me.Controls("Text8" & (I * 2 - 1 + 76)).Left = ScrRate2 * 500
                Me.Controls("Text8" & (I * 2 - 1 + 76)).Height = ScrRate * 290
                Me.Controls("Text8" & (I * 2 - 1 + 76)).Width = ScrRate2 * 6600

                Me.Controls("Label1" & (I * 2 - 1 + 17)).Visible = True
                Me.Controls("Label1" & (I * 2 - 1 + 17)).Top = ScrRate * (I - 1) * 290 + ScrRate * 350 + Label116.Top
                Me.Controls("Label1" & (I * 2 - 1 + 17)).Left = ScrRate2 * 7200
                Me.Controls("Label1" & (I * 2 - 1 + 17)).Width = ScrRate2 * 500
                Me.Controls("Label1" & (I * 2 - 1 + 17)).Height = ScrRate * 290
                Me.Controls("Label1" & (I * 2 - 1 + 17)).Text = "金額:"

                Me.Controls("Text8" & (I * 2 - 1 + 77)).Visible = True
                Me.Controls("Text8" & (I * 2 - 1 + 77)).Top = Me.Controls("Label1" & (I * 2 - 1 + 17)).Top
                Me.Controls("Text8" & (I * 2 - 1 + 77)).Left = Me.Controls("Label1" & (I * 2 - 1 + 17)).Left + Me.Controls("Label1" & (I + 17)).Width
                Me.Controls("Text8" & (I * 2 - 1 + 77)).Height = ScrRate * 290
                ' Amount boxes are 1000 wide, enough for the 9 characters they allow.
                Me.Controls("Text8" & (I * 2 - 1 + 77)).Width = ScrRate2 * 1000
            Next

            ' Anchored to Label128, the amount label of the sixth added row at 1600 + 350 + 5 *
            ' 290 = 3400, so the deduction heading lands at 3750.
            Label111.Visible = True
            Label111.Top = Label128.Top + ScrRate * 350
            Label111.Left = ScrRate2 * 0
            Label111.Height = ScrRate * 290
            Label111.Width = ScrRate2 * 9450
            Label111.Text = "如果總計以後要[減掉]某些金額 (如 折扣, 補償), 可在下面 六 行輸入 !"
            ' Same pairing with offsets 28, 29, 88 and 89: labels Label129 to Label140 and boxes
            ' Text889 to Text8100. The first deduction row is at 3750 + 350 = 4100 and the sixth
            ' at 5550.
            For I = 1 To 6
                Me.Controls("Label1" & (I * 2 - 1 + 28)).Visible = True
                Me.Controls("Label1" & (I * 2 - 1 + 28)).Top = Label111.Top + ScrRate * 350 + ScrRate * (I - 1) * 290
                Me.Controls("Label1" & (I * 2 - 1 + 28)).Left = ScrRate2 * 0
                Me.Controls("Label1" & (I * 2 - 1 + 28)).Width = ScrRate2 * 500
                Me.Controls("Label1" & (I * 2 - 1 + 28)).Height = ScrRate * 290
                Me.Controls("Label1" & (I * 2 - 1 + 28)).Text = "名目:"

                Me.Controls("Text8" & (I * 2 - 1 + 88)).Visible = True
                Me.Controls("Text8" & (I * 2 - 1 + 88)).Top = Me.Controls("Label1" & (I * 2 - 1 + 28)).Top
                Me.Controls("Text8" & (I * 2 - 1 + 88)).Left = ScrRate2 * 500
                Me.Controls("Text8" & (I * 2 - 1 + 88)).Height = ScrRate * 290
                Me.Controls("Text8" & (I * 2 - 1 + 88)).Width = ScrRate2 * 6600

                Me.Controls("Label1" & (I * 2 - 1 + 29)).Visible = True
                Me.Controls("Label1" & (I * 2 - 1 + 29)).Top = Label111.Top + ScrRate * 350 + ScrRate * (I - 1) * 290
                Me.Controls("Label1" & (I * 2 - 1 + 29)).Left = ScrRate2 * 7200
                Me.Controls("Label1" & (I * 2 - 1 + 29)).Width = ScrRate2 * 500
                Me.Controls("Label1" & (I * 2 - 1 + 29)).Height = ScrRate * 290
                Me.Controls("Label1" & (I * 2 - 1 + 29)).Text = "金額:"

                Me.Controls("Text8" & (I * 2 - 1 + 89)).Visible = True
                Me.Controls("Text8" & (I * 2 - 1 + 89)).Top = Me.Controls("Label1" & (I * 2 - 1 + 29)).Top
                Me.Controls("Text8" & (I * 2 - 1 + 89)).Left = Me.Controls("Label1" & (I * 2 - 1 + 29)).Left + Me.Controls("Label1" & (I + 29)).Width
                Me.Controls("Text8" & (I * 2 - 1 + 89)).Height = ScrRate * 290
                Me.Controls("Text8" & (I * 2 - 1 + 89)).Width = ScrRate2 * 1000
            Next

            ' Odd-numbered boxes are item names (55 characters) and even-numbered ones are amounts
            ' (9 characters), matching the odd and even offsets used in the two loops.
            Text877.MaxLength = 55
            Text878.MaxLength = 9
            Text879.MaxLength = 55
            Text880.MaxLength = 9
            Text881.MaxLength = 55
            Text882.MaxLength = 9
            Text883.MaxLength = 55
            Text884.MaxLength = 9
            Text885.MaxLength = 55
            Text886.MaxLength = 9
            Text887.MaxLength = 55
            Text888.MaxLength = 9
            Text889.MaxLength = 55
            Text890.MaxLength = 9
            Text891.MaxLength = 55
            Text892.MaxLength = 9
            Text893.MaxLength = 55
            Text894.MaxLength = 9
            Text895.MaxLength = 55
            Text896.MaxLength = 9
            Text897.MaxLength = 55
            Text898.MaxLength = 9
            Text899.MaxLength = 55
            Text8100.MaxLength = 9

            ' Placed under Text8100, the last deduction amount box: 5550 + 290 = 5840.
            Label140.Visible = True
            Label140.Top = Text8100.Top + Text8100.Height
            Label140.Left = ScrRate2 * 0
            Label140.Height = ScrRate * 290
            Label140.Width = ScrRate2 * 1500
            Label140.Text = "客戶地址第 3 行"
            Text8101.Visible = True
            Text8101.Top = Label140.Top
            Text8101.Height = Label140.Height
            Text8101.Left = Label140.Left + Label140.Width
            Text8101.Width = ScrRate2 * 8000
            ' The print and previous-page buttons take half the width each; CmdAray1 was hidden at
            ' the top of this page because there is no further page.
            CmdAray0.Visible = True
            CmdAray0.Top = Text8101.Top + ScrRate * 290
            CmdAray0.Height = ScrRate * 300
            CmdAray0.Width = ScrRate2 * 4800
            CmdAray0.Left = ScrRate2 * 0
            CmdAray0.Text = "點這裏一下開始印表"
            CmdAray2.Visible = True
            CmdAray2.Top = Text8101.Top + ScrRate * 290
            CmdAray2.Height = ScrRate * 300
            CmdAray2.Width = ScrRate2 * 4800
            CmdAray2.Left = ScrRate2 * 4800
            CmdAray2.Text = "點這裏一下回上一頁"
            ' Starts input at the totals delivery-terms box.
            Text873.Focus()
        End If
    End Sub

End Class
