' Moves one receivable record between form-level variables, a set of text boxes and the ADODB
' recordset Rs34. FieldValueAdd8 creates seventeen text boxes and, depending on GG, fills them
' from Rs34's current row or clears them. Rs34Save and Rs37toRs34 each write one set of module
' variables (the AP7/AP8 set or the AP17 set) into Rs34's current row and call Update, so a
' current row must exist before either runs. AR13MouseCLICK checks the date and account inputs,
' opens Rs33 and Rs36 when their flags are not "Y", builds the key and a negated total from Rs34
' in AP8 variables, then calls Text1_1ToRs34 and Rs34toDgd8.
Imports ADODB
Imports System.IO ' 檔案管理(所在命名空間)
Imports VB = Microsoft.VisualBasic

Partial Public Class ExpAP
    Inherits System.Windows.Forms.Form

#Region "資料設定"
#Region "資料設定與查詢"
#Region "欄位設定"
#Region "應收增加"
    ''' <summary>
    ''' Each box gets the same font scaled by FontRate and a height scaled by ScrRate; when GG is
    ''' neither "1" nor "0" the boxes are left new and empty.
    ''' </summary>
    Sub FieldValueAdd8()
        Txt0 = New TextBox
        Txt0.Font = New Font("細明體", 9 * FontRate)
        Txt0.Height = 400 * ScrRate
        Txt1 = New TextBox
        Txt1.Font = New Font("細明體", 9 * FontRate)
        Txt1.Height = 400 * ScrRate
        Txt2 = New TextBox
        Txt2.Font = New Font("細明體", 9 * FontRate)
        Txt2.Height = 400 * ScrRate
        Txt3 = New TextBox
        Txt3.Font = New Font("細明體", 9 * FontRate)
        Txt3.Height = 400 * ScrRate
        Txt4 = New TextBox
        Txt4.Font = New Font("細明體", 9 * FontRate)
        Txt4.Height = 400 * ScrRate
        Txt5 = New TextBox
        Txt5.Font = New Font("細明體", 9 * FontRate)
        Txt5.Height = 400 * ScrRate
        Txt6 = New TextBox
        Txt6.Font = New Font("細明體", 9 * FontRate)
        Txt6.Height = 400 * ScrRate
        Txt7 = New TextBox
        Txt7.Font = New Font("細明體", 9 * FontRate)
        Txt7.Height = 400 * ScrRate
        Txt8 = New TextBox
        Txt8.Font = New Font("細明體", 9 * FontRate)
        Txt8.Height = 400 * ScrRate
        Txt9 = New TextBox
        Txt9.Font = New Font("細明體", 9 * FontRate)
        Txt9.Height = 400 * ScrRate
        Txt10 = New TextBox
        Txt10.Font = New Font("細明體", 9 * FontRate)
        Txt10.Height = 400 * ScrRate
        Txt11 = New TextBox
        Txt11.Font = New Font("細明體", 9 * FontRate)
        Txt11.Height = 400 * ScrRate
        Txt12 = New TextBox
        Txt12.Font = New Font("細明體", 9 * FontRate)
        Txt12.Height = 400 * ScrRate
        Txt13 = New TextBox
        Txt13.Font = New Font("細明體", 9 * FontRate)
        Txt13.Height = 400 * ScrRate
        Txt14 = New TextBox
        Txt14.Font = New Font("細明體", 9 * FontRate)
        Txt14.Height = 400 * ScrRate
        Txt15 = New TextBox
        Txt15.Font = New Font("細明體", 9 * FontRate)
        Txt15.Height = 400 * ScrRate
        Txt16 = New TextBox
        Txt16.Font = New Font("細明體", 9 * FontRate)
        Txt16.Height = 400 * ScrRate

        ' GG "1" loads the current Rs34 row; only ACCT4 and ARDATEPOSINO get a null check, and the
        ' other fields are assigned straight from their values.
        If GG = "1" Then
            If Not IsDBNull(Rs34.Fields("ACCT4")) Then
                Txt1.Text = Rs34.Fields("ACCT4").Value '帳號
            Else
                Txt1.Text = "" '帳號
            End If

            If Not IsDBNull(Rs34.Fields("ARDATEPOSINO")) Then
                Txt0.Text = Rs34.Fields("ARDATEPOSINO").Value '應收日期+交易單號
            Else
                Txt0.Text = "" '應收日期+交易單號
            End If



            Txt10.Text = Rs34.Fields("ARDATE").Value '收款日期
            ' The first two characters of the account choose the account-name text ("12", "11" or
            ' "22"); any other prefix leaves Txt2 empty, since the box was just created.
            If Mid(Rs34.Fields("ACCT4").Value, 1, 2) = "12" Then
                Txt2.Text = "應收帳款"
            Else
                If Mid(Rs34.Fields("ACCT4").Value, 1, 2) = "11" Then
                    Txt2.Text = "銀行存款"
                Else
                    If Mid(Rs34.Fields("ACCT4").Value, 1, 2) = "22" Then
                        Txt2.Text = "應付帳款"
                    End If
                End If
            End If
            Txt9.Text = Rs34.Fields("ARDATEP").Value '開票日期
            Txt8.Text = Rs34.Fields("ARDATEA").Value '入帳日期
            Txt3.Text = Rs34.Fields("CODE").Value '客戶代號
            Txt4.Text = Rs34.Fields("SNME").Value '客戶簡稱
            Txt5.Text = Rs34.Fields("PINUMBER").Value '工號
            Txt6.Text = Rs34.Fields("PKNO").Value '入庫單編號
            ' The amount is shown with two decimals and no thousands separator, so 1234.5 becomes
            ' "1234.50", right-aligned.
            Txt7.Text = Format(Rs34.Fields("UNINVAMT").Value, "#########0.00") '未稅入庫金額
            Txt7.TextAlign = HorizontalAlignment.Right
            Txt11.Text = Rs34.Fields("UNINVAMTARNO").Value '未稅應收金額
            Txt12.Text = Rs34.Fields("ITMREC").Value '發票張數
            Txt13.Text = Rs34.Fields("WATERNO").Value '水號
            Txt14.Text = Rs34.Fields("WATERITMREC").Value '水號張數

            Txt15.Text = ""
            Txt16.Text = ""
        End If
        ' GG "0" blanks every box from Txt0 to Txt16.
        If GG = "0" Then
            Txt0.Text = "" '序號
            Txt1.Text = "" '帳號
            Txt2.Text = "" '帳戶名稱
            Txt3.Text = "" '客戶代號
            Txt4.Text = "" '客戶簡稱
            Txt5.Text = "" '工號
            Txt6.Text = "" '入庫單編號
            Txt7.Text = "" '入庫金額
            Txt8.Text = "" '入庫日期
            Txt9.Text = "" '開票日期
            Txt10.Text = "" '收款日期
            Txt11.Text = "" '入庫沖帳單號
            Txt12.Text = "" '發票張數
            Txt13.Text = ""
            Txt14.Text = ""
            Txt15.Text = ""
            Txt16.Text = ""
        End If

    End Sub
#End Region
#End Region

#Region "記錄存檔"
    ''' <summary>
    ''' Writes the AP7/AP8 module variables into Rs34's current row and commits them. A string
    ''' variable that is Nothing is set to "" before the write, and that replacement stays in the
    ''' module variable for later callers.
    ''' </summary>
    Sub Rs34Save()
        '傳票主檔
        If MAdoOdrAcntAP7ACCT4 = Nothing Then
            MAdoOdrAcntAP7ACCT4 = ""
        End If
        Rs34.Fields("ACCT4").Value = MAdoOdrAcntAP7ACCT4
        If MAdoOdrAcntAPITEMREC8 = Nothing Then
            MAdoOdrAcntAPITEMREC8 = 0
        End If
        ' ARDATEPOSI is the sequence number zero-padded to four digits, so 7 becomes "0007"; a
        ' number above 9999 yields more than four digits.
        Rs34.Fields("ARDATEPOSI").Value = Trim(Format(MAdoOdrAcntAPITEMREC8, "0000"))
        ' ARDATEPOSINO joins the eight-digit yyyyMMdd date and the four-digit sequence into a
        ' 12-character key; Rs37toRs34 relies on this layout when it takes characters 9 to 12 back
        ' out.
        Rs34.Fields("ARDATEPOSINO").Value = Trim(Trim(Format(MAdoOdrAcntAP8ARDATE, "yyyyMMdd") + Trim(Format(MAdoOdrAcntAPITEMREC8, "0000"))))
        If MAdoOdrAcntAP7UNINVAMTARNO = Nothing Then
            MAdoOdrAcntAP7UNINVAMTARNO = ""
            Rs34.Fields("UNINVAMTARNO").Value = MAdoOdrAcntAP7UNINVAMTARNO
        Else
            Rs34.Fields("UNINVAMTARNO").Value = MAdoOdrAcntAP7UNINVAMTARNO
        End If
        If MAdoOdrAcntAP7UNINVAMTARFOUR = Nothing Then
            MAdoOdrAcntAP7UNINVAMTARFOUR = ""
            Rs34.Fields("UNINVAMTARFOUR").Value = MAdoOdrAcntAP7UNINVAMTARFOUR
        Else
            Rs34.Fields("UNINVAMTARFOUR").Value = MAdoOdrAcntAP7UNINVAMTARFOUR
        End If

        ' The three date fields have no Nothing default applied and are written as they stand.
        Rs34.Fields("ARDATE").Value = MAdoOdrAcntAP8ARDATE
        Rs34.Fields("ARDATEP").Value = MAdoOdrAcntAP7ARDATEP
        Rs34.Fields("ARDATEA").Value = MAdoOdrAcntAP7ARDATEA
        If MAdoOdrAcntAP7CODE = Nothing Then
            MAdoOdrAcntAP7CODE = ""
        End If
        Rs34.Fields("CODE").Value = MAdoOdrAcntAP7CODE
        If MAdoOdrAcntAP7SNME = Nothing Then
            MAdoOdrAcntAP7SNME = ""
        End If
        Rs34.Fields("SNME").Value = MAdoOdrAcntAP7SNME
        If MAdoOdrAcntAP7PINUMBER = Nothing Then
            MAdoOdrAcntAP7PINUMBER = ""
        End If
        Rs34.Fields("PINUMBER").Value = MAdoOdrAcntAP7PINUMBER

        If MAdoOdrAcntAP7PKNO = Nothing Then
            MAdoOdrAcntAP7PKNO = ""
        End If
        Rs34.Fields("PKNO").Value = MAdoOdrAcntAP7PKNO
        If MAdoOdrAcntAP7UNINVAMT = Nothing Then
            MAdoOdrAcntAP7UNINVAMT = 0
        End If
        Rs34.Fields("UNINVAMT").Value = MAdoOdrAcntAP7UNINVAMT
        If MAdoOdrAcntAP7ITMREC = Nothing Then
            MAdoOdrAcntAP7ITMREC = 0
        End If
        Rs34.Fields("ITMREC").Value = MAdoOdrAcntAP7ITMREC
        '+++++++++++++++++++++++++++++++++WATERNO+++++++++++++++++++++++++++++++++++
        If MAdoOdrAcntAP7WATERNO = Nothing Then
            MAdoOdrAcntAP7WATERNO = ""
        End If
        Rs34.Fields("WATERNO").Value = MAdoOdrAcntAP7WATERNO
        If MAdoOdrAcntAP7WATERNO8 = Nothing Then
            MAdoOdrAcntAP7WATERNO8 = ""
        End If
        Rs34.Fields("WATERNO8").Value = MAdoOdrAcntAP7WATERNO8
        If MAdoOdrAcntAP7WATERFOUR = Nothing Then
            MAdoOdrAcntAP7WATERFOUR = ""
        End If
        Rs34.Fields("WATERFOUR").Value = MAdoOdrAcntAP7WATERFOUR
        If MAdoOdrAcntAP7WATERITMREC = Nothing Then
            MAdoOdrAcntAP7WATERITMREC = 0
        End If
        Rs34.Fields("WATERITMREC").Value = MAdoOdrAcntAP7WATERITMREC
        ' Update commits all the assignments above in one call; until then the changed values stay
        ' pending on the row.
        Rs34.Update()

    End Sub
#End Region
#Region "記錄傳輸"
    ''' <summary>
    ''' Copies the AP17 variable set into Rs34's current row and commits it; only the two UNINVAMTAR
    ''' fields get a Nothing default, and the rest are written as they are.
    ''' </summary>
    Sub Rs37toRs34()
        Rs34.Fields("ACCT4").Value = MAdoOdrAcntAP17ACCT4
        Rs34.Fields("ARDATEPOSINO").Value = MAdoOdrAcntAP17ARDATEPOSINO
        If MAdoOdrAcntAP17UNINVAMTARNO = Nothing Then
            MAdoOdrAcntAP17UNINVAMTARNO = ""
            Rs34.Fields("UNINVAMTARNO").Value = MAdoOdrAcntAP17UNINVAMTARNO
        Else
            Rs34.Fields("UNINVAMTARNO").Value = MAdoOdrAcntAP17UNINVAMTARNO
        End If
        If MAdoOdrAcntAP17UNINVAMTARFOUR = Nothing Then
            MAdoOdrAcntAP17UNINVAMTARFOUR = ""
            Rs34.Fields("UNINVAMTARFOUR").Value = MAdoOdrAcntAP17UNINVAMTARFOUR
        Else
            Rs34.Fields("UNINVAMTARFOUR").Value = MAdoOdrAcntAP17UNINVAMTARFOUR
        End If

        Rs34.Fields("ARDATE").Value = MAdoOdrAcntAP17ARDATE
        ' Recovers the sequence from the key: ARDATEPOSINO holds 8 date digits plus 4 sequence
        ' digits, so characters 9 to 12 give a value such as "0007".
        Rs34.Fields("ARDATEPOSI").Value = Mid(MAdoOdrAcntAP17ARDATEPOSINO, 9, 4)
        Rs34.Fields("ARDATEP").Value = MAdoOdrAcntAP17ARDATEP
        Rs34.Fields("ARDATEA").Value = MAdoOdrAcntAP17ARDATEA
        Rs34.Fields("CODE").Value = MAdoOdrAcntAP17CODE
        Rs34.Fields("SNME").Value = MAdoOdrAcntAP17SNME
        Rs34.Fields("PINUMBER").Value = MAdoOdrAcntAP17PINUMBER

        Rs34.Fields("PKNO").Value = MAdoOdrAcntAP17PKNO
        Rs34.Fields("UNINVAMT").Value = MAdoOdrAcntAP17UNINVAMT
        Rs34.Fields("ITMREC").Value = MAdoOdrAcntAP17ITMREC
        Rs34.Fields("WATERNO").Value = MAdoOdrAcntAP17WATERNO
        Rs34.Fields("WATERNO8").Value = MAdoOdrAcntAP17WATERNO8
        Rs34.Fields("WATERFOUR").Value = MAdoOdrAcntAP17WATERFOUR
        Rs34.Fields("WATERITMREC").Value = MAdoOdrAcntAP17WATERITMREC
        Rs34.Update()
    End Sub
#End Region

#Region "新增"
    Private Sub CmdAR13_MouseClick(sender As Object, e As MouseEventArgs) Handles CmdAR13.MouseClick

    End Sub
    ''' <summary>
    ''' Runs the add action and leaves its results in AP8 variables, a total built from Rs34, and
    ''' whatever Text1_1ToRs34 and Rs34toDgd8 do with them.
    ''' </summary>
    Sub AR13MouseCLICK()
        ' Hexcheck collects failures: a blank date or account, an Rs34 not marked open, or an
        ' empty MADOPIMORETLE sets it to "N".
        Hexcheck = ""
        '檢查空白
        If Text1(1).Text = "" Then
            Hexcheck = "N"
        Else
            MAdoOdrAcntAP8ARDATE = Text1(1).Text
        End If
        If Text1(2).Text = "" Then
            Hexcheck = "N"
        Else
            MAdoOdrAcntAP8ACCT4 = Trim(Text1(2).Text)
        End If
        '判斷起始參數是否成立
        If RsOp34 = "Y" Then
        Else
            ' Rs34 must already be open (RsOp34 "Y"); unlike Rs33 and Rs36 it is not opened here.
            Hexcheck = "N"
        End If
        If RsOp33 = "Y" Then
        Else
            OpenRS33()
        End If
        If RsOp36 = "Y" Then
        Else
            ' The trimmed account is placed in MAdoOdrAcntAPJANCACCT4 before OpenRs36 runs.
            MAdoOdrAcntAPJANCACCT4 = Trim(Text1(2).Text)
            OpenRs36()
        End If
        ' An empty MADOPIMORETLE skips the whole calculation, leaving the AP8 key and amount
        ' variables with their previous values.
        If MADOPIMORETLE = "" Then
            Hexcheck = "N"
        Else
            Rs33Rs34Rs37Compare()
            '====

            '計算金額
            MAdoOdrAcntAP8ARDATEPOSI = Trim(Format(MAdoOdrAcntAPITEMREC8, "0000"))
            ' Builds the same 12-character date-plus-sequence key that Rs34Save writes, from the
            ' date text and MAdoOdrAcntAPITEMREC8.
            MAdoOdrAcntAP8ARDATEPOSINO = Trim(Trim(Format(MAdoOdrAcntAP8ARDATE, "yyyyMMdd") + Trim(MAdoOdrAcntAP8ARDATEPOSI)))
            ' Both dates get a fixed placeholder value rather than being left empty.
            MAdoOdrAcntAP8ARDATEP = #12/30/1899#
            MAdoOdrAcntAP8ARDATEA = #12/30/1899#
            MAdoOdrAcntAP8CODE = MADOPIMORETLE
            MAdoOdrAcntAP8SNME = ""
            MAdoOdrAcntAP8PINUMBER = ""
            MAdoOdrAcntAP8PKNO = ""
            ' Requery reloads Rs34 so the total covers rows saved since it was opened.
            Rs34.Requery()
            Rs34.Index = "ACCT4"
            MRS34UNINVAMTAMT = 0
            ' EOF and BOF together mean no rows, which leaves the total at 0.
            If Rs34.EOF And Rs34.BOF Then
            Else
                Rs34.MoveFirst()
                KeyDo = ""
                ' Sums UNINVAMT over every row; the loop ends through Exit Do once MoveNext
                ' reaches EOF, so KeyDo never stops it by itself.
                Do While KeyDo <> "N"
                    MRS34UNINVAMTAMT = Rs34.Fields("UNINVAMT").Value + MRS34UNINVAMTAMT
                    Rs34.MoveNext()
                    If Rs34.EOF Then
                        KeyDo = "N"
                        Exit Do
                    Else
                        KeyDo = ""
                    End If
                Loop
            End If
            ' Stores the negated total, so rows of 100 and 250 sum to 350 and give an amount of
            ' -350.
            MAdoOdrAcntAP8UNINVAMT = -MRS34UNINVAMTAMT
        End If
        ' These two calls run on every path, whatever value Hexcheck holds.
        Text1_1ToRs34()
        Rs34toDgd8()
        ' Rs33 is opened again if its flag is still not "Y" after the calls above.
        If RsOp33 = "Y" Then
        Else
            OpenRS33()
        End If
        '=====================================================
        Hexcheck = ""
        ' The shared flags and the xxx, yyy and zzz values are reset so they do not carry into the
        ' next call.
        KeyDo = ""
        xxx = 0
        yyy = 0
        zzz = 0

    End Sub
#End Region
#End Region
#End Region
End Class
