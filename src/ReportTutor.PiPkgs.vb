' Packages one PI record and its item rows into a password-protected Access file under C:\PIPKGS,
' checks whether a PI's items carry any shipped quantity, and looks up, deletes or marks an insert
' point for order or quote items by sequence number. DoPiPkgs first calls CallPipkgsFile, which
' opens the package tables (Rs11, Rs12) and the PI item table (Rs1). It then copies the matching
' Rs2 row and every Rs1 row, closes all four recordsets and compacts the package file. The
' recordsets, their connections and the RsOp open flags are shared class state.
Imports System.Deployment.Application.ApplicationDeployment
Imports Microsoft.VisualBasic.PowerPacks
Imports JRO
Imports System.Data.OleDb
Partial Public Class ReportTutor
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Running counter used to renumber ITMREC from 1 after a delete.
    ''' </summary>
    Dim Lti As Double
    ''' <summary>
    ''' Amount, measurement and gross weight of the deleted item, subtracted from the running
    ''' totals.
    ''' </summary>
    Dim PLUSAMT, PLUSMEA, PLUSGW As Double

    Public Sub DoPiPkgs()
        CallPipkgsFile()

        ' If the PI number is not found, EOF is true and no PIRECORD row is written. The copy goes
        ' by field position, so Rs2 needs at least as many fields as Rs11, in the same order.
        Rs2.Seek(ExpTableStru.PINO) 'PI NUMBER 料號
        If Rs2.EOF <> True Then
            Rs11.AddNew()
            For i = 0 To Rs11.Fields.Count - 1
                Rs11.Fields(i).Value = Rs2.Fields(i).Value
            Next
            Rs11.Update()
        End If

        If Rs1.RecordCount > 0 Then
            ' The index is set after Requery so that MoveFirst walks the items in ITMREC order.
            Rs1.Requery()
            Rs1.Index = "ITMREC" '次序
            Rs1.MoveFirst()
            While Rs1.EOF <> True
                Rs12.AddNew()
                For y = 0 To Rs12.Fields.Count - 1
                    Rs12.Fields(y).Value = Rs1.Fields(y).Value
                Next
                Rs12.Update()               '更新QtItem
                Rs1.MoveNext()
            End While
        End If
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

        ' Compacting cannot write over its own source. The file is renamed to ...OLD.MDB,
        ' compacted back to the original name, then the old copy is deleted. Rename raises an
        ' error if ...OLD.MDB already exists.
        Rename("C:\PIPKGS\" + ExpTableStru.PKNO + ".MDB", "C:\PIPKGS\" + ExpTableStru.PKNO + "OLD.MDB")
        Dim DBSource_CopyFrom, DBSource_CopyTo As String
        DBSource_CopyFrom = "C:\PIPKGS\" + ExpTableStru.PKNO + "OLD.MDB"
        DBSource_CopyTo = "C:\PIPKGS\" + ExpTableStru.PKNO + ".MDB"
        Text = "系統正在壓縮 資料 檔 !!!!!!  請等待 !!!!"
        Dim JetEng As New JetEngine
        JetEng.CompactDatabase("Provider=microsoft.jet.oledb.4.0; Data Source=" + DBSource_CopyFrom + ";Jet OLEDB:Database Password=" + PSWD + ";", "Provider=microsoft.jet.oledb.4.0; Data Source=" + DBSource_CopyTo + ";Jet OLEDB:Database Password=" + PSWD + ";")
        Kill("C:\PIPKGS\" + ExpTableStru.PKNO + "OLD.MDB")

        MsgBox("E-MAIL 的封包已經存到 C:\PIPKGS 的目錄 ! 檔名: " + ExpTableStru.PKNO + ".MDB")
        CloseRsConn()
        Me.Close()
        EXPALL.Show()

    End Sub

    Public Sub CallPipkgsFile()
        ' The trailing ";" ends the Data Source part, because "Jet OLEDB:..." is appended directly
        ' after it in the connection string.
        Mdb11 = "C:\PIPKGS\" + ExpTableStru.PKNO + ".MDB;"
        SqlString11 = "PIRECORD"
        SqlString12 = "TABLE1"
        Conn11 = New ADODB.Connection
        Rs11 = New ADODB.Recordset
        ' Each table gets its own connection to the same file. The indexed table-direct server
        ' cursor (keyset, optimistic lock) is what makes Seek usable.
        Conn11.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" + Mdb11 + "Jet OLEDB:Database Password=" + PSWD + ";")
        Rs11.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        Rs11.Index = "PINUMBER"
        Rs11.Open(SqlString11, Conn11, 1, 3, ADODB.CommandTypeEnum.adCmdTableDirect)
        RsOp11 = "Y"

        Conn12 = New ADODB.Connection
        Rs12 = New ADODB.Recordset
        Conn12.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" + Mdb11 + "Jet OLEDB:Database Password=" + PSWD + ";")
        Rs12.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        Rs12.Index = "ITMREC"
        Rs12.Open(SqlString12, Conn12, 1, 3, ADODB.CommandTypeEnum.adCmdTableDirect)
        RsOp12 = "Y"
        ' Rs1 is opened here without an index; DoPiPkgs sets ITMREC itself before reading.
        AdoPiFile()
        Mdb1 = OPIDIR + ExpTableStru.PINO + ".MDB;" '項目 檔
        SqlString1 = "TABLE1"
        Conn1 = New ADODB.Connection
        Rs1 = New ADODB.Recordset
        Conn1.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" + Mdb1 + "Jet OLEDB:Database Password=" + PSWD + ";")
        Rs1.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        Rs1.Open(SqlString1, Conn1, 1, 3, ADODB.CommandTypeEnum.adCmdTableDirect) '開啟 Table
        RsOp1 = "Y"

    End Sub
    ''' <summary>
    ''' Sets FF to "NO" if any item has BQ01+BQ02 &gt; 0, and to "" otherwise or when the table is
    ''' empty. For example, BQ01=0 and BQ02=3 gives 3 &gt; 0, so FF becomes "NO".
    ''' </summary>
    Public Sub ChkPiShipQty()
        AdoPiFile()
        Mdb1 = OPIDIR + ExpTableStru.PINO + ".MDB;" '項目 檔
        SqlString1 = "TABLE1"
        Conn1 = New ADODB.Connection
        Rs1 = New ADODB.Recordset
        Conn1.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" + Mdb1 + "Jet OLEDB:Database Password=" + PSWD + ";")
        Rs1.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        Rs1.Open(SqlString1, Conn1, 1, 3, ADODB.CommandTypeEnum.adCmdTableDirect) '開啟 Table
        If Rs1.RecordCount > 0 Then
            Rs1.MoveFirst()
            FF = ""
            While Rs1.EOF <> True
                If Rs1.Fields("BQ01").Value + Rs1.Fields("BQ02").Value > 0 Then
                    FF = "NO"
                    ' MoveLast then MoveNext forces EOF, which ends the loop at the first hit.
                    Rs1.MoveLast()
                    Rs1.MoveNext()
                Else
                    Rs1.MoveNext()
                End If
            End While
        Else
            FF = ""
        End If
        Rs1.Close()
        Conn1.Close()
        RsOp1 = "N"

    End Sub


    Public Sub LodQtItemSeek()
        ' Only in ODAM/QTAM mode; Para2 selects amend (AM), delete (DL), insert (IN) or print
        ' (PR).
        If TxtR1Show = "ODAM" Or TxtR1Show = "QTAM" Then
            Rs1.Requery()
            Rs1.Index = "ITMREC" ' "次序
            ' CDbl raises an error if TxtNbr0 is not numeric.
            Rs1.Seek(CDbl(TxtNbr0.Text)) ' 單號
            If Rs1.EOF = True Then
                MsgBox("NOT FOUND !!")
            Else

                If Para2 = "AM" Then
                    PageBeginItem = Rs1.Fields("ITMREC").Value
                    ScreenTurns = "1" ' 第一頁
                    LodQtItemToText1()
                End If
                If Para2 = "DL" Then
                    ExpTableStru.MQ = Rs1.Fields("QTY").Value
                    ExpTableStru.MQUP = Rs1.Fields("QUP").Value
                    ExpTableStru.MMEA = Rs1.Fields("MEA").Value
                    ExpTableStru.MPQ = Rs1.Fields("QNTY").Value
                    ExpTableStru.MCFT = Rs1.Fields("PACK").Value
                    ExpTableStru.MGW = Rs1.Fields("GW").Value
                    ' With QUP 2.5 and QTY 100, PLUSAMT is 250. MEA 0.05 gives PLUSMEA 5. GW 20
                    ' per QNTY 10 gives PLUSGW 20/10*100 = 200. QNTY 0 skips the division and
                    ' gives 0.
                    PLUSAMT = ExpTableStru.MQUP * ExpTableStru.MQ
                    PLUSMEA = Math.Round(ExpTableStru.MMEA * ExpTableStru.MQ, 2)
                    If ExpTableStru.MPQ > 0 Then
                        PLUSGW = Math.Round(((ExpTableStru.MGW / ExpTableStru.MPQ) * ExpTableStru.MQ), 2)
                    Else
                        PLUSGW = 0
                    End If

                    MsgResponse = MsgBox("你確定要刪除這筆資料 !", MsgBoxStyle.YesNo)
                    If MsgResponse = MsgBoxResult.Yes Then
                        ' Steps back so the previous item's ITMREC becomes the new page start. At
                        ' BOF it steps forward again and leaves PageBeginItem unchanged.
                        Rs1.MovePrevious()
                        If Rs1.BOF = True Then
                            Rs1.MoveNext()
                            Rs1.Delete(ADODB.AffectEnum.adAffectCurrent)
                            PageBeginItem = PageBeginItem
                        Else
                            PageBeginItem = Rs1.Fields("ITMREC").Value
                            Rs1.MoveNext()
                            Rs1.Delete(ADODB.AffectEnum.adAffectCurrent)
                        End If

                        ' Renumbers in index order so ITMREC stays contiguous; deleting item 3 of
                        ' 5 leaves 1..4. Each MoveNext commits the pending field edit.
                        Lti = 1
                        Rs1.MoveFirst()
                        While Rs1.EOF <> True
                            Rs1.Fields("ITMREC").Value = Lti
                            Lti = Lti + 1
                            Rs1.MoveNext()
                        End While
                        MAMT = MAMT - PLUSAMT
                        MMM = MMM - PLUSMEA
                        MMTGW = MMTGW - PLUSGW

                    End If

                    LodrQtItemShow()
                End If

                If Para2 = "IN" Then
                    ' The selected item's number becomes both the page start and the insert
                    ' position used by LOdrQtNbrAdd.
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
