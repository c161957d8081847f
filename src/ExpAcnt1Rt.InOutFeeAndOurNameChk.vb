' This partial form class lets a user adjust payables against a list of factory codes, and looks
' up company and customer contact strings from a code table. It also prompts for an order number
' and routes the save and continue buttons. InOutFee fills two parallel lists from Rs5. The hidden
' List1 holds each row's ITMREC value and the visible List2 shows formatted text at the same
' index, so a pick in List2 maps to List1 by position. OurNameChk reads Rs8 twice and then closes
' it, keeping the RsOp8 flag in step so the next caller reopens it. Both button handlers branch on
' whether PRTFORM is "CAC".
Imports ADODB
Imports VB = Microsoft.VisualBasic
Partial Public Class ExpAcnt1Rt
    Inherits System.Windows.Forms.Form

    Friend WithEvents Label210 As System.Windows.Forms.Label

    ''' <summary>
    ''' Reset to 0 each time InOutFee reloads the lists.
    ''' </summary>
    Dim TAMT
    Dim MNAME As String
    Dim MUNI As String
    Dim ITMSTRG
    Dim ITMSTRG2
    ''' <summary>
    ''' Set to "Y" when Rs5 has no rows and "N" once the lists are loaded; only "N" lays out the
    ''' buttons.
    ''' </summary>
    Dim NoItem
#Region "InvoiceItemListPrt"
    ''' <summary>
    ''' Lays out the form, lists and label in ScrRate-scaled units, and reloads the lists only when
    ''' ListChg asks for it.
    ''' </summary>
    Sub InOutFee()       '應付貨款補,扣款添修...
        ControlHide()
        Me.Top = ScrRate * 0
        Me.Left = ScrRate2 * 0
        Me.Height = ScrRate * 7200
        Me.Width = ScrRate2 * 9600

        List1.Visible = False
        List1.Top = Me.Top + (ScrRate * 275)
        List1.Left = Me.Left + (ScrRate2 * 0)
        List1.Height = ScrRate * 6825
        List1.Width = ScrRate2 * 3600

        List2.Visible = True
        List2.Top = Me.Top + (ScrRate * 275)
        List2.Left = Me.Left + (ScrRate2 * 0)
        List2.Height = ScrRate * 6825
        List2.Width = ScrRate2 * 3600

        Label210.Visible = True
        Label210.Top = Me.Top + (ScrRate * 0)
        Label210.Left = ScrRate2 * 0
        Label210.Height = ScrRate * 275
        Label210.Width = ScrRate2 * 3600
        Label210.Text = "請選你要的那筆資料點兩下"
        ' For any other ListChg value the old list contents and the previous NoItem value are
        ' kept.
        If ListChg = "1" Or ListChg = "R" Then
            List1.Items.Clear()
            List2.Items.Clear()
            Me.Text = "**********  系統調檔中, 請稍待 !  **********"
            ' With no rows, both recordsets and connections are closed and their flags set to "N"
            ' so other code treats them as closed, then the form hands control back to EXPALL.
            If Rs5.RecordCount = 0 Then
                NoItem = "Y"
                MsgBox("此張訂單沒有任何工廠代碼資料 !! 無帳可算 !!!")
                Rs5.Close()
                Conn5.Close()
                RsOp5 = "N"
                Rs4.Close()
                Conn4.Close()
                RsOp4 = "N"
                CloseRsConn()
                Me.Close()
                EXPALL.Show()
            Else
                NoItem = "N"
                TAMT = 0
                ' The requery comes before the index and MoveFirst, so the walk sees current data
                ' ordered by CODE.
                Rs5.Requery()
                Rs5.Index = "CODE"             'po & 總單檔 - 工廠簽退 送出 - 集貨組人員輸入資料
                Rs5.MoveFirst()
                Do While Rs5.EOF = False
                    ITMSTRG = Rs5.Fields("ITMREC").Value
                    ' CODE and SNME are padded to 8 characters and PINUMBER to 14, so columns line
                    ' up in the fixed-width Courier New font; for example, CODE "A12" gets 5
                    ' padding spaces plus one separator space.
                    ITMSTRG2 = Rs5.Fields("CODE").Value & Space(8 - Len(Rs5.Fields("CODE").Value)) & " " & Rs5.Fields("SNME").Value & Space(8 - Len(Rs5.Fields("SNME").Value)) & " " & Rs5.Fields("PINUMBER").Value & Space(14 - Len(Rs5.Fields("PINUMBER").Value))
                    List1.Items.Add(ITMSTRG)
                    List2.Font = New System.Drawing.Font("COURIER NEW", CSng(FontRate * 9), Drawing.FontStyle.Underline)
                    List2.Items.Add(ITMSTRG2)
                    Rs5.MoveNext()
                Loop
            End If
        End If
        If NoItem = "N" Then
            ' The window title shows the totals only in CAC mode.
            If PRTFORM = "CAC" Then
                Me.Text = "應付貨款補,扣款添修... 總貨款: " & Format(AllNetAmt, "###,###,##0.00") & " 應稅: " & Format(AllTaxAmt, "##,###,##0.00") & " 總應付: " & Format(AllTtlAmt, "###,###,##0.00")
            End If
            CmdSave.Visible = True
            CmdSave.Top = Me.Height - (ScrRate * 800)
            CmdSave.Left = List2.Left + List2.Width
            CmdSave.Height = ScrRate * 700
            ' The two buttons split the width to the right of List2 evenly; with ScrRate2 at 1 and
            ' List2 3600 wide, each button is (9600-3600)/2 = 3000 wide.
            CmdSave.Width = (ScrRate2 * 9600 - List2.Width) / 2
            CmdSave.Text = "修改好後請點此一下或按PAGEDOWN存檔"

            CmdDo.Visible = True
            CmdDo.Top = CmdSave.Top
            CmdDo.Left = CmdSave.Left + CmdSave.Width
            CmdDo.Height = ScrRate * 700
            CmdDo.Width = (ScrRate2 * 9600 - List2.Width) / 2
            CmdDo.Text = "全部改好後點此處繼續做"
            List2.Focus()
        End If
    End Sub

    Sub OurNameChk()
        ' A blank Text50 clears the company and customer strings; the customer strings are then
        ' refilled by the second lookup below.
        If Trim(Text50.Text) <> "" Then
            If RsOp8 <> "Y" Then
                OpenRs8()
            End If
            Rs8.Requery()
            Rs8.Index = "CODE"
            Rs8.Seek((Trim(Text50.Text)))
            If Rs8.EOF = False Then
                If Trim(Rs8.Fields("NAME").Value) <> "" Then
                    OURCO = Trim(Rs8.Fields("NAME").Value)
                Else
                    OURCO = ""
                End If
                ' ADD2 is appended only when ADD1 is not blank, and OURADD2 is left unchanged when
                ' a row is found.
                If Trim(Rs8.Fields("ADD1").Value) <> "" Then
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
        ' This second lookup, by MCSTM, runs whatever Text50 holds, reopening Rs8 if the first
        ' branch did not.
        If RsOp8 <> "Y" Then
            OpenRs8()
        End If
        Rs8.Requery()
        Rs8.Index = "CODE"
        Rs8.Seek((MCSTM))
        If Rs8.EOF = False Then
            If Trim(Rs8.Fields("NAME").Value) <> "" Then
                ' The customer name carries MAILCODE after a space; MUNI is set only here, with
                ' the 統編 prefix.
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
        ' Rs8 is always closed, but Conn8 stays open in LOCAL and AZURE modes; setting RsOp8 to
        ' "N" makes the next call go through OpenRs8 again.
        Rs8.Close()
        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
            Conn8.Close()
        End If
        RsOp8 = "N"
    End Sub
    ''' <summary>
    ''' Places the prompt and the order-number box on one row; the 14-character limit matches the
    ''' PINUMBER column width used in InOutFee.
    ''' </summary>
    Sub RcrdItemSeek()
        LblNbr1.Visible = True
        LblNbr1.AutoSize = True
        LblNbr1.Top = ScrRate * 300
        LblNbr1.Left = ScrRate2 * 0
        LblNbr1.Height = ScrRate * 300
        LblNbr1.Width = ScrRate2 * 6500
        LblNbr1.Text = "請先輸入一個訂單號碼後, 按 ENTER 鍵 !  "
        TxtNbr4.Visible = True
        TxtNbr4.Top = ScrRate * 300
        TxtNbr4.Left = ScrRate2 * 6500
        TxtNbr4.Height = ScrRate * 300
        TxtNbr4.Width = ScrRate2 * 2000
        TxtNbr4.Text = ""
        TxtNbr4.MaxLength = 14
        TxtNbr4.Focus()
    End Sub
    ''' <summary>
    ''' CAC mode saves through OdFaAcntSave, while every other mode uses PaySave.
    ''' </summary>
    Private Sub CmdSave_Click1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdSave.Click
        If PRTFORM = "CAC" Then
            OdFaAcntSave()
        Else
            PaySave()
        End If
    End Sub

    ''' <summary>
    ''' In CAC mode a PORN of "Y" or "y" leads to printing; otherwise the form closes and returns to
    ''' EXPALL.
    ''' </summary>
    Private Sub CmdDo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdDo.Click
        If PRTFORM = "CAC" Then
            If Trim(PORN) = "Y" Or Trim(PORN) = "y" Then
                If CaseType = "HKS" Then
                    ' For HKS with Text55 "3", nothing is printed and the form stays open.
                    If Trim(Text55.Text) = "3" Then            '=== MARK ON 2019/04/01 改成直接送出去,由集貨組最後輸入後再列印
                    Else
                        AmtPrt()
                    End If
                Else
                    AmtPrt()
                End If
            Else
                MsgBox("處理好了 !!!!")
                CloseRsConn()
                Me.Close()
                EXPALL.Show()
            End If
        Else
            ' Outside CAC only an uppercase "Y" prints, and the other branch closes connections
            ' but leaves the form open.
            If PORN = "Y" Then
                AmtPayPrt()
            Else
                MsgBox("處理好了 !!!!")
                CloseRsConn()
            End If
        End If
    End Sub
#End Region
End Class
