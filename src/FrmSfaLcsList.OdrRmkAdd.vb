' Sets up a 30-line remark editor made of Text1 boxes 30 to 59 and their Label1 captions. It
' serves either a new entry or an edit of the record Rs1 already points at. When NewItem is "Y",
' the boxes are pre-filled from the record whose CODE key is "GENERAL", or cleared if there is no
' such record; otherwise they are filled from Rs1's current record. Both paths then lay out the
' same grid using the scale factors ScrRate and ScrRate2, limit each line to 75 characters and put
' the cursor on the first line. The prompt names the PAGEDOWN key, and nothing is written back to
' Rs1 here.
Partial Public Class FrmSfaLcsList
    Inherits System.Windows.Forms.Form


    Sub OdrRmkAdd()
        ' ControlHide runs before any layout, so the visibility and placement settings below for
        ' controls 30 to 59 override whatever it leaves behind.
        Call ControlHide()
        ' All 30 boxes get the font family named here, sized 8 * ScrRate, so at ScrRate 1 it is 8
        ' points. This is done before either branch, so both modes share it.
        For I As Integer = 30 To 59
            Text1(I).Font = New Font("標楷體", 8 * ScrRate)
        Next

        ' Only the exact string "Y" selects the new-entry path; any other value, including empty,
        ' falls to the edit path.
        If NewItem = "Y" Then
            ' Requery refreshes the recordset before the lookup. Index must be set before Seek,
            ' because Seek searches that index; adSeekFirstEQ stops on the first record whose CODE
            ' key equals "GENERAL".
            Rs1.Requery()
            Rs1.Index = "CODE"
            Rs1.Seek("GENERAL", ADODB.SeekEnum.adSeekFirstEQ)
            ' After Seek, EOF means no matching record, so the else part blanks the lines instead
            ' of reading fields.
            If Not Rs1.EOF Then
                ' Fields RMK01 to RMK30 map in order to boxes 30 to 59, so box index = field
                ' number + 29; for example, RMK15 lands in Text1(44).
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
            Else
                ' With no "GENERAL" record, all 30 lines start empty.
                For I As Integer = 30 To 59
                    Text1(I).Text = ""
                Next
            End If
            ' The prompt sits at the top and is 300 * ScrRate tall, which is exactly where the
            ' first row begins. Its Left of 1000 is not scaled, unlike its width.
            LblExp(0).Visible = True
            LblExp(0).Top = 0
            LblExp(0).Left = 1000
            LblExp(0).Width = 9600 * ScrRate2
            LblExp(0).Height = 300 * ScrRate
            LblExp(0).Text = "該工廠如有特別附註條款, 請於此輸. 輸完後按 PAGEDOWN 鍵存檔 !! "

            ' For row k = I - 30, Top = 300 * ScrRate + 225 * ScrRate * k. For I = 59 that gives
            ' 6825 * ScrRate, and the grid ends at 7050 * ScrRate. Each label is 800 wide at x = 0
            ' and its box starts at the label's right edge with a width of 8800, so a row spans
            ' 9600 * ScrRate2, the same as the prompt width.
            For I As Integer = 30 To 59
                Label1(I).Visible = True
                Label1(I).Top = 300 * ScrRate + 225 * ScrRate * (I - 30)
                Label1(I).Left = 0 * ScrRate2
                Label1(I).Width = 800 * ScrRate2
                Label1(I).Height = 225 * ScrRate
                Text1(I).Visible = True
                Text1(I).Top = 300 * ScrRate + 225 * ScrRate * (I - 30)
                Text1(I).Left = Label1(I).Left + Label1(I).Width
                Text1(I).Width = 8800 * ScrRate2
                Text1(I).Height = 225 * ScrRate
            Next
            Label1(30).Text = "附註 1行"
            Label1(31).Text = "附註 2行"
            Label1(32).Text = "附註 3行"
            Label1(33).Text = "附註 4行"
            Label1(34).Text = "附註 5行"
            Label1(35).Text = "附註 6行"
            Label1(36).Text = "附註 7行"
            Label1(37).Text = "附註 8行"
            Label1(38).Text = "附註 9行"
            Label1(39).Text = "附註10行"
            Label1(40).Text = "附註11行"
            Label1(41).Text = "附註12行"
            Label1(42).Text = "附註13行"
            Label1(43).Text = "附註14行"
            Label1(44).Text = "附註15行"
            Label1(45).Text = "附註16行"
            Label1(46).Text = "附註17行"
            Label1(47).Text = "附註18行"
            Label1(48).Text = "附註19行"
            Label1(49).Text = "附註20行"
            Label1(50).Text = "附註21行"
            Label1(51).Text = "附註22行"
            Label1(52).Text = "附註23行"
            Label1(53).Text = "附註24行"
            Label1(54).Text = "附註25行"
            Label1(55).Text = "附註26行"
            Label1(56).Text = "附註27行"
            Label1(57).Text = "附註28行"
            Label1(58).Text = "附註29行"
            Label1(59).Text = "附註30行"

            ' A cap of 75 characters per line over 30 lines allows at most 2250 characters of
            ' remarks per record.
            Text1(30).MaxLength = 75
            Text1(31).MaxLength = 75
            Text1(32).MaxLength = 75
            Text1(33).MaxLength = 75
            Text1(34).MaxLength = 75
            Text1(35).MaxLength = 75
            Text1(36).MaxLength = 75
            Text1(37).MaxLength = 75
            Text1(38).MaxLength = 75
            Text1(39).MaxLength = 75
            Text1(40).MaxLength = 75
            Text1(41).MaxLength = 75
            Text1(42).MaxLength = 75
            Text1(43).MaxLength = 75
            Text1(44).MaxLength = 75
            Text1(45).MaxLength = 75
            Text1(46).MaxLength = 75
            Text1(47).MaxLength = 75
            Text1(48).MaxLength = 75
            Text1(49).MaxLength = 75
            Text1(50).MaxLength = 75
            Text1(51).MaxLength = 75
            Text1(52).MaxLength = 75
            Text1(53).MaxLength = 75
            Text1(54).MaxLength = 75
            Text1(55).MaxLength = 75
            Text1(56).MaxLength = 75
            Text1(57).MaxLength = 75
            Text1(58).MaxLength = 75
            Text1(59).MaxLength = 75
            Text1(30).Focus()
        Else
            LblExp(0).Visible = True
            LblExp(0).Top = 0
            LblExp(0).Left = 1000
            LblExp(0).Width = 9600 * ScrRate2
            LblExp(0).Height = 300 * ScrRate
            ' The prompt is placed as in the new-entry branch; only its wording differs.
            LblExp(0).Text = "該工廠如有特別附註條款, 請於此改. 輸完後按 PAGEDOWN 鍵存檔 !! "
            ' There is no Requery, Seek or EOF check on this path. The fields come from whatever
            ' record Rs1 currently holds, so the caller must leave Rs1 positioned on the record
            ' being edited. The same RMKnn-to-box mapping applies, with box = field number + 29.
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

            ' This loop is identical to the one in the new-entry branch; a change to either must
            ' be copied to the other to keep the two modes looking the same.
            For I As Integer = 30 To 59
                Label1(I).Visible = True
                Label1(I).Top = 300 * ScrRate + 225 * ScrRate * (I - 30)
                Label1(I).Left = 0 * ScrRate2
                Label1(I).Width = 800 * ScrRate2
                Label1(I).Height = 225 * ScrRate
                Text1(I).Visible = True
                Text1(I).Top = 300 * ScrRate + 225 * ScrRate * (I - 30)
                Text1(I).Left = Label1(I).Left + Label1(I).Width
                Text1(I).Width = 8800 * ScrRate2
                Text1(I).Height = 225 * ScrRate
            Next I
            ' The captions repeat those of the new-entry branch, numbered 1 to 30 from Label1(30)
            ' down.
            Label1(30).Text = "附註 1行"
            Label1(31).Text = "附註 2行"
            Label1(32).Text = "附註 3行"
            Label1(33).Text = "附註 4行"
            Label1(34).Text = "附註 5行"
            Label1(35).Text = "附註 6行"
            Label1(36).Text = "附註 7行"
            Label1(37).Text = "附註 8行"
            Label1(38).Text = "附註 9行"
            Label1(39).Text = "附註10行"
            Label1(40).Text = "附註11行"
            Label1(41).Text = "附註12行"
            Label1(42).Text = "附註13行"
            Label1(43).Text = "附註14行"
            Label1(44).Text = "附註15行"
            Label1(45).Text = "附註16行"
            Label1(46).Text = "附註17行"
            Label1(47).Text = "附註18行"
            Label1(48).Text = "附註19行"
            Label1(49).Text = "附註20行"
            Label1(50).Text = "附註21行"
            Label1(51).Text = "附註22行"
            Label1(52).Text = "附註23行"
            Label1(53).Text = "附註24行"
            Label1(54).Text = "附註25行"
            Label1(55).Text = "附註26行"
            Label1(56).Text = "附註27行"
            Label1(57).Text = "附註28行"
            Label1(58).Text = "附註29行"
            Label1(59).Text = "附註30行"

            ' The same 75-character limit as for new entries, so edited remarks fit the same
            ' 2250-character total.
            Text1(30).MaxLength = 75
            Text1(31).MaxLength = 75
            Text1(32).MaxLength = 75
            Text1(33).MaxLength = 75
            Text1(34).MaxLength = 75
            Text1(35).MaxLength = 75
            Text1(36).MaxLength = 75
            Text1(37).MaxLength = 75
            Text1(38).MaxLength = 75
            Text1(39).MaxLength = 75
            Text1(40).MaxLength = 75
            Text1(41).MaxLength = 75
            Text1(42).MaxLength = 75
            Text1(43).MaxLength = 75
            Text1(44).MaxLength = 75
            Text1(45).MaxLength = 75
            Text1(46).MaxLength = 75
            Text1(47).MaxLength = 75
            Text1(48).MaxLength = 75
            Text1(49).MaxLength = 75
            Text1(50).MaxLength = 75
            Text1(51).MaxLength = 75
            Text1(52).MaxLength = 75
            Text1(53).MaxLength = 75
            Text1(54).MaxLength = 75
            Text1(55).MaxLength = 75
            Text1(56).MaxLength = 75
            Text1(57).MaxLength = 75
            Text1(58).MaxLength = 75
            Text1(59).MaxLength = 75
            Text1(30).Focus()
        End If

    End Sub
End Class
