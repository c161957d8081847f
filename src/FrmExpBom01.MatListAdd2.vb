' Fills and lays out the form's second screen of material data from ADO recordsets. MatListAdd2
' acts only when ScreenTurns is "2". For an existing item it copies five factories' code,
' inspection grade, quote and product number from the current Rs4 row into Text1(41) to Text1(60).
' It then sizes and places the headings, row labels and those boxes using the ScrRate (vertical)
' and ScrRate2 (horizontal) scale factors, and shows a review-status button when Para2 is "AM".
' List1_Click looks up Rs6 by PiRec through the ITMREC index and copies the MATDES description
' into Text1(8). Both rely on form-level recordsets and flags set elsewhere, so Rs4 must already
' sit on the wanted row before MatListAdd2 runs.
Imports ADODB

Partial Public Class FrmExpBom01
    Inherits System.Windows.Forms.Form

    'ItemRec
    Private Sub List1_Click()
        ' Rs6 is requeried before the lookup so the seek sees the recordset's current contents.
        ' Index is assigned next because ADO's Seek searches on the recordset's current index, and
        ' it works only with a provider and cursor that support indexes.
        Rs6.Requery()
        Rs6.Index = "ITMREC"
        ' adSeekFirstEQ moves to the first row whose ITMREC key equals PiRec. When no key matches,
        ' Rs6 ends at EOF and Text1(8) is left unchanged.
        Rs6.Seek(PiRec, SeekEnum.adSeekFirstEQ)
        If Rs6.EOF = False Then
            ' Refresh repaints the box at once, and Focus moves the cursor there so the
            ' description can be edited straight away.
            Text1(8).Text = Rs6.Fields("MATDES").Value
            Text1(8).Refresh()
            Text1(8).Focus()
        End If
    End Sub

    ''' <summary>
    ''' Builds the five-factory quotation and inspection layout. The current Rs4 row supplies
    ''' existing values, and ScreenTurns, NewItem, Para2, ScrRate and ScrRate2 decide what is
    ''' filled, where it goes and whether the review button is shown.
    ''' </summary>
    Public Sub MatListAdd2()
        If ScreenTurns = "2" Then
            ' Only an existing item (NewItem "N") loads values, so any other value leaves whatever
            ' text the boxes already hold. Factory n (1 to 5) fills four consecutive boxes
            ' starting at Text1(37 + 4n): code FCTYn, grade INSPn, quote COSTn and a product
            ' number field. For example, factory 3 fills Text1(49) to Text1(52). Codes, grades and
            ' numbers are trimmed, while the COSTn values are assigned without Trim.
            If NewItem = "N" Then
                Text1(41).Text = Trim(Rs4.Fields("FCTY1").Value)
                Text1(42).Text = Trim(Rs4.Fields("INSP1").Value)
                Text1(43).Text = Rs4.Fields("COST1").Value
                Text1(44).Text = Trim(Rs4.Fields("FANBR").Value)
                Text1(45).Text = Trim(Rs4.Fields("FCTY2").Value)
                Text1(46).Text = Trim(Rs4.Fields("INSP2").Value)
                Text1(47).Text = Rs4.Fields("COST2").Value
                Text1(48).Text = Trim(Rs4.Fields("FBNBR").Value)
                Text1(49).Text = Trim(Rs4.Fields("FCTY3").Value)
                Text1(50).Text = Trim(Rs4.Fields("INSP3").Value)
                Text1(51).Text = Rs4.Fields("COST3").Value
                Text1(52).Text = Trim(Rs4.Fields("FCNBR").Value)
                Text1(53).Text = Trim(Rs4.Fields("FCTY4").Value)
                Text1(54).Text = Trim(Rs4.Fields("INSP4").Value)
                Text1(55).Text = Rs4.Fields("COST4").Value
                Text1(56).Text = Trim(Rs4.Fields("FDNBR").Value)
                Text1(57).Text = Trim(Rs4.Fields("FCTY5").Value)
                Text1(58).Text = Trim(Rs4.Fields("INSP5").Value)
                Text1(59).Text = Rs4.Fields("COST5").Value
                Text1(60).Text = Trim(Rs4.Fields("FENBR").Value)
            End If
            ' Each heading uses a fixed base position, with Top and Height scaled by ScrRate and
            ' Left and Width by ScrRate2. This title reads "quotations and inspection grades of
            ' five factories".
            Label1(130).Visible = True
            Label1(130).Top = ScrRate * 400
            Label1(130).Left = ScrRate2 * 2000
            Label1(130).Width = ScrRate2 * 3500
            Label1(130).Height = ScrRate * 300
            Label1(130).ForeColor = Color.Blue
            Label1(130).Text = ("五家工廠報價及檢驗等級")

            ' Legend for the grade column: (A) exempt, (B) sample inspection, (C) full inspection.
            ' It matches the one-character limit set on the grade boxes below.
            Label1(129).Visible = True
            Label1(129).Top = ScrRate * 700
            Label1(129).Left = ScrRate2 * 2000
            Label1(129).Width = ScrRate2 * 4000
            Label1(129).Height = ScrRate * 300
            Label1(129).ForeColor = Color.Blue
            Label1(129).Text = ("(A) 免檢  (B) 抽檢  (C) 全檢 ")

            ' The four column headings share Top 1000. Their Left values of 1800, 3300, 3800 and
            ' 5800 equal the Left computed for each row's four boxes, and their widths match the
            ' box widths, so headings and columns line up. Changing one side means changing the
            ' other as well.
            Label1(128).Visible = True
            Label1(128).Top = ScrRate * 1000
            Label1(128).Left = ScrRate2 * 1800
            Label1(128).Width = ScrRate2 * 1500
            Label1(128).Height = ScrRate * 300
            Label1(128).ForeColor = Color.Blue
            Label1(128).Text = ("工廠代碼")

            Label1(127).Visible = True
            Label1(127).Top = ScrRate * 1000
            Label1(127).Left = ScrRate2 * 3300
            Label1(127).Width = ScrRate2 * 500
            Label1(127).Height = ScrRate * 300
            Label1(127).ForeColor = Color.Blue
            Label1(127).Text = ("檢級")

            Label1(126).Visible = True
            Label1(126).Top = ScrRate * 1000
            Label1(126).Left = ScrRate2 * 3800
            Label1(126).Width = ScrRate2 * 2000
            Label1(126).Height = ScrRate * 300
            Label1(126).ForeColor = Color.Blue
            Label1(126).Text = ("報價")

            Label1(125).Visible = True
            Label1(125).Top = ScrRate * 1000
            Label1(125).Left = ScrRate2 * 5800
            Label1(125).Width = ScrRate2 * 2500
            Label1(125).Height = ScrRate * 300
            Label1(125).ForeColor = Color.Blue
            Label1(125).Text = ("產品編號")

            ' Each row i places its row label Label1(41 + i) one 300-unit step lower than the
            ' last. With ScrRate = 1 the headings end at 1000 + 300 = 1300, so row 0 starts at
            ' 1300 and row 4 at 2500.
            For i As Integer = 0 To 4
                Label1(i + 41).Visible = True
                Label1(i + 41).Top = Label1(128).Top + Label1(128).Height + ScrRate * i * 300
                Label1(i + 41).Left = ScrRate2 * 1150
                Label1(i + 41).Width = ScrRate2 * 500
                Label1(i + 41).Height = ScrRate * 300
                ' The five If branches differ only in their first box index, 41 + 4 * i, so any
                ' layout change must be repeated in all five.
                If i = 0 Then
                    For Lti = 0 To 3
                        Text1(Lti + 41).Visible = True
                        Text1(Lti + 41).Top = Label1(i + 41).Top
                        Text1(Lti + 41).Height = ScrRate * 300
                        ' Each box's Left is the row label's right edge plus a 150 gap plus the
                        ' widths of the boxes before it. With ScrRate2 = 1 that gives 1150 + 500 +
                        ' 150 = 1800 for the factory code, then 3300 for the grade, 3800 for the
                        ' quote and 5800 for the product number.
                        If Lti = 0 Then
                            Text1(Lti + 41).Width = ScrRate2 * 1500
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
                    Next Lti
                    ' Length limits per column are 8 characters for the factory code, 1 for the
                    ' inspection grade, 10 for the quote and 22 for the product number. The same
                    ' limits repeat for every row.
                    Text1(41).MaxLength = 8
                    Text1(42).MaxLength = 1
                    Text1(43).MaxLength = 10
                    Text1(44).MaxLength = 22
                End If
                If i = 1 Then
                    For Lti = 0 To 3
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
                    Next Lti
                    Text1(45).MaxLength = 8
                    Text1(46).MaxLength = 1
                    Text1(47).MaxLength = 10
                    Text1(48).MaxLength = 22
                End If
                If i = 2 Then
                    For Lti = 0 To 3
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
                    Next Lti
                    Text1(49).MaxLength = 8
                    Text1(50).MaxLength = 1
                    Text1(51).MaxLength = 10
                    Text1(52).MaxLength = 22
                End If
                If i = 3 Then
                    For Lti = 0 To 3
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
                    Next Lti
                    Text1(53).MaxLength = 8
                    Text1(54).MaxLength = 1
                    Text1(55).MaxLength = 10
                    Text1(56).MaxLength = 22
                End If
                If i = 4 Then
                    For Lti = 0 To 3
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
                    Next Lti
                    Text1(57).MaxLength = 8
                    Text1(58).MaxLength = 1
                    Text1(59).MaxLength = 10
                    Text1(60).MaxLength = 22
                End If
            Next i
            ' The row labels number the factories 1 to 5, matching FCTY1 to FCTY5 loaded above.
            Label1(41).Text = ("1.")
            Label1(42).Text = ("2.")
            Label1(43).Text = ("3.")
            Label1(44).Text = ("4.")
            Label1(45).Text = ("5.")

            ' Production department entry, reading "production belongs to 1. wood mold dept 2.
            ' steel mold dept", with the narrow box Text1(61) placed right after the label.
            ' Neither this label nor its box is made visible here, so they keep whatever
            ' visibility they already have.
            Label1(46).Top = ScrRate * 3500
            Label1(46).Left = ScrRate2 * 0
            Label1(46).Height = ScrRate * 300
            Label1(46).Width = ScrRate2 * 3500
            Label1(46).Text = ("生產歸 1. 木模部 2. 鋼模部")
            Text1(61).Top = Label1(46).Top
            Text1(61).Left = Label1(46).Left + Label1(46).Width
            Text1(61).Height = Label1(46).Height
            Text1(61).Width = ScrRate2 * 200

            ' Material category abbreviation field on the same line as the production department
            ' entry. The label starts at Left 4800, with box Text1(62) directly to its right.
            Label1(47).Top = ScrRate * 3500
            Label1(47).Left = ScrRate2 * 4800
            Label1(47).Height = ScrRate * 300
            Label1(47).Width = ScrRate2 * 1800
            Label1(47).Text = ("物料分類縮寫")
            Text1(62).Top = Label1(47).Top
            Text1(62).Left = Label1(47).Left + Label1(47).Width
            Text1(62).Height = Label1(47).Height
            Text1(62).Width = ScrRate2 * 2000

            ' The review button appears only when Para2 is "AM". Its caption reflects CHKOK of the
            ' current Rs4 row: "*" means already reviewed OK, and the caption offers to reopen the
            ' record. Any other value gets a caption offering to mark it reviewed OK.
            If Para2 = "AM" Then
                CmdReturn(1).Visible = True
                CmdReturn(1).Top = ScrRate * 6400
                CmdReturn(1).Left = ScrRate2 * 0
                CmdReturn(1).Height = ScrRate * 400
                CmdReturn(1).Width = ScrRate2 * 8500
                If NewItem = "N" Then
                    If Rs4.Fields("CHKOK").Value = "*" Then
                        CmdReturn(1).Text = ("該筆資料已審查 OK !!  可點此按紐開放 !!")
                    Else
                        CmdReturn(1).Text = ("該筆資料尚未審查 OK 者可點此按紐變審查 OK  !!")
                    End If
                Else
                    ' A new item has no stored row to check, so it always gets the
                    ' not-yet-reviewed caption.
                    CmdReturn(1).Text = ("該筆資料尚未審查 OK 者可點此按紐變審查 OK  !!")
                End If
            End If
            ' Focus ends on the first factory's code box so data entry starts at row 1.
            Text1(41).Focus()
        End If
        If ScreenTurns = "3" Then
        End If

        If ScreenTurns = "3" Then
        End If
    End Sub


End Class
