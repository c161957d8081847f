' Fills the form's date-range boxes from the latest Rs12 record, copies the current Rs12 row into
' Rs14 and saves it, and builds the Txt0–Txt16 text boxes from Rs14 or blank. Rs12 is opened only
' when RsOp12 is not "Y"; otherwise the open recordset is requeried. RS12toRS14 and
' FieldValueAdd10 both work on whatever rows the recordsets are currently positioned on, so
' callers must position Rs12 and Rs14 first. GG decides whether FieldValueAdd10 shows Rs14 data or
' leaves the boxes empty.
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.Window
Imports system.math
Imports ADODB
Imports System.IO.File   '檔案複製.
Imports System.IO   '檔案複製.
Imports PelneRex.ARMOD  '加入此行在計算收款時,有空白值時會回傳為0  20170314
Partial Public Class ExpAR
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Needs a customer code in TextBox1001; with it empty, only a message is shown and nothing
    ''' else is touched. The code is stored in MADOPIMORETLE before Rs12 is opened or requeried.
    ''' </summary>
    Public Sub RS12LastDate()
        If TextBox1001.Text = "" Then
            MsgBox("客戶代碼未填入")
        Else
            MADOPIMORETLE = TextBox1001.Text
            If RsOp12 = "Y" Then
            Else
                Call OpenRS12()
            End If

            ' Requery refreshes the data before the index is set, so MoveLast lands on the last
            ' record in ARDATEC index order.
            Rs12.Requery()
            Rs12.Index = "ARDATEC"
            ' Both BOF and EOF true means an empty recordset, where MoveLast would fail, so the
            ' move is skipped.
            If Rs12.BOF And Rs12.EOF Then
            Else
                 Rs12.MoveLast()
            End If

            ' After the guarded move, an empty recordset still has BOF/EOF set, so this branch
            ' reports that there are no records instead of reading fields.
            If Rs12.EOF Or Rs12.BOF Then
                MsgBox("目前無任何RS12")
            Else
             ' The range runs from 1 January of the last record's year to that record's date; e.g.
             ' ARDATE 2017-03-14 formats to "20170314", giving start 2017/01/01 and end
             ' 2017/03/14.
             TextBox1002.Text = Mid(Trim(Format(Rs12.Fields("ARDATE").Value, "yyyyMMdd")), 1, 4)
             TextBox1003.Text = Trim("01")
             TextBox1004.Text = Trim("01")
             TextBox1005.Text = Mid(Trim(Format(Rs12.Fields("ARDATE").Value, "yyyyMMdd")), 1, 4)
             TextBox1006.Text = Mid(Trim(Format(Rs12.Fields("ARDATE").Value, "yyyyMMdd")), 5, 2)
             TextBox1007.Text = Mid(Trim(Format(Rs12.Fields("ARDATE").Value, "yyyyMMdd")), 7, 2)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Copies the current Rs12 row into the current Rs14 row in two phases: fields are first read
    ''' into the MAdoOdrAcntAR9 variables, then written out.
    ''' </summary>
    Public Sub RS12toRS14()
    MAdoOdrAcntAR9UNINVATAR = Rs12.Fields("UNINVAMTAR").Value
    MAdoOdrAcntAR9CODE = Rs12.Fields("CODE").Value
    MAdoOdrAcntAR9ACCT4 = Rs12.Fields("ACCT4").Value
    MAdoOdrAcntAR9UNINVAMTARNO = Rs12.Fields("UNINVAMTARNO").Value
    MAdoOdrAcntAR9ARDATE = Rs12.Fields("ARDATE").Value
    MAdoOdrAcntAR9ARDATEPOSINO = Rs12.Fields("ARDATEPOSINO").Value
    MAdoOdrAcntAR9ARDATEPOSILI = Rs12.Fields("ARDATEPOSILI").Value
    MAdoOdrAcntAR9ARDATEP = Rs12.Fields("ARDATEP").Value
    MAdoOdrAcntAR9ARDATEA = Rs12.Fields("ARDATEA").Value
    MAdoOdrAcntAR9NRNO = Rs12.Fields("NRNO").Value
    MAdoOdrAcntAR9CODE = Rs12.Fields("CODE").Value
    MAdoOdrAcntAR9SNME = Rs12.Fields("SNME").Value
    MAdoOdrAcntAR9PINUMBER = Rs12.Fields("PINUMBER").Value
    MAdoOdrAcntAR9ODRNBR = Rs12.Fields("ODRNBR").Value
    MAdoOdrAcntAR9PKNO = Rs12.Fields("PKNO").Value
    MAdoOdrAcntAR9ITMREC = Rs12.Fields("ITMREC").Value
    MAdoOdrAcntAR9WATERNO = Rs12.Fields("WATERNO").Value
    MAdoOdrAcntAR9WATERNO8 = Rs12.Fields("WATERNO8").Value
    MAdoOdrAcntAR9WATERITMREC = Rs12.Fields("WATERITMREC").Value
    MAdoOdrAcntAR9UNINVAMT = Rs12.Fields("UNINVAMT").Value

        ' Rs14 must already be on the row to be written (new or existing), since this method only
        ' assigns fields and calls Update.
        Rs14.Fields("UNINVAMTAR").Value = MAdoOdrAcntAR9UNINVATAR
        Rs14.Fields("CODE").Value = MAdoOdrAcntAR9CODE
        Rs14.Fields("ACCT4").Value = MAdoOdrAcntAR9ACCT4
        Rs14.Fields("UNINVAMTARNO").Value = MAdoOdrAcntAR9UNINVAMTARNO ' 相關序號
        Rs14.Fields("ARDATE").Value = MAdoOdrAcntAR9ARDATE
        Rs14.Fields("ARDATEPOSINO").Value = MAdoOdrAcntAR9ARDATEPOSINO
        Rs14.Fields("ARDATEPOSILI").Value = MAdoOdrAcntAR9ARDATEPOSILI
        Rs14.Fields("ARDATEP").Value = MAdoOdrAcntAR9ARDATEP
        Rs14.Fields("ARDATEA").Value = MAdoOdrAcntAR9ARDATEA
        Rs14.Fields("NRNO").Value = MAdoOdrAcntAR9NRNO
        Rs14.Fields("CODE").Value = MAdoOdrAcntAR9CODE
        Rs14.Fields("SNME").Value = MAdoOdrAcntAR9SNME
        Rs14.Fields("PINUMBER").Value = MAdoOdrAcntAR9PINUMBER
        Rs14.Fields("ODRNBR").Value = MAdoOdrAcntAR9ODRNBR
        Rs14.Fields("PKNO").Value = MAdoOdrAcntAR9PKNO
        Rs14.Fields("ITMREC").Value = MAdoOdrAcntAR9ITMREC
        Rs14.Fields("WATERNO").Value = MAdoOdrAcntAR9WATERNO
        Rs14.Fields("WATERNO8").Value = MAdoOdrAcntAR9WATERNO8
        Rs14.Fields("WATERITMREC").Value = MAdoOdrAcntAR9WATERITMREC
        Rs14.Fields("UNINVAMT").Value = MAdoOdrAcntAR9UNINVAMT '數字欄位都直接按值起值，不要加文字，會有問題
        ' Update commits the assigned values to the Rs14 row in one step.
        Rs14.Update()
    End Sub

    ''' <summary>
    ''' The click delegates entirely to Dgd10In.
    ''' </summary>
    Private Sub Cmd1004_MouseClick(sender As Object, e As MouseEventArgs) Handles Cmd1004.MouseClick
        Dgd10In()
    End Sub

    ''' <summary>
    ''' Creates new text boxes on every call, replacing any earlier ones held in Txt0–Txt16. Font
    ''' size and height are scaled by FontRate and ScrRate, e.g. FontRate 1.5 gives a 13.5-point
    ''' font.
    ''' </summary>
    Public Sub FieldValueAdd10()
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

        ' With GG "1" the boxes show the current Rs14 row. With any value other than "1" or "0",
        ' they keep the empty text of a new TextBox.
        If GG = "1" Then
            ' Only ACCT4 and ARDATEPOSINO are checked for DBNull. The other fields are assigned
            ' directly.
            If IsDBNull(Rs14.Fields("ACCT4").Value) = False Then
                Txt1.Text = Rs14.Fields("ACCT4").Value
            Else
                Txt1.Text = ""
            End If

            If IsDBNull(Rs14.Fields("ARDATEPOSINO").Value) = False Then
                Txt0.Text = Rs14.Fields("ARDATEPOSINO").Value
            Else
                Txt0.Text = ""
            End If

            Txt10.Text = Rs14.Fields("ARDATE").Value

            ' The first two characters of the account pick the label: "12" (e.g. "1201") gives
            ' accounts receivable, and "11" gives bank deposits. Any other prefix leaves Txt2
            ' empty.
            If Mid(Txt1.Text, 1, 2) = "12" Then
                Txt2.Text = "應收帳款"
            Else
                If Mid(Txt1.Text, 1, 2) = "11" Then
                    Txt2.Text = "銀行存款"
                End If

            End If
            Txt9.Text = Rs14.Fields("ARDATEP").Value

            Txt8.Text = Rs14.Fields("ARDATEA").Value
            Txt3.Text = Rs14.Fields("CODE").Value
            Txt4.Text = Rs14.Fields("SNME").Value
            Txt5.Text = Rs14.Fields("PINUMBER").Value
            Txt6.Text = Rs14.Fields("PKNO").Value
            ' Two fixed decimals with no thousands separator, e.g. 1234.5 shows as "1234.50",
            ' right-aligned.
            Txt7.Text = Format(Rs14.Fields("UNINVAMT").Value, "#########0.00")
            Txt7.TextAlign = HorizontalAlignment.Right

            Txt11.Text = Rs14.Fields("UNINVAMTARNO").Value
            Txt12.Text = Rs14.Fields("ITMREC").Value
            Txt13.Text = Rs14.Fields("WATERNO").Value
            Txt14.Text = Rs14.Fields("WATERITMREC").Value
            ' Txt15 and Txt16 have no source field and are always blank in this branch.
            Txt15.Text = ""
            Txt16.Text = ""
        End If

        ' With GG "0" every box is explicitly cleared, giving an empty entry set.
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
