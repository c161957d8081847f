' Part of the ExpAP form that moves data between two shared recordsets, Rs32 and Rs34, and the
' form's controls. Rs32LastDate takes a factory code from TextBox1001, opens Rs32 if needed, and
' fills a date range from the last ARDATE under the ARDATEC index. Rs32toRs34 copies the current
' Rs32 row into the current Rs34 row through form-level MAdoOdrAcntAP9 variables and saves it.
' FieldValueAdd10 builds fresh Txt0–Txt16 boxes and, depending on GG, loads them from the current
' Rs34 row or blanks them. Clicking Cmd1004 hands off to Dgd10In.
Partial Public Class ExpAP
    Inherits System.Windows.Forms.Form

    Public Sub Rs32LastDate()
        ' An empty factory code stops the routine here; nothing is opened or filled.
        If TextBox1001.Text = "" Then
            MsgBox("工廠代碼未填入")
        Else
            ' The code is stored in ARMOD.MADOPIMORETLE before OpenRS32 can run, so the open call
            ' sees the new value.
            ARMOD.MADOPIMORETLE = TextBox1001.Text
            ' When RsOp32 is "Y" the open is skipped and the existing Rs32 is reused; any other
            ' value calls OpenRS32.
            If RsOp32 = "Y" Then
            Else
                If ARMOD.MADOPIMORETLE = "ADEL" Then
                    MsgBox("MADOPIMORETLE為ADEL")
                End If
                OpenRS32()
            End If
            ' Requery refreshes the rows. The index is set before MoveLast, so "last" follows the
            ' ARDATEC order.
            Rs32.Requery()
            Rs32.Index = "ARDATEC"
            ' BOF and EOF are both true only on an empty recordset, where MoveLast would fail.
            ' That case falls through to the message below.
            If Rs32.BOF And Rs32.EOF Then
            Else
                Rs32.MoveLast()
            End If
            If Rs32.EOF Or Rs32.BOF Then
                MsgBox("目前無任何Rs32")
            Else
                ' ARDATE is formatted as yyyyMMdd, and Mid takes characters 1–4 (year), 5–6
                ' (month) and 7–8 (day). The start date is January 1 of the latest record's year,
                ' and the end date is that record's own date.
                TextBox1002.Text = Mid(Trim(Format(Rs32.Fields("ARDATE").Value, "yyyyMMdd")), 1, 4)
                TextBox1003.Text = Trim("01")
                TextBox1004.Text = Trim("01")
                TextBox1005.Text = Mid(Trim(Format(Rs32.Fields("ARDATE").Value, "yyyyMMdd")), 1, 4)
                TextBox1006.Text = Mid(Trim(Format(Rs32.Fields("ARDATE").Value, "yyyyMMdd")), 5, 2)
                TextBox1007.Text = Mid(Trim(Format(Rs32.Fields("ARDATE").Value, "yyyyMMdd")), 7, 2)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Needs both recordsets on a valid row, with Rs34 ready to accept field writes. Values are
    ''' copied as they are, DBNull included, with no checks.
    ''' </summary>
    Public Sub Rs32toRs34()
        MAdoOdrAcntAP9UNINVATAR = Rs32.Fields("UNINVAMTAR").Value
        MAdoOdrAcntAP9CODE = Rs32.Fields("CODE").Value
        MAdoOdrAcntAP9ACCT4 = Rs32.Fields("ACCT4").Value
        MAdoOdrAcntAP9UNINVAMTARNO = Rs32.Fields("UNINVAMTARNO").Value
        MAdoOdrAcntAP9ARDATE = Rs32.Fields("ARDATE").Value
        MAdoOdrAcntAP9ARDATEPOSINO = Rs32.Fields("ARDATEPOSINO").Value
        MAdoOdrAcntAP9ARDATEPOSILI = Rs32.Fields("ARDATEPOSILI").Value
        MAdoOdrAcntAP9ARDATEP = Rs32.Fields("ARDATEP").Value
        MAdoOdrAcntAP9ARDATEA = Rs32.Fields("ARDATEA").Value
        MAdoOdrAcntAP9NRNO = Rs32.Fields("NRNO").Value
        MAdoOdrAcntAP9CODE = Rs32.Fields("CODE").Value
        MAdoOdrAcntAP9SNME = Rs32.Fields("SNME").Value
        MAdoOdrAcntAP9PINUMBER = Rs32.Fields("PINUMBER").Value
        MAdoOdrAcntAP9ODRNBR = Rs32.Fields("ODRNBR").Value
        MAdoOdrAcntAP9PKNO = Rs32.Fields("PKNO").Value
        MAdoOdrAcntAP9ITMREC = Rs32.Fields("ITMREC").Value
        MAdoOdrAcntAP9WATERNO = Rs32.Fields("WATERNO").Value
        MAdoOdrAcntAP9WATERNO8 = Rs32.Fields("WATERNO8").Value
        MAdoOdrAcntAP9WATERITMREC = Rs32.Fields("WATERITMREC").Value
        MAdoOdrAcntAP9UNINVAMT = Rs32.Fields("UNINVAMT").Value

        ' Writes the saved values into whatever row Rs34 is currently on.
        Rs34.Fields("UNINVAMTAR").Value = MAdoOdrAcntAP9UNINVATAR
        Rs34.Fields("CODE").Value = MAdoOdrAcntAP9CODE
        Rs34.Fields("ACCT4").Value = MAdoOdrAcntAP9ACCT4
        Rs34.Fields("UNINVAMTARNO").Value = MAdoOdrAcntAP9UNINVAMTARNO
        Rs34.Fields("ARDATE").Value = MAdoOdrAcntAP9ARDATE
        Rs34.Fields("ARDATEPOSINO").Value = MAdoOdrAcntAP9ARDATEPOSINO
        Rs34.Fields("ARDATEPOSILI").Value = MAdoOdrAcntAP9ARDATEPOSILI
        Rs34.Fields("ARDATEP").Value = MAdoOdrAcntAP9ARDATEP
        Rs34.Fields("ARDATEA").Value = MAdoOdrAcntAP9ARDATEA
        Rs34.Fields("NRNO").Value = MAdoOdrAcntAP9NRNO
        Rs34.Fields("CODE").Value = MAdoOdrAcntAP9CODE
        Rs34.Fields("SNME").Value = MAdoOdrAcntAP9SNME
        Rs34.Fields("PINUMBER").Value = MAdoOdrAcntAP9PINUMBER
        Rs34.Fields("ODRNBR").Value = MAdoOdrAcntAP9ODRNBR
        Rs34.Fields("PKNO").Value = MAdoOdrAcntAP9PKNO
        Rs34.Fields("ITMREC").Value = MAdoOdrAcntAP9ITMREC
        Rs34.Fields("WATERNO").Value = MAdoOdrAcntAP9WATERNO
        Rs34.Fields("WATERNO8").Value = MAdoOdrAcntAP9WATERNO8
        Rs34.Fields("WATERITMREC").Value = MAdoOdrAcntAP9WATERITMREC
        Rs34.Fields("UNINVAMT").Value = MAdoOdrAcntAP9UNINVAMT
        ' Update commits the written fields to Rs34's data source.
        Rs34.Update()
    End Sub

    Private Sub Cmd1004_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Cmd1004.MouseClick
        Dgd10In()
    End Sub

    ''' <summary>
    ''' Builds the editing text boxes for one row. GG picks the mode: "1" loads from Rs34, "0"
    ''' clears. Any other value leaves every box at its default empty text.
    ''' </summary>
    Public Sub FieldValueAdd10()

        ' Each box is created new on every call, which replaces the earlier reference. Font size
        ' (9 × FontRate) and height (400 × ScrRate) scale with the screen. For example, FontRate
        ' 1.5 gives a 13.5-point font.
        Txt0 = New TextBox
        Txt0.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        Txt0.Height = 400 * ScrRate
        Txt1 = New TextBox
        Txt1.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        Txt1.Height = 400 * ScrRate
        Txt2 = New TextBox
        Txt2.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        Txt2.Height = 400 * ScrRate
        Txt3 = New TextBox
        Txt3.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        Txt3.Height = 400 * ScrRate
        Txt4 = New TextBox
        Txt4.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        Txt4.Height = 400 * ScrRate
        Txt5 = New TextBox
        Txt5.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        Txt5.Height = 400 * ScrRate
        Txt6 = New TextBox
        Txt6.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        Txt6.Height = 400 * ScrRate
        Txt7 = New TextBox
        Txt7.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        Txt7.Height = 400 * ScrRate
        Txt8 = New TextBox
        Txt8.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        Txt8.Height = 400 * ScrRate
        Txt9 = New TextBox
        Txt9.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        Txt9.Height = 400 * ScrRate
        Txt10 = New TextBox
        Txt10.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        Txt10.Height = 400 * ScrRate
        Txt11 = New TextBox
        Txt11.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        Txt11.Height = 400 * ScrRate
        Txt12 = New TextBox
        Txt12.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        Txt12.Height = 400 * ScrRate
        Txt13 = New TextBox
        Txt13.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        Txt13.Height = 400 * ScrRate
        Txt14 = New TextBox
        Txt14.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        Txt14.Height = 400 * ScrRate
        Txt15 = New TextBox
        Txt15.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        Txt15.Height = 400 * ScrRate
        Txt16 = New TextBox
        Txt16.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        Txt16.Height = 400 * ScrRate

        If GG = "1" Then
            ' Only ACCT4 and ARDATEPOSINO are guarded against DBNull. The fields read directly
            ' below assume non-null values.
            If Not IsDBNull(Rs34.Fields("ACCT4").Value) Then
                Txt1.Text = Rs34.Fields("ACCT4").Value
            Else
                Txt1.Text = ""
            End If
            If Not IsDBNull(Rs34.Fields("ARDATEPOSINO").Value) Then
                Txt0.Text = Rs34.Fields("ARDATEPOSINO").Value
            Else
                Txt0.Text = ""
            End If
            Txt10.Text = Rs34.Fields("ARDATE").Value
            ' The first two digits of ACCT4 choose the account label: "12" gives 應收帳款, "11" gives
            ' 銀行存款, and "22" gives 應付帳款. Any other prefix, such as "41", leaves Txt2 empty.
            If Mid(Txt1.Text, 1, 2) = "12" Then
                Txt2.Text = "應收帳款"
            ElseIf Mid(Txt1.Text, 1, 2) = "11" Then
                Txt2.Text = "銀行存款"
            ElseIf Mid(Txt1.Text, 1, 2) = "22" Then
                Txt2.Text = "應付帳款"
            End If
            Txt9.Text = Rs34.Fields("ARDATEP").Value
            Txt8.Text = Rs34.Fields("ARDATEA").Value
            Txt3.Text = Rs34.Fields("CODE").Value
            Txt4.Text = Rs34.Fields("SNME").Value
            Txt5.Text = Rs34.Fields("PINUMBER").Value
            Txt6.Text = Rs34.Fields("PKNO").Value
            ' The amount is shown with two decimals and no thousands separator, so 1234.5 becomes
            ' "1234.50". It is right-aligned so digits line up.
            Txt7.Text = Format(Rs34.Fields("UNINVAMT").Value, "#########0.00")
            Txt7.TextAlign = HorizontalAlignment.Right
            Txt11.Text = Rs34.Fields("UNINVAMTARNO").Value
            Txt12.Text = Rs34.Fields("ITMREC").Value
            Txt13.Text = Rs34.Fields("WATERNO").Value
            Txt14.Text = Rs34.Fields("WATERITMREC").Value
            ' Txt15 and Txt16 have no source field here and always start empty.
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
End Class
