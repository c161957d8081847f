' Loads order and item details for this form, shows lookup prompts, and routes status buttons.
' ChkCstmOdrPrice seeks one record by MNBR in Rs3 and one by MON in RsAuto, and copies their
' fields into text boxes. Both lookups first turn null fields into blanks or zeros and save them.
' FSTPRT, MMOUP and LastOdrNo are form-level state that ChkCstmOdrPrice and the print button set.
' The two Seek methods place a prompt label beside an input box and give that box focus, so the
' user can type a number and press Enter.
Partial Public Class ExpPiQtStm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Declared as Object. The print button stores "Y" here.
    ''' </summary>
    Dim FSTPRT As Object
    ''' <summary>
    ''' Holds the OUP value of the matched Rs3 record, or 0 when no record matches.
    ''' </summary>
    Dim MMOUP As Object
    Dim LastOdrNo As String

    '=============================
    Public Sub ChkCstmOdrPrice()
        ' Requery reloads the recordset before Seek, so the lookup sees current table contents.
        ' Seek leaves EOF True when the trimmed MNBR has no match in the NBR index.
        Rs3.Requery()   '60101 
        Rs3.Index = "NBR"
        Rs3.Seek(Trim(MNBR))
        If Rs3.EOF = False Then
            ' Each null field becomes an empty string if its type is 202 (ADO's variable-length
            ' Unicode string) and 0 otherwise. It is then written back with Update, so the Trim
            ' calls and text-box assignments below never get DBNull.
            For M5 As Integer = 0 To Rs3.Fields.Count - 1
                If IsDBNull(Rs3.Fields(M5).Value) = True Then
                    If Rs3.Fields(M5).Type = 202 Then
                        Rs3.Fields(M5).Value = ""
                    Else
                        Rs3.Fields(M5).Value = 0
                    End If
                    Rs3.Update()
                End If
            Next M5

            MMOUP = Rs3.Fields("OUP").Value
            LastOdrNo = Rs3.Fields("ODRNBR").Value
            ' These four boxes are always overwritten on a match. The miss branch clears them.
            Text416.Text = Rs3.Fields("PUDTE").Value
            Text417.Text = Rs3.Fields("PQRAT").Value
            Text418.Text = Rs3.Fields("PFCTY").Value
            Text420.Text = Rs3.Fields("PCDTE").Value
            ' A description box changes only when its field is non-blank after trimming. On a
            ' blank field or a failed seek, it keeps its earlier text.
            If Trim(Rs3.Fields("DESE1").Value) <> "" Then Text210.Text = Trim(Rs3.Fields("DESE1").Value)
            If Trim(Rs3.Fields("DESE2").Value) <> "" Then Text211.Text = Trim(Rs3.Fields("DESE2").Value)
            If Trim(Rs3.Fields("DESE3").Value) <> "" Then Text212.Text = Trim(Rs3.Fields("DESE3").Value)
            If Trim(Rs3.Fields("DESE4").Value) <> "" Then Text213.Text = Trim(Rs3.Fields("DESE4").Value)
            If Trim(Rs3.Fields("DESE5").Value) <> "" Then Text214.Text = Trim(Rs3.Fields("DESE5").Value)
            If Trim(Rs3.Fields("DESE6").Value) <> "" Then Text215.Text = Trim(Rs3.Fields("DESE6").Value)
            If Trim(Rs3.Fields("DESE7").Value) <> "" Then Text216.Text = Trim(Rs3.Fields("DESE7").Value)
            If Trim(Rs3.Fields("DESE8").Value) <> "" Then Text217.Text = Trim(Rs3.Fields("DESE8").Value)
            If Trim(Rs3.Fields("DESE9").Value) <> "" Then Text218.Text = Trim(Rs3.Fields("DESE9").Value)
            If Trim(Rs3.Fields("DESE10").Value) <> "" Then Text219.Text = Trim(Rs3.Fields("DESE10").Value)
            ' The barcode box is filled only for this one CaseType value. A null barcode shows as
            ' an empty box.
            If CaseType = "VELNETRO" Then
                If IsDBNull(Rs3.Fields("BARCODENBR").Value) = True Then
                    Text142.Text = ""
                Else
                    Text142.Text = Rs3.Fields("BARCODENBR").Value
                End If
            End If
        Else
            MMOUP = 0
            ' With no match, the order-level values are reset so no data from the last lookup
            ' stays on screen.
            LastOdrNo = "" : Text416.Text = "" : Text417.Text = "" : Text418.Text = "" : Text420.Text = ""
            If CaseType = "VELNETRO" Then Text142.Text = ""
        End If
        '=======================================================
        RsAuto.Requery()    '60103 
        RsAuto.Index = "OURNBR"
        RsAuto.Seek(MON)
        If Not RsAuto.EOF Then
            For M5 As Integer = 0 To RsAuto.Fields.Count - 1
                If IsDBNull(RsAuto.Fields(M5).Value) = True Then
                    If RsAuto.Fields(M5).Type = 202 Then
                        RsAuto.Fields(M5).Value = ""
                    Else
                        RsAuto.Fields(M5).Value = 0
                    End If
                    RsAuto.Update()
                End If
            Next M5

            If IsDBNull(RsAuto.Fields("HPLINKADD").Value) Then
                Text1105.Text = ""
            Else
                Text1105.Text = Trim(RsAuto.Fields("HPLINKADD").Value)
            End If

            ' DESC1 to DESC10 map in order to Text20 to Text29, each only when non-blank.
            If Trim(RsAuto.Fields("DESC1").Value) <> "" Then Text20.Text = Trim(RsAuto.Fields("DESC1").Value)
            If Trim(RsAuto.Fields("DESC2").Value) <> "" Then Text21.Text = Trim(RsAuto.Fields("DESC2").Value)
            If Trim(RsAuto.Fields("DESC3").Value) <> "" Then Text22.Text = Trim(RsAuto.Fields("DESC3").Value)
            If Trim(RsAuto.Fields("DESC4").Value) <> "" Then Text23.Text = Trim(RsAuto.Fields("DESC4").Value)
            If Trim(RsAuto.Fields("DESC5").Value) <> "" Then Text24.Text = Trim(RsAuto.Fields("DESC5").Value)
            If Trim(RsAuto.Fields("DESC6").Value) <> "" Then Text25.Text = Trim(RsAuto.Fields("DESC6").Value)
            If Trim(RsAuto.Fields("DESC7").Value) <> "" Then Text26.Text = Trim(RsAuto.Fields("DESC7").Value)
            If Trim(RsAuto.Fields("DESC8").Value) <> "" Then Text27.Text = Trim(RsAuto.Fields("DESC8").Value)
            If Trim(RsAuto.Fields("DESC9").Value) <> "" Then Text28.Text = Trim(RsAuto.Fields("DESC9").Value)
            If Trim(RsAuto.Fields("DESC10").Value) <> "" Then Text29.Text = Trim(RsAuto.Fields("DESC10").Value)
        End If

    End Sub
    '============================ 110.03.09
    Private Sub CmdPrtA_Click() Handles CmdPrtA.Click
        ' Either print mode sets FSTPRT to "Y". Any other Para value leaves it as it was.
        If Para = "LQT" Then    ' 列印報價單
            FSTPRT = "Y"
        End If

        If Para = "LODR" Then    ' 列印訂購單
            FSTPRT = "Y"
        End If
    End Sub
    '=============================
    Public Sub RcrdItemSeek()
        LblNbr1.Visible = True
        LblNbr1.AutoSize = True
        ' Positions scale by ScrRate vertically and ScrRate2 horizontally. The label spans 0 to
        ' 6500 scaled units and the box starts at 6500, so the box sits right after the label. For
        ' example, with ScrRate2 = 0.1 the label is 65 wide and the box begins at 65.
        LblNbr1.Top = ScrRate * 300
        LblNbr1.Left = ScrRate2 * 0
        LblNbr1.Height = ScrRate * 300
        LblNbr1.Width = ScrRate2 * 6500
        LblNbr1.Text = "請先輸入一個訂單號碼後, 按 ENTER 鍵 !  "
        '--------------------------
        TxtNbr4.Visible = True
        TxtNbr4.Top = ScrRate * 300
        TxtNbr4.Left = ScrRate2 * 6500
        TxtNbr4.Height = ScrRate * 300
        TxtNbr4.Width = ScrRate2 * 2000
        TxtNbr4.Text = ""
        ' This box accepts up to 14 characters, and the box in LodrQtItmrecSeek accepts only 5.
        TxtNbr4.MaxLength = 14
        TxtNbr4.Focus()
        T1 = 4
    End Sub
    '=============================
    Public Sub LodrQtItmrecSeek()
        LblNbr1.Visible = True
        LblNbr1.AutoSize = True
        LblNbr1.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        LblNbr1.Top = ScrRate * 300
        LblNbr1.Left = ScrRate2 * 0
        LblNbr1.Height = ScrRate * 300
        LblNbr1.Width = ScrRate2 * 6500
        ' The prompt text depends first on Para2 = "IN", then on ItmOrCsRec = "CSREC", with a
        ' default for all other cases.
        If Para2 = "IN" Then
            LblNbr1.Text = "你要在那一筆資料前面插一筆, 請輸入訂單序號後, 按 ENTER 鍵 !  "
        Else
            If ItmOrCsRec = "CSREC" Then
                LblNbr1.Text = "請輸入客戶原始序號後, 按 ENTER 鍵 !  "
            Else
                LblNbr1.Text = "請輸入訂單序號後, 按 ENTER 鍵 !  "
            End If
        End If
        '--------------------------
        TxtNbr5.Visible = True
        TxtNbr5.Top = ScrRate * 300
        TxtNbr5.Left = ScrRate2 * 6500
        TxtNbr5.Height = ScrRate * 300
        TxtNbr5.Width = ScrRate2 * 2000
        TxtNbr5.Text = ""
        TxtNbr5.MaxLength = 5
        T1 = 5
        TxtNbr5.Focus()
    End Sub
    '=============================
    Private Sub CmdOdQtSt0_Click(sender As Object, e As EventArgs)
        ' Takes the last 11 characters of the sender's string form and trims them. For example, a
        ' string ending in " CmdOdQtSt0" gives "CmdOdQtSt0".
        If Trim(Mid(sender.ToString, Len(sender.ToString) - 10, 11)) = "CmdOdQtSt0" Then
            ' When MAUT is "1", a message box is shown instead of the status search.
            If MAUT = "1" Then
                MsgBox("此功能專業版以上才有")
            Else
                ' StatuChkMark and TxtROrTextC are set before the find routine is called, which
                ' then runs with them set.
                StatuChkMark = "STATU"
                TxtROrTextC = "QTSTATU"
                LqtStatItemFind()
            End If
        End If
        '-----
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
