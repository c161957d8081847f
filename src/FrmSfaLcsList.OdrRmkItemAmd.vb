' Sets up an editing view for thirty note lines of the current Rs1 record. It hides other controls
' and fills Text1(30) to Text1(59) from the record's RMK01 to RMK30 fields. When the first two
' fields are blank, the user is asked whether to copy the matching Text4 boxes instead or to start
' empty. The boxes and their labels are then stacked in rows scaled by ScrRate and ScrRate2, and
' focus goes to the first row. Rs1 must already sit on an updatable record, because null fields
' are overwritten and saved before display.
Partial Public Class FrmSfaLcsList
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Needs Text1, Label1 and Text4 to have elements 30 through 59, since every loop and
    ''' assignment below addresses those indices directly.
    ''' </summary>
    Public Sub OdrRmkItemAmd()
        ControlHide()
        ControlHide2()

        ' The point size scales with ScrRate, so a ScrRate of 1.25 gives a 10-point font.
        For i = 30 To 59
            Text1(i).Font = New Font("標楷體", ScrRate * 8)
        Next i

        ' Only RMK01 and RMK02 are tested, and Convert.ToString turns a DBNull into an empty
        ' string, so null counts as blank. If either field has text, all thirty fields are loaded
        ' even when the rest are empty.
        If Trim(Convert.ToString(Rs1.Fields("RMK01").Value)) = "" And Trim(Convert.ToString(Rs1.Fields("RMK02").Value)) = "" Then
            MSGREPLY = MsgBox("此工廠 " & TxtNbr(0).Text & " 的附註條款是空白的. 是否要調一般條款 !!!", vbYesNo)
            If MSGREPLY = vbYes Then
                ' Each box takes the Text4 box with the same index, so Text4(30..59) must already
                ' hold the text to copy.
                Text1(30).Text = Text4(30).Text
                Text1(31).Text = Text4(31).Text
                Text1(32).Text = Text4(32).Text
                Text1(33).Text = Text4(33).Text
                Text1(34).Text = Text4(34).Text
                Text1(35).Text = Text4(35).Text
                Text1(36).Text = Text4(36).Text
                Text1(37).Text = Text4(37).Text
                Text1(38).Text = Text4(38).Text
                Text1(39).Text = Text4(39).Text
                Text1(40).Text = Text4(40).Text
                Text1(41).Text = Text4(41).Text
                Text1(42).Text = Text4(42).Text
                Text1(43).Text = Text4(43).Text
                Text1(44).Text = Text4(44).Text
                Text1(45).Text = Text4(45).Text
                Text1(46).Text = Text4(46).Text
                Text1(47).Text = Text4(47).Text
                Text1(48).Text = Text4(48).Text
                Text1(49).Text = Text4(49).Text
                Text1(50).Text = Text4(50).Text
                Text1(51).Text = Text4(51).Text
                Text1(52).Text = Text4(52).Text
                Text1(53).Text = Text4(53).Text
                Text1(54).Text = Text4(54).Text
                Text1(55).Text = Text4(55).Text
                Text1(56).Text = Text4(56).Text
                Text1(57).Text = Text4(57).Text
                Text1(58).Text = Text4(58).Text
                Text1(59).Text = Text4(59).Text
            Else
                ' Answering no clears every row, so text left in these boxes from earlier use does
                ' not show up as this record's notes.
                Text1(30).Text = "" : Text1(31).Text = "" : Text1(32).Text = "" : Text1(33).Text = ""
                Text1(34).Text = "" : Text1(35).Text = "" : Text1(36).Text = "" : Text1(37).Text = ""
                Text1(38).Text = "" : Text1(39).Text = "" : Text1(40).Text = "" : Text1(41).Text = ""
                Text1(42).Text = "" : Text1(43).Text = "" : Text1(44).Text = "" : Text1(45).Text = ""
                Text1(46).Text = "" : Text1(47).Text = "" : Text1(48).Text = "" : Text1(49).Text = ""
                Text1(50).Text = "" : Text1(51).Text = "" : Text1(52).Text = "" : Text1(53).Text = ""
                Text1(54).Text = "" : Text1(55).Text = "" : Text1(56).Text = "" : Text1(57).Text = ""
                Text1(58).Text = "" : Text1(59).Text = ""
            End If
        Else
            ' Each null becomes "" for adVarWChar fields and 0 for every other field type, across
            ' all columns of the record, not just the RMK ones.
            For X = 0 To Rs1.Fields.Count - 1
                If IsDBNull(Rs1.Fields(X).Value) Then
                    If Rs1.Fields(X).Type = ADODB.DataTypeEnum.adVarWChar Then
                        Rs1.Fields(X).Value = ""
                    Else '數字初值是0
                        Rs1.Fields(X).Value = 0
                    End If
                End If
            Next X
            ' Writes the replaced nulls back to the data source before any editing happens. The
            ' assignments below then never read a DBNull.
            Rs1.Update()
            ' Field RMKnn goes to Text1(29 + nn), so RMK01 fills Text1(30) and RMK30 fills
            ' Text1(59).
            Text1(30).Text = Rs1.Fields("RMK01").Value
            Text1(31).Text = Rs1.Fields("RMK02").Value
            Text1(32).Text = Rs1.Fields("RMK03").Value
            Text1(33).Text = Rs1.Fields("RMK04").Value
            Text1(34).Text = Rs1.Fields("RMK05").Value
            Text1(35).Text = Rs1.Fields("RMK06").Value
            Text1(36).Text = Rs1.Fields("RMK07").Value
            Text1(37).Text = Rs1.Fields("RMK08").Value
            Text1(38).Text = Rs1.Fields("RMK09").Value
            Text1(39).Text = Rs1.Fields("RMK10").Value
            Text1(40).Text = Rs1.Fields("RMK11").Value
            Text1(41).Text = Rs1.Fields("RMK12").Value
            Text1(42).Text = Rs1.Fields("RMK13").Value
            Text1(43).Text = Rs1.Fields("RMK14").Value
            Text1(44).Text = Rs1.Fields("RMK15").Value
            Text1(45).Text = Rs1.Fields("RMK16").Value
            Text1(46).Text = Rs1.Fields("RMK17").Value
            Text1(47).Text = Rs1.Fields("RMK18").Value
            Text1(48).Text = Rs1.Fields("RMK19").Value
            Text1(49).Text = Rs1.Fields("RMK20").Value
            Text1(50).Text = Rs1.Fields("RMK21").Value
            Text1(51).Text = Rs1.Fields("RMK22").Value
            Text1(52).Text = Rs1.Fields("RMK23").Value
            Text1(53).Text = Rs1.Fields("RMK24").Value
            Text1(54).Text = Rs1.Fields("RMK25").Value
            Text1(55).Text = Rs1.Fields("RMK26").Value
            Text1(56).Text = Rs1.Fields("RMK27").Value
            Text1(57).Text = Rs1.Fields("RMK28").Value
            Text1(58).Text = Rs1.Fields("RMK29").Value
            Text1(59).Text = Rs1.Fields("RMK30").Value
        End If
        ' The instruction banner takes the top 300 scaled units, and the rows below start at that
        ' offset.
        LblExp(0).Visible = True
        LblExp(0).Top = 0
        LblExp(0).Left = 1000
        LblExp(0).Width = ScrRate2 * 9600
        LblExp(0).Height = ScrRate * 300
        LblExp(0).Text = "該工廠如有特別附註條款, 請於此改. 輸完後按 PAGEDOWN 鍵存檔 !! "
        For i = 30 To 59
            Label1(i).Visible = True
            ' Rows are 225 scaled units apart, starting at 300. With ScrRate 1 and i = 32, the
            ' label top is 300 + 450 = 750.
            Label1(i).Top = ScrRate * 300 + ScrRate * 225 * (i - 30)
            Label1(i).Left = ScrRate2 * 0
            Label1(i).Width = ScrRate2 * 800
            Label1(i).Height = ScrRate * 225

            Text1(i).Visible = True
            ' The box for row i starts at base 400 instead of 300, so each box sits 100 × ScrRate
            ' below its own label.
            Text1(i).Top = ScrRate * 400 + ScrRate * 225 * (i - 30)
            ' Each box begins where its label ends. With ScrRate2 1, that is 0 + 800 = 800.
            Text1(i).Left = Label1(i).Left + Label1(i).Width
            Text1(i).Width = ScrRate2 * 8800
            Text1(i).Height = ScrRate * 225
        Next i

        ' Labels number the rows 1 to 30, matching RMK01 to RMK30 in the same order.
        Label1(30).Text = "附註 1行" : Label1(31).Text = "附註 2行" : Label1(32).Text = "附註 3行"
        Label1(33).Text = "附註 4行" : Label1(34).Text = "附註 5行" : Label1(35).Text = "附註 6行"
        Label1(36).Text = "附註 7行" : Label1(37).Text = "附註 8行" : Label1(38).Text = "附註 9行"
        Label1(39).Text = "附註10行" : Label1(40).Text = "附註11行" : Label1(41).Text = "附註12行"
        Label1(42).Text = "附註13行" : Label1(43).Text = "附註14行" : Label1(44).Text = "附註15行"
        Label1(45).Text = "附註16行" : Label1(46).Text = "附註17行" : Label1(47).Text = "附註18行"
        Label1(48).Text = "附註19行" : Label1(49).Text = "附註20行" : Label1(50).Text = "附註21行"
        Label1(51).Text = "附註22行" : Label1(52).Text = "附註23行" : Label1(53).Text = "附註24行"
        Label1(54).Text = "附註25行" : Label1(55).Text = "附註26行" : Label1(56).Text = "附註27行"
        Label1(57).Text = "附註28行" : Label1(58).Text = "附註29行" : Label1(59).Text = "附註30行"
        ' The 75-character limit applies only to what the user types. Text loaded above from the
        ' record or from Text4 keeps its full length.
        Text1(30).MaxLength = 75 : Text1(31).MaxLength = 75 : Text1(32).MaxLength = 75
        Text1(33).MaxLength = 75 : Text1(34).MaxLength = 75 : Text1(35).MaxLength = 75
        Text1(36).MaxLength = 75 : Text1(37).MaxLength = 75 : Text1(38).MaxLength = 75
        Text1(39).MaxLength = 75 : Text1(40).MaxLength = 75 : Text1(41).MaxLength = 75
        Text1(42).MaxLength = 75 : Text1(43).MaxLength = 75 : Text1(44).MaxLength = 75
        Text1(45).MaxLength = 75 : Text1(46).MaxLength = 75 : Text1(47).MaxLength = 75
        Text1(48).MaxLength = 75 : Text1(49).MaxLength = 75 : Text1(50).MaxLength = 75
        Text1(51).MaxLength = 75 : Text1(52).MaxLength = 75 : Text1(53).MaxLength = 75
        Text1(54).MaxLength = 75 : Text1(55).MaxLength = 75 : Text1(56).MaxLength = 75
        Text1(57).MaxLength = 75 : Text1(58).MaxLength = 75 : Text1(59).MaxLength = 75
        ' Focus goes to the first note line, so the user can start typing straight away.
        Text1(30).Focus()
    End Sub
End Class
