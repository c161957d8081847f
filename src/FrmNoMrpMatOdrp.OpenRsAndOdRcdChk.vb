' Opens ADO recordsets over password-protected Jet databases and shows an order's header panel for
' editing its dates and its front and side marks. Each OpenRs routine builds a database path from
' a shared directory, opens a server-side keyset recordset directly on TABLE1 and sets its RsOp
' flag to "Y". PINO, set by OpenRs1 from MAODR, names the per-order files in OpenRs6 and ReOpenRs6
' and is the seek key in OdRcdChk. OdRcdChk needs Rs2 from OpenRs2 and fills the Text8 boxes. The
' Continue button or PageDown then passes control to OdRcdChgA.
Imports ADODB
Imports office = Microsoft.Office.Core
Imports VBIDE = Microsoft.Vbe.Interop
Imports excel = Microsoft.Office.Interop.Excel
Imports System.Data.OleDb
Imports Word = Microsoft.Office.Interop.Word
Imports VB = Microsoft.VisualBasic
Partial Public Class FrmNoMrpMatOdrp
    Inherits System.Windows.Forms.Form

    Public Sub OpenRs1()
        ' Trim removes surrounding spaces so the order number forms a clean file name; for example
        ' " A123 " gives MatStkOdrDir & "A123.MDB;".
        PINO = Trim(MAODR)
        If ChOrTw = "TW" Then
            Mdb1 = MatStkOdrDir & PINO & ".MDB;"
        Else
            Mdb1 = MatStkOdrDir & PINO & ".MDB;"
        End If
        SqlString1 = "TABLE1"
        Conn1 = New ADODB.Connection
        Rs1 = New ADODB.Recordset
        ' The path already ends in ";", which closes the Data Source item before the password item
        ' is appended.
        Conn1.Open("Provider=microsoft.jet.oledb.4.0; " & "Data Source=" & Mdb1 & "Jet OLEDB:Database Password=" & PSWD & ";")
        Rs1.CursorLocation = CursorLocationEnum.adUseServer
        ' adCmdTableDirect opens the whole table rather than a query, and with a server cursor
        ' this lets Index and Seek work against Jet.
        Rs1.Open(SqlString1, Conn1, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
        RsOp1 = "Y"
    End Sub
    Public Sub OpenRs6()
        TODES = "ODR"
        TODBS = "NOMRP"
        ' AdoLfaOdrAcnt is called only after TODES and TODBS are set, so it sees the ODR and NOMRP
        ' values.
        AdoLfaOdrAcnt()
        Conn6 = New ADODB.Connection
        Rs6 = New ADODB.Recordset
        Mdb6 = NoMrpAcntDir & Trim(PINO) & ".MDB;"
        SqlString6 = "TABLE1"
        Conn6.Open("Provider=microsoft.jet.oledb.4.0; " & "Data Source=" & Mdb6 & " Jet OLEDB:Database Password=" & PSWD & ";")
        Rs6.CursorLocation = CursorLocationEnum.adUseServer
        ' The CODE index is the one that Seek uses on this recordset.
        Rs6.Index = "CODE"
        Rs6.Open(SqlString6, Conn6, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
        RsOp6 = "Y"
    End Sub
    Public Sub ReOpenRs6()
        '重新
        TODES = "ODR"
        TODBS = "NOMRP"
        Conn6 = New ADODB.Connection
        Rs6 = New ADODB.Recordset
        Mdb6 = NoMrpAcntDir & Trim(PINO) & ".MDB;"
        Conn6.Open("Provider=microsoft.jet.oledb.4.0; " & "Data Source=" & Mdb6 & " Jet OLEDB:Database Password=" & PSWD & ";")
        ' A client-side dynamic cursor is configured and bound to Conn6, but Rs6 is not opened
        ' here, so it holds no rows until Open is called with a source.
        Rs6.CursorType = CursorTypeEnum.adOpenDynamic
        Rs6.LockType = LockTypeEnum.adLockOptimistic
        Rs6.CursorLocation = CursorLocationEnum.adUseClient
        Rs6.ActiveConnection = Conn6
    End Sub
    Public Sub OpenRs8()
        ' "TW" selects the TWPARTFA database and any other value selects CHPARTFA; both branches
        ' otherwise open the same way.
        If ChOrTw = "TW" Then
            AdoTaiwanPartsFaList()
            Conn8 = New ADODB.Connection
            Rs8 = New ADODB.Recordset
            Mdb8 = LmfaDir & "TWPARTFA.MDB;"
            SqlString8 = "TABLE1"
            Conn8.Open("Provider=microsoft.jet.oledb.4.0; " & "Data Source=" & Mdb8 & " Jet OLEDB:Database Password=" & PSWD & ";")
            Rs8.CursorLocation = CursorLocationEnum.adUseServer
            Rs8.Index = "CODE"
            Rs8.Open(SqlString8, Conn8, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
            RsOp8 = "Y"
        Else
            AdoChinaPartsFaList()
            Conn8 = New ADODB.Connection
            Rs8 = New ADODB.Recordset
            Mdb8 = LmfaDir & "CHPARTFA.MDB;"
            SqlString8 = "TABLE1"
            Conn8.Open("Provider=microsoft.jet.oledb.4.0; " & "Data Source=" & Mdb8 & " Jet OLEDB:Database Password=" & PSWD & ";")
            Rs8.CursorLocation = CursorLocationEnum.adUseServer
            Rs8.Index = "CODE"
            Rs8.Open(SqlString8, Conn8, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
            RsOp8 = "Y"
        End If
    End Sub
    Public Sub OpenRs4()
    End Sub
    Public Sub OpenRs2()
        TODES = "NOMRP"
        AdoMaodRcrd()
        Conn2 = New ADODB.Connection
        Rs2 = New ADODB.Recordset
        Mdb2 = StkDir & "PMAODRCD.MDB;"
        SqlString2 = "TABLE1"
        Conn2.Open("Provider=microsoft.jet.oledb.4.0; " & "Data Source=" & Mdb2 & " Jet OLEDB:Database Password=" & PSWD & ";")
        Rs2.CursorLocation = CursorLocationEnum.adUseServer
        ' The MAODNBR index lets OdRcdChk seek directly to an order number.
        Rs2.Index = "MAODNBR"
        Rs2.Open(SqlString2, Conn2, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
        RsOp2 = "Y"
    End Sub
    Public Sub OdRcdChk()
        Call ControlHide()
        ' Top and Height are scaled by ScrRate and Left and Width by ScrRate2, so every size below
        ' is a base unit times the matching factor.
        Me.Top = ScrRate * 1200
        Me.Left = ScrRate2 * 1800
        Me.Width = ScrRate2 * 6000
        Me.Height = ScrRate * 5000
        ' Requery reloads rows so changes made through other connections are visible, and the
        ' index is set again before seeking.
        Rs2.Requery()
        Rs2.Index = "MAODNBR"
        ' adSeekFirstEQ stops on the first record whose order number equals PINO; with no match
        ' EOF is True and the else branch blanks the mark boxes.
        Rs2.Seek(PINO, SeekEnum.adSeekFirstEQ)
        If Rs2.EOF = False Then
            Dim I As Integer
            ' Null fields are replaced and saved before display, so the Text assignments below
            ' never receive DBNull. Type 202 is ADO's variable-length Unicode text, which gets "",
            ' and other types get 0; for example, a null SHMK3 is stored back as "".
            For I = 0 To Rs2.Fields.Count - 1
                If IsDBNull(Rs2.Fields(I).Value) Then
                    If Rs2.Fields(I).Type = 202 Then
                        Rs2.Fields(I).Value = ""
                    Else
                        Rs2.Fields(I).Value = 0
                    End If
                End If
            Next I
            Rs2.Update()
            Text8(0).Text = Text8(0).Text
            Text8(1).Text = Text8(1).Text
            ' SHMK1 to SHMK10 fill Text8(2) to Text8(11), and SDMK1 to SDMK10 fill Text8(12) to
            ' Text8(21).
            Text8(2).Text = Rs2.Fields("SHMK1").Value '標頭
            Text8(3).Text = Rs2.Fields("SHMK2").Value '標頭
            Text8(4).Text = Rs2.Fields("SHMK3").Value '標頭
            Text8(5).Text = Rs2.Fields("SHMK4").Value '標頭
            Text8(6).Text = Rs2.Fields("SHMK5").Value '標頭
            Text8(7).Text = Rs2.Fields("SHMK6").Value '標頭
            Text8(8).Text = Rs2.Fields("SHMK7").Value '標頭
            Text8(9).Text = Rs2.Fields("SHMK8").Value '標頭
            Text8(10).Text = Rs2.Fields("SHMK9").Value '標頭
            Text8(11).Text = Rs2.Fields("SHMK10").Value '標頭
            Text8(12).Text = Rs2.Fields("SDMK1").Value '標頭
            Text8(13).Text = Rs2.Fields("SDMK2").Value '標頭
            Text8(14).Text = Rs2.Fields("SDMK3").Value '標頭
            Text8(15).Text = Rs2.Fields("SDMK4").Value '標頭
            Text8(16).Text = Rs2.Fields("SDMK5").Value '標頭
            Text8(17).Text = Rs2.Fields("SDMK6").Value '標頭
            Text8(18).Text = Rs2.Fields("SDMK7").Value '標頭
            Text8(19).Text = Rs2.Fields("SDMK8").Value '標頭
            Text8(20).Text = Rs2.Fields("SDMK9").Value '標頭
            Text8(21).Text = Rs2.Fields("SDMK10").Value '標頭
        Else
            Text8(0).Text = Text8(0).Text
            Text8(1).Text = Text8(1).Text
            Text8(2).Text = ""
            Text8(3).Text = ""
            Text8(4).Text = ""
            Text8(5).Text = ""
            Text8(6).Text = ""
            Text8(7).Text = ""
            Text8(8).Text = ""
            Text8(9).Text = ""
            Text8(10).Text = ""
            Text8(11).Text = ""
            Text8(12).Text = ""
            Text8(13).Text = ""
            Text8(14).Text = ""
            Text8(15).Text = ""
            Text8(16).Text = ""
            Text8(17).Text = ""
            Text8(18).Text = ""
            Text8(19).Text = ""
            Text8(20).Text = ""
            Text8(21).Text = ""
        End If
        ' x = 6 and 7 pair Label5(6) and Label5(7) with Text8(0) and Text8(1), the order-date and
        ' delivery-date rows, set 300 units apart; x = 7 gives Top = ScrRate * 400.
        For x As Integer = 6 To 7
            Label5(x).Visible = True
            Label5(x).Top = ScrRate * 100 + (x - 6) * 300 * ScrRate
            Label5(x).Left = ScrRate2 * 100
            Label5(x).Width = ScrRate2 * 3800
            Label5(x).Height = ScrRate * 300
            Label5(6).Text = "請輸入或修改下單日期 (西元年/月/日) 格式 "
            Label5(7).Text = "請輸入或修改交貨日期 (西元年/月/日) 格式 "
            Text8(x - 6).Visible = True
            Text8(x - 6).Top = Label5(x).Top
            Text8(x - 6).Left = Label5(x).Width + Label5(x).Left
            Text8(x - 6).Height = Label5(x).Height
            Text8(x - 6).Width = ScrRate2 * 1500
        Next x
        Label5(8).Visible = True
        Label5(8).Left = ScrRate2 * 100
        Label5(8).Top = Label5(7).Top + 400 * ScrRate
        Label5(8).Height = ScrRate * 270
        Label5(8).Width = ScrRate2 * 2000
        Label5(8).Text = "請輸入或修改正嘜:"

        Label5(9).Visible = True
        Label5(9).Left = ScrRate2 * 2900
        Label5(9).Top = Label5(8).Top
        Label5(9).Height = ScrRate * 270
        Label5(9).Width = ScrRate2 * 2000
        Label5(9).Text = "請輸入或修改側嘜:"

        ' Each row places a front mark (up to 20 characters) in the left column and its side mark
        ' Text8(y + 10) (up to 15 characters) in the right column. For y = 4, Top = Label5(8).Top
        ' + ScrRate * 950 for both Text8(4) and Text8(14).
        For y As Integer = 2 To 11
            Text8(y).Visible = True
            Text8(y).MaxLength = 20
            Text8(y).Top = Label5(8).Top + ScrRate * 350 + ScrRate * (y - 2) * 300
            Text8(y).Left = Label5(8).Left
            Text8(y).Width = ScrRate2 * 2700
            Text8(y).Height = ScrRate * 300

            Text8(y + 10).Visible = True
            Text8(y + 10).MaxLength = 15
            Text8(y + 10).Top = Label5(8).Top + ScrRate * 350 + ScrRate * (y - 2) * 300
            Text8(y + 10).Left = Label5(9).Left
            Text8(y + 10).Width = ScrRate2 * 2700
            Text8(y + 10).Height = ScrRate * 300
        Next y
        CmdToWord.Visible = True
        ' The button sits 400 units below the last side-mark box and spans the full form width.
        CmdToWord.Top = Text8(21).Top + 400 * ScrRate
        CmdToWord.Left = ScrRate2 * 0
        CmdToWord.Height = ScrRate * 500
        CmdToWord.Width = ScrRate2 * 6000
        CmdToWord.Text = "請點此一下繼續 !!!! "
        ' Editing starts at the order-date box.
        Call Text8(0).Focus()
    End Sub
    Private Sub CmdToWord_Click(sender As System.Object, e As System.Windows.Forms.MouseEventArgs)
        ' The edit panel is hidden before OdRcdChgA processes the entered values.
        Call ControlHide()
        Call OdRcdChgA()

    End Sub
    Private Sub Text8_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs)
        Dim k As Integer
        Dim ctl As Object
        ' TabIndex is renumbered to match the array index on every key press, so the sender's
        ' TabIndex serves as its position in Text8 for the moves below.
        For k = 0 To 22
            Text8(k).TabIndex = k
        Next k
        ctl = sender
        ' Enter moves forward one box and does nothing on the last box, Text8(21).
        If e.KeyCode = Keys.Enter Then
            If ctl.TabIndex < 21 Then
                Text8(ctl.TabIndex + 1).Focus()
            End If
        End If
        ' This key moves forward one box and wraps from the last box back to the first mark box,
        ' Text8(2).
        If e.KeyCode = Keys.RButton Then
            If ctl.TabIndex < 21 Then
                Text8(ctl.TabIndex + 1).Focus()
            Else
                Text8(2).Focus()
            End If
        End If
        ' Up moves back one box from index 3 to 21. From index 2, 1 or 0 it jumps to the
        ' order-date box, Text8(0), so Text8(1) is skipped.
        If e.KeyCode = Keys.Up Then
            If ctl.TabIndex > 2 Then
                Text8(ctl.TabIndex - 1).Focus()
            Else
                Text8(0).Focus()
            End If
        End If
        ' Down wraps from Text8(21) to Text8(2), so it never returns to the date boxes.
        If e.KeyCode = Keys.Down Then
            If ctl.TabIndex < 21 Then
                Text8(ctl.TabIndex + 1).Focus()
            Else
                Text8(2).Focus()
            End If
        End If
        ' Keys.Next is PageDown, which runs OdRcdChgA directly from the keyboard.
        If e.KeyCode = Keys.Next Then

            Call OdRcdChgA()
        End If
    End Sub
End Class
