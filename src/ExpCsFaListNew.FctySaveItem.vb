' Saves the record being edited on this form into a factory database and then redisplays or
' continues entry. If the factory field Text124 names a factory other than the current one, the
' method closes Rs1 and opens TABLE1 of that factory's MDB. For most GoVer values it opens a Jet
' connection in Conn1; for LOCAL and AZURE it goes through CheckDbConnecting and TempConn. It then
' calls FctyAddSaveItem or FctyAmdSaveItem and reopens the original factory's table. Afterwards,
' amend mode seeks the saved row on the index named by OIndexField, while add mode passes the
' entered values to FctyNbrAdd.
Partial Public Class ExpCsFaListNew
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set to "Y" while Rs1 points at a factory other than the one saved in OMFA, so the restore
    ''' block after saving runs; it is reset to "N" once the original table is reopened.
    ''' </summary>
    Dim ChangeFcty As String

#Region "SaveItem"
    Public Sub FctySaveItem()
        ' Trimming makes "A01 " and "A01" count as the same factory, and a blank field keeps the
        ' current recordset, so no switch happens.
        If Trim(Text124.Text) <> Trim(ExpTableStru.MFA) And Trim(Text124.Text) <> "" Then
            ' OMFA must be captured before MFA is overwritten, because the restore step reopens
            ' the table from it.
            OMFA = ExpTableStru.MFA
            ChangeFcty = "Y"
            Rs1.Close()
            ' LOCAL and AZURE never use Conn1; their recordset runs on TempConn, so Conn1 is
            ' closed only on the other path.
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then Conn1.Close()
            RsOp1 = "N"
            ExpTableStru.MFA = Trim(Text124.Text)
            ExpTableStru.AdoFctyFile()
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                Mdb1 = OFctyDir & ExpTableStru.MFA & ".MDB;"
                SqlString1 = "TABLE1"
                Conn1 = New ADODB.Connection
                Rs1 = New ADODB.Recordset
                ' Mdb1 already ends with ";", so the password clause is appended straight after
                ' it.
                Conn1.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb1 & "Jet OLEDB:Database Password=" & PSWD & ";")
                ' A server-side cursor, a table-direct open and an Index are what the later
                ' Rs1.Seek calls depend on.
                Rs1.CursorLocation = ADODB.CursorLocationEnum.adUseServer
                Rs1.Index = "NBR"
                Rs1.Open(SqlString1, Conn1, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
                RsOp1 = "Y"
            Else
                TempMdb = OFctyDir & ExpTableStru.MFA & ".MDB"
                TempsqlStr = "TABLE1"
                CheckDbConnecting()
                Rs1 = New ADODB.Recordset
                Rs1.CursorLocation = ADODB.CursorLocationEnum.adUseServer
                Rs1.Index = "NBR"
                Rs1.Open(TempsqlStr, TempConn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
                RsOp1 = "Y"
            End If
            ' After a switch the recordset is on the NBR index, so NowIndex and IndexField are
            ' reset to match it.
            NowIndex = "原廠"
            IndexField = "NBR"
        End If

        ' These are set after any switch, so the save routine writes them into whichever factory
        ' table is now open.
        ExpTableStru.MNBR = Text10.Text
        ExpTableStru.MON = Text11.Text
        If Para2 = "AD" Then
            FctyAddSaveItem()
        Else
            FctyAmdSaveItem()
        End If
        If ChangeFcty = "Y" Then
            Rs1.Close()
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then Conn1.Close()
            RsOp1 = "N"
            ExpTableStru.MFA = OMFA
            Text124.Text = OMFA
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                ' In the restore step AdoFctyFile is called only on the Jet path, whereas the
                ' switch above calls it for every GoVer.
                ExpTableStru.AdoFctyFile()
                Mdb1 = OFctyDir & ExpTableStru.MFA & ".MDB;"
                SqlString1 = "TABLE1"
                Conn1 = New ADODB.Connection
                Rs1 = New ADODB.Recordset
                Conn1.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb1 & "Jet OLEDB:Database Password=" & PSWD & ";")
                Rs1.CursorLocation = ADODB.CursorLocationEnum.adUseServer
                Rs1.Index = "NBR"
                Rs1.Open(SqlString1, Conn1, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
                RsOp1 = "Y"
            Else
                TempMdb = OFctyDir & ExpTableStru.MFA & ".MDB"
                TempsqlStr = "TABLE1"
                CheckDbConnecting()
                Rs1 = New ADODB.Recordset
                Rs1.CursorLocation = ADODB.CursorLocationEnum.adUseServer
                Rs1.Index = "NBR"
                Rs1.Open(TempsqlStr, TempConn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
                RsOp1 = "Y"
            End If
            NowIndex = "原廠"
            IndexField = "NBR"
            ChangeFcty = "N"
        End If
        If Para2 = "AM" Then
            Text = "目前正在輸入修改資料的工廠 : " & ExpTableStru.MFA
            ' Requery makes the just-saved row visible before seeking. The index previously chosen
            ' by the user, OIndexField, is then restored; any value other than FCTYNBR or OURNBR
            ' falls back to NBR.
            Rs1.Requery()
            If OIndexField = "FCTYNBR" Then
                NowIndex = "工廠"
                IndexField = "FCTYNBR"
                Rs1.Index = "FCTYNBR"
                Rs1.Seek(Text12.Text, ADODB.SeekEnum.adSeekFirstEQ)
                ' EOF after the seek means no row matched; BeginShow "Y" is set instead of
                ' PageBeginItem, and FctyItemShow handles both cases.
                If Not Rs1.EOF Then
                    PageBeginItem = Rs1.Fields("FCTYNBR").Value
                    BeginShow = "N"
                Else
                    BeginShow = "Y"
                End If
                FctyItemShow()
            Else
                If OIndexField = "OURNBR" Then
                    NowIndex = "公司"
                    IndexField = "OURNBR"
                    Rs1.Index = "OURNBR"
                    Rs1.Seek(Text11.Text, ADODB.SeekEnum.adSeekFirstEQ)
                    If Not Rs1.EOF Then
                        PageBeginItem = Rs1.Fields("OURNBR").Value
                        BeginShow = "N"
                    Else
                        BeginShow = "Y"
                    End If
                    FctyItemShow()
                Else
                    NowIndex = "原廠"
                    IndexField = "NBR"
                    Rs1.Index = "NBR"
                    Rs1.Seek(Text10.Text, ADODB.SeekEnum.adSeekFirstEQ)
                    If Not Rs1.EOF Then
                        PageBeginItem = Rs1.Fields("NBR").Value
                        BeginShow = "N"
                    Else
                        BeginShow = "Y"
                    End If
                    FctyItemShow()
                End If
            End If
        End If

        If Para2 = "AD" Then
            Text = "目前正在輸入修改資料的工廠 : " & ExpTableStru.MFA
            ' In add mode the ten entered texts and the number are kept in MODS1 to MODS10 and
            ' MONBR for FctyNbrAdd.
            MODS1 = Text17.Text
            MODS2 = Text18.Text
            MODS3 = Text19.Text
            MODS4 = Text110.Text
            MODS5 = Text111.Text
            MODS6 = Text112.Text
            MODS7 = Text113.Text
            MODS8 = Text114.Text
            MODS9 = Text115.Text
            MODS10 = Text116.Text
            MONBR = Text10.Text
            FctyNbrAdd()
        End If
        ' Both fields are cleared after every save, in either mode.
        ExpBrarorexA.FaA000 = ""
        ExpBrarorexA.CsA000 = ""
    End Sub
#End Region

End Class
