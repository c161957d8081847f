' Opens the ADO table recordsets that a PI or QT editing session works on, picked by
' ProSinMdl01.Para, and keeps each connection and recordset in shared ProSinMdl01 fields with a
' "Y" flag marking it open. CallPiQtFile opens the document's own MDB first. Unless the mode is a
' PRC mode, it then opens the customer and country tables, plus ALLGROUP and both status tables
' when CMD0Trn is "1", and a worksheet table for case type HKS. It then cleans the document table
' from its last record backward and finally sets Para2, or drops from edit mode to add mode when
' the table is empty. CallQtstatuFile and CallOdstatuFile each open one status table, note its
' highest ITMREC, and leave it indexed by NBRCSTM.
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports Microsoft.VisualBasic
Imports Microsoft.VisualBasic.FileIO
Imports System.Windows.Forms
Imports JRO
Imports ADODB
Imports System.Object


Partial Public Class CreateBigDataBase
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set to 8 when an existing document is opened for editing.
    ''' </summary>
    Dim ShowColum As Double
    Dim OperMode As String

    ''' <summary>
    ''' Starts as the document's record count and then counts down while ITMREC values are
    ''' rewritten.
    ''' </summary>
    Dim PIRECNO As Double
    Dim FaNowQty, FaTotal, InsertRec As Double
    Dim OPIC, OPUP As Object
    Dim CSDO, ALLDO, AMDKIND As String
    Public Sub CallPiQtFile() '進入 PI報價單檔案 
        If ProSinMdl01.Para = "ODAD" Or ProSinMdl01.Para = "ODAM" Or ProSinMdl01.Para = "PIPRC" Then
            CALL AdoPiFile()
            ProSinMdl01.Mdb1 = ProSinMdl01.OPIDIR & PINO & ".MDB;" : ProSinMdl01.SqlString1 = "TABLE1"
        End If

        If ProSinMdl01.Para = "QTAD" Or ProSinMdl01.Para = "QTAM" Or ProSinMdl01.Para = "QTPRC" Then
            CALL AdoQtFile()
            ProSinMdl01.Mdb1 = ProSinMdl01.OQtDir & PINO & ".MDB;" : ProSinMdl01.SqlString1 = "TABLE1"
        End If
        ProSinMdl01.Conn1 = New ADODB.Connection
        ProSinMdl01.Rs1 = New ADODB.Recordset
        ' Mdb1 already ends in ";", so this concatenation yields "...MDB;Jet OLEDB:Database
        ' Password=...".
        ProSinMdl01.Conn1.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & ProSinMdl01.Mdb1 & "Jet OLEDB:Database Password=" & ProSinMdl01.PSWD & ";")
        ProSinMdl01.Rs1.CursorLocation = CursorLocationEnum.adUseServer
        ' Option 512 is adCmdTableDirect, which opens the whole table and lets the Index property
        ' be set for indexed access.
        ProSinMdl01.Rs1.Open(ProSinMdl01.SqlString1, ProSinMdl01.Conn1, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, 512)
        ProSinMdl01.RsOp1 = "Y"
        ' GG keeps the original count because PIRECNO is decremented by the renumbering loop
        ' below.
        PIRECNO = ProSinMdl01.Rs1.RecordCount : ProSinMdl01.GG = PIRECNO
        ' PRC modes need only the document table, so they skip every other file and all the
        ' cleanup below.
        If ProSinMdl01.Para = "QTPRC" Or ProSinMdl01.Para = "PIPRC" Then
        Else
            If CMD0Trn = "1" Then
                CALL AdoAllFile() '進入已開發的全產品檔案 
                ProSinMdl01.MdbAuto = ProSinMdl01.OperDir & "ALLGROUP.MDB;"
                ProSinMdl01.ConnAuto = New ADODB.Connection
                ProSinMdl01.RsAuto = New ADODB.Recordset
                ProSinMdl01.ConnAuto.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & ProSinMdl01.MdbAuto & "Jet OLEDB:Database Password=" & ProSinMdl01.PSWD & ";")
                ProSinMdl01.RsAuto.CursorLocation = CursorLocationEnum.adUseServer
                ProSinMdl01.SqlAuto = "AUTODATA"
                ProSinMdl01.RsAuto.Open(ProSinMdl01.SqlAuto, ProSinMdl01.ConnAuto, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, 512)
                ProSinMdl01.RsOpAuto = "Y"
            End If
            CALL AdoCstmFile() '進入客戶檔案 
            ProSinMdl01.Mdb3 = ProSinMdl01.OCstmDir & MCSTM & ".MDB;"
            ProSinMdl01.Conn3 = New ADODB.Connection
            ProSinMdl01.Rs3 = New ADODB.Recordset
            ProSinMdl01.Conn3.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & ProSinMdl01.Mdb3 & "Jet OLEDB:Database Password=" & ProSinMdl01.PSWD & ";")
            ProSinMdl01.Rs3.CursorLocation = CursorLocationEnum.adUseServer
            ProSinMdl01.SqlString3 = "TABLE1"
            ProSinMdl01.Rs3.Open(ProSinMdl01.SqlString3, ProSinMdl01.Conn3, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, 512)
            ProSinMdl01.RsOp3 = "Y"
            CALL AdoCntyFile() '進入國別檔案 
            ProSinMdl01.Mdb4 = ProSinMdl01.OCntyDir & MCNTY & ".MDB;"
            ProSinMdl01.Conn4 = New ADODB.Connection
            ProSinMdl01.Rs4 = New ADODB.Recordset
            ProSinMdl01.Conn4.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & ProSinMdl01.Mdb4 & "Jet OLEDB:Database Password=" & ProSinMdl01.PSWD & ";")
            ProSinMdl01.Rs4.CursorLocation = CursorLocationEnum.adUseServer
            ProSinMdl01.SqlString4 = "TABLE1"
            ProSinMdl01.Rs4.Open(ProSinMdl01.SqlString4, ProSinMdl01.Conn4, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, 512)
            ProSinMdl01.RsOp4 = "Y"
            If CMD0Trn = "1" Then
                CALL CallQtstatuFile() : CALL CallOdstatuFile()
            End If
            If ProSinMdl01.CaseType = "HKS" Then
                ProSinMdl01.Mdb9 = ProSinMdl01.OperDir & "WORKSHEET.MDB;" : ProSinMdl01.SqlString9 = "TABLE1"
                ProSinMdl01.Conn9 = CreateObject("ADODB.Connection")
                ProSinMdl01.Rs9 = CreateObject("ADODB.Recordset")
                ProSinMdl01.Conn9.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & ProSinMdl01.Mdb9 & "Jet OLEDB:Database Password=" & ProSinMdl01.PSWD & ";")
                ProSinMdl01.Rs9.CursorLocation = CursorLocationEnum.adUseServer
                ' The index is set before Open; after MoveLast and Requery the recordset is
                ' switched to the NBRFCTY order for later lookups.
                ProSinMdl01.Rs9.Index = "ITMREC"
                ProSinMdl01.Rs9.Open(ProSinMdl01.SqlString9, ProSinMdl01.Conn9, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, 512)
                ProSinMdl01.RsOp9 = "Y"
                ProSinMdl01.Rs9.MoveLast()
                ProSinMdl01.Rs9.Requery()
                ProSinMdl01.Rs9.Index = "NBRFCTY"
            End If
            If PIRECNO > 0 Then
                ' Walking backward under the ITMREC index lets each record receive the current
                ' count as it goes. With 3 records and MPUMK blank, the last gets ITMREC 3, the
                ' next 2, the first 1.
                ProSinMdl01.Rs1.Requery() : ProSinMdl01.Rs1.Index = "ITMREC"
                ProSinMdl01.Rs1.MoveLast()
                DO Until ProSinMdl01.Rs1.BOF = True
                    Me.Text = "計算金額材積重量中, 請稍待 !!!!!!!!"
                    Dim I As Double
                    ' Visits every column of the current record, not only known ones.
                    FOR I = 0 TO ProSinMdl01.Rs1.Fields.Count - 1
                        ' Type 200 is adVarChar and 202 is adVarWChar, so null text fields become "" and null fields of
                        ' every other type become 0; each change is saved at once.
                        If IsDBNull(ProSinMdl01.Rs1.Fields(I).Value) = True Then
                            If ProSinMdl01.Rs1.Fields(I).Type = 200 Or ProSinMdl01.Rs1.Fields(I).Type = 202 Then
                                ProSinMdl01.Rs1.Fields(I).Value = ""
                            Else
                                ProSinMdl01.Rs1.Fields(I).Value = 0
                            End If
                            ProSinMdl01.Rs1.Update()
                        End If
                    NEXT I
                    ' MPUMK is not changed inside the loop, so either every record is renumbered
                    ' or none is.
                    If IsDBNull(MPUMK) = True Or Trim(MPUMK) = "" Then
                        ProSinMdl01.Rs1.Fields("ITMREC").Value = PIRECNO : ProSinMdl01.Rs1.Update()
                        PIRECNO = PIRECNO - 1
                    End If
                    ProSinMdl01.Rs1.MovePrevious()
                Loop
                ' Leaves the cursor on the last record for the caller.
                ProSinMdl01.Rs1.MoveLast()
            End If
            If ProSinMdl01.Para = "ODAD" Or ProSinMdl01.Para = "QTAD" Then
                ProSinMdl01.Para2 = "AD"
            End If
            If ProSinMdl01.Para = "ODAM" Or ProSinMdl01.Para = "QTAM" Then
                ' An edit request on an existing document enters AM mode and shows column 8.
                If ProSinMdl01.GG > 0 Then
                    If ProSinMdl01.Para = "ODAM" Then TxtR1Show = "ODAM" : ShowColum = 8
                    If ProSinMdl01.Para = "QTAM" Then TxtR1Show = "QTAM" : ShowColum = 8
                    OperMode = "AM" : ProSinMdl01.Para2 = "AM"
                Else
                    ' With no records there is nothing to amend, so the request is turned into the
                    ' matching add mode; Para2 is not set on this path.
                    If ProSinMdl01.Para = "QTAM" Then
                        ProSinMdl01.Para = "QTAD"
                    End If
                    If ProSinMdl01.Para = "ODAM" Then
                        ProSinMdl01.Para = "ODAD"
                    End If
                End If
            End If
        End If
    End Sub

    Public Sub CallOdstatuFile() '進入用後存入的資料庫 
        AdoOdstatu()
        ProSinMdl01.ConnOdst = New ADODB.Connection
        ProSinMdl01.RsOdst = New ADODB.Recordset
        ProSinMdl01.MdbOdst = ProSinMdl01.LoperDir & "ODSTATU.MDB;"
        ProSinMdl01.ConnOdst.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & ProSinMdl01.MdbOdst & "Jet OLEDB:Database Password=" & ProSinMdl01.PSWD & ";")
        ProSinMdl01.RsOdst.CursorLocation = CursorLocationEnum.adUseServer
        ProSinMdl01.SqlOdst = "ODSTATU"
        ProSinMdl01.RsOdst.Open(ProSinMdl01.SqlOdst, ProSinMdl01.ConnOdst, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, 512)
        ProSinMdl01.RsOpOdst = "Y"
        ProSinMdl01.RsOdst.Requery() : ProSinMdl01.RsOdst.Index = "ITMREC"
        ' On an empty table MoveLast raises ADO error 3021 (BOF or EOF), which jumps to the label;
        ' a normal run falls into the label with Err.Number 0.
        On Error GoTo ErrOdst
        ProSinMdl01.RsOdst.MoveLast()
ErrOdst:
        If Err.Number = 3021 Then
            ProSinMdl01.TRecOdst = 0
        Else
            ' Under the ITMREC index the last record holds the highest ITMREC, stored as TRecOdst.
            ProSinMdl01.TRecOdst = ProSinMdl01.RsOdst.Fields("ITMREC").Value
        End If
        ProSinMdl01.RsOdst.Requery()
        ' These shared index settings tell the rest of the program that lookups now go by the
        ' number-customer-date index.
        ProSinMdl01.RsOdst.Index = "NBRCSTM"
        ProSinMdl01.NowIndex = "編號-客戶-日期"
        ProSinMdl01.IndexField = "NBR"
        ProSinMdl01.IndexName = "NBRCSTM"
    End Sub

    Public Sub CallQtstatuFile() '進入用後存入的資料庫 
        AdoQtstatu()
        ProSinMdl01.ConnQtst = New ADODB.Connection
        ProSinMdl01.RsQtst = New ADODB.Recordset
        ProSinMdl01.MdbQtst = ProSinMdl01.LoperDir & "QTSTATU.MDB;"
        ProSinMdl01.ConnQtst.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & ProSinMdl01.MdbQtst & "Jet OLEDB:Database Password=" & ProSinMdl01.PSWD & ";")
        ProSinMdl01.RsQtst.CursorLocation = CursorLocationEnum.adUseServer
        ProSinMdl01.SqlQtst = "QTSTATU"
        ProSinMdl01.RsQtst.Open(ProSinMdl01.SqlQtst, ProSinMdl01.ConnQtst, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, 512)
        ProSinMdl01.RsOpQtst = "Y"
        ProSinMdl01.RsQtst.Requery() : ProSinMdl01.RsQtst.Index = "ITMREC"
        On Error GoTo ErrQtst
        ' The 3021 handling mirrors CallOdstatuFile: an empty QTSTATU table gives TRecQtst 0.
        ProSinMdl01.RsQtst.MoveLast()
ErrQtst:
        If Err.Number = 3021 Then
            ProSinMdl01.TRecQtst = 0
        Else
            ProSinMdl01.TRecQtst = ProSinMdl01.RsQtst.Fields("ITMREC").Value
        End If
        ProSinMdl01.RsQtst.Requery() : ProSinMdl01.RsQtst.Index = "NBRCSTM"
        ' Both status openers write the same shared index fields, so whichever runs last sets
        ' them; CallPiQtFile calls this one first.
        ProSinMdl01.NowIndex = "編號-客戶-日期"
        ProSinMdl01.IndexField = "NBR"
        ProSinMdl01.IndexName = "NBRCSTM"
    End Sub
End Class
