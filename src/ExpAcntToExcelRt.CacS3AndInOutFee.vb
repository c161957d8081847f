' Holds two routines of a form that share the Rs5 recordset and module-level totals set elsewhere.
' CacS3 looks up a name in Rs8 by ACFA and fills the current Rs5 row with rounded totals and a
' discount. Depending on the TFRMRK mark, it also fills a net amount, a 5% tax and their sum, then
' saves the row. InOutFee lays out the form and, when ListChg asks for a refresh, loads every Rs5
' row into two lists kept in the same order. If Rs5 has no rows, it instead closes the recordsets
' and connections and shows EXPALL.
Partial Public Class ExpAcntToExcelRt
    Inherits System.Windows.Forms.Form

    Dim TAMT As Object
    ''' <summary>
    ''' NoItem is only set when InOutFee rebuilds the lists, so if ListChg skips the rebuild, the
    ''' value from the previous call decides whether the buttons are shown.
    ''' </summary>
    Dim ITMSTRG, ITMSTRG2, ListChg, NoItem As Object

    Public Sub CacS3()
        Rs8.Requery() : Rs8.Index = "CODE" : Rs8.Seek(ACFA) '客戶檔
        ' If no Rs8 row matches ACFA, the name is blanked so no value from an earlier lookup is
        ' carried over.
        If Not Rs8.EOF Then MSINM = Rs8.Fields("SNME").Value Else MSINM = ""
        Rs5.Fields("PINUMBER").Value = OPKPI
        Rs5.Fields("CODE").Value = ACFA
        Rs5.Fields("SNME").Value = MSINM


        ' Each total is rounded to a whole number both in the row and in the variable, so later
        ' formulas work from the rounded value.
        Rs5.Fields("PSHAMT").Value = CDbl(Format(SAMT, "#########0")) : SAMT = CDbl(Format(SAMT, "#########0"))

        Rs5.Fields("PSTKAMT").Value = CDbl(Format(SINSTKAMT, "#########0")) : SINSTKAMT = CDbl(Format(SINSTKAMT, "#########0"))

        Rs5.Fields("STAMT").Value = CDbl(Format(SOUTSTKAMT, "#########0")) : SOUTSTKAMT = CDbl(Format(SOUTSTKAMT, "#########0"))


        Rs5.Fields("PKODR").Value = PPINO
        Rs5.Fields("PKNO").Value = OPKBT '2013/09/12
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
        ' Keeps the rounded discount in a local variable for the formulas below; e.g. SAMT 1000
        ' and MODNT 5 give 50.
        Dim PDCNTAMT As Object = CDbl(Format((SAMT * MODNT) / 100, "#########0"))

        '(1)未稅 無運費 (2)未稅 有運
        If Not IsDBNull(Rs5.Fields("TFRMRK").Value) Then
            ' Any non-null mark other than "N " (with its trailing space) is recomputed. An
            ' existing nonzero net amount is kept unless PREO is Y or y.
            If Rs5.Fields("TFRMRK").Value <> "N " Then '-- 未稅
                If IsDBNull(Rs5.Fields("UNNETAMT").Value) Or Rs5.Fields("UNNETAMT").Value = 0 Then
                    Rs5.Fields("UNPCNT").Value = UNIP
                    ' Net amount is the discounted total times UNIP percent; e.g. (1000 - 50) * 80
                    ' / 100 = 760, which gives tax 38 and an invoice amount of 798.
                    Rs5.Fields("UNNETAMT").Value = CDbl(Format(((SAMT - PDCNTAMT) * UNIP) / 100, "#########0"))
                    Rs5.Fields("UNTAXAMT").Value = CDbl(Format((((SAMT - PDCNTAMT) * UNIP) / 100) * 0.05, "#########0"))

                    ' The invoice amount adds the separately rounded net and tax, so it matches
                    ' the two stored fields exactly.
                    Rs5.Fields("UNINVAMT").Value = CDbl(Format(((SAMT - PDCNTAMT) * UNIP) / 100, "#########0")) + CDbl(Format((((SAMT - PDCNTAMT) * UNIP) / 100) * 0.05, "#########0"))
                Else
                    If Trim(PREO) = "Y" Or Trim(PREO) = "y" Then
                        Rs5.Fields("UNPCNT").Value = UNIP
                        Rs5.Fields("UNNETAMT").Value = CDbl(Format(((SAMT - PDCNTAMT) * UNIP) / 100, "#########0"))
                        Rs5.Fields("UNTAXAMT").Value = CDbl(Format((((SAMT - PDCNTAMT) * UNIP) / 100) * 0.05, "#########0"))
                        Rs5.Fields("UNINVAMT").Value = CDbl(Format(((SAMT - PDCNTAMT) * UNIP) / 100, "#########0")) + CDbl(Format((((SAMT - PDCNTAMT) * UNIP) / 100) * 0.05, "#########0"))
                    End If
                End If
            End If
        Else
            ' A null mark is replaced by an empty string and the amounts are always computed.
            Rs5.Fields("TFRMRK").Value = "" '-- 未稅
            Rs5.Fields("UNPCNT").Value = UNIP
            Rs5.Fields("UNNETAMT").Value = CDbl(Format(((SAMT - PDCNTAMT) * UNIP) / 100, "#########0"))
            Rs5.Fields("UNTAXAMT").Value = CDbl(Format((((SAMT - PDCNTAMT) * UNIP) / 100) * 0.05, "#########0"))

            Rs5.Fields("UNINVAMT").Value = CDbl(Format(((SAMT - PDCNTAMT) * UNIP) / 100, "#########0")) + CDbl(Format((((SAMT - PDCNTAMT) * UNIP) / 100) * 0.05, "#########0"))
        End If
        ' Writes all the field assignments above to the current Rs5 row.
        Rs5.Update()
    End Sub

    Public Sub InOutFee()
        Call ControlHide()
        ' Sizes are base units multiplied by ScrRate (vertical) and ScrRate2 (horizontal), so the
        ' layout scales with the screen.
        Me.Top = ScrRate * 0 : Me.Left = ScrRate2 * 0
        Me.Height = ScrRate * 7200 : Me.Width = ScrRate2 * 9600
        ' List1 stays hidden and holds each row's ITMREC at the same index as the visible List2
        ' line, so a selection in List2 maps to the matching record.
        List1.Visible = False
        List1.Top = ScrRate * 275 : List1.Left = ScrRate2 * 0
        List1.Height = ScrRate * 6825 : List1.Width = ScrRate2 * 3600
        List2.Visible = True
        List2.Top = ScrRate * 275 : List2.Left = ScrRate2 * 0
        List2.Height = ScrRate * 6825 : List2.Width = ScrRate2 * 3600
        LabelItem.Visible = True
        LabelItem.Top = ScrRate * 0 : LabelItem.Left = ScrRate2 * 0
        LabelItem.Height = ScrRate * 275 : LabelItem.Width = ScrRate2 * 3600
        LabelItem.Text = "請選你要的那筆資料點兩下"
        If ListChg = "1" Or ListChg = "R" Then
            List1.Items.Clear() : List2.Items.Clear() : Text = "**********  系統調檔中, 請稍待 !  **********"
            ' With no rows, every connection is closed and its RsOp flag is set to "N" before the
            ' form closes.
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
                Call CloseRsConn()
                Close()
                EXPALL.Show()
            Else
                NoItem = "N"
                TAMT = 0
                Rs5.Requery() : Rs5.Index = "CODE" : Rs5.MoveFirst()
                Do Until Rs5.EOF
                    ITMSTRG = Rs5.Fields("ITMREC").Value
                    ' Each column is padded to a fixed width (8, 8, 14) and shown in a fixed-width
                    ' font so the columns line up; e.g. CODE "A12" gets 5 spaces and then a
                    ' separator space.
                    ITMSTRG2 = Rs5.Fields("CODE").Value & Space(8 - Len(Rs5.Fields("CODE").Value)) & " " & Rs5.Fields("SNME").Value & Space(8 - Len(Rs5.Fields("SNME").Value)) & " " & Rs5.Fields("PINUMBER").Value & Space(14 - Len(Rs5.Fields("PINUMBER").Value))
                    List1.Items.Add(ITMSTRG)
                    List2.Font = New System.Drawing.Font("COURIER NEW", CSng(FontRate * 9), System.Drawing.FontStyle.Underline)
                    List2.Items.Add(ITMSTRG2)
                    Rs5.MoveNext()
                Loop
            End If
        End If
        If NoItem = "N" Then
            If PRTFORM = "CAC" Then '---2012/11/18 退回
                Me.Text = "應付貨款補,扣款添修... 總貨款: " & Format(AllNetAmt, "###,###,##0.00") & " 應稅: " & Format(AllTaxAmt, "##,###,##0.00") & " 總應付: " & Format(AllTtlAmt, "###,###,##0.00")
            End If

            CmdSave.Visible = True
            ' Both buttons sit 1000 units above the form bottom and split the width right of List2
            ' equally: (9600 - 3600) / 2 = 3000 each, before scaling.
            CmdSave.Top = Me.Height - ScrRate * 1000 : CmdSave.Left = List2.Left + List2.Width
            CmdSave.Height = ScrRate * 700 : CmdSave.Width = (ScrRate2 * 9600 - List2.Width) / 2
            CmdSave.Text = "修改好後請點此一下或按PAGEDOWN存檔"

            CmdGo.Visible = True
            CmdGo.Top = CmdSave.Top : CmdGo.Left = CmdSave.Left + CmdSave.Width
            CmdGo.Height = ScrRate * 700 : CmdGo.Width = (ScrRate2 * 9600 - List2.Width) / 2
            CmdGo.Text = "全部改好後點此處繼續做"

            List2.Focus()
        End If
    End Sub
End Class
