' Sets up a screen for calculating or posting factory shipment payments and opens the database
' recordsets it works on. On load, the form resets its controls and window, clears the module's
' RsOp1 to RsOp10 flags and picks CAC or PAY mode from ExpTableStru.PRTFORM; either mode opens
' PIRECORD on Rs2 through CallPiQtRcdFile. Recordsets live in QuareTecMdl01 as Rs1 to Rs10, and a
' flag set to "Y" marks each open one, so CloseRsConn closes only those. When GoVer is neither
' LOCAL nor AZURE, each recordset gets its own Jet connection; otherwise it opens on the shared
' TempConn prepared by CheckDbConnecting. Pressing Enter in TxtNbr4 seeks a PI number in Rs2 and
' redraws the list through PiQtRcdShow.
Imports System.IO
Imports System.Data.OleDb
Imports Microsoft.VisualBasic.DateAndTime
Imports ADODB
Imports System.Drawing.Printing

Partial Public Class ExpAcnt1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Created from Pic1 when the form loads, so it is Nothing before the Load event has run.
    ''' </summary>
    Dim g As Drawing.Graphics
    ''' <summary>
    ''' PINUMBER key the record display starts from; the TxtNbr4 search sets it and leaves it
    ''' unchanged when no key is found.
    ''' </summary>
    Dim PageBeginItem As String
    Dim BeginShow As String
    ''' <summary>
    ''' OldPiDir and NewPiDir are both set to DistDir on load; NewPiDir is the base that OpenRs3
    ''' builds its OPERATE paths on.
    ''' </summary>
    Dim OldPiDir As String
    Dim NewPiDir As String
    Dim MORE As String
    ''' <summary>
    ''' CallPiQtRcdFile sets this to "ODQTRCD", together with Para2, ShowColum 6 and BeginShow "Y",
    ''' before the first PiQtRcdShow.
    ''' </summary>
    Dim TxtR1Show As String
    Dim ShowColum As Double
    Public Sub TEXTX()
    End Sub
    Public Sub ControlHide2()
    End Sub
    Private Sub ExpAcnt1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        g = Pic1.CreateGraphics
        ' FormBgn is "Y" only while ControlHide and CHANGETEXTBOXSTYLE run, and goes back to "N"
        ' right after them.
        QuareTecMdl01.FormBgn = "Y"
        ControlHide()
        CHANGETEXTBOXSTYLE()
        QuareTecMdl01.FormBgn = "N"
        Me.ImeMode = Windows.Forms.ImeMode.Alpha
        ' Clearing every open flag here means CloseRsConn will not close recordsets left open
        ' before this form loaded; it closes only those this form marks "Y" later.
        QuareTecMdl01.RsOp1 = ""
        QuareTecMdl01.RsOp2 = ""
        QuareTecMdl01.RsOp3 = ""
        QuareTecMdl01.RsOp4 = ""
        QuareTecMdl01.RsOp5 = ""
        QuareTecMdl01.RsOp6 = ""
        QuareTecMdl01.RsOp7 = ""
        QuareTecMdl01.RsOp8 = ""
        QuareTecMdl01.RsOp9 = ""
        QuareTecMdl01.RsOp10 = ""
        Me.Visible = True
        Me.AutoSize = False
        Me.AutoScroll = False
        EXPALL.Visible = False
        ' Position and size are scaled by ScrRate vertically and ScrRate2 horizontally; with
        ' ScrRate 0.1 the height comes out as 720.
        Me.Top = QuareTecMdl01.ScrRate * 0
        Me.Left = QuareTecMdl01.ScrRate2 * 0
        Me.Height = QuareTecMdl01.ScrRate * 7200
        Me.Width = QuareTecMdl01.ScrRate2 * 9600
        ExpTableStru.MTN = "N"
        OldPiDir = QuareTecMdl01.DistDir
        NewPiDir = QuareTecMdl01.DistDir
        ListChg = "1"
        If ExpTableStru.PRTFORM = "NOUSE" Then
        End If
        ' In CAC mode, a Para of "CMB" keeps the combined-packing-list title, and any other value
        ' is rewritten to "NOCMB". PAY sets Para to "PAY". Any other PRTFORM value opens no
        ' recordset at all.
        If ExpTableStru.PRTFORM = "CAC" Then
            If QuareTecMdl01.Para = "CMB" Then
                Me.Text = "工廠出貨貨款計算 [多批裝箱單合併在一起算貨款] "
            Else
                QuareTecMdl01.Para = "NOCMB"
                Me.Text = "工廠出貨貨款計算"
            End If
            CallPiQtRcdFile()
        End If
        If ExpTableStru.PRTFORM = "PAY" Then
            Me.Text = "工廠出貨貨款入帳"
            QuareTecMdl01.Para = "PAY"
            CallPiQtRcdFile()
        End If
    End Sub 'ExpAcnt1_Load

    ''' <summary>
    ''' Recordsets are closed before the form closes, and EXPALL, hidden during load, is shown
    ''' again.
    ''' </summary>
    Private Sub CmdEnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdEnd.Click
        CloseRsConn()
        Me.Close()
        EXPALL.Show()
    End Sub

    ''' <summary>
    ''' For each slot flagged "Y", the recordset is closed, but its connection is closed only
    ''' outside LOCAL and AZURE, where each slot owns its connection; in those modes the recordsets
    ''' share TempConn. Slots 4 and 5 close their connection in every mode because OpenRs4 always
    ''' opens a private Conn4. Each flag is reset to "", so a second call does nothing.
    ''' </summary>
    Public Sub CloseRsConn()
        If QuareTecMdl01.RsOp1 = "Y" Then
            QuareTecMdl01.Rs1.Close()
            If QuareTecMdl01.GoVer <> "LOCAL" And QuareTecMdl01.GoVer <> "AZURE" Then
                QuareTecMdl01.Conn1.Close()
            End If
            QuareTecMdl01.RsOp1 = ""
        End If
        If QuareTecMdl01.RsOp2 = "Y" Then
            QuareTecMdl01.Rs2.Close()
            If QuareTecMdl01.GoVer <> "LOCAL" And QuareTecMdl01.GoVer <> "AZURE" Then
                QuareTecMdl01.Conn2.Close()
            End If
            QuareTecMdl01.RsOp2 = ""
        End If
        If QuareTecMdl01.RsOp3 = "Y" Then
            QuareTecMdl01.Rs3.Close()
            If QuareTecMdl01.GoVer <> "LOCAL" And QuareTecMdl01.GoVer <> "AZURE" Then
                QuareTecMdl01.Conn3.Close()
            End If
            QuareTecMdl01.RsOp3 = ""
        End If
        If QuareTecMdl01.RsOp4 = "Y" Then
            QuareTecMdl01.Rs4.Close()
            QuareTecMdl01.Conn4.Close()
            QuareTecMdl01.RsOp4 = ""
        End If
        If QuareTecMdl01.RsOp5 = "Y" Then
            QuareTecMdl01.Rs5.Close()
            QuareTecMdl01.Conn5.Close()
            QuareTecMdl01.RsOp5 = ""
        End If
        If QuareTecMdl01.RsOp6 = "Y" Then
            QuareTecMdl01.Rs6.Close()
            If QuareTecMdl01.GoVer <> "LOCAL" And QuareTecMdl01.GoVer <> "AZURE" Then
                QuareTecMdl01.Conn6.Close()
            End If
            QuareTecMdl01.RsOp6 = ""
        End If
        If QuareTecMdl01.RsOp7 = "Y" Then
            QuareTecMdl01.Rs7.Close()
            If QuareTecMdl01.GoVer <> "LOCAL" And QuareTecMdl01.GoVer <> "AZURE" Then
                QuareTecMdl01.Conn7.Close()
            End If
            QuareTecMdl01.RsOp7 = ""
        End If
        If QuareTecMdl01.RsOp8 = "Y" Then
            QuareTecMdl01.Rs8.Close()
            If QuareTecMdl01.GoVer <> "LOCAL" And QuareTecMdl01.GoVer <> "AZURE" Then
                QuareTecMdl01.Conn8.Close()
            End If
            QuareTecMdl01.RsOp8 = ""
        End If
        If QuareTecMdl01.RsOp9 = "Y" Then
            QuareTecMdl01.Rs9.Close()
            If QuareTecMdl01.GoVer <> "LOCAL" And QuareTecMdl01.GoVer <> "AZURE" Then
                QuareTecMdl01.Conn9.Close()
            End If
            QuareTecMdl01.RsOp9 = ""
        End If
        If QuareTecMdl01.RsOp10 = "Y" Then
            QuareTecMdl01.Rs10.Close()
            If QuareTecMdl01.GoVer <> "LOCAL" And QuareTecMdl01.GoVer <> "AZURE" Then
                QuareTecMdl01.Conn10.Close()
            End If
            QuareTecMdl01.RsOp10 = ""
        End If
    End Sub

    ''' <summary>
    ''' Opens TABLE1 of the per-PI file OPERATE\PI-FILE\&lt;PINO&gt;.MDB under NewPiDir, with index
    ''' ITMREC set before a server-side, table-direct open so that Seek can be used. With NewPiDir
    ''' "D:\X\" and PINO " A01 ", the file is D:\X\OPERATE\PI-FILE\A01.MDB.
    ''' </summary>
    Public Sub OpenRs3()
        QuareTecMdl01.OPIDIR = NewPiDir + "OPERATE\PI-FILE\"
        QuareTecMdl01.OperDir = NewPiDir + "OPERATE\"
        ExpTableStru.TblName = "TABLE1"
        If QuareTecMdl01.GoVer <> "LOCAL" And QuareTecMdl01.GoVer <> "AZURE" Then
            AdoPiFile()
            ' The trailing semicolon ends the Data Source value so that the password property
            ' appended next forms a separate connection-string entry.
            QuareTecMdl01.Mdb3 = QuareTecMdl01.OPIDIR + Trim(ExpTableStru.PINO) + ".MDB;"
            QuareTecMdl01.Conn3 = New ConnectionClass
            QuareTecMdl01.Rs3 = New RecordsetClass
            QuareTecMdl01.Conn3.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" _
              + QuareTecMdl01.Mdb3 + "Jet OLEDB:Database Password=" + QuareTecMdl01.PSWD + ";")
            QuareTecMdl01.Rs3.CursorLocation = CursorLocationEnum.adUseServer
            QuareTecMdl01.SqlString3 = "TABLE1"
            QuareTecMdl01.Rs3.Index = "ITMREC"
            QuareTecMdl01.Rs3.Open(QuareTecMdl01.SqlString3, QuareTecMdl01.Conn3, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
            QuareTecMdl01.RsOp3 = "Y"
        Else
            TempMdb = QuareTecMdl01.OPIDIR + Trim(ExpTableStru.PINO) + ".MDB"
            TempsqlStr = "TABLE1"
            CheckDbConnecting()
            QuareTecMdl01.Rs3 = New RecordsetClass
            QuareTecMdl01.Rs3.CursorLocation = CursorLocationEnum.adUseServer
            QuareTecMdl01.Rs3.Index = "ITMREC"
            QuareTecMdl01.Rs3.Open(TempsqlStr, TempConn, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
            QuareTecMdl01.RsOp3 = "Y"

            ' If the opened table's column count differs from MPIZ, the recordset is closed,
            ' AdoPiFile and CheckDbConnecting run again and the table is reopened; the count is
            ' not checked a second time.
            If QuareTecMdl01.Rs3.Fields.Count <> QuareTecMdl01.MPIZ Then
                QuareTecMdl01.Rs3.Close()
                AdoPiFile()
                CheckDbConnecting()
                QuareTecMdl01.Rs3 = New RecordsetClass
                QuareTecMdl01.Rs3.CursorLocation = CursorLocationEnum.adUseServer
                QuareTecMdl01.Rs3.Index = "ITMREC"
                QuareTecMdl01.Rs3.Open(TempsqlStr, TempConn, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
                QuareTecMdl01.RsOp3 = "Y"
            End If

        End If 'QuareTecMdl01.GoVer <> "LOCAL"
    End Sub 'OpenRs3

    ''' <summary>
    ''' Opens TABLE1 of an invoice MDB chosen from PIQT, PRTFORM and CaseType on Rs4, indexed by
    ''' PINOSRCN. Unlike slot 3, it always uses its own Conn4, whatever GoVer is.
    ''' </summary>
    Public Sub OpenRs4()
        ExpTableStru.OPINO = ExpTableStru.PINO
        ExpOdrToHistory.KillMdb = "Y"
        ' Path choice: CMB with SASOPK or SASOINV uses MoreInvDir; other CMB forms use
        ' ExpCmbInvDir; non-CMB SASO forms use MoreInvDir; CaseType STA, STB or STM uses
        ' StTemInvDir; RT puts PKTRN before PINO in ExpInvDir; anything else uses ExpInvDir. PINO
        ' is not trimmed here.
        If ExpTableStru.PIQT = "CMB" Then
            If ExpTableStru.PRTFORM = "SASOPK" Or ExpTableStru.PRTFORM = "SASOINV" Then
                PkKind = "CMB"
                PkKind2 = "MORE"
                ' PkKind2 and InvKind2 hold "MORE" or "ST" only for the duration of the AdoInFile
                ' call and are cleared after it, while PkKind and InvKind keep "CMB".
                AdoInFile()
                PkKind2 = ""
                QuareTecMdl01.Mdb4 = QuareTecMdl01.MoreInvDir + ExpTableStru.PINO + ".MDB;"
            Else
                InvKind = "CMB"
                ExpTableStru.TblName = "TABLE1"
                AdoInFile()
                QuareTecMdl01.Mdb4 = QuareTecMdl01.ExpCmbInvDir + ExpTableStru.PINO + ".MDB;"
            End If
        Else
            If ExpTableStru.PRTFORM = "SASOPK" Or ExpTableStru.PRTFORM = "SASOINV" Then
                InvKind2 = "MORE"
                AdoInFile()
                InvKind2 = ""
                QuareTecMdl01.Mdb4 = QuareTecMdl01.MoreInvDir + ExpTableStru.PINO + ".MDB;"
            Else
                If QuareTecMdl01.CaseType = "STA" Or QuareTecMdl01.CaseType = "STB" Or QuareTecMdl01.CaseType = "STM" Then
                    InvKind2 = "ST"
                    ExpTableStru.TblName = "TABLE1"
                    AdoInFile()
                    InvKind2 = ""
                    QuareTecMdl01.Mdb4 = QuareTecMdl01.StTemInvDir + ExpTableStru.PINO + ".MDB;"
                Else
                    InvKind2 = ""
                    ExpTableStru.TblName = "TABLE1"
                    AdoInFile()
                    InvKind2 = ""
                    If QuareTecMdl01.CaseType = "RT" Then
                        ' With PKTRN "T" and PINO "P100", Mdb4 becomes ExpInvDir followed by
                        ' "TP100.MDB;".
                        QuareTecMdl01.Mdb4 = QuareTecMdl01.ExpInvDir & ExpTableStru.PKTRN & ExpTableStru.PINO & ".MDB;"
                    Else
                        QuareTecMdl01.Mdb4 = QuareTecMdl01.ExpInvDir + ExpTableStru.PINO + ".MDB;"
                    End If
                End If
            End If
        End If
        QuareTecMdl01.Conn4 = New ConnectionClass
        QuareTecMdl01.Rs4 = New RecordsetClass
        QuareTecMdl01.Conn4.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" _
                  + QuareTecMdl01.Mdb4 + "Jet OLEDB:Database Password=" + QuareTecMdl01.PSWD + ";")
        QuareTecMdl01.Rs4.CursorLocation = CursorLocationEnum.adUseServer
        QuareTecMdl01.Rs4.Index = "PINOSRCN"
        QuareTecMdl01.SqlString4 = "TABLE1"
        QuareTecMdl01.Rs4.Open(QuareTecMdl01.SqlString4, QuareTecMdl01.Conn4, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
        QuareTecMdl01.RsOp4 = "Y"
    End Sub 'OpenRs4

    ''' <summary>
    ''' This button and CmdReturn1 do the same as CmdEnd, but only in CAC or PAY mode; in any other
    ''' mode a click does nothing.
    ''' </summary>
    Private Sub CmdReturn0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdReturn0.Click
        If ExpTableStru.PRTFORM = "CAC" Or ExpTableStru.PRTFORM = "PAY" Then
            CloseRsConn()
            Me.Close()
            EXPALL.Show()
        End If
    End Sub

    Private Sub CmdReturn1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdReturn1.Click
        If ExpTableStru.PRTFORM = "CAC" Or ExpTableStru.PRTFORM = "PAY" Then
            CloseRsConn()
            Me.Close()
            EXPALL.Show()
        End If
    End Sub

    ''' <summary>
    ''' On Enter with non-blank text, an exact PINUMBER match is tried first. Failing that,
    ''' adSeekBeforeEQ lands on the nearest lower key, and MoveNext then gives the first key above
    ''' the input. With keys A10 and A20, input A15 starts the page at A20, while A25 runs past the
    ''' end and shows message [2]. Each Seek is preceded by a Requery.
    ''' </summary>
    Private Sub TxtNbr4_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtNbr4.KeyDown
        If ExpTableStru.PRTFORM = "CAC" Or ExpTableStru.PRTFORM = "PAY" Then
            If e.KeyCode = Keys.Enter Then
                If Trim(TxtNbr4.Text) <> "" Then
                    QuareTecMdl01.Rs2.Requery()
                    QuareTecMdl01.Rs2.Index = "PINUMBER"
                    QuareTecMdl01.Rs2.Seek(Trim(TxtNbr4.Text))
                    If QuareTecMdl01.Rs2.EOF = False Then
                        PageBeginItem = QuareTecMdl01.Rs2.Fields("PINUMBER").Value
                    Else 'Rs2.EOF = False
                        QuareTecMdl01.Rs2.Requery()
                        QuareTecMdl01.Rs2.Index = "PINUMBER"
                        QuareTecMdl01.Rs2.Seek(Trim(TxtNbr4.Text), SeekEnum.adSeekBeforeEQ)
                        If QuareTecMdl01.Rs2.EOF = False Then
                            QuareTecMdl01.Rs2.MoveNext()
                            If QuareTecMdl01.Rs2.EOF = False Then
                                PageBeginItem = QuareTecMdl01.Rs2.Fields("PINUMBER").Value
                            Else 'QuareTecMdl01.Rs2.EOF = False
                                MsgBox("找不到此種系列的編號 [2] ! 請再試別的 !! ")
                                PageBeginItem = PageBeginItem
                            End If
                        Else
                            ' If nothing lies at or before the input, try at or after it and step
                            ' back one record. BOF after MovePrevious means there is no earlier
                            ' key, so the first key is used.
                            QuareTecMdl01.Rs2.Requery()
                            QuareTecMdl01.Rs2.Index = "PINUMBER"
                            ' With keys A10 and A20, input A05 has no lower key, so this seek
                            ' lands on A10 and the page starts at A10.
                            QuareTecMdl01.Rs2.Seek(Trim(TxtNbr4.Text), SeekEnum.adSeekAfterEQ)
                            If QuareTecMdl01.Rs2.EOF = False Then
                                QuareTecMdl01.Rs2.MovePrevious()
                                If QuareTecMdl01.Rs2.BOF = True Then QuareTecMdl01.Rs2.MoveFirst()
                                If QuareTecMdl01.Rs2.BOF = False Then
                                    PageBeginItem = QuareTecMdl01.Rs2.Fields("PINUMBER").Value
                                Else 'Rs2.EOF = False
                                    MsgBox("找不到此種系列的編號 [3] ! 請再試別的 !! ")
                                    PageBeginItem = PageBeginItem
                                End If
                            Else    'QuareTecMdl01.Rs2.EOF = False
                                ' Reached only when no key lies on either side of the input, which
                                ' means the table is empty; PageBeginItem keeps its previous
                                ' value.
                                MsgBox("找不到此種系列的編號 [1] ! 請再試別的 !! ")
                            End If
                        End If 'Rs2.EOF = False
                    End If 'Rs2.EOF = False
                    ' The list is redrawn after every non-blank Enter, including searches that
                    ' found nothing.
                    PiQtRcdShow()
                End If ' If Trim(TxtNbr4.Text) <> "" 
            End If 'If e.KeyCode = Keys.Enter 
        End If
    End Sub

    ''' <summary>
    ''' Opens the PIRECORD table of OperDir\PIRECORD.MDB on Rs2 with index PINUMBER. AdoPiRcFile
    ''' runs every time outside LOCAL and AZURE, but in those modes only when Dir finds no such
    ''' file. The window title is swapped for a progress text while CheckDbConnecting runs and
    ''' restored afterwards.
    ''' </summary>
    Public Sub CallPiQtRcdFile()
        If QuareTecMdl01.GoVer <> "LOCAL" And QuareTecMdl01.GoVer <> "AZURE" Then
            AdoPiRcFile()
            QuareTecMdl01.Mdb2 = QuareTecMdl01.OperDir + "PIRECORD.MDB;"
            QuareTecMdl01.SqlString2 = "PIRECORD"
            QuareTecMdl01.Conn2 = New ConnectionClass
            QuareTecMdl01.Rs2 = New RecordsetClass
            QuareTecMdl01.Conn2.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" _
              + QuareTecMdl01.Mdb2 + " Jet OLEDB:Database Password=" + QuareTecMdl01.PSWD + ";")

            QuareTecMdl01.Rs2.CursorLocation = CursorLocationEnum.adUseServer
            QuareTecMdl01.Rs2.Index = "PINUMBER"
            QuareTecMdl01.Rs2.Open(QuareTecMdl01.SqlString2, QuareTecMdl01.Conn2, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
            QuareTecMdl01.RsOp2 = "Y"
        Else

            TempMdb = QuareTecMdl01.OperDir + "PIRECORD.MDB"
            TempsqlStr = "PIRECORD"
            If Trim(Dir(TempMdb, vbNormal)) = "" Then
                AdoPiRcFile()
            End If
            Dim TitleText As String = Text
            Text = "系統開擋案 1"
            CheckDbConnecting()
            Text = TitleText
            QuareTecMdl01.Rs2 = New RecordsetClass
            QuareTecMdl01.Rs2.CursorLocation = CursorLocationEnum.adUseServer
            QuareTecMdl01.Rs2.Index = "PINUMBER"
            QuareTecMdl01.Rs2.Open(TempsqlStr, TempConn, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
            QuareTecMdl01.RsOp2 = "Y"
        End If

        ' MoveFirst on an empty recordset raises ADO error 3021, which marks the table as empty;
        ' any other error also jumps to L0 but leaves Rs2None as "".
        On Error GoTo L0
        QuareTecMdl01.Rs2.MoveFirst()
L0:
        If Err.Number = 3021 Then Rs2None = "Y" Else Rs2None = ""
        TxtR1Show = "ODQTRCD"
        QuareTecMdl01.Para2 = "ODQTRCD"
        ShowColum = 6
        BeginShow = "Y"
        If Rs2None = "" Then
            PiQtRcdShow()
        Else
            ' When the table is empty, Rs2 is closed at once and RsOp2 is set to "N" rather than
            ' "", so CloseRsConn skips it. CmdEnd is then enlarged into a message button, and
            ' clicking it leaves the form.
            QuareTecMdl01.Rs2.Close()
            If QuareTecMdl01.GoVer <> "LOCAL" And QuareTecMdl01.GoVer <> "AZURE" Then
                QuareTecMdl01.Conn2.Close()
            End If
            QuareTecMdl01.RsOp2 = "N"
            CmdEnd.Visible = True
            CmdEnd.Top = QuareTecMdl01.ScrRate * 1000
            CmdEnd.Left = QuareTecMdl01.ScrRate2 * 1000
            CmdEnd.Height = QuareTecMdl01.ScrRate * 800
            CmdEnd.Width = QuareTecMdl01.ScrRate2 * 7600
            CmdEnd.Text = "訂單記錄檔目前沒有任何一筆資料 !! 無法做 !!! 請點此一下返回 !!"
        End If 'Rs2None = "" Then
    End Sub 'CallPiQtRcdFile

End Class
