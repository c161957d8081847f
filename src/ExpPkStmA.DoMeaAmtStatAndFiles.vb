' Builds outstanding and shipped amount and measurement totals for each factory on each P/I of the
' current record, and opens the Jet database files those totals are read from and written to.
' DoMeaAmtStat first calls CallPiPkBthMeaFile, which picks files by Para and opens Rs15 as the
' target table. It then walks up to thirty P/I slots of Rs12, opening each P/I's file with
' OpenCmpiFile and adding a Rs15 row for every factory found in it. A second pass over Rs15, in
' P/I then factory order, reopens each P/I file as Rs17 and sums its rows into the matching Rs15
' row. Each recordset opened here sets its RsOp flag to "Y" so CloseRsConn can close it later,
' while DelAdvisePiInput and the click handlers lay out and track the P/I and delivery place
' inputs.
Imports ADODB
Imports System.IO
Imports Microsoft.VisualBasic.PowerPacks
Imports System.Data.OleDb

Partial Public Class ExpPkStmA
    Inherits System.Windows.Forms.Form

    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label

    ''' <summary>
    ''' Set to 0 when Text20 is clicked and to 1 when Text21 is clicked, so it records which input
    ''' box was chosen last.
    ''' </summary>
    Dim T1 As Integer

    Dim DEPTCODE As String
    Dim DEPTDIR As String
    ''' <summary>
    ''' CMPI is the P/I being worked on and OCMPI the one whose file the second pass of DoMeaAmtStat
    ''' last opened; CMFA and OCMFA do the same for the factory code, and MODR and CMDTE hold the
    ''' Rs12 field names built for each slot.
    ''' </summary>
    Dim CMDTE, CMPI, OCMPI, CMFA, OCMFA, MODR As String
    ''' <summary>
    ''' Running totals for one factory on one P/I: amount and measurement of quantity not yet
    ''' shipped, then amount and measurement of quantity shipped.
    ''' </summary>
    Dim CMPIAMT, CMPIMEA, CMPISHPAMT, CMPISHPMEA As Double
    ''' <summary>
    ''' "Y" tells the Rs15 loop in DoMeaAmtStat to open the file for CMPI before summing; it goes
    ''' back to "N" once that file is open.
    ''' </summary>
    Dim BGN As String
    Dim DLDTE As Date
    Dim CMBTH, CMDEPT, CMPIDEPT, PKNO1ST, PKBTH1ST, PINO1ST, MPKTL, OMFA, OMK2, MfaBgn, Pi1stItem As String
    Dim BGNPKG, ENDPKG, CMPISUBPKG As Double
    Dim ODBGN, OTEXPN As String
    Dim PiRec As Object
    Dim TEMPQ, SHPBTH, MPIN As Double
    Dim TTNW, TTGW, TTMEA, TTPKG As Double

    ''' <summary>
    ''' Closes each recordset this form opens, with its connection, when its RsOp flag is Y,
    ''' and clears the flag, as the sibling forms' CloseRsConn do.
    ''' </summary>
    Public Sub CloseRsConn()
        If RsOp1 = "Y" Then
            Rs1.Close()
            Conn1.Close()
            RsOp1 = "N"
        End If
        If RsOp2 = "Y" Then
            Rs2.Close()
            Conn2.Close()
            RsOp2 = "N"
        End If
        If RsOp3 = "Y" Then
            Rs3.Close()
            Conn3.Close()
            RsOp3 = "N"
        End If
        If RsOp4 = "Y" Then
            Rs4.Close()
            Conn4.Close()
            RsOp4 = "N"
        End If
        If RsOp6 = "Y" Then
            Rs6.Close()
            Conn6.Close()
            RsOp6 = "N"
        End If
        If RsOp7 = "Y" Then
            Rs7.Close()
            Conn7.Close()
            RsOp7 = "N"
        End If
        If RsOp8 = "Y" Then
            Rs8.Close()
            Conn8.Close()
            RsOp8 = "N"
        End If
        If RsOp11 = "Y" Then
            Rs11.Close()
            Conn11.Close()
            RsOp11 = "N"
        End If
        If RsOp12 = "Y" Then
            Rs12.Close()
            Conn12.Close()
            RsOp12 = "N"
        End If
        If RsOp13 = "Y" Then
            Rs13.Close()
            Conn13.Close()
            RsOp13 = "N"
        End If
        If RsOp15 = "Y" Then
            Rs15.Close()
            Conn15.Close()
            RsOp15 = "N"
        End If
        If RsOp16 = "Y" Then
            Rs16.Close()
            Conn16.Close()
            RsOp16 = "N"
        End If
        ' Rs17 is also closed directly in DoMeaAmtStat with its flag reset to "N", so this check
        ' keeps it from being closed a second time.
        If RsOp17 = "Y" Then
            Rs17.Close()
            Conn17.Close()
            RsOp17 = "N"
        End If
        If RsOp18 = "Y" Then
            Rs18.Close()
            Conn18.Close()
            RsOp18 = "N"
        End If
        If RsOp19 = "Y" Then
            Rs19.Close()
            Conn19.Close()
            RsOp19 = "N"
        End If
    End Sub

    ''' <summary>
    ''' Runs two passes over Rs15, which must already be opened by CallPiPkBthMeaFile: the first
    ''' makes sure a row exists for each factory and P/I pair, the second fills each row's totals.
    ''' It ends by showing the MEAAMT view through PkMeaItemChoose.
    ''' </summary>
    Public Sub DoMeaAmtStat()
        OLDNEW = "BGN"
        CallPiPkBthMeaFile()
        OLDNEW = ""
        ' Slots 1 to 30 map to field pairs PI01/DT01 through PI30/DT30; for example j = 3 gives
        ' "PI03" and "DT03", and j = 12 gives "PI12" and "DT12".
        For j As Int32 = 1 To 30 Step 1
            If j < 10 Then
                MODR = "PI0" & Format(j, "#")
                CMDTE = "DT0" & Format(j, "#")
            Else
                MODR = "PI" & Format(j, "##")
                CMDTE = "DT" & Format(j, "##")
            End If
            ' Empty slots are skipped, so filled slots need not be consecutive.
            If Trim((Rs12.Fields(MODR).Value)) <> "" Then
                CMPI = Rs12.Fields(MODR).Value
                DLDTE = Rs12.Fields(CMDTE).Value
                ' OpenCmpiFile picks the folder from whatever DEPTCODE holds at this moment and
                ' opens this P/I's own file as Rs17.
                OpenCmpiFile()
                Rs17.Requery()
                Rs17.Index = "FCTY"
                If Rs17.EOF = False Then
                    Rs17.MoveFirst()
                End If
                ' Every row of the P/I file is checked; a factory that appears on several rows
                ' finds its Rs15 row on later visits and adds nothing, so one row is kept per
                ' factory and P/I.
                Do Until Rs17.EOF = True
                    CMFA = Rs17.Fields("FCTY").Value
                    If Trim(CMFA) <> "" Then
                        Rs15.Requery()
                        Rs15.Index = "FCTYPINO"
                        ' The FCTYPINO index has two key columns, so the key is passed as an array
                        ' in factory then P/I order.
                        Rs15.Seek(New Object() {CMFA, CMPI}, SeekEnum.adSeekFirstEQ)
                        If Rs15.EOF Then
                            Rs15.AddNew()
                            ' Fills the new row with defaults: type 202 (ADO adVarWChar, a text
                            ' column) gets an empty string and every other type gets 0, so no
                            ' column is left Null by the first Update.
                            For i = 0 To Rs15.Fields.Count - 1
                                If Rs15.Fields(i).Type = 202 Then
                                    Rs15.Fields(i).Value = ""
                                Else
                                    Rs15.Fields(i).Value = 0
                                End If
                            Next i
                            Rs15.Update()
                            ' Key fields are written after the defaults are saved; the department
                            ' is fixed to "1", so the second pass opens these P/I files from
                            ' DistDir1.
                            Rs15.Fields("FCTY").Value = Rs17.Fields("FCTY").Value
                            Rs15.Fields("PIODNB").Value = CMPI
                            Rs15.Fields("DEPT").Value = "1"
                            Rs15.Fields("DELDTE").Value = DLDTE
                            Rs15.Update()
                            ' Copies the short name from the factory list when the code is found
                            ' in Rs16; otherwise SNME keeps its empty default.
                            If Trim(Rs15.Fields("FCTY").Value) <> "" Then
                                Rs16.Requery()
                                Rs16.Index = "CODE"
                                Rs16.Seek(Rs15.Fields("FCTY").Value, SeekEnum.adSeekFirstEQ)
                                If Rs16.EOF = False Then
                                    Rs15.Fields("SNME").Value = Rs16.Fields("SNME").Value
                                    Rs15.Update()
                                End If
                            End If
                        End If
                    End If
                    Rs17.MoveNext()
                Loop
                ' Closes this P/I's file before the next slot reopens Rs17 for a different P/I.
                Rs17.Close()
                Conn17.Close()
                RsOp17 = "N"
            End If
        Next j
        ' Second pass: BGN = "Y" makes the first Rs15 row open its P/I file before any summing.
        BGN = "Y"
        Rs15.Requery()
        ' PINOFCTY orders rows by P/I then factory, so all factories of one P/I are handled while
        ' that P/I's file stays open.
        Rs15.Index = "PINOFCTY"
        If Rs15.EOF = False Then
            Rs15.MoveFirst()
            OCMPI = Rs15.Fields("PIODNB").Value
            OCMFA = Rs15.Fields("FCTY").Value
            DEPTCODE = Rs15.Fields("DEPT").Value
        End If
        Do Until Rs15.EOF = True
            CMPI = Rs15.Fields("PIODNB").Value
            CMFA = Rs15.Fields("FCTY").Value
            DEPTCODE = Rs15.Fields("DEPT").Value
            If BGN = "Y" Then
                OpenCmpiFile()
                BGN = "N"
            End If
            ' When the P/I changes, the Else branch closes Rs17, sets BGN and remembers the new
            ' P/I without moving Rs15, so the same row is read again on the next turn and summed
            ' against the newly opened file.
            If Trim(OCMPI) = Trim(CMPI) Then
                CMPIAMT = 0
                CMPIMEA = 0
                CMPISHPAMT = 0
                CMPISHPMEA = 0
                Rs17.Requery()
                Rs17.Index = "FCTY"
                ' Seeks the first row of this factory; if there is none Rs17 is at EOF, the inner
                ' loop is skipped and the Rs15 row keeps the totals it already had.
                Rs17.Seek(CMFA, SeekEnum.adSeekFirstEQ)
                Do Until Rs17.EOF = True
                    If Rs17.Fields("FCTY").Value = CMFA Then
                        ' Each row adds (QTY - TSHQTY) times QUP to the outstanding amount and
                        ' times MEA to the outstanding measurement, and TSHQTY times QUP and MEA
                        ' to the shipped totals; for example QTY 100, TSHQTY 40, QUP 2 and MEA 0.5
                        ' add 120, 30, 80 and 20.
                        CMPIAMT = CMPIAMT + (Rs17.Fields("QTY").Value - Rs17.Fields("TSHQTY").Value) * Rs17.Fields("QUP").Value
                        CMPIMEA = CMPIMEA + (Rs17.Fields("QTY").Value - Rs17.Fields("TSHQTY").Value) * Rs17.Fields("MEA").Value
                        CMPISHPAMT = CMPISHPAMT + (Rs17.Fields("TSHQTY").Value * Rs17.Fields("QUP").Value)
                        CMPISHPMEA = CMPISHPMEA + (Rs17.Fields("TSHQTY").Value * Rs17.Fields("MEA").Value)
                        Rs17.MoveNext()
                        ' When this factory's rows run to the end of the file, the totals go
                        ' straight onto the current Rs15 row.
                        If Rs17.EOF = True Then
                            Rs15.Fields("RESAMT").Value = CMPIAMT
                            Rs15.Fields("RESMEA").Value = CMPIMEA
                            Rs15.Fields("SUBAMT").Value = CMPISHPAMT
                            Rs15.Fields("SUBMEA").Value = CMPISHPMEA
                            Rs15.Update()
                        End If
                    Else
                        ' Reaching a row of another factory ends this factory's rows; Rs15 is
                        ' requeried and sought back to the P/I and factory key before the totals
                        ' are stored, which also leaves it on that row for the MoveNext below.
                        Rs15.Requery()
                        Rs15.Index = "PINOFCTY"
                        Rs15.Seek(New Object() {CMPI, CMFA}, SeekEnum.adSeekFirstEQ)
                        If Rs15.EOF = False Then
                            Rs15.Fields("RESAMT").Value = CMPIAMT
                            Rs15.Fields("RESMEA").Value = CMPIMEA
                            Rs15.Fields("SUBAMT").Value = CMPISHPAMT
                            Rs15.Fields("SUBMEA").Value = CMPISHPMEA
                            Rs15.Update()
                        End If
                        ' MoveLast then MoveNext puts Rs17 at EOF, which ends the inner loop.
                        Rs17.MoveLast()
                        Rs17.MoveNext()
                    End If
                Loop
                Rs15.MoveNext()
            Else
                Rs17.Close()
                Conn17.Close()
                RsOp17 = "N"
                BGN = "Y"
                OCMPI = CMPI
            End If
        Loop

        MsgBox("統計好了 !!")
        TxtR1Show = "MEAAMT"
        BeginShow = "Y"
        PkMeaItemChoose()
    End Sub

    ''' <summary>
    ''' Opens the files DoMeaAmtStat works on, chosen by Para: "PIMEA" opens the per-P/I MEA file as
    ''' Rs15, the factory list as Rs16 and the QTY file as Rs18, while "PKBTHMEA" opens the batch
    ''' factory file as Rs15, the batch order file as Rs18 and the factory list as Rs8. Any other
    ''' Para value opens nothing.
    ''' </summary>
    Public Sub CallPiPkBthMeaFile()
        If Para = "PIMEA" Then
            AdoPiMea()
            ' The trailing semicolon ends the Data Source part of the connection string, so the
            ' Jet password attribute can be appended directly after it.
            Mdb15 = PiMeaDir & "MEA" & PINO & ".MDB;"
            SqlString15 = "TABLE1"
            '--------------------------------------------------------------------
            Conn15 = New ADODB.Connection
            Rs15 = New ADODB.Recordset
            Conn15.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb15 _
            & "Jet OLEDB:Database Password=" & PSWD & ";")
            Rs15.CursorLocation = CursorLocationEnum.adUseServer
            Rs15.Index = "FCTYPINO"
            ' A server-side keyset cursor opened with adCmdTableDirect gives direct access to the
            ' table, which is what lets the Index and Seek calls elsewhere work on it.
            Rs15.Open(SqlString15, Conn15, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
            RsOp15 = "Y"
            '--------------------------------------------------------------------
            AdoFaList()
            Mdb16 = OFctyDir & "FCTYLIST.MDB;"
            SqlString16 = "FCTYLIST"
            '--------------------------------------------------------------------
            Conn16 = New ADODB.Connection
            Rs16 = New ADODB.Recordset
            Conn16.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb16 _
            & "Jet OLEDB:Database Password=" & PSWD & ";")
            Rs16.CursorLocation = CursorLocationEnum.adUseServer
            Rs16.Index = "CODE"
            Rs16.Open(SqlString16, Conn16, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
            RsOp16 = "Y"
            '--------------------------------------------------------------------
            AdoPiInPiMea()
            Mdb18 = PiMeaDir & "QTY" & PINO & ".MDB;"
            SqlString18 = "TABLE1"
            '--------------------------------------------------------------------
            Conn18 = New ADODB.Connection
            Rs18 = New ADODB.Recordset
            Conn18.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb18 _
            & "Jet OLEDB:Database Password=" & PSWD & ";")
            Rs18.CursorLocation = CursorLocationEnum.adUseServer
            Rs18.Index = "PINO"
            Rs18.Open(SqlString18, Conn18, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
            RsOp18 = "Y"
            '--------------------------------------------------------------------
        End If
        ' Both checks run, but Para can match only one of them, so at most one set of files is
        ' opened.
        If Para = "PKBTHMEA" Then
            AdoPkBthFctyMea()
            Mdb15 = PkMeaDir & "BTHFAMEA\" & PKNO & ".MDB;"
            SqlString15 = "TABLE1"
            '--------------------------------------------------------------------
            Conn15 = New ADODB.Connection
            Rs15 = New ADODB.Recordset
            Conn15.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb15 _
            & "Jet OLEDB:Database Password=" & PSWD & ";")
            Rs15.CursorLocation = CursorLocationEnum.adUseServer
            Rs15.Index = "FCTYPINO"
            Rs15.Open(SqlString15, Conn15, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
            RsOp15 = "Y"
            '--------------------------------------------------------------------
            AdoBthOdrStat()
            Mdb18 = PkMeaDir & "BTHODR\" & PKNO & ".MDB;"
            SqlString18 = "TABLE1"
            '--------------------------------------------------------------------
            Conn18 = New ADODB.Connection
            Rs18 = New ADODB.Recordset
            Conn18.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb18 _
            & "Jet OLEDB:Database Password=" & PSWD & ";")
            Rs18.CursorLocation = CursorLocationEnum.adUseServer
            Rs18.Index = "PINO"
            Rs18.Open(SqlString18, Conn18, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
            RsOp18 = "Y"
            '--------------------------------------------------------------------
            AdoFaList()
            Mdb8 = OFctyDir & "FCTYLIST.MDB;"
            SqlString8 = "FCTYLIST"
            '--------------------------------------------------------------------
            Conn8 = New ADODB.Connection
            Rs8 = New ADODB.Recordset
            Conn8.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb8 _
            & "Jet OLEDB:Database Password=" & PSWD & ";")
            Rs8.CursorLocation = CursorLocationEnum.adUseServer
            Rs8.Index = "CODE"
            Rs8.Open(SqlString8, Conn8, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
            RsOp8 = "Y"
            '--------------------------------------------------------------------
        End If
    End Sub

    ''' <summary>
    ''' Maps DEPTCODE "1" to "10" onto DistDir1 to DistDir10 and anything else, blank included, onto
    ''' DistDir; for example "3" gives DistDir3 and "11" gives DistDir. The P/I file under that
    ''' folder is then opened as Rs17 on the FCTY index.
    ''' </summary>
    Public Sub OpenCmpiFile()
        If Trim(DEPTCODE) = "2" Then
            DEPTDIR = DistDir2
        Else
            If Trim(DEPTCODE) = "3" Then
                DEPTDIR = DistDir3
            Else
                If Trim(DEPTCODE) = "4" Then
                    DEPTDIR = DistDir4
                Else
                    If Trim(DEPTCODE) = "5" Then
                        DEPTDIR = DistDir5
                    Else
                        If Trim(DEPTCODE) = "6" Then
                            DEPTDIR = DistDir6
                        Else
                            If Trim(DEPTCODE) = "7" Then
                                DEPTDIR = DistDir7
                            Else
                                If Trim(DEPTCODE) = "8" Then
                                    DEPTDIR = DistDir8
                                Else
                                    If Trim(DEPTCODE) = "9" Then
                                        DEPTDIR = DistDir9
                                    Else
                                        If Trim(DEPTCODE) = "10" Then
                                            DEPTDIR = DistDir10
                                        Else
                                            If Trim(DEPTCODE) = "1" Then
                                                DEPTDIR = DistDir1
                                            Else
                                                DEPTDIR = DistDir
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        End If
        '--------------------------------------------------------------------
        Mdb17 = DEPTDIR & "OPERATE\PI-FILE\" & CMPI & ".MDB;"
        SqlString17 = "TABLE1"
        '--------------------------------------------------------------------
        Conn17 = New ADODB.Connection
        Rs17 = New ADODB.Recordset
        Conn17.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb17 _
        & "Jet OLEDB:Database Password=" & PSWD & ";")
        Rs17.CursorLocation = CursorLocationEnum.adUseServer
        Rs17.Index = "FCTY"
        Rs17.Open(SqlString17, Conn17, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
        RsOp17 = "Y"
    End Sub

    ''' <summary>
    ''' Opens the PKNO packing file under the DEPTDIR that OpenCmpiFile set last, so that must have
    ''' run first for the right department folder to be used.
    ''' </summary>
    Public Sub OpenCmPkFile()
        Mdb1 = DEPTDIR & "SHIPPING\PKG-FILE\" & PKNO & ".MDB;"
        SqlString1 = "TABLE1"
        '--------------------------------------------------------------------
        Conn1 = New ADODB.Connection
        Rs1 = New ADODB.Recordset
        Conn1.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb1 _
        & "Jet OLEDB:Database Password=" & PSWD & ";")
        Rs1.CursorLocation = CursorLocationEnum.adUseServer
        Rs1.Index = "ITMREC"
        Rs1.Open(SqlString1, Conn1, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
        RsOp1 = "Y"
    End Sub

    ''' <summary>
    ''' Shows prompts and boxes for a P/I number of up to 14 characters and a delivery place code of
    ''' up to 8 characters that defaults to HOUSE, plus five explanation lines, then puts focus on
    ''' the P/I box.
    ''' </summary>
    Public Sub DelAdvisePiInput()
        Label20.Visible = True
        Label20.AutoSize = True
        Label20.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        ' Vertical values are scaled by ScrRate and horizontal ones by ScrRate2, so one fixed
        ' layout adapts to the screen.
        Label20.Top = ScrRate * 800
        Label20.Left = ScrRate2 * 0
        Label20.Height = ScrRate * 300
        Label20.Width = ScrRate2 * 6500
        Label20.Text = "請先輸入一個P/I號碼, 以便灌進出貨通知檔 !"

        Label21.Visible = True
        Label21.AutoSize = True
        Label21.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Label21.Top = ScrRate * 1100
        Label21.Left = ScrRate2 * 0
        Label21.Height = ScrRate * 300
        Label21.Width = ScrRate2 * 6500
        Label21.Text = "交貨地點代碼內定如右, 可於此自行修改 !"

        Text20.Visible = True
        Text20.Top = ScrRate * 800
        Text20.Left = ScrRate2 * 6500
        Text20.Height = ScrRate * 300
        Text20.Width = ScrRate2 * 2000
        Text20.Text = ""
        Text20.MaxLength = 14

        Text21.Visible = True
        Text21.Top = ScrRate * 1100
        Text21.Left = ScrRate2 * 6500
        Text21.Height = ScrRate * 300
        Text21.Width = ScrRate2 * 1500
        Text21.Text = "HOUSE"
        Text21.MaxLength = 8

        ' Controls are looked up by name, so LblExp0 to LblExp4 must exist; each line sits 300
        ' scaled units below the previous one, starting at 1800.
        For i = 0 To 4 Step 1
            Me.Controls("LblExp" & i).Visible = True
            Me.Controls("LblExp" & i).Top = ScrRate * 1800 + (i * ScrRate * 300)
            Me.Controls("LblExp" & i).Left = ScrRate2 * 0
            Me.Controls("LblExp" & i).Height = ScrRate * 300
            Me.Controls("LblExp" & i).Width = ScrRate2 * 9600
        Next i
        LblExp0.Text = "交貨地點請先在工廠名錄中設 HOUSE 工廠代碼 !! 依照下列規定輸入 !"
        LblExp1.Text = "    1.   地點名稱: 輸在公司全名那個欄位  "
        LblExp2.Text = "    2.   收 貨 人: 輸在業物經辦那個欄位  "
        LblExp3.Text = "    3.   地點簡名: 輸在簡名那個欄位  "
        LblExp4.Text = "    4.   其    它: 代碼, 地址, 電話, 傳真, EMAIL 輸在對應的欄位 !"

        Text20.Focus()
    End Sub

    Private Sub Text20_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Text20.Click
        T1 = 0
    End Sub

    Private Sub Text21_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Text21.Click
        T1 = 1
    End Sub
End Class
