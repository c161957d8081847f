' Builds the print-options screen: after ControlHide it places, captions and presets label and
' text-box rows, option frames and command buttons, then fills two totals rows. The branch taken
' depends on CaseType and ExpTableStru.PRTFORM. The presets also read ExpTableStru.MACODR,
' ExpTableStru.MDCI, MOTODR, MAUT, TaxIndex and ProSinMdl01.ExcelVer, so these must hold the
' current document's values before the call. Within a layout most controls take their Top or Left
' from a control placed just before them, so the statements must keep their order. The totals row
' reads TTPKG, TTMEA and TTGW, which PkInvChkQty resets and recomputes, so that method must run
' first for the row to match the current shipment.
Partial Public Class ExpPkInvPrt
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Lays out and presets the options form for the current CaseType and ExpTableStru.PRTFORM.
    ''' There are four layouts: CaseType "RT" with a packing or weight form, "RT" with any other
    ''' form, and the same split for every other CaseType. Each layout sets Visible, position, size,
    ''' caption and preset choice for the controls it uses, so a control added to one layout has to
    ''' be set up again in every layout that should show it.
    ''' </summary>
    Public Sub PkInvPrtKind()
        ' Keep this call before the layout code; each branch below only switches on the controls
        ' it needs.
        Call ControlHide()
        ' X is the one index shared by every For loop below. It is joined to a name prefix, so
        ' "OptNbr" & X with X = 12 looks up the control named OptNbr12, and every loop range has
        ' to match controls that really carry those names.
        Dim X As Integer
        ' Under "RT" the form is 6500 by 7800 and the defaults differ; other case types get 7200
        ' by 9600. The totals rows at the end are shown for both.
        If CaseType = "RT" Then

            ' Only these three forms take the packing layout under RT. Every other PRTFORM value,
            ' including unknown ones, falls to the invoice layout in the Else branch.
            If ExpTableStru.PRTFORM = "PKPRNT" Or ExpTableStru.PRTFORM = "WTPRNT" Or ExpTableStru.PRTFORM = "MEXICOPK" Then
                ' Every coordinate is a design value multiplied by a scale factor. ScrRate scales
                ' Top and Height, and ScrRate2 scales Left and Width. A new coordinate written
                ' without the matching factor will not scale with the rest of the form.
                Me.Top = ScrRate * 0
                ' The RT layouts open 1200 in from the left with ScrRate2 = 1, while the layouts
                ' for other case types open at the screen edge.
                Me.Left = ScrRate2 * 1200
                Me.Height = ScrRate * 6500
                Me.Width = ScrRate2 * 7800
                ' WTPRNT and the pair PKPRNT or MEXICOPK are tested separately, so each of the
                ' three values that reach this layout sets exactly one title.
                If ExpTableStru.PRTFORM = "WTPRNT" Then
                    Me.Text = "重 量 表資料印表"
                End If
                ' Packing and weight forms share this layout; only the window title differs.
                If ExpTableStru.PRTFORM = "PKPRNT" Or ExpTableStru.PRTFORM = "MEXICOPK" Then Me.Text = "裝 箱 單資料印表"
                ' Each label and text-box row is built the same way. The label gets Left, Top,
                ' Height and Width, and the box copies the label's Top and Height and starts at
                ' the label's Left + Width. Changing a label's size therefore moves its box; here
                ' Text50 runs from 550 + 3900 = 4450 to 5950 with ScrRate2 = 1.
                Label50.Visible = True
                Label50.Text = "系統內定公司表頭代碼如右, 可於此修改 !"
                Label50.Left = ScrRate2 * 550
                Label50.Top = ScrRate * 0
                Label50.Height = ScrRate * 275
                Label50.Width = ScrRate2 * 3900
                Text50.Visible = True
                Text50.Top = Label50.Top
                Text50.Left = Label50.Left + Label50.Width
                Text50.Height = Label50.Height
                Text50.Width = ScrRate2 * 1500
                ' The header code preset in the RT layouts differs from the "A000" preset used by
                ' both layouts outside RT; either one is only a starting value the user can edit.
                Text50.Text = "LEXUS"
                ' MaxLength limits what the user can type, here 8 characters for the header code;
                ' it does not shorten text set in code.
                Text50.MaxLength = 8

                Label51.Visible = True
                ' Rows are spaced 350 apart and are 275 or 300 high, which leaves a gap of 75 or
                ' 50. In this layout Label50 to Label54 sit at 0, 350, 700, 1050 and 1400 with
                ' ScrRate = 1.
                Label51.Top = Label50.Top + ScrRate * 350
                Label51.Left = ScrRate2 * 550
                Label51.Width = ScrRate2 * 3900
                Label53.Height = ScrRate * 275
                Label51.Text = "系統內定統計箱數的名稱如右, 可於此修改 !"
                Text51.Visible = True
                Text51.Top = Label51.Top
                Text51.Left = Label51.Left + Label51.Width
                Text51.Height = Label51.Height
                Text51.Width = ScrRate2 * 1500
                ' The box-count name is preset to "CARTON", and the user may type up to 15
                ' characters in its place.
                Text51.Text = "CARTON"
                Text51.MaxLength = 15

                Label52.Visible = True


                ' Label52 and the weight-name box form the third row, 700 down with ScrRate = 1,
                ' directly below the box-count row.
                Label52.Top = Label51.Top + ScrRate * 350
                Label52.Left = ScrRate2 * 550
                Label52.Width = ScrRate2 * 3900
                Label52.Height = ScrRate * 275
                Label52.Text = "系統內定統計重量的名稱如右, 可於此修改 !"
                Text52.Visible = True
                Text52.Top = Label52.Top
                Text52.Left = Label52.Left + Label52.Width
                Text52.Height = Label52.Height
                Text52.Width = ScrRate2 * 1500
                ' The weight name is preset to "KGS", the same text PkInvChkQty writes as the
                ' label of its kilogram bucket.
                Text52.Text = "KGS"
                ' MaxLength 3 fits a three-letter weight unit; a longer unit name cannot be typed
                ' here.
                Text52.MaxLength = 3

                Label53.Visible = True

                ' Label53 is the print-height row. In this layout it is placed from Label52, but
                ' in the RT invoice layout it is placed from Label50, because that layout has no
                ' box-count or weight rows.
                Label53.Top = Label52.Top + ScrRate * 350
                Label53.Left = ScrRate2 * 550
                Label53.Width = ScrRate2 * 3900
                Label53.Height = ScrRate * 275
                Label53.Text = "系統內定印表高度如右 , 可於此修改 !"
                Text53.Visible = True
                Text53.Top = Label53.Top
                Text53.Left = Label53.Left + Label53.Width
                Text53.Height = Label53.Height
                Text53.Width = ScrRate2 * 1500
                ' The integer is converted to the text "14000" on assignment, so whatever reads
                ' Text53 gets a string and has to convert it back.
                Text53.Text = 14000
                ' Label54 starts the row that holds two boxes, Text54 preset from
                ' ExpTableStru.MACODR and Text55 from MOTODR. Its height of 300 differs from the
                ' 275 used by the rows above it.
                Label54.Visible = True
                Label54.Top = Label53.Top + ScrRate * 350
                Label54.Left = ScrRate2 * 550
                Label54.Width = ScrRate2 * 3900
                Label54.Height = ScrRate * 300
                Label54.Text = "PACKING 顯示編號1/2如右, 可於此修改 !"
                Text54.Visible = True
                Text54.Top = Label54.Top
                Text54.Left = Label54.Left + Label54.Width
                Text54.Height = Label54.Height
                Text54.Width = ScrRate2 * 1500
                Text54.MaxLength = 14
                ' MaxLength 14 stops typing past 14 characters but does not cut text assigned in
                ' code, so a longer MACODR is shown in full.
                Text54.Text = ExpTableStru.MACODR
                ' Text55 shares Label54's row and copies its Height, so one row holds the label
                ' and both boxes side by side. With ScrRate2 = 1, Text55 starts at 550 + 3900 +
                ' 1500 + 50 = 6000 and ends at 7500, inside the 7800-wide RT form.
                Text55.Visible = True
                Text55.Top = Label54.Top
                ' Text55 sits right after Text54 with a 50 gap, so Text54.Width must already be
                ' set before this line runs.
                Text55.Left = Label54.Left + Label54.Width + Text54.Width + ScrRate2 * 50
                Text55.Height = Label54.Height
                Text55.Width = ScrRate2 * 1500
                Text55.MaxLength = 14
                Text55.Text = MOTODR

                ' FramNbr is placed one row below Label54, at 1400 + 350 = 1750 with ScrRate = 1.
                ' FramDes and FramBnd copy its Top and FramOmk is placed from its Top and Height,
                ' so moving FramNbr shifts the whole option block.
                FramNbr.Visible = True
                FramNbr.Top = Label54.Top + ScrRate * 350
                FramNbr.Left = ScrRate2 * 50
                FramNbr.Height = ScrRate * 2400
                FramNbr.Width = ScrRate2 * 3800
                FramNbr.Text = "編號選項"
                ' Column one holds OptNbr0 to OptNbr6 with Top = ScrRate * (X * 275 + 300), so X =
                ' 6 gives 1950, inside the 2400-high frame. Under RT only 0, 2, 5 and 6 are
                ' visible in this column.
                For X = 0 To 6
                    ' Hidden choices are still positioned and sized in the same pass, so all seven
                    ' in the column keep one grid whichever of them are shown.
                    If X = 1 Or X = 3 Or X = 4 Then
                        ' The indexer finds controls by name in FramNbr.Controls only. If an
                        ' OptNbr control is renamed or sits in another container, the lookup
                        ' returns Nothing and this line throws NullReferenceException.
                        FramNbr.Controls("OptNbr" & X).Visible = False
                    Else
                        FramNbr.Controls("OptNbr" & X).Visible = True
                    End If
                    ' Left adds FramNbr.Left (50) to the child offset, so column one starts 100 in
                    ' from the frame edge. Columns two and three add 1250 and 2450 to the same
                    ' base.
                    FramNbr.Controls("OptNbr" & X).Top = ScrRate * X * 275 + ScrRate * 300
                    FramNbr.Controls("OptNbr" & X).Left = FramNbr.Left + ScrRate2 * 50
                    FramNbr.Controls("OptNbr" & X).Width = ScrRate2 * 1200
                    FramNbr.Controls("OptNbr" & X).Height = ScrRate * 275
                Next X
                ' Column two holds OptNbr7 to OptNbr14 and starts at 20 instead of 300, e.g. X = 8
                ' gives 1 * 275 + 20 = 295. Under RT only OptNbr8 is visible here.
                For X = 7 To 14
                    If X = 8 Then
                        FramNbr.Controls("OptNbr" & X).Visible = True
                    Else
                        FramNbr.Controls("OptNbr" & X).Visible = False
                    End If
                    ' With X = 14 the column-two Top is 7 * 275 + 20 = 1945, the last of the eight
                    ' rows in this column.
                    FramNbr.Controls("OptNbr" & X).Top = ScrRate * (X - 7) * 275 + ScrRate * 20
                    FramNbr.Controls("OptNbr" & X).Left = FramNbr.Left + ScrRate2 * 1250
                    FramNbr.Controls("OptNbr" & X).Width = ScrRate2 * 1200
                    FramNbr.Controls("OptNbr" & X).Height = ScrRate * 275
                Next X
                ' Column three, OptNbr15 to OptNbr21, is entirely hidden under RT, so the
                ' no-number choice in OptNbr21 cannot be picked in this layout.
                For X = 15 To 21
                    FramNbr.Controls("OptNbr" & X).Visible = False
                    ' Column three uses the same base of 20, so OptNbr21 at X = 21 sits at 6 * 275
                    ' + 20 = 1670.
                    FramNbr.Controls("OptNbr" & X).Top = ScrRate * (X - 15) * 275 + ScrRate * 20
                    FramNbr.Controls("OptNbr" & X).Left = FramNbr.Left + ScrRate2 * 2450
                    FramNbr.Controls("OptNbr" & X).Width = ScrRate2 * 1200
                    FramNbr.Controls("OptNbr" & X).Height = ScrRate * 275
                Next X

                ' All 22 numbering captions are written again on every call, so a caption changed
                ' elsewhere on the form is replaced by the next layout pass. Both RT layouts give
                ' every numbering choice the same text.
                OptNbr0.Text = "押匯編號"
                OptNbr1.Text = "JALRINEX 編號"
                OptNbr2.Text = "原廠編號"
                OptNbr3.Text = "公司編號"
                OptNbr4.Text = "工廠編號"
                OptNbr5.Text = "客戶編號"
                OptNbr6.Text = "押匯+原廠"
                OptNbr7.Text = "押匯+公司"
                OptNbr8.Text = "押匯+工廠"
                OptNbr9.Text = "押匯+客戶"
                OptNbr10.Text = "JALRINEX +原廠"
                OptNbr11.Text = "JALRINEX +公司"
                OptNbr12.Text = "JALRINEX +工廠"
                OptNbr13.Text = "JALRINEX +客戶"
                OptNbr14.Text = "原廠+公司"
                OptNbr15.Text = "原廠+工廠"
                OptNbr16.Text = "原廠+客戶"
                OptNbr17.Text = "公司+工廠"
                OptNbr18.Text = "公司+客戶"
                OptNbr19.Text = "工廠+客戶"
                OptNbr20.Text = "押匯+JALRINEX "
                OptNbr21.Text = "不印編號"
                ' The preset OptNbr2 is one of the visible column-one choices, so the default is
                ' always on screen.
                OptNbr2.Checked = True
                ' FramDes is the second column, at Left = 50 + 3800 + 50 = 3900 with ScrRate2 = 1.
                ' Widening FramNbr pushes FramDes and, through it, FramBnd and FramKind to the
                ' right.
                FramDes.Visible = True
                FramDes.Top = FramNbr.Top
                FramDes.Left = FramNbr.Left + FramNbr.Width + ScrRate2 * 50
                FramDes.Height = ScrRate * 2400
                FramDes.Width = ScrRate2 * 1400
                FramDes.Text = "品名選項"
                For X = 0 To 3
                    FramDes.Controls("OptDes" & X).Visible = True
                    FramDes.Controls("OptDes" & X).Visible = True
                    FramDes.Controls("OptDes" & X).Left = ScrRate2 * 50
                    ' Description choices are 500 apart here and in the packing layout outside RT,
                    ' and 450 apart in the invoice layouts. X = 3 gives 1800 or 1650 respectively,
                    ' both inside the 2400-high frame.
                    FramDes.Controls("OptDes" & X).Top = ScrRate * 300 + ScrRate * X * 500
                    FramDes.Controls("OptDes" & X).Width = ScrRate2 * 1200
                    FramDes.Controls("OptDes" & X).Height = ScrRate * 300
                Next X
                ' The packing layouts caption OptDes0 and OptDes3 differently from the invoice
                ' layouts, while OptDes1 and OptDes2 read the same. Both RT layouts preset
                ' OptDes0.
                OptDes0.Text = "官票品名"
                OptDes1.Text = "押匯品名"
                OptDes2.Text = "JALRINEX 品名"
                OptDes3.Text = "下單品名"
                OptDes0.Checked = True
                ' FramBnd is the third column, at 3900 + 1400 + 50 = 5350 with ScrRate2 = 1, and
                ' with its 1800 width it ends at 7150 inside the 7800-wide RT form.
                FramBnd.Visible = True
                FramBnd.Top = FramNbr.Top
                FramBnd.Left = FramDes.Left + FramDes.Width + ScrRate2 * 50
                FramBnd.Height = ScrRate * 1000
                FramBnd.Width = ScrRate2 * 1800
                FramBnd.Text = "廠牌選項"
                ' The brand choices are positioned here through a lookup by name in
                ' FramBnd.Controls, but their captions and preset below go through the OptBnd1 and
                ' OptBnd2 fields, so both paths have to reach the same controls for position and
                ' caption to agree.
                FramBnd.Controls("OptBnd1").Visible = True
                FramBnd.Controls("OptBnd1").Top = ScrRate * 250
                FramBnd.Controls("OptBnd1").Left = ScrRate2 * 50
                FramBnd.Controls("OptBnd1").Height = ScrRate * 250
                FramBnd.Controls("OptBnd1").Width = ScrRate2 * 1700
                OptBnd1.Text = "加印廠牌型式"
                FramBnd.Controls("OptBnd2").Visible = True
                ' OptBnd2 sits 400 below OptBnd1, at 250 + 400 = 650, and with its height of 250
                ' it ends at 900, inside the 1000-high frame.
                FramBnd.Controls("OptBnd2").Top = OptBnd1.Top + ScrRate * 400
                FramBnd.Controls("OptBnd2").Left = ScrRate2 * 50
                FramBnd.Controls("OptBnd2").Height = ScrRate * 250
                FramBnd.Controls("OptBnd2").Width = ScrRate2 * 1700
                OptBnd2.Text = "不加印廠牌型式"
                OptBnd2.Checked = True

                ' In the packing layouts, FramKind with OptKind1 and OptKind2 carries the volume
                ' choice. In the invoice layouts, the same controls carry the unit-price basis.
                ' Whatever reads OptKind therefore depends on which layout ran.
                FramKind.Visible = True
                ' FramKind starts 100 below FramBnd (height 1000), and its height of 1300 ends it
                ' 2400 below FramNbr.Top, level with the bottom of FramNbr and FramDes.
                FramKind.Top = FramBnd.Top + FramBnd.Height + ScrRate * 100
                ' FramKind takes FramBnd's Left and the same 1800 width, so the two frames stack
                ' as one column beside FramDes.
                FramKind.Left = FramBnd.Left
                FramKind.Height = ScrRate * 1300
                FramKind.Width = ScrRate2 * 1800
                FramKind.Text = "材積選項"
                ' The volume choices are reached by name in FramKind.Controls here, whereas the
                ' packing layout outside RT and both invoice layouts set OptKind1 and OptKind2
                ' through the fields directly.
                FramKind.Controls("OptKind1").Visible = True
                FramKind.Controls("OptKind1").Top = ScrRate * 250
                FramKind.Controls("OptKind1").Left = ScrRate2 * 50
                FramKind.Controls("OptKind1").Height = ScrRate * 300
                FramKind.Controls("OptKind1").Width = ScrRate2 * 1700
                ' For WTPRNT, OptKind1 and OptKind2 get no caption here and keep whatever text
                ' they already had.
                If ExpTableStru.PRTFORM = "PKPRNT" Or ExpTableStru.PRTFORM = "PKMAIL" Or ExpTableStru.PRTFORM = "PKEXCEL" Or ExpTableStru.PRTFORM = "MEXICOPK" Then
                    OptKind1.Text = "要顯示材積 !!"
                Else

                End If
                ' OptKind1 is preset whatever PRTFORM is, so for WTPRNT the preset choice is one
                ' whose caption this method did not write.
                OptKind1.Checked = True
                FramKind.Controls("OptKind2").Visible = True
                ' OptKind2 sits 400 below OptKind1, at 650, and ends at 950 inside the 1300-high
                ' frame.
                FramKind.Controls("OptKind2").Top = OptKind1.Top + ScrRate * 400
                FramKind.Controls("OptKind2").Left = ScrRate2 * 50
                FramKind.Controls("OptKind2").Height = ScrRate * 300
                FramKind.Controls("OptKind2").Width = ScrRate2 * 1700
                If ExpTableStru.PRTFORM = "PKPRNT" Or ExpTableStru.PRTFORM = "PKMAIL" Or ExpTableStru.PRTFORM = "PKEXCEL" Or ExpTableStru.PRTFORM = "MEXICOPK" Then
                    OptKind2.Text = "不要顯示材積 !"
                Else

                End If
                ' FramOmk spans the width below the three columns, at 1750 + 2400 + 50 = 4200 with
                ' ScrRate = 1, and is 7000 wide, the same as the three columns together.
                FramOmk.Visible = True
                FramOmk.Top = FramNbr.Top + FramNbr.Height + ScrRate * 50
                FramOmk.Width = ScrRate2 * 7000
                FramOmk.Left = ScrRate2 * 50
                FramOmk.Height = ScrRate * 500
                FramOmk.Text = "箱號附加字母選項"
                ' Both packing layouts preset OptOmk1, the choice captioned to put the letter
                ' after the box number; OptOmk2 puts it before.
                OptOmk1.Checked = True
                FramOmk.Controls("OptOmk1").Visible = True
                FramOmk.Controls("OptOmk1").Top = ScrRate * 150
                FramOmk.Controls("OptOmk1").Left = ScrRate2 * 1700
                FramOmk.Controls("OptOmk1").Height = ScrRate * 300
                FramOmk.Controls("OptOmk1").Width = ScrRate2 * 1500
                FramOmk.Controls("OptOmk1").Text = "在箱號後面"
                FramOmk.Controls("OptOmk2").Visible = True
                FramOmk.Controls("OptOmk2").Top = ScrRate * 150
                FramOmk.Controls("OptOmk2").Left = ScrRate2 * 3300
                FramOmk.Controls("OptOmk2").Height = ScrRate * 300
                FramOmk.Controls("OptOmk2").Width = ScrRate2 * 1500
                FramOmk.Controls("OptOmk2").Text = "在箱號之前"


                ' FrameRmk follows FramOmk at 4200 + 500 + 50 = 4750 and copies its Left and
                ' Width, so resizing FramOmk also resizes the REMARK frame.
                FrameRmk.Visible = True
                FrameRmk.Top = FramOmk.Top + FramOmk.Height + ScrRate * 50
                FrameRmk.Left = FramOmk.Left
                FrameRmk.Width = FramOmk.Width
                FrameRmk.Height = ScrRate * 400
                FrameRmk.Text = "REMARK 選項"
                For X = 0 To 1
                    FrameRmk.Controls("OptRmk" & X).Visible = True
                    FrameRmk.Controls("OptRmk" & X).Top = ScrRate * 150
                    FrameRmk.Controls("OptRmk" & X).Height = ScrRate * 275
                    FrameRmk.Controls("OptRmk" & X).Width = ScrRate2 * 2800
                    ' Lefts of 100 and 2900 with a width of 2800 keep both REMARK choices inside
                    ' the 7000-wide frame; the second ends at 5700.
                    FrameRmk.Controls("OptRmk" & X).Left = ScrRate2 * 100 + ScrRate2 * X * 2800
                Next X
                ' Both packing layouts preset OptRmk1, the choice not to print REMARK. Only NCMINV
                ' and NCMPI in the RT invoice layout preset OptRmk0.
                OptRmk1.Checked = True
                OptRmk0.Text = "要印 REMARK "
                OptRmk1.Text = "不印 REMARK"
                ' FramIndex appears only when MAUT is "3" or "4"; otherwise this layout does not
                ' touch it at all.
                If MAUT = "3" Or MAUT = "4" Then
                    ' With FrameRmk at 4750 and 400 high, FramIndex starts at 5200 with ScrRate =
                    ' 1 and ends at 5600.
                    FramIndex.Visible = True
                    FramIndex.Top = FrameRmk.Top + FrameRmk.Height + ScrRate * 50
                    FramIndex.Left = FrameRmk.Left
                    FramIndex.Width = FrameRmk.Width
                    FramIndex.Height = ScrRate * 400
                    FramIndex.Text = "序號選項"
                    For X = 0 To 1
                        FramIndex.Controls("OptIndex" & X).Visible = True
                        FramIndex.Controls("OptIndex" & X).Top = ScrRate * 150
                        FramIndex.Controls("OptIndex" & X).Height = ScrRate * 275
                        FramIndex.Controls("OptIndex" & X).Width = ScrRate2 * 2800
                        FramIndex.Controls("OptIndex" & X).Left = ScrRate2 * 100 + ScrRate2 * X * 2800
                    Next X
                    OptIndex1.Checked = True
                    OptIndex0.Text = "PI 序號"
                    OptIndex1.Text = "客戶原始序號"
                End If

                FramPaper.Visible = True
                ' This is a fixed offset covering the frames in between: FramOmk 500 + 50 +
                ' FrameRmk 400 + 50 + FramIndex 400 = 1400. Using 1500 leaves a 100 gap, and
                ' FramPaper lands on the same spot whether FramIndex is shown or not.
                FramPaper.Top = FramOmk.Top + ScrRate * 1500
                ' FramPaper starts at FramNbr.Left and is as wide as the three columns together,
                ' 3800 + 1400 + 1800 = 7000, which matches FramOmk's fixed width.
                FramPaper.Left = FramNbr.Left
                FramPaper.Width = FramNbr.Width + FramDes.Width + FramBnd.Width
                FramPaper.Height = ScrRate * 400
                FramPaper.Text = "紙張選項"
                For X = 0 To 1
                    FramPaper.Controls("OptPaper" & X).Visible = True
                    FramPaper.Controls("OptPaper" & X).Top = ScrRate * 100
                    ' (FramPaper.Width - 150) / 2 splits the frame between the two paper choices;
                    ' with a width of 7000 each is 3425 wide.
                    FramPaper.Controls("OptPaper" & X).Width = (FramPaper.Width - ScrRate2 * 150) / 2
                    ' Left adds FramPaper.Left to the child offset, so with ScrRate2 = 1 the two
                    ' paper choices start at 50 + 150 = 200 and 200 + 3800 = 4000.
                    FramPaper.Controls("OptPaper" & X).Left = FramPaper.Left + ScrRate2 * 150 + ScrRate2 * X * 3800
                    FramPaper.Controls("OptPaper" & X).Height = ScrRate * 275
                Next X
                OptPaper0.Text = "噴墨/雷射 A4 紙"
                OptPaper1.Text = "點陣式 LETTER 紙"
                OptPaper0.Checked = True
                CmdPrtSend.Visible = True
                ' 2000 = FramPaper's offset of 1500 + its height of 400 + a 100 gap.
                CmdPrtSend.Top = FramOmk.Top + ScrRate * 2000
                ' CmdPrtSend starts at FramNbr.Left, the left edge of the option block, and the
                ' next two buttons are chained from its Left and Width.
                CmdPrtSend.Left = FramNbr.Left
                CmdPrtSend.Height = ScrRate * 400
                ' With ScrRate2 = 1, (3800 + 1400 + 100) / 3 * 2.2 ≈ 3887, and CmdPrtMore gets the
                ' same base * 0.8 ≈ 1413, together 5300. CmdReturn then starts at 50 + 5300 =
                ' 5350, which is FramBnd.Left, so it sits under the third column. The Double
                ' result is rounded to an integer on assignment.
                CmdPrtSend.Width = (((FramNbr.Width + FramDes.Width + ScrRate2 * 100) / 3) * 2.2)
                CmdPrtSend.Text = "選好後, 請在這裏點一下開始做"
                CmdPrtMore.Visible = True
                CmdPrtMore.Top = CmdPrtSend.Top
                ' Each button starts where the previous one ends, so changing CmdPrtSend's width
                ' also moves CmdPrtMore and CmdReturn.
                CmdPrtMore.Left = CmdPrtSend.Left + CmdPrtSend.Width
                CmdPrtMore.Height = ScrRate * 400
                CmdPrtMore.Width = (((FramNbr.Width + FramDes.Width + ScrRate2 * 100) / 3) * 0.8)
                CmdPrtMore.Text = "進階選項"


                CmdReturn.Visible = True
                CmdReturn.Top = CmdPrtSend.Top
                CmdReturn.Left = CmdPrtMore.Left + CmdPrtMore.Width
                CmdReturn.Height = ScrRate * 400
                ' Matching FramBnd.Width gives CmdReturn the same width as the column of frames
                ' above it.
                CmdReturn.Width = FramBnd.Width
                CmdReturn.Text = "回前一畫面"

            Else
                ' The RT invoice layout uses the same form position and size as the RT packing
                ' layout; only the rows and frames inside it differ.
                Me.Top = ScrRate * 0
                Me.Left = ScrRate2 * 1200
                Me.Height = ScrRate * 6500
                Me.Width = ScrRate2 * 7800
                ' Only the PRTFORM values listed get a title. Any other value keeps the title the
                ' form already had.
                If ExpTableStru.PRTFORM = "NCMINV" Or ExpTableStru.PRTFORM = "INPRNT" Or ExpTableStru.PRTFORM = "RTMEXICO" Then Me.Text = "商 業 發 票 資料 "
                ' Each PRTFORM value appears in at most one of these title tests, so at most one
                ' title is set on this path.
                If ExpTableStru.PRTFORM = "INMAIL" Then Me.Text = "商 業 發 票 傳 WORD E-MAIL"
                If ExpTableStru.PRTFORM = "INEXCEL" Or ExpTableStru.PRTFORM = "PIFBND" Then Me.Text = "商 業 發 票 資料 轉 EXCEL"
                If ExpTableStru.PRTFORM = "PIPRT" Or ExpTableStru.PRTFORM = "NCMPI" Or ExpTableStru.PRTFORM = "MEXICOPI" Then Me.Text = "SHIPPING PROFORMA 資料 "
                If ExpTableStru.PRTFORM = "PIMAIL" Then Me.Text = "SHIPPING PROFORMA "
                If ExpTableStru.PRTFORM = "PIEXCEL" Then Me.Text = "SHIPPING PROFORMA 資料 轉 EXCEL"
                If ExpTableStru.PRTFORM = "QTPRT" Then Me.Text = "QUOTATION 資料 "
                If ExpTableStru.PRTFORM = "QTMAIL" Then Me.Text = "QUOTATION "
                If ExpTableStru.PRTFORM = "QTEXCEL" Then Me.Text = "QUOTATION 資料 轉 EXCEL"
                If ExpTableStru.PRTFORM = "PRCPRT" Then Me.Text = "PRICE LIST 資料 轉 WORD"
                If ExpTableStru.PRTFORM = "PRCMAIL" Then Me.Text = "PRICE LIST "
                If ExpTableStru.PRTFORM = "PRCEXCEL" Then Me.Text = "PRICE LIST 資料 轉 EXCEL"
                If ExpTableStru.PRTFORM = "ORINGIN" Then Me.Text = "印產證專用"
                ' Label50 is 300 high here, against 275 in the RT packing layout, and Text50 and
                ' Text511 both copy that height.
                Label50.Visible = True
                Label50.Text = "系統內定公司表頭代碼如右, 可於此修改 !"
                Label50.Left = ScrRate2 * 550
                Label50.Top = ScrRate * 0
                Label50.Height = ScrRate * 300
                Label50.Width = ScrRate2 * 3900
                Text50.Visible = True
                Text50.Top = Label50.Top
                Text50.Left = Label50.Left + Label50.Width
                Text50.Height = Label50.Height
                Text50.Width = ScrRate2 * 1500
                Text50.Text = "LEXUS"
                Text50.MaxLength = 8

                ' The NCM question is shown for every form in the RT invoice layout and preset to
                ' "N". MaxLength 1 allows a single character, but nothing here restricts it to Y
                ' or N.
                Label511.Visible = True
                Label511.Text = "是否轉NCM(Y/N)"
                ' Label511 starts where Text50 ends, 550 + 3900 + 1500 = 5950 with ScrRate2 = 1.
                ' Text511 then sits 50 past the end of the label, at 7000, and ends at 7300 inside
                ' the 7800-wide form.
                Label511.Left = Text50.Left + Text50.Width
                Label511.Top = ScrRate * 0
                Label511.Height = ScrRate * 300
                Label511.Width = ScrRate2 * 1000
                Text511.Visible = True
                Text511.Top = Label511.Top
                Text511.Left = Label511.Left + Label511.Width + ScrRate2 * 50
                Text511.Height = Label50.Height
                Text511.Width = ScrRate2 * 300
                Text511.MaxLength = 1
                Text511.Text = "N"
                Label53.Visible = True

                ' Label53 is placed from Label50, at 350, because this layout sets no box-count or
                ' weight rows, and Label51, Label52 and their boxes are not made visible here.
                Label53.Top = Label50.Top + ScrRate * 350
                Label53.Left = ScrRate2 * 550
                Label53.Width = ScrRate2 * 3900
                Label53.Height = ScrRate * 300
                Label53.Text = "系統內定印表高度如右 , 可於此修改 !"
                Text53.Visible = True
                Text53.Top = Label53.Top
                Text53.Left = Label53.Left + Label53.Width
                Text53.Height = Label53.Height
                Text53.Width = ScrRate2 * 1500
                Text53.Text = 14000
                Label54.Visible = True
                ' Label54 lands at 700 here, so FramNbr below it starts at 1050 with ScrRate = 1,
                ' which is 700 higher than in the RT packing layout.
                Label54.Top = Label53.Top + ScrRate * 350
                Label54.Left = ScrRate2 * 550
                Label54.Width = ScrRate2 * 3900
                Label54.Height = ScrRate * 300
                ' Only this caption differs from the matching row in the RT packing layout. Text54
                ' and Text55 receive the same presets from ExpTableStru.MACODR and MOTODR.
                Label54.Text = "INVOICE 顯示編號1/2如右, 可於此修改 !"
                Text54.Visible = True
                Text54.Top = Label54.Top
                Text54.Left = Label54.Left + Label54.Width
                Text54.Height = Label54.Height
                Text54.Width = ScrRate2 * 1500
                Text54.MaxLength = 14
                Text54.Text = ExpTableStru.MACODR
                Text55.Visible = True
                Text55.Top = Label54.Top
                Text55.Left = Label54.Left + Label54.Width + Text54.Width + ScrRate2 * 50
                Text55.Height = Label54.Height
                Text55.Width = ScrRate2 * 1500
                Text55.MaxLength = 14
                Text55.Text = MOTODR

                ' FramNbr, FramDes and FramBnd share one Top, so the three option columns always
                ' start level with each other.
                FramNbr.Visible = True
                FramNbr.Top = Label54.Top + ScrRate * 350
                FramNbr.Left = ScrRate2 * 50
                FramNbr.Height = ScrRate * 2400
                FramNbr.Width = ScrRate2 * 3800
                FramNbr.Text = "編號選項"
                ' The numbering choices shown are the same in both RT layouts: OptNbr0, OptNbr2,
                ' OptNbr5 and OptNbr6 in column one, and OptNbr8 in column two.
                For X = 0 To 6
                    If X = 1 Or X = 3 Or X = 4 Then
                        FramNbr.Controls("OptNbr" & X).Visible = False
                    Else
                        FramNbr.Controls("OptNbr" & X).Visible = True
                    End If
                    FramNbr.Controls("OptNbr" & X).Top = ScrRate * X * 275 + ScrRate * 300
                    FramNbr.Controls("OptNbr" & X).Left = FramNbr.Left + ScrRate2 * 50
                    FramNbr.Controls("OptNbr" & X).Width = ScrRate2 * 1200
                    FramNbr.Controls("OptNbr" & X).Height = ScrRate * 275
                Next X
                For X = 7 To 14
                    If X = 8 Then
                        FramNbr.Controls("OptNbr" & X).Visible = True
                    Else
                        FramNbr.Controls("OptNbr" & X).Visible = False
                    End If
                    FramNbr.Controls("OptNbr" & X).Top = ScrRate * (X - 7) * 275 + ScrRate * 20
                    FramNbr.Controls("OptNbr" & X).Left = FramNbr.Left + ScrRate2 * 1250
                    FramNbr.Controls("OptNbr" & X).Width = ScrRate2 * 1200
                    FramNbr.Controls("OptNbr" & X).Height = ScrRate * 275
                Next X
                For X = 15 To 21
                    FramNbr.Controls("OptNbr" & X).Visible = False
                    FramNbr.Controls("OptNbr" & X).Top = ScrRate * (X - 15) * 275 + ScrRate * 20
                    FramNbr.Controls("OptNbr" & X).Left = FramNbr.Left + ScrRate2 * 2450
                    FramNbr.Controls("OptNbr" & X).Width = ScrRate2 * 1200
                    FramNbr.Controls("OptNbr" & X).Height = ScrRate * 275
                Next X

                ' These offsets are relative to FramDci, so laying out its buttons before FramDci
                ' itself is positioned gives the same result. Left = X * 940 + 1500 gives 1500,
                ' 2440, 3380, 4320 and 5260, and the last ends at 6200 inside the 7300-wide frame.
                For X = 0 To 4
                    FramDci.Controls("OptDci" & X).Visible = True
                    FramDci.Controls("OptDci" & X).Top = ScrRate * 150
                    FramDci.Controls("OptDci" & X).Left = ScrRate2 * X * 940 + 1500 * ScrRate2
                    FramDci.Controls("OptDci" & X).Height = ScrRate * 250
                    FramDci.Controls("OptDci" & X).Width = ScrRate2 * 940
                Next X



                ' These captions repeat those of the RT packing layout, because each branch writes
                ' every caption it needs.
                OptNbr0.Text = "押匯編號"
                OptNbr1.Text = "JALRINEX 編號"
                OptNbr2.Text = "原廠編號"
                OptNbr3.Text = "公司編號"
                OptNbr4.Text = "工廠編號"
                OptNbr5.Text = "客戶編號"
                OptNbr6.Text = "押匯+原廠"
                OptNbr7.Text = "押匯+公司"
                OptNbr8.Text = "押匯+工廠"
                OptNbr9.Text = "押匯+客戶"
                OptNbr10.Text = "JALRINEX +原廠"
                OptNbr11.Text = "JALRINEX +公司"
                OptNbr12.Text = "JALRINEX +工廠"
                OptNbr13.Text = "JALRINEX +客戶"
                OptNbr14.Text = "原廠+公司"
                OptNbr15.Text = "原廠+工廠"
                OptNbr16.Text = "原廠+客戶"
                OptNbr17.Text = "公司+工廠"
                OptNbr18.Text = "公司+客戶"
                OptNbr19.Text = "工廠+客戶"
                OptNbr20.Text = "押匯+JALRINEX "
                OptNbr21.Text = "不印編號"
                ' NCMINV and NCMPI preset OptNbr6 and, further below, OptRmk0. All other forms
                ' preset OptNbr2 and OptRmk1.
                If ExpTableStru.PRTFORM = "NCMINV" Or ExpTableStru.PRTFORM = "NCMPI" Then
                    OptNbr6.Checked = True
                Else
                    OptNbr2.Checked = True
                End If
                ' FramDes keeps the 3900 Left and 1400 Width of the packing layouts, so FramBnd
                ' again starts at 5350 with ScrRate2 = 1.
                FramDes.Visible = True
                FramDes.Top = FramNbr.Top
                FramDes.Left = FramNbr.Left + FramNbr.Width + ScrRate2 * 50
                FramDes.Height = ScrRate * 2400
                FramDes.Width = ScrRate2 * 1400
                FramDes.Text = "品名選項"
                For X = 0 To 3
                    FramDes.Controls("OptDes" & X).Visible = True
                    FramDes.Controls("OptDes" & X).Left = ScrRate2 * 50
                    FramDes.Controls("OptDes" & X).Top = ScrRate * 300 + ScrRate * X * 450
                    FramDes.Controls("OptDes" & X).Width = ScrRate2 * 1200
                    FramDes.Controls("OptDes" & X).Height = ScrRate * 300
                Next X
                ' The invoice layouts caption OptDes0 and OptDes3 differently from the packing
                ' layouts, but the RT invoice layout still presets OptDes0.
                OptDes0.Text = "P/I 品名"
                OptDes1.Text = "押匯品名"
                OptDes2.Text = "JALRINEX 品名"
                OptDes3.Text = "訂單品名"
                OptDes0.Checked = True
                FramBnd.Visible = True
                FramBnd.Top = FramNbr.Top
                FramBnd.Left = FramDes.Left + FramDes.Width + ScrRate2 * 50
                ' FramBnd is 850 high here, against 1000 in the packing layouts. The two choices
                ' inside it are therefore 275 apart instead of 400, so OptBnd2 starts at 525 and
                ' ends at 775.
                FramBnd.Height = ScrRate * 850
                FramBnd.Width = ScrRate2 * 1800
                ' For NCMPI, the brand frame and OptBnd1/OptBnd2 are reused for the NCM-number
                ' choice, and OptBnd2 is still the preset. Reading these controls gives the NCM
                ' choice for that form, not the brand choice.
                If ExpTableStru.PRTFORM = "NCMPI" Then
                    FramBnd.Text = "NCM 編號選項"
                Else
                    FramBnd.Text = "廠牌選項"
                End If
                ' From here on the brand choices are addressed through the OptBnd1 and OptBnd2
                ' fields instead of a lookup in FramBnd.Controls.
                OptBnd1.Visible = True
                OptBnd1.Top = ScrRate * 250
                OptBnd1.Left = ScrRate2 * 50
                OptBnd1.Height = ScrRate * 250
                OptBnd1.Width = ScrRate2 * 1700
                If ExpTableStru.PRTFORM = "NCMPI" Then
                    OptBnd1.Text = "印 NCM 編號"
                Else
                    OptBnd1.Text = "加印廠牌型式"
                End If
                OptBnd2.Visible = True
                OptBnd2.Top = OptBnd1.Top + ScrRate * 275
                OptBnd2.Left = ScrRate2 * 50
                OptBnd2.Height = ScrRate * 250
                OptBnd2.Width = ScrRate2 * 1700
                If ExpTableStru.PRTFORM = "NCMPI" Then
                    OptBnd2.Text = "不印 NCM 編號"
                Else
                    OptBnd2.Text = "不加印廠牌型式"
                End If
                OptBnd2.Checked = True
                FramKind.Visible = True
                ' FramBnd is 850 high here and the gap is 50, so FramKind (1500) ends 2400 below
                ' FramNbr.Top, level with FramNbr.
                FramKind.Top = FramBnd.Top + FramBnd.Height + ScrRate * 50
                FramKind.Left = FramBnd.Left
                FramKind.Height = ScrRate * 1500
                FramKind.Width = ScrRate2 * 1800
                ' Under the unit-price caption the four OptKind choices stack 275 apart from 250,
                ' at 250, 525, 800 and 1075. Optkind4 ends at 1325, inside the 1500-high frame.
                FramKind.Text = "單價選項"
                ' The RT invoice layout hides OptKind1 and Optkind4, leaving OptKind2 and OptKind3
                ' with OptKind3 preset. Outside RT all four price choices are shown.
                OptKind1.Visible = False
                OptKind1.Top = ScrRate * 250
                OptKind1.Left = ScrRate2 * 50
                OptKind1.Height = ScrRate * 250
                OptKind1.Width = ScrRate2 * 1400
                OptKind1.Text = "*報關[JALRINEX]價"
                OptKind2.Visible = True
                OptKind2.Top = OptKind1.Top + ScrRate * 275
                OptKind2.Left = ScrRate2 * 50
                OptKind2.Height = ScrRate * 250
                OptKind2.Width = ScrRate2 * 1400
                OptKind2.Text = "押 匯 價"
                OptKind3.Visible = True
                OptKind3.Top = OptKind2.Top + ScrRate * 275
                OptKind3.Left = ScrRate2 * 50
                OptKind3.Height = ScrRate * 250
                OptKind3.Width = ScrRate2 * 1400
                OptKind3.Text = "成 交 價"
                ' OptKind3 is preset while OptKind1 and Optkind4 are hidden, so the preset is one
                ' of the two price choices the user can see.
                OptKind3.Checked = True
                Optkind4.Visible = False
                Optkind4.Top = OptKind3.Top + ScrRate * 275
                Optkind4.Left = ScrRate2 * 50
                Optkind4.Height = ScrRate * 250
                Optkind4.Width = ScrRate2 * 1400
                Optkind4.Text = "UNDER 價"
                ' FramDci spans the form below the three columns at 1050 + 2400 + 50 = 3500 with
                ' ScrRate = 1. Its width of 7300 makes it wider than FramPaper's 7000 in this
                ' layout.
                FramDci.Visible = True
                FramDci.Top = FramNbr.Top + FramNbr.Height + ScrRate * 50
                FramDci.Width = ScrRate2 * 7300
                FramDci.Left = ScrRate2 * 50
                FramDci.Height = ScrRate * 450
                FramDci.Text = "小數點位數選項"
                ' The five decimal-place captions run in index order from none to four places, the
                ' same order as the MDCI values tested below.
                OptDci0.Text = "不要"
                OptDci1.Text = "一位"
                OptDci2.Text = "兩位"
                OptDci3.Text = "三位"
                OptDci4.Text = "四位"
                ' MDCI "0", "1", "3" and "4" preset that many decimal places. Any other value,
                ' including "2", an empty string or Nothing, falls through to two places.
                If ExpTableStru.MDCI = "0" Then
                    OptDci0.Checked = True
                Else
                    If ExpTableStru.MDCI = "1" Then
                        OptDci1.Checked = True
                    Else
                        If ExpTableStru.MDCI = "3" Then
                            OptDci3.Checked = True
                        Else
                            If ExpTableStru.MDCI = "4" Then
                                OptDci4.Checked = True
                            Else
                                OptDci2.Checked = True
                            End If
                        End If
                    End If
                End If
                ' FrameRmk follows FramDci at 3500 + 450 + 50 = 4000 with ScrRate = 1 and takes
                ' its Left and its 7300 width.
                FrameRmk.Visible = True
                FrameRmk.Top = FramDci.Top + FramDci.Height + ScrRate * 50
                FrameRmk.Left = FramDci.Left
                FrameRmk.Width = FramDci.Width
                FrameRmk.Height = ScrRate * 450
                FrameRmk.Text = "REMARK 選項"
                For X = 0 To 1
                    FrameRmk.Controls("OptRmk" & X).Visible = True
                    FrameRmk.Controls("OptRmk" & X).Top = ScrRate * 150
                    FrameRmk.Controls("OptRmk" & X).Height = ScrRate * 275
                    ' REMARK choices are 2000 wide here, so their Lefts are 300 and 2300 and the
                    ' second ends at 4300.
                    FrameRmk.Controls("OptRmk" & X).Width = ScrRate2 * 2000
                    FrameRmk.Controls("OptRmk" & X).Left = ScrRate2 * 300 + ScrRate2 * X * 2000
                Next X
                If ExpTableStru.PRTFORM = "NCMINV" Or ExpTableStru.PRTFORM = "NCMPI" Then
                    OptRmk0.Checked = True
                Else
                    OptRmk1.Checked = True
                End If
                OptRmk0.Text = "要印 REMARK "
                OptRmk1.Text = "不印 REMARK"
                ' When MAUT is "3" or "4", FramIndex follows FrameRmk at 4000 + 450 + 50 = 4500.
                ' The Else branch gives it the same Top and Height while it is hidden, so
                ' FramPaper, which is placed from FramIndex, lands at 5000 either way.
                If MAUT = "3" Or MAUT = "4" Then
                    FramIndex.Visible = True
                    FramIndex.Top = FrameRmk.Top + FrameRmk.Height + ScrRate * 50
                    FramIndex.Left = FrameRmk.Left
                    FramIndex.Width = FrameRmk.Width
                    FramIndex.Height = ScrRate * 450
                    FramIndex.Text = "序號選項"
                    ' There are three index choices here against two in the RT packing layout;
                    ' under RT, OptIndex1 is the preset.
                    For X = 0 To 2
                        FramIndex.Controls("OptIndex" & X).Visible = True
                        FramIndex.Controls("OptIndex" & X).Top = ScrRate * 150
                        FramIndex.Controls("OptIndex" & X).Height = ScrRate * 275
                        FramIndex.Controls("OptIndex" & X).Width = ScrRate2 * 2000
                        ' Three index choices of 2000 each start at 300, 2300 and 4300, and the
                        ' third ends at 6300, inside the 7300-wide frame.
                        FramIndex.Controls("OptIndex" & X).Left = ScrRate2 * 300 + ScrRate2 * X * 2000
                    Next X
                    OptIndex1.Checked = True
                    OptIndex0.Text = "PI 序號"
                    OptIndex1.Text = "客戶原始序號"
                    OptIndex2.Text = "1,2,3,4..順序"
                Else
                    ' This hidden branch does not write FramIndex.Text, so the frame keeps
                    ' whatever caption it already had.
                    FramIndex.Visible = False
                    FramIndex.Top = FrameRmk.Top + FrameRmk.Height + ScrRate * 50
                    FramIndex.Left = FrameRmk.Left
                    FramIndex.Width = FrameRmk.Width
                    FramIndex.Height = ScrRate * 450
                End If

                FramPaper.Visible = True
                ' FramPaper is placed from FramIndex whether or not FramIndex is visible, at 4500
                ' + 450 + 50 = 5000 with ScrRate = 1.
                FramPaper.Top = FramIndex.Top + FramIndex.Height + ScrRate * 50
                FramPaper.Left = FramNbr.Left
                ' The width is the sum of the three columns, 7000, not FramDci's 7300, so the
                ' paper frame is 300 narrower than the frames above it.
                FramPaper.Width = FramNbr.Width + FramDes.Width + FramBnd.Width
                FramPaper.Height = ScrRate * 400
                FramPaper.Text = "紙張選項"
                For X = 0 To 1
                    FramPaper.Controls("OptPaper" & X).Visible = True
                    FramPaper.Controls("OptPaper" & X).Top = ScrRate * 100
                    FramPaper.Controls("OptPaper" & X).Width = (FramPaper.Width - ScrRate2 * 150) / 2
                    FramPaper.Controls("OptPaper" & X).Left = FramPaper.Left + ScrRate2 * 150 + ScrRate2 * X * 3800
                    FramPaper.Controls("OptPaper" & X).Height = ScrRate * 275
                Next X
                OptPaper0.Text = "噴墨/雷射 A4 紙"
                OptPaper1.Text = "點陣式 LETTER 紙"
                OptPaper0.Checked = True
                ' FramVer is always hidden here, but its Top and Height still place CmdPrtSend
                ' below it, so resizing or moving FramVer moves all three buttons.
                FramVer.Visible = False
                FramVer.Left = FramPaper.Left
                ' FramVer is stacked at 5000 + 400 + 50 = 5450 and is 500 high, so CmdPrtSend
                ' below it starts at 6000.
                FramVer.Top = FramPaper.Top + FramPaper.Height + ScrRate * 50
                FramVer.Height = ScrRate * 500
                FramVer.Width = FramPaper.Width
                FramVer.Text = "EXCEL 版本選項"
                ' When ExcelVer is above 10, OptVer1 is preset. Otherwise OptVer1 is also hidden
                ' and OptVer0 is preset. The OptVer buttons stay hidden either way, like their
                ' frame.
                If ProSinMdl01.ExcelVer > 10 Then
                    For X = 0 To 1
                        FramVer.Controls("OptVer" & X).Visible = False
                        ' Under RT the two branches place the OptVer buttons at different Tops,
                        ' 100 here and 150 in the Else branch; outside RT both branches use 150.
                        FramVer.Controls("OptVer" & X).Top = ScrRate * 100
                        FramVer.Controls("OptVer" & X).Height = ScrRate * 275
                        FramVer.Controls("OptVer" & X).Width = ScrRate2 * 2700
                        FramVer.Controls("OptVer" & X).Left = ScrRate2 * 300 + ScrRate2 * X * 2700
                    Next X
                    OptVer1.Checked = True
                    OptVer0.Text = "OFFICE 2003, 2000"
                    OptVer1.Text = "OFFICE 2007, 2010"
                Else
                    FramVer.Text = "EXCEL 版本選項"
                    For X = 0 To 1
                        FramVer.Controls("OptVer" & X).Visible = False
                        FramVer.Controls("OptVer" & X).Top = ScrRate * 150
                        FramVer.Controls("OptVer" & X).Height = ScrRate * 275
                        FramVer.Controls("OptVer" & X).Width = ScrRate2 * 2700
                        FramVer.Controls("OptVer" & X).Left = ScrRate2 * 300 + ScrRate2 * X * 2700
                    Next X
                    ' In this branch OptVer1 is hidden and gets no caption, so OptVer0 is the only
                    ' button given text here and is the preset.
                    OptVer1.Visible = False
                    OptVer0.Checked = True
                    OptVer0.Text = "OFFICE 2003, 2000"
                End If

                CmdPrtSend.Visible = True
                ' With FramVer at 5450, CmdPrtSend starts at 5450 + 500 + 50 = 6000 and, being 400
                ' high, ends at 6400.
                CmdPrtSend.Top = FramVer.Top + FramVer.Height + ScrRate * 50
                CmdPrtSend.Left = FramPaper.Left
                CmdPrtSend.Height = ScrRate * 400
                ' CmdPrtSend.Left is FramPaper.Left, which is 50, so the same width formulas as in
                ' the RT packing layout put CmdReturn at 5350 again.
                CmdPrtSend.Width = (((FramNbr.Width + FramDes.Width + ScrRate2 * 100) / 3) * 2.2)
                CmdPrtSend.Text = "選好後, 請在這裏點一下開始做"
                CmdPrtMore.Visible = True
                CmdPrtMore.Top = CmdPrtSend.Top
                CmdPrtMore.Left = CmdPrtSend.Left + CmdPrtSend.Width
                CmdPrtMore.Height = ScrRate * 400
                CmdPrtMore.Width = (((FramNbr.Width + FramDes.Width + ScrRate2 * 100) / 3) * 0.8)
                CmdPrtMore.Text = "進階選項"
                CmdReturn.Visible = True
                CmdReturn.Top = CmdPrtSend.Top
                CmdReturn.Left = CmdPrtMore.Left + CmdPrtMore.Width
                CmdReturn.Height = ScrRate * 400
                CmdReturn.Width = FramBnd.Width
                CmdReturn.Text = "回前一畫面"
            End If
            ' Focus goes to the header code box, which is the first field in every layout.
            Text50.Focus()

        Else
            ' Outside RT only these four forms take the packing layout. SASOPK and SASOINV, like
            ' every other value, go to the invoice layout in the Else branch.
            If ExpTableStru.PRTFORM = "PKPRNT" Or ExpTableStru.PRTFORM = "PKMAIL" Or ExpTableStru.PRTFORM = "PKEXCEL" Or ExpTableStru.PRTFORM = "HKSPK" Then
                ' Only this layout sets Me.Visible; the other three leave the form's visibility as
                ' it was when the method was called.
                Me.Visible = True
                Me.Top = ScrRate * 0
                ' Outside RT the form opens at the left screen edge.
                Me.Left = ScrRate2 * 0
                Me.Height = ScrRate * 7200
                Me.Width = ScrRate2 * 9600
                If ExpTableStru.PRTFORM = "PKMAIL" Then Me.Text = "裝 箱 單傳E-MAIL"
                ' PKEXCEL takes this layout but matches neither title test, so it keeps the title
                ' the form already had.
                If ExpTableStru.PRTFORM = "PKPRNT" Or ExpTableStru.PRTFORM = "HKSPK" Then Me.Text = "裝 箱 單資料印表"
                Label50.Visible = True
                Label50.Text = "系統內定公司表頭代碼如右, 可於此修改 !"
                ' Label50 starts at 750 and is 3650 wide, so Text50 spans 4400 to 5900 with
                ' ScrRate2 = 1.
                Label50.Left = ScrRate2 * 750
                ' A Top of 0 needs no ScrRate factor, because any factor times 0 is 0.
                Label50.Top = 0
                Label50.Height = ScrRate * 300
                Label50.Width = ScrRate2 * 3650
                Text50.Visible = True
                Text50.Top = Label50.Top
                Text50.Left = Label50.Left + Label50.Width
                Text50.Height = Label50.Height
                Text50.Width = ScrRate2 * 1500
                ' Both layouts outside RT preset the header code "A000".
                Text50.Text = "A000"
                Text50.MaxLength = 8
                Label51.Visible = True
                Label51.Top = Label50.Top + ScrRate * 350
                Label51.Left = ScrRate2 * 750
                Label51.Width = ScrRate2 * 3650
                Label51.Text = "系統內定統計箱數的名稱如右, 可於此修改 !"
                Text51.Visible = True
                Text51.Top = Label51.Top
                Text51.Left = Label51.Left + Label51.Width
                Text51.Height = Label51.Height
                Text51.Width = ScrRate2 * 1500
                Text51.Text = "CARTON"
                Text51.MaxLength = 15
                Label52.Visible = True
                Label52.Top = Label51.Top + ScrRate * 350
                ' Label52 starts 50 further right than the rows above it but is 50 narrower, so it
                ' still ends at 800 + 3600 = 4400, and Text52 lines up with Text50 and Text51.
                Label52.Left = ScrRate2 * 800
                Label52.Width = ScrRate2 * 3600
                Label52.Text = "系統內定統計重量的名稱如右, 可於此修改 !"
                Text52.Visible = True
                Text52.Top = Label52.Top
                Text52.Left = Label52.Left + Label52.Width
                Text52.Height = Label52.Height
                Text52.Width = ScrRate2 * 1500
                Text52.Text = "KGS"
                Text52.MaxLength = 3
                FramNbr.Visible = True
                ' FramNbr follows Label52 at 700 + 350 = 1050 with ScrRate = 1. This layout has no
                ' print-height or number rows, so the option block starts 700 higher than in the
                ' RT packing layout.
                FramNbr.Top = Label52.Top + ScrRate * 350
                FramNbr.Left = ScrRate2 * 50
                FramNbr.Height = ScrRate * 2400
                FramNbr.Width = ScrRate2 * 3800
                FramNbr.Text = "編號選項"
                ' Outside RT all 22 numbering choices are visible, in three columns of 7, 8 and 7.
                For X = 0 To 6
                    FramNbr.Controls("OptNbr" & X).Visible = True
                    FramNbr.Controls("OptNbr" & X).Top = ScrRate * X * 275 + ScrRate * 300
                    FramNbr.Controls("OptNbr" & X).Left = FramNbr.Left + ScrRate2 * 50
                    FramNbr.Controls("OptNbr" & X).Width = ScrRate2 * 1200
                    FramNbr.Controls("OptNbr" & X).Height = ScrRate * 275
                Next X
                For X = 7 To 14
                    FramNbr.Controls("OptNbr" & X).Visible = True
                    FramNbr.Controls("OptNbr" & X).Top = ScrRate * (X - 7) * 275 + ScrRate * 20
                    FramNbr.Controls("OptNbr" & X).Left = FramNbr.Left + ScrRate2 * 1250
                    FramNbr.Controls("OptNbr" & X).Width = ScrRate2 * 1200
                    FramNbr.Controls("OptNbr" & X).Height = ScrRate * 275
                Next X
                For X = 15 To 21
                    FramNbr.Controls("OptNbr" & X).Visible = True
                    FramNbr.Controls("OptNbr" & X).Top = ScrRate * (X - 15) * 275 + ScrRate * 20
                    FramNbr.Controls("OptNbr" & X).Left = FramNbr.Left + ScrRate2 * 2450
                    FramNbr.Controls("OptNbr" & X).Width = ScrRate2 * 1200
                    FramNbr.Controls("OptNbr" & X).Height = ScrRate * 275
                Next X

                If ExpTableStru.PRTFORM = "SASOINV" Or ExpTableStru.PRTFORM = "SASOPK" Then
                    OptNbr0.Text = "SASO編號"
                Else
                    OptNbr0.Text = "押匯編號"
                End If

                OptNbr1.Text = "JALRINEX 編號"
                OptNbr2.Text = "原廠編號"
                OptNbr3.Text = "公司編號"
                OptNbr4.Text = "工廠編號"
                OptNbr5.Text = "客戶編號"
                OptNbr6.Text = "押匯+原廠"
                OptNbr7.Text = "押匯+公司"
                OptNbr8.Text = "押匯+工廠"
                OptNbr9.Text = "押匯+客戶"
                OptNbr10.Text = "JALRINEX +原廠"
                OptNbr11.Text = "JALRINEX +公司"
                OptNbr12.Text = "JALRINEX +工廠"
                OptNbr13.Text = "JALRINEX +客戶"
                OptNbr14.Text = "原廠+公司"
                OptNbr15.Text = "原廠+工廠"
                OptNbr16.Text = "原廠+客戶"
                OptNbr17.Text = "公司+工廠"
                OptNbr18.Text = "公司+客戶"
                OptNbr19.Text = "工廠+客戶"
                OptNbr20.Text = "押匯+JALRINEX "
                OptNbr21.Text = "不印編號"
                If ExpTableStru.PRTFORM = "SASOINV" Or ExpTableStru.PRTFORM = "SASOPK" Then
                    OptNbr0.Checked = True
                Else
                    OptNbr2.Checked = True
                End If
                ' The three columns take the same Lefts and Widths as in the RT layouts, 50, 3900
                ' and 5350 with widths 3800, 1400 and 1800.
                FramDes.Visible = True
                FramDes.Top = FramNbr.Top
                FramDes.Left = FramNbr.Left + FramNbr.Width + ScrRate2 * 50
                FramDes.Height = ScrRate * 2400
                FramDes.Width = ScrRate2 * 1400
                FramDes.Text = "品名選項"
                For X = 0 To 3
                    FramDes.Controls("OptDes" & X).Visible = True
                    FramDes.Controls("OptDes" & X).Left = ScrRate2 * 50
                    FramDes.Controls("OptDes" & X).Top = ScrRate * 300 + ScrRate * X * 500
                    FramDes.Controls("OptDes" & X).Width = ScrRate2 * 1200
                    FramDes.Controls("OptDes" & X).Height = ScrRate * 300
                Next X
                OptDes0.Text = "官票品名"
                If ExpTableStru.PRTFORM = "SASOINV" Or ExpTableStru.PRTFORM = "SASOPK" Then
                    OptDes1.Text = "SASO品名"
                Else
                    OptDes1.Text = "押匯品名"
                End If

                OptDes2.Text = "JALRINEX 品名"
                OptDes3.Text = "下單品名"
                If ExpTableStru.PRTFORM = "SASOINV" Or ExpTableStru.PRTFORM = "SASOPK" Then
                    OptDes1.Checked = True
                Else
                    OptDes0.Checked = True
                End If
                ' FramBnd is 1000 high, as in the RT packing layout, and OptBnd2 again sits 400
                ' below OptBnd1.
                FramBnd.Visible = True
                FramBnd.Top = FramNbr.Top
                FramBnd.Left = FramDes.Left + FramDes.Width + ScrRate2 * 50
                FramBnd.Height = ScrRate * 1000
                FramBnd.Width = ScrRate2 * 1800
                FramBnd.Text = "廠牌選項"
                OptBnd1.Visible = True
                OptBnd1.Top = ScrRate * 250
                OptBnd1.Left = ScrRate2 * 50
                OptBnd1.Height = ScrRate * 250
                OptBnd1.Width = ScrRate2 * 1700
                OptBnd1.Text = "加印廠牌型式"
                OptBnd2.Visible = True
                OptBnd2.Top = OptBnd1.Top + ScrRate * 400
                OptBnd2.Left = ScrRate2 * 50
                OptBnd2.Height = ScrRate * 250
                OptBnd2.Width = ScrRate2 * 1700
                OptBnd2.Text = "不加印廠牌型式"
                OptBnd2.Checked = True

                FramKind.Visible = True
                FramKind.Top = FramBnd.Top + FramBnd.Height + ScrRate * 100
                FramKind.Left = FramBnd.Left
                FramKind.Height = ScrRate * 1300
                FramKind.Width = ScrRate2 * 1800
                FramKind.Text = "材積選項"
                OptKind1.Visible = True
                OptKind1.Top = ScrRate * 250
                OptKind1.Left = ScrRate2 * 50
                OptKind1.Height = ScrRate * 300
                OptKind1.Width = ScrRate2 * 1700
                If ExpTableStru.PRTFORM = "PKPRNT" Or ExpTableStru.PRTFORM = "PKMAIL" Or ExpTableStru.PRTFORM = "PKEXCEL" Or ExpTableStru.PRTFORM = "HKSPK" Or ExpTableStru.PRTFORM = "SASOPK" Then
                    OptKind1.Text = "要顯示材積 !!"
                Else

                End If
                OptKind1.Checked = True
                OptKind2.Visible = True
                OptKind2.Top = OptKind1.Top + ScrRate * 400
                OptKind2.Left = ScrRate2 * 50
                OptKind2.Height = ScrRate * 300
                OptKind2.Width = ScrRate2 * 1700
                If ExpTableStru.PRTFORM = "PKPRNT" Or ExpTableStru.PRTFORM = "PKMAIL" Or ExpTableStru.PRTFORM = "PKEXCEL" Or ExpTableStru.PRTFORM = "HKSPK" Or ExpTableStru.PRTFORM = "SASOPK" Then
                    OptKind2.Text = "不要顯示材積 !"
                Else
                    OptKind2.Text = ""
                End If
                FramOmk.Visible = True
                ' FramKind.Top is FramNbr.Top + 1000 + 100 and its height is 1300, so FramOmk
                ' starts 2450 below FramNbr.Top. That is 50 past FramNbr's 2400 height, the same
                ' gap used in the other layouts.
                FramOmk.Top = FramKind.Top + FramKind.Height + ScrRate * 50
                ' FramOmk is fixed at 7000 wide. FramPaper, FramIndex and FramVer copy that width
                ' in turn, so this one value sets the width of every frame below the columns in
                ' this layout.
                FramOmk.Width = ScrRate2 * 7000
                FramOmk.Left = ScrRate2 * 50
                FramOmk.Height = ScrRate * 500
                FramOmk.Text = "箱號附加字母選項"
                OptOmk1.Checked = True
                FramOmk.Controls("OptOmk1").Visible = True
                FramOmk.Controls("OptOmk1").Top = ScrRate * 150
                ' The two placement choices sit at 1600 and 3250 here, against 1700 and 3300 in
                ' the RT packing layout. Each is 1500 wide, so the second ends at 4750.
                FramOmk.Controls("OptOmk1").Left = ScrRate2 * 1600
                FramOmk.Controls("OptOmk1").Height = ScrRate * 300
                FramOmk.Controls("OptOmk1").Width = ScrRate2 * 1500
                FramOmk.Controls("OptOmk1").Text = "在箱號後面"
                FramOmk.Controls("OptOmk2").Visible = True
                FramOmk.Controls("OptOmk2").Top = ScrRate * 150
                FramOmk.Controls("OptOmk2").Left = ScrRate2 * 3250
                FramOmk.Controls("OptOmk2").Height = ScrRate * 300
                FramOmk.Controls("OptOmk2").Width = ScrRate2 * 1500
                FramOmk.Controls("OptOmk2").Text = "在箱號之前"
                FramPaper.Visible = True
                ' 550 = FramOmk's height of 500 + a 50 gap.
                FramPaper.Top = FramOmk.Top + ScrRate * 550
                ' FramPaper follows FramOmk at 3500 + 550 = 4050 with ScrRate = 1 and copies its
                ' Left and its 7000 width.
                FramPaper.Left = FramOmk.Left
                FramPaper.Width = FramOmk.Width
                FramPaper.Height = ScrRate * 500
                ' Outside RT the paper frame is 500 high instead of 400, and its caption names the
                ' printer paper.
                FramPaper.Text = "印表機紙張選項"
                For X = 0 To 1
                    FramPaper.Controls("OptPaper" & X).Visible = True
                    FramPaper.Controls("OptPaper" & X).Top = ScrRate * 100
                    FramPaper.Controls("OptPaper" & X).Width = (FramPaper.Width - ScrRate2 * 150) / 2
                    FramPaper.Controls("OptPaper" & X).Left = FramPaper.Left + ScrRate2 * 150 + ScrRate2 * X * 3800
                    FramPaper.Controls("OptPaper" & X).Height = ScrRate * 275
                Next X
                OptPaper0.Text = "噴墨/雷射 A4 紙"
                OptPaper1.Text = "點陣式 LETTER 紙"
                OptPaper0.Checked = True
                ' Outside RT, FramIndex is positioned even when hidden, because FramVer and the
                ' buttons are placed from its Top and Height. The hidden frame still reserves 500
                ' plus a 50 gap.
                If MAUT = "3" Or MAUT = "4" Then
                    FramIndex.Visible = True
                    ' FramIndex follows FramPaper at 4050 + 500 + 50 = 4600 with ScrRate = 1, and
                    ' the Else branch uses the same Top and Height while the frame is hidden.
                    FramIndex.Top = FramPaper.Top + FramPaper.Height + ScrRate * 50
                    FramIndex.Left = FramPaper.Left
                    FramIndex.Width = FramPaper.Width
                    FramIndex.Height = ScrRate * 500
                    FramIndex.Text = "序號選項"
                    For X = 0 To 2
                        FramIndex.Controls("OptIndex" & X).Visible = True
                        FramIndex.Controls("OptIndex" & X).Top = ScrRate * 150
                        FramIndex.Controls("OptIndex" & X).Height = ScrRate * 275
                        ' Three choices of 1650 each starting at 300 give Lefts of 300, 1950 and
                        ' 3600, and the last ends at 5250 inside the 7000-wide frame.
                        FramIndex.Controls("OptIndex" & X).Width = ScrRate2 * 1650
                        FramIndex.Controls("OptIndex" & X).Left = ScrRate2 * 300 + ScrRate2 * X * 1650
                    Next X
                    ' Outside RT the preset is OptIndex0, whereas RT presets OptIndex1.
                    OptIndex0.Checked = True
                    OptIndex0.Text = "PI 序號"
                    OptIndex1.Text = "客戶原始序號"
                    OptIndex2.Text = "1.2.3 順序"
                Else
                    FramIndex.Visible = False
                    FramIndex.Top = FramPaper.Top + FramPaper.Height + ScrRate * 50
                    FramIndex.Left = FramPaper.Left
                    FramIndex.Width = FramPaper.Width
                    FramIndex.Height = ScrRate * 500
                    ' Unlike the invoice layout outside RT, this hidden branch still writes
                    ' FramIndex.Text.
                    FramIndex.Text = "序號選項"
                End If
                ' FramVer stays hidden but is placed at 4600 + 500 + 50 = 5150, so CmdPrtSend
                ' below it starts at 5700.
                FramVer.Visible = False
                FramVer.Left = FramIndex.Left
                FramVer.Top = FramIndex.Top + FramIndex.Height + ScrRate * 50
                FramVer.Height = ScrRate * 500
                FramVer.Width = FramIndex.Width
                FramVer.Text = "EXCEL 版本選項"
                ' ExcelVer above 10 presets OptVer1 and captions both buttons; otherwise OptVer1
                ' is hidden and OptVer0 is preset, as in the RT invoice layout, except that both
                ' branches here place the buttons at 150.
                If ProSinMdl01.ExcelVer > 10 Then
                    For X = 0 To 1
                        FramVer.Controls("OptVer" & X).Visible = False
                        FramVer.Controls("OptVer" & X).Top = ScrRate * 150
                        FramVer.Controls("OptVer" & X).Height = ScrRate * 275
                        FramVer.Controls("OptVer" & X).Width = ScrRate2 * 2700
                        FramVer.Controls("OptVer" & X).Left = ScrRate2 * 300 + ScrRate2 * X * 2700
                    Next X
                    OptVer1.Checked = True
                    OptVer0.Text = "OFFICE 2003, 2000"
                    OptVer1.Text = "OFFICE 2007, 2010"
                Else
                    FramVer.Text = "EXCEL 版本選項"
                    For X = 0 To 1
                        FramVer.Controls("OptVer" & X).Visible = False
                        FramVer.Controls("OptVer" & X).Top = ScrRate * 150
                        FramVer.Controls("OptVer" & X).Height = ScrRate * 275
                        FramVer.Controls("OptVer" & X).Width = ScrRate2 * 2700
                        FramVer.Controls("OptVer" & X).Left = ScrRate2 * 300 + ScrRate2 * X * 2700
                    Next X
                    OptVer1.Visible = False
                    OptVer0.Checked = True
                    OptVer0.Text = "OFFICE 2003, 2000"
                End If

                ' CmdPrtSend takes FramVer's Left, which chains back through FramIndex and
                ' FramPaper to FramOmk.Left, which is 50.
                CmdPrtSend.Visible = True
                CmdPrtSend.Top = FramVer.Top + FramVer.Height + ScrRate * 50
                CmdPrtSend.Left = FramVer.Left
                CmdPrtSend.Height = ScrRate * 400
                ' In this layout CmdPrtSend takes half of FramVer.Width (7000 gives 3500) while
                ' CmdPrtMore keeps the ratio formula (about 1413). CmdReturn therefore starts near
                ' 50 + 3500 + 1413 = 4963 rather than at FramBnd.Left.
                CmdPrtSend.Width = FramVer.Width / 2
                CmdPrtSend.Text = "選好後, 請在這裏點一下開始做"
                CmdPrtMore.Visible = True
                CmdPrtMore.Top = CmdPrtSend.Top
                CmdPrtMore.Left = CmdPrtSend.Left + CmdPrtSend.Width
                CmdPrtMore.Height = ScrRate * 400
                CmdPrtMore.Width = (((FramNbr.Width + FramDes.Width + ScrRate2 * 100) / 3) * 0.8)
                CmdPrtMore.Text = "進階選項"
                CmdReturn.Visible = True
                CmdReturn.Top = CmdPrtSend.Top
                CmdReturn.Left = CmdPrtMore.Left + CmdPrtMore.Width
                CmdReturn.Height = ScrRate * 400
                ' CmdReturn matches FramBnd's 1800 width and, starting near 4963, ends near 6763
                ' inside the 9600-wide form.
                CmdReturn.Width = FramBnd.Width
                CmdReturn.Text = "回前一畫面"
            Else
                ' The invoice layout outside RT has no Label51 to Label54 rows, so FramNbr sits
                ' directly below the header row.
                Me.Top = ScrRate * 0
                Me.Left = ScrRate2 * 0
                Me.Height = ScrRate * 7200
                Me.Width = ScrRate2 * 9600
                ' Only INMAIL and INPRNT set a title in this layout. Every other form, including
                ' the SASO and PI ones, keeps the title the form already had.
                If ExpTableStru.PRTFORM = "INMAIL" Then Me.Text = "商 業 發 票 傳E-MAIL"
                If ExpTableStru.PRTFORM = "INPRNT" Then Me.Text = "商 業 發 票 資料印表"
                Label50.Visible = True
                Label50.Text = "系統內定公司表頭代碼如右, 可於此修改 !"
                ' Label50 starts at 1000 here, so Text50 spans 4600 to 6100 with ScrRate2 = 1.
                Label50.Left = ScrRate2 * 1000
                Label50.Top = 0
                Label50.Height = ScrRate * 300
                Label50.Width = ScrRate2 * 3600
                Text50.Visible = True
                Text50.Top = Label50.Top
                Text50.Left = Label50.Left + Label50.Width
                Text50.Height = Label50.Height
                Text50.Width = ScrRate2 * 1500
                Text50.Text = "A000"
                Text50.MaxLength = 8
                ' The tariff-number question appears only for CaseType "ELLEVAN" and is preset to
                ' "Y", whereas the RT NCM question is preset to "N".
                If CaseType = "ELLEVAN" Then
                    Label511.Visible = True
                    Label511.Text = "是否轉稅則號(Y/N)"
                    ' Label511 starts at Text50's right edge, 6100, and Text511 spans 7150 to
                    ' 7450, inside the 9600-wide form.
                    Label511.Left = Text50.Left + Text50.Width
                    Label511.Top = ScrRate * 0
                    Label511.Height = ScrRate * 300
                    Label511.Width = ScrRate2 * 1000
                    Text511.Visible = True
                    Text511.Top = Label511.Top
                    Text511.Left = Label511.Left + Label511.Width + ScrRate2 * 50
                    Text511.Height = Label50.Height
                    Text511.Width = ScrRate2 * 300
                    Text511.MaxLength = 1
                    Text511.Text = "Y"
                End If
                ' FramNbr follows Label50 directly, at 0 + 350 = 350 with ScrRate = 1.
                FramNbr.Visible = True
                FramNbr.Top = Label50.Top + ScrRate * 350
                FramNbr.Left = ScrRate2 * 50
                FramNbr.Height = ScrRate * 2400
                FramNbr.Width = ScrRate2 * 3800
                FramNbr.Text = "編號選項"
                ' All three numbering columns are visible in this layout as well, on the same grid
                ' as the packing layout outside RT.
                For X = 0 To 6
                    FramNbr.Controls("OptNbr" & X).Visible = True
                    FramNbr.Controls("OptNbr" & X).Top = ScrRate * X * 275 + ScrRate * 300
                    FramNbr.Controls("OptNbr" & X).Left = FramNbr.Left + ScrRate2 * 50
                    FramNbr.Controls("OptNbr" & X).Width = ScrRate2 * 1200
                    FramNbr.Controls("OptNbr" & X).Height = ScrRate * 275
                Next X
                For X = 7 To 14
                    FramNbr.Controls("OptNbr" & X).Visible = True
                    FramNbr.Controls("OptNbr" & X).Top = ScrRate * (X - 7) * 275 + ScrRate * 20
                    FramNbr.Controls("OptNbr" & X).Left = FramNbr.Left + ScrRate2 * 1250
                    FramNbr.Controls("OptNbr" & X).Width = ScrRate2 * 1200
                    FramNbr.Controls("OptNbr" & X).Height = ScrRate * 275
                Next X
                For X = 15 To 21
                    FramNbr.Controls("OptNbr" & X).Visible = True
                    FramNbr.Controls("OptNbr" & X).Top = ScrRate * (X - 15) * 275 + ScrRate * 20
                    FramNbr.Controls("OptNbr" & X).Left = FramNbr.Left + ScrRate2 * 2450
                    FramNbr.Controls("OptNbr" & X).Width = ScrRate2 * 1200
                    FramNbr.Controls("OptNbr" & X).Height = ScrRate * 275
                Next X


                ' SASOINV and SASOPK relabel OptNbr0, OptDes1 and OptKind2 for SASO and preset
                ' those three. Every other form presets OptNbr2, OptDes0 and OptKind3.
                If ExpTableStru.PRTFORM = "SASOINV" Or ExpTableStru.PRTFORM = "SASOPK" Then
                    OptNbr0.Text = "SASO編號"
                Else
                    OptNbr0.Text = "押匯編號"
                End If

                OptNbr1.Text = "JALRINEX 編號"
                OptNbr2.Text = "原廠編號"
                OptNbr3.Text = "公司編號"
                OptNbr4.Text = "工廠編號"
                OptNbr5.Text = "客戶編號"
                OptNbr6.Text = "押匯+原廠"
                OptNbr7.Text = "押匯+公司"
                OptNbr8.Text = "押匯+工廠"
                OptNbr9.Text = "押匯+客戶"
                OptNbr10.Text = "JALRINEX +原廠"
                OptNbr11.Text = "JALRINEX +公司"
                OptNbr12.Text = "JALRINEX +工廠"
                OptNbr13.Text = "JALRINEX +客戶"
                OptNbr14.Text = "原廠+公司"
                OptNbr15.Text = "原廠+工廠"
                OptNbr16.Text = "原廠+客戶"
                OptNbr17.Text = "公司+工廠"
                OptNbr18.Text = "公司+客戶"
                OptNbr19.Text = "工廠+客戶"
                OptNbr20.Text = "押匯+JALRINEX "
                OptNbr21.Text = "不印編號"
                If ExpTableStru.PRTFORM = "SASOINV" Or ExpTableStru.PRTFORM = "SASOPK" Then
                    OptNbr0.Checked = True
                Else
                    OptNbr2.Checked = True
                End If
                FramDes.Visible = True
                FramDes.Top = FramNbr.Top
                FramDes.Left = FramNbr.Left + FramNbr.Width + ScrRate2 * 50
                FramDes.Height = ScrRate * 2400
                FramDes.Width = ScrRate2 * 1400
                FramDes.Text = "品名選項"
                For X = 0 To 3
                    FramDes.Controls("OptDes" & X).Visible = True
                    FramDes.Controls("OptDes" & X).Left = ScrRate2 * 50
                    FramDes.Controls("OptDes" & X).Top = ScrRate * 300 + ScrRate * X * 450
                    FramDes.Controls("OptDes" & X).Width = ScrRate2 * 1200
                    FramDes.Controls("OptDes" & X).Height = ScrRate * 300
                Next X
                OptDes0.Text = "P/I 品名"
                ' SASOINV and SASOPK are not in the packing test above, so they reach this layout,
                ' and these SASO captions and presets take effect here.
                If ExpTableStru.PRTFORM = "SASOINV" Or ExpTableStru.PRTFORM = "SASOPK" Then
                    OptDes1.Text = "SASO品名"
                Else
                    OptDes1.Text = "押匯品名"
                End If

                OptDes2.Text = "JALRINEX 品名"
                OptDes3.Text = "訂單品名"
                If ExpTableStru.PRTFORM = "SASOINV" Or ExpTableStru.PRTFORM = "SASOPK" Then
                    OptDes1.Checked = True
                Else
                    OptDes0.Checked = True
                End If

                FramBnd.Visible = True
                FramBnd.Top = FramNbr.Top
                FramBnd.Left = FramDes.Left + FramDes.Width + ScrRate2 * 50
                ' FramBnd is 850 high, as in the RT invoice layout, and the two brand choices are
                ' 275 apart, at 250 and 525.
                FramBnd.Height = ScrRate * 850
                FramBnd.Width = ScrRate2 * 1800
                FramBnd.Text = "廠牌選項"
                OptBnd1.Visible = True
                OptBnd1.Top = ScrRate * 250
                OptBnd1.Left = ScrRate2 * 50
                OptBnd1.Height = ScrRate * 250
                OptBnd1.Width = ScrRate2 * 1700
                OptBnd1.Text = "加印廠牌型式"
                OptBnd2.Visible = True
                OptBnd2.Top = OptBnd1.Top + ScrRate * 275
                OptBnd2.Left = ScrRate2 * 50
                OptBnd2.Height = ScrRate * 250
                OptBnd2.Width = ScrRate2 * 1700
                OptBnd2.Text = "不加印廠牌型式"
                ' PIFBND is the only form that presets OptBnd1; all others preset OptBnd2.
                If ExpTableStru.PRTFORM = "PIFBND" Then
                    OptBnd1.Checked = True
                Else
                    OptBnd2.Checked = True
                End If
                FramKind.Visible = True
                ' 850 + 100 + 1500 puts FramKind's bottom 2450 below FramNbr.Top, which is exactly
                ' where FramDci starts.
                FramKind.Top = FramBnd.Top + FramBnd.Height + ScrRate * 100
                FramKind.Left = FramBnd.Left
                FramKind.Height = ScrRate * 1500
                FramKind.Width = ScrRate2 * 1800
                FramKind.Text = "單價選項"
                OptKind1.Visible = True
                OptKind1.Top = ScrRate * 250
                OptKind1.Left = ScrRate2 * 50
                OptKind1.Height = ScrRate * 250
                OptKind1.Width = ScrRate2 * 1400
                OptKind1.Text = "*報關[JALRINEX]價"
                OptKind2.Visible = True
                OptKind2.Top = OptKind1.Top + ScrRate * 275
                OptKind2.Left = ScrRate2 * 50
                OptKind2.Height = ScrRate * 250
                OptKind2.Width = ScrRate2 * 1400
                ' For SASOINV and SASOPK, OptKind2 carries the SASO price caption and is preset
                ' below, so for those forms a check on OptKind2 means the SASO price basis.
                If ExpTableStru.PRTFORM = "SASOINV" Or ExpTableStru.PRTFORM = "SASOPK" Then
                    OptKind2.Text = "SASO 價"
                Else
                    OptKind2.Text = "押 匯 價"
                End If
                OptKind3.Visible = True
                OptKind3.Top = OptKind2.Top + ScrRate * 275
                OptKind3.Left = ScrRate2 * 50
                OptKind3.Height = ScrRate * 250
                OptKind3.Width = ScrRate2 * 1400
                OptKind3.Text = "成 交 價"
                If ExpTableStru.PRTFORM = "SASOINV" Or ExpTableStru.PRTFORM = "SASOPK" Then
                    OptKind2.Checked = True
                Else
                    OptKind3.Checked = True
                End If

                Optkind4.Visible = True
                Optkind4.Top = OptKind3.Top + ScrRate * 275
                Optkind4.Left = ScrRate2 * 50
                Optkind4.Height = ScrRate * 250
                Optkind4.Width = ScrRate2 * 1400
                Optkind4.Text = "UNDER 價"
                ' FramDci starts at 350 + 2400 + 50 = 2800 with ScrRate = 1, the same 50 gap below
                ' FramNbr as under RT.
                FramDci.Visible = True
                FramDci.Top = FramNbr.Top + FramNbr.Height + ScrRate * 50
                FramDci.Width = ScrRate2 * 7300
                FramDci.Left = ScrRate2 * 50
                FramDci.Height = ScrRate * 450
                FramDci.Text = "小數點位數選項"
                For X = 0 To 4
                    FramDci.Controls("OptDci" & X).Visible = True
                    FramDci.Controls("OptDci" & X).Top = ScrRate * 150
                    FramDci.Controls("OptDci" & X).Left = ScrRate2 * X * 940 + ScrRate2 * 1500
                    FramDci.Controls("OptDci" & X).Height = ScrRate * 250
                    FramDci.Controls("OptDci" & X).Width = ScrRate2 * 940
                Next X

                OptDci0.Text = "不要"
                OptDci1.Text = "一位"
                OptDci2.Text = "兩位"
                OptDci3.Text = "三位"
                OptDci4.Text = "四位"
                If ExpTableStru.MDCI = "0" Then
                    OptDci0.Checked = True
                Else
                    If ExpTableStru.MDCI = "1" Then
                        OptDci1.Checked = True
                    Else
                        If ExpTableStru.MDCI = "3" Then
                            OptDci3.Checked = True
                        Else
                            If ExpTableStru.MDCI = "4" Then
                                OptDci4.Checked = True
                            Else
                                OptDci2.Checked = True
                            End If
                        End If
                    End If
                End If
                FramPaper.Visible = True
                ' 550 = FramDci's height of 450 + a 100 gap.
                FramPaper.Top = FramDci.Top + ScrRate * 550
                FramPaper.Left = FramDci.Left
                ' FramPaper copies FramDci's Left and Width, so the paper frame is 7300 wide here
                ' and each choice is (7300 - 150) / 2 = 3575 wide.
                FramPaper.Width = FramDci.Width
                FramPaper.Height = ScrRate * 500
                FramPaper.Text = "印表機紙張選項"
                For X = 0 To 1
                    FramPaper.Controls("OptPaper" & X).Visible = True
                    FramPaper.Controls("OptPaper" & X).Top = ScrRate * 100
                    FramPaper.Controls("OptPaper" & X).Width = (FramPaper.Width - ScrRate2 * 150) / 2
                    FramPaper.Controls("OptPaper" & X).Left = FramPaper.Left + ScrRate2 * 150 + ScrRate2 * X * 3800
                    FramPaper.Controls("OptPaper" & X).Height = ScrRate * 275
                Next X
                OptPaper0.Text = "噴墨/雷射 A4 紙"
                OptPaper1.Text = "點陣式 LETTER 紙"
                OptPaper0.Checked = True

                If MAUT = "3" Or MAUT = "4" Then
                    FramIndex.Visible = True
                    ' FramIndex follows FramPaper at 3350 + 500 + 50 = 3900 with ScrRate = 1.
                    FramIndex.Top = FramPaper.Top + FramPaper.Height + ScrRate * 50
                    FramIndex.Left = FramPaper.Left
                    FramIndex.Width = FramPaper.Width
                    FramIndex.Height = ScrRate * 500
                    FramIndex.Text = "序號選項"
                    For X = 0 To 2
                        FramIndex.Controls("OptIndex" & X).Visible = True
                        FramIndex.Controls("OptIndex" & X).Top = ScrRate * 150
                        FramIndex.Controls("OptIndex" & X).Height = ScrRate * 275
                        FramIndex.Controls("OptIndex" & X).Width = ScrRate2 * 1650
                        FramIndex.Controls("OptIndex" & X).Left = ScrRate2 * 300 + ScrRate2 * X * 1650
                    Next X
                    OptIndex0.Checked = True
                    OptIndex0.Text = "PI 序號"
                    OptIndex1.Text = "客戶原始序號"
                    OptIndex2.Text = "1.2.3 順序"
                Else
                    ' The frame stays positioned while hidden so that CmdPrtSend, placed from
                    ' FramIndex.Top + Height, lands at the same spot for every MAUT.
                    ' FramIndex.Text is not set in this case.
                    FramIndex.Visible = False
                    FramIndex.Top = FramPaper.Top + FramPaper.Height + ScrRate * 50
                    FramIndex.Left = FramPaper.Left
                    FramIndex.Width = FramPaper.Width
                    FramIndex.Height = ScrRate * 500

                End If

                CmdPrtSend.Visible = True
                ' This layout does not place FramVer, so CmdPrtSend is placed straight from
                ' FramIndex, at 3900 + 500 + 50 = 4450.
                CmdPrtSend.Top = FramIndex.Top + FramIndex.Height + ScrRate * 50
                CmdPrtSend.Left = FramIndex.Left
                CmdPrtSend.Height = ScrRate * 400
                ' CmdPrtSend.Left is FramIndex.Left, which is 50, so the ratio widths again put
                ' CmdReturn at 5350, under FramBnd.
                CmdPrtSend.Width = (((FramNbr.Width + FramDes.Width + ScrRate2 * 100) / 3) * 2.2)
                CmdPrtSend.Text = "選好後, 請在這裏點一下開始做"
                CmdPrtMore.Visible = True
                CmdPrtMore.Top = CmdPrtSend.Top
                CmdPrtMore.Left = CmdPrtSend.Left + CmdPrtSend.Width
                CmdPrtMore.Height = ScrRate * 400
                CmdPrtMore.Width = (((FramNbr.Width + FramDes.Width + ScrRate2 * 100) / 3) * 0.8)
                CmdPrtMore.Text = "進階選項"
                CmdReturn.Visible = True
                CmdReturn.Top = CmdPrtSend.Top
                CmdReturn.Left = CmdPrtMore.Left + CmdPrtMore.Width
                CmdReturn.Height = ScrRate * 400
                CmdReturn.Width = FramBnd.Width
                CmdReturn.Text = "回前一畫面"
                ' CmdEsc is shown only for these four CaseType values and spans the full 9600 form
                ' width. Its caption depends on TaxIndex being "Y" at the moment this runs and is
                ' not refreshed here.
                If CaseType = "STA" Or CaseType = "STB" Or CaseType = "STM" Or CaseType = "ST" Then
                    CmdEsc.Visible = True
                    ' CmdEsc sits 200 below the bottom of CmdPrtSend, at 4450 + 400 + 200 = 5050
                    ' with ScrRate = 1.
                    CmdEsc.Top = CmdPrtSend.Top + CmdPrtSend.Height + ScrRate * 200
                    CmdEsc.Left = ScrRate2 * 0
                    CmdEsc.Height = ScrRate * 400
                    CmdEsc.Width = ScrRate2 * 9600
                    ' TaxIndex is compared only with "Y"; any other value, including an empty
                    ' string, gets the second caption.
                    If TaxIndex = "Y" Then
                        CmdEsc.Text = "印 INVOICE 時, 將依稅則索引順序排列 !!"
                    Else
                        CmdEsc.Text = "如是印依稅則索引順序排列者, 請點此一下 !!"
                    End If
                End If
            End If

            ' The totals rows are shown for every case type at the fixed Tops 6400 and 6700,
            ' whichever layout ran above.
            Label40.Visible = True
            Label40.ForeColor = System.Drawing.Color.Blue
            ' The totals rows use fixed Tops instead of chaining from the buttons above, so moving
            ' the option frames does not move them.
            Label40.Top = ScrRate * 6400
            Label40.Left = ScrRate2 * 0
            Label40.Height = ScrRate * 300
            Label40.Width = ScrRate2 * 9600
            ' Only TAMTINV is formatted, so 1234567.891 shows as "1,234,567.89" and 0 shows as
            ' "0". TAMTCBC and TAMT use default string conversion, so their digits and separators
            ' can differ from the first total on the same line.
            Label40.Text = "    總金額[押匯價]: " & Format(TAMTINV, "#,###,###,##0.##") & " [JALRINEX 價]: " & TAMTCBC & "  [成交價]: " & TAMT
            ' Label41 sits 300 below Label40, which is exactly Label40's height, so the two totals
            ' rows touch with no gap.
            Label41.Visible = True
            Label41.ForeColor = System.Drawing.Color.Blue
            Label41.Top = ScrRate * 6700
            Label41.Left = ScrRate2 * 0
            Label41.Height = ScrRate * 300
            Label41.Width = ScrRate2 * 9600

            ' These values are joined as they are, with no rounding or thousands separators.
            Label41.Text = "    總箱數: " & TTPKG & "  總材積: " & TTMEA & "  總毛重: " & TTGW
            ' Outside RT the focus moves to Text50 only after the totals rows are filled, whereas
            ' the RT branch sets the focus before them.
            Text50.Focus()
        End If

    End Sub


End Class
