' Opens Jet database tables through ADODB as server-side keyset cursors into shared connection and
' recordset pairs (Conn1/Rs1, Conn2/Rs2, Conn5/Rs5, ConnAuto/RsAuto), then sets display settings
' and calls a show or print routine. Only for certain Para values are the database path and table
' name assigned here; otherwise they must already be set before the call. The key handler on
' TxtNbr reuses the open Rs2 to find the key the user typed, or the nearest key to it, and redraws
' the list from there. Other handlers move focus through a row of text boxes, or close the
' recordsets and form.
Imports ADODB

Partial Public Class FrmNoMrpMatOdrPrt
    Inherits System.Windows.Forms.Form

    '************************************************************************取料號資料檔資料庫
    Sub CallLodrQtRcdFile()
        ' For any other Para, Mdb2 and SqlString2 are not assigned here and must already hold a
        ' path and a table name, or the Open calls below fail.
        If Para = "RCDAMD" Or Para = "PUAM" Then
            TODES = "NOMRP"
            AdoMaodRcrd()
            ' The trailing semicolon lets Mdb2 be joined straight into the connection string as
            ' the end of the Data Source entry.
            Mdb2 = StkDir + "PMAODRCD.MDB;"
            SqlString2 = "TABLE1"
        End If
        Conn2 = New Connection
        Rs2 = New ADODB.Recordset
        Conn2.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" + Mdb2 + " Jet OLEDB:Database Password=" + PSWD + ";")
        Rs2.CursorLocation = CursorLocationEnum.adUseServer
        ' The index must be chosen on a server-side, table-direct recordset so that Seek can be
        ' used; TxtNbr_KeyDown seeks on MAODNBR.
        Rs2.Index = "MAODNBR"
        Rs2.Open(SqlString2, Conn2, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
        RsOp2 = "Y"

        TxtR1Show = "ODQTRCD"
        Para2 = "ODQTRCD"
        ShowColum = 6
        BeginShow = "Y"
        ' These four display settings match CallMrpRcdFile, which differs only in the table it
        ' opens and the show routine it calls.
        LodrQtRcdShow()
    End Sub
    '************************************************************************************
    Sub CallLodrQtFile()
        ' Only "PUAM" and "QTAM" build the path from PINO, e.g. PINO "A01" gives MatStkOdrDir +
        ' "A01.MDB;".
        If Para = "PUAM" Or Para = "QTAM" Then
            TODES = "NOMRP"
            AllMatOdrFile()
            Mdb1 = MatStkOdrDir + PINO + ".MDB;"
            SqlString1 = "TABLE1"
        End If
        Conn1 = New Connection
        Rs1 = New ADODB.Recordset
        Conn1.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" + Mdb1 + "Jet OLEDB:Database Password=" + PSWD + ";")
        Rs1.CursorLocation = CursorLocationEnum.adUseServer
        Rs1.Index = "ITMREC"
        Rs1.Open(SqlString1, Conn1, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
        RsOp1 = "Y"

        MatTurn = 1
        AllMatList()


        ' MAT1.MDB under ProdDir is opened for every Para, indexed by MATNBR.
        Mdb5 = ProdDir + "MAT1.MDB;"
        Conn5 = New Connection
        Rs5 = New ADODB.Recordset
        Conn5.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" + Mdb5 + "Jet OLEDB:Database Password=" + PSWD + ";")
        Rs5.CursorLocation = CursorLocationEnum.adUseServer
        SqlString5 = "MAT1"
        Rs5.Index = "MATNBR"
        Rs5.Open(SqlString5, Conn5, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
        RsOp5 = "Y"


        PRTFORM = "ODPRNT"
        PrtKind()
    End Sub

    '************************************************************************
    Private Sub CmdReturn_Click(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim I As Integer
        ' Each button's TabIndex is reset to its array position, so the sender's TabIndex
        ' identifies which button was clicked.
        For I = 0 To 5
            CmdReturn(I).TabIndex = I
        Next
        Dim CmdItm As Object = sender
        ' Only "PUAM" acts, and only buttons 0 and 1 close the recordsets and the form and show
        ' CMBALL; the other buttons do nothing.
        If Para <> "PUAM" Then Exit Sub
        If CmdItm.TabIndex = 0 Or CmdItm.TabIndex = 1 Then
            CloseRsConn()
            Close()
            CMBALL.Show()
        End If
    End Sub
    '************************************************************************
    Private Sub TxtNbr_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        Dim I As Integer
        For I = 0 To 5
            TxtNbr(I).TabIndex = I
        Next

        Dim objTxtBox As Object = sender
        If Para <> "PUAM" Then Exit Sub
        ' A search runs only when Return is pressed in box 4 with non-blank text; all other keys
        ' and boxes are ignored.
        If e.KeyCode = Keys.Return Then
            If objTxtBox.TabIndex = 4 Then
                If Trim(TxtNbr(4).Text) <> "" Then
                    Rs2.Requery()
                    Rs2.Index = "MAODNBR"
                    ' An exact match is tried first; if "B05" exists, it becomes the first item of
                    ' the page.
                    Rs2.Seek(Trim(TxtNbr(4).Text), SeekEnum.adSeekFirstEQ)
                    If Rs2.EOF = False Then
                        PageBeginItem = Rs2.Fields("MAODNBR").Value
                    Else
                        Rs2.Requery()
                        Rs2.Index = "MAODNBR"
                        ' adSeekBeforeEQ lands on the nearest key at or before the text, and
                        ' MoveNext then steps past it, so "B05" between "B04" and "B07" yields
                        ' "B07".
                        Rs2.Seek(Trim(TxtNbr(4).Text), SeekEnum.adSeekBeforeEQ)
                        If Rs2.EOF = False Then
                            Rs2.MoveNext()
                            If Rs2.EOF = False Then
                                PageBeginItem = Rs2.Fields("MAODNBR").Value
                            Else
                                ' No key lies after the text, so the nearest key before it is used.
                                Rs2.MovePrevious()
                                PageBeginItem = Rs2.Fields("MAODNBR").Value
                            End If
                        Else
                            Rs2.Requery()
                            Rs2.Index = "MAODNBR"
                            ' Reached when no key lies at or before the text; adSeekAfterEQ finds
                            ' the first key after it.
                            Rs2.Seek(Trim(TxtNbr(4).Text), SeekEnum.adSeekAfterEQ)
                            If Rs2.EOF = False Then
                                Rs2.MovePrevious()
                                If Rs2.BOF = False Then
                                    PageBeginItem = Rs2.Fields("MAODNBR").Value
                                Else
                                    ' No key lies at or before the text, so the first key after it is used.
                                    Rs2.MoveNext()
                                    PageBeginItem = Rs2.Fields("MAODNBR").Value
                                End If
                            Else
                                ' When every seek fails, PageBeginItem keeps its earlier value.
                                MsgBox("找不到此種系列的編號 [1] ! 請再試別的 !!")
                            End If
                        End If
                    End If
                    ' The list is redrawn after every outcome, including the not-found message.
                    LodrQtRcdShow()
                End If
            End If
        End If
    End Sub
    '************************************************************************
    Private Sub Text1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        Dim I As Integer
        ' All 101 boxes get their array position as TabIndex, though the navigation below uses
        ' only boxes 0 to 4.
        For I = 0 To 100
            Text1(I).TabIndex = I
        Next

        Dim objTextBox As Object = sender
        If Para = "ODAD" Or Para = "ODAM" Then
        End If
        If objTextBox.TabIndex = 0 Then
            ' Box 0 takes only a number or blank; anything else is cleared with a message on any
            ' key pressed there.
            If Not IsNumeric(Text1(objTextBox.TabIndex).Text) And Trim(Text1(objTextBox.TabIndex).Text) <> "" Then
                Text1(objTextBox.TabIndex).Text = ""
                MsgBox("上一個欄位要輸數字, 要不然就空白, 請重輸 !!!")
            End If
        End If
        If e.KeyCode = Keys.Up Then
            ' Up stops at box 0, and Down stops at box 4, so Down in box 4 keeps focus there.
            If objTextBox.TabIndex > 0 Then
                Text1(objTextBox.TabIndex - 1).Focus()
            Else
                Text1(0).Focus()
            End If
        End If
        If e.KeyCode = Keys.Down Then
            If objTextBox.TabIndex < 4 Then
                Text1(objTextBox.TabIndex + 1).Focus()
            Else
                Text1(4).Focus()
            End If
        End If

        If e.KeyCode = Keys.Return Then
            ' Return moves to the next box and wraps from box 4 back to box 0.
            If objTextBox.TabIndex < 4 Then
                Text1(objTextBox.TabIndex + 1).Focus()
            Else
                If objTextBox.TabIndex = 4 Then
                    Text1(0).Focus()
                End If
            End If
        End If
        If e.KeyCode = Keys.PageDown Then
        End If
    End Sub
    '******************************************************************
    Sub CallMrpRcdFile()
        ' SelreliaTempMrprcd runs first, then TEMPMRPRCD.MDB under ModrDir is opened with index
        ' MRPNBR.
        SelreliaTempMrprcd()
        MdbAuto = ModrDir + "TEMPMRPRCD.MDB;"
        SqlAuto = "TABLE1"
        ConnAuto = New Connection
        RsAuto = New ADODB.Recordset
        ConnAuto.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" + MdbAuto + " Jet OLEDB:Database Password=" + PSWD + ";")
        RsAuto.CursorLocation = CursorLocationEnum.adUseServer
        RsAuto.Index = "MRPNBR"
        RsAuto.Open(SqlAuto, ConnAuto, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)

        TxtR1Show = "ODQTRCD"
        Para2 = "ODQTRCD"
        ShowColum = 6
        BeginShow = "Y"
        MrpRcdShow()
    End Sub
End Class
