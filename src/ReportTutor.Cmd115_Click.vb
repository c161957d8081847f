' Handles the return button and the search/confirm button of a form that lists order and quotation
' item records in the grid DGd1, working from ADO recordsets through shared state. Para picks the
' document mode and Para2 the sub-mode. T1 records which input box is active, and Cmd115_Click
' uses it to seek a start key in Rs2 or Rs1 and reload the grid from PageBeginItem. In the same
' click, add and amend modes then do one of three things: close the recordsets and move on when
' the four number boxes are blank, ask for a factory code, or start a price lookup whose routine
' depends on GoVer.
Imports ADODB
Imports ADOX
Imports System.Data.SqlClient
Imports System.Math
Partial Public Class ReportTutor
    Inherits System.Windows.Forms.Form

    Friend WithEvents Label20 As System.Windows.Forms.Label

    ''' <summary>
    ''' Set to "1" just before each price lookup that Cmd115_Click starts.
    ''' </summary>
    Dim ScreenTurns As String
    ''' <summary>
    ''' Numeric ITMREC of the record found by an exact seek in insert mode, stored just before
    ''' LOdrQtNbrAdd runs.
    ''' </summary>
    Dim InsertRec As Double
    ''' <summary>
    ''' Leaves the add, insert or PR sub-mode by setting both Para2 and OperMode back to "AM" and
    ''' redrawing the item list. In any other sub-mode the click does nothing.
    ''' </summary>
    Private Sub CmdReturn1_Click1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdReturn1.Click
        If Para2 = "AD" Or Para2 = "IN" Then
            Para2 = "AM"
            OperMode = "AM"
            LodrQtItemShow()
        End If
        If Para2 = "PR" Then
            Para2 = "AM"
            OperMode = "AM"
            LodrQtItemShow()
        End If
    End Sub
    ''' <summary>
    ''' Runs only for the listed Para modes. The key search runs first, then the add or amend
    ''' handling for the same Para runs in the same click.
    ''' </summary>
    Private Sub Cmd115_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd115.Click
        ' =========== Search Item Data Record in Table  AND Lodr Data to DGd1 =================       
        If Para = "ODAD" Or Para = "QTAD" Or Para = "ODAM" Or Para = "QTAM" Or Para = "PIR" Or Para = "QTR" Or Para = "QTPRC" Or Para = "PIPRC" Then
            ' The empty Then branch means the key search runs only when Para2 is AM, DL, IN, PR or
            ' ODQTRCD.
            If Para2 <> "AM" And Para2 <> "DL" And Para2 <> "IN" And Para2 <> "PR" And Para2 <> "ODQTRCD" Then
            Else
                ' T1 = 4 searches Rs2 by PINUMBER using the text in TxtNbr4. A blank box skips the
                ' search and leaves the grid untouched.
                If T1 = 4 Then
                    If Trim(TxtNbr4.Text) = "" Then
                    Else
                        Rs2.Requery()
                        Rs2.Index = "PINUMBER"
                        ' An exact match sets the grid's starting key directly. Otherwise the code
                        ' falls back to the nearest higher key.
                        Rs2.Seek(Trim(TxtNbr4.Text), SeekEnum.adSeekFirstEQ)
                        If Not Rs2.EOF Then
                            PageBeginItem = Rs2.Fields("PINUMBER").Value
                        Else
                            Rs2.Requery()
                            Rs2.Index = "PINUMBER"
                            ' With keys A100, A200 and A300, typing A150 fails the exact seek,
                            ' lands on A100 here, and MoveNext gives A200. Typing A350 lands on
                            ' A300, then MoveNext hits EOF and message [2] appears.
                            Rs2.Seek(Trim(TxtNbr4.Text), SeekEnum.adSeekBeforeEQ)
                            If Not Rs2.EOF Then
                                Rs2.MoveNext()
                                If Not Rs2.EOF Then
                                    PageBeginItem = Rs2.Fields("PINUMBER").Value
                                Else
                                    MsgBox("找不到此種系列的編號 [2] ! 請再試別的 !! ")
                                    ' When no key is found, PageBeginItem keeps its earlier value,
                                    ' so the grid redraws from the previous start.
                                    PageBeginItem = PageBeginItem
                                End If
                            Else
                                ' With no lower key, the search takes the nearest higher key, which
                                ' is the first record.
                                Rs2.Requery()
                                Rs2.Index = "PINUMBER"
                                Rs2.Seek(Trim(TxtNbr4.Text), SeekEnum.adSeekAfterEQ)
                                If Not Rs2.EOF Then
                                    Rs2.MovePrevious()
                                    If Rs2.BOF Then Rs2.MoveFirst()
                                    If Not Rs2.BOF Then
                                        PageBeginItem = Rs2.Fields("PINUMBER").Value
                                    Else
                                        MsgBox("找不到此種系列的編號 [3] ! 請再試別的 !! ")
                                        PageBeginItem = PageBeginItem
                                    End If
                                Else
                                    MsgBox("找不到此種系列的編號 [1] ! 請再試別的 !! ")
                                End If
                            End If
                        End If
                        ' Resetting T1 stops a later click from repeating this search unless a box
                        ' sets T1 again.
                        T1 = 0
                        DGd1.Rows.Clear()
                        PiQtRcdShow()
                    End If
                End If
                ' T1 = 5 searches the item recordset Rs1 using TxtNbr5.
                If T1 = 5 Then
                    If Trim(TxtNbr5.Text) = "" Then
                    Else
                        ' Insert mode needs an exact ITMREC match, because the new line is added
                        ' at that record. A miss just redraws the list with no nearest-key
                        ' fallback.
                        If Para2 = "IN" Then
                            Rs1.Requery()
                            Rs1.Index = "ITMREC"
                            Rs1.Seek(Trim(TxtNbr5.Text), SeekEnum.adSeekFirstEQ)
                            If Not Rs1.EOF Then
                                PageBeginItem = Rs1.Fields("ITMREC").Value
                                InsertRec = CDbl(Rs1.Fields("ITMREC").Value)
                                LOdrQtNbrAdd()
                            Else
                                MsgBox("找不到此種系列的編號 [3] ! 請再試別的 !! ")
                                PageBeginItem = PageBeginItem
                                DGd1.Rows.Clear()
                                LodrQtItemShow()
                            End If
                        Else
                            Rs1.Requery()
                            ' ItmOrCsRec chooses whether the typed text is matched against CSREC
                            ' or ITMREC. The nearest-match steps are the same as for Rs2.
                            If ItmOrCsRec = "CSREC" Then
                                Rs1.Index = "CSREC"
                            Else
                                Rs1.Index = "ITMREC"
                            End If
                            Rs1.Seek(Trim(TxtNbr5.Text), SeekEnum.adSeekFirstEQ)
                            If Not Rs1.EOF Then
                                ' Whichever index was searched, the grid's start is always read
                                ' from the ITMREC field.
                                PageBeginItem = Rs1.Fields("ITMREC").Value
                            Else
                                Rs1.Requery()
                                If ItmOrCsRec = "CSREC" Then
                                    Rs1.Index = "CSREC"
                                Else
                                    Rs1.Index = "ITMREC"
                                End If
                                Rs1.Seek(Trim(TxtNbr5.Text), SeekEnum.adSeekBeforeEQ)
                                If Not Rs1.EOF Then
                                    Rs1.MoveNext()
                                    If Not Rs1.EOF Then
                                        PageBeginItem = Rs1.Fields("ITMREC").Value
                                    Else
                                        MsgBox("找不到此種系列的編號 [2] ! 請再試別的 !! ")
                                        PageBeginItem = PageBeginItem
                                    End If
                                Else
                                    Rs1.Requery()
                                    If ItmOrCsRec = "CSREC" Then
                                        Rs1.Index = "CSREC"
                                    Else
                                        Rs1.Index = "ITMREC"
                                    End If
                                    Rs1.Seek(Trim(TxtNbr5.Text), SeekEnum.adSeekAfterEQ)
                                    If Not Rs1.EOF Then
                                        Rs1.MovePrevious()
                                        If Rs1.BOF Then Rs1.MoveFirst()
                                        If Not Rs1.BOF Then
                                            PageBeginItem = Rs1.Fields("ITMREC").Value
                                        Else
                                            MsgBox("找不到此種系列的編號 [3] ! 請再試別的 !! ")
                                            PageBeginItem = PageBeginItem
                                        End If
                                    Else
                                        MsgBox("找不到此種系列的編號 [1] ! 請再試別的 !! ")
                                    End If
                                End If
                            End If
                            ' These lines run after every non-insert search, even one that failed,
                            ' so the grid is always rebuilt.
                            T1 = 0
                            DGd1.Rows.Clear()
                            LodrQtItemShow()
                        End If
                    End If
                End If
            End If

            ' In add mode, blank TxtNbr0 through TxtNbr3 mean the current document is finished.
            If Para = "ODAD" Or Para = "QTAD" Then
                If Trim(TxtNbr0.Text) = "" And Trim(TxtNbr1.Text) = "" And Trim(TxtNbr2.Text) = "" And Trim(TxtNbr3.Text) = "" Then
                    ' Outside LOCAL and AZURE, each recordset has its own connection that is
                    ' closed with it. In those two modes only the recordsets are closed. The RsOp
                    ' flags are set to "N" to record the closed state.
                    If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                        Rs1.Close()
                        Conn1.Close()
                        RsOp1 = "N"
                        RsAuto.Close()
                        ConnAuto.Close()
                        RsOpAuto = "N"
                        Rs3.Close()
                        Conn3.Close()
                        RsOp3 = "N"
                        Rs4.Close()
                        Conn4.Close()
                        RsOp4 = "N"
                        ' RsOdst and RsQtst are closed only if their flags show them open, so a
                        ' recordset that was never opened is not closed.
                        If RsOpOdst = "Y" Then
                            RsOdst.Close()
                            ConnOdst.Close()
                            RsOpOdst = "N"
                        End If
                        If RsOpQtst = "Y" Then
                            RsQtst.Close()
                            ConnQtst.Close()
                            RsOpQtst = "N"
                        End If
                    Else
                        Rs1.Close()
                        RsOp1 = "N"
                        RsAuto.Close()
                        RsOpAuto = "N"
                        Rs3.Close()
                        RsOp3 = "N"
                        Rs4.Close()
                        RsOp4 = "N"
                        If RsOpOdst = "Y" Then
                            RsOdst.Close()
                            RsOpOdst = "N"
                        End If
                        If RsOpQtst = "Y" Then
                            RsQtst.Close()
                            RsOpQtst = "N"
                        End If
                    End If
                    ' Finishing an order moves straight on to entering a quotation: PIQT and Para
                    ' switch to quotation add. Finishing a quotation instead closes the form and
                    ' shows EXPALL.
                    If Para = "ODAD" Then
                        PIQT = "QT"
                        Para = "QTAD"
                        InputPiQtNoCstm()
                        GoTo Step1
                    Else
                        MsgBox("QTQD END 15 REC")
                        CloseRsConn()
                        Me.Close()
                        EXPALL.show()
                        GoTo Step1
                    End If
                Else
                    ' With the first two boxes blank and TxtNbr2 filled, the search is by factory
                    ' number. Label20 and Text20 are placed one row below LblNbr3 and TxtNbr3 to
                    ' ask for the factory code, and the price lookup is skipped.
                    If Trim(TxtNbr0.Text) = "" And Trim(TxtNbr1.Text) = "" And Trim(TxtNbr2.Text) <> "" Then
                        Label20.Visible = True
                        Label20.Left = LblNbr3.Left
                        Label20.Top = LblNbr3.Top + LblNbr3.Height
                        Label20.Height = LblNbr3.Height
                        Label20.Width = LblNbr3.Width
                        Label20.Text = "以工廠號找, 請輸入工廠代碼 :"
                        Text20.Visible = True
                        Text20.Top = Label20.Top
                        Text20.Left = TxtNbr3.Left
                        Text20.Height = Label20.Height
                        ' The width is scaled by ScrRate2, like other screen-dependent sizes.
                        Text20.Width = 1500 * ScrRate2
                        Text20.Text = ""
                        GoTo Step1
                    End If
                    ' MFA is cleared before each price lookup.
                    MFA = ""
                    ScreenTurns = "1"
                    ' LOCAL and AZURE use GetPrcForLocal, and every other GoVer uses PrcHighLowA
                    ' with T1 cleared first.
                    If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                        T1 = 0
                        PrcHighLowA()
                    Else
                        GetPrcForLocal()
                    End If
                End If
Step1:
            End If

            ' The ODAD branch above can change Para to QTAD, and this test still skips that case,
            ' so one click never runs both the add and amend handling.
            If Para = "ODAM" Or Para = "QTAM" Then
                If Para2 = "AD" Or Para2 = "IN" Then
                    ' In amend mode, blank boxes end the add or insert sub-mode and return to the
                    ' amend list, the same as CmdReturn1. Filled boxes get the same factory-code
                    ' prompt or price lookup as add mode.
                    If Trim(TxtNbr0.Text) = "" And Trim(TxtNbr1.Text) = "" And Trim(TxtNbr2.Text) = "" And Trim(TxtNbr3.Text) = "" Then
                        Para2 = "AM"
                        OperMode = "AM"
                        T1 = 0
                        DGd1.Rows.Clear()
                        LodrQtItemShow()
                        GoTo Step2
                    Else
                        If Trim(TxtNbr0.Text) = "" And Trim(TxtNbr1.Text) = "" And Trim(TxtNbr2.Text) <> "" Then
                            Label20.Visible = True
                            Label20.Left = LblNbr3.Left
                            Label20.Top = LblNbr3.Top + LblNbr3.Height
                            Label20.Height = LblNbr3.Height
                            Label20.Width = LblNbr3.Width
                            Label20.Text = "以工廠號找, 請輸入工廠代碼 :"
                            Text20.Visible = True
                            Text20.Top = Label20.Top
                            Text20.Left = TxtNbr3.Left
                            Text20.Height = Label20.Height
                            Text20.Width = 1500 * ScrRate2
                            Text20.Text = ""
                            GoTo Step2
                        End If
                        MFA = ""
                        ScreenTurns = "1"
                        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                            T1 = 0
                            PrcHighLowA()
                        Else
                            GetPrcForLocal()
                        End If
                    End If
                Else
                End If
Step2:
            End If
        End If
    End Sub

    ''' <summary>
    ''' Clicking an input box records its index in T1. Values 0 to 3 match neither search branch in
    ''' Cmd115_Click.
    ''' </summary>
    Private Sub TxtNbr0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtNbr0.Click
        T1 = 0
    End Sub
    Private Sub TxtNbr1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtNbr1.Click
        T1 = 1
    End Sub
    Private Sub TxtNbr2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtNbr2.Click
        T1 = 2
    End Sub
    Private Sub TxtNbr3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtNbr3.Click
        T1 = 3
    End Sub

End Class
