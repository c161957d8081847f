' Writes computed order, advance and unpaid amounts into the current Rs5 row. Lays out this form
' with a two-column list of Rs5 rows, or closes everything when Rs5 is empty. Fills the header
' text for our company and the customer from Rs8. The three methods share module-level recordsets,
' their RsOp open flags and many amount and text fields. CacS3 uses Rs8 without checking RsOp8, so
' Rs8 must already be open when it runs. OurNameChk opens Rs8 only if it is not open, and always
' closes it and its connection at the end.
Imports ADODB

Partial Public Class ExpAcntToExcel
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Works on whichever Rs5 row is current, since it never moves Rs5, and saves that row at the
    ''' end with Update.
    ''' </summary>
    Public Sub CacS3()
        'PPINO: 'P/O #' MADR: Plant's Rest Advance Amount
        Rs8.Requery()
        ' Index is set before Seek so the lookup runs on the CODE key. A miss leaves EOF true, and
        ' the short name is then blank.
        Rs8.Index = "CODE"
        Rs8.Seek(ACFA)
        If Rs8.EOF = False Then
            MSINM = CType(Rs8.Fields("SNME").Value, String)
        Else
            MSINM = ""
        End If

        Rs5.Fields("PINUMBER").Value = OPKPI
        Rs5.Fields("CODE").Value = ACFA
        Rs5.Fields("SNME").Value = MSINM
        ' Format with "#########0" rounds to a whole number, so 1234.6 is stored as 1235. SAMT
        ' itself is then rounded too, so every later amount uses the whole-number value.
        Rs5.Fields("PSHAMT").Value = CDbl(Format(SAMT, "#########0"))
        SAMT = CDbl(Format(SAMT, "#########0"))
        Rs5.Fields("PKODR").Value = PPINO
        Rs5.Fields("PKNO").Value = OPKBT
        Rs5.Fields("ADVAMT").Value = MADV
        Rs5.Fields("ADVREST").Value = MADR
        Rs5.Fields("ADVUSED").Value = MADU
        Rs5.Fields("ODRAMT").Value = MODAM
        Rs5.Fields("NETAMT").Value = MODNE
        Rs5.Fields("DSCNT").Value = MODNT
        Rs5.Fields("DSCNTAMT").Value = MODDA
        Rs5.Fields("ODRNBR").Value = MODNB
        Rs5.Fields("UNINVNBR").Value = MUNIB
        Rs5.Fields("PDCNTAMT").Value = CDbl(Format((SAMT * MODNT) / 100, "#########0"))
        Rs5.Fields("PDCNTAMT").Value = CDbl(Format((SAMT * MODNT) / 100, "#########0"))
        ' Discount amount is SAMT times the MODNT percent, rounded. For example, SAMT 1235 and
        ' MODNT 8 give 98.8, which becomes 99.
        Dim PDAMT As Object = CDbl(Format((SAMT * MODNT) / 100, "#########0"))
        ' A null TFRMRK always gets unpaid amounts, and the mark is set to an empty string. A mark
        ' of exactly "N " (with a trailing space) leaves the unpaid fields untouched. Any other
        ' mark fills them when UNNETAMT is empty or zero. When UNNETAMT already holds an amount,
        ' they are filled only if PREO is Y or y.
        If IsDBNull(Rs5.Fields("TFRMRK").Value) = False Then
            If Rs5.Fields("TFRMRK").Value <> "N " Then
                If IsDBNull(Rs5.Fields("UNNETAMT").Value) Or Rs5.Fields("UNNETAMT").Value = 0 Then
                    Rs5.Fields("UNPCNT").Value = UNIP
                    ' Unpaid net is the discounted amount times the UNIP percent. Tax is 5% of the
                    ' unrounded net, rounded on its own. The invoice amount adds the two rounded
                    ' values. For example, SAMT 1235, PDAMT 99 and UNIP 50 give 568 net and tax
                    ' 28.4, so 28 tax and 596 invoice.
                    Rs5.Fields("UNNETAMT").Value = CDbl(Format(((SAMT - PDAMT) * UNIP) / 100, "#########0"))       'Product Price :Un-Netamt
                    Rs5.Fields("UNTAXAMT").Value = CDbl(Format((((SAMT - PDAMT) * UNIP) / 100) * 0.05, "#########0"))       'Product Price :Un-Taxamt
                    Rs5.Fields("UNINVAMT").Value = CDbl(Format(((SAMT - PDAMT) * UNIP) / 100, "#########0")) + CDbl(Format((((SAMT - PDAMT) * UNIP) / 100) * 0.05, "#########0"))         'Product Price :Un-INvamt
                Else
                    If Trim(PREO) = "Y" Or Trim(PREO) = "y" Then
                        Rs5.Fields("UNPCNT").Value = UNIP
                        Rs5.Fields("UNNETAMT").Value = CDbl(Format(((SAMT - PDAMT) * UNIP) / 100, "#########0"))       'Product Price :Un-Netamt
                        Rs5.Fields("UNTAXAMT").Value = CDbl(Format((((SAMT - PDAMT) * UNIP) / 100) * 0.05, "#########0"))       'Product Price :Un-Taxamt
                        Rs5.Fields("UNINVAMT").Value = CDbl(Format(((SAMT - PDAMT) * UNIP) / 100, "#########0")) + CDbl(Format((((SAMT - PDAMT) * UNIP) / 100) * 0.05, "#########0"))         'Product Price :Un-INvamt
                    Else
                    End If
                End If
            Else
            End If
        Else
            Rs5.Fields("TFRMRK").Value = ""
            Rs5.Fields("UNPCNT").Value = UNIP
            Rs5.Fields("UNNETAMT").Value = CDbl(Format(((SAMT - PDAMT) * UNIP) / 100, "#########0"))       'Product Price :Un-Netamt
            Rs5.Fields("UNTAXAMT").Value = CDbl(Format((((SAMT - PDAMT) * UNIP) / 100) * 0.05, "#########0"))       'Product Price :Un-Taxamt
            Rs5.Fields("UNINVAMT").Value = CDbl(Format(((SAMT - PDAMT) * UNIP) / 100, "#########0")) + CDbl(Format((((SAMT - PDAMT) * UNIP) / 100) * 0.05, "#########0"))         'Product Price :Un-INvamt
        End If
        Rs5.Update()
    End Sub

    Public Sub InOutFee()
        ControlHide()
        ' Vertical sizes scale by ScrRate and horizontal sizes by ScrRate2.
        Me.Top = 0 * ScrRate
        Me.Left = 0 * ScrRate2
        Me.Height = 7200 * ScrRate
        Me.Width = 9600 * ScrRate2
        ' List1 stays hidden and takes each row's ITMREC in the same loop that fills List2. An
        ' index in either list therefore refers to the same Rs5 row.
        List1.Visible = False
        List1.Top = 275 * ScrRate
        List1.Left = 0 * ScrRate2
        List1.Height = 6825 * ScrRate
        List1.Width = 3600 * ScrRate2
        List2.Visible = True
        List2.Top = 275 * ScrRate
        List2.Left = 0 * ScrRate2
        List2.Height = 6825 * ScrRate
        List2.Width = 3600 * ScrRate2
        LabelItem.Visible = True
        LabelItem.Top = 0 * ScrRate
        LabelItem.Left = 0 * ScrRate2
        LabelItem.Height = 275 * ScrRate
        LabelItem.Width = 3600 * ScrRate2
        LabelItem.Text = "請選你要的那筆資料點兩下"
        ' Lists are rebuilt only when ListChg is "1" or "R". Otherwise the earlier entries and
        ' NoItem stay as they were.
        If ListChg = "1" Or ListChg = "R" Then
            List1.Items.Clear()
            List2.Items.Clear()
            Me.Text = "**********  系統調檔中, 請稍待 !  **********"
            ' With no rows, the method closes recordsets 5, 4 and 1, marks their flags "N", closes
            ' this form and returns to EXPALL. NoItem "Y" then skips the button setup below.
            If Rs5.RecordCount = 0 Then
                NoItem = "Y"
                MsgBox("此張訂單沒有任何工廠代碼資料 !! 無帳可算 !!! ")
                Rs5.Close()
                Conn5.Close()
                RsOp5 = "N"
                Rs4.Close()
                Conn4.Close()
                RsOp4 = "N"
                Rs1.Close()
                Conn1.Close()
                RsOp1 = "N"
                CloseRsConn()
                Me.Close()
                EXPALL.Show()
            Else
                NoItem = "N"
                TAMT = 0
                Rs5.Requery()
                ' The CODE index is set before MoveFirst so the rows are walked in that index's
                ' order.
                Rs5.Index = "CODE"
                Rs5.MoveFirst()
                Do Until Rs5.EOF <> False
                    ITMSTRG = Rs5.Fields("ITMREC").Value
                    ' Builds fixed-width columns padded with spaces to 8, 8 and 14 characters. For
                    ' example, code "A12" is followed by 5 spaces. The Courier New font below is
                    ' monospaced, so the columns line up.
                    ITMSTRG2 = Rs5.Fields("CODE").Value & Space(8 - Len(Rs5.Fields("CODE").Value)) & " " & Rs5.Fields("SNME").Value & Space(8 - Len(Rs5.Fields("SNME").Value)) &
                        " " & Rs5.Fields("PINUMBER").Value & Space(14 - Len(Rs5.Fields("PINUMBER").Value))
                    List1.Items.Add(ITMSTRG)
                    List2.Font = New Font("COURIER NEW", CSng(9 * FontRate), FontStyle.Underline)
                    List2.Items.Add(ITMSTRG2)
                    Rs5.MoveNext()
                Loop
            End If
        End If
        If NoItem = "N" Then
            If ExpTableStru.PRTFORM = "CAC" Then
                Me.Text = "應付貨款補,扣款添修... 總貨款: " + Format(AllNetAmt, "###,###,##0.00") + " 應稅: " + Format(AllTaxAmt, "##,###,##0.00") + " 總應付: " + Format(AllTtlAmt, "###,###,##0.00")
            End If

            CmdSave.Visible = True
            ' The two buttons split the width right of List2 equally: 9600 minus 3600 leaves 6000,
            ' or 3000 each before scaling.
            CmdSave.Top = Me.Height - 800 * ScrRate
            CmdSave.Left = List2.Left + List2.Width
            CmdSave.Height = 700 * ScrRate
            CmdSave.Width = (9600 * ScrRate2 - List2.Width) / 2
            CmdSave.Text = "修改好後請點此一下或按PAGEDOWN存檔"
            CmdGo.Visible = True
            CmdGo.Top = CmdSave.Top
            CmdGo.Left = CmdSave.Left + CmdSave.Width
            CmdGo.Height = 700 * ScrRate
            CmdGo.Width = (9600 * ScrRate2 - List2.Width) / 2
            CmdGo.Text = "全部改好後點此處繼續做"
            List2.Focus()
        End If
    End Sub

    Public Sub OurNameChk()
        ' A blank code clears both our fields and the customer fields. The customer lookup below
        ' still runs and refills the M fields.
        If Trim(Text5(0).Text) <> "" Then
            If RsOp8 <> "Y" Then
                OpenRs8()
            End If
            Rs8.Requery()
            Rs8.Index = "CODE"
            Rs8.Seek(Trim(Text5(0).Text))
            If Rs8.EOF = False Then
                If Trim(Rs8.Fields("NAME").Value) <> "" Then
                    OURCO = Trim(Rs8.Fields("NAME").Value)
                Else
                    OURCO = ""
                End If
                If Trim(Rs8.Fields("ADD1").Value) <> "" Then
                    ' ADD1 and ADD2 are joined with no separator, and only when ADD1 is not blank.
                    OURADD1 = Trim(Rs8.Fields("ADD1").Value) + Trim(Rs8.Fields("ADD2").Value)
                Else
                    OURADD1 = ""
                End If
                If Trim(Rs8.Fields("TEL1").Value) <> "" Then
                    OURTEL = "TEL: " + Trim(Rs8.Fields("TEL1").Value)
                Else
                    OURTEL = ""
                End If
                If Trim(Rs8.Fields("FAX1").Value) <> "" Then
                    OURFAX = "FAX: " + Trim(Rs8.Fields("FAX1").Value)
                Else
                    OURFAX = ""
                End If
                If Trim(Rs8.Fields("EMAIL1").Value) <> "" Then
                    OUREMAIL = "E-MAIL: " + Trim(Rs8.Fields("EMAIL1").Value)
                Else
                    OUREMAIL = ""
                End If
            Else
                OURCO = ""
                OURADD1 = ""
                ' OURADD2 is only ever cleared in this method, never filled.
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
        If RsOp8 <> "Y" Then
            OpenRs8()
        End If
        Rs8.Requery()
        Rs8.Index = "CODE"
        ' The customer lookup is keyed by ExpTableStru.MCSTM. MAILCODE is appended to the name
        ' after a space.
        Rs8.Seek(ExpTableStru.MCSTM)
        If Rs8.EOF = False Then
            If Trim(Rs8.Fields("NAME").Value) <> "" Then
                MNAME = Trim(Rs8.Fields("NAME").Value) + " " + Trim(Rs8.Fields("MAILCODE").Value)
            Else
                MNAME = ""
            End If
            If Trim(Rs8.Fields("ADD1").Value) <> "" Then
                MADD = Trim(Rs8.Fields("ADD1").Value) + Trim(Rs8.Fields("ADD2").Value)
            Else
                MADD = ""
            End If
            If Trim(Rs8.Fields("TEL1").Value) <> "" Then
                MTEL = "TEL: " + Trim(Rs8.Fields("TEL1").Value)
            Else
                MTEL = ""
            End If
            If Trim(Rs8.Fields("FAX1").Value) <> "" Then
                MFAX = "FAX: " + Trim(Rs8.Fields("FAX1").Value)
            Else
                MFAX = ""
            End If
            If Trim(Rs8.Fields("EMAIL1").Value) <> "" Then
                MMAIL = "E-MAIL: " + Trim(Rs8.Fields("EMAIL1").Value)
            Else
                MMAIL = ""
            End If
            ' MUNI is set only in this lookup, so it ends up filled or blank on every path through
            ' the method.
            If Trim(Rs8.Fields("UNINBR").Value) <> "" Then
                MUNI = "統編: " + Trim(Rs8.Fields("UNINBR").Value)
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
        ' Closing Rs8 and setting RsOp8 to "N" makes the next caller reopen it through OpenRs8.
        Rs8.Close()
        Conn8.Close()
        RsOp8 = "N"

    End Sub

End Class
