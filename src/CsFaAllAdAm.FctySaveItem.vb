' Saves the record being edited into the factory database named in Text124, which may differ from
' the factory open in MFA. When the two differ, the shared Rs1 recordset (with Conn1, or with
' TempConn under LOCAL or AZURE GoVer) moves to that factory's MDB before the save and moves back
' to the original factory afterwards. Para2 chooses the save: FctyAddSaveItem for "AD" and
' FctyAmdSaveItem otherwise. Then amend mode re-seeks the saved record by the index chosen
' earlier, and add mode hands the entered fields to FctyNbrAdd.
Partial Public Class CsFaAllAdAm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set to "Y" only while the save targets a factory other than the open one, so the block after
    ''' the save knows to switch back; it is reset to "N" once switched.
    ''' </summary>
    Dim ChangeFcty As String

    Sub FctySaveItem()
        '先判斷是否為更換工廠
        If Trim(Text124.Text) <> Trim(MFA) And Trim(Text124.Text) <> "" Then
            OMFA = MFA : ChangeFcty = "Y"
            ' Rs1 is closed before its connection and before being reopened on another file; RsOp1
            ' records whether it is open.
            Rs1.Close()

            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then Conn1.Close()
            RsOp1 = "N"
            MFA = Trim(Text124.Text)
            AdoFctyFile()

            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                Mdb1 = OFctyDir & MFA & ".MDB;"
                SqlString1 = "TABLE1"
                Conn1 = New ADODB.Connection
                Rs1 = New ADODB.Recordset
                Conn1.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb1 & "Jet OLEDB:Database Password=" & PSWD & ";")
                ' Seek needs a server-side cursor, a table opened with adCmdTableDirect and an
                ' Index set, so TABLE1 is opened this way rather than through an SQL query.
                Rs1.CursorLocation = ADODB.CursorLocationEnum.adUseServer
                Rs1.Index = "NBR"
                Rs1.Open(SqlString1, Conn1, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
                RsOp1 = "Y"
            Else
                TempMdb = OFctyDir & MFA & ".MDB"
                TempsqlStr = "TABLE1"
                ' TempMdb and TempsqlStr are set before CheckDbConnecting, and TempConn is then
                ' used to open Rs1; Conn1 is not touched in this mode.
                CheckDbConnecting()
                Rs1 = New ADODB.Recordset
                Rs1.CursorLocation = ADODB.CursorLocationEnum.adUseServer
                Rs1.Index = "NBR"
                Rs1.Open(TempsqlStr, TempConn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
                RsOp1 = "Y"
            End If

            ' The reopened table sits on the NBR index, so the index labels are reset to match it.
            NowIndex = "原廠"
            IndexField = "NBR"

        End If
        ' MNBR and MON carry the entered numbers into the save routine.
        MNBR = Text10.Text : MON = Text11.Text
        If Para2 = "AD" Then
            FctyAddSaveItem()
        Else
            FctyAmdSaveItem()
        End If

        'CHANGEFCTY CHANGE FCTY
        If ChangeFcty = "Y" Then
            Rs1.Close()
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then Conn1.Close()
            RsOp1 = "N"
            MFA = OMFA
            ' Putting the original factory back in Text124 keeps later saves on that factory
            ' unless the user changes it again.
            Text124.Text = OMFA
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                AdoFctyFile()
                Mdb1 = OFctyDir & MFA & ".MDB;"
                SqlString1 = "TABLE1"
                Conn1 = New ADODB.Connection
                Rs1 = New ADODB.Recordset
                Conn1.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb1 & "Jet OLEDB:Database Password=" & PSWD & ";")
                Rs1.CursorLocation = ADODB.CursorLocationEnum.adUseServer
                Rs1.Index = "NBR"
                Rs1.Open(SqlString1, Conn1, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
                RsOp1 = "Y"
            Else
                TempMdb = OFctyDir & MFA & ".MDB"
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
            Text = "目前正在輸入修改資料的工廠 : " & MFA
            ' Requery makes the just-saved record visible before seeking.
            Rs1.Requery()
            ' OIndexField chooses the key used to find the saved record: FCTYNBR, OURNBR, or NBR
            ' for any other value. When a record is found, PageBeginItem starts the page there
            ' with BeginShow "N"; when none is found, BeginShow is "Y".
            If OIndexField = "FCTYNBR" Then
                NowIndex = "工廠"
                IndexField = "FCTYNBR"
                Rs1.Index = "FCTYNBR"
                Rs1.Seek(Text12.Text, ADODB.SeekEnum.adSeekFirstEQ)
                If Rs1.EOF = False Then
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
                    If Rs1.EOF = False Then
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
                    If Rs1.EOF = False Then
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
            Text = "目前正在輸入修改資料的工廠 : " & MFA
            ' The entered values are kept in MODS1 to MODS10 and MONBR before FctyNbrAdd runs.
            MODS1 = Text17.Text : MODS2 = Text18.Text : MODS3 = Text19.Text : MODS4 = Text110.Text : MODS5 = Text111.Text
            MODS6 = Text112.Text : MODS7 = Text113.Text : MODS8 = Text114.Text : MODS9 = Text115.Text : MODS10 = Text116.Text
            MONBR = Text10.Text
            FctyNbrAdd()
        End If

        ' FaA000 and CsA000 are cleared at the end of every save, in both modes.
        FaA000 = "" : CsA000 = ""

    End Sub
End Class
