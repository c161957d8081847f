' Looks up a record by the number typed in TxtNbr0 and copies its fields into ExpTableStru and
' this form's fields, then branches on Para. On the ODCHK path it asks whether to reorganize and
' opens the packing file; on the VSODR path it accepts only P/Is marked V or S and moves on to
' VsOdrQtyShow. LodrQtItmrecSeek lays out the prompt label and the TxtNbr5 input box, choosing the
' prompt text and maximum length from Para, Para2 and Rs1's current index. Both methods rely on
' form-level state (TxtR1Show, Para, ScrRate, ScrRate2) being set before they are called.
Partial Public Class ExpBackOdr
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' OPINO2, PPINO and ODCHKPINO are all set together in LodQtRcdSeek from PINUMBER of the found
    ''' record.
    ''' </summary>
    Dim OPINO2 As String
    Dim PPINO As String
    Dim ODCHKPINO As String
    ''' <summary>
    ''' Set to Y or N from the user's answer just before OpenLPkgFile is called on the ODCHK path.
    ''' </summary>
    Dim ReOrder As String

    Public Sub LodQtRcdSeek()
        ' Does nothing unless TxtR1Show is ODQTRCD; EOF right after the seek means no record
        ' matched the typed number.
        If TxtR1Show = "ODQTRCD" Then
            Rs2.Seek(TxtNbr0.Text)
            If Rs2.EOF Then
                MsgBox("Not FOUND !!")
            Else
                ExpTableStru.PINO = Rs2.Fields("PINUMBER").Value
                OPINO2 = Rs2.Fields("PINUMBER").Value
                PPINO = Rs2.Fields("PINUMBER").Value
                ODCHKPINO = Rs2.Fields("PINUMBER").Value
                ExpTableStru.MCSODR = Rs2.Fields("CSODR").Value
                MODR = Rs2.Fields("ODRNBR").Value
                ExpTableStru.MCSTM = Rs2.Fields("TLE").Value
                ExpTableStru.MCNTY = Rs2.Fields("COUNTRY").Value
                ExpTableStru.MQDLR = Rs2.Fields("QDLR").Value
                ExpTableStru.MQRAT = Rs2.Fields("RATE").Value
                ExpTableStru.MQRAT = Rs2.Fields("QRAT").Value
                ExpTableStru.MPUMK = Rs2.Fields("PUMRK").Value
                ExpTableStru.MPTERM = Rs2.Fields("PTERM").Value
                ExpTableStru.MPFT = Rs2.Fields("QPFT").Value
                ExpTableStru.MDCI = Rs2.Fields("AM").Value
                ExpTableStru.MCAC = Rs2.Fields("QCAC").Value
                ExpTableStru.MFRT = Rs2.Fields("FREIGHT").Value
                ' Replaces every null field before Update: type 202 fields get an empty string and
                ' any other type gets 0. Update writes the record back even when no field was
                ' null.
                For i = 0 To Rs2.Fields.Count - 1
                    If IsDBNull(Rs2.Fields(i).Value) Then
                        If Rs2.Fields(i).Type = 202 Then
                            Rs2.Fields(i).Value = ""
                        Else
                            Rs2.Fields(i).Value = 0
                        End If
                    End If
                Next
                Rs2.Update()
                If Para = "ODCHK" Then
                    ' The prompt asks whether to reorganize the order shipment, noting this is
                    ' normally unneeded; both answers open the packing file and differ only in
                    ' ReOrder.
                    MsgResponse = MsgBox("訂單出貨如果要重整的話請點選 [是(Y)], 不用重整點 [否(N)] ! 如果在輸入裝箱單時都正常的話, 一般是不用重整的 !!", MsgBoxStyle.YesNo)
                    If MsgResponse = MsgBoxResult.Yes Then
                        ReOrder = "Y"
                        OpenLPkgFile()
                    Else
                        ReOrder = "N"
                        OpenLPkgFile()

                    End If
                End If
                If Para = "VSODR" Then
                    ' Only P/Is whose trimmed PUMRK is V or S may continue; any other value closes
                    ' the connection and this form and returns to EXPALL.
                    If Trim(ExpTableStru.MPUMK) <> "V" And Trim(ExpTableStru.MPUMK) <> "S" Then
                        MsgBox("這張 P/I 不是 副 P/I 也不是 樣品 P/I, 不能從這裡做 !!")
                        CloseRsConn()
                        Me.Close()
                        EXPALL.Show()
                    Else
                        CallLodrQtFile()
                        ' An empty result from CallLodrQtFile (EOF or BOF) is handled the same way
                        ' as a rejected P/I.
                        If Rs1.EOF Or Rs1.BOF Then
                            MsgBox("這張 P/I 沒有任何資料 !! ")
                            CloseRsConn()
                            Me.Close()
                            EXPALL.Show()
                        Else
                            TxtR1Show = "VSODR"
                            BeginShow = "Y"
                            VsOdrQtyShow()
                        End If
                    End If
                End If
            End If
        End If
    End Sub


    Public Sub LodrQtItmrecSeek()
        LblExp5.Visible = False
        LblNbr1.Visible = True
        LblNbr1.AutoSize = True
        ' Positions scale with ScrRate vertically and ScrRate2 horizontally; with ScrRate2 = 0.1
        ' the label is 650 wide and the input box starts at left 650, right after it.
        LblNbr1.Top = ScrRate * 300
        LblNbr1.Left = ScrRate2 * 0
        LblNbr1.Height = ScrRate * 300
        LblNbr1.Width = ScrRate2 * 6500
        If Para = "ODCHK" Or Para = "VSODR" Then
            If Rs1.Index = "FCTY" Then
                LblNbr1.Text = "請輸入工廠代碼後, 按 ENTER 鍵 !  "
            Else
                LblNbr1.Text = "請輸入訂單序號後, 按 ENTER 鍵 !  "
            End If

            TxtNbr5.Visible = True
            TxtNbr5.Top = ScrRate * 300
            TxtNbr5.Left = ScrRate2 * 6500
            TxtNbr5.Height = ScrRate * 300
            TxtNbr5.Width = ScrRate2 * 2000
            TxtNbr5.Text = ""
            ' A factory code allows 8 characters; an order serial number allows 5.
            If Rs1.Index = "FCTY" Then
                TxtNbr5.MaxLength = 8
            Else
                TxtNbr5.MaxLength = 5
            End If
            TxtNbr5.Focus()
        Else
            ' Para2 = IN means an insert: the serial entered marks the record before which the new
            ' one goes.
            If Para2 = "IN" Then
                LblNbr1.Text = "你要在那一筆資料前面插一筆, 請輸入訂單序號後, 按 ENTER 鍵 !  "
            Else
                LblNbr1.Text = "請輸入訂單序號後, 按 ENTER 鍵 !  "
            End If

            TxtNbr5.Visible = True
            TxtNbr5.Top = ScrRate * 300
            TxtNbr5.Left = ScrRate2 * 6500
            TxtNbr5.Height = ScrRate * 300
            TxtNbr5.Width = ScrRate2 * 2000
            TxtNbr5.Text = ""
            TxtNbr5.MaxLength = 5
            TxtNbr5.Focus()
        End If
    End Sub
End Class
