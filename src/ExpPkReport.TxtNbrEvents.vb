' Handles mouse and keyboard input on the six numbered text boxes TxtNbr0–TxtNbr5, and clears the
' PIC-PITEST data. Clicks record the active box in T1, and the shared KeyDown handler reads T1 to
' move focus or to act on the box's text. In most modes the handler cycles focus through boxes
' 0–3. In the AM, DL, IN, PR and ODQTRCD modes, Enter in box 4 or 5 looks up a key and sets
' PageBeginItem, then redraws through PiQtRcdShow or PkItemChoose. Page Down with boxes 0–3 blank
' either closes the four recordsets and returns to EXPALL, or switches to AM mode.
' DelePICPITESTPkg deletes three numbered MDB copies, zeroes the quantity and PK/BQ fields of
' every TABLE1 row, then calls CallPiQtRcdFile.
Imports ADODB

Partial Public Class ExpPkReport
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set to "1" by the key handler when Page Down is pressed while any of boxes 0–3 still holds
    ''' text.
    ''' </summary>
    Private ScreenTurns As String
    ''' <summary>
    ''' ITMREC of the row matched in IN mode; it is compared with Rs1.RecordCount to tell whether
    ''' the match is the last item.
    ''' </summary>
    Private InsertRec As Double

    ''' <summary>
    ''' Each click handler stores its box's digit in T1, so the KeyDown handler knows which box is
    ''' active and where focus should move next.
    ''' </summary>
    Private Sub TxtNbr0_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtNbr0.Click
        T1 = 0
    End Sub
    Private Sub TxtNbr1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtNbr1.Click
        T1 = 1
    End Sub
    Private Sub TxtNbr2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtNbr2.Click
        T1 = 2
    End Sub
    Private Sub TxtNbr3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtNbr3.Click
        T1 = 3
    End Sub
    Private Sub TxtNbr4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtNbr4.Click
        T1 = 4
    End Sub
    Private Sub TxtNbr5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtNbr5.Click
        T1 = 5
    End Sub

    ''' <summary>
    ''' One handler serves all six boxes, and it tells them apart only through T1, not through
    ''' sender. If focus reaches a box without a click or a move made here, T1 can name the wrong
    ''' box.
    ''' </summary>
    Private Sub TxtNbr0_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtNbr5.KeyDown, TxtNbr4.KeyDown, TxtNbr3.KeyDown, TxtNbr2.KeyDown, TxtNbr1.KeyDown, TxtNbr0.KeyDown
        T1 = T1     '20120509
        ' Only the PKAD, QTAD, PKAM and QTAM modes react to keys; any other Para ignores every key
        ' here.
        If Para = "PKAD" Or Para = "QTAD" Or Para = "PKAM" Or Para = "QTAM" Then
            ' Outside the five listed Para2 modes, keys only move focus around boxes 0–3. Inside
            ' them, Enter and F1 act on boxes 4 and 5 instead.
            If Para2 <> "AM" And Para2 <> "DL" And Para2 <> "IN" And Para2 <> "PR" And Para2 <> "ODQTRCD" Then
                If e.KeyCode = Keys.Up Then
                    If T1 > 0 Then
                        ' Me.Controls finds the box by building its name, so the boxes must stay
                        ' named TxtNbr followed by a digit. Up from box 0 stays on box 0.
                        Me.Controls("TxtNbr" & CStr(T1 - 1)).Focus()
                        T1 = T1 - 1
                    Else
                        TxtNbr0.Focus()
                        T1 = 0
                    End If
                End If
                If e.KeyCode = Keys.Down Then
                    ' Down moves forward and wraps from box 3 to box 0, for example 2→3→0. From
                    ' box 4 or 5 it also jumps to box 0.
                    If T1 < 3 Then
                        Me.Controls("TxtNbr" & CStr(T1 + 1)).Focus()
                        T1 = T1 + 1
                    Else
                        TxtNbr0.Focus()
                        T1 = 0
                    End If
                End If
                If e.KeyCode = Keys.Enter Then
                    ' Enter matches Down for boxes 0–2 and box 3, but it does nothing in box 4 or
                    ' 5.
                    If T1 < 3 Then
                        Me.Controls("TxtNbr" & CStr(T1 + 1)).Focus()
                        T1 = T1 + 1
                    Else
                        If T1 = 3 Then
                            TxtNbr0.Focus()
                            T1 = 0
                        End If
                    End If
                End If
            Else
                ' Enter in box 4 looks up PINUMBER in Rs2 and Enter in box 5 looks up ITMREC in
                ' Rs1. Each lookup sets PageBeginItem, the record the display starts from.
                If e.KeyCode = Keys.Enter Then
                    If T1 = 4 Then
                        If Trim(TxtNbr4.Text) <> "" Then
                            ' Requery refreshes the recordset before Index is set, and Seek needs
                            ' that index to be set.
                            Rs2.Requery()
                            Rs2.Index = "PINUMBER"
                            ' The first Seek asks for an exact match. When there is none, the
                            ' cursor sits at EOF and the nearest-key fallbacks below are tried.
                            Rs2.Seek(Trim(TxtNbr4.Text))
                            If Not Rs2.EOF Then
                                PageBeginItem = Rs2.Fields("PINUMBER").Value
                            Else
                                Rs2.Requery()
                                Rs2.Index = "PINUMBER"
                                ' Option 16 is adSeekBeforeEQ, and MoveNext then steps to the
                                ' first key above the input. With keys 10, 20, 30, input 15 lands
                                ' on 10 and then 20, so 20 is used. Input 35 lands on 30, then
                                ' MoveNext reaches EOF and the [2] message is shown.
                                Rs2.Seek(Trim(TxtNbr4.Text), 16)
                                If Not Rs2.EOF Then
                                    Rs2.MoveNext()
                                    If Not Rs2.EOF Then
                                        PageBeginItem = Rs2.Fields("PINUMBER").Value
                                    Else
                                        MsgBox("找不到此種系列的編號 [2] ! 請再試別的 !! ")
                                        ' Keeps the previous start, so the display below is
                                        ' rebuilt at its old position.
                                        PageBeginItem = PageBeginItem
                                    End If
                                Else
                                    Rs2.Requery()
                                    Rs2.Index = "PINUMBER"
                                    ' If nothing sorts below the input, this seek (adSeekAfterEQ)
                                    ' is tried, then MoveFirst, which stays on that first key. Only
                                    ' when both fallbacks fail does PageBeginItem keep its earlier value.
                                    Rs2.Seek(Trim(TxtNbr4.Text), 4)
                                    If Not Rs2.EOF Then
                                        Rs2.MoveFirst()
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
                            ' The grid is cleared before PiQtRcdShow refills it from the new
                            ' PageBeginItem. The display is rebuilt even when every seek failed.
                            ExpBrarorexA.ShowOrNo01 = "2"
                            DGd1.Rows.Clear()
                            PiQtRcdShow()
                        End If
                    End If
                    If T1 = 5 Then
                        If Trim(TxtNbr5.Text) <> "" Then
                            If Para2 = "IN" Then
                                Rs1.Requery()
                                Rs1.Index = "ITMREC"
                                ' In IN mode only an exact ITMREC match is accepted; no
                                ' nearest-key fallback is tried.
                                Rs1.Seek(Trim(TxtNbr5.Text))
                                If Not Rs1.EOF Then
                                    PageBeginItem = Rs1.Fields("ITMREC").Value
                                    InsertRec = Rs1.Fields("ITMREC").Value
                                    PKREC = Rs1.Fields("ITMREC").Value
                                    ' A blank NMK leads to PiNbrChs unless the row is the last
                                    ' one. A non-blank NMK sets Para3 to "IN" and goes to
                                    ' PkItemChoose.
                                    InsertType = Trim(Rs1.Fields("NMK").Value)
                                    If InsertType = "" Then
                                        ' The test assumes ITMREC numbers run from 1 to the row
                                        ' count. With 50 rows, entering 50 shows the message and
                                        ' stays in PkItemChoose, while entering 12 goes to
                                        ' PiNbrChs.
                                        If InsertRec = Rs1.RecordCount Then
                                            MsgBox("插在最後一項的後面請用新增模式加到最後一項 !!!")
                                            PageBeginItem = PageBeginItem
                                            PkItemChoose()
                                        Else
                                            PiNbrChs()
                                        End If
                                    Else
                                        Para3 = "IN"
                                        PageBeginItem = PageBeginItem
                                        PkItemChoose()
                                    End If
                                Else
                                    MsgBox("找不到此種系列的編號 [3] ! 請再試別的 !! ")
                                    PageBeginItem = PageBeginItem
                                    PkItemChoose()
                                End If
                            Else
                                ' Outside IN mode, box 5 uses the same three-step seek as box 4,
                                ' with ITMREC on Rs1 in place of PINUMBER on Rs2.
                                Rs1.Requery()
                                Rs1.Index = "ITMREC"
                                Rs1.Seek(Trim(TxtNbr5.Text))
                                If Not Rs1.EOF Then
                                    PageBeginItem = Rs1.Fields("ITMREC").Value
                                Else
                                    Rs1.Requery()
                                    Rs1.Index = "ITMREC"
                                    Rs1.Seek(Trim(TxtNbr5.Text), 16)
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
                                        Rs1.Index = "ITMREC"
                                        Rs1.Seek(Trim(TxtNbr5.Text), 4)
                                        If Not Rs1.EOF Then
                                            Rs1.MoveFirst()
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
                                ' PkItemChoose runs after every outcome of the seeks, including
                                ' the failed ones, so the list is redrawn from whatever
                                ' PageBeginItem holds.
                                PkItemChoose()
                            End If
                        End If
                    End If
                End If
                ' F1 sets the help text only for box 4; other boxes get no help string here.
                If e.KeyCode = Keys.F1 Then
                    If T1 = 4 Then
                        TxtNbrHelp()
                    End If
                End If
            End If
            ' This Page Down check sits outside the Para2 test, so it applies in every Para2 mode
            ' of PKAD and QTAD.
            If Para = "PKAD" Or Para = "QTAD" Then
                If e.KeyCode = Keys.Next Then
                    ' Leaving the form is allowed only when boxes 0–3 are all blank; any text
                    ' there just sets ScreenTurns.
                    If Trim(TxtNbr0.Text) = "" And Trim(TxtNbr1.Text) = "" And Trim(TxtNbr2.Text) = "" And Trim(TxtNbr3.Text) = "" Then
                        ' Each recordset is closed before its connection. The connection itself is
                        ' closed only when GoVer is neither LOCAL nor AZURE.
                        Rs1.Close()
                        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                            Conn1.Close()
                        End If
                        RsOp1 = "N"
                        Rs2.Close()
                        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                            Conn2.Close()
                        End If
                        RsOp2 = "N"
                        Rs3.Close()
                        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                            Conn3.Close()
                        End If
                        RsOp3 = "N"
                        Rs4.Close()
                        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                            Conn4.Close()
                        End If
                        RsOp4 = "N"
                        ' After the four pairs are closed and their RsOp flags set to "N",
                        ' CloseRsConn runs, then this form closes and EXPALL is shown.
                        CloseRsConn()
                        Me.Close()
                        EXPALL.Show()
                    Else
                        ScreenTurns = "1"
                    End If
                End If
            End If
            If Para = "PKAM" Or Para = "QTAM" Then
                If Para2 = "AD" Or Para2 = "IN" Then
                    ' In PKAM or QTAM with Para2 AD or IN, Page Down with boxes 0–3 blank switches
                    ' both Para2 and OperMode to AM and reopens the item list. It is ignored while
                    ' box 5 is active.
                    If T1 <> 5 Then
                        If e.KeyCode = Keys.Next Then
                            If Trim(TxtNbr0.Text) = "" And Trim(TxtNbr1.Text) = "" And Trim(TxtNbr2.Text) = "" And Trim(TxtNbr3.Text) = "" Then
                                Para2 = "AM"
                                OperMode = "AM"
                                PkItemChoose()
                            Else
                                ScreenTurns = "1"
                            End If
                        End If
                    End If
                Else
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Attaches a multi-line help string to box 4 through HelpProvider1. Chr(13)+Chr(10) pairs
    ''' break the lines, and doubled pairs leave blank lines between paragraphs.
    ''' </summary>
    Sub TxtNbrHelp()

        If T1 = 4 Then
            HelpProvider1.SetHelpString(TxtNbr4, "1. 每個系統都有提供搜尋鍵以方便使用者輸入快速找到所需要的資料 ! 這沒有甚麼了不起 !" + Chr(13) + Chr(10) +
                                         Chr(13) + Chr(10) +
                                         "2. 當資料筆數少的時候也都生龍活虎, 速度飛快 ! 但當資料筆數越來越大的時候就會不一樣了 ! 一般系統光是要將上萬筆" + Chr(13) + Chr(10) +
                                         "    甚至幾十萬筆的資料調出來就要花費好多時間了 ! " + Chr(13) + Chr(10) +
                                         Chr(13) + Chr(10) +
                                         "3. 問題就是調出資料的方式. 跟系統的畫面美醜無關 ! 跟電腦的快慢也沒有很大的關係 !" + Chr(13) + Chr(10) +
                                         "   本系提供的搜尋方式, 即使資料筆數多到幾百萬筆, 也不會慢 !! " + Chr(13) + Chr(10) +
                                         Chr(13) + Chr(10) +
                                         "4. 可惜的是您要花好幾年的時間才能證明我們所說的是真的 !!" + Chr(13) + Chr(10))
        End If

    End Sub


    Public Sub DelePICPITESTPkg()

        DbsName = OPKDIR + "1PIC-PITEST.MDB"
        ' Dir returns an empty string for a missing file, so Kill runs only on files that exist,
        ' and absent copies are skipped without error.
        If Trim(Dir(DbsName, FileAttribute.Normal)) <> "" Then
            Kill(DbsName)
        End If

        DbsName = OPKDIR + "2PIC-PITEST.MDB"
        If Trim(Dir(DbsName, FileAttribute.Normal)) <> "" Then
            Kill(DbsName)
        End If

        DbsName = OPKDIR + "3PIC-PITEST.MDB"
        If Trim(Dir(DbsName, FileAttribute.Normal)) <> "" Then
            Kill(DbsName)
        End If

        DbsName = OPIDIR + "PIC-PITEST.MDB"
        PINO = "PIC-PITEST"
        ' DbsName and PINO must be set before AdoPiFile, which reads them.
        AdoPiFile()

        ' Mdb11 ends with ";", which separates Data Source from the Jet password entry in the
        ' connection string below.
        Mdb11 = OPIDIR + PINO + ".MDB" + ";"
        SqlString11 = "TABLE1"
        Conn11 = New ADODB.Connection
        Rs11 = New ADODB.Recordset
        Conn11.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" + Mdb11 + "Jet OLEDB:Database Password=" + PSWD + ";")
        ' CursorLocation 2 is adUseServer. Together with adCmdTableDirect, this lets the Jet
        ' provider accept Index and Seek on the table.
        Rs11.CursorLocation = 2
        Rs11.Open(SqlString11, Conn11, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
        RsOp11 = "Y"
        ' An empty table skips the loop, but the recordset is still closed and CallPiQtRcdFile
        ' still runs.
        If Rs11.RecordCount > 0 Then
            Rs11.Requery()
            ' Rows are walked in ITMREC order.
            Rs11.Index = "ITMREC"
            Rs11.MoveFirst()
            Do Until Rs11.EOF
                ' Every row's four quantity totals are zeroed, and all twenty PKnn/BQnn pairs are
                ' reset: each PK to an empty string and each BQ to 0.
                Rs11.Fields("PSHQTY").Value = 0
                Rs11.Fields("TSHQTY").Value = 0
                Rs11.Fields("PARQTY").Value = 0
                Rs11.Fields("TARQTY").Value = 0
                Rs11.Fields("PK01").Value = ""
                Rs11.Fields("BQ01").Value = 0
                Rs11.Fields("PK02").Value = ""
                Rs11.Fields("BQ02").Value = 0
                Rs11.Fields("PK03").Value = ""
                Rs11.Fields("BQ03").Value = 0
                Rs11.Fields("PK04").Value = ""
                Rs11.Fields("BQ04").Value = 0
                Rs11.Fields("PK05").Value = ""
                Rs11.Fields("BQ05").Value = 0
                Rs11.Fields("PK06").Value = ""
                Rs11.Fields("BQ06").Value = 0
                Rs11.Fields("PK07").Value = ""
                Rs11.Fields("BQ07").Value = 0
                Rs11.Fields("PK08").Value = ""
                Rs11.Fields("BQ08").Value = 0
                Rs11.Fields("PK09").Value = ""
                Rs11.Fields("BQ09").Value = 0
                Rs11.Fields("PK10").Value = ""
                Rs11.Fields("BQ10").Value = 0
                Rs11.Fields("PK11").Value = ""
                Rs11.Fields("BQ11").Value = 0
                Rs11.Fields("PK12").Value = ""
                Rs11.Fields("BQ12").Value = 0
                Rs11.Fields("PK13").Value = ""
                Rs11.Fields("BQ13").Value = 0
                Rs11.Fields("PK14").Value = ""
                Rs11.Fields("BQ14").Value = 0
                Rs11.Fields("PK15").Value = ""
                Rs11.Fields("BQ15").Value = 0
                Rs11.Fields("PK16").Value = ""
                Rs11.Fields("BQ16").Value = 0
                Rs11.Fields("PK17").Value = ""
                Rs11.Fields("BQ17").Value = 0
                Rs11.Fields("PK18").Value = ""
                Rs11.Fields("BQ18").Value = 0
                Rs11.Fields("PK19").Value = ""
                Rs11.Fields("BQ19").Value = 0
                Rs11.Fields("PK20").Value = ""
                Rs11.Fields("BQ20").Value = 0
                ' Update saves each row before MoveNext, one write per record.
                Rs11.Update()
                Rs11.MoveNext()
            Loop
        End If
        Rs11.Close()
        Conn11.Close()
        RsOp11 = "N"

        ' Runs only after Rs11 and Conn11 are closed, so it does not share the open file with this
        ' routine.
        CallPiQtRcdFile()

    End Sub

End Class
