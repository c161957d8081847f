' Fills and lays out an item maintenance screen from the current record of the shared recordset
' ProSinMdl01.Rs1. ProSinMdl01.CaseType chooses one of two layouts. Both branches first hide every
' control through ControlHide. They then show and place only the controls they use, scaling design
' coordinates on a 9600 by 7200 grid by ScrRate vertically and ScrRate2 horizontally. Before any
' value is copied into the Text1 boxes, null fields in Rs1 are overwritten and saved back. The
' prompt line follows ProSinMdl01.Para2, and the loaded key values are also copied into form-level
' fields.
Imports ADODB
Partial Public Class FrmA000Stm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Precondition: Rs1 is open, can be updated and sits on a current record. It must also contain
    ''' every column the chosen branch names. ADO raises an error when a named column is absent or
    ''' there is no current record. The MEGA branch reads graded prices and costs (BPRC to EPRC,
    ''' BCST to ECST) and PRODES2 to PRODES6. The other branch reads DES2 to DES10 instead.
    ''' </summary>
    Sub A000ItemAmd()
        ' Top and Left are multiplied by zero, so the form is placed at the top-left corner. This
        ' is also why the Me.Left terms added in the else branch contribute nothing. With both
        ' rates at 1, the form is 9600 wide and 7200 high.
        Me.Top = ProSinMdl01.ScrRate * 0
        Me.Left = ProSinMdl01.ScrRate2 * 0
        Me.Height = ProSinMdl01.ScrRate * 7200
        Me.Width = ProSinMdl01.ScrRate2 * 9600
        ' Both branches share the buttons, the prompt and the null clearing. They map fields to
        ' different Text1 indexes, however: UNIT is Text1(10) here and Text1(19) in the else
        ' branch. Any code that reads the boxes back has to follow the same CaseType split.
        If ProSinMdl01.CaseType = "MEGA" Then
            ' Hiding everything first keeps controls left visible by an earlier layout off the
            ' screen. Only the controls made visible below appear.
            ControlHide()
            CmdReturn(0).Visible = True
            CmdReturn(0).Top = ProSinMdl01.ScrRate * 0
            CmdReturn(0).Left = ProSinMdl01.ScrRate2 * 8500
            CmdReturn(0).Height = ProSinMdl01.ScrRate * 400
            CmdReturn(0).Width = ProSinMdl01.ScrRate2 * 1100
            CmdReturn(0).Text = "結束"
            CmdPict.Visible = True
            CmdPict.Top = ProSinMdl01.ScrRate * 6200
            CmdPict.Left = ProSinMdl01.ScrRate2 * 7500
            CmdPict.Height = ProSinMdl01.ScrRate * 400
            CmdPict.Width = ProSinMdl01.ScrRate2 * 1950
            CmdPict.Text = "查看圖片"
            LblExp(0).Visible = True
            LblExp(0).Top = 0
            LblExp(0).Left = ProSinMdl01.ScrRate2 * 100
            LblExp(0).Width = ProSinMdl01.ScrRate2 * 8000
            LblExp(0).Height = ProSinMdl01.ScrRate * 300
            ' Para2 selects the prompt text. AM asks the user to edit and save with PAGEDOWN. CK
            ' is view-only, and PAGEDOWN continues the search. DL asks for PAGEDOWN to confirm the
            ' delete or F4 to back out. Any other value leaves LblExp(0) with the text it already
            ' had. The number shown comes from TxtNbr(0), not from Rs1.
            If ProSinMdl01.Para2 = "AM" Then
                LblExp(0).Text = "編號 " & TxtNbr(0).Text & " 這筆資料已經調出, 可於此修改, 改完後按 PAGEDOWN 鍵存檔 !!"
            End If
            If ProSinMdl01.Para2 = "CK" Then
                LblExp(0).Text = "編號 " & TxtNbr(0).Text & " 這筆資料已經調出, 看完後請按 PAGEDOWN 鍵繼續查詢  !!"
            End If
            If ProSinMdl01.Para2 = "DL" Then
                LblExp(0).Text = "你確定要刪除  " & TxtNbr(0).Text & " 這筆資料, 請按 PAGEDOWN 鍵. 不要刪請按 F4 鍵 !"
            End If

            Dim X As Integer
            ' Nulls must be replaced before the Text1 assignments below, because assigning DBNull
            ' to a string Text property raises an invalid-cast error. Only adVarWChar columns
            ' receive an empty string; every other column type receives 0. Update runs once for
            ' each null field found. The replaced values are therefore saved to the database
            ' before the user does anything, whatever Para2 is.
            For X = 0 To ProSinMdl01.Rs1.Fields.Count - 1
                If IsDBNull(ProSinMdl01.Rs1.Fields(X).Value) Then
                    If ProSinMdl01.Rs1.Fields(X).Type = DataTypeEnum.adVarWChar Then
                        ProSinMdl01.Rs1.Fields(X).Value = ""
                    Else
                        ProSinMdl01.Rs1.Fields(X).Value = 0
                    End If
                    ProSinMdl01.Rs1.Update()
                End If
            Next

            ' NBR, OURNBR and PRONBR are copied into form fields as well as into the text boxes.
            ' This keeps the values as loaded available after the user has edited Text1.
            Text1(0).Text = ProSinMdl01.Rs1.Fields("NBR").Value
            MNBR = ProSinMdl01.Rs1.Fields("NBR").Value
            MMNBR = ProSinMdl01.Rs1.Fields("NBR").Value
            ONBR = ProSinMdl01.Rs1.Fields("NBR").Value
            Text1(1).Text = ProSinMdl01.Rs1.Fields("OURNBR").Value
            MON = ProSinMdl01.Rs1.Fields("OURNBR").Value
            MMON = ProSinMdl01.Rs1.Fields("OURNBR").Value
            OMON = ProSinMdl01.Rs1.Fields("OURNBR").Value
            Text1(2).Text = ProSinMdl01.Rs1.Fields("FCTYNBR").Value
            Text1(3).Text = ProSinMdl01.Rs1.Fields("OURNB2").Value
            Text1(4).Text = ProSinMdl01.Rs1.Fields("PRONBR").Value
            OPRN = ProSinMdl01.Rs1.Fields("PRONBR").Value
            Text1(5).Text = ProSinMdl01.Rs1.Fields("BRAND").Value
            Text1(6).Text = ProSinMdl01.Rs1.Fields("MODELA").Value
            Text1(7).Text = ProSinMdl01.Rs1.Fields("MODELB").Value
            Text1(8).Text = ProSinMdl01.Rs1.Fields("YEA").Value

            Text1(9).Text = ProSinMdl01.Rs1.Fields("DES1").Value
            Text1(10).Text = ProSinMdl01.Rs1.Fields("UNIT").Value
            Text1(11).Text = ProSinMdl01.Rs1.Fields("PROMDL").Value
            Text1(12).Text = ProSinMdl01.Rs1.Fields("PRODES").Value
            Text1(13).Text = ProSinMdl01.Rs1.Fields("PUNIT").Value
            Text1(14).Text = ProSinMdl01.Rs1.Fields("MEA").Value
            Text1(15).Text = ProSinMdl01.Rs1.Fields("QNTY").Value
            Text1(16).Text = ProSinMdl01.Rs1.Fields("PACK").Value
            Text1(17).Text = ProSinMdl01.Rs1.Fields("NW").Value
            Text1(18).Text = ProSinMdl01.Rs1.Fields("GW").Value
            Text1(19).Text = ProSinMdl01.Rs1.Fields("NOWPRC").Value
            Text1(20).Text = ProSinMdl01.Rs1.Fields("BPRC").Value
            Text1(21).Text = ProSinMdl01.Rs1.Fields("CPRC").Value
            Text1(22).Text = ProSinMdl01.Rs1.Fields("DPRC").Value
            Text1(23).Text = ProSinMdl01.Rs1.Fields("EPRC").Value
            Text1(24).Text = ProSinMdl01.Rs1.Fields("CST").Value
            Text1(25).Text = ProSinMdl01.Rs1.Fields("BCST").Value
            Text1(26).Text = ProSinMdl01.Rs1.Fields("CCST").Value
            Text1(27).Text = ProSinMdl01.Rs1.Fields("DCST").Value
            Text1(28).Text = ProSinMdl01.Rs1.Fields("ECST").Value
            Text1(29).Text = ProSinMdl01.Rs1.Fields("AORB").Value
            Text1(30).Text = ProSinMdl01.Rs1.Fields("MRP").Value
            Text1(31).Text = ProSinMdl01.Rs1.Fields("RPRC").Value
            Text1(32).Text = ProSinMdl01.Rs1.Fields("PRODES2").Value
            Text1(33).Text = ProSinMdl01.Rs1.Fields("PRODES3").Value
            Text1(34).Text = ProSinMdl01.Rs1.Fields("PRODES4").Value
            Text1(35).Text = ProSinMdl01.Rs1.Fields("PRODES5").Value
            Text1(36).Text = ProSinMdl01.Rs1.Fields("PRODES6").Value

            ' The left column has 19 rows, each a label with a text box. Row Top is 400 + 280*Y,
            ' scaled. At rate 1, row 0 starts at 400, just under the 400-high return button, and
            ' row 18 starts at 400 + 5040 = 5440.
            Dim Y As Integer
            For Y = 0 To 18
                Label1(Y).Visible = True
                Label1(Y).Top = ProSinMdl01.ScrRate * 400 + ProSinMdl01.ScrRate * 280 * Y
                Label1(Y).Left = ProSinMdl01.ScrRate2 * 0
                Label1(Y).Width = ProSinMdl01.ScrRate2 * 800
                Label1(Y).Height = ProSinMdl01.ScrRate * 280
                Text1(Y).Visible = True
                Text1(Y).Top = ProSinMdl01.ScrRate * 400 + ProSinMdl01.ScrRate * 280 * Y
                Text1(Y).Left = ProSinMdl01.ScrRate2 * 800
                Text1(Y).Width = ProSinMdl01.ScrRate2 * 3900
                Text1(Y).Height = ProSinMdl01.ScrRate * 280
            Next
            ' MaxLength only limits what the user can type. Setting it does not shorten text
            ' already loaded from Rs1.
            Text1(0).MaxLength = 22
            Text1(1).MaxLength = 22
            Text1(2).MaxLength = 22
            Text1(3).MaxLength = 22
            Text1(4).MaxLength = 22
            Text1(5).MaxLength = 15
            Text1(6).MaxLength = 15
            Text1(7).MaxLength = 15
            Text1(8).MaxLength = 15
            Text1(9).MaxLength = 30
            Text1(10).MaxLength = 5
            Text1(11).MaxLength = 15
            Text1(12).MaxLength = 30
            Text1(13).MaxLength = 5
            Text1(14).MaxLength = 7
            Text1(15).MaxLength = 5
            Text1(16).MaxLength = 6
            Text1(17).MaxLength = 6
            Text1(18).MaxLength = 6
            Text1(19).MaxLength = 10
            Text1(20).MaxLength = 10


            Label1(0).Text = "原廠編號"
            Label1(1).Text = "本廠編號"
            Label1(2).Text = "工廠編號"
            Label1(3).Text = "宏星編號"
            Label1(3).Text = "它廠編號"
            Label1(4).Text = "生產編號"
            Label1(5).Text = "廠    牌"
            Label1(6).Text = "車    型"
            Label1(7).Text = "引    擎"
            Label1(8).Text = "年    份"
            Label1(9).Text = "英文品名"
            Label1(10).Text = "英文單位"
            Label1(11).Text = "生產車型"
            Label1(12).Text = "生產品名"
            Label1(13).Text = "中文單位"
            Label1(14).Text = "單位材積"
            Label1(15).Text = "一箱數量"
            Label1(16).Text = "一箱材積"
            Label1(17).Text = "一箱敬重"
            Label1(18).Text = "一箱毛重"

            ' Label1(100) is a grade header placed two rows below row 18. At rate 1 that is 5440 +
            ' 560 = 6000. Its A to E titles sit over the five 800-wide price and cost columns
            ' built below.
            Label1(100).Visible = True
            Label1(100).Top = Label1(18).Top + ProSinMdl01.ScrRate * 280 * 2
            Label1(100).Left = ProSinMdl01.ScrRate2 * 0
            Label1(100).Width = ProSinMdl01.ScrRate2 * 4800
            Label1(100).Height = ProSinMdl01.ScrRate * 280
            Label1(100).Text = "等級:       A級      B級      C級      D級      E級"

            Dim F As Integer
            ' The price and cost labels fall one and two rows under the header through (F - 18).
            ' At rate 1 their tops are 6280 and 6560.
            For F = 19 To 20
                Label1(F).Visible = True
                Label1(F).Top = Label1(100).Top + ProSinMdl01.ScrRate * 280 * (F - 18)
                Label1(F).Left = ProSinMdl01.ScrRate2 * 0
                Label1(F).Width = ProSinMdl01.ScrRate2 * 800
                Label1(F).Height = ProSinMdl01.ScrRate * 280
            Next
            Label1(19).Text = "牌價 NT$"
            Label1(20).Text = "成本 NT$"
            ' Each pass builds one grade column. Text1(F) goes on the price row (NOWPRC, then BPRC
            ' to EPRC), and Text1(F + 5) goes on the cost row (CST, then BCST to ECST). Left steps
            ' 800 per grade after the 800-wide label. So F = 23 starts at 800 + 3200 = 4000 and
            ' ends at 4800, where the right column begins. Tops are copied from Label1(19) and
            ' Label1(20), so those labels must be placed before this loop runs.
            For F = 19 To 23
                Text1(F).Visible = True
                Text1(F).Top = Label1(19).Top
                Text1(F).Left = Label1(19).Left + Label1(19).Width + ProSinMdl01.ScrRate2 * 800 * (F - 19)
                Text1(F).Width = ProSinMdl01.ScrRate2 * 800
                Text1(F).Height = ProSinMdl01.ScrRate * 280
                Text1(F).MaxLength = 10
                Text1(F + 5).Visible = True
                Text1(F + 5).Top = Label1(20).Top
                Text1(F + 5).Left = Label1(20).Left + Label1(20).Width + ProSinMdl01.ScrRate2 * 800 * (F - 19)
                Text1(F + 5).Width = ProSinMdl01.ScrRate2 * 800
                Text1(F + 5).Height = ProSinMdl01.ScrRate * 280
                Text1(F + 5).MaxLength = 10
            Next

            ' The right column's first three rows start at x 4800. Each has a 2000-wide prompt
            ' label and a 300-wide box at 6800. The boxes for AORB and MRP take one character.
            ' Text1(31), which holds RPRC, is widened to 800 after the loop.
            For F = 29 To 31
                Label1(F).Visible = True
                Label1(F).Top = ProSinMdl01.ScrRate * 400 + ProSinMdl01.ScrRate * 280 * (F - 29)
                Label1(F).Left = ProSinMdl01.ScrRate2 * 4800
                Label1(F).Width = ProSinMdl01.ScrRate2 * 2000
                Label1(F).Height = ProSinMdl01.ScrRate * 280
                Text1(F).Visible = True
                Text1(F).Top = ProSinMdl01.ScrRate * 400 + ProSinMdl01.ScrRate * 280 * (F - 29)
                Text1(F).Left = ProSinMdl01.ScrRate2 * 6800
                Text1(F).Width = ProSinMdl01.ScrRate2 * 300
                Text1(F).Height = ProSinMdl01.ScrRate * 280
            Next
            Text1(31).Width = ProSinMdl01.ScrRate2 * 800
            ' The five extra product-name rows start directly under Label1(31). At rate 1, F = 32
            ' lands at 400 + 560 + 280 = 1240, and each later row sits 280 lower.
            For F = 32 To 36
                Label1(F).Visible = True
                Label1(F).Top = Label1(31).Top + Label1(31).Height + ProSinMdl01.ScrRate * 280 * (F - 32)
                Label1(F).Left = ProSinMdl01.ScrRate2 * 4800
                Label1(F).Width = ProSinMdl01.ScrRate2 * 800
                Label1(F).Height = ProSinMdl01.ScrRate * 280
                Text1(F).Visible = True
                Text1(F).Top = Label1(F).Top
                Text1(F).Left = Label1(F).Left + Label1(F).Width
                Text1(F).Width = ProSinMdl01.ScrRate2 * 3900
                Text1(F).Height = ProSinMdl01.ScrRate * 280
            Next

            ' By these prompts, AORB takes A for an assembly item or B for a first-level material.
            ' MRP takes * once the BOM is ready to join MRP. RPRC is the price below which orders
            ' or quotes draw a warning.
            Label1(29).Text = "屬組合品者, 請輸 A, 一階物料輸 B"
            Label1(30).Text = "BOM 已經建好要加入 MRP,  請輸 * "
            Label1(31).Text = "接單或報價低於此價, 提出警告 !!!"
            Label1(32).Text = "生產品名2"
            Label1(33).Text = "生產品名3"
            Label1(34).Text = "生產品名4"
            Label1(35).Text = "生產品名5"
            Label1(36).Text = "生產品名6"

            Text1(29).MaxLength = 1
            Text1(30).MaxLength = 1
            Text1(31).MaxLength = 10
            Text1(32).MaxLength = 30
            Text1(33).MaxLength = 30
            Text1(34).MaxLength = 30
            Text1(35).MaxLength = 30
            Text1(36).MaxLength = 30
            Text1(0).Focus()
        Else
            ControlHide()
            CmdReturn(0).Visible = True
            CmdReturn(0).Top = ProSinMdl01.ScrRate * 0
            CmdReturn(0).Left = ProSinMdl01.ScrRate2 * 8500
            CmdReturn(0).Height = ProSinMdl01.ScrRate * 400
            CmdReturn(0).Width = ProSinMdl01.ScrRate2 * 1100
            CmdReturn(0).Text = "結束"
            CmdPict.Visible = True
            CmdPict.Top = ProSinMdl01.ScrRate * 6200
            CmdPict.Left = ProSinMdl01.ScrRate2 * 7500
            CmdPict.Height = ProSinMdl01.ScrRate * 400
            CmdPict.Width = ProSinMdl01.ScrRate2 * 1950
            CmdPict.Text = "查看圖片"
            LblExp(0).Visible = True
            LblExp(0).Top = 0
            LblExp(0).Left = ProSinMdl01.ScrRate2 * 100
            LblExp(0).Width = ProSinMdl01.ScrRate2 * 8000
            LblExp(0).Height = ProSinMdl01.ScrRate * 300
            If ProSinMdl01.Para2 = "AM" Then
                LblExp(0).Text = "編號 " & TxtNbr(0).Text & " 這筆資料已經調出, 可於此修改, 改完後按 PAGEDOWN 鍵存檔 !!"
            End If
            If ProSinMdl01.Para2 = "CK" Then
                LblExp(0).Text = "編號 " & TxtNbr(0).Text & " 這筆資料已經調出, 看完後請按 PAGEDOWN 鍵繼續查詢  !!"
            End If
            If ProSinMdl01.Para2 = "DL" Then
                LblExp(0).Text = "你確定要刪除  " & TxtNbr(0).Text & " 這筆資料, 請按 PAGEDOWN 鍵. 不要刪請按 F4 鍵 !"
            End If

            Dim X As Integer
            For X = 0 To ProSinMdl01.Rs1.Fields.Count - 1
                If IsDBNull(ProSinMdl01.Rs1.Fields(X).Value) Then
                    If ProSinMdl01.Rs1.Fields(X).Type = DataTypeEnum.adVarWChar Then
                        ProSinMdl01.Rs1.Fields(X).Value = ""
                    Else
                        ProSinMdl01.Rs1.Fields(X).Value = 0
                    End If
                    ProSinMdl01.Rs1.Update()
                End If
            Next

            ' The values go into the boxes in the else-branch order described below. Key copies
            ' are still kept in MNBR, MMNBR, ONBR, MON, MMON, OMON and OPRN.
            Text1(0).Text = ProSinMdl01.Rs1.Fields("NBR").Value
            MNBR = ProSinMdl01.Rs1.Fields("NBR").Value
            MMNBR = ProSinMdl01.Rs1.Fields("NBR").Value
            ONBR = ProSinMdl01.Rs1.Fields("NBR").Value
            Text1(1).Text = ProSinMdl01.Rs1.Fields("OURNBR").Value
            MON = ProSinMdl01.Rs1.Fields("OURNBR").Value
            MMON = ProSinMdl01.Rs1.Fields("OURNBR").Value
            OMON = ProSinMdl01.Rs1.Fields("OURNBR").Value
            Text1(2).Text = ProSinMdl01.Rs1.Fields("FCTYNBR").Value
            Text1(3).Text = ProSinMdl01.Rs1.Fields("OURNB2").Value
            Text1(4).Text = ProSinMdl01.Rs1.Fields("PRONBR").Value
            OPRN = ProSinMdl01.Rs1.Fields("PRONBR").Value
            Text1(5).Text = ProSinMdl01.Rs1.Fields("BRAND").Value
            Text1(6).Text = ProSinMdl01.Rs1.Fields("MODELA").Value
            Text1(7).Text = ProSinMdl01.Rs1.Fields("MODELB").Value
            Text1(8).Text = ProSinMdl01.Rs1.Fields("YEA").Value

            ' Text1(9) to Text1(18) carry ten description lines, DES1 to DES10. This pushes UNIT
            ' and every later field to Text1(19) onward. This layout shows a single price (NOWPRC)
            ' and a single cost (CST) rather than the A to E grades.
            Text1(9).Text = ProSinMdl01.Rs1.Fields("DES1").Value
            Text1(10).Text = ProSinMdl01.Rs1.Fields("DES2").Value
            Text1(11).Text = ProSinMdl01.Rs1.Fields("DES3").Value
            Text1(12).Text = ProSinMdl01.Rs1.Fields("DES4").Value
            Text1(13).Text = ProSinMdl01.Rs1.Fields("DES5").Value
            Text1(14).Text = ProSinMdl01.Rs1.Fields("DES6").Value
            Text1(15).Text = ProSinMdl01.Rs1.Fields("DES7").Value
            Text1(16).Text = ProSinMdl01.Rs1.Fields("DES8").Value
            Text1(17).Text = ProSinMdl01.Rs1.Fields("DES9").Value
            Text1(18).Text = ProSinMdl01.Rs1.Fields("DES10").Value

            Text1(19).Text = ProSinMdl01.Rs1.Fields("UNIT").Value
            Text1(20).Text = ProSinMdl01.Rs1.Fields("PROMDL").Value
            Text1(21).Text = ProSinMdl01.Rs1.Fields("PRODES").Value
            Text1(22).Text = ProSinMdl01.Rs1.Fields("PUNIT").Value
            Text1(23).Text = ProSinMdl01.Rs1.Fields("MEA").Value
            Text1(24).Text = ProSinMdl01.Rs1.Fields("QNTY").Value
            Text1(25).Text = ProSinMdl01.Rs1.Fields("PACK").Value
            Text1(26).Text = ProSinMdl01.Rs1.Fields("NW").Value
            Text1(27).Text = ProSinMdl01.Rs1.Fields("GW").Value
            Text1(28).Text = ProSinMdl01.Rs1.Fields("NOWPRC").Value
            Text1(29).Text = ProSinMdl01.Rs1.Fields("CST").Value
            Text1(30).Text = ProSinMdl01.Rs1.Fields("AORB").Value
            Text1(31).Text = ProSinMdl01.Rs1.Fields("MRP").Value
            Text1(32).Text = ProSinMdl01.Rs1.Fields("RPRC").Value

            Dim Y As Integer
            ' The left column here has 21 rows. At rate 1, Y = 20 lands at 400 + 5600 = 6000.
            For Y = 0 To 20
                If Y < 21 Then
                    Label1(Y).Visible = True
                    Label1(Y).Top = ProSinMdl01.ScrRate * 400 + ProSinMdl01.ScrRate * 280 * Y
                    Label1(Y).Left = ProSinMdl01.ScrRate2 * 0
                    Label1(Y).Width = ProSinMdl01.ScrRate2 * 800
                    Label1(Y).Height = ProSinMdl01.ScrRate * 280
                    Text1(Y).Visible = True
                    Text1(Y).Top = ProSinMdl01.ScrRate * 400 + ProSinMdl01.ScrRate * 280 * Y
                    Text1(Y).Left = ProSinMdl01.ScrRate2 * 800
                    Text1(Y).Width = ProSinMdl01.ScrRate2 * 3900
                    Text1(Y).Height = ProSinMdl01.ScrRate * 280
                End If
            Next
            Text1(0).MaxLength = 22
            Text1(1).MaxLength = 22
            Text1(2).MaxLength = 22
            Text1(3).MaxLength = 22
            Text1(4).MaxLength = 22
            Text1(5).MaxLength = 15
            Text1(6).MaxLength = 15
            Text1(7).MaxLength = 15
            Text1(8).MaxLength = 15
            Text1(9).MaxLength = 30
            ' The description lines Text1(10) to Text1(18) share DES1's 30-character limit.
            Text1(10).MaxLength = 30
            Text1(11).MaxLength = 30
            Text1(12).MaxLength = 30
            Text1(13).MaxLength = 30
            Text1(14).MaxLength = 30
            Text1(15).MaxLength = 30
            Text1(16).MaxLength = 30
            Text1(17).MaxLength = 30
            Text1(18).MaxLength = 30
            Text1(19).MaxLength = 5
            Text1(20).MaxLength = 15
            Text1(21).MaxLength = 30
            Text1(22).MaxLength = 5
            Text1(23).MaxLength = 7
            Text1(24).MaxLength = 5
            Text1(25).MaxLength = 6
            Text1(26).MaxLength = 6
            Text1(27).MaxLength = 6
            Text1(28).MaxLength = 10
            Text1(29).MaxLength = 10

            Label1(0).Text = "原廠編號"
            Label1(1).Text = "本廠編號"
            Label1(2).Text = "工廠編號"
            Label1(3).Text = "它廠編號"
            Label1(4).Text = "生產編號"
            Label1(5).Text = "廠    牌"
            Label1(6).Text = "車    型"
            Label1(7).Text = "引    擎"
            Label1(8).Text = "年    份"
            Label1(9).Text = "英文品名"
            Label1(10).Text = "第 2 列"
            Label1(11).Text = "第 3 列"
            Label1(12).Text = "第 4 列"
            Label1(13).Text = "第 5 列"
            Label1(14).Text = "第 6 列"
            Label1(15).Text = "第 7 列"
            Label1(16).Text = "第 8 列"
            Label1(17).Text = "第 9 列"
            Label1(18).Text = "第10 列"
            Label1(19).Text = "英文單位"
            Label1(20).Text = "生產車型"

            Dim Z As Integer
            ' The right column has 12 rows, starting at x 4800. Row (Z - 21) puts Z = 21 level
            ' with row 0 and Z = 32 at 400 + 3080 = 3480 at rate 1. Z = 21 to 29 get an 800-wide
            ' label and a 3900-wide box at 5600, which ends at 9500. Z = 30 to 32 get 3000-wide
            ' prompt labels with 300-wide boxes at 7800, which suits the flag and warning-price
            ' fields.
            For Z = 21 To 32
                If Z < 30 Then
                    Label1(Z).Visible = True
                    Label1(Z).Top = ProSinMdl01.ScrRate * 400 + ProSinMdl01.ScrRate * 280 * (Z - 21)
                    Label1(Z).Left = Me.Left + ProSinMdl01.ScrRate2 * 4800
                    Label1(Z).Width = ProSinMdl01.ScrRate2 * 800
                    Label1(Z).Height = ProSinMdl01.ScrRate * 280
                    Text1(Z).Visible = True
                    Text1(Z).Top = ProSinMdl01.ScrRate * 400 + ProSinMdl01.ScrRate * 280 * (Z - 21)
                    Text1(Z).Left = Me.Left + ProSinMdl01.ScrRate2 * 5600
                    Text1(Z).Width = ProSinMdl01.ScrRate2 * 3900
                    Text1(Z).Height = ProSinMdl01.ScrRate * 280
                Else
                    Label1(Z).Visible = True
                    Label1(Z).Top = ProSinMdl01.ScrRate * 400 + ProSinMdl01.ScrRate * 280 * (Z - 21)
                    Label1(Z).Left = Me.Left + ProSinMdl01.ScrRate2 * 4800
                    Label1(Z).Width = ProSinMdl01.ScrRate2 * 3000
                    Label1(Z).Height = ProSinMdl01.ScrRate * 280
                    Text1(Z).Visible = True
                    Text1(Z).Top = ProSinMdl01.ScrRate * 400 + ProSinMdl01.ScrRate * 280 * (Z - 21)
                    Text1(Z).Left = Me.Left + ProSinMdl01.ScrRate2 * 7800
                    Text1(Z).Width = ProSinMdl01.ScrRate2 * 300
                    Text1(Z).Height = ProSinMdl01.ScrRate * 280
                End If
            Next
            ' Text1(32) holds RPRC, a price of up to 10 characters. It is therefore widened after
            ' the loop from the 300 the loop gave it.
            Text1(32).Width = ProSinMdl01.ScrRate2 * 800

            Label1(21).Text = "生產品名"
            Label1(22).Text = "中文單位"
            Label1(23).Text = "單位材積"
            Label1(24).Text = "一箱數量"
            Label1(25).Text = "一箱材積"
            Label1(26).Text = "一箱敬重"
            Label1(27).Text = "一箱毛重"
            Label1(28).Text = "牌價 NT$"
            Label1(29).Text = "成本 NT$"
            Label1(30).Text = "屬組合品者, 請輸 A, 一階物料輸 B"
            Label1(31).Text = "    已經建好要加入 MRP,  請輸 * "
            Label1(32).Text = "接單或報價低於此價, 提出警告 !!!"

            ' AORB and MRP each take one character, matching their prompts (A or B, and *).
            Text1(30).MaxLength = 1
            Text1(31).MaxLength = 1
            Text1(32).MaxLength = 10

            ' The caret starts in the first box, so editing begins at NBR.
            Text1(0).Focus()
        End If
    End Sub

End Class
