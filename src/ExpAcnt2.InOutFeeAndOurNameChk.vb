' Lays out the form so order records from Rs5 can be picked from a list, looks up name and contact
' lines for two parties in Rs8, and routes the save and continue buttons. InOutFee fills two
' parallel lists: the hidden List1 holds each record's ITMREC and the visible List2 holds padded
' text in the same order, so one index picks both. Shared module state steers the flow: ListChg
' decides whether the lists are rebuilt, NoItem carries the empty-order result, and PRTFORM and
' PORN choose the save and print routines. The RsOp flags track open recordsets: "Y" means open
' and "N" means closed.
Imports ADODB
Partial Public Class ExpAcnt2
    Inherits System.Windows.Forms.Form

    Public Sub InOutFee()
        ControlHide()
        Me.Top = ScrRate * 0
        Me.Left = ScrRate2 * 0
        Me.Height = ScrRate * 7200
        Me.Width = ScrRate2 * 9600
        List1.Visible = False
        List1.Top = ScrRate * 275
        List1.Left = ScrRate2 * 0
        List1.Height = ScrRate * 6825
        List1.Width = ScrRate2 * 3600
        List2.Visible = True
        List2.Top = ScrRate * 275
        List2.Left = ScrRate2 * 0
        List2.Height = ScrRate * 6825
        List2.Width = ScrRate2 * 3600
        LabelItem.Visible = True
        LabelItem.Top = ScrRate * 0
        LabelItem.Left = ScrRate2 * 0
        LabelItem.Height = ScrRate * 275
        LabelItem.Width = ScrRate2 * 3600
        LabelItem.Text = "請選你要的那筆資料點兩下"
        ' The lists are rebuilt only when ListChg is "1" or "R". Otherwise the existing items
        ' stay, and the NoItem value from an earlier call still decides whether the buttons
        ' appear.
        If ListChg = "1" Or ListChg = "R" Then
            List1.Items.Clear()
            List2.Items.Clear()
            Me.Text = "**********  系統調檔中, 請稍待 !  **********"
            ' An order with no records closes Rs5, Rs4 and Rs1 and their connections, marks each
            ' flag "N", closes this form and returns to EXPALL.
            If Rs5.RecordCount = 0 Then
                NoItem = "Y"
                MsgBox("此張訂單沒有任何工廠代碼資料 !! 無帳可算 !!!")
                Rs5.Close()
                Conn5.Close()
                RsOp5 = "N"
                Rs4.Close()
                Conn4.Close()
                RsOp4 = "N"
                Rs1.Close()
                Conn1.Close()
                RsOp1 = "N"
                Call CloseRsConn()
                Me.Close()
                EXPALL.Show()
            Else
                NoItem = "N"
                TAMT = 0
                ' Requery picks up saved changes, and the CODE index makes MoveFirst walk the
                ' records in code order.
                Rs5.Requery()
                Rs5.Index = "CODE"
                Rs5.MoveFirst()
                Do While Not Rs5.EOF
                    ITMSTRG = Rs5.Fields("ITMREC").Value
                    ' Each column is padded to a fixed width so List2 lines up. For example, a
                    ' CODE of "A12" gets five spaces to fill 8 columns, then one separating space.
                    ITMSTRG2 = Rs5.Fields("CODE").Value & Space(8 - Len(Rs5.Fields("CODE").Value)) & " " & Rs5.Fields("SNME").Value & Space(8 - Len(Rs5.Fields("SNME").Value)) & " " & Rs5.Fields("PINUMBER").Value & Space(14 - Len(Rs5.Fields("PINUMBER").Value))
                    List1.Items.Add(ITMSTRG)
                    List2.Items.Add(ITMSTRG2)
                    Rs5.MoveNext()
                Loop
            End If
        End If
        If NoItem = "N" Then
            If PRTFORM = "CAC" Then
                ' Totals are shown with thousands separators and two decimals. For example,
                ' 1234567.5 is shown as "1,234,567.50".
                Me.Text = "應付貨款補,扣款添修... 總貨款: " & Format(AllNetAmt, "###,###,##0.00") & " 應稅: " & Format(AllTaxAmt, "##,###,##0.00") & " 總應付: " & Format(AllTtlAmt, "###,###,##0.00")
            End If
            CmdSave.Visible = True
            CmdSave.Top = Me.Height - ScrRate * 800
            CmdSave.Left = List2.Left + List2.Width
            CmdSave.Height = ScrRate * 700
            ' Each button gets half of the width to the right of List2: (9600 − 3600) / 2 = 3000
            ' units scaled by ScrRate2. CmdGo starts where CmdSave ends, so the two fill that area
            ' side by side.
            CmdSave.Width = (ScrRate2 * 9600 - List2.Width) / 2
            CmdSave.Text = "修改好後請點此一下或按PAGEDOWN存檔"
            CmdGo.Visible = True
            CmdGo.Top = CmdSave.Top
            CmdGo.Left = CmdSave.Left + CmdSave.Width
            CmdGo.Height = ScrRate * 700
            CmdGo.Width = (ScrRate2 * 9600 - List2.Width) / 2
            CmdGo.Text = "全部改好後點此處繼續做"
            List2.Focus()
        End If
    End Sub
    Public Sub OurNameChk()
        ' A blank Text5(0) code clears both our-company and M fields, and no lookup is made for
        ' our company.
        If Trim(Text5(0).Text) <> "" Then
            If RsOp8 <> "Y" Then Call OpenRs8()
            Rs8.Requery()
            Rs8.Index = "CODE"
            ' Seek with option 1 positions on the first record whose CODE equals the key. If no
            ' record matches, EOF is set, and the else branch clears the fields.
            Rs8.Seek(Trim(Text5(0).Text), 1)
            If Not Rs8.EOF Then
                If Trim(Rs8.Fields("NAME").Value) <> "" Then
                    OURCO = Trim(Rs8.Fields("NAME").Value)
                Else
                    OURCO = ""
                End If
                If Trim(Rs8.Fields("ADD1").Value) <> "" Then
                    ' ADD1 and ADD2 are joined with no separator, and only when ADD1 is not blank.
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
        ' The lookup for MCSTM runs whatever happened with Text5(0). It reopens Rs8 if the first
        ' part did not open it.
        If RsOp8 <> "Y" Then Call OpenRs8()
        Rs8.Requery()
        Rs8.Index = "CODE"
        Rs8.Seek(MCSTM, 1)
        If Not Rs8.EOF Then
            If Trim(Rs8.Fields("NAME").Value) <> "" Then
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
            ' A blank UNINBR gives an empty MUNI, so the caller can print the line only when it
            ' has a value.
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
        ' Rs8 is closed and its flag set to "N", so the next call reopens it through OpenRs8.
        Rs8.Close()
        Conn8.Close()
        RsOp8 = "N"
    End Sub
    Public Sub EngTitle()
    End Sub
    Public Sub RcrdItemSeek()
        LblNbr(1).Visible = True
        LblNbr(1).AutoSize = True
        LblNbr(1).RightToLeft = RightToLeft.Yes
        LblNbr(1).Top = ScrRate * 300
        LblNbr(1).Left = ScrRate2 * 0
        LblNbr(1).Height = ScrRate * 300
        LblNbr(1).Width = ScrRate2 * 6500
        LblNbr(1).Text = "請先輸入一個訂單號碼後, 按 ENTER 鍵 !  "
        TxtNbr(4).Visible = True
        TxtNbr(4).Top = ScrRate * 300
        ' The text box starts at 6500, where the label's width ends, and the label is
        ' right-to-left so its prompt sits next to the box. MaxLength 14 is the same width as the
        ' PINUMBER column in the list.
        TxtNbr(4).Left = ScrRate2 * 6500
        TxtNbr(4).Height = ScrRate * 300
        TxtNbr(4).Width = ScrRate2 * 2000
        TxtNbr(4).Text = ""
        TxtNbr(4).MaxLength = 14
        TxtNbr(4).Focus()
    End Sub
    ''' <summary>
    ''' In the CAC mode, OdFaAcntSave is used. Any other PRTFORM value goes to PaySave.
    ''' </summary>
    Private Sub CmdSave_Click()
        If PRTFORM = "CAC" Then
            Call OdFaAcntSave()
        Else
            Call PaySave()
        End If
    End Sub
    Private Sub CmdGo_Click()
        If PRTFORM = "CAC" Then
            ' In the CAC mode, PORN may be "Y" or "y" after trimming. For an HKS case whose
            ' Text5(5) is "3", nothing is printed and the form stays open.
            If Trim(PORN) = "Y" Or Trim(PORN) = "y" Then
                If CaseType = "HKS" Then
                    If Trim(Text5(5).Text) = "3" Then
                    Else
                        Call AmtPrt()
                    End If
                Else
                    Call AmtPrt()
                End If
            Else
                MsgBox("處理好了 !!!!")
                Call CloseRsConn()
                Me.Close()
                EXPALL.Show()
            End If
        Else
            ' The non-CAC branch prints only when PORN is exactly "Y". Any other value ends the
            ' job and returns to EXPALL.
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
