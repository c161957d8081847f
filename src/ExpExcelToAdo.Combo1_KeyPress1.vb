' Saves a column-mapping choice from the Combo1 drop-down into a database record. The selected
' index is turned into a field name (BB) and a caption (AA), and two of the choices also depend on
' ExpTableStru.PIQT. The record whose CSTMFCTY index key equals the trimmed Text80 text is then
' found in Rs5. The pair is written into one of 25 FLDx/TEXTx column pairs chosen by DD, and the
' caption is shown in the label for that slot. Rs5 must already be open on a provider that
' supports Index and Seek.
Imports ADODB

Partial Public Class ExpExcelToAdo
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs on every key press in Combo1 and reads SelectedIndex as it stands at that moment, so
    ''' repeated keys simply rewrite the same slot.
    ''' </summary>
    Private Sub Combo1_KeyPress1(sender As Object, e As KeyPressEventArgs) Handles Combo1.KeyPress

        ' SelectedIndex 0 to 24 picks the field name BB and caption AA. At -1 there is no choice,
        ' so nothing is saved. Above 24 no branch runs, so BB and AA keep whatever values they
        ' already held, and those are what get written below.
        CC = Combo1.SelectedIndex
        If CC < 0 Then Exit Sub
        If CC = 0 Then BB = "CSREC" : AA = "客戶序號"
        If CC = 1 Then BB = "NBR" : AA = "原廠編號"
        If CC = 2 Then BB = "OURNBR" : AA = "公司編號"
        If CC = 3 Then
            ' Choice 3 depends on PIQT: it becomes BARCODENBR only when PIQT equals
            ' "CSXLSTOCSTMBARCODE" exactly, and FCTYNBR for any other value, including an empty
            ' one.
            If ExpTableStru.PIQT = "CSXLSTOCSTMBARCODE" Then
                BB = "BARCODENBR" : AA = "BARCODE號"
            Else
                BB = "FCTYNBR" : AA = "工廠編號"
            End If
        End If
        If CC = 4 Then BB = "PINBR" : AA = "客戶編號"
        If CC = 5 Then BB = "BRAND" : AA = "廠牌"
        If CC = 6 Then BB = "MODELA" : AA = "文字型式"
        If CC = 7 Then BB = "MODELB" : AA = "數字型式"
        If CC = 8 Then BB = "YEA" : AA = "年份"
        If CC = 9 Then BB = "DES1" : AA = "產品品名"
        If CC = 10 Then BB = "UNIT" : AA = "產品單位"
        If CC = 11 Then BB = "QTY" : AA = "數量"
        If CC = 12 Then BB = "QUP" : AA = "單價"
        If CC = 13 Then BB = "QNTY" : AA = "一箱數量"
        If CC = 14 Then BB = "PACK" : AA = "一箱材積"
        If CC = 15 Then BB = "FCTY" : AA = "工廠代碼"
        If CC = 16 Then
            ' Choice 16 becomes NOWPRC for either of the two listed PIQT values and CST otherwise.
            ' Because Or is used, both comparisons are always evaluated.
            If ExpTableStru.PIQT = "FAXLSTOSTM" Or ExpTableStru.PIQT = "WORKSHEET" Then
                BB = "NOWPRC" : AA = "工廠報價"
            Else
                BB = "CST" : AA = "成本"
            End If
        End If

        If CC = 17 Then BB = "NOX" : AA = "不用轉的欄位"
        If CC = 18 Then BB = "DES2" : AA = "品名 2行"
        If CC = 19 Then BB = "DES3" : AA = "品名 3行"
        If CC = 20 Then BB = "NW" : AA = "一箱淨重"
        If CC = 21 Then BB = "GW" : AA = "一箱毛重"
        ' The slash is part of the stored text value, because BB is saved as data in a FLD column
        ' and is not used as a column name here.
        If CC = 22 Then BB = "Q/C" : AA = "數/材"
        If CC = 23 Then BB = "FBND" : AA = "工廠廠牌"
        If CC = 24 Then BB = "DESP1" : AA = "PI 品名 "


        ' Requery reloads the rows before the lookup, so Seek searches current data rather than
        ' the set loaded earlier.
        Rs5.Requery()
        ' Seek uses whichever index is named in Index, so this must be set before the Seek call.
        Rs5.Index = "CSTMFCTY"
        ' adSeekFirstEQ places the cursor on the first row whose key equals the trimmed text. If
        ' no row matches, the recordset is left at EOF.
        Rs5.Seek(Trim(Text80.Text), SeekEnum.adSeekFirstEQ)
        ' When nothing matches, no field is written and no label changes, so the user gets no sign
        ' that the choice was not saved.
        If Not Rs5.EOF Then
            ' DD = n selects the column letter at position n from A, so 0 selects FLDA/TEXTA and 9
            ' selects FLDJ/TEXTJ. A DD value outside 0 to 24 matches no branch and writes nothing.
            If DD = 0 Then
                Rs5.Fields("FLDA").Value = BB
                Rs5.Fields("TEXTA").Value = AA
                ' Each branch calls Update on its own, which commits the edit to the found row
                ' before the label shows the new caption.
                Rs5.Update()
                Label40.Text = AA
            End If
            If DD = 1 Then
                Rs5.Fields("FLDB").Value = BB
                Rs5.Fields("TEXTB").Value = AA
                Rs5.Update()
                Label41.Text = AA
            End If
            If DD = 2 Then
                Rs5.Fields("FLDC").Value = BB
                Rs5.Fields("TEXTC").Value = AA
                Rs5.Update()
                Label42.Text = AA
            End If
            If DD = 3 Then
                Rs5.Fields("FLDD").Value = BB
                Rs5.Fields("TEXTD").Value = AA
                Rs5.Update()
                Label43.Text = AA
            End If
            If DD = 4 Then
                Rs5.Fields("FLDE").Value = BB
                Rs5.Fields("TEXTE").Value = AA
                Rs5.Update()
                Label44.Text = AA
            End If
            If DD = 5 Then
                Rs5.Fields("FLDF").Value = BB
                Rs5.Fields("TEXTF").Value = AA
                Rs5.Update()
                Label45.Text = AA
            End If
            If DD = 6 Then
                Rs5.Fields("FLDG").Value = BB
                Rs5.Fields("TEXTG").Value = AA
                Rs5.Update()
                Label46.Text = AA
            End If
            If DD = 7 Then
                Rs5.Fields("FLDH").Value = BB
                Rs5.Fields("TEXTH").Value = AA
                Rs5.Update()
                Label47.Text = AA
            End If
            If DD = 8 Then
                Rs5.Fields("FLDI").Value = BB
                Rs5.Fields("TEXTI").Value = AA
                Rs5.Update()
                Label48.Text = AA
            End If
            If DD = 9 Then
                Rs5.Fields("FLDJ").Value = BB
                Rs5.Fields("TEXTJ").Value = AA
                Rs5.Update()
                Label49.Text = AA
            End If
            ' From DD = 10 onward, the label names append the two-digit number to 4, so 10 gives
            ' Label410 rather than Label50.
            If DD = 10 Then
                Rs5.Fields("FLDK").Value = BB
                Rs5.Fields("TEXTK").Value = AA
                Rs5.Update()
                Label410.Text = AA
            End If
            If DD = 11 Then
                Rs5.Fields("FLDL").Value = BB
                Rs5.Fields("TEXTL").Value = AA
                Rs5.Update()
                Label411.Text = AA
            End If
            If DD = 12 Then
                Rs5.Fields("FLDM").Value = BB
                Rs5.Fields("TEXTM").Value = AA
                Rs5.Update()
                Label412.Text = AA
            End If
            If DD = 13 Then
                Rs5.Fields("FLDN").Value = BB
                Rs5.Fields("TEXTN").Value = AA
                Rs5.Update()
                Label413.Text = AA
            End If
            If DD = 14 Then
                Rs5.Fields("FLDO").Value = BB
                Rs5.Fields("TEXTO").Value = AA
                Rs5.Update()
                Label414.Text = AA
            End If
            If DD = 15 Then
                Rs5.Fields("FLDP").Value = BB
                Rs5.Fields("TEXTP").Value = AA
                Rs5.Update()
                Label415.Text = AA
            End If
            If DD = 16 Then
                Rs5.Fields("FLDQ").Value = BB
                Rs5.Fields("TEXTQ").Value = AA
                Rs5.Update()
                Label416.Text = AA
            End If
            If DD = 17 Then
                Rs5.Fields("FLDR").Value = BB
                Rs5.Fields("TEXTR").Value = AA
                Rs5.Update()
                Label417.Text = AA
            End If
            If DD = 18 Then
                Rs5.Fields("FLDS").Value = BB
                Rs5.Fields("TEXTS").Value = AA
                Rs5.Update()
                Label418.Text = AA
            End If
            If DD = 19 Then
                Rs5.Fields("FLDT").Value = BB
                Rs5.Fields("TEXTT").Value = AA
                Rs5.Update()
                Label419.Text = AA
            End If
            If DD = 20 Then
                Rs5.Fields("FLDU").Value = BB
                Rs5.Fields("TEXTU").Value = AA
                Rs5.Update()
                Label420.Text = AA
            End If
            If DD = 21 Then
                Rs5.Fields("FLDV").Value = BB
                Rs5.Fields("TEXTV").Value = AA
                Rs5.Update()
                Label421.Text = AA
            End If
            If DD = 22 Then
                Rs5.Fields("FLDW").Value = BB
                Rs5.Fields("TEXTW").Value = AA
                Rs5.Update()
                Label422.Text = AA
            End If
            If DD = 23 Then
                Rs5.Fields("FLDX").Value = BB
                Rs5.Fields("TEXTX").Value = AA
                Rs5.Update()
                Label423.Text = AA
            End If

            ' The final slot, DD = 24, writes FLDY/TEXTY, which gives 25 slots to match the 25
            ' combo choices 0 to 24.
            If DD = 24 Then
                Rs5.Fields("FLDY").Value = BB
                Rs5.Fields("TEXTY").Value = AA
                Rs5.Update()
                Label424.Text = AA
            End If
        End If


    End Sub
End Class
