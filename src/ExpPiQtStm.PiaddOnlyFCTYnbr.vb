' Looks up one part in a factory's own Access database by its factory part number and copies that
' record into the form's text boxes. When the factory file or the number is missing, it falls back
' to LOdrQtNbrAdd. The factory code from Text80 goes into the shared MFA, which also names the
' file that ConnFctyTbl opens. OpenFalist and ConnFctyTbl leave their recordsets open on shared
' fields and set the matching RsOp flag to "Y".
Partial Public Class ExpPiQtStm
    Inherits System.Windows.Forms.Form

    Public Sub PiaddOnlyFCTYnbr()
        MFA = Trim(Text80.Text)

        DbsName = OFctyDir + MFA + ".MDB"
        TblName = "TABLE1"
        Dim TmpFldr As String
        ' Dir returns an empty string when the file is absent. So for MFA "A12", a missing
        ' OFctyDir + "A12.MDB" sends the user to the original-number dialog instead of failing at
        ' Open.
        TmpFldr = Trim(Dir(DbsName))
        If TmpFldr = "" Then
            MsgBox("系統中沒有這家工廠, 請用原廠編號找 !!!")

            '帶出對話盒供原廠編號輸入
            LOdrQtNbrAdd()
            Exit Sub
        End If

        Conn18 = New ADODB.Connection
        Rs18 = New ADODB.Recordset

        ' The trailing semicolon ends the Data Source value, so the password key that follows is
        ' read as a separate setting.
        Mdb18 = OFctyDir + MFA + ".MDB;"
        Conn18.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" + Mdb18 + "Jet OLEDB:Database Password=" + PSWD + ";")
        Rs18.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        SqlString18 = "TABLE1"
        Rs18.Index = "FCTYNBR"
        ' Index and Seek work only on a server-side cursor opened with adCmdTableDirect, which is
        ' why the cursor location and command type are set this way.
        Rs18.Open(SqlString18, Conn18, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
        RsOp18 = "Y"
        Rs18.Requery()
        Rs18.Index = "FCTYNBR"
        Rs18.Seek(TxtNbr3.Text)
        ' Seek leaves the recordset at EOF when no row's FCTYNBR matches TxtNbr3.
        If Rs18.EOF Then
            MsgBox("這家工廠沒有這個 [工廠編號],  請用原廠編號找 !!!")

            '帶出對話盒供原廠編號輸入
            LOdrQtNbrAdd()
        Else
            ' Appending an empty string turns a Null field into "", so the assignment gets a
            ' string.
            TxtNbr0.Text = Rs18.Fields("NBR").Value & ""
            TxtNbr1.Text = Rs18.Fields("OURNBR").Value & ""
            TxtNbr2.Text = Rs18.Fields("NBR").Value & ""
            TxtNbr3.Text = Rs18.Fields("FCTYNBR").Value
            Text13.Text = Rs18.Fields("FCTYNBR").Value
            Text14.Text = Rs18.Fields("BRAND").Value & ""
            Text15.Text = Rs18.Fields("MODELA").Value & ""
            Text16.Text = Rs18.Fields("MODELB").Value & ""
            Text17.Text = Rs18.Fields("YEA").Value & ""
            Text19.Text = Rs18.Fields("UNIT").Value & ""
            Text112.Text = Rs18.Fields("FCTY").Value & ""
            Text114.Text = Rs18.Fields("NOWPRC").Value & ""
            Text115.Text = Rs18.Fields("MEA").Value & ""
            Text116.Text = Rs18.Fields("QNTY").Value & ""
            Text117.Text = Rs18.Fields("PACK").Value & ""
            Text118.Text = Rs18.Fields("NW").Value & ""
            Text119.Text = Rs18.Fields("GW").Value & ""
            Text120.Text = Rs18.Fields("DES1").Value & ""
            Text121.Text = Rs18.Fields("DES2").Value & ""
            Text122.Text = Rs18.Fields("DES3").Value & ""
            Text123.Text = Rs18.Fields("DES4").Value & ""
            Text124.Text = Rs18.Fields("DES5").Value & ""
            Text125.Text = Rs18.Fields("DES6").Value & ""
            Text126.Text = Rs18.Fields("DES7").Value & ""
            Text127.Text = Rs18.Fields("DES8").Value & ""
            Text128.Text = Rs18.Fields("DES9").Value & ""
            Text129.Text = Rs18.Fields("DES10").Value & ""

            ' 新增並計算上將及歷史資料
            PrcHighLowA()
        End If
        ' This runs on both branches, so nothing from this lookup stays open after the method
        ' returns.
        Rs18.Close()
        Rs18 = Nothing
        Conn18.Close()
        Conn18 = Nothing
    End Sub

    Public Sub OpenFalist()
        ' Once RsOp5 is "Y", later calls reuse the open Rs5 and do not reopen FCTYLIST.MDB.
        If RsOp5 = "Y" Then
        Else
            Call AdoFaList()
            Conn5 = New ADODB.Connection
            Rs5 = New ADODB.Recordset
            Mdb5 = OFctyDir + "FCTYLIST.MDB;"
            Conn5.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" + Mdb5 + "Jet OLEDB:Database Password=" + PSWD + ";")
            Rs5.CursorLocation = ADODB.CursorLocationEnum.adUseServer
            SqlString5 = "FCTYLIST"
            Rs5.Open(SqlString5, Conn5, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
            RsOp5 = "Y"
        End If
    End Sub

    Public Sub ConnFctyTbl()
        ' Any GoVer other than LOCAL or AZURE gets its own connection to the file named by MFA, so
        ' MFA must be set first.
        If Not GoVer = "LOCAL" And Not GoVer = "AZURE" Then
            Call AdoFctyFile()
            Conn8 = New ADODB.Connection
            Rs8 = New ADODB.Recordset
            '設定工廠庫存資料檔(Table)
            Mdb8 = OFctyDir + MFA + ".MDB;"
            Conn8.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" + Mdb8 + "Jet OLEDB:Database Password=" + PSWD + ";")
            Rs8.CursorLocation = ADODB.CursorLocationEnum.adUseServer
            SqlString8 = "TABLE1"
            Rs8.Open(SqlString8, Conn8, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
            RsOp8 = "Y"
        Else
            TempMdb = OFctyDir + MFA + ".MDB"
            TempsqlStr = "TABLE1"
            Dim TmpVar As String = Trim(Dir(TempMdb))
            ' AdoFctyFile is called before connecting only when the factory file is absent.
            If TmpVar = "" Then
                Call AdoFctyFile()
            End If
            Call CheckDbConnecting()
            Rs8 = New ADODB.Recordset
            Rs8.CursorLocation = ADODB.CursorLocationEnum.adUseServer
            ' Rs8 opens on TempConn rather than on a connection made here. TempMdb and TempsqlStr
            ' are assigned just before CheckDbConnecting.
            Rs8.Open(TempsqlStr, TempConn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
            RsOp8 = "Y"
        End If
    End Sub
End Class
