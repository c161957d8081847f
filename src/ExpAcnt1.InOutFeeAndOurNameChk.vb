' Lists an order's factory-code records for the user to pick from, looks up contact strings for
' two companies, and routes the Save and Continue buttons to one of two accounting paths chosen by
' PRTFORM. InOutFee walks Rs5 in CODE order and fills two parallel list boxes, so an index picked
' in the visible List2 matches the same index in the hidden List1. OurNameChk reads Rs8 twice,
' once for Text50 and once for MCSTM, and fills the OUR* and M* strings. Recordsets are reopened
' only when their RsOp flag is not "Y", and each close sets the flag back to "N".
Imports PELNEREX.QuareTecMdl01
Imports PELNEREX.ExpTableStru
Imports ADODB
Imports JRO
Imports Microsoft.VisualBasic.PowerPacks

Partial Public Class ExpAcnt1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Running total, set to 0 only when the lists are rebuilt.
    ''' </summary>
    Dim TAMT As Object
    Dim MNAME As String
    Dim MUNI As String
    Dim ITMSTRG As Object
    Dim ITMSTRG2 As Object
    ''' <summary>
    ''' Only "1" or "R" makes InOutFee rebuild both lists from Rs5.
    ''' </summary>
    Dim ListChg As Object
    ''' <summary>
    ''' "Y" when Rs5 was empty and the form was closed, and "N" when the lists were filled; InOutFee
    ''' shows the buttons only on "N".
    ''' </summary>
    Dim NoItem As Object

    Friend WithEvents Label210 As System.Windows.Forms.Label
    Friend WithEvents List1 As System.Windows.Forms.ListBox
    Friend WithEvents List2 As System.Windows.Forms.ListBox

    Sub InOutFee()
        ControlHide()
        Me.Top = 0 * ScrRate
        Me.Left = 0 * ScrRate2
        Me.Height = 7200 * ScrRate
        Me.Width = 9600 * ScrRate2
        List1.Visible = False
        List1.Top = Me.Top + (275 * ScrRate)
        List1.Left = Me.Left + (0 * ScrRate2)
        List1.Height = 6825 * ScrRate
        List1.Width = 3600 * ScrRate2
        List2.Visible = True
        List2.Top = Me.Top + (275 * ScrRate)
        List2.Left = Me.Left + (0 * ScrRate2)
        List2.Height = 6825 * ScrRate
        List2.Width = 3600 * ScrRate2
        Label210.Visible = True
        Label210.Top = Me.Top + (0 * ScrRate)
        Label210.Left = 0 * ScrRate2
        Label210.Height = 275 * ScrRate
        Label210.Width = 3600 * ScrRate2
        Label210.Text = "請選你要的那筆資料點兩下"
        ' For any other ListChg value the lists keep their earlier items, and NoItem keeps its
        ' earlier value.
        If ListChg = "1" Or ListChg = "R" Then
            List1.Items.Clear()
            List2.Items.Clear()
            Me.Text = "**********  系統調檔中, 請稍待 !  **********"
            ' With no records, every open recordset and connection is closed and its flag set to
            ' "N" before the form hands control back to EXPALL.
            If Rs5.RecordCount = 0 Then
                NoItem = "Y"
                MsgBox("此張訂單沒有任何工廠代碼資料 !! 無帳可算 !!!")
                Rs5.Close()
                Conn5.Close()
                RsOp5 = "N"
                Rs4.Close()
                Conn4.Close()
                RsOp4 = "N"
                Call CloseRsConn()
                Me.Close()
                EXPALL.Show()
                Exit Sub
            Else
                NoItem = "N"
                TAMT = 0
                ' Requery loads current data before Index is set, so MoveFirst and the loop follow
                ' CODE order.
                Rs5.Requery()
                Rs5.Index = "CODE"
                Rs5.MoveFirst()
                Do While Not Rs5.EOF
                    ' The hidden List1 keeps the ITMREC value at the same index as its display
                    ' line in List2.
                    ITMSTRG = Rs5.Fields("ITMREC").Value
                    ' Each field is padded to a fixed width, so the Courier New rows line up. For
                    ' example, CODE "A12" gets 5 spaces to make 8 characters. The whole line is
                    ' 8+1+8+1+14 = 32 characters.
                    ITMSTRG2 = Rs5.Fields("CODE").Value & Space(8 - Len(Rs5.Fields("CODE").Value)) & _
                    " " & Rs5.Fields("SNME").Value & Space(8 - Len(Rs5.Fields("SNME").Value)) & _
                    " " & Rs5.Fields("PINUMBER").Value & Space(14 - Len(Rs5.Fields("PINUMBER").Value))
                    List1.Items.Add(ITMSTRG)
                    List2.Font = New System.Drawing.Font("COURIER NEW", CSng(FontRate * 9), FontStyle.Underline)
                    List2.Items.Add(ITMSTRG2)
                    Rs5.MoveNext()
                Loop
            End If
        End If

        If NoItem = "N" Then
            If PRTFORM = "CAC" Then
                ' Shown only for the CAC form. For example, 1234567.5 is formatted as
                ' "1,234,567.50".
                Me.Text = "應付貨款補,扣款添修... 總貨款: " & Format(AllNetAmt, "###,###,##0.00") & " 應稅: " & Format(AllTaxAmt, "##,###,##0.00") & " 總應付: " & Format(AllTtlAmt, "###,###,##0.00")
            End If
            CmdSave.Visible = True
            CmdSave.Top = Me.Height - (800 * ScrRate)
            CmdSave.Left = List2.Left + List2.Width
            CmdSave.Height = 700 * ScrRate
            ' The two buttons split the width to the right of List2. With ScrRate2 = 1 this is
            ' (9600-3600)/2 = 3000 each, and CmdDo sits right after CmdSave.
            CmdSave.Width = ((9600 * ScrRate2) - List2.Width) / 2
            CmdSave.Text = "修改好後請點此一下或按PAGEDOWN存檔"
            CmdDo.Visible = True
            CmdDo.Top = CmdSave.Top
            CmdDo.Left = CmdSave.Left + CmdSave.Width
            CmdDo.Height = 700 * ScrRate
            CmdDo.Width = ((9600 * ScrRate2) - List2.Width) / 2
            CmdDo.Text = "全部改好後點此處繼續做"
            List2.Focus()
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Fills the OUR* strings from the Rs8 record whose CODE equals the trimmed Text50. It then
    ''' fills the M* strings from the record matching MCSTM. A field that is blank or not found
    ''' gives "". Phone, fax, email and tax number get a label prefix.
    ''' </summary>
    Sub OurNameChk()
        '這是我們公司的資料檔
        If Trim(Text50.Text) <> "" Then
            If RsOp8 <> "Y" Then
                Call OpenRs8()
            End If
            Rs8.Requery()
            Rs8.Index = "CODE"
            ' Seek goes to the first matching CODE. When nothing matches, EOF is true and the else
            ' branch clears the strings.
            Rs8.Seek(Trim(Text50.Text), SeekEnum.adSeekFirstEQ)
            If Not Rs8.EOF Then
                If Trim(Rs8.Fields("NAME").Value) <> "" Then
                    OURCO = Trim(Rs8.Fields("NAME").Value)
                Else
                    OURCO = ""
                End If
                If Trim(Rs8.Fields("ADD1").Value) <> "" Then
                    ' ADD2 is joined straight after ADD1 with no separator, and only when ADD1 is
                    ' not blank.
                    OURADD1 = Trim(Rs8.Fields("ADD1").Value) & Trim(Rs8.Fields("ADD2").Value)
                Else
                    OURADD1 = ""
                End If
                If Trim(Rs8.Fields("TEL1").Value) <> "" Then
                    OURTEL = "TEL: " & Trim(Rs8.Fields("TEL1").Value)
                Else
                    OURTEL = ""
                End If
                If Trim(Rs8.Fields("FAX1").Value) <> "" Then
                    OURFAX = "FAX: " & Trim(Rs8.Fields("FAX1").Value)
                Else
                    OURFAX = ""
                End If
                If Trim(Rs8.Fields("EMAIL1").Value) <> "" Then
                    OUREMAIL = "E-MAIL: " & Trim(Rs8.Fields("EMAIL1").Value)
                Else
                    OUREMAIL = ""
                End If
            Else
                OURCO = ""
                OURADD1 = ""
                OURADD2 = ""
                OURTEL = ""
                OURFAX = ""
                OUREMAIL = ""
            End If
        Else
            OURCO = ""
            OURADD1 = ""
            OURADD2 = ""
            OURTEL = ""
            OURFAX = ""
            OUREMAIL = ""
            MNAME = ""
            MADD = ""
            MTEL = ""
            MFAX = ""
            MMAIL = ""
        End If
        ' Rs8 may be closed here, so it is reopened before the second lookup.
        If RsOp8 <> "Y" Then
            Call OpenRs8()
        End If
        Rs8.Requery()
        Rs8.Index = "CODE"
        Rs8.Seek(MCSTM, SeekEnum.adSeekFirstEQ)
        If Not Rs8.EOF Then
            If Trim(Rs8.Fields("NAME").Value) <> "" Then
                ' The customer name has MAILCODE added after one space.
                MNAME = Trim(Rs8.Fields("NAME").Value) & " " & Trim(Rs8.Fields("MAILCODE").Value)
            Else
                MNAME = ""
            End If
            If Trim(Rs8.Fields("ADD1").Value) <> "" Then
                MADD = Trim(Rs8.Fields("ADD1").Value) & Trim(Rs8.Fields("ADD2").Value)
            Else
                MADD = ""
            End If
            If Trim(Rs8.Fields("TEL1").Value) <> "" Then
                MTEL = "TEL: " & Trim(Rs8.Fields("TEL1").Value)
            Else
                MTEL = ""
            End If
            If Trim(Rs8.Fields("FAX1").Value) <> "" Then
                MFAX = "FAX: " & Trim(Rs8.Fields("FAX1").Value)
            Else
                MFAX = ""
            End If
            If Trim(Rs8.Fields("EMAIL1").Value) <> "" Then
                MMAIL = "E-MAIL: " & Trim(Rs8.Fields("EMAIL1").Value)
            Else
                MMAIL = ""
            End If
            If Trim(Rs8.Fields("UNINBR").Value) <> "" Then
                MUNI = "統編: " & Trim(Rs8.Fields("UNINBR").Value)
            Else
                MUNI = ""
            End If

        Else
            MNAME = ""
            MADD = ""
            MTEL = ""
            MFAX = ""
            MUNI = ""
            MMAIL = ""
        End If
        ' Rs8 is always closed at the end, so the next call reopens it through OpenRs8. Conn8
        ' stays open when GoVer is LOCAL or AZURE.
        Rs8.Close()
        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
            Conn8.Close()
        End If
        RsOp8 = "N"
    End Sub

    Sub RcrdItemSeek()  '搜尋單頭記錄
        LblNbr1.Visible = True
        LblNbr1.AutoSize = True
        LblNbr1.Top = 300 * ScrRate
        LblNbr1.Left = 0 * ScrRate2
        LblNbr1.Height = 300 * ScrRate
        LblNbr1.Width = 6500 * ScrRate2
        LblNbr1.Text = "請先輸入一個訂單號碼後, 按 ENTER 鍵 !  "
        TxtNbr4.Visible = True
        TxtNbr4.Top = 300 * ScrRate
        TxtNbr4.Left = 6500 * ScrRate2
        TxtNbr4.Height = 300 * ScrRate
        TxtNbr4.Width = 2000 * ScrRate2
        TxtNbr4.Text = ""
        ' Limits input to 14 characters, the same width used for the PINUMBER column in InOutFee.
        TxtNbr4.MaxLength = 14
        TxtNbr4.Focus()
    End Sub

    Private Sub CmdSave_Click1(sender As Object, e As EventArgs) Handles CmdSave.Click
        ' CAC goes to OdFaAcntSave. Every other PRTFORM value goes to PaySave.
        If PRTFORM = "CAC" Then
            Call OdFaAcntSave()
        Else
            Call PaySave()
        End If
    End Sub

    Private Sub CmdDo_Click(sender As Object, e As EventArgs) Handles CmdDo.Click
        If PRTFORM = "CAC" Then
            ' The CAC path accepts "Y" or "y" after trimming. The payment path below accepts only
            ' an exact "Y".
            If Trim(PORN) = "Y" Or Trim(PORN) = "y" Then
                If CaseType = "HKS" Then
                    ' When CaseType is HKS and Text55 is "3", nothing is printed and the form
                    ' stays open.
                    If Trim(Text55.Text) = "3" Then
                    Else
                        Call AmtPrt()
                    End If
                Else
                    Call AmtPrt()
                End If
            Else
                MsgBox("處理好了 !!!!")
                ' Resources are closed before the form closes, and then EXPALL is shown again.
                Call CloseRsConn()
                Me.Close()
                EXPALL.Show()
            End If
        Else
            If PORN = "Y" Then
                Call AmtPayPrt()
            Else
                MsgBox("處理好了 !!!!")
                Call CloseRsConn()
                Me.Close()
                EXPALL.Show()
            End If
        End If
    End Sub

End Class
