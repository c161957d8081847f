' Reads the Rs3 row for MNBR into price, order-number and four text boxes, and reads a trimmed
' link field for MON from RSAuto. Before reading, any null field in the found Rs3 row is
' overwritten with an empty string or zero and saved. Three seek routines put a prompt label at
' the top with one entry box beside it, focus that box and record it in T1 (4 or 5). A print
' button sets FSTPRT in two Para modes. A status handler picks one of two searches from the
' sender's text.
Partial Public Class ExpPiQtStm2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Declared with no type, so it is Object. CmdPrtA_Click sets it to "Y", and nothing here
    ''' resets it.
    ''' </summary>
    Dim FSTPRT
    Dim MMOUP As Double
    Dim LastOdrNo As String
    Public Sub ChkCstmOdrPrice()

        ' Requery runs before Seek so the lookup sees the current rows, and Index must be set
        ' before Seek.
        Rs3.Requery()
        Rs3.Index = "NBR"
        Rs3.Seek(Trim(MNBR))
        Dim X4 As Int32
        If Rs3.EOF = False Then
            ' Each null field in the found row is replaced: adVarWChar fields get "" and every
            ' other type gets 0, so the reads below never meet DBNull.
            For X4 = 0 To Rs3.Fields.Count - 1
                If IsDBNull(Rs3.Fields(X4).Value) Then
                    If Rs3.Fields(X4).Type = ADODB.DataTypeEnum.adVarWChar Then
                        Rs3.Fields(X4).Value = ""
                    Else
                        Rs3.Fields(X4).Value = 0
                    End If
                    ' Update runs once for each null field, so the defaults are written back to
                    ' the table.
                    Rs3.Update()
                End If
            Next
            MMOUP = Rs3.Fields("OUP").Value
            LastOdrNo = Rs3.Fields("ODRNBR").Value
            Text416.Text = Rs3.Fields("PUDTE").Value
            Text417.Text = Rs3.Fields("PQRAT").Value
            Text418.Text = Rs3.Fields("PFCTY").Value
            Text420.Text = Rs3.Fields("PCDTE").Value
        Else
            MMOUP = 0
            LastOdrNo = ""
            Text416.Text = ""
            Text417.Text = ""
            Text418.Text = ""
            Text420.Text = ""
        End If
        RSAuto.Requery()
        RSAuto.Index = "OURNBR"
        RSAuto.Seek(MON)
        ' When MON has no match, Text1105 keeps its previous text.
        If RSAuto.EOF = False Then
            If IsDBNull(RSAuto.Fields("HPLINKADD").Value) = True Then
                Text1105.Text = ""
            Else
                Text1105.Text = Trim(RSAuto.Fields("HPLINKADD").Value)
            End If
        End If

    End Sub

    Private Sub CmdPrtA_Click() Handles CmdPrtA.Click
        If Para = "LQT" Then
            FSTPRT = "Y"
        End If
        If Para = "LODR" Then
            FSTPRT = "Y"
        End If

    End Sub

    Public Sub AllItemSeek()

        LblNbr1.Visible = True
        LblNbr1.AutoSize = True
        ' Vertical sizes scale by ScrRate and horizontal ones by ScrRate2; with ScrRate = 0.1, top
        ' and height are both 30.
        LblNbr1.Top = ScrRate * 300
        LblNbr1.Left = ScrRate2 * 0
        LblNbr1.Height = ScrRate * 300
        LblNbr1.Width = ScrRate2 * 6500
        LblNbr1.Text = "輸入原廠編號[產品編號]後, 按 ENTER 鍵 去搜尋產品檔 !"

        TxtNbr4.Visible = True
        TxtNbr4.Top = ScrRate * 300
        ' The box starts where the label's 6500-wide span ends. With ScrRate2 = 0.1, the label is
        ' 650 wide and the box starts at 650.
        TxtNbr4.Left = ScrRate2 * 6500
        TxtNbr4.Height = ScrRate * 300
        TxtNbr4.Width = ScrRate2 * 2000
        ' Unlike RcrdItemSeek, the box text is not cleared here, so the previous entry remains.
        TxtNbr4.MaxLength = 22
        TxtNbr4.Focus()
        T1 = 4

    End Sub

    Public Sub RcrdItemSeek()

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
        T1 = 4

    End Sub

    Public Sub LodrQtItmrecSeek()

        LblNbr1.Visible = True
        LblNbr1.AutoSize = True
        ' Only this routine sets RightToLeft, and it stays set when the other prompts reuse
        ' LblNbr1.
        LblNbr1.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        LblNbr1.Top = ScrRate * 300
        LblNbr1.Left = ScrRate2 * 0
        LblNbr1.Height = ScrRate * 300
        LblNbr1.Width = ScrRate2 * 6500
        ' Para2 "IN" takes precedence. Otherwise, ItmOrCsRec "CSREC" selects the customer-number
        ' prompt.
        If Para2 = "IN" Then
            LblNbr1.Text = "你要在那一筆資料前面插一筆, 請輸入訂單序號後, 按 ENTER 鍵 !  "
        Else
            If ItmOrCsRec = "CSREC" Then
                LblNbr1.Text = "請輸入客戶原始序號後, 按 ENTER 鍵 !  "
            Else
                LblNbr1.Text = "請輸入訂單序號後, 按 ENTER 鍵 !  "
            End If
        End If

        TxtNbr5.Visible = True
        TxtNbr5.Top = ScrRate * 300
        TxtNbr5.Left = ScrRate2 * 6500
        TxtNbr5.Height = ScrRate * 300
        TxtNbr5.Width = ScrRate2 * 2000
        TxtNbr5.Text = ""
        TxtNbr5.MaxLength = 5
        ' T1 = 5 marks TxtNbr5 as the active box.
        T1 = 5
        TxtNbr5.Focus()

    End Sub

    Private Sub CmdOdQtSt0_Click(sender As Object, e As EventArgs)
        ' Mid takes the last 11 characters of sender.ToString. For a 30-character string, it
        ' starts at 20 and returns characters 20–30, one more than the 10-character name, and Trim
        ' removes a leading space.
        If Trim(Mid(sender.ToString, Len(sender.ToString) - 10, 11)) = "CmdOdQtSt0" Then
            ' MAUT "1" blocks both status searches with a message.
            If MAUT = "1" Then
                MsgBox("此功能專業版以上才有")
            Else
                StatuChkMark = "STATU"
                TxtROrTextC = "QTSTATU"
                LqtStatItemFind()
            End If
        End If
        If Trim(Mid(sender.ToString, Len(sender.ToString) - 10, 11)) = "CmdOdQtSt1" Then
            If MAUT = "1" Then
                MsgBox("此功能專業版以上才有")
            Else
                StatuChkMark = "STATU"
                TxtROrTextC = "ODSTATU"
                LOdStatItemFind()
            End If
        End If
    End Sub
End Class
