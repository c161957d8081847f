' Fills a fixed set of seventeen text boxes from the current Rs15 row or with blanks, reacts to
' clicks on Dgd1, and moves the selected Dgd7 row into ARMOD fields before locating or creating a
' matching Rs14 row. FieldValueAdd7 rebuilds every box on each call and lets the GG flag choose
' between loading a record and clearing all boxes. Dgd7toRS14 first copies grid cells into ARMOD.
' It may then reopen and clear Rs14, runs the comparison, and seeks Rs14 with the copied values.
' The ARMOD values must be set before the seek that reads them.
Option Strict Off
Option Explicit On
Imports ADODB
Imports JRO
Imports ADOX
Partial Public Class ExpAR
    Inherits System.Windows.Forms.Form

    '   無 CELL 故不可 ADD ROW, 只可用 TEXTBOX 然後 .VISIBLE = FALSE
    Public Sub FieldValueAdd7()
        ' Every call creates new boxes, so the field no longer points to the earlier object. The
        ' font is scaled by FontRate and the height by ScrRate.
        Txt0 = New TextBox
        Txt0.Font = New Font("細明體", 9 * FontRate)
        Txt0.Height = ScrRate * 400
        Txt1 = New TextBox
        Txt1.Font = New Font("細明體", 9 * FontRate)
        Txt1.Height = ScrRate * 400

        Txt2 = New TextBox
        Txt2.Font = New Font("細明體", 9 * FontRate)
        Txt2.Height = ScrRate * 400

        Txt3 = New TextBox
        Txt3.Font = New Font("細明體", 9 * FontRate)
        Txt3.Height = ScrRate * 400

        Txt4 = New TextBox
        Txt4.Font = New Font("細明體", 9 * FontRate)
        Txt4.Height = ScrRate * 400


        Txt5 = New TextBox
        Txt5.Font = New Font("細明體", 9 * FontRate)
        Txt5.Height = ScrRate * 400

        Txt6 = New TextBox
        Txt6.Font = New Font("細明體", 9 * FontRate)
        Txt6.Height = ScrRate * 400

        Txt7 = New TextBox
        Txt7.Font = New Font("細明體", 9 * FontRate)
        Txt7.Height = ScrRate * 400


        Txt8 = New TextBox
        Txt8.Font = New Font("細明體", 9 * FontRate)
        Txt8.Height = ScrRate * 400


        Txt9 = New TextBox
        Txt9.Font = New Font("細明體", 9 * FontRate)
        Txt9.Height = ScrRate * 400


        Txt10 = New TextBox
        Txt10.Font = New Font("細明體", 9 * FontRate)
        Txt10.Height = ScrRate * 400

        Txt11 = New TextBox
        Txt11.Font = New Font("細明體", 9 * FontRate)
        Txt11.Height = ScrRate * 400

        Txt12 = New TextBox
        Txt12.Font = New Font("細明體", 9 * FontRate)
        Txt12.Height = ScrRate * 400

        Txt13 = New TextBox
        Txt13.Font = New Font("細明體", 9 * FontRate)
        Txt13.Height = ScrRate * 400

        Txt14 = New TextBox
        Txt14.Font = New Font("細明體", 9 * FontRate)
        Txt14.Height = ScrRate * 400


        Txt15 = New TextBox
        Txt15.Font = New Font("細明體", 9 * FontRate)
        Txt15.Height = ScrRate * 400


        Txt16 = New TextBox
        Txt16.Font = New Font("細明體", 9 * FontRate)
        Txt16.Height = ScrRate * 400


        ' When GG is "1", values come from the current Rs15 row. When GG is "0", all boxes are
        ' blanked. Any other value leaves the new boxes with their default empty text.
        If GG = "1" Then
            '   NO CELL , NO ADD CELL
            If IsDBNull(Rs15.Fields("ACCT4").Value) = False Then
                Txt1.Text = Rs15.Fields("ACCT4").Value
            Else
                Txt1.Text = ""
            End If
            If IsDBNull(Rs15.Fields("ARDATEPOSINO").Value) = False Then
                '   這是用來判斷年初餘額的參數, 前面[1A] 表 年初餘額, 依傳票號順序 ACCT4
                Txt0.Text = Rs15.Fields("ARDATEPOSINO").Value
            Else
                Txt0.Text = ""
            End If
            Txt10.Text = Rs15.Fields("ARDATE").Value
            ' The label depends on the first two characters of the account: "1201" gives 應收帳款,
            ' "1102" gives 銀行存款, and any other prefix leaves Txt2 empty.
            If Mid(Txt1.Text, 1, 2) = "12" Then
                Txt2.Text = "應收帳款"
            Else
                If Mid(Txt1.Text, 1, 2) = "11" Then
                    Txt2.Text = "銀行存款"
                End If
            End If
            Txt9.Text = Rs15.Fields("ARDATEP").Value
            Txt8.Text = Rs15.Fields("ARDATEA").Value
            Txt3.Text = Rs15.Fields("CODE").Value
            Txt4.Text = Rs15.Fields("SNME").Value
            Txt5.Text = Rs15.Fields("PINUMBER").Value
            Txt6.Text = Rs15.Fields("PKNO").Value
            ' The amount is formatted with two decimals and no thousands separator, so 1234.5
            ' becomes "1234.50". It is then right-aligned.
            Txt7.Text = Format(Rs15.Fields("UNINVAMTAR").Value, "#########0.00")
            Txt7.TextAlign = HorizontalAlignment.Right
            Txt11.Text = Rs15.Fields("UNINVAMTARNO").Value
            Txt12.Text = Rs15.Fields("ITMREC").Value
            Txt13.Text = Rs15.Fields("WATERNO").Value
            Txt14.Text = Rs15.Fields("WATERITMREC").Value
            Txt15.Text = ""
            Txt16.Text = ""
        End If

        If GG = "0" Then

            Txt0.Text = ""
            Txt1.Text = ""
            Txt2.Text = ""
            Txt3.Text = ""
            Txt4.Text = ""
            Txt5.Text = ""
            Txt6.Text = ""
            Txt7.Text = ""
            Txt8.Text = ""
            Txt9.Text = ""
            Txt10.Text = ""
            Txt11.Text = ""
            Txt12.Text = ""
            Txt13.Text = ""
            Txt14.Text = ""
            Txt15.Text = ""
            Txt16.Text = ""
        End If

    End Sub
    ''' <summary>
    ''' Nothing happens without a current row. The modes ODQTRCD, PKAM and PKMEA behave the same
    ''' way: a blank Text1(3) clears Text1(0), and otherwise column 0 of the clicked row goes into
    ''' Text1(0) and Paneltext3 is shown. Any other mode does nothing.
    ''' </summary>
    Private Sub Dgd1_MouseClick(sender As Object, e As MouseEventArgs) Handles Dgd1.MouseClick
        If IsNothing(Dgd1.CurrentRow) Then Exit Sub
        If TxtR1Show = "ODQTRCD" Then
            If Trim(Text1(3).Text) = "" Then
                Text1(0).Text = ""
            Else
                Text1(0).Text = Dgd1.Item(0, Dgd1.CurrentRow.Index).Value
                Paneltext3.Visible = True
            End If
            Exit Sub
        End If
        If TxtR1Show = "PKAM" Then
            If Trim(Text1(3).Text) = "" Then
                Text1(0).Text = ""
            Else
                Text1(0).Text = Dgd1.Item(0, Dgd1.CurrentRow.Index).Value
                Paneltext3.Visible = True
            End If
            Exit Sub
        End If
        If TxtR1Show = "PKMEA" Then
            If Trim(Text1(3).Text) = "" Then
                Text1(0).Text = ""
            Else
                Text1(0).Text = Dgd1.Item(0, Dgd1.CurrentRow.Index).Value
                Paneltext3.Visible = True
            End If
            Exit Sub
        End If

    End Sub
    Public Sub Dgd7toRS14()
        ' Values are read by fixed column index from the current Dgd7 row, so CurrentRow must not
        ' be Nothing.
        ARMOD.MAdoOdrAcntAR7ACCT4 = Dgd7.Item(1, Dgd7.CurrentRow.Index).Value           '  應收帳款科目
        ARMOD.MAdoOdrAcntAR7ARDATEPOSINO = Dgd7.Item(0, Dgd7.CurrentRow.Index).Value    '  傳票編號
        ARMOD.MAdoOdrAcntAR7ARDATE = Dgd7.Item(10, Dgd7.CurrentRow.Index).Value         '  登打日
        ARMOD.MAdoOdrAcntAR7ARDATEP = Dgd7.Item(9, Dgd7.CurrentRow.Index).Value         '  憑證日期
        ARMOD.MAdoOdrAcntAR7ARDATEA = Dgd7.Item(8, Dgd7.CurrentRow.Index).Value         '  會計月份
        ARMOD.MAdoOdrAcntAR7CODE = Dgd7.Item(3, Dgd7.CurrentRow.Index).Value            '  沖帳對象代號 
        ARMOD.MAdoOdrAcntAR7SNME = Dgd7.Item(4, Dgd7.CurrentRow.Index).Value            '  沖帳對象名稱 
        ARMOD.MAdoOdrAcntAR7PINUMBER = Dgd7.Item(5, Dgd7.CurrentRow.Index).Value        '  報關單號 
        ARMOD.MAdoOdrAcntAR7PKNO = Dgd7.Item(6, Dgd7.CurrentRow.Index).Value            '  沖入帳款編號 
        ' The cell is converted to text and then to Double before being negated, so a grid value
        ' of -500 is stored as 500.
        ARMOD.MAdoOdrAcntAR7UNINVAMT = -CDbl(CStr(Dgd7.Item(7, Dgd7.CurrentRow.Index).Value)) '  ' DBGD PKAR 傳票為整數, PKAR 為負整數, 因存 RS14 其 UNINVAMTAR 而以正數存
        ARMOD.MAdoOdrAcntAR7UNINVAMTARNO = Dgd7.Item(11, Dgd7.CurrentRow.Index).Value   '     沖帳編號    
        ' Mid takes characters 9 to 12 of the settlement number, so "ABCDEFGH1234" gives "1234". A
        ' shorter string gives fewer characters or an empty result.
        ARMOD.MAdoOdrAcntAR7UNINVAMTARFOUR = Mid(ARMOD.MAdoOdrAcntAR7UNINVAMTARNO, 9, 4)
        ARMOD.MAdoOdrAcntAR7ITMREC = CStr(Dgd7.Item(12, Dgd7.CurrentRow.Index).Value)   '  沖帳項次    
        ' The waybill fields are always reset to blank or zero, so values from an earlier row do
        ' not carry over.
        ARMOD.MAdoOdrAcntAR7WATERNO = ""    '     提單號  
        ARMOD.MAdoOdrAcntAR7WATERNO8 = ""    '     提單號 8
        '   提單 3
        ARMOD.MAdoOdrAcntAR7WATERFOUR = ""    '     提單號  
        ARMOD.MAdoOdrAcntAR7WATERITMREC = 0   '     提單項次
        'keying時 PKAM=_TEXTBOX1了Position Cursor同時他液刪除與重新打入   
        '下面一列為不刪除
        If RsOp14 = "Y" Then
        Else
            ' Rs14 is opened and cleared only when RsOp14 is not "Y". When it is "Y", the existing
            ' Rs14 is used as it stands.
            Call OpenRS14()
            Call RS14delete()
        End If
        ' The date from Text1(1) is placed in ARMOD before the comparison runs.
        ARMOD.MAdoOdrAcntAR8ARDATE = Text1(1).Text
        Call RS13RS14RS17Compare()

        ' Requery refreshes Rs14 before the seek. The index must be set before Seek, and the key
        ' values are passed in the order account, code, voucher number.
        Rs14.Requery()
        Rs14.Index = "ACCT4"
        Rs14.Seek(New Object() {ARMOD.MAdoOdrAcntAR7ACCT4, ARMOD.MAdoOdrAcntAR7CODE, ARMOD.MAdoOdrAcntAR7ARDATEPOSINO}, SeekEnum.adSeekFirstEQ)
        ' When no row matches, a new row is added with every adVarWChar field set to "" and every
        ' other field set to 0. It is updated before Rs14Save. In both branches Rs14Save runs and
        ' then CMDAR11VisibleTrue.
        If Rs14.EOF Then
            Rs14.AddNew()
            For J As Integer = 0 To Rs14.Fields.Count - 1
                If Rs14.Fields(J).Type = ADODB.DataTypeEnum.adVarWChar Then
                    Rs14.Fields(J).Value = ""
                Else
                    Rs14.Fields(J).Value = 0
                End If
            Next
            Rs14.Update()
            Rs14Save()
            Call CMDAR11VisibleTrue()
        Else
            Rs14Save()
            Call CMDAR11VisibleTrue()
        End If

    End Sub
End Class
