' Opens the ADO recordsets this form uses and sets up an on-screen step where a user edits an
' order's dates and shipping marks. Each OpenRs routine branches on GoVer. Any value except LOCAL
' or AZURE makes it open its own Jet OLE DB connection to a password-protected Access file. LOCAL
' or AZURE makes it set TempMdb and TempsqlStr, call CheckDbConnecting, and open on TempConn. Both
' paths open a whole table directly on a named index and set the matching RsOp flag to "Y".
' OdRcdChk copies the PINO row of Rs2 into Text80 to Text821 and lays out the controls; its button
' moves on to OdRcdChgA.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.Office.Interop
Imports Microsoft.VisualBasic.PowerPacks
Imports ADODB

Partial Public Class ExpOdrPrt
    Inherits System.Windows.Forms.Form
    '2011/11/08 改寫完成出口跟ODRACNT有關連都先拿掉ODRACNT的資料庫來源
    Public Sub OpenRs1()
        ' Because the test uses And, both inequalities must hold, so only GoVer values other than
        ' LOCAL and AZURE take this branch; for example GoVer = "AZURE" goes to Else.
        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then

            AdoPiFile()
            Mdb1 = OPIDIR & PINO & ".MDB;"
            SqlString1 = "TABLE1"
            Conn1 = New ADODB.Connection
            Rs1 = New ADODB.Recordset

            Conn1.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb1 & "Jet OLEDB:Database Password=" & PSWD & ";")
            ' A server-side cursor together with adCmdTableDirect is what lets the Jet provider
            ' use the Index property and Seek on this recordset; a client cursor or a SQL command
            ' would not support them.
            Rs1.CursorLocation = ADODB.CursorLocationEnum.adUseServer
            Rs1.Index = "FCTY"
            Rs1.Open(SqlString1, Conn1, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
            ' The flag is set only after Open returns, so an exception from Open leaves RsOp1
            ' unchanged.
            RsOp1 = "Y"
        Else
            Me.Text = "OPEN 1"
            TempMdb = OPIDIR & PINO & ".MDB"
            TempsqlStr = "TABLE1"
            ' TempMdb and TempsqlStr are assigned just before this call and Rs1 is opened on
            ' TempConn right after it, so this order must be kept.
            CheckDbConnecting()
            Rs1 = New ADODB.Recordset
            Rs1.CursorLocation = ADODB.CursorLocationEnum.adUseServer
            Rs1.Index = "FCTY"
            Rs1.Open(TempsqlStr, TempConn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
            RsOp1 = "Y"
        End If
        ' NowIndex is set after either branch, recording that Rs1 is currently indexed on FCTY.
        NowIndex = "FCTY" : ' 20120918 加註為以工廠代號索引

    End Sub
    ''' <summary>
    ''' Opens the FCTYLIST table of FCTYLIST.MDB under OFctyDir, indexed on CODE, by the same
    ''' two-branch pattern as OpenRs1.
    ''' </summary>
    Public Sub OpenRs8()
        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then

            AdoFaList()
            Conn8 = New ADODB.Connection
            Rs8 = New ADODB.Recordset

            Mdb8 = OFctyDir & "FCTYLIST.MDB;"
            SqlString8 = "FCTYLIST"
            Conn8.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb8 & " Jet OLEDB:Database Password=" & PSWD & ";")

            Rs8.CursorLocation = ADODB.CursorLocationEnum.adUseServer
            Rs8.Index = "CODE"
            Rs8.Open(SqlString8, Conn8, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
            RsOp8 = "Y"
        Else
            Me.Text = "OPEN 8"
            TempMdb = OFctyDir & "FCTYLIST.MDB"
            TempsqlStr = "FCTYLIST"
            CheckDbConnecting()
            Rs8 = New ADODB.Recordset
            Rs8.CursorLocation = ADODB.CursorLocationEnum.adUseServer
            Rs8.Index = "CODE"
            Rs8.Open(TempsqlStr, TempConn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
            RsOp8 = "Y"
        End If
    End Sub
    ''' <summary>
    ''' Opens the ODRRMK table under OperDir on the FCTY index, for later positioning by factory
    ''' code.
    ''' </summary>
    Public Sub OpenRs4()
        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then

            AdoOdrRmk()
            Conn4 = New ADODB.Connection
            Rs4 = New ADODB.Recordset

            Mdb4 = OperDir & "ODRRMK.MDB;"
            Conn4.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb4 & " Jet OLEDB:Database Password=" & PSWD & ";")

            Rs4.CursorLocation = ADODB.CursorLocationEnum.adUseServer
            SqlString4 = "ODRRMK"
            Rs4.Index = "FCTY"  ' 20120918 因程式寫法改變 將 Ic 改成 Fcty
            Rs4.Open(SqlString4, Conn4, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
            RsOp4 = "Y"
        Else
            Me.Text = "OPEN 4"
            TempMdb = OperDir & "ODRRMK.MDB"
            TempsqlStr = "ODRRMK"
            ' Unlike OpenRs1 and OpenRs8, this branch also calls its Ado routine, before
            ' CheckDbConnecting, so it runs on both paths.
            AdoOdrRmk()
            CheckDbConnecting()
            Rs4 = New ADODB.Recordset
            Rs4.CursorLocation = ADODB.CursorLocationEnum.adUseServer
            Rs4.Index = "FCTY"  ' 20120918 因程式寫法改變 將 Ic 改成 Fcty
            Rs4.Open(TempsqlStr, TempConn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
            RsOp4 = "Y"
        End If
    End Sub
    Public Sub OpenRs6()
        ' 2011/11/08 改寫完成出口跟ODRACNT有關連都先拿掉ODRACNT的資料庫來源
        TODES = "ODR"
        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then

            AdoOdrAcnt()
            Conn6 = New ADODB.Connection
            Rs6 = New ADODB.Recordset
            ' Trim strips surrounding spaces from PINO here, so a padded PINO such as " A1 " names
            ' A1.MDB, whereas OpenRs1 uses PINO as it stands.
            Mdb6 = OOdrAcntDir & Trim(PINO) & ".MDB;"
            Conn6.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb6 & " Jet OLEDB:Database Password=" & PSWD & ";")

            Rs6.CursorLocation = ADODB.CursorLocationEnum.adUseServer
            Rs6.Index = "CODE"
            SqlString6 = "TABLE1"
            Rs6.Open(SqlString6, Conn6, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
            RsOp6 = "Y"
        Else
            Me.Text = "OPEN 6"
            TempMdb = OOdrAcntDir & Trim(PINO) & ".MDB"
            TempsqlStr = "TABLE1"
            ' Dir returns an empty string when no file matches TempMdb, so AdoOdrAcnt runs only
            ' when the MDB is not present.
            If Trim(Dir(TempMdb, vbNormal)) = "" Then AdoOdrAcnt() '20171023 加入當Access不存在時必須先CREATE一個FILE
            CheckDbConnecting()
            Rs6 = New ADODB.Recordset
            Rs6.CursorLocation = ADODB.CursorLocationEnum.adUseServer
            Rs6.Index = "CODE"
            Rs6.Open(TempsqlStr, TempConn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
            RsOp6 = "Y"
        End If
        ' A keyset cursor reports a real RecordCount; a forward-only cursor would give -1.
        II = Rs6.RecordCount
    End Sub
    Public Sub ReOpenRs6()
    End Sub
    ''' <summary>
    ''' Loads the order row for PINO from Rs2 into the date and mark boxes, falling back to
    ''' defaults, then sizes the form and places each label and box relative to the one before it.
    ''' </summary>
    Public Sub OdRcdChk()
        ControlHide()
        ' Top and Left both become zero; ScrRate scales vertical measures and ScrRate2 horizontal
        ' ones, so the form is 9600 by 7200 scaled units.
        Top = ScrRate * 0
        Left = ScrRate2 * 0
        Width = ScrRate2 * 9600
        Height = ScrRate * 7200

        ' Requery reloads Rs2 so the Seek sees current data; the index must be PINUMBER before
        ' Seek, and a PINO with no match leaves Rs2 at EOF.
        Rs2.Requery()
        Rs2.Index = "PINUMBER"
        Rs2.Seek(PINO)
        Dim I As Integer
        If Not Rs2.EOF Then
            ' Every Null field is replaced and written back by Update, so the Trim calls and Text
            ' assignments below never receive DBNull; adVarWChar fields get "" and all other
            ' types, dates included, get 0.
            For I = 0 To Rs2.Fields.Count - 1
                If IsDBNull(Rs2.Fields(I).Value) Then
                    If Rs2.Fields(I).Type = ADODB.DataTypeEnum.adVarWChar Then
                        Rs2.Fields(I).Value = ""
                    Else
                        Rs2.Fields(I).Value = 0
                    End If
                End If
            Next I
            Rs2.Update()
            ' Stored dates are shown only when PUMRK trims to "P"; any other mark always shows
            ' today and today plus 30 days.
            If Trim(Rs2.Fields("PUMRK").Value) = "P" Then
                If IsDate(Rs2.Fields("ODRDTE").Value) Then
                    ' A Null date replaced with 0 above reads back as OLE date 0, which is
                    ' 12/30/1899, so that value is treated as no date and today is shown instead.
                    If Rs2.Fields("ODRDTE").Value <> #12/30/1899# Then
                        Text80.Text = Rs2.Fields("ODRDTE").Value
                    Else
                        Text80.Text = Today
                    End If
                Else
                    Text80.Text = Today
                End If
                If IsDate(Rs2.Fields("DELDTE").Value) Then
                    If Rs2.Fields("DELDTE").Value <> #12/30/1899# Then
                        Text81.Text = Rs2.Fields("DELDTE").Value
                    Else
                        ' Adding 30 to the OLE date number moves 30 whole days ahead, for example
                        ' the 1st of a 31-day month becomes the 31st; the Date is turned into text
                        ' in the current culture.
                        Text81.Text = System.DateTime.FromOADate(Today.ToOADate + 30)
                    End If
                Else
                    Text81.Text = System.DateTime.FromOADate(Today.ToOADate + 30)
                End If
            Else
                Text80.Text = Today
                Text81.Text = System.DateTime.FromOADate(Today.ToOADate + 30)
            End If
            Text82.Text = Rs2.Fields("SHMK1").Value
            Text83.Text = Rs2.Fields("SHMK2").Value
            Text84.Text = Rs2.Fields("SHMK3").Value
            Text85.Text = Rs2.Fields("SHMK4").Value
            Text86.Text = Rs2.Fields("SHMK5").Value
            Text87.Text = Rs2.Fields("SHMK6").Value
            Text88.Text = Rs2.Fields("SHMK7").Value
            ' A SHMK8 value of exactly "Text3" after trimming is shown as an empty box.
            If Trim(Rs2.Fields("SHMK8").Value) = "Text3" Then
                Text89.Text = ""
            Else
                Text89.Text = Rs2.Fields("SHMK8").Value
            End If

            Text810.Text = Rs2.Fields("SHMK9").Value
            Text811.Text = Rs2.Fields("SHMK10").Value
            ' An empty SDMK1 to SDMK4 gets a caption default, except for LAUREL and ELLEVAN,
            ' which stay blank. The same rule applies to a missing invoice below.
            If Trim(Rs2.Fields("SDMK1").Value) = "" Then
                If CaseType = "LAUREL" Or CaseType = "ELLEVAN" Then
                    Text812.Text = ""
                Else
                    Text812.Text = "ITEM NO. :"
                End If
            Else
                Text812.Text = Rs2.Fields("SDMK1").Value
            End If
            If Trim(Rs2.Fields("SDMK2").Value) = "" Then
                If CaseType = "LAUREL" Or CaseType = "ELLEVAN" Then
                    Text813.Text = ""
                Else
                    Text813.Text = "QTY :"
                End If
            Else
                Text813.Text = Rs2.Fields("SDMK2").Value
            End If
            If Trim(Rs2.Fields("SDMK3").Value) = "" Then
                If CaseType = "LAUREL" Or CaseType = "ELLEVAN" Then
                    Text814.Text = ""
                Else
                    Text814.Text = "N.W. :"
                End If
            Else
                Text814.Text = Rs2.Fields("SDMK3").Value
            End If
            If Trim(Rs2.Fields("SDMK4").Value) = "" Then
                If CaseType = "LAUREL" Or CaseType = "ELLEVAN" Then
                    Text815.Text = ""
                Else
                    Text815.Text = "G.W. :"
                End If
            Else
                Text815.Text = Rs2.Fields("SDMK4").Value
            End If
            Text816.Text = Rs2.Fields("SDMK5").Value
            Text817.Text = Rs2.Fields("SDMK6").Value
            Text818.Text = Rs2.Fields("SDMK7").Value
            Text819.Text = Rs2.Fields("SDMK8").Value
            Text820.Text = Rs2.Fields("SDMK9").Value
            Text821.Text = Rs2.Fields("SDMK10").Value
        Else
            ' With no row for PINO, every box is reset: the dates become today and today plus 30,
            ' the marks are blank, and only Text812 to Text815 may get the captions.
            Text80.Text = Today
            Text81.Text = System.DateTime.FromOADate(Today.ToOADate + 30)
            Text82.Text = ""
            Text83.Text = ""
            Text84.Text = ""
            Text85.Text = ""
            Text86.Text = ""
            Text87.Text = ""
            Text88.Text = ""
            Text89.Text = ""
            Text810.Text = ""
            Text811.Text = ""
            If CaseType = "LAUREL" Or CaseType = "ELLEVAN" Then
                Text812.Text = ""
                Text813.Text = ""
                Text814.Text = ""
                Text815.Text = ""
            Else
                Text812.Text = "ITEM NO. :"
                Text813.Text = "QTY :"
                Text814.Text = "N.W. :"
                Text815.Text = "G.W. :"
            End If
            Text816.Text = ""
            Text817.Text = ""
            Text818.Text = ""
            Text819.Text = ""
            Text820.Text = ""
            Text821.Text = ""
        End If
        ' For I = 6 and 7 this places Label56 with Text80 and Label57 with Text81, each row 300
        ' scaled units lower; for I = 7 Top is Me.Top + ScrRate*100 + ScrRate*300, and each box
        ' starts at its label's right edge.
        For I = 6 To 7
            Me.Controls("Label5" & CStr(I)).Visible = True
            Me.Controls("Label5" & CStr(I)).Top = Me.Top + ScrRate * 100 + ScrRate * (I - 6) * 300
            Me.Controls("Label5" & CStr(I)).Left = Me.Left + ScrRate2 * 100
            Me.Controls("Label5" & CStr(I)).Width = ScrRate2 * 3800
            Me.Controls("Label5" & CStr(I)).Height = ScrRate * 300
            If I = 6 Then : Me.Controls("Label5" & CStr(I)).Text = "請輸入或修改下單日期 (西元年/月/日) 格式 " : End If
            If I = 7 Then : Me.Controls("Label5" & CStr(I)).Text = "請輸入或修改交貨日期 (西元年/月/日) 格式 " : End If
            Me.Controls("Text8" & CStr(I - 6)).Visible = True
            Me.Controls("Text8" & CStr(I - 6)).Top = Me.Controls("Label5" & CStr(I)).Top
            Me.Controls("Text8" & CStr(I - 6)).Left = Me.Controls("Label5" & CStr(I)).Width + Me.Controls("Label5" & CStr(I)).Left
            Me.Controls("Text8" & CStr(I - 6)).Height = Me.Controls("Label5" & CStr(I)).Height
            Me.Controls("Text8" & CStr(I - 6)).Width = ScrRate2 * 1500
        Next I
        Label58.Visible = True
        Label58.Left = Me.Left + ScrRate2 * 100
        ' Label58 is positioned from Label57.Top, so it depends on the loop above having already
        ' placed Label57.
        Label58.Top = Label57.Top + ScrRate * 400
        Label58.Height = ScrRate * 270
        Label58.Width = ScrRate2 * 2000
        Label58.Text = "請輸入或修改正嘜:"
        Label59.Visible = True
        Label59.Left = Me.Left + ScrRate2 * 2900
        Label59.Top = Label58.Top
        Label59.Height = ScrRate * 270
        Label59.Width = ScrRate2 * 2000
        Label59.Text = "請輸入或修改側嘜:"
        For I = 2 To 11
            Me.Controls("Text8" & CStr(I)).Visible = True
            Me.Controls("Text8" & CStr(I)).Top = Label58.Top + ScrRate * 350 + ScrRate * (I - 2) * 300
            Me.Controls("Text8" & CStr(I)).Left = Label58.Left
            Me.Controls("Text8" & CStr(I)).Width = ScrRate2 * 2700
            Me.Controls("Text8" & CStr(I)).Height = ScrRate * 300

            Me.Controls("Text8" & CStr(I + 10)).Visible = True
            Me.Controls("Text8" & CStr(I + 10)).Top = Label58.Top + ScrRate * 350 + ScrRate * (I - 2) * 300
            Me.Controls("Text8" & CStr(I + 10)).Left = Label59.Left
            Me.Controls("Text8" & CStr(I + 10)).Width = ScrRate2 * 2700
            Me.Controls("Text8" & CStr(I + 10)).Height = ScrRate * 300

        Next I
        ' Front-mark boxes allow 30 characters and side-mark boxes 20; MaxLength limits only what
        ' the user types, so longer text already loaded above is not cut.
        Text82.MaxLength = 30
        Text83.MaxLength = 30
        Text84.MaxLength = 30
        Text85.MaxLength = 30
        Text86.MaxLength = 30
        Text87.MaxLength = 30
        Text88.MaxLength = 30
        Text89.MaxLength = 30
        Text810.MaxLength = 30
        Text811.MaxLength = 30
        Text812.MaxLength = 20
        Text813.MaxLength = 20
        Text814.MaxLength = 20
        Text815.MaxLength = 20
        Text816.MaxLength = 20
        Text817.MaxLength = 20
        Text818.MaxLength = 20
        Text819.MaxLength = 20
        Text820.MaxLength = 20
        Text821.MaxLength = 20
        CmdToWord.Visible = True
        ' The button sits 400 scaled units below Text821, the last right-column row, and spans the
        ' full form width.
        CmdToWord.Top = Text821.Top + ScrRate * 400
        CmdToWord.Left = Me.Left
        CmdToWord.Height = ScrRate * 500
        CmdToWord.Width = Me.Width
        CmdToWord.Text = "請點此一下繼續 !!!!"
        Text80.Focus()

    End Sub
    '20180220 刪除OnEnter事件改點選
    Private Sub CmdToWord_Click1(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CmdToWord.Click
        ' ControlHide runs before OdRcdChgA; hiding the boxes does not clear their Text, so the
        ' edited values remain in them.
        ControlHide()
        OdRcdChgA()
    End Sub
    ''' <summary>
    ''' Each click handler stores in T1 the numeric suffix of the mark box clicked, so T1 holds 2
    ''' after a click on Text82 and 12 after a click on Text812.
    ''' </summary>
    Private Sub Text82_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Text82.Click
        T1 = 2
    End Sub
    Private Sub Text83_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Text83.Click
        T1 = 3
    End Sub
    Private Sub Text84_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Text84.Click
        T1 = 4
    End Sub
    Private Sub Text85_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Text85.Click
        T1 = 5
    End Sub
    Private Sub Text86_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Text86.Click
        T1 = 6
    End Sub
    Private Sub Text87_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Text87.Click
        T1 = 7
    End Sub
    Private Sub Text88_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Text88.Click
        T1 = 8
    End Sub
    Private Sub Text89_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Text89.Click
        T1 = 9
    End Sub
    Private Sub Text810_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Text810.Click
        T1 = 10
    End Sub
    Private Sub Text811_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Text811.Click
        T1 = 11
    End Sub
    ''' <summary>
    ''' The right-column side-mark boxes continue the same numbering, so T1 runs from 12 to 15 for
    ''' Text812 to Text815.
    ''' </summary>
    Private Sub Text812_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Text812.Click
        T1 = 12
    End Sub
    Private Sub Text813_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Text813.Click
        T1 = 13
    End Sub
    Private Sub Text814_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Text814.Click
        T1 = 14
    End Sub
    Private Sub Text815_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Text815.Click
        T1 = 15
    End Sub
End Class
