' Fills the form's text boxes from the current Rs35 record, sends clicks on Dgd1 into Text1(0),
' and moves the selected Dgd7 row into Rs34. FieldValueAdd7 builds seventeen new text boxes and
' either loads them from Rs35 or blanks them, depending on GG. Dgd7toRs34 copies one grid row into
' the shared MAdoOdrAcntAP7 variables. It then makes sure Rs34 has a record under that row's key
' before Rs34Save and CMDAR11VisibleTrue run. Rs35 must already be on the wanted record, and Dgd7
' must have a current row, before these methods are called.
Imports ADODB
Imports JRO
Imports ADOX
Imports System.Data.OleDb
Partial Public Class ExpAP
    Inherits System.Windows.Forms.Form

    ' Sub FieldValueAdd7：開票系統Form3 frmDetail:模組APMOD 程式ADDMOD
#Region "Sub FieldValueAdd7"
    ''' <summary>
    ''' Every call replaces Txt0 to Txt16 with new boxes, so they start empty. If GG is neither "1"
    ''' nor "0", they stay empty.
    ''' </summary>
    Public Sub FieldValueAdd7()
        Txt0 = New System.Windows.Forms.TextBox
        Txt0.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        Txt0.Height = 400 * ScrRate
        Txt1 = New System.Windows.Forms.TextBox
        Txt1.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        Txt1.Height = 400 * ScrRate
        Txt2 = New System.Windows.Forms.TextBox
        Txt2.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        Txt2.Height = 400 * ScrRate
        Txt3 = New System.Windows.Forms.TextBox
        Txt3.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        Txt3.Height = 400 * ScrRate
        Txt4 = New System.Windows.Forms.TextBox
        Txt4.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        Txt4.Height = 400 * ScrRate
        Txt5 = New System.Windows.Forms.TextBox
        Txt5.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        Txt5.Height = 400 * ScrRate
        Txt6 = New System.Windows.Forms.TextBox
        Txt6.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        Txt6.Height = 400 * ScrRate
        Txt7 = New System.Windows.Forms.TextBox
        Txt7.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        Txt7.Height = 400 * ScrRate
        Txt8 = New System.Windows.Forms.TextBox
        Txt8.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        Txt8.Height = 400 * ScrRate
        Txt9 = New System.Windows.Forms.TextBox
        Txt9.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        Txt9.Height = 400 * ScrRate
        Txt10 = New System.Windows.Forms.TextBox
        Txt10.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        Txt10.Height = 400 * ScrRate
        Txt11 = New System.Windows.Forms.TextBox
        Txt11.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        Txt11.Height = 400 * ScrRate
        Txt12 = New System.Windows.Forms.TextBox
        Txt12.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        Txt12.Height = 400 * ScrRate
        Txt13 = New System.Windows.Forms.TextBox
        Txt13.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        Txt13.Height = 400 * ScrRate
        Txt14 = New System.Windows.Forms.TextBox
        Txt14.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        Txt14.Height = 400 * ScrRate
        Txt15 = New System.Windows.Forms.TextBox
        Txt15.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        Txt15.Height = 400 * ScrRate
        Txt16 = New System.Windows.Forms.TextBox
        Txt16.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        Txt16.Height = 400 * ScrRate
        ' Only ACCT4 and ARDATEPOSINO are checked for DBNull and turned into empty text. The other
        ' fields are read straight from the record.
        If GG = "1" Then
            If Not IsDBNull(Rs35.Fields("ACCT4")) Then
                Txt1.Text = Rs35.Fields("ACCT4").Value
            Else
                Txt1.Text = ""
            End If
            If Not IsDBNull(Rs35.Fields("ARDATEPOSINO")) Then
                Txt0.Text = Rs35.Fields("ARDATEPOSINO").Value
            Else
                Txt0.Text = ""
            End If
            Txt10.Text = Rs35.Fields("ARDATE").Value
            ' Txt2 gets a fixed label picked by the first two characters of the ACCT4 text. For
            ' example, "1201" gives prefix "12". Any prefix other than "12", "11" or "22" leaves
            ' Txt2 empty.
            If Mid(Txt1.Text, 1, 2) = "12" Then
                Txt2.Text = "應收帳款"
            Else
                If Mid(Txt1.Text, 1, 2) = "11" Then
                    Txt2.Text = "銀行存款"
                Else
                    If Mid(Txt1.Text, 1, 2) = "22" Then
                        Txt2.Text = "應付帳款"
                    End If
                End If
            End If
            Txt9.Text = Rs35.Fields("ARDATEP").Value
            Txt8.Text = Rs35.Fields("ARDATEA").Value
            Txt3.Text = Rs35.Fields("CODE").Value
            Txt4.Text = Rs35.Fields("SNME").Value
            Txt5.Text = Rs35.Fields("PINUMBER").Value
            Txt6.Text = Rs35.Fields("PKNO").Value
            ' The format has no thousands separator and always keeps one integer digit and two
            ' decimals. So 1234.5 shows as "1234.50" and 0.5 as "0.50".
            Txt7.Text = Format(Rs35.Fields("UNINVAMTAR").Value, "#########0.00")
            Txt7.TextAlign = HorizontalAlignment.Right
            Txt11.Text = Rs35.Fields("UNINVAMTARNO").Value
            Txt12.Text = Rs35.Fields("ITMREC").Value
            Txt13.Text = Rs35.Fields("WATERNO").Value
            Txt14.Text = Rs35.Fields("WATERITMREC").Value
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
#End Region
#Region "Sub Dgd1_MouseClick"
    ''' <summary>
    ''' Clicks do nothing when the grid has no current row. Only the three TxtR1Show values below
    ''' are handled.
    ''' </summary>
    Private Sub Dgd1_MouseClick(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles Dgd1.MouseClick
        If IsNothing(Dgd1.CurrentRow) Then Return
        If TxtR1Show = "ODQTRCD" Then 'Dgd1及所有按鈕
            ' Column 0 of the clicked row is copied only when Text1(3) holds non-blank text, and
            ' only then is Paneltext3 shown. Otherwise Text1(0) is cleared and the panel is left
            ' as it is.
            If Trim(Text1(3).Text) <> "" Then
                Text1(0).Text = Dgd1(0, Dgd1.CurrentRow.Index).Value
                Paneltext3.Visible = True
            Else
                Text1(0).Text = ""
            End If
            Exit Sub
        End If
        If TxtR1Show = "PKAM" Then
            If Trim(Text1(3).Text) <> "" Then
                Text1(0).Text = Dgd1(0, Dgd1.CurrentRow.Index).Value
                Paneltext3.Visible = True
            Else
                Text1(0).Text = ""
            End If
            Exit Sub
        End If
        If TxtR1Show = "PKMEA" Then
            If Trim(Text1(3).Text) <> "" Then
                Text1(0).Text = Dgd1(0, Dgd1.CurrentRow.Index).Value
                Paneltext3.Visible = True
            Else
                Text1(0).Text = ""
            End If
            Exit Sub
        End If
    End Sub
#End Region

    '    '*  SubModuleName:Dgd7toRs34 
    '    '*  Description  :顯示畫面到Rs34
    ' Sub Dgd7toRs34：開票系統Form
#Region "Sub Dgd7toRs34"
    ''' <summary>
    ''' Dgd7 must have a current row; the columns are read by fixed position. For example, column 1
    ''' becomes ACCT4, column 0 becomes ARDATEPOSINO and column 10 becomes ARDATE.
    ''' </summary>
    Sub Dgd7toRs34()
        MAdoOdrAcntAP7ACCT4 = Dgd7(1, Dgd7.CurrentRow.Index).Value
        MAdoOdrAcntAP7ARDATEPOSINO = Dgd7(0, Dgd7.CurrentRow.Index).Value
        MAdoOdrAcntAP7ARDATE = Dgd7(10, Dgd7.CurrentRow.Index).Value
        MAdoOdrAcntAP7ARDATEP = Dgd7(9, Dgd7.CurrentRow.Index).Value
        MAdoOdrAcntAP7ARDATEA = Dgd7(8, Dgd7.CurrentRow.Index).Value
        MAdoOdrAcntAP7CODE = Dgd7(3, Dgd7.CurrentRow.Index).Value
        MAdoOdrAcntAP7SNME = Dgd7(4, Dgd7.CurrentRow.Index).Value
        MAdoOdrAcntAP7PINUMBER = Dgd7(5, Dgd7.CurrentRow.Index).Value
        MAdoOdrAcntAP7PKNO = Dgd7(6, Dgd7.CurrentRow.Index).Value
        ' The amount is turned into text and then into a Double, and its sign is flipped. A cell
        ' showing "150.5" is stored as -150.5.
        MAdoOdrAcntAP7UNINVAMT = -CDbl(CStr(Dgd7(7, Dgd7.CurrentRow.Index).Value))
        MAdoOdrAcntAP7UNINVAMTARNO = Dgd7(11, Dgd7.CurrentRow.Index).Value
        ' This keeps characters 9 to 12 of the number. It is empty if the number has fewer than 9
        ' characters.
        MAdoOdrAcntAP7UNINVAMTARFOUR = Mid(MAdoOdrAcntAP7UNINVAMTARNO, 9, 4) '111214加
        MAdoOdrAcntAP7ITMREC = CDbl(CStr(Dgd7(12, Dgd7.CurrentRow.Index).Value))
        ' The WATER values are reset on every call, so nothing is left over from an earlier row.
        MAdoOdrAcntAP7WATERNO = ""
        MAdoOdrAcntAP7WATERNO8 = ""
        MAdoOdrAcntAP7WATERFOUR = ""
        MAdoOdrAcntAP7WATERITMREC = 0
        ' When RsOp34 is "Y", Rs34 is used as it is. Otherwise OpenRs34 and then Rs34delete are
        ' called first.
        If RsOp34 = "Y" Then
        Else
            OpenRs34()
            Rs34delete()
        End If
        ' This is set from Text1(1) before Rs33Rs34Rs37Compare is called.
        MAdoOdrAcntAP8ARDATE = Text1(1).Text
        Rs33Rs34Rs37Compare() 'APMOD20181110
        ' Requery is run before the index and the seek, so the lookup sees the current table
        ' contents.
        Rs34.Requery()
        Rs34.Index = "ACCT4"
        ' The seek matches on three keys in this order: ACCT4, CODE and ARDATEPOSINO. EOF
        ' afterwards means no record has that key.
        Rs34.Seek(New Object() {MAdoOdrAcntAP7ACCT4, MAdoOdrAcntAP7CODE, MAdoOdrAcntAP7ARDATEPOSINO}, ADODB.SeekEnum.adSeekFirstEQ) '搜尋等於的第一個資料
        If Rs34.EOF Then
            ' A missing key gets a placeholder record first. Fields of type adVarWChar are set to
            ' "" and every other field is set to 0. It is committed with Update, so that Rs34Save
            ' runs on a record that exists.
            Rs34.AddNew()
            For I As Integer = 0 To Rs34.Fields.Count - 1
                If Rs34.Fields(I).Type = ADODB.DataTypeEnum.adVarWChar Then '欄位是字串,就給空白
                    Rs34.Fields(I).Value = ""
                Else
                    Rs34.Fields(I).Value = 0
                End If
            Next
            Rs34.Update()
            Rs34Save()
            CMDAR11VisibleTrue()
        Else
            ' When the key already exists, Rs34Save works on the found record instead, and the
            ' buttons are made visible the same way.
            Rs34Save()
            CMDAR11VisibleTrue()
        End If
    End Sub
#End Region
End Class
