' Lays out the packing-item entry screen. It resizes the form and hides the previous screen
' through ControlHide and ControlHide2. It then shows and positions the item-type options, the
' reference label columns, the carton-detail labels and boxes, the delivery and standard-packing
' frames, and the description boxes. Vertical values are scaled by ScrRate and horizontal ones by
' ScrRate2, so both must be set before PkItemInput runs. When the layout is done, control goes to
' MouseClickProcedore if BoxQty is positive; otherwise focus moves to an item-type option.
#Region "Imports statements"

Imports System.Drawing.Printing
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Core
Imports System.Data.OleDb
Imports System.Data.SqlClient
#End Region

Partial Public Class ExpPkTutor
    Inherits System.Windows.Forms.Form

    Friend WithEvents Label215 As System.Windows.Forms.Label

    ''' <summary>
    ''' Set to "1" each time PkItemInput runs; nothing in this method reads it.
    ''' </summary>
    Dim TXT1SHOW As Object
    ''' <summary>
    ''' Trimmed and copied into Text16, the box beside the label for letters appended to the carton
    ''' number.
    ''' </summary>
    Dim PkTailChr As String
    ''' <summary>
    ''' Declared As Object, so the BoxQty &gt; 0 test in PkItemInput is resolved at run time.
    ''' </summary>
    Dim BoxQty As Object

    ''' <summary>
    ''' Steps run in a fixed order because later controls are placed from earlier ones: Label210,
    ''' Label215 and Label221 anchor the label columns, Label17 anchors FrameDelivery, and Text10
    ''' and Label18 anchor the description boxes.
    ''' </summary>
    Sub PkItemInput()

        TXT1SHOW = "1"

        ' The form becomes 9600 by 6800 units before scaling, at the top-left corner.
        Top = 0 * ScrRate
        Left = 0 * ScrRate2
        Height = 1 * ScrRate * 6800
        Width = 1 * ScrRate2 * 9600

        ' Both hide routines run first, so only the controls made visible below stay on screen.
        ControlHide()
        ControlHide2()

        CmdMore.Visible = False

        FrameItemType.Visible = True
        FrameItemType.Top = 200 * ScrRate
        FrameItemType.Left = 0 * ScrRate2
        FrameItemType.Height = 1 * ScrRate * 5100
        FrameItemType.Width = 1 * ScrRate2 * 2200
        FrameItemType.Text = "要裝之貨屬下列那一種"

        CmdItemType.Visible = True
        CmdItemType.Top = FrameItemType.Top + FrameItemType.Height + 1 * ScrRate * 10
        CmdItemType.Left = 0 * ScrRate2
        CmdItemType.Width = FrameItemType.Width
        CmdItemType.Height = ScrRate * 900
        CmdItemType.ForeColor = Color.Red
        CmdItemType.Text = "要看說明請將游標移至選項處按 F1 ,選好後請在此點一下或按 ENTER !"

        ' Label210 to Label214 form a column right of FrameItemType, 280 units apart; for I = 12
        ' the top is 100 + 2 × 280 = 660 units times ScrRate.
        For I As Integer = 10 To 14
            Controls("Label2" & I).Visible = True
            Controls("Label2" & I).Top = 100 * ScrRate + (I - 10) * ScrRate * 280
            Controls("Label2" & I).Left = FrameItemType.Left + FrameItemType.Width + ScrRate2 * 150
            Controls("Label2" & I).Height = ScrRate * 280
            Controls("Label2" & I).Width = ScrRate2 * 3000
        Next I

        ' This column is placed from Label210's Left and Width, so it depends on the loop above.
        For I As Integer = 15 To 17
            Controls("Label2" & I).Visible = True
            Controls("Label2" & I).Top = 100 * ScrRate + (I - 15) * ScrRate * 280
            Controls("Label2" & I).Left = Label210.Left + ScrRate * 150 + Label210.Width + ScrRate2 * 50
            Controls("Label2" & I).Height = ScrRate * 280
            Controls("Label2" & I).Width = ScrRate2 * 1500
        Next I

        ' This column is placed from Label215, so it must follow the previous loop.
        For I As Integer = 18 To 21
            Controls("Label2" & I).Visible = True
            Controls("Label2" & I).Top = 100 * ScrRate + (I - 18) * ScrRate * 280
            Controls("Label2" & I).Left = Label215.Left + ScrRate * 150 + Label215.Width + ScrRate2 * 100
            Controls("Label2" & I).Height = ScrRate * 280
            Controls("Label2" & I).Width = ScrRate2 * 2000
        Next I

        ' Label222 to Label224 share one row, 600 units below Label221's top. Their lefts are
        ' fixed offsets of 0, 2300 and 4600 from Label210, so repeating those assignments on each
        ' pass changes nothing.
        For I As Integer = 22 To 24
            Controls("Label2" & I).Visible = True
            Controls("Label2" & I).Top = 100 * ScrRate + Label221.Top + ScrRate * 500
            Label222.Left = Label210.Left
            Label223.Left = Label210.Left + ScrRate * 2300
            Label224.Left = Label210.Left + ScrRate2 * 4600
            Controls("Label2" & I).Height = ScrRate * 280
            Controls("Label2" & I).Width = ScrRate2 * 2300
        Next I

        Label10.Text = "從那一箱開始"
        Label11.Text = "到那一箱為止"
        Label12.Text = "每一箱裝多少"
        Label13.Text = "每一箱的淨重"
        Label14.Text = "每一箱的毛重"
        ' The volume unit follows ExpTableStru.FRTCAC: "2" shows CBM and any other value shows
        ' CFT.
        If ExpTableStru.FRTCAC = "2" Then
            Label15.Text = "每一箱的CBM"
        Else
            Label15.Text = "每一箱的CFT"
        End If
        Label16.Text = "箱號附加字母"
        If CaseType = "RT" Then Label17.Text = "裝箱單REMARK" Else Label17.Text = "無用途"

        ' Label10 to Label17 each pair with Text10 to Text17 on the same row, with the box 20
        ' units right of its label. Both start disabled, so nothing can be typed here until other
        ' code enables them.
        For I As Integer = 0 To 7

            Controls("Label1" & I).Visible = True
            Controls("Label1" & I).Visible = True
            Controls("Label1" & I).Enabled = False
            Controls("Label1" & I).Top = Label221.Top + 1500 * ScrRate + ScrRate * I * 280
            Controls("Label1" & I).Left = Label210.Left
            Controls("Label1" & I).Height = 1 * ScrRate * 280
            Controls("Label1" & I).Width = 1 * ScrRate2 * 1500

            Controls("Text1" & I).Visible = True
            Controls("Text1" & I).Enabled = False
            Controls("Text1" & I).Top = Controls("Label1" & I).Top
            Controls("Text1" & I).Left = Controls("Label1" & I).Left + Controls("Label1" & I).Width + ScrRate2 * 20
            Controls("Text1" & I).Height = 1 * ScrRate * 280
            Controls("Text1" & I).Width = 1 * ScrRate2 * 1500

            ' Only the row for I = 6, Text16, is prefilled.
            If I = 6 Then Controls("Text1" & I).Text = Trim(PkTailChr)

            ' A literal "Text1" left in Text17 is blanked.
            If Trim(Text17.Text) = "Text1" Then Text17.Text = ""

            ' These limits are the same on every pass: 5 characters for each carton number, 7 for
            ' quantity and volume, 6 for each weight, 2 for the suffix and 12 for the remark.
            Text10.MaxLength = 5
            Text11.MaxLength = 5
            Text12.MaxLength = 7
            Text13.MaxLength = 6
            Text14.MaxLength = 6
            Text15.MaxLength = 7
            Text16.MaxLength = 2
            Text17.MaxLength = 12

        Next I

        ' FrameDelivery sits 300 units below Label17 and spans the label plus its box, so it needs
        ' the loop above to have run.
        FrameDelivery.Visible = True
        FrameDelivery.Top = Label17.Top + ScrRate * 300
        FrameDelivery.Left = Label17.Left
        FrameDelivery.Height = 1 * ScrRate * 900
        FrameDelivery.Width = Label17.Width + Text17.Width + ScrRate2 * 50
        FrameDelivery.Enabled = False
        FrameDelivery.Text = "由何處出貨"

        OptWhouse.Visible = True
        OptWhouse.Top = 1 * ScrRate * 200
        OptWhouse.Left = 1 * ScrRate2 * 100
        OptWhouse.Height = 1 * ScrRate * 250
        OptWhouse.Width = FrameDelivery.Width - ScrRate2 * 200
        OptWhouse.Enabled = False
        OptWhouse.Text = "從我方倉庫出"
        ' Checking OptFcty makes factory delivery the default; both options stay disabled along
        ' with their frame.
        OptFcty.Checked = True

        OptFcty.Visible = True
        OptFcty.Top = OptWhouse.Top + ScrRate * 300
        OptFcty.Left = 1 * ScrRate2 * 100
        OptFcty.Height = 1 * ScrRate * 250
        OptFcty.Width = FrameDelivery.Width - ScrRate2 * 200
        OptFcty.Enabled = False
        OptFcty.Text = "由工廠直接出"

        FrameStdPk.Visible = True
        FrameStdPk.Top = FrameDelivery.Top + FrameDelivery.Height + ScrRate * 50
        FrameStdPk.Left = FrameDelivery.Left
        FrameStdPk.Width = FrameDelivery.Width
        FrameStdPk.Height = FrameDelivery.Height
        FrameStdPk.Enabled = False
        FrameStdPk.Text = "標準包裝選定"

        OptStdPk.Visible = True
        OptStdPk.Top = 1 * ScrRate * 200
        OptStdPk.Left = 1 * ScrRate2 * 100
        OptStdPk.Height = 1 * ScrRate * 250
        OptStdPk.Width = FrameStdPk.Width - ScrRate2 * 200
        OptStdPk.Text = "是標準包裝"

        OptNoStd.Visible = True
        OptNoStd.Top = OptStdPk.Top + ScrRate * 300
        OptNoStd.Left = 1 * ScrRate2 * 100
        OptNoStd.Height = 1 * ScrRate * 250
        OptNoStd.Width = FrameStdPk.Width - ScrRate2 * 200
        OptNoStd.Text = "非標準包裝"

        ' Standard packing is preselected only when CaseType is "SAYO"; any other case type starts
        ' as non-standard.
        If CaseType = "SAYO" Then OptStdPk.Checked = True Else OptNoStd.Checked = True

        Label18.Visible = True
        Label18.Top = Label10.Top
        Label18.Left = Text10.Left + Text10.Width + ScrRate2 * 50
        Label18.Width = ScrRate2 * 4500
        Label18.Height = ScrRate * 300
        Label18.Text = "零件分裝或多樣多箱之敘述欄位:"

        ' The names built here are Text18, Text19 and Text110 to Text117, stacked in one column
        ' under Label18; each one is cleared and disabled.
        For I As Integer = 8 To 17
            Controls("Text1" & I).Visible = True
            Controls("Text1" & I).Top = Label18.Top + ScrRate * 300 + ScrRate * (I - 8) * 280
            Controls("Text1" & I).Left = Text10.Left + Text10.Width + ScrRate2 * 50
            Controls("Text1" & I).Height = ScrRate * 280
            Controls("Text1" & I).Width = ScrRate2 * 4500
            Controls("Text1" & I).Text = ""
            Controls("Text1" & I).Enabled = False
        Next I

        CmdReturn3.Visible = True
        ' CmdReturn3 takes Text116's left and width and sits 400 units below it.
        CmdReturn3.Top = Text116.Top + ScrRate * 400
        CmdReturn3.Left = Text116.Left
        CmdReturn3.Width = Text116.Width
        CmdReturn3.Height = ScrRate * 600
        CmdReturn3.Text = "返回前一畫面"

        ' The options are looked up in FrameItemType's own control collection and stacked 450
        ' units apart, starting at 300.
        For I As Integer = 0 To 8
            FrameItemType.Controls("OptItem" & I).Visible = True
            FrameItemType.Controls("OptItem" & I).Left = 1 * ScrRate2 * 100
            FrameItemType.Controls("OptItem" & I).Height = 1 * ScrRate * 450
            FrameItemType.Controls("OptItem" & I).Width = 1 * ScrRate2 * 2000
            FrameItemType.Controls("OptItem" & I).Top = ScrRate * 300 + ScrRate * I * 450
        Next I


        OptItem0.Text = "只裝一樣也只有一箱"
        OptItem1.Text = "多樣一箱之第一項"
        OptItem2.Text = "多樣一箱之中間項"
        OptItem3.Text = "多樣一箱之最後一項"
        OptItem4.Text = "一樣裝兩箱或更多箱"
        OptItem5.Text = "多樣多箱之第一項"
        OptItem6.Text = "多樣多箱之中間項"
        OptItem7.Text = "多樣多箱之最後一項"
        OptItem8.Text = "產品拆成零件分裝"

        ' When BoxQty is positive, both branches reset T1 and call MouseClickProcedore with
        ' FlashObj set to "PKITEMINPUT". Otherwise focus goes to OptItem0 if it is checked, else
        ' to OptItem4.
        If BoxQty > 0 Then

            If OptItem0.Checked = True Then
                T1 = 0
                FlashObj = "PKITEMINPUT"
                MouseClickProcedore()

            Else
                T1 = 0
                FlashObj = "PKITEMINPUT"
                MouseClickProcedore()
            End If
        Else
            If OptItem0.Checked = True Then
                T1 = 0
                OptItem0.Focus()
            Else
                T1 = 0
                OptItem4.Focus()
            End If

        End If

        Cmd120.Visible = True
        Cmd120.ForeColor = Color.Blue
        ' The form's Top was set to 0 above, so Cmd120 and Cmd119 land 500 and 1000 units down, in
        ' Label224's column.
        Cmd120.Top = Top + 500 * ScrRate
        Cmd120.Left = Label224.Left
        Cmd120.Height = 1 * ScrRate * 400
        Cmd120.Width = ScrRate2 * 1500
        Cmd120.Text = "查閱裝箱單範本"

        Cmd119.Visible = True
        Cmd119.ForeColor = Color.Blue
        Cmd119.Top = Top + 1000 * ScrRate
        Cmd119.Left = Label224.Left
        Cmd119.Height = 1 * ScrRate * 400
        Cmd119.Width = ScrRate2 * 1500
        Cmd119.Text = "查閱Invoice 範本"
        ' PkaddItemValue and then PkgMethodFocus run only when NETORSIN is "BIG" and TutorStatus
        ' is "Y", after the whole layout is done.
        If NETORSIN = "BIG" Then
            If TutorStatus = "Y" Then
                PkaddItemValue()
                PkgMethodFocus()
            End If
        End If

    End Sub

End Class
