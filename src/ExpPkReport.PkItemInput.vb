' PkItemInput builds the packing-item entry screen. It sizes the form, lays out the packing-type
' option buttons, the heading label columns, eight disabled field rows, the delivery and
' standard-pack frames, ten description lines and the template buttons. Most controls are reached
' by building names such as "Label2" & n or "Text1" & n through the Controls collection, so those
' numeric suffixes must match real control names. Layout reads the shared scale factors ScrRate
' (vertical) and ScrRate2 (horizontal) and the flags ExpTableStru.FRTCAC, ProSinMdl01.CaseType,
' BoxQty, TutorStatus and PkItemTrn. It ends by either running MouseClickProcedore or focusing an
' option, and in tutorial mode it swaps the description lines for red guidance text.
Imports System.Drawing.Printing
Partial Public Class ExpPkReport
    Inherits System.Windows.Forms.Form

    Friend WithEvents Label215 As System.Windows.Forms.Label

    ''' <summary>
    ''' Its trimmed value is shown in Text16, the box-number suffix field, which accepts at most 2
    ''' characters.
    ''' </summary>
    Dim PkTailChr As String
    ''' <summary>
    ''' Untyped. Whether it is above zero decides if the screen ends by running MouseClickProcedore
    ''' or by focusing an option button.
    ''' </summary>
    Dim BoxQty
    Dim CHK As String
    Dim OTEXPN
    ''' <summary>
    ''' Not used by PkItemInput, which declares its own local T2 that hides this field.
    ''' </summary>
    Dim T2 As Integer
    Dim Message, Title, DefaultValue
    Dim Myvalue
    Dim PKRCN
    Dim TEMPI
    Dim TTNW As Double
    Dim IPK1
    Dim PKITMQTY
    Dim PKCHG As String
    Dim PIODQ, OTARQ, OPARQ, OTSHQ, OPSHQ
    Dim OPKTRN As Integer
    Dim NewPkTrn As Integer
    Dim ODDTE, DLDTE As Date
    Dim FASNME As Object
    Dim MaxLen As Double
    Dim ModQty As Double
    Public Sub PkItemInput()
        TXT1SHOW = "1"
        ' Multiplying by zero puts the form at the origin. The scaled size is, for example, 680 by
        ' 960 when both factors are 0.1.
        Top = ScrRate * 0
        Left = ScrRate2 * 0
        Height = ScrRate * 6800
        Width = ScrRate2 * 9600
        ' Hiding everything first means only the controls made visible below appear on this
        ' screen.
        ControlHide() : ControlHide2()
        CmdMore.Visible = False
        FrameItemType.Visible = True
        FrameItemType.Top = ScrRate * 200
        FrameItemType.Left = ScrRate2 * 0
        FrameItemType.Height = ScrRate * 5100
        FrameItemType.Width = ScrRate2 * 2200
        FrameItemType.Text = "要裝之貨屬下列那一種"
        CmdItemType.Visible = True
        ' The hint button sits 10 scaled units below the type frame and matches the frame's width.
        CmdItemType.Top = FrameItemType.Top + FrameItemType.Height + ScrRate * 10
        CmdItemType.Left = ScrRate2 * 0
        CmdItemType.Width = FrameItemType.Width
        CmdItemType.Height = ScrRate * 900
        CmdItemType.ForeColor = Color.Red
        CmdItemType.Text = "如果上面的選項不是你要的, 可以直接點你要的那一個. 裝箱種類可點[查閱裝箱單範本]去看."
        Dim T2 As Integer
        'VbMode 1 方式選擇
        For T2 = 10 To 14
            ' Label210 to Label214 stack at a 280-unit pitch to the right of the type frame. For
            ' example, Label212 gets Top = ScrRate * (100 + 560).
            Controls("Label2" & T2).Visible = True
            Controls("Label2" & T2).Top = ScrRate * 100 + ScrRate * (T2 - 10) * 280
            Controls("Label2" & T2).Left = FrameItemType.Left + FrameItemType.Width + ScrRate2 * 150
            Controls("Label2" & T2).Height = ScrRate * 280
            Controls("Label2" & T2).Width = ScrRate2 * 3000
        Next
        For T2 = 15 To 17
            Controls("Label2" & T2).Visible = True
            Controls("Label2" & T2).Top = ScrRate * 100 + ScrRate * (T2 - 15) * 280
            ' The second column is placed relative to Label210, whose Left was set in the previous
            ' loop, so the two loops must stay in this order.
            Controls("Label2" & T2).Left = Label210.Left + ScrRate2 * 150 + Label210.Width + ScrRate2 * 50
            Controls("Label2" & T2).Height = ScrRate * 280
            Controls("Label2" & T2).Width = ScrRate2 * 1500
        Next
        'VbMode 2--------------------------
        For T2 = 18 To 21
            Controls("Label2" & T2).Visible = True
            Controls("Label2" & T2).Top = ScrRate * 100 + ScrRate * (T2 - 18) * 280
            ' The third column depends on Label215, which was positioned by the loop just before.
            Controls("Label2" & T2).Left = Label215.Left + ScrRate2 * 150 + Label215.Width + ScrRate2 * 100
            Controls("Label2" & T2).Height = ScrRate * 280
            Controls("Label2" & T2).Width = ScrRate2 * 2000
        Next
        '把標題往下
        'VbMode 3--------------------------
        For T2 = 22 To 24
            Controls("Label2" & T2).Visible = True
            ' Label222 to Label224 share one row 600 units below Label221. Their Left values are
            ' offset 0, 2300 and 4600 from Label210, matching the 2300 width, so they sit side by
            ' side.
            Controls("Label2" & T2).Top = ScrRate * 100 + Label221.Top + ScrRate * 500
            Label222.Left = Label210.Left
            Label223.Left = Label210.Left + ScrRate2 * 2300
            Label224.Left = Label210.Left + ScrRate2 * 4600 : Controls("Label2" & T2).Height = ScrRate * 280 : Controls("Label2" & T2).Width = ScrRate2 * 2300
        Next T2
        '文字標題
        Label10.Text = "從那一箱開始"
        Label11.Text = "到那一箱為止"
        Label12.Text = "每一箱裝多少"
        Label13.Text = "每一箱的淨重"
        Label14.Text = "每一箱的毛重"
        ' FRTCAC "2" labels the volume field in CBM; any other value labels it CFT.
        If ExpTableStru.FRTCAC = "2" Then
            Label15.Text = "每一箱的CBM"
        Else
            Label15.Text = "每一箱的CFT"
        End If
        Label16.Text = "箱號附加字母"
        ' The eighth field is labelled as a packing-list remark only for case type "RT".
        If ProSinMdl01.CaseType = "RT" Then
            Label17.Text = "裝箱單REMARK"
        Else
            Label17.Text = "無用途"
        End If
        '開始入資料
        For T2 = 0 To 7
            Controls("Label1" & T2).Visible = True
            Controls("Label1" & T2).Visible = True
            Controls("Label1" & T2).Enabled = False
            ' Field rows start 1500 units below Label221 at a 280 pitch, so Label13 sits at
            ' Label221.Top + ScrRate * (1500 + 840). Each text box sits 20 units to the right of
            ' its label.
            Controls("Label1" & T2).Top = Label221.Top + ScrRate * 1500 + ScrRate * T2 * 280
            Controls("Label1" & T2).Left = Label210.Left
            Controls("Label1" & T2).Height = ScrRate * 280
            Controls("Label1" & T2).Width = ScrRate2 * 1500
            Controls("Text1" & T2).Visible = True
            Controls("Text1" & T2).Enabled = False
            Controls("Text1" & T2).Top = Controls("Label1" & T2).Top
            Controls("Text1" & T2).Left = Controls("Label1" & T2).Left + Controls("Label1" & T2).Width + ScrRate2 * 20
            Controls("Text1" & T2).Height = ScrRate * 280
            Controls("Text1" & T2).Width = ScrRate2 * 1500
            ' Only Text16 is prefilled here; every other field keeps whatever text it already has.
            If T2 = 6 Then
                Controls("Text1" & T2).Text = Trim(PkTailChr)
            Else
            End If
            ' A remark box that holds exactly "Text1" is emptied.
            If Trim(Text17.Text) = "Text1" Then Text17.Text = ""

            ' Length limits: 5 for the first and last box numbers, 7 for quantity and volume, 6
            ' for each weight, 2 for the suffix and 12 for the remark.
            Text10.MaxLength = 5 : Text11.MaxLength = 5
            Text12.MaxLength = 7 : Text13.MaxLength = 6
            Text14.MaxLength = 6 : Text15.MaxLength = 7
            Text16.MaxLength = 2 : Text17.MaxLength = 12
        Next
        FrameDelivery.Visible = True
        ' Anchored under Label17, so this step needs the field loop above to have placed that
        ' label. Its width spans the label plus its text box.
        FrameDelivery.Top = Label17.Top + ScrRate * 300
        FrameDelivery.Left = Label17.Left
        FrameDelivery.Height = ScrRate * 900
        FrameDelivery.Width = Label17.Width + Text17.Width + ScrRate2 * 50
        ' Delivery choices are shown but locked, with factory delivery preselected.
        FrameDelivery.Enabled = False
        FrameDelivery.Text = "由何處出貨"
        OptWhouse.Visible = True
        OptWhouse.Top = ScrRate * 200
        OptWhouse.Left = ScrRate2 * 100
        OptWhouse.Height = ScrRate * 250
        OptWhouse.Width = FrameDelivery.Width - ScrRate2 * 200
        OptWhouse.Enabled = False
        OptWhouse.Text = "從我方倉庫出"
        OptFcty.Checked = True
        OptFcty.Visible = True
        OptFcty.Top = OptWhouse.Top + ScrRate * 300
        OptFcty.Left = ScrRate2 * 100
        OptFcty.Height = ScrRate * 250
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
        OptStdPk.ForeColor = Color.Blue
        OptStdPk.Top = ScrRate * 200
        OptStdPk.Left = ScrRate2 * 100
        OptStdPk.Height = ScrRate * 250
        OptStdPk.Width = FrameStdPk.Width - ScrRate2 * 200
        OptStdPk.Text = "點標準包裝會灌回工廠檔"
        ' The standard-pack choice follows OptItem4, the "one item in two or more boxes" type.
        If OptItem4.Checked = True Then
            OptStdPk.Checked = True
        Else : OptStdPk.Checked = False
        End If
        OptNoStd.Visible = True
        OptNoStd.Top = OptStdPk.Top + ScrRate * 300
        OptNoStd.Left = ScrRate2 * 100
        OptNoStd.Height = ScrRate * 250
        OptNoStd.Width = FrameStdPk.Width - ScrRate2 * 200
        OptNoStd.Text = "非標準包裝"
        ' Case type "SAYO" always marks standard pack. Otherwise non-standard is set to the
        ' opposite of OptItem4.
        If ProSinMdl01.CaseType = "SAYO" Then
            OptStdPk.Checked = True
        Else
            If OptItem4.Checked = True Then : OptNoStd.Checked = False : Else : OptNoStd.Checked = True : End If
        End If
        'Fraz RRemark
        Label18.Visible = True
        Label18.Top = Label10.Top
        ' The description heading sits beside the first field row, just right of Text10.
        Label18.Left = Text10.Left + Text10.Width + ScrRate2 * 50
        Label18.Width = ScrRate2 * 4500
        Label18.Height = ScrRate * 300
        Label18.Text = "零件分裝或多樣多箱之敘述欄位:"
        ' Text18 to Text117 form ten description lines. They are cleared and disabled every time
        ' the screen is built.
        For T2 = 8 To 17
            Controls("Text1" & T2).Visible = True
            Controls("Text1" & T2).Top = Label18.Top + ScrRate * 300 + ScrRate * (T2 - 8) * 280
            Controls("Text1" & T2).Left = Text10.Left + Text10.Width + ScrRate2 * 50
            Controls("Text1" & T2).Height = ScrRate * 280
            Controls("Text1" & T2).Width = ScrRate2 * 4500
            Controls("Text1" & T2).Text = ""
            Controls("Text1" & T2).Enabled = False
        Next
        CmdReturn3.Visible = True
        ' Anchored under Text117, the last description line, so this relies on the loop above
        ' having placed it.
        CmdReturn3.Top = Text117.Top + ScrRate * 400
        CmdReturn3.Left = Text116.Left
        CmdReturn3.Width = Text116.Width
        CmdReturn3.Height = ScrRate * 600
        CmdReturn3.Text = "返回前一畫面"
        ' These buttons are looked up through FrameItemType.Controls, so they must be children of
        ' that frame. At a 450 pitch, OptItem8's Top is 300 + 3600 = 3900, inside the 5100-high
        ' frame.
        For T2 = 0 To 8
            FrameItemType.Controls("OptItem" & T2).Visible = True
            FrameItemType.Controls("OptItem" & T2).Left = ScrRate2 * 100
            FrameItemType.Controls("OptItem" & T2).Height = ScrRate * 450
            FrameItemType.Controls("OptItem" & T2).Width = ScrRate2 * 2000
            FrameItemType.Controls("OptItem" & T2).Top = ScrRate * 300 + ScrRate * T2 * 450
        Next
        OptItem0.Text = "只裝一樣也只有一箱" : OptItem1.Text = "多樣一箱之第一項"
        OptItem2.Text = "多樣一箱之中間項" : OptItem3.Text = "多樣一箱之最後一項"
        OptItem4.Text = "一樣裝兩箱或更多箱" : OptItem5.Text = "多樣多箱之第一項"
        OptItem6.Text = "多樣多箱之中間項" : OptItem7.Text = "多樣多箱之最後一項"
        OptItem8.Text = "產品拆成零件分裝"
        ' With BoxQty above zero, both branches set T1 = 0 and FlashObj "PKITEMINPUT" and then
        ' call MouseClickProcedore. Otherwise focus goes to OptItem0 if it is checked, else to
        ' OptItem4.
        If BoxQty > 0 Then : If OptItem0.Checked Then
                T1 = 0 : FlashObj = "PKITEMINPUT" : MouseClickProcedore() : Else
                T1 = 0 : FlashObj = "PKITEMINPUT" : MouseClickProcedore()
            End If
        Else : If OptItem0.Checked Then
                T1 = 0 : OptItem0.Focus() : Else
                T1 = 0 : OptItem4.Focus()
            End If
        End If
        Cmd120.Visible = True : Cmd120.ForeColor = Color.Blue
        ' The template buttons line up under Label224's column, offset from Me.Top, which was set
        ' to zero above.
        Cmd120.Top = Me.Top + ScrRate * 500 : Cmd120.Left = Label224.Left
        Cmd120.Height = ScrRate * 400 : Cmd120.Width = ScrRate2 * 1500
        Cmd120.Text = "查閱裝箱單範本"
        Cmd119.Visible = True : Cmd119.ForeColor = Color.Blue
        Cmd119.Top = Me.Top + ScrRate * 1000 : Cmd119.Left = Label224.Left
        Cmd119.Height = ScrRate * 400 : Cmd119.Width = ScrRate2 * 1500
        Cmd119.Text = "查閱Invoice 範本"
        ' -------------------------BraroRexApt -------------start-----006c
        If TutorStatus = "Y" Or TutorStatus = "X" Then
            If PkItemTrn = 1 Or PkItemTrn = 2 Then
                CmdReturn3.Visible = False
                Cmd21.Visible = False
                Label18.Visible = False
                ' Label18's geometry is reset even though it is hidden, because the guidance rows
                ' take their positions from it.
                Label18.Top = Label10.Top
                Label18.Left = Text10.Left + Text10.Width + ScrRate2 * 50
                Label18.Width = ScrRate2 * 4500
                Label18.Height = ScrRate * 300
                For T2 = 8 To 17
                    Controls("Text1" & T2).Visible = False
                    Controls("Text8" & T2).Visible = True
                    Controls("Text8" & T2).ForeColor = Color.Red
                    ' Each guidance box takes exactly the slot of the description line it
                    ' replaces.
                    Controls("Text8" & T2).Top = Label18.Top + ScrRate * 300 + ScrRate * (T2 - 8) * 280
                    Controls("Text8" & T2).Left = Text10.Left + Text10.Width + ScrRate2 * 50
                    Controls("Text8" & T2).Height = ScrRate * 280
                    Controls("Text8" & T2).Width = ScrRate2 * 4500
                Next
                ' Step 1 fills eight guidance lines, Text88 to Text815. FlashObj is set to
                ' "MOVETOCMD21" for the next step.
                If PkItemTrn = 1 Then
                    Text88.Text = "1. 如果工廠實際的包裝跟 P/I 所存的不一樣時,"
                    Text89.Text = "   可於此修改. "
                    Text810.Text = "2. 有標準包裝的品項是會灌回工廠及P/I 擋的 !"
                    Text811.Text = "3. 如果你現在要裝的項目不是[一樣裝兩箱或更"
                    Text812.Text = "   多箱]時,  可用滑鼠點選適合的選項 ! 可點"
                    Text813.Text = "   [查閱裝箱單範本]看五種裝箱方式的報表."
                    Text814.Text = "4. 至於五種裝箱方式如何輸入, 我們將於[互動"
                    Text815.Text = "   式教學中教你怎麼做 !"
                    FlashObj = "MOVETOCMD21"
                    CmdNextPage.Visible = True
                    CmdNextPage.Top = Text815.Top + Text815.Height
                    ' The 2000-wide next-page button is right-aligned to the last filled guidance
                    ' line.
                    CmdNextPage.Left = Text815.Left + Text815.Width - ScrRate2 * 2000
                    CmdNextPage.Height = ScrRate * 300
                    CmdNextPage.Width = ScrRate2 * 2000
                End If
                ' Step 2 repeats step 1's text and adds a fifth note in Text816, so CmdNextPage
                ' moves one row lower.
                If PkItemTrn = 2 Then
                    Text88.Text = "1. 如果工廠實際的包裝跟 P/I 所存的不一樣時,"
                    Text89.Text = "   可於此修改. "
                    Text810.Text = "2. 有標準包裝的品項是會灌回工廠及P/I 擋的 !"
                    Text811.Text = "3. 如果你現在要裝的項目不是[一樣裝兩箱或更"
                    Text812.Text = "   多箱]時,  可用滑鼠點選適合的選項 ! 可點"
                    Text813.Text = "   [查閱裝箱單範本]看五種裝箱方式的報表."
                    Text814.Text = "4. 至於五種裝箱方式如何輸入, 我們將於[互動"
                    Text815.Text = "   式教學中教你怎麼做 !"
                    Text816.Text = "5. 這一筆以後將由系統做, 你看著就好 !!"
                    FlashObj = "MOVETOCMD21"
                    CmdNextPage.Visible = True
                    CmdNextPage.Top = Text816.Top + Text816.Height
                    CmdNextPage.Left = Text816.Left + Text816.Width - ScrRate2 * 2000
                    CmdNextPage.Height = ScrRate * 300
                    CmdNextPage.Width = ScrRate2 * 2000
                End If
            End If
        End If
    End Sub
End Class
