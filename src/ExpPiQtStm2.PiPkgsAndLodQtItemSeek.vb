' Builds an emailable package database for one PI and maintains the item lines of an open PI
' table. DoPiPkgs calls CallPipkgsFile to open the package and PI files, copies the PI header and
' every item row across, closes everything, then compacts the package file in place. ChkPiShipQty
' scans the PI items and leaves FF set to "NO" when any row has BQ01 plus BQ02 above zero.
' LodQtItemSeek finds an item by number in the already open Rs1 and then displays, deletes, or
' prepares an insert according to Para2.
Imports ADODB

Partial Public Class ExpPiQtStm2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Running item number used to renumber ITMREC from 1 after a delete.
    ''' </summary>
    Dim Lti As Double
    ''' <summary>
    ''' Amount, measurement and gross weight of the deleted line, subtracted from the running
    ''' totals.
    ''' </summary>
    Dim PLUSAMT, PLUSMEA, PLUSGW As Double
    Public Sub DoPiPkgs()
        CallPipkgsFile()
        ' Rs2 is not opened in this method, so it must already be an indexed, table-direct
        ' recordset positioned for Seek on the PI number.
        Rs2.Seek(ExpTableStru.PINO, SeekEnum.adSeekFirstEQ)
        If Rs2.EOF = False Then
            Rs11.AddNew()
            ' Copies field by field by position, so both tables need the same column order, and
            ' Rs2 needs at least as many fields as Rs11.
            For H = 0 To Rs11.Fields.Count - 1
                Rs11.Fields(H).Value = Rs2.Fields(H).Value
            Next
            Rs11.Update()
        End If
        If Rs1.RecordCount > 0 Then
            Rs1.Requery()
            Rs1.Index = "ITMREC"
            Rs1.MoveFirst()
            Do While Rs1.EOF = False
                Rs12.AddNew()
                For X = 0 To Rs12.Fields.Count - 1
                    Rs12.Fields(X).Value = Rs1.Fields(X).Value
                Next
                Rs12.Update()
                Rs1.MoveNext()
            Loop
        End If
        ' Every connection to both files must be closed before the rename and compact, because Jet
        ' keeps the files locked while they are open.
        Rs1.Close()
        Conn1.Close()
        RsOp1 = "N"
        Rs11.Close()
        Conn11.Close()
        RsOp11 = "N"
        Rs12.Close()
        Conn12.Close()
        RsOp12 = "N"
        Rs2.Close()
        Conn2.Close()
        RsOp2 = "N"
        ' CompactDatabase cannot write over its own source, so the file is renamed first and
        ' compacted back under the original name.
        Rename("C:\PIPKGS\" & ExpTableStru.PKNO & ".MDB", "C:\PIPKGS\" & ExpTableStru.PKNO & "OLD.MDB")
        Dim FF1, FF2 As String
        FF1 = "C:\PIPKGS\" & ExpTableStru.PKNO & "OLD.MDB"
        FF2 = "C:\PIPKGS\" & ExpTableStru.PKNO & ".MDB"
        Me.Text = "系統正在壓縮 資料 檔 !!!!!!  請等待 !!!!"
        Dim JE As Object
        JE = CreateObject("JRO.JetEngine")
        ' Engine Type 5 writes the compacted copy in Jet 4.0 format, keeping the same password.
        JE.CompactDatabase("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & FF1 & ";Jet OLEDB:Database Password=" & PSWD, "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & FF2 & ";Jet OLEDB:Engine Type=5;Jet OLEDB:Database Password=" & PSWD)
        JE = Nothing
        Kill("C:\PIPKGS\" & ExpTableStru.PKNO & "OLD.MDB")
        MsgBox("E-MAIL 的封包已經存到 C:\PIPKGS 的目錄 ! 檔名: " & ExpTableStru.PKNO & ".MDB")
        CloseRsConn()
        Me.Close()
        EXPALL.Show()
    End Sub
    Public Sub CallPipkgsFile()
        ' The trailing semicolon is required because the connection strings append "Jet
        ' OLEDB:Database Password" directly after the path.
        Mdb11 = CStr("C:\PIPKGS\" & ExpTableStru.PKNO & ".MDB;")
        '====================================================
        SqlString11 = "PIRECORD"
        SqlString12 = "TABLE1"
        Conn11 = New ADODB.Connection
        Rs11 = New ADODB.Recordset
        Conn11.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb11 & "Jet OLEDB:Database Password=" & PSWD & ";")
        ' Index and Seek only work with a server-side cursor on a table opened with
        ' adCmdTableDirect.
        Rs11.CursorLocation = CursorLocationEnum.adUseServer
        Rs11.Index = "PINUMBER"
        Rs11.Open(SqlString11, Conn11, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
        RsOp11 = "Y"
        ' A second connection to the same package file is opened so TABLE1 can be appended through
        ' its own recordset.
        Conn12 = New ADODB.Connection
        Rs12 = New ADODB.Recordset
        Conn12.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb11 & "Jet OLEDB:Database Password=" & PSWD & ";")
        Rs12.CursorLocation = CursorLocationEnum.adUseServer
        Rs12.Index = "ITMREC"
        Rs12.Open(SqlString12, Conn12, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
        RsOp12 = "Y"
        '====================================================
        '     CONNECTION  OF  INVOICE
        AdoPiFile()
        '====================================================
        Mdb1 = OPIDIR & ExpTableStru.PINO & ".MDB;"
        SqlString1 = "TABLE1"
        Conn1 = New ADODB.Connection
        Rs1 = New ADODB.Recordset
        Conn1.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb1 & "Jet OLEDB:Database Password=" & PSWD & ";")
        Rs1.CursorLocation = CursorLocationEnum.adUseServer
        Rs1.Open(SqlString1, Conn1, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
        RsOp1 = "Y"
    End Sub
    Public Sub ChkPiShipQty()

        AdoPiFile()
        '==========================================================================
        Mdb1 = CStr(OPIDIR & ExpTableStru.PINO & ".MDB;")
        '====================================================
        SqlString1 = "TABLE1"
        Conn1 = New ADODB.Connection
        Rs1 = New ADODB.Recordset
        Conn1.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb1 & "Jet OLEDB:Database Password=" & PSWD & ";")
        Rs1.CursorLocation = CursorLocationEnum.adUseServer
        Rs1.Open(SqlString1, Conn1, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
        '==========================================================================
        If Rs1.RecordCount > 0 Then
            Rs1.MoveFirst()
            FF = ""
            Do While Rs1.EOF = False
                If Rs1.Fields("BQ01").Value + Rs1.Fields("BQ02").Value > 0 Then
                    FF = "NO"
                    ' MoveLast then MoveNext forces EOF, which ends the loop at the first matching
                    ' row.
                    Rs1.MoveLast()
                    Rs1.MoveNext()
                Else
                    Rs1.MoveNext()
                End If
            Loop
            '==========================================================================
        Else
            FF = ""
        End If
        Rs1.Close()
        Conn1.Close()
        ' The recordset is opened and closed inside this method, so it is left closed when the
        ' method ends.
        RsOp1 = "N"
    End Sub
    Public Sub LodQtItemSeek()
        ' Runs only in the ODAM or QTAM screens. Rs1 must already be open on TABLE1 with a server
        ' cursor.
        If TxtR1Show = "ODAM" Or TxtR1Show = "QTAM" Then

            Rs1.Requery()
            Rs1.Index = "ITMREC"
            Rs1.Seek(CDbl(TxtNbr0.Text), SeekEnum.adSeekFirstEQ)
            If Rs1.EOF = True Then
                MsgBox("NOT FOUND !!")
            Else
                If Para2 = "AM" Then 'DSPLY
                    PageBeginItem = Rs1.Fields("ITMREC").Value
                    ScreenTurns = "1"
                    LodQtItemToText1()
                End If
                If Para2 = "DL" Then ' DELETE
                    MQ = Rs1.Fields("QTY").Value
                    MQUP = Rs1.Fields("QUP").Value
                    MMEA = Rs1.Fields("MEA").Value
                    MPQ = Rs1.Fields("QNTY").Value
                    MCFT = Rs1.Fields("PACK").Value
                    MGW = Rs1.Fields("GW").Value
                    ' For example, QUP 2.5 and QTY 4 give amount 10. MEA 0.123 gives measurement
                    ' 0.492, rounded to 0.49. GW 12 over QNTY 6 times QTY 4 gives 8.
                    PLUSAMT = MQUP * MQ
                    PLUSMEA = Math.Round(MMEA * MQ, 2)
                    ' A zero QNTY would divide by zero, so the weight share is taken as 0 instead.
                    If MPQ > 0 Then
                        PLUSGW = Math.Round((MGW / MPQ) * MQ, 2)
                    Else
                        PLUSGW = 0
                    End If
                    MsgResponse = MsgBox("你確定要刪除這筆資料 !", MsgBoxStyle.YesNo)
                    If MsgResponse = MsgBoxResult.Yes Then
                        ' Stepping back picks the previous item as the new page start. If the
                        ' deleted row is first (BOF), the cursor returns to it and PageBeginItem
                        ' is left unchanged.
                        Rs1.MovePrevious()
                        If Rs1.BOF = True Then
                            Rs1.MoveNext()
                            Rs1.Delete(AffectEnum.adAffectCurrent)
                            PageBeginItem = PageBeginItem
                        Else
                            PageBeginItem = Rs1.Fields("ITMREC").Value
                            Rs1.MoveNext()
                            Rs1.Delete(AffectEnum.adAffectCurrent)
                        End If
                        ' Renumbers every remaining row 1, 2, 3 and so on in index order, closing
                        ' the gap left by the delete.
                        Lti = 1
                        Rs1.MoveFirst()
                        Do While Rs1.EOF = False
                            Rs1.Fields("ITMREC").Value = Lti
                            Lti = Lti + 1
                            Rs1.MoveNext()
                        Loop
                        MAMT = MAMT - PLUSAMT
                        MMM = MMM - PLUSMEA
                        MMTGW = MMTGW - PLUSGW
                    End If
                    ' The list is redrawn whether or not the delete was confirmed.
                    LodrQtItemShow()
                End If
                If Para2 = "IN" Then 'INSERT
                    ' The found item number becomes both the page start and the position where the
                    ' new line is inserted.
                    PageBeginItem = Rs1.Fields("ITMREC").Value
                    InsertRec = Rs1.Fields("ITMREC").Value
                    LOdrQtNbrAdd()
                End If
                If Para2 = "PR" Then
                End If
            End If
        End If
    End Sub

End Class
