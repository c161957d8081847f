' Builds the second screen of this form: a grid of five factory rows, each with a factory code,
' inspection grade, quote and product number, plus a production-department field, a
' material-category field and, in one mode, a review button. When ScreenTurns is "2", MatListAdd2
' first copies the current Rs1 row into Text1(41) to Text1(60) if NewItem is "N", then positions
' every control from the scale factors ScrRate (vertical) and ScrRate2 (horizontal). It relies on
' form-level state set elsewhere: ScreenTurns, NewItem, Para2, the open recordset Rs1, the two
' scale factors and the loop counter Lti. For an existing record, Rs1 must already sit on that
' record before the call.
Partial Public Class FrmMegaMaStm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills and lays out screen 2 in one pass; for any other ScreenTurns value it changes nothing
    ''' on the form.
    ''' </summary>
    Public Sub MatListAdd2()
        If ScreenTurns = "2" Then
            ' Only an existing record ("N") is loaded from Rs1; for a new item the boxes keep
            ' whatever text they already hold, and Rs1 is not read here.
            If NewItem = "N" Then
                ' Factory n (1 to 5) owns four consecutive boxes starting at Text1(37 + 4n): code
                ' FCTYn, grade INSPn, quote COSTn and product number F?NBR, where the letter runs
                ' A to E. For example, factory 3 fills 49 to 52. Quotes go through CStr instead of
                ' Trim.
                Text1(41).Text = Trim(Rs1.Fields("FCTY1").Value)
                Text1(42).Text = Trim(Rs1.Fields("INSP1").Value)
                Text1(43).Text = CStr(Rs1.Fields("COST1").Value)
                Text1(44).Text = Trim(Rs1.Fields("FANBR").Value)
                Text1(45).Text = Trim(Rs1.Fields("FCTY2").Value)
                Text1(46).Text = Trim(Rs1.Fields("INSP2").Value)
                Text1(47).Text = CStr(Rs1.Fields("COST2").Value)
                Text1(48).Text = Trim(Rs1.Fields("FBNBR").Value)
                Text1(49).Text = Trim(Rs1.Fields("FCTY3").Value)
                Text1(50).Text = Trim(Rs1.Fields("INSP3").Value)
                Text1(51).Text = CStr(Rs1.Fields("COST3").Value)
                Text1(52).Text = Trim(Rs1.Fields("FCNBR").Value)
                Text1(53).Text = Trim(Rs1.Fields("FCTY4").Value)
                Text1(54).Text = Trim(Rs1.Fields("INSP4").Value)
                Text1(55).Text = CStr(Rs1.Fields("COST4").Value)
                Text1(56).Text = Trim(Rs1.Fields("FDNBR").Value)
                Text1(57).Text = Trim(Rs1.Fields("FCTY5").Value)
                Text1(58).Text = Trim(Rs1.Fields("INSP5").Value)
                Text1(59).Text = CStr(Rs1.Fields("COST5").Value)
                Text1(60).Text = Trim(Rs1.Fields("FENBR").Value)
            End If
            ' The title and the grade legend sit at 400 and 700 vertical units; the legend reads A
            ' no inspection, B sampling, C full inspection, which are the letters typed into the
            ' one-character grade boxes.
            Label1(130).Visible = True
            Label1(130).Top = ScrRate * 400
            Label1(130).Left = ScrRate2 * 2000
            Label1(130).Width = ScrRate2 * 3500
            Label1(130).Height = ScrRate * 300
            Label1(130).ForeColor = Color.Blue
            Label1(130).Text = "五家工廠報價及檢驗等級"
            Label1(129).Visible = True
            Label1(129).Top = ScrRate * 700
            Label1(129).Left = ScrRate2 * 2000
            Label1(129).Width = ScrRate2 * 4000
            Label1(129).Height = ScrRate * 300
            Label1(129).ForeColor = Color.Blue
            Label1(129).Text = "(A) 免檢  (B) 抽檢  (C) 全檢 "
            Label1(128).Visible = True
            Label1(128).Top = ScrRate * 1000
            ' The header lefts of 1800, 3300, 3800 and 5800 equal the left edges computed for the
            ' four text columns below, so each header sits directly above its column.
            Label1(128).Left = ScrRate2 * 1800 '1.
            Label1(128).Width = ScrRate2 * 1500
            Label1(128).Height = ScrRate * 300
            Label1(128).ForeColor = Color.Blue
            Label1(128).Text = "工廠代碼"
            Label1(127).Visible = True
            Label1(127).Top = ScrRate * 1000
            Label1(127).Left = ScrRate2 * 3300 '2.
            Label1(127).Width = ScrRate2 * 500
            Label1(127).Height = ScrRate * 300
            Label1(127).ForeColor = Color.Blue
            Label1(127).Text = "檢級"
            Label1(126).Visible = True
            Label1(126).Top = ScrRate * 1000
            Label1(126).Left = ScrRate2 * 3800 '2.
            Label1(126).Width = ScrRate2 * 2000
            Label1(126).Height = ScrRate * 300
            Label1(126).ForeColor = Color.Blue
            Label1(126).Text = "報價"
            Label1(125).Visible = True
            Label1(125).Top = ScrRate * 1000
            Label1(125).Left = ScrRate2 * 5800 '3.
            Label1(125).Width = ScrRate2 * 2500
            Label1(125).Height = ScrRate * 300
            Label1(125).Text = "產品編號"
            ' Each pass places one row label and that factory's four text boxes. Row i uses
            ' Label1(41 + i) and Text1(41 + 4i) to Text1(44 + 4i).
            For i As Integer = 0 To 4
                Label1(i + 41).Visible = True
                ' Rows start just under the header row and step 300 apart. The header top is 1000
                ' and its height 300, so row 0 is at 1300 and row 4 at 1300 + 1200 = 2500, all
                ' times ScrRate.
                Label1(i + 41).Top = Label1(128).Top + Label1(128).Height + ScrRate * i * 300
                Label1(i + 41).Left = ScrRate2 * 1150
                Label1(i + 41).Width = ScrRate2 * 500
                Label1(i + 41).Height = ScrRate * 300
                ' The five i blocks are identical apart from their base index (41, 45, 49, 53,
                ' 57). A change to column widths or lengths must be repeated in all five.
                If i = 0 Then
                    Lti = 0
                    ' Lti is a form-level field, not a local, so it is reset to 0 here. The Do
                    ' loop runs with Lti 0, 1, 2 and 3, once per column.
                    Do
                        Text1(Lti + 41).Visible = True
                        Text1(Lti + 41).Top = Label1(i + 41).Top
                        Text1(Lti + 41).Height = ScrRate * 300
                        If Lti = 0 Then
                            Text1(Lti + 41).Width = ScrRate2 * 1500
                            ' Each column's left is the row label's right edge plus a 150 gap plus
                            ' the widths of the columns before it. With label left 1150 and width
                            ' 500, the columns start at 1800, 3300 (+1500), 3800 (+500) and 5800
                            ' (+2000).
                            Text1(Lti + 41).Left = Label1(i + 41).Left + Label1(i + 41).Width + ScrRate2 * 150
                        End If
                        If Lti = 1 Then
                            Text1(Lti + 41).Width = ScrRate2 * 500
                            Text1(Lti + 41).Left = Label1(i + 41).Left + Label1(i + 41).Width + ScrRate2 * 150 + ScrRate2 * 1500
                        End If
                        If Lti = 2 Then
                            Text1(Lti + 41).Width = ScrRate2 * 2000
                            Text1(Lti + 41).Left = Label1(i + 41).Left + Label1(i + 41).Width + ScrRate2 * 150 + ScrRate2 * 1500 + ScrRate2 * 500
                        End If
                        If Lti = 3 Then
                            Text1(Lti + 41).Width = ScrRate2 * 2500
                            Text1(Lti + 41).Left = Label1(i + 41).Left + Label1(i + 41).Width + ScrRate2 * 150 + ScrRate2 * 1500 + ScrRate2 * 500 + ScrRate2 * 2000
                        End If
                        Lti = Lti + 1
                    Loop Until Lti > 3
                    ' The length limits follow the column order: code 8, grade 1, quote 10,
                    ' product number 22. Data longer than these can still be loaded by the fill
                    ' above, because MaxLength only restricts typing.
                    Text1(41).MaxLength = 8
                    Text1(42).MaxLength = 1
                    Text1(43).MaxLength = 10
                    Text1(44).MaxLength = 22
                End If
                ' This is the second factory row, using Text1(45) to Text1(48). It must stay in
                ' step with the FCTY2/INSP2/COST2/FBNBR fill above.
                If i = 1 Then
                    Lti = 0
                    Do
                        Text1(Lti + 45).Visible = True
                        Text1(Lti + 45).Top = Label1(i + 41).Top
                        Text1(Lti + 45).Height = ScrRate * 300
                        If Lti = 0 Then
                            Text1(Lti + 45).Width = ScrRate2 * 1500
                            Text1(Lti + 45).Left = Label1(i + 41).Left + Label1(i + 41).Width + ScrRate2 * 150
                        End If
                        If Lti = 1 Then
                            Text1(Lti + 45).Width = ScrRate2 * 500
                            Text1(Lti + 45).Left = Label1(i + 41).Left + Label1(i + 41).Width + ScrRate2 * 150 + ScrRate2 * 1500
                        End If
                        If Lti = 2 Then
                            Text1(Lti + 45).Width = ScrRate2 * 2000
                            Text1(Lti + 45).Left = Label1(i + 41).Left + Label1(i + 41).Width + ScrRate2 * 150 + ScrRate2 * 1500 + ScrRate2 * 500
                        End If
                        If Lti = 3 Then
                            Text1(Lti + 45).Width = ScrRate2 * 2500
                            Text1(Lti + 45).Left = Label1(i + 41).Left + Label1(i + 41).Width + ScrRate2 * 150 + ScrRate2 * 1500 + ScrRate2 * 500 + ScrRate2 * 2000
                        End If
                        Lti = Lti + 1
                    Loop Until Lti > 3
                    Text1(45).MaxLength = 8
                    Text1(46).MaxLength = 1
                    Text1(47).MaxLength = 10
                    Text1(48).MaxLength = 22
                End If
                ' This is the third factory row, Text1(49) to Text1(52), at the same column lefts
                ' and widths as row 0.
                If i = 2 Then
                    Lti = 0
                    Do
                        Text1(Lti + 49).Visible = True
                        Text1(Lti + 49).Top = Label1(i + 41).Top
                        Text1(Lti + 49).Height = ScrRate * 300
                        If Lti = 0 Then
                            Text1(Lti + 49).Width = ScrRate2 * 1500
                            Text1(Lti + 49).Left = Label1(i + 41).Left + Label1(i + 41).Width + ScrRate2 * 150
                        End If
                        If Lti = 1 Then
                            Text1(Lti + 49).Width = ScrRate2 * 500
                            Text1(Lti + 49).Left = Label1(i + 41).Left + Label1(i + 41).Width + ScrRate2 * 150 + ScrRate2 * 1500
                        End If
                        If Lti = 2 Then
                            Text1(Lti + 49).Width = ScrRate2 * 2000
                            Text1(Lti + 49).Left = Label1(i + 41).Left + Label1(i + 41).Width + ScrRate2 * 150 + ScrRate2 * 1500 + ScrRate2 * 500
                        End If
                        If Lti = 3 Then
                            Text1(Lti + 49).Width = ScrRate2 * 2500
                            Text1(Lti + 49).Left = Label1(i + 41).Left + Label1(i + 41).Width + ScrRate2 * 150 + ScrRate2 * 1500 + ScrRate2 * 500 + ScrRate2 * 2000
                        End If
                        Lti = Lti + 1
                    Loop Until Lti > 3
                    Text1(49).MaxLength = 8
                    Text1(50).MaxLength = 1
                    Text1(51).MaxLength = 10
                    Text1(52).MaxLength = 22
                End If
                ' This is the fourth factory row, Text1(53) to Text1(56), matching the
                ' FCTY4/INSP4/COST4/FDNBR fill.
                If i = 3 Then
                    Lti = 0
                    Do
                        Text1(Lti + 53).Visible = True
                        Text1(Lti + 53).Top = Label1(i + 41).Top
                        Text1(Lti + 53).Height = ScrRate * 300
                        If Lti = 0 Then
                            Text1(Lti + 53).Width = ScrRate2 * 1500
                            Text1(Lti + 53).Left = Label1(i + 41).Left + Label1(i + 41).Width + ScrRate2 * 150
                        End If
                        If Lti = 1 Then
                            Text1(Lti + 53).Width = ScrRate2 * 500
                            Text1(Lti + 53).Left = Label1(i + 41).Left + Label1(i + 41).Width + ScrRate2 * 150 + ScrRate2 * 1500
                        End If
                        If Lti = 2 Then
                            Text1(Lti + 53).Width = ScrRate2 * 2000
                            Text1(Lti + 53).Left = Label1(i + 41).Left + Label1(i + 41).Width + ScrRate2 * 150 + ScrRate2 * 1500 + ScrRate2 * 500
                        End If
                        If Lti = 3 Then
                            Text1(Lti + 53).Width = ScrRate2 * 2500
                            Text1(Lti + 53).Left = Label1(i + 41).Left + Label1(i + 41).Width + ScrRate2 * 150 + ScrRate2 * 1500 + ScrRate2 * 500 + ScrRate2 * 2000
                        End If
                        Lti = Lti + 1
                    Loop Until Lti > 3
                    Text1(53).MaxLength = 8
                    Text1(54).MaxLength = 1
                    Text1(55).MaxLength = 10
                    Text1(56).MaxLength = 22
                End If
                ' The last factory row ends at Text1(60), the highest box filled from Rs1.
                If i = 4 Then
                    Lti = 0
                    Do
                        Text1(Lti + 57).Visible = True
                        Text1(Lti + 57).Top = Label1(i + 41).Top
                        Text1(Lti + 57).Height = ScrRate * 300
                        If Lti = 0 Then
                            Text1(Lti + 57).Width = ScrRate2 * 1500
                            Text1(Lti + 57).Left = Label1(i + 41).Left + Label1(i + 41).Width + ScrRate2 * 150
                        End If
                        If Lti = 1 Then
                            Text1(Lti + 57).Width = ScrRate2 * 500
                            Text1(Lti + 57).Left = Label1(i + 41).Left + Label1(i + 41).Width + ScrRate2 * 150 + ScrRate2 * 1500
                        End If
                        If Lti = 2 Then
                            Text1(Lti + 57).Width = ScrRate2 * 2000
                            Text1(Lti + 57).Left = Label1(i + 41).Left + Label1(i + 41).Width + ScrRate2 * 150 + ScrRate2 * 1500 + ScrRate2 * 500
                        End If
                        If Lti = 3 Then
                            Text1(Lti + 57).Width = ScrRate2 * 2500
                            Text1(Lti + 57).Left = Label1(i + 41).Left + Label1(i + 41).Width + ScrRate2 * 150 + ScrRate2 * 1500 + ScrRate2 * 500 + ScrRate2 * 2000
                        End If
                        Lti = Lti + 1
                    Loop Until Lti > 3
                    Text1(57).MaxLength = 8
                    Text1(58).MaxLength = 1
                    Text1(59).MaxLength = 10
                    Text1(60).MaxLength = 22
                End If
            Next i
            ' The row labels are numbered here instead of inside the loop, so each of the five
            ' labels gets its fixed text "1." to "5.".
            Label1(41).Text = "1."
            Label1(42).Text = "2."
            Label1(43).Text = "3."
            Label1(44).Text = "4."
            Label1(45).Text = "5."
            '其他資料
            Label1(46).Top = ScrRate * 3500
            Label1(46).Left = ScrRate2 * 0
            Label1(46).Height = ScrRate * 300
            Label1(46).Width = ScrRate2 * 3500
            Label1(46).Text = "生產歸 1. 木模部 2. 鋼模部"
            ' The production-department box sits right after its prompt and is only 200 wide,
            ' enough for the single-digit choice 1 (wooden mould) or 2 (steel mould) that the
            ' prompt offers.
            Text1(61).Top = Label1(46).Top
            Text1(61).Left = Label1(46).Left + Label1(46).Width
            Text1(61).Height = Label1(46).Height
            Text1(61).Width = ScrRate2 * 200
            Label1(47).Top = ScrRate * 3500
            Label1(47).Left = ScrRate2 * 4800
            Label1(47).Height = ScrRate * 300
            Label1(47).Width = ScrRate2 * 1800
            Label1(47).Text = "物料分類縮寫"
            ' The material-category box also sits right after its prompt, which occupies 4800 to
            ' 6600, so the box spans 6600 to 8600 horizontally.
            Text1(62).Top = Label1(47).Top
            Text1(62).Left = Label1(47).Left + Label1(47).Width
            Text1(62).Height = Label1(47).Height
            Text1(62).Width = ScrRate2 * 2000
            ' The review button is positioned and labelled only when Para2 is "AM"; in other modes
            ' CmdReturn(1) keeps its earlier state.
            If Para2 = "AM" Then
                CmdReturn(1).Visible = True
                CmdReturn(1).Top = ScrRate * 6200
                CmdReturn(1).Left = ScrRate2 * 0
                CmdReturn(1).Height = ScrRate * 600
                CmdReturn(1).Width = ScrRate2 * 8500
                If NewItem = "N" Then
                    ' A CHKOK value of "*" marks the record as already reviewed OK, so the button
                    ' text offers to reopen it. Any other value offers to mark it reviewed.
                    If Rs1.Fields("CHKOK").Value = "*" Then
                        CmdReturn(1).Text = "該筆資料已審查 OK !!  可點此按紐開放 !! "
                    Else
                        CmdReturn(1).Text = "該筆資料尚未審查 OK 者可點此按紐變審查 OK  !! "
                    End If
                Else
                    ' A new item is never treated as reviewed, and Rs1 is not consulted for it.
                    CmdReturn(1).Text = "該筆資料尚未審查 OK 者可點此按紐變審查 OK  !! "
                End If
            End If
            ' Focus goes to the first factory's code box, the top-left of the grid, once every
            ' control has been placed.
            Text1(41).Focus()
        End If
        If ScreenTurns = "3" Then
        End If
        If ScreenTurns = "3" Then
        End If
    End Sub
End Class
