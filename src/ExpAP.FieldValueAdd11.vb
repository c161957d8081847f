' FieldValueAdd11 creates new text boxes Txt0 through Txt16 and fills them from the current Rs35
' record when GG is "1", or blanks them when GG is "0". The Dgd11 click handler copies the clicked
' row's cells into the MAdoOdrAcntAP9 fields. Before that copy, it opens Rs34 and Rs37 if their
' flags are not "Y". In those fields, blank dates become #12/30/1899# and blank numbers become 0.
' It then either calls Rs34delete and empties Dgd12 when the row's receivable number is blank, or
' calls Dgd12In to continue with that row.
Imports ADODB
Imports System.Data.SqlClient
Imports VB = Microsoft.VisualBasic
Imports System.Data.Odbc

Partial Public Class ExpAP
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each call puts brand-new TextBox instances into the Txt fields, so the fields stop referring
    ''' to any earlier boxes. Fonts scale by FontRate and heights by ScrRate; for example, FontRate
    ''' 1.2 gives a 10.8-point font.
    ''' </summary>
    Public Sub FieldValueAdd11() '記錄帶值

        Txt0 = New TextBox
        Txt0.Font = New Drawing.Font("細明體", 9 * FontRate)
        Txt0.Height = 400 * ScrRate

        Txt1 = New TextBox
        Txt1.Font = New Drawing.Font("細明體", 9 * FontRate)
        Txt1.Height = 400 * ScrRate


        Txt2 = New TextBox
        Txt2.Font = New Drawing.Font("細明體", 9 * FontRate)
        Txt2.Height = 400 * ScrRate

        Txt3 = New TextBox
        Txt3.Font = New Drawing.Font("細明體", 9 * FontRate)
        Txt3.Height = 400 * ScrRate

        Txt4 = New TextBox
        Txt4.Font = New Drawing.Font("細明體", 9 * FontRate)
        Txt4.Height = 400 * ScrRate

        Txt5 = New TextBox
        Txt5.Font = New Drawing.Font("細明體", 9 * FontRate)
        Txt5.Height = 400 * ScrRate

        Txt6 = New TextBox
        Txt6.Font = New Drawing.Font("細明體", 9 * FontRate)
        Txt6.Height = 400 * ScrRate


        Txt7 = New TextBox
        Txt7.Font = New Drawing.Font("細明體", 9 * FontRate)
        Txt7.Height = 400 * ScrRate

        Txt8 = New TextBox
        Txt8.Font = New Drawing.Font("細明體", 9 * FontRate)
        Txt8.Height = 400 * ScrRate

        Txt9 = New TextBox
        Txt9.Font = New Drawing.Font("細明體", 9 * FontRate)
        Txt9.Height = 400 * ScrRate


        Txt10 = New TextBox
        Txt10.Font = New Drawing.Font("細明體", 9 * FontRate)
        Txt10.Height = 400 * ScrRate

        Txt11 = New TextBox
        Txt11.Font = New Drawing.Font("細明體", 9 * FontRate)
        Txt11.Height = 400 * ScrRate


        Txt12 = New TextBox
        Txt12.Font = New Drawing.Font("細明體", 9 * FontRate)
        Txt12.Height = 400 * ScrRate

        Txt13 = New TextBox
        Txt13.Font = New Drawing.Font("細明體", 9 * FontRate)
        Txt13.Height = 400 * ScrRate

        Txt14 = New TextBox
        Txt14.Font = New Drawing.Font("細明體", 9 * FontRate)
        Txt14.Height = 400 * ScrRate


        Txt15 = New TextBox
        Txt15.Font = New Drawing.Font("細明體", 9 * FontRate)
        Txt15.Height = 400 * ScrRate


        Txt16 = New TextBox
        Txt16.Font = New Drawing.Font("細明體", 9 * FontRate)
        Txt16.Height = 400 * ScrRate


        ' A GG value other than "1" or "0" leaves the new boxes with their default empty text.
        If GG = "1" Then

            ' ACCT4 and ARDATEPOSINO turn DBNull into an empty string before Txt1 and Txt0 are
            ' set. Txt1 must be filled before the prefix test below reads it.
            If Not IsDBNull(Rs35.Fields("ACCT4").Value) Then
                Txt1.Text = Rs35.Fields("ACCT4").Value
            Else
                Txt1.Text = ""
            End If


            If Not IsDBNull(Rs35.Fields("ARDATEPOSINO").Value) Then
                Txt0.Text = Rs35.Fields("ARDATEPOSINO").Value
            Else
                Txt0.Text = ""
            End If

            Txt10.Text = Rs35.Fields("ARDATE").Value

            ' Txt2 gets a label from the first two characters of the account in Txt1. "12" gives
            ' 應收帳款, "11" gives 銀行存款 and "22" gives 應付帳款. Any other prefix, such as "41", leaves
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
            ' The pattern keeps at least one integer digit and exactly two decimals, with no
            ' grouping, so 1234.5 shows as 1234.50 and 0.5 as 0.50.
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

    Private Sub Dgd11_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Dgd11.MouseClick


        ' A click with no current row, as on an empty grid, returns before any field is touched.
        If IsNothing(Dgd11.CurrentRow) Then Exit Sub

        ' RsOp34 and RsOp37 use "Y" to mark an open recordset, so OpenRs34 and OpenRs37 run only
        ' while their flag is not "Y".
        If RsOp34 <> "Y" Then
            OpenRs34()
        End If

        If RsOp37 <> "Y" Then
            OpenRs37()
        End If


        ' Values are read by fixed column index: 0 ARDATEPOSINO, 1 ACCT4, 3 to 6 CODE to PKNO, 7
        ' amount, 8 to 10 dates, 11 receivable number, 12 ITMREC, 13 WATERNO and 14 WATERITMREC.
        ' Reordering Dgd11's columns changes what lands in each field.
        MAdoOdrAcntAP9ACCT4 = Dgd11.Item(1, Dgd11.CurrentRow.Index).Value
        MAdoOdrAcntAP9ARDATEPOSINO = Dgd11.Item(0, Dgd11.CurrentRow.Index).Value

        ' A blank date cell becomes #12/30/1899#. Non-blank text goes through CDate, which throws
        ' if the current culture cannot parse it.
        If CStr(Dgd11.Item(10, Dgd11.CurrentRow.Index).Value) = "" Then
            MAdoOdrAcntAP9ARDATE = #12/30/1899#
        Else
            MAdoOdrAcntAP9ARDATE = CDate(CStr(Dgd11.Item(10, Dgd11.CurrentRow.Index).Value))
        End If

        If CStr(Dgd11.Item(9, Dgd11.CurrentRow.Index).Value) = "" Then
            MAdoOdrAcntAP9ARDATEP = #12/30/1899#
        Else
            MAdoOdrAcntAP9ARDATEP = CDate(CStr(Dgd11.Item(9, Dgd11.CurrentRow.Index).Value))
        End If

        If CStr(Dgd11.Item(8, Dgd11.CurrentRow.Index).Value) = "" Then
            MAdoOdrAcntAP9ARDATEA = #12/30/1899#
        Else
            MAdoOdrAcntAP9ARDATEA = CDate(CStr(Dgd11.Item(8, Dgd11.CurrentRow.Index).Value))
        End If


        MAdoOdrAcntAP9CODE = Dgd11.Item(3, Dgd11.CurrentRow.Index).Value
        MAdoOdrAcntAP9SNME = Dgd11.Item(4, Dgd11.CurrentRow.Index).Value
        MAdoOdrAcntAP9PINUMBER = Dgd11.Item(5, Dgd11.CurrentRow.Index).Value
        MAdoOdrAcntAP9PKNO = Dgd11.Item(6, Dgd11.CurrentRow.Index).Value

        ' A blank numeric cell becomes 0; otherwise CDbl converts the text, so "1500.25" becomes
        ' 1500.25.
        If CStr(Dgd11.Item(7, Dgd11.CurrentRow.Index).Value) = "" Then
            MAdoOdrAcntAP9UNINVATAR = 0
        Else
            MAdoOdrAcntAP9UNINVATAR = CDbl(CStr(Dgd11.Item(7, Dgd11.CurrentRow.Index).Value))
        End If


        MAdoOdrAcntAP9UNINVAMTARNO = Dgd11.Item(11, Dgd11.CurrentRow.Index).Value

        If CStr(Dgd11.Item(12, Dgd11.CurrentRow.Index).Value) = "" Then
            MAdoOdrAcntAP9ITMREC = 0
        Else
            MAdoOdrAcntAP9ITMREC = CDbl(CStr(Dgd11.Item(12, Dgd11.CurrentRow.Index).Value))
        End If


        MAdoOdrAcntAP9WATERNO = Dgd11.Item(13, Dgd11.CurrentRow.Index).Value

        If CStr(Dgd11.Item(14, Dgd11.CurrentRow.Index).Value) = "" Then
            MAdoOdrAcntAP9WATERITMREC = 0
        Else
            MAdoOdrAcntAP9WATERITMREC = CDbl(CStr(Dgd11.Item(14, Dgd11.CurrentRow.Index).Value))
        End If


        ' These O-prefixed copies take the same cells as WATERNO and UNINVAMTARNO. The
        ' receivable-number copy decides which branch below runs.
        OMAdoOdrAcntAP9WATERNO = Dgd11.Item(13, Dgd11.CurrentRow.Index).Value
        OMAdoOdrAcntAP9UNINVAMTARNO = Dgd11.Item(11, Dgd11.CurrentRow.Index).Value


        MADOPIMORETLE = Dgd11.Item(3, Dgd11.CurrentRow.Index).Value

        '11.應收帳款單號
        If OMAdoOdrAcntAP9UNINVAMTARNO = "" Then
            ' When the receivable number is blank, Dgd12In is skipped entirely, after Rs34delete
            ' runs and Dgd12's rows are removed.
            Rs34delete()
            Dgd12.Rows.Clear()
            Exit Sub
        End If

        ' Dgd12In runs only after every field above holds the clicked row's values.
        Dgd12In()

    End Sub


End Class
