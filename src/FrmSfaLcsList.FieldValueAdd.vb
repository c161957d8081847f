' Fills a row of seventeen text boxes from the ADO recordset behind the current list type, lays
' out the one-line prompt and input box for a customer or factory key, and routes a keyed lookup
' to the amend, check or delete handlers. The prompt methods show and focus ExpModule1's label and
' text box. CsFaListItemSeek then reads the typed key from ExpModule1.TxtNbr(0), seeks
' ProSinMdl01.Rs1 on its current index, and hands off according to ProSinMdl01.Para2. Sizes are
' scaled by ProSinMdl01.ScrRate for tops and heights and by ScrRate2 for lefts, widths and font
' size.
Imports ADODB
Partial Public Class FrmSfaLcsList
    Inherits System.Windows.Forms.Form

#Region "  <ItemFieldValueAdd> "

    ''' <summary>
    ''' Each call replaces Txt0 to Txt16 with new TextBox instances, and nothing here adds them to a
    ''' Controls collection. TxtR1Show picks the source recordset and GG picks the action: "1"
    ''' copies the current row and "0" blanks every box. Any other GG value or list type leaves
    ''' every box with a new TextBox's empty text. With GG "1", the chosen recordset must already be
    ''' positioned on a row, because fields are read from the current record.
    ''' </summary>
    Public Sub FieldValueAdd()

        Txt0 = New TextBox
        Txt0.Font = New System.Drawing.Font("細明體", 12.0F * ProSinMdl01.ScrRate2)
        ' The Double product is converted to the Integer Height by VB rounding. For example, a
        ' ScrRate of 0.06 gives 400 × 0.06 = 24.
        Txt0.Height = 400.0 * ProSinMdl01.ScrRate

        Txt1 = New TextBox
        Txt1.Font = New System.Drawing.Font("細明體", 12.0F * ProSinMdl01.ScrRate2)
        Txt1.Height = 400.0 * ProSinMdl01.ScrRate

        Txt2 = New TextBox
        Txt2.Font = New System.Drawing.Font("細明體", 12.0F * ProSinMdl01.ScrRate2)
        Txt2.Height = 400.0 * ProSinMdl01.ScrRate

        Txt3 = New TextBox
        Txt3.Font = New System.Drawing.Font("細明體", 12.0F * ProSinMdl01.ScrRate2)
        Txt3.Height = 400.0 * ProSinMdl01.ScrRate

        Txt4 = New TextBox
        Txt4.Font = New System.Drawing.Font("細明體", 12.0F * ProSinMdl01.ScrRate2)
        Txt4.Height = 400.0 * ProSinMdl01.ScrRate

        Txt5 = New TextBox
        Txt5.Font = New System.Drawing.Font("細明體", 12.0F * ProSinMdl01.ScrRate2)
        Txt5.Height = 400.0 * ProSinMdl01.ScrRate

        Txt6 = New TextBox
        Txt6.Font = New System.Drawing.Font("細明體", 12.0F * ProSinMdl01.ScrRate2)
        Txt6.Height = 400.0 * ProSinMdl01.ScrRate

        Txt7 = New TextBox
        Txt7.Font = New System.Drawing.Font("細明體", 12.0F * ProSinMdl01.ScrRate2)
        Txt7.Height = 400.0 * ProSinMdl01.ScrRate

        Txt8 = New TextBox
        Txt8.Font = New System.Drawing.Font("細明體", 12.0F * ProSinMdl01.ScrRate2)
        Txt8.Height = 400.0 * ProSinMdl01.ScrRate

        Txt9 = New TextBox
        Txt9.Font = New System.Drawing.Font("細明體", 12.0F * ProSinMdl01.ScrRate2)
        Txt9.Height = 400.0 * ProSinMdl01.ScrRate

        Txt10 = New TextBox
        Txt10.Font = New System.Drawing.Font("細明體", 12.0F * ProSinMdl01.ScrRate2)
        Txt10.Height = 400.0 * ProSinMdl01.ScrRate

        Txt11 = New TextBox
        Txt11.Font = New System.Drawing.Font("細明體", 12.0F * ProSinMdl01.ScrRate2)
        Txt11.Height = 400.0 * ProSinMdl01.ScrRate

        Txt12 = New TextBox
        Txt12.Font = New System.Drawing.Font("細明體", 12.0F * ProSinMdl01.ScrRate2)
        Txt12.Height = 400.0 * ProSinMdl01.ScrRate

        Txt13 = New TextBox
        Txt13.Font = New System.Drawing.Font("細明體", 12.0F * ProSinMdl01.ScrRate2)
        Txt13.Height = 400.0 * ProSinMdl01.ScrRate

        Txt14 = New TextBox
        Txt14.Font = New System.Drawing.Font("細明體", 12.0F * ProSinMdl01.ScrRate2)
        Txt14.Height = 400.0 * ProSinMdl01.ScrRate

        Txt15 = New TextBox
        Txt15.Font = New System.Drawing.Font("細明體", 12.0F * ProSinMdl01.ScrRate2)
        Txt15.Height = 400.0 * ProSinMdl01.ScrRate

        Txt16 = New TextBox
        Txt16.Font = New System.Drawing.Font("細明體", 12.0F * ProSinMdl01.ScrRate2)
        Txt16.Height = 400.0 * ProSinMdl01.ScrRate

        If TxtR1Show = "CSLIST" Then
            If ProSinMdl01.GG = "1" Then
                ' Customer rows fill only Txt0 to Txt3 from Rs1's current record, and each field
                ' goes through CStr.
                Txt0.Text = CStr(ProSinMdl01.Rs1.Fields("SNME").Value)
                Txt1.Text = CStr(ProSinMdl01.Rs1.Fields("NAMEA").Value)
                Txt2.Text = CStr(ProSinMdl01.Rs1.Fields("CNTY").Value)
                Txt3.Text = CStr(ProSinMdl01.Rs1.Fields("TERM").Value)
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
            If ProSinMdl01.GG = "0" Then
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
        End If
        If TxtR1Show = "FALIST" Then
            If ProSinMdl01.GG = "1" Then
                ' Factory rows fill the five named grid columns (Txt0 to Txt4). Txt5 to
                ' Txt16 stay blank for every list type.
                Txt0.Text = CStr(ProSinMdl01.Rs1.Fields("CODE").Value)
                Txt1.Text = CStr(ProSinMdl01.Rs1.Fields("SNME").Value)
                Txt2.Text = CStr(ProSinMdl01.Rs1.Fields("NAME").Value)
                Txt3.Text = CStr(ProSinMdl01.Rs1.Fields("TEL1").Value)
                Txt4.Text = CStr(ProSinMdl01.Rs1.Fields("ADD1").Value)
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
            If ProSinMdl01.GG = "0" Then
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
        End If
        If TxtR1Show = "PLODR" Then
            If ProSinMdl01.GG = "1" Then
                ' Purchase order lines come from Rs6, not Rs1, and fill seven columns, Txt0 to
                ' Txt6.
                Txt0.Text = CStr(ProSinMdl01.Rs6.Fields("ITMREC").Value)
                Txt1.Text = CStr(ProSinMdl01.Rs6.Fields("PRONBR").Value)
                Txt2.Text = CStr(ProSinMdl01.Rs6.Fields("PRODES").Value)
                Txt3.Text = CStr(ProSinMdl01.Rs6.Fields("QTY").Value)
                Txt4.Text = CStr(ProSinMdl01.Rs6.Fields("PUNIT").Value)
                Txt5.Text = CStr(ProSinMdl01.Rs6.Fields("MRPNBR").Value)
                ' Trim lets a padded flag such as " * " count as "*". When MRP is "*", Txt6 shows
                ' MRPSTAT. Any other value, including "" or "N", shows the fixed notice text
                ' instead.
                If Trim(CStr(ProSinMdl01.Rs6.Fields("MRP").Value)) <> "*" Then
                    Txt6.Text = "**MRP 未開放"
                Else
                    Txt6.Text = CStr(ProSinMdl01.Rs6.Fields("MRPSTAT").Value)
                End If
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
            If ProSinMdl01.GG = "0" Then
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
        End If

        If TxtR1Show = "PMODR" Then
            If ProSinMdl01.GG = "1" Then
                ' PMODR reads the same item columns from Rs8, puts PRODR in Txt5, and shows
                ' MRPSTAT without testing any MRP flag.
                Txt0.Text = CStr(ProSinMdl01.Rs8.Fields("ITMREC").Value)
                Txt1.Text = CStr(ProSinMdl01.Rs8.Fields("PRONBR").Value)
                Txt2.Text = CStr(ProSinMdl01.Rs8.Fields("PRODES").Value)
                Txt3.Text = CStr(ProSinMdl01.Rs8.Fields("QTY").Value)
                Txt4.Text = CStr(ProSinMdl01.Rs8.Fields("PUNIT").Value)
                Txt5.Text = CStr(ProSinMdl01.Rs8.Fields("PRODR").Value)
                Txt6.Text = CStr(ProSinMdl01.Rs8.Fields("MRPSTAT").Value)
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
            If ProSinMdl01.GG = "0" Then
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
        End If

    End Sub
#End Region
#Region "  <OdrRmkCodeSeek> "

    ''' <summary>
    ''' Sets up the prompt for a customer short name: the label on the left, the input box on its
    ''' right, and the input limited to 14 characters.
    ''' </summary>
    Public Sub OdrRmkCodeSeek()
        ExpModule1.LblNbr(1).Visible = True
        ExpModule1.LblNbr(1).AutoSize = True
        ExpModule1.LblNbr(1).TextAlign = ContentAlignment.MiddleRight
        ExpModule1.LblNbr(1).Top = 300.0 * ProSinMdl01.ScrRate
        ' The label spans 0 to 6500 scaled units with right alignment, so its text ends where the
        ' input box begins at 6500. The shared Top and Height keep both controls on one row.
        ExpModule1.LblNbr(1).Left = 0.0 * ProSinMdl01.ScrRate2
        ExpModule1.LblNbr(1).Height = 300.0 * ProSinMdl01.ScrRate
        ExpModule1.LblNbr(1).Width = 6500.0 * ProSinMdl01.ScrRate2
        ExpModule1.LblNbr(1).Text = "請先輸入一個客戶簡名後, 按 ENTER 鍵 !  "
        ExpModule1.TxtNbr(1).Visible = True
        ExpModule1.TxtNbr(1).Top = 300.0 * ProSinMdl01.ScrRate
        ExpModule1.TxtNbr(1).Left = 6500.0 * ProSinMdl01.ScrRate2
        ExpModule1.TxtNbr(1).Height = 300.0 * ProSinMdl01.ScrRate
        ExpModule1.TxtNbr(1).Width = 2000.0 * ProSinMdl01.ScrRate2
        ExpModule1.TxtNbr(1).Text = ""
        ' Allows up to 14 characters here, against 8 in FctyCodeSeek.
        ExpModule1.TxtNbr(1).MaxLength = 14
        ' Focus comes last, after the box is shown and emptied, so the user can type at once.
        ExpModule1.TxtNbr(1).Focus()
    End Sub
#End Region
#Region "  <FctyCodeSeek> "

    Public Sub FctyCodeSeek()
        ExpModule1.LblNbr(1).Visible = True
        ExpModule1.LblNbr(1).AutoSize = True
        ExpModule1.LblNbr(1).TextAlign = ContentAlignment.MiddleRight
        ExpModule1.LblNbr(1).Top = 300.0 * ProSinMdl01.ScrRate
        ExpModule1.LblNbr(1).Left = 0.0 * ProSinMdl01.ScrRate2
        ExpModule1.LblNbr(1).Height = 300.0 * ProSinMdl01.ScrRate
        ExpModule1.LblNbr(1).Width = 6500.0 * ProSinMdl01.ScrRate2
        ' Rs1.Index names the index that Seek searches. The prompt asks for a factory short name
        ' when that index is SNME, and for a factory code otherwise.
        If ProSinMdl01.Rs1.Index = "SNME" Then
            ExpModule1.LblNbr(1).Text = "請先輸入一個工廠簡名後, 按 ENTER 鍵 !  "
        Else
            ExpModule1.LblNbr(1).Text = "請先輸入一個工廠代碼後, 按 ENTER 鍵 !  "
        End If
        ExpModule1.TxtNbr(1).Visible = True
        ExpModule1.TxtNbr(1).Top = 300.0 * ProSinMdl01.ScrRate
        ExpModule1.TxtNbr(1).Left = 6500.0 * ProSinMdl01.ScrRate2
        ExpModule1.TxtNbr(1).Height = 300.0 * ProSinMdl01.ScrRate
        ExpModule1.TxtNbr(1).Width = 2000.0 * ProSinMdl01.ScrRate2
        ExpModule1.TxtNbr(1).Text = ""
        ' Factory keys are limited to 8 characters.
        ExpModule1.TxtNbr(1).MaxLength = 8
        ExpModule1.TxtNbr(1).Focus()
    End Sub
#End Region
#Region "  <CsFaListItemSeek> "

    ''' <summary>
    ''' Runs one of two blocks, chosen by ProSinMdl01.Para. The Para values tested in the two blocks
    ''' differ, so at most one block runs per call. Both blocks seek Rs1 on the key typed in
    ''' ExpModule1.TxtNbr(0). A miss shows a message and calls FormRenew; a hit dispatches on Para2.
    ''' Para2 codes not tested here do nothing after a successful seek.
    ''' </summary>
    Public Sub CsFaListItemSeek()

        If ProSinMdl01.Para = "CHODRMK" Or ProSinMdl01.Para = "TWODRMK" Then
            ' adSeekFirstEQ moves to the first row whose current-index key equals the text. With
            ' no match, the recordset ends at EOF. Rs1 needs an Index set and a cursor that
            ' supports Seek.
            ProSinMdl01.Rs1.Seek(ExpModule1.TxtNbr(0).Text, SeekEnum.adSeekFirstEQ)
            If ProSinMdl01.Rs1.EOF Then
                MsgBox("NOT FOUND !!")
                FormRenew()
            Else
                ' AM and CK both open the same OdrRmkItemAmd handler.
                If ProSinMdl01.Para2 = "AM" Then
                    OdrRmkItemAmd()
                End If
                If ProSinMdl01.Para2 = "CK" Then
                    OdrRmkItemAmd()
                End If
                If ProSinMdl01.Para2 = "DL" Then
                    ' Removes only the row found by the seek, and the following Update commits the
                    ' deletion.
                    ProSinMdl01.Rs1.Delete(ADODB.AffectEnum.adAffectCurrent)
                    ProSinMdl01.Rs1.Update()
                    PageBeginItem = PageBeginItem
                    ' Redraws the list from the unchanged PageBeginItem, so the same page
                    ' reappears without the deleted row.
                    OdrRmkItemShow()
                End If
                If ProSinMdl01.Para2 = "PR" Then
                End If
                If ProSinMdl01.Para2 = "CP" Then
                End If
            End If
        End If


        If ProSinMdl01.Para = "CHPARTSFA" Or ProSinMdl01.Para = "TWPARTSFA" Or ProSinMdl01.Para = "CHMATIFA" Or ProSinMdl01.Para = "TWMATIFA" Then
            ' Stores the typed key in ProSinMdl01.AA before seeking, so it is kept whether or not
            ' the seek finds a row.
            ProSinMdl01.AA = ExpModule1.TxtNbr(0).Text
            ProSinMdl01.Rs1.Seek(ExpModule1.TxtNbr(0).Text, SeekEnum.adSeekFirstEQ)

            If ProSinMdl01.Rs1.EOF Then
                MsgBox("NOT FOUND !!")
                FormRenew()
            Else
                ' DL does not delete here. Like AM, it sets ScreenTurns to "1" and opens
                ' FctyListItemAmd.
                If ProSinMdl01.Para2 = "AM" Or ProSinMdl01.Para2 = "DL" Then
                    ScreenTurns = "1"
                    FctyListItemAmd()
                End If
                ' CK follows the same path as AM and DL, so this block cannot tell the modes
                ' apart. FctyListItemAmd must read ProSinMdl01.Para2 itself if it needs to.
                If ProSinMdl01.Para2 = "CK" Then
                    ScreenTurns = "1"
                    FctyListItemAmd()
                End If
                If ProSinMdl01.Para2 = "PR" Then
                End If
                If ProSinMdl01.Para2 = "CP" Then
                End If
            End If
        End If


    End Sub

#End Region
End Class
