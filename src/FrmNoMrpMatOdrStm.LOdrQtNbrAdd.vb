' Opens the databases for a purchase order kept outside MRP and lays out the form's screen for
' adding material lines to that order. CallLodrFileForTemp opens two keyset recordsets indexed on
' MATNBR: Rs1 on the order's own TABLE1 and Rs4 on the MAT1 material master. DoTempProcedure needs
' both to be open already. It seeks four fixed material numbers, writes order quantities into Rs1
' and raises ODRQ in Rs4, then closes everything. LOdrQtNbrAdd sizes its controls with the ScrRate
' factors and reads Rs1's record count and current row, so Rs1 must be open before it runs.
Partial Public Class FrmNoMrpMatOdrStm
    Inherits System.Windows.Forms.Form

    Public Sub CallLodrFileForTemp()

        ' TODES is set to NOMRP before AllMatOdrFile is called, and the path on the next lines is
        ' built afterwards from ExpTableStru.PINO.
        ExpTableStru.TODES = "NOMRP"
        Call AllMatOdrFile()

        ' The trailing semicolon in Mdb1 separates Data Source from the Jet password property once
        ' both are joined into the connection string.
        Mdb1 = MatStkOdrDir & ExpTableStru.PINO & ".MDB;"
        SqlString1 = "TABLE1"

        Conn1 = New ADODB.Connection
        Rs1 = New ADODB.Recordset

        Conn1.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb1 & "Jet OLEDB:Database Password=" & PSWD & ";")
        Rs1.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        ' The index is set before Open with adCmdTableDirect and a server-side cursor, because
        ' Seek works only on such table-direct recordsets.
        Rs1.Index = "MATNBR"
        Rs1.Open(SqlString1, Conn1, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)

        ' RsOp1 and RsOp4 record that each recordset was opened.
        RsOp1 = "Y"

        MatTurn = 1
        AllMatList()

        ' MAT1 is read from ProdDir, not from the order directory. Its ODRQ column is the running
        ' order total that DoTempProcedure increases.
        Mdb4 = ProdDir & "MAT1.MDB;"
        Conn4 = New ADODB.Connection
        Rs4 = New ADODB.Recordset
        Conn4.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb4 & "Jet OLEDB:Database Password=" & PSWD & ";")
        Rs4.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        SqlString4 = "MAT1"
        Rs4.Index = "MATNBR"
        Rs4.Open(SqlString4, Conn4, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
        RsOp4 = "Y"

    End Sub

    Public Sub DoTempProcedure()

        ' Each of the four blocks repeats the same steps for one material number: requery, seek,
        ' update the order row, then update the master row.
        MATN = "999230R-L"
        ' Requery refreshes the cursor before Seek so it sees committed rows. The index is set
        ' again after each requery.
        Rs1.Requery()
        Rs1.Index = "MATNBR"
        Rs1.Seek(MATN, ADODB.SeekEnum.adSeekFirstEQ)
        ' If the number is missing from the order table, neither table is changed for that
        ' material.
        If Not Rs1.EOF Then
            Rs1.Fields("BEODRQ").Value = 20
            Rs1.Fields("BEODRQ1ST").Value = 20
            Rs1.Fields("MRPCLOSEPACQ").Value = 20

            Rs1.Update()

            Rs4.Requery()
            Rs4.Seek(MATN, ADODB.SeekEnum.adSeekFirstEQ)
            ' The master is updated only after the order row was written. A material missing from
            ' MAT1 leaves its order row changed and its master total untouched.
            If Not Rs4.EOF Then
                ' Format turns ODRQ into a string with up to four decimals, and + 20 converts that
                ' string back to a number. For example, 15.5 becomes "15.5" and the result is
                ' 35.5.
                Rs4.Fields("ODRQ").Value = Format(Rs4.Fields("ODRQ").Value, "####0.####") + 20
                Rs4.Update()
            End If
        End If

        MATN = "999230L-L"
        Rs1.Requery()
        Rs1.Index = "MATNBR"
        Rs1.Seek(MATN, ADODB.SeekEnum.adSeekFirstEQ)
        If Not Rs1.EOF Then
            Rs1.Fields("BEODRQ").Value = 20
            Rs1.Fields("BEODRQ1ST").Value = 20
            Rs1.Fields("MRPCLOSEPACQ").Value = 20
            Rs1.Update()

            Rs4.Requery()
            Rs4.Seek(MATN, ADODB.SeekEnum.adSeekFirstEQ)
            If Not Rs4.EOF Then
                Rs4.Fields("ODRQ").Value = Format(Rs4.Fields("ODRQ").Value, "####0.####") + 20
                Rs4.Update()
            End If
        End If

        MATN = "999230R-L-P"
        Rs1.Requery()
        Rs1.Index = "MATNBR"
        Rs1.Seek(MATN, ADODB.SeekEnum.adSeekFirstEQ)
        If Not Rs1.EOF Then
            Rs1.Fields("BEODRQ").Value = 20
            Rs1.Fields("BEODRQ1ST").Value = 20
            Rs1.Fields("MRPCLOSEPACQ").Value = 20
            Rs1.Update()

            Rs4.Requery()
            Rs4.Seek(MATN, ADODB.SeekEnum.adSeekFirstEQ)
            If Not Rs4.EOF Then
                Rs4.Fields("ODRQ").Value = Format(Rs4.Fields("ODRQ").Value, "####0.####") + 20
                Rs4.Update()
            End If
        End If

        MATN = "999230L-L-P"
        Rs1.Requery()
        Rs1.Index = "MATNBR"
        Rs1.Seek(MATN, ADODB.SeekEnum.adSeekFirstEQ)
        If Not Rs1.EOF Then
            Rs1.Fields("BEODRQ").Value = 20
            Rs1.Fields("BEODRQ1ST").Value = 20
            Rs1.Fields("MRPCLOSEPACQ").Value = 20
            Rs1.Update()

            Rs4.Requery()
            Rs4.Seek(MATN, ADODB.SeekEnum.adSeekFirstEQ)
            If Not Rs4.EOF Then
                Rs4.Fields("ODRQ").Value = Format(Rs4.Fields("ODRQ").Value, "####0.####") + 20
                Rs4.Update()
            End If
        End If

        ' After the message, CloseRsConn runs before this form closes and CMBALL is shown.
        MsgBox("FINISHED !!!!")
        Call CloseRsConn()
        Me.Close()
        CMBALL.Show()

    End Sub

    Public Sub LOdrQtNbrAdd()

        ' Existing controls are hidden first, then this entry screen is laid out.
        ControlHide()
        StatuChkMark = ""

        For kk As Integer = 0 To 3
            LblExp(kk).Visible = True
            ' The help labels stack 300 scaled units apart. For example, kk = 2 gives Top =
            ' ScrRate * 700.
            LblExp(kk).Top = ScrRate * 100 + ScrRate * 300 * kk
            LblExp(kk).Left = ScrRate2 * 500
            LblExp(kk).Height = ScrRate * 300
            LblExp(kk).Width = ScrRate2 * 8000
        Next

        LblExp(0).Text = "1. 請輸入要採購物料的物料編號, 如果此物料沒有在物料總檔, 請先在物料總檔"
        LblExp(1).Text = "   建好這筆資料 !! "
        LblExp(2).Text = "2. 如要結束輸入資料, 請點 [結束] 按紐, 或者讓編號欄都空白 按 PAGEDOWN 鍵 !! "
        LblExp(3).Text = " "

        Label1(101).Visible = True
        ' Labels 101 and 102 share the row directly below LblExp(3). Label 100 sits 600 units
        ' lower and labels 103–106 sit 900 units lower.
        Label1(101).Top = LblExp(3).Top + ScrRate * 300
        Label1(101).Left = ScrRate2 * 500
        Label1(101).Height = ScrRate * 300
        Label1(101).Width = ScrRate2 * 4300

        Label1(102).Visible = True
        Label1(102).Top = LblExp(3).Top + ScrRate * 300
        Label1(102).Left = ScrRate2 * 5300
        Label1(102).Height = ScrRate * 300
        Label1(102).Width = ScrRate2 * 4300

        Label1(100).Visible = True
        Label1(100).Top = Label1(101).Top + ScrRate * 600
        Label1(100).Left = ScrRate2 * 3000
        Label1(100).Height = ScrRate * 300
        Label1(100).Width = ScrRate2 * 6000
        ' Rs1.RecordCount is shown as the sequence number of the last entry.
        Label1(100).Text = "最後輸入的資料編號----- 序號: 第 " & Rs1.RecordCount & " 筆 "

        Label1(103).Visible = True
        Label1(103).Top = Label1(101).Top + ScrRate * 900
        Label1(103).Left = ScrRate2 * 500
        Label1(103).Height = ScrRate * 300
        Label1(103).Width = ScrRate2 * 2150

        Label1(104).Visible = True
        Label1(104).Top = Label1(101).Top + ScrRate * 900
        Label1(104).Left = ScrRate2 * 2650
        Label1(104).Height = ScrRate * 300
        Label1(104).Width = ScrRate2 * 2150

        Label1(105).Visible = True
        Label1(105).Top = Label1(101).Top + ScrRate * 900
        Label1(105).Left = ScrRate2 * 4800
        Label1(105).Height = ScrRate * 300
        Label1(105).Width = ScrRate2 * 2150

        Label1(106).Visible = True
        Label1(106).Top = Label1(101).Top + ScrRate * 900
        Label1(106).Left = ScrRate2 * 6950
        Label1(106).Height = ScrRate * 300
        Label1(106).Width = ScrRate2 * 2150

        ' The running amount is shown with the order's currency prefix and two decimals.
        Label1(101).Text = "目前總金額: " & ExpTableStru.MQDLR & Format(MAMT, "##,###,##0.00")

        ' With rows present, the labels show MATNBR and OURNBR from whichever row the cursor
        ' currently sits on.
        If Rs1.RecordCount > 0 Then
            Label1(103).Text = "物料編號: " & Rs1.Fields("MATNBR").Value
            Label1(104).Text = "原廠: " & Rs1.Fields("OURNBR").Value
            Label1(105).Text = ""
            If CaseType = "MEGA" Then
                Label1(106).Text = ""
            End If
        Else
            Label1(103).Text = "物料: "
            Label1(104).Text = "原廠: "
            Label1(105).Text = ""
            If CaseType = "MEGA" Then
                Label1(106).Text = ""
            End If
        End If

        Text1(0).Text = ""

        ScreenTurns = "1"
        ' This lays out two search rows, one by material number and one by maker number. Each is a
        ' right-aligned label with a 22-character input directly to its right.
        For kk As Integer = 0 To 1
            LblNbr(kk).Visible = True
            LblNbr(kk).AutoSize = True
            LblNbr(kk).TextAlign = ContentAlignment.MiddleRight
            LblNbr(kk).Top = ScrRate * 5000 + ScrRate * kk * 300
            LblNbr(kk).Left = ScrRate2 * 1300
            LblNbr(kk).Height = ScrRate * 300
            If kk = 2 Then
                LblNbr(kk).Width = ScrRate2 * 5000
            Else
                LblNbr(kk).Width = ScrRate2 * 3000
            End If

            TxtNbr(kk).Visible = True
            TxtNbr(kk).Top = LblNbr(kk).Top
            TxtNbr(kk).Height = ScrRate * 300
            If kk = 2 Then
                TxtNbr(kk).Left = LblNbr(kk).Left + LblNbr(kk).Width
                TxtNbr(kk).Width = ScrRate2 * 500
                TxtNbr(kk).MaxLength = 1
            Else
                TxtNbr(kk).Left = LblNbr(kk).Left + LblNbr(kk).Width
                TxtNbr(kk).Width = ScrRate2 * 3000
                TxtNbr(kk).Text = ""
                TxtNbr(kk).MaxLength = 22
            End If
        Next

        LblNbr(0).Text = "如以物料編號來找, 請於此輸入"
        LblNbr(1).Text = "如以原廠編號來找, 請於此輸入"
        CmdReturn(0).Visible = True
        CmdReturn(0).Top = ScrRate * 100
        CmdReturn(0).Left = ScrRate2 * 8500
        CmdReturn(0).Height = ScrRate * 500
        CmdReturn(0).Width = ScrRate2 * 1100
        CmdReturn(0).Text = "結束"

        ' The button for returning to edit mode is shown only when Para is ODAM.
        If Para = "ODAM" Or Para = "ODAM" Then
            CmdReturn(1).Visible = True
            CmdReturn(1).Top = LblNbr(0).Top
            CmdReturn(1).Left = ScrRate2 * 7500
            CmdReturn(1).Height = ScrRate * 500
            CmdReturn(1).Width = ScrRate2 * 2000
            CmdReturn(1).Text = "點此按鈕返回修改模式"
        End If

        ' NoMrpInStk maps to TxtNbr(2) as follows: "S" gives "N", "Y" gives "Y", and anything else
        ' gives empty. Trim lets padded values match.
        If Trim(NoMrpInStk) = "S" Then
            TxtNbr(2).Text = "N"
        Else
            If Trim(NoMrpInStk) = "Y" Then
                TxtNbr(2).Text = "Y"
            Else
                TxtNbr(2).Text = ""
            End If
        End If

        ' The cursor starts in the material-number search box.
        TxtNbr(0).Focus()

    End Sub

End Class
