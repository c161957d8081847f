' Shows one product record, taken from RsAuto's current row, on a single screen for viewing,
' amending or deleting. The method first writes a mode banner and a save-or-delete button across
' the top row. It then copies each field into its Text4n box, turning a null into an empty box for
' text fields and into 0 for numeric ones. It also stores the row's NBR in MNBR and ONBR and its
' OURNBR in MON and OON; AddOldNbrNoHave reads MNBR, ONBR and OON when it copies a record in Rs8.
' A single loop then places the basic fields and the ten descriptions in two columns at the top,
' and the five factory rows in a grid below, finding each control by building its name from a
' number. The link box is placed after the loop because its position comes from Label16, which the
' loop sets.
Imports VB = Microsoft.VisualBasic
Imports ADODB
Imports Microsoft.Office.Interop
Imports System.Data.OleDb
Imports System.Drawing.Text

Partial Public Class ExpCsFaListNew
    Inherits Form

    ''' <summary>
    ''' Lays out the view, amend or delete screen for the current row of RsAuto. Para2 picks the
    ''' mode ("AM", "CK" or "DL"). Any other value leaves LblExp0's text as it was, while Cmd20
    ''' still reads as a save button.
    ''' </summary>
    Public Sub AllDataItemAmd()
        Call ControlHide()
        Call CloseAutoSize()

        ' Tops and heights scale by ScrRate, lefts and widths by ScrRate2. The numbers are layout
        ' units before scaling.
        LblExp0.Visible = True
        LblExp0.Top = 0
        ' Most Left values add Me.Left to the scaled offset, so the layout shifts with the form's
        ' own position. Label160 and Text460 further down do not add it, so they line up with the
        ' rest only while Me.Left is 0.
        LblExp0.Left = Me.Left + ScrRate2 * 0
        LblExp0.Width = ScrRate2 * 6800
        LblExp0.Height = ScrRate * 300
        ' Each message matches one Para2 mode; only DL offers F4 as a way out.
        If Para2 = "AM" Then LblExp0.Text = "這筆資料已經建檔, 可於此修改, 改完後按 PAGEDOWN 鍵存檔 !!"
        If Para2 = "CK" Then LblExp0.Text = "這筆資料已經建檔, 查完後按 PAGEDOWN 鍵 !!"
        If Para2 = "DL" Then LblExp0.Text = "如確定要刪除這筆資料, 請按按 PAGEDOWN 鍵刪除 !! 不要請按 F4 鍵 !! "

        Cmd20.Visible = True
        Cmd20.Top = LblExp0.Top
        ' Cmd20 starts where LblExp0 ends (6800) and runs to 9300 on the same top row.
        Cmd20.Left = Me.Left + ScrRate2 * 6800
        Cmd20.Height = ScrRate * 300
        Cmd20.Width = ScrRate2 * 2500
        Cmd20.ForeColor = Color.Red
        ' The point size scales with FontRate, so a FontRate of 1.5 gives 9 * 1.5 = 13.5. CSng is
        ' needed because the Font constructor takes a Single size.
        Cmd20.Font = New Font("細明體", CSng(FontRate * 9), FontStyle.Bold)
        If Para2 = "DL" Then
            Cmd20.Text = "或點此按鈕刪除"
        Else
            Cmd20.Text = "或點此按鈕存檔"
        End If
        '---DM/PM 公用欄位 01
        Text40.Text = Trim(RsAuto.Fields("NBR").Value)
        ' MNBR and ONBR both start as the same trimmed NBR. AddOldNbrNoHave later seeks MNBR in
        ' Rs8 and gives its copy the number ONBR.
        MNBR = Trim(RsAuto.Fields("NBR").Value)
        ONBR = Trim(RsAuto.Fields("NBR").Value)
        Text40.MaxLength = 22

        ' Unlike the fields below, NBR and OURNBR are trimmed without a null check, so this method
        ' needs a row where both are filled.
        Text41.Text = Trim(RsAuto.Fields("OURNBR").Value)
        TxtPicNbr.Text = Trim(RsAuto.Fields("OURNBR").Value)
        Text41.MaxLength = 22
        ' MON and OON both hold OURNBR. OON is the value AddOldNbrNoHave writes into the copy's
        ' OURNBR column.
        MON = Trim(RsAuto.Fields("OURNBR").Value)
        OON = Trim(RsAuto.Fields("OURNBR").Value)

        ' Each optional text field has this shape: a null shows as an empty box, and any other
        ' value is trimmed of leading and trailing spaces, so padding stored in the column does
        ' not reach the box.
        If Not IsDBNull(RsAuto.Fields("BRAND").Value) Then
            Text42.Text = Trim(RsAuto.Fields("BRAND").Value)
        Else
            Text42.Text = ""
        End If
        Text42.MaxLength = 15
        If Not IsDBNull(RsAuto.Fields("MODELA").Value) Then
            Text43.Text = Trim(RsAuto.Fields("MODELA").Value)
        Else
            Text43.Text = ""
        End If
        Text43.MaxLength = 15
        If Not IsDBNull(RsAuto.Fields("MODELB").Value) Then
            Text44.Text = Trim(RsAuto.Fields("MODELB").Value)
        Else
            Text44.Text = ""
        End If
        Text44.MaxLength = 15
        If Not IsDBNull(RsAuto.Fields("YEA").Value) Then
            Text45.Text = Trim(RsAuto.Fields("YEA").Value)
        Else
            Text45.Text = ""
        End If
        Text45.MaxLength = 15
        If Not IsDBNull(RsAuto.Fields("UNIT").Value) Then
            Text46.Text = Trim(RsAuto.Fields("UNIT").Value)
        Else
            Text46.Text = ""
        End If
        Text46.MaxLength = 5

        If Not IsDBNull(RsAuto.Fields("DES1").Value) Then
            Text47.Text = Trim(RsAuto.Fields("DES1").Value)
        Else
            Text47.Text = ""
        End If
        If Not IsDBNull(RsAuto.Fields("DES2").Value) Then
            Text48.Text = Trim(RsAuto.Fields("DES2").Value)
        Else
            Text48.Text = ""
        End If
        If Not IsDBNull(RsAuto.Fields("DES3").Value) Then
            Text49.Text = Trim(RsAuto.Fields("DES3").Value)
        Else
            Text49.Text = ""
        End If
        If Not IsDBNull(RsAuto.Fields("DES4").Value) Then
            Text410.Text = Trim(RsAuto.Fields("DES4").Value)
        Else
            Text410.Text = ""
        End If
        If Not IsDBNull(RsAuto.Fields("DES5").Value) Then
            Text411.Text = Trim(RsAuto.Fields("DES5").Value)
        Else
            Text411.Text = ""
        End If
        If Not IsDBNull(RsAuto.Fields("DES6").Value) Then
            Text412.Text = Trim(RsAuto.Fields("DES6").Value)
        Else
            Text412.Text = ""
        End If
        If Not IsDBNull(RsAuto.Fields("DES7").Value) Then
            Text413.Text = Trim(RsAuto.Fields("DES7").Value)
        Else
            Text413.Text = ""
        End If
        If Not IsDBNull(RsAuto.Fields("DES8").Value) Then
            Text414.Text = Trim(RsAuto.Fields("DES8").Value)
        Else
            Text414.Text = ""
        End If
        If Not IsDBNull(RsAuto.Fields("DES9").Value) Then
            Text415.Text = Trim(RsAuto.Fields("DES9").Value)
        Else
            Text415.Text = ""
        End If
        If Not IsDBNull(RsAuto.Fields("DES10").Value) Then
            Text416.Text = Trim(RsAuto.Fields("DES10").Value)
        Else
            Text416.Text = ""
        End If
        ' The link address goes into Text460, which the loop does not place. It is positioned
        ' after the loop as a 200-character multiline box.
        If Not IsDBNull(RsAuto.Fields("HPLINKADD").Value) Then
            Text460.Text = Trim(RsAuto.Fields("HPLINKADD").Value)
        Else
            Text460.Text = ""
        End If
        ' MaxLength only limits what the user types. Text already assigned from the record is not
        ' cut, so a longer stored value still shows in full.
        Text47.MaxLength = 30
        Text48.MaxLength = 30
        Text49.MaxLength = 30
        Text410.MaxLength = 30
        Text411.MaxLength = 30
        Text412.MaxLength = 30
        Text413.MaxLength = 30
        Text414.MaxLength = 30
        Text415.MaxLength = 30
        Text416.MaxLength = 30
        Text460.MaxLength = 200

        '---FA
        If Not IsDBNull(RsAuto.Fields("FCTY1").Value) Then
            Text417.Text = Trim(RsAuto.Fields("FCTY1").Value)
        Else
            Text417.Text = ""
        End If
        Text417.MaxLength = 8
        If Not IsDBNull(RsAuto.Fields("FANBR").Value) Then
            Text418.Text = Trim(RsAuto.Fields("FANBR").Value)
        Else
            Text418.Text = ""
        End If
        Text418.MaxLength = 22
        If Not IsDBNull(RsAuto.Fields("COST1").Value) Then
            Text419.Text = Trim(RsAuto.Fields("COST1").Value)
        Else
            ' A null cost, quantity, pack or weight shows as 0, since the integer converts to "0".
            ' Null text fields show empty instead. These numeric boxes get no MaxLength here.
            Text419.Text = 0
        End If
        If Not IsDBNull(RsAuto.Fields("AQNTY").Value) Then
            Text420.Text = Trim(RsAuto.Fields("AQNTY").Value)
        Else
            Text420.Text = 0
        End If
        If Not IsDBNull(RsAuto.Fields("APACK").Value) Then
            Text421.Text = Trim(RsAuto.Fields("APACK").Value)
        Else
            Text421.Text = 0
        End If
        If Not IsDBNull(RsAuto.Fields("ANW").Value) Then
            Text422.Text = Trim(RsAuto.Fields("ANW").Value)
        Else
            Text422.Text = 0
        End If
        If Not IsDBNull(RsAuto.Fields("AGW").Value) Then
            Text423.Text = Trim(RsAuto.Fields("AGW").Value)
        Else
            Text423.Text = 0
        End If


        ' Second factory slot, read into Text424 to Text430. Its null handling matches the first
        ' slot's: empty for code and number, 0 for the numeric fields.
        If Not IsDBNull(RsAuto.Fields("FCTY2").Value) Then
            Text424.Text = Trim(RsAuto.Fields("FCTY2").Value)
        Else
            Text424.Text = ""
        End If
        Text424.MaxLength = 8
        If Not IsDBNull(RsAuto.Fields("FBNBR").Value) Then
            Text425.Text = Trim(RsAuto.Fields("FBNBR").Value)
        Else
            Text425.Text = ""
        End If
        Text425.MaxLength = 22
        If Not IsDBNull(RsAuto.Fields("COST2").Value) Then
            Text426.Text = Trim(RsAuto.Fields("COST2").Value)
        Else
            Text426.Text = 0
        End If
        If Not IsDBNull(RsAuto.Fields("BQNTY").Value) Then
            Text427.Text = Trim(RsAuto.Fields("BQNTY").Value)
        Else
            Text427.Text = 0
        End If
        If Not IsDBNull(RsAuto.Fields("BPACK").Value) Then
            Text428.Text = Trim(RsAuto.Fields("BPACK").Value)
        Else
            Text428.Text = 0
        End If
        If Not IsDBNull(RsAuto.Fields("BNW").Value) Then
            Text429.Text = Trim(RsAuto.Fields("BNW").Value)
        Else
            Text429.Text = 0
        End If
        If Not IsDBNull(RsAuto.Fields("BGW").Value) Then
            Text430.Text = Trim(RsAuto.Fields("BGW").Value)
        Else
            Text430.Text = 0
        End If


        ' Third factory slot, read into Text431 to Text437.
        If Not IsDBNull(RsAuto.Fields("FCTY3").Value) Then
            Text431.Text = Trim(RsAuto.Fields("FCTY3").Value)
        Else
            Text431.Text = ""
        End If
        Text431.MaxLength = 8
        If Not IsDBNull(RsAuto.Fields("FCNBR").Value) Then
            Text432.Text = Trim(RsAuto.Fields("FCNBR").Value)
        Else
            Text432.Text = ""
        End If
        Text432.MaxLength = 22
        If Not IsDBNull(RsAuto.Fields("COST3").Value) Then
            Text433.Text = Trim(RsAuto.Fields("COST3").Value)
        Else
            Text433.Text = 0
        End If
        If Not IsDBNull(RsAuto.Fields("CQNTY").Value) Then
            Text434.Text = Trim(RsAuto.Fields("CQNTY").Value)
        Else
            Text434.Text = 0
        End If
        If Not IsDBNull(RsAuto.Fields("CPACK").Value) Then
            Text435.Text = Trim(RsAuto.Fields("CPACK").Value)
        Else
            Text435.Text = 0
        End If
        If Not IsDBNull(RsAuto.Fields("CNW").Value) Then
            Text436.Text = Trim(RsAuto.Fields("CNW").Value)
        Else
            Text436.Text = 0
        End If
        If Not IsDBNull(RsAuto.Fields("CGW").Value) Then
            Text437.Text = Trim(RsAuto.Fields("CGW").Value)
        Else
            Text437.Text = 0
        End If
        ' Fourth factory slot, read into Text438 to Text444.
        If Not IsDBNull(RsAuto.Fields("FCTY4").Value) Then
            Text438.Text = Trim(RsAuto.Fields("FCTY4").Value)
        Else
            Text438.Text = ""
        End If
        Text438.MaxLength = 8
        If Not IsDBNull(RsAuto.Fields("FDNBR").Value) Then
            Text439.Text = Trim(RsAuto.Fields("FDNBR").Value)
        Else
            Text439.Text = ""
        End If
        Text439.MaxLength = 22
        If Not IsDBNull(RsAuto.Fields("COST4").Value) Then
            Text440.Text = Trim(RsAuto.Fields("COST4").Value)
        Else
            Text440.Text = 0
        End If
        If Not IsDBNull(RsAuto.Fields("DQNTY").Value) Then
            Text441.Text = Trim(RsAuto.Fields("DQNTY").Value)
        Else
            Text441.Text = 0
        End If
        If Not IsDBNull(RsAuto.Fields("DPACK").Value) Then
            Text442.Text = Trim(RsAuto.Fields("DPACK").Value)
        Else
            Text442.Text = 0
        End If
        If Not IsDBNull(RsAuto.Fields("DNW").Value) Then
            Text443.Text = Trim(RsAuto.Fields("DNW").Value)
        Else
            Text443.Text = 0
        End If
        If Not IsDBNull(RsAuto.Fields("DGW").Value) Then
            Text444.Text = Trim(RsAuto.Fields("DGW").Value)
        Else
            Text444.Text = 0
        End If
        ' Fifth factory slot, read into Text445 to Text451. That is the highest box the loop
        ' positions (6 + 45).
        If Not IsDBNull(RsAuto.Fields("FCTY5").Value) Then
            Text445.Text = Trim(RsAuto.Fields("FCTY5").Value)
        Else
            Text445.Text = ""
        End If
        Text445.MaxLength = 8
        If Not IsDBNull(RsAuto.Fields("FENBR").Value) Then
            Text446.Text = Trim(RsAuto.Fields("FENBR").Value)
        Else
            Text446.Text = ""
        End If
        Text446.MaxLength = 22
        If Not IsDBNull(RsAuto.Fields("COST5").Value) Then
            Text447.Text = Trim(RsAuto.Fields("COST5").Value)
        Else
            Text447.Text = 0
        End If
        If Not IsDBNull(RsAuto.Fields("EQNTY").Value) Then
            Text448.Text = Trim(RsAuto.Fields("EQNTY").Value)
        Else
            Text448.Text = 0
        End If
        If Not IsDBNull(RsAuto.Fields("EPACK").Value) Then
            Text449.Text = Trim(RsAuto.Fields("EPACK").Value)
        Else
            Text449.Text = 0
        End If
        If Not IsDBNull(RsAuto.Fields("ENW").Value) Then
            Text450.Text = Trim(RsAuto.Fields("ENW").Value)
        Else
            Text450.Text = 0
        End If
        If Not IsDBNull(RsAuto.Fields("EGW").Value) Then
            Text451.Text = Trim(RsAuto.Fields("EGW").Value)
        Else
            Text451.Text = 0
        End If
        ' MEA is loaded into Text452, which the loop below does not position.
        If Not IsDBNull(RsAuto.Fields("MEA").Value) Then
            Text452.Text = Trim(RsAuto.Fields("MEA").Value)
        Else
            Text452.Text = 0
        End If
        Dim ez As Integer
        ' Captions are set here once. The loop below only shows and positions these labels and
        ' never changes their text.
        Label10.Text = "原廠編號"
        Label11.Text = "公司編號"
        Label12.Text = "廠    牌"
        Label13.Text = "文字型式"
        Label14.Text = "數字型式"
        Label15.Text = "年    份"
        Label16.Text = "單    位"
        Label17.Text = "品    名"
        Label18.Text = "工廠代碼"
        Label19.Text = "產品編號"
        Label110.Text = "成本 NT$"
        Label111.Text = "一箱裝"
        Label112.Text = "材 積"
        Label113.Text = "淨 重"
        Label114.Text = "毛 重"
        Label148.Text = "---------- 五 家 工 廠 資 訊 ----------"
        Label149.Text = "---------- 產 品 基 本 資 料 ----------"
        ' Each pass handles one column of the basic-data block. For ez 0 to 6 it places Label1ez
        ' and Text4ez in the left column, plus the five factory boxes of column ez. For ez 7 to 16
        ' it places description box Text4ez (DES1 to DES10) in the right column. Control names are
        ' built by string joining, so "Label1" & 10 is Label110 and "Text4" & 10 is Text410.
        For ez = 0 To 16
            ' These two section headings do not depend on ez, so placing them on each of the 17
            ' passes gives the same result as placing them once. Label149 ends at 200 + 400 = 600,
            ' just above the first field row at 700.
            Label149.Visible = True
            Label149.Top = ScrRate * 200
            Label149.Left = Me.Left + ScrRate2 * 3500
            Label149.Height = ScrRate * 400
            Label149.Width = ScrRate2 * 4000
            Label148.Visible = True
            Label148.Top = ScrRate * 4000
            Label148.Left = Me.Left + ScrRate2 * 3500
            Label148.Height = ScrRate * 400
            Label148.Width = ScrRate2 * 4000
            '------------------------------
            Me.Controls("Text4" & ez).Visible = True
            ' Only check mode sets Enabled here. In AM and DL the boxes keep whatever Enabled
            ' state they already had.
            If Para2 = "CK" Then Me.Controls("Text4" & ez).Enabled = True
            If ez > 16 Then GoTo NextLi
            ' Only ez up to 14 has a caption label; ez 15 and 16 are description boxes with no
            ' label of their own.
            If ez <= 14 Then
                Me.Controls("Label1" & ez).Visible = True
            End If
            Me.Controls("Text4" & ez).Visible = True

            ' The factory column headers are Label18 to Label114, so the header for column c is
            ' Label1(c+8). Each header must keep the same Left and Width as the boxes under it.
            If ez >= 8 And ez <= 14 Then
                Me.Controls("Label1" & ez).Visible = True
                Me.Controls("Label1" & ez).Top = ScrRate * 4500
                Me.Controls("Label1" & ez).Height = ScrRate * 300

                ' Headers 8, 9 and 10 are set by name because factory columns 0 to 2 have uneven
                ' widths (1000, 2500, 1500 starting at 200, 1200, 3700). The formula below covers
                ' only the evenly spaced columns. Repeating these lines on each pass from 8 to 14
                ' gives the same values.
                Label18.Left = Me.Left + ScrRate2 * 200
                Label18.Width = ScrRate2 * 1000
                Label19.Left = Me.Left + ScrRate2 * 1200
                Label19.Width = ScrRate2 * 2500

                Label110.Left = Me.Left + ScrRate2 * 3700
                Label110.Width = ScrRate2 * 1500

                ' Headers ez 11 to 14 line up with factory columns ez-8. For example, ez 13 (net
                ' weight) gets left 5200 + 2*1000 = 7200, matching box column 5 at 5200 +
                ' (5-3)*1000.
                If ez >= 11 Then
                    Me.Controls("Label1" & ez).Left = Me.Left + ScrRate2 * 5200 + ScrRate2 * (ez - 11) * 1000
                    Me.Controls("Label1" & ez).Width = ScrRate2 * 1000
                End If
            End If

            ' Left column rows step 300 from 700, one per field from Text40 to Text46.
            If ez <= 6 Then
                ' Each label is 800 wide starting at 0, and its box starts at 810 and is 3990
                ' wide, so the box ends at 4800. That is exactly where Label17 and the description
                ' column begin.
                Me.Controls("Label1" & ez).Visible = True
                Me.Controls("Label1" & ez).Top = ScrRate * 700 + ScrRate * (ez) * 300
                Me.Controls("Label1" & ez).Height = ScrRate * 300
                Me.Controls("Label1" & ez).Left = Me.Left + 0
                Me.Controls("Label1" & ez).Width = ScrRate2 * 800

                Me.Controls("Text4" & ez).Top = ScrRate * 700 + ScrRate * (ez) * 300
                Me.Controls("Text4" & ez).Height = ScrRate * 300
                Me.Controls("Text4" & ez).Left = Me.Left + ScrRate2 * (800 + 10)
                Me.Controls("Text4" & ez).Width = ScrRate2 * 3990
                '第二排
                Me.Controls("Text4" & (ez + 17)).Visible = True
                If Para2 = "CK" Then Me.Controls("Text4" & (ez + 17)).Enabled = True
                ' Factory rows sit at 4800, 5100, 5400, 5700 and 6000, each 300 tall, below the
                ' column headers at 4500.
                Me.Controls("Text4" & (ez + 17)).Top = ScrRate * 4800
                Me.Controls("Text4" & (ez + 17)).Height = ScrRate * 300
                ' The first three columns tile without gaps: 200 + 1000 = 1200, 1200 + 2500 =
                ' 3700, and 3700 + 1500 = 5200, where column 3 starts.
                If ez = 0 Then
                    Me.Controls("Text4" & (ez + 17)).Width = ScrRate2 * 1000
                    Me.Controls("Text4" & (ez + 17)).Left = Me.Left + ScrRate2 * 200
                End If
                If ez = 1 Then
                    Me.Controls("Text4" & (ez + 17)).Width = ScrRate2 * 2500
                    Me.Controls("Text4" & (ez + 17)).Left = Me.Left + ScrRate2 * 1200
                End If

                If ez = 2 Then
                    Me.Controls("Text4" & (ez + 17)).Width = ScrRate2 * 1500
                    Me.Controls("Text4" & (ez + 17)).Left = Me.Left + ScrRate2 * 3700
                End If
                ' Columns 3 to 6 are 1000 wide and packed from 5200, so column 6 spans 8200 to
                ' 9200 times ScrRate2.
                If ez >= 3 Then
                    Me.Controls("Text4" & (ez + 17)).Width = ScrRate2 * 1000
                    Me.Controls("Text4" & (ez + 17)).Left = Me.Left + ScrRate2 * 5200 + ScrRate2 * (ez - 3) * 1000
                End If
                '---第三排
                Me.Controls("Text4" & (ez + 24)).Visible = True
                If Para2 = "CK" Then Me.Controls("Text4" & (ez + 24)).Enabled = True
                Me.Controls("Text4" & (ez + 24)).Top = ScrRate * 5100
                Me.Controls("Text4" & (ez + 24)).Height = ScrRate * 300
                If ez = 0 Then
                    Me.Controls("Text4" & (ez + 24)).Width = ScrRate2 * 1000
                    Me.Controls("Text4" & (ez + 24)).Left = Me.Left + ScrRate2 * 200
                End If
                If ez = 1 Then
                    Me.Controls("Text4" & (ez + 24)).Width = ScrRate2 * 2500
                    Me.Controls("Text4" & (ez + 24)).Left = Me.Left + ScrRate2 * 1200
                End If
                If ez = 2 Then
                    Me.Controls("Text4" & (ez + 24)).Width = ScrRate2 * 1500
                    Me.Controls("Text4" & (ez + 24)).Left = Me.Left + ScrRate2 * 3700
                End If
                If ez >= 3 Then
                    Me.Controls("Text4" & (ez + 24)).Width = ScrRate2 * 1000
                    Me.Controls("Text4" & (ez + 24)).Left = Me.Left + ScrRate2 * 5200 + ScrRate2 * (ez - 3) * 1000
                End If

                '第四結一排
                Me.Controls("Text4" & (ez + 31)).Visible = True
                If Para2 = "CK" Then Me.Controls("Text4" & (ez + 31)).Enabled = True
                Me.Controls("Text4" & (ez + 31)).Top = ScrRate * 5400
                Me.Controls("Text4" & (ez + 31)).Height = ScrRate * 300
                If ez = 0 Then
                    Me.Controls("Text4" & (ez + 31)).Width = ScrRate2 * 1000
                    Me.Controls("Text4" & (ez + 31)).Left = Me.Left + ScrRate2 * 200
                End If
                If ez = 1 Then
                    Me.Controls("Text4" & (ez + 31)).Width = ScrRate2 * 2500
                    Me.Controls("Text4" & (ez + 31)).Left = Me.Left + ScrRate2 * 1200
                End If
                If ez = 2 Then
                    Me.Controls("Text4" & (ez + 31)).Width = ScrRate2 * 1500
                    Me.Controls("Text4" & (ez + 31)).Left = Me.Left + ScrRate2 * 3700
                End If
                If ez >= 3 Then
                    Me.Controls("Text4" & (ez + 31)).Width = ScrRate2 * 1000
                    Me.Controls("Text4" & (ez + 31)).Left = Me.Left + ScrRate2 * 5200 + ScrRate2 * (ez - 3) * 1000
                End If
                '第五結二排
                Me.Controls("Text4" & (ez + 38)).Visible = True
                If Para2 = "CK" Then Me.Controls("Text4" & (ez + 38)).Enabled = True
                Me.Controls("Text4" & (ez + 38)).Top = ScrRate * 5700
                Me.Controls("Text4" & (ez + 38)).Height = ScrRate * 300
                If ez = 0 Then
                    Me.Controls("Text4" & (ez + 38)).Width = ScrRate2 * 1000
                    Me.Controls("Text4" & (ez + 38)).Left = Me.Left + ScrRate2 * 200
                End If
                If ez = 1 Then
                    Me.Controls("Text4" & (ez + 38)).Width = ScrRate2 * 2500
                    Me.Controls("Text4" & (ez + 38)).Left = Me.Left + ScrRate2 * 1200
                End If
                If ez = 2 Then
                    Me.Controls("Text4" & (ez + 38)).Width = ScrRate2 * 1500
                    Me.Controls("Text4" & (ez + 38)).Left = Me.Left + ScrRate2 * 3700
                End If
                If ez >= 3 Then
                    Me.Controls("Text4" & (ez + 38)).Width = ScrRate2 * 1000
                    Me.Controls("Text4" & (ez + 38)).Left = Me.Left + ScrRate2 * 5200 + ScrRate2 * (ez - 3) * 1000
                End If
                '第六結三排
                Me.Controls("Text4" & (ez + 45)).Visible = True
                If Para2 = "CK" Then Me.Controls("Text4" & (ez + 45)).Enabled = True
                Me.Controls("Text4" & (ez + 45)).Top = ScrRate * 6000
                Me.Controls("Text4" & (ez + 45)).Height = ScrRate * 300
                If ez = 0 Then
                    Me.Controls("Text4" & (ez + 45)).Width = ScrRate2 * 1000
                    Me.Controls("Text4" & (ez + 45)).Left = Me.Left + ScrRate2 * 200
                End If
                If ez = 1 Then
                    Me.Controls("Text4" & (ez + 45)).Width = ScrRate2 * 2500
                    Me.Controls("Text4" & (ez + 45)).Left = Me.Left + ScrRate2 * 1200
                End If
                If ez = 2 Then
                    Me.Controls("Text4" & (ez + 45)).Width = ScrRate2 * 1500
                    Me.Controls("Text4" & (ez + 45)).Left = Me.Left + ScrRate2 * 3700
                End If
                If ez >= 3 Then
                    Me.Controls("Text4" & (ez + 45)).Width = ScrRate2 * 1000
                    Me.Controls("Text4" & (ez + 45)).Left = Me.Left + ScrRate2 * 5200 + ScrRate2 * (ez - 3) * 1000
                End If
            End If

            ' All ten description boxes share the single Label17 caption. Box ez goes at 700 +
            ' (ez-7)*300, so DES1 is at 700 and DES10 at 3400 times ScrRate.
            If ez > 6 And ez <= 16 Then
                ' Label17 gets the same position on every pass from 7 to 16. It lines up with
                ' DES1, because Text47's top is 700 + 0 * 300.
                Label17.Top = ScrRate * 700
                Label17.Height = ScrRate * 300
                Label17.Width = ScrRate2 * 800
                Label17.Left = Me.Left + ScrRate2 * 4800
                Me.Controls("Text4" & ez).Top = ScrRate * 700 + ScrRate * (ez - 7) * 300
                Me.Controls("Text4" & ez).Height = ScrRate * 300
                ' The description boxes start at 5610, ten units right of Label17's end at 4800 +
                ' 800. They run 3990 wide to 9600, mirroring the left column's 810-to-4800 span.
                Me.Controls("Text4" & ez).Left = Me.Left + ScrRate2 * 5610
                Me.Controls("Text4" & ez).Width = ScrRate2 * 3990
            End If
NextLi:
        Next

        '產品連結☆

        Label160.Visible = True
        ' This relies on the loop having already placed Label16, so it must stay after the loop.
        ' Label16 sits at 700 + 6*300 = 2500, so Label160 lands at 2800, and Text460 below it runs
        ' from 3100 to 4000, where Label148 begins.
        Label160.Top = Label16.Top + Label16.Height
        ' Label160 starts at 0 and is 1500 wide, wider than the 800 used for the other left-column
        ' captions.
        Label160.Left = ScrRate2 * 0
        Label160.Height = Label16.Height
        Label160.Width = ScrRate2 * 1500
        Label160.Text = "超連結網址"

        Text460.Visible = True
        Text460.Top = Label160.Top + Label160.Height
        Text460.Left = 0
        Text460.Height = ScrRate * 900
        Text460.Width = ScrRate2 * 4800
        ' Multiline lets the address of up to 200 characters wrap inside the 900-tall box instead
        ' of scrolling on one line.
        Text460.Multiline = True


        CmdPict.Visible = True
        CmdPict.Left = Me.Left + ScrRate2 * 4800
        ' The picture buttons sit at 6400, just below the fifth factory row, which ends at 6000 +
        ' 300.
        CmdPict.Top = ScrRate * 6400
        CmdPict.Width = ScrRate2 * 4800
        CmdPict.Height = ScrRate * 400
        CmdPict.Text = "顯示圖片請點此按鈕"

        ' Cmd40 covers 0 to 4800 and CmdPict covers 4800 to 9600. Together they span the same
        ' width as the two field columns above, on one row at 6400.
        Cmd40.Visible = True
        Cmd40.Top = ScrRate * 6400
        Cmd40.Left = Me.Left + ScrRate2 * 0
        Cmd40.Width = ScrRate2 * 4800
        Cmd40.Height = ScrRate * 400
        Cmd40.ForeColor = Color.Red
        Cmd40.Text = "圖片作業"

        T1 = 0
        ' Focus takes effect only on a control that can receive focus. Text40 was made visible on
        ' the loop's first pass, so the cursor starts in the original-number box.
        Text40.Focus()

    End Sub

End Class
