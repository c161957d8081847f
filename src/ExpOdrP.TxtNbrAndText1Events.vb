' Opens the PIRECORD table of the Jet database in OperDir as Rs2 and flags whether that table is
' empty. The table is reached either through a connection this code opens itself or through the
' shared TempConn. Click handlers on two rows of text boxes store the clicked box's index in T1.
' The shared KeyDown handlers read T1 to choose their action: seek Rs2 or Rs1 for a starting key,
' store it in PageBeginItem and redraw DGd1, or move focus among Text10 to Text14. The TxtNbr4
' search seeks on Rs2, which CallPiQtRcdFile opens with the PINUMBER index.
Option Strict Off
Option Explicit On
Partial Public Class ExpOdrP
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Key found by the last search in the TxtNbr KeyDown handler; a search that finds nothing
    ''' leaves the previous value in place.
    ''' </summary>
    Dim PageBeginItem As String
    ''' <summary>
    ''' ITMREC of the record found by a factory (FCTY) search, kept alongside PageBeginItem.
    ''' </summary>
    Dim PageBgnRec As Double
    Sub CallPiQtRcdFile()
        '顯示報價單和工廠待選擋案資料
        CallCstmList()
        ' For GoVer other than LOCAL and AZURE the method opens its own connection Conn2; for
        ' LOCAL or AZURE it opens Rs2 on the shared TempConn instead.
        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then

            Call AdoPiRcFile()

            ' When PiRcChange is "Y", CaseType ENT and PRO convert without asking; any other
            ' CaseType lets the user postpone the conversion.
            If PiRcChange = "Y" Then
                If CaseType <> "ENT" And CaseType <> "PRO" Then
                    MsgResponse = MsgBox("系統要修改官票記錄的結構, 請其他工作站跳出系統 ! 需要比較長的時間, 是否現在做 !!", MsgBoxStyle.YesNo)
                    If MsgResponse = MsgBoxResult.No Then
                        ' "Y" skips opening Rs2 below and also skips the empty-table check at the
                        ' end.
                        DontDoNow = "Y"
                    Else
                        DontDoNow = "N"
                        Call PiRcOldToNew()
                    End If
                Else
                    DontDoNow = "N"
                    Call PiRcOldToNew()
                End If
            End If
            If DontDoNow <> "Y" Then
                ' AdoPiRcFile runs again here, after any conversion done by PiRcOldToNew.
                AdoPiRcFile()
                mdb2 = OperDir & "PIRECORD.MDB;"
                SqlString2 = "PIRECORD"
                Conn2 = New ADODB.Connection
                Rs2 = New ADODB.Recordset
                ' mdb2 already ends with ";", so the password attribute follows as its own item in
                ' the connection string.
                Conn2.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & mdb2 & " Jet OLEDB:Database Password=" & PSWD & ";")
                Rs2.CursorLocation = ADODB.CursorLocationEnum.adUseClient
                ' The PINUMBER index is set before Open, so the later Seek calls in the TxtNbr
                ' KeyDown handler search by PINUMBER.
                Rs2.Index = "PINUMBER"
                Rs2.Open(SqlString2, Conn2, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
                ' Marks Rs2 as opened.
                RsOp2 = "Y"
            End If
        Else
            TempMdb = OperDir & "PIRECORD.MDB"
            TempsqlStr = "PIRECORD"

            ' Dir returns an empty string when the file is absent, so AdoPiRcFile is called only
            ' in that case.
            If Trim(Dir(TempMdb)) = "" Then
                Call AdoPiRcFile()
            End If
            Me.Text = "系統開擋案 1"
            ' Rs2 is opened below on TempConn, so CheckDbConnecting runs before it.
            Call CheckDbConnecting()
            Rs2 = New ADODB.Recordset
            Rs2.CursorLocation = ADODB.CursorLocationEnum.adUseClient
            Rs2.Index = "PINUMBER"
            Rs2.Open(TempsqlStr, TempConn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
            RsOp2 = "Y"

        End If
        If DontDoNow <> "Y" Then
            ' MoveFirst on a table with no rows raises error 3021 and jumps to L0. A successful
            ' MoveFirst simply falls through to L0 with no error set. This error handler remains
            ' active for the rest of the method.
            On Error GoTo L0

            Rs2.MoveFirst()
L0:

            If Err.Number = 3021 Then       '如果讀出空的資料庫, 會到這裡
                ExpModule1.Rs2None = "Y"
            Else
                ExpModule1.Rs2None = ""
            End If
        Else

        End If


    End Sub
    ''' <summary>
    ''' Both return buttons share this handler. It closes the recordsets and returns to EXPALL only
    ''' for the listed Para or PRTFORM values; otherwise a click does nothing. Clearing DontDoNow
    ''' lets the next CallPiQtRcdFile start without a postponed conversion.
    ''' </summary>
    Private Sub CmdReturn0_Click(sender As Object, e As EventArgs) Handles CmdReturn1.Click, CmdReturn0.Click
        If Para = "ODPRNT" Or Para = "ODRPICTURE" Or Para = "FALST" Or PRTFORM = "CHOITEM" Then

            CloseRsConn()
            DontDoNow = ""
            Me.Close()
            EXPALL.Show()
        End If
    End Sub
    ''' <summary>
    ''' Each TxtNbr click stores its box index in T1, and the KeyDown handler reads that index to
    ''' choose which search to run.
    ''' </summary>
    Private Sub TxtNbr0_Click(sender As Object, e As EventArgs) Handles TxtNbr0.Click
        T1 = 0
    End Sub
    Private Sub TxtNbr1_Click(sender As Object, e As EventArgs) Handles TxtNbr1.Click
        T1 = 1
    End Sub
    Private Sub TxtNbr2_Click(sender As Object, e As EventArgs) Handles TxtNbr2.Click
        T1 = 2
    End Sub
    Private Sub TxtNbr3_Click(sender As Object, e As EventArgs) Handles TxtNbr3.Click
        T1 = 3
    End Sub
    Private Sub TxtNbr4_Click(sender As Object, e As EventArgs) Handles TxtNbr4.Click
        T1 = 4
    End Sub
    ''' <summary>
    ''' Shared by TxtNbr0 through TxtNbr5. It never reads sender, so the action depends only on T1,
    ''' the index stored by the last click.
    ''' </summary>
    Private Sub TxtNbr0_KeyDown(sender As Object, e As KeyEventArgs) Handles TxtNbr5.KeyDown, TxtNbr4.KeyDown, TxtNbr3.KeyDown, TxtNbr2.KeyDown, TxtNbr1.KeyDown, TxtNbr0.KeyDown
        T1 = T1
        ' The second test checks PRTFORM, not Para; the other three test Para.
        If Para = "ODPRNT" Or PRTFORM = "ODRPICTURE" Or Para = "FALST" Or Para = "ODCHOP" Then
            If e.KeyCode = Keys.Enter Then
                If T1 = 4 Then
                    If Trim(TxtNbr4.Text) <> "" Then
                        ' Each Seek is preceded by Requery, which refreshes the rows, and by
                        ' setting the index again.
                        Rs2.Requery()
                        Rs2.Index = "PINUMBER"
                        ' Exact match first. Failing that, adSeekBeforeEQ lands on the last key at
                        ' or below the target and MoveNext takes the next larger one. Failing
                        ' that, adSeekAfterEQ lands on the first key at or above it. Example with
                        ' keys A100 and A200: typing A150 starts the page at A200, and typing A300
                        ' shows message [2] and keeps the old start.
                        Rs2.Seek(Trim(TxtNbr4.Text), ADODB.SeekEnum.adSeekFirstEQ)

                        If Rs2.EOF = False Then
                            PageBeginItem = Rs2.Fields("PINUMBER").Value
                        Else
                            Rs2.Requery()
                            Rs2.Index = "PINUMBER"
                            Rs2.Seek(Trim(TxtNbr4.Text), ADODB.SeekEnum.adSeekBeforeEQ)
                            If Rs2.EOF = False Then
                                Rs2.MoveNext()
                                If Rs2.EOF = False Then
                                    PageBeginItem = Rs2.Fields("PINUMBER").Value
                                Else
                                    MsgBox("找不到此種系列的編號 [2] ! 請再試別的 !! ")
                                    PageBeginItem = PageBeginItem
                                End If
                            Else
                                Rs2.Requery()
                                Rs2.Index = "PINUMBER"
                                Rs2.Seek(Trim(TxtNbr4.Text), ADODB.SeekEnum.adSeekAfterEQ)
                                If Rs2.EOF = False Then
                                    ' Example with keys A100 and A200: typing A050 lands on A100,
                                    ' MovePrevious hits BOF, MoveNext returns to A100, so the page
                                    ' starts at A100.
                                    Rs2.MovePrevious()
                                    If Rs2.BOF Then Rs2.MoveNext()
                                    If Rs2.BOF = False Then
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
                        ' The grid is cleared and redrawn whether or not the search found a key.
                        DGd1.Rows.Clear()
                        Call PiQtRcdShow()
                    End If
                End If
            End If
        End If
        ' The item list searches Rs1 on Enter or PageDown, using TxtNbr5 and T1 = 5.
        If TxtR1Show = "ODITEM" Then
            If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.PageDown Then
                If T1 = 5 Then
                    If Trim(TxtNbr5.Text) <> "" Then
                        ' Rs1's current index picks the search: a text factory key under FCTY,
                        ' otherwise a numeric ITMREC.
                        If Rs1.Index = "FCTY" Then
                            Rs1.Requery()
                            Rs1.Index = "FCTY"
                            Rs1.Seek(Trim(TxtNbr5.Text), ADODB.SeekEnum.adSeekFirstEQ)
                            If Rs1.EOF = False Then
                                PageBeginItem = Rs1.Fields("FCTY").Value
                                ' The factory search keeps both the factory key and its ITMREC.
                                PageBgnRec = Rs1.Fields("ITMREC").Value
                            Else
                                Rs1.Requery()
                                Rs1.Index = "FCTY"
                                Rs1.Seek(Trim(TxtNbr5.Text), ADODB.SeekEnum.adSeekBeforeEQ)
                                If Rs1.EOF = False Then
                                    Rs1.MoveNext()
                                    If Rs1.EOF = False Then
                                        PageBeginItem = Rs1.Fields("FCTY").Value
                                        PageBgnRec = Rs1.Fields("ITMREC").Value
                                    Else
                                        MsgBox("找不到此種系列的工廠 [2] ! 請再試別的 !! ")
                                        PageBeginItem = PageBeginItem
                                        PageBgnRec = PageBgnRec
                                    End If
                                Else
                                    Rs1.Requery()
                                    Rs1.Index = "FCTY"
                                    Rs1.Seek(Trim(TxtNbr5.Text), ADODB.SeekEnum.adSeekAfterEQ)
                                    If Rs1.EOF = False Then
                                        ' Unlike the PINUMBER search, there is no MoveNext back
                                        ' after reaching BOF. A target below the first factory key
                                        ' therefore ends in message [3] instead of starting at the
                                        ' first factory.
                                        Rs1.MovePrevious()
                                        If Rs1.BOF = False Then
                                            PageBeginItem = Rs1.Fields("FCTY").Value
                                            PageBgnRec = Rs1.Fields("ITMREC").Value
                                        Else
                                            MsgBox("找不到此種系列的工廠 [3] ! 請再試別的 !! ")
                                            PageBeginItem = PageBeginItem
                                            PageBgnRec = PageBgnRec
                                        End If
                                    Else
                                        MsgBox("找不到此種系列的工廠 [1] ! 請再試別的 !! ")
                                    End If
                                End If
                            End If
                            DGd1.Rows.Clear()
                            Call PiItemShow()
                        Else
                            ' Only numeric text reaches CDbl. Other text shows a message and
                            ' redraws the grid from the unchanged PageBeginItem.
                            If IsNumeric(TxtNbr5.Text) = True Then
                                Rs1.Requery()
                                Rs1.Index = "ITMREC"
                                ' CDbl is needed because the ITMREC index is numeric.
                                Rs1.Seek(CDbl(TxtNbr5.Text), ADODB.SeekEnum.adSeekFirstEQ)
                                If Rs1.EOF = False Then
                                    PageBeginItem = Rs1.Fields("ITMREC").Value
                                Else
                                    Rs1.Requery()
                                    Rs1.Index = "ITMREC"
                                    Rs1.Seek(CDbl(TxtNbr5.Text), ADODB.SeekEnum.adSeekBeforeEQ)
                                    If Rs1.EOF = False Then
                                        Rs1.MoveNext()
                                        If Rs1.EOF = False Then
                                            PageBeginItem = Rs1.Fields("ITMREC").Value
                                        Else
                                            MsgBox("找不到此種系列的編號 [2] ! 請再試別的 !! ")
                                            PageBeginItem = PageBeginItem
                                        End If
                                    Else
                                        Rs1.Requery()
                                        Rs1.Index = "ITMREC"
                                        Rs1.Seek(CDbl(TxtNbr5.Text), ADODB.SeekEnum.adSeekAfterEQ)
                                        If Rs1.EOF = False Then
                                            Rs1.MovePrevious()
                                            If Rs1.BOF = False Then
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
                                DGd1.Rows.Clear()
                                Call PiItemShow()
                            Else
                                MsgBox("請輸數字 !!!")
                                PageBeginItem = PageBeginItem
                                DGd1.Rows.Clear()
                                Call PiItemShow()
                            End If
                        End If
                    End If
                End If
            End If
        End If

    End Sub

    Private Sub Text10_Click(sender As Object, e As EventArgs) Handles Text10.Click
        T1 = 0
    End Sub
    Private Sub Text11_Click(sender As Object, e As EventArgs) Handles Text11.Click
        T1 = 1
    End Sub
    Private Sub Text12_Click(sender As Object, e As EventArgs) Handles Text12.Click
        T1 = 2
    End Sub
    Private Sub Text13_Click(sender As Object, e As EventArgs) Handles Text13.Click
        T1 = 3
    End Sub
    Private Sub Text14_Click(sender As Object, e As EventArgs) Handles Text14.Click
        T1 = 4
    End Sub
    ''' <summary>
    ''' Shared by Text10 through Text14. Up and Down move focus one box at a time and stop at the
    ''' ends; Enter advances and wraps from Text14 back to Text10.
    ''' </summary>
    Private Sub Text10_KeyDown(sender As Object, e As KeyEventArgs) Handles Text14.KeyDown, Text13.KeyDown, Text12.KeyDown, Text11.KeyDown, Text10.KeyDown
        T1 = T1
        If Para = "ODAD" Or Para = "ODAM" Then
        End If
        ' Text10 must hold a number or be blank. The check runs on any key pressed while T1 is 0,
        ' and clears the box if it fails.
        If T1 = 0 Then
            If IsNumeric(Text10.Text) = False And Trim(Text10.Text) <> "" Then
                Text10.Text = ""
                MsgBox("上一個欄位要輸數字, 要不然就空白, 請重輸 !!!")
            End If
        End If
        If e.KeyCode = Keys.Up Then
            If T1 > 0 Then
                ' Controls are looked up by the name "Text1" followed by the index, so the boxes
                ' must be named Text10 to Text14. Example: with T1 = 2, Up focuses Text11 and sets
                ' T1 to 1.
                Me.Controls("Text1" & T1 - 1).Focus()
                T1 = T1 - 1
            Else
                Text10.Focus()
            End If
        End If

        If e.KeyCode = Keys.Down Then
            If T1 < 4 Then
                ' Example: with T1 = 2, Down focuses "Text13" and sets T1 to 3.
                Me.Controls("Text1" & T1 + 1).Focus()
                T1 = T1 + 1
            Else
                Text14.Focus()
                T1 = 4
            End If
        End If
        If e.KeyCode = Keys.Enter Then
            If T1 < 4 Then
                Me.Controls("Text1" & T1 + 1).Focus()
                T1 = T1 + 1
            Else
                ' Enter in Text14 sends focus back to Text10 and resets T1 to 0.
                If T1 = 4 Then
                    Text10.Focus()
                    T1 = 0
                End If

            End If
        End If
        If e.KeyCode = Keys.PageDown Then
        End If


    End Sub
End Class
