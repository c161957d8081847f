' Loads a form that, depending on the shared Para mode, opens the record file through
' CallPiQtRcdFile and then either shows a wide CmdEnd button carrying a message or lists records
' through PiQtRcdShow. CmdChoose0 and CmdChoose1 rerun the same sequence with their own Para and
' PRTFORM values. CmdEnd and CmdChoose2 call CloseRsConn before closing and showing EXPALL. Each
' open recordset is tracked by an RsOpN flag holding "Y", and CloseRsConn acts only on those
' flags. GoVer decides whether a recordset owns its connection or uses the shared TempConn.
Imports System.Math
Imports ADODB
Imports Microsoft.VisualBasic.PowerPacks
Partial Public Class ExpOdrP
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reset to 0 on every load.
    ''' </summary>
    Dim T1 As Integer
    ''' <summary>
    ''' PAGTRN has no As clause, so it is Object; load sets it to "N". BeginShow becomes "Y" just
    ''' before each PiQtRcdShow call.
    ''' </summary>
    Dim BeginShow As String, PAGTRN
    Dim TxtR1Show As String
    ''' <summary>
    ''' Set to 6 before every listing.
    ''' </summary>
    Dim ShowColum As Double
    ''' <summary>
    ''' Created once from Pic1 in ExpOdrP_Load, so it draws on Pic1's surface as it was at load.
    ''' </summary>
    Dim g As System.Drawing.Graphics
    Sub TEXTX()
    End Sub
    Sub ControlHide2()
    End Sub
    ''' <summary>
    ''' Opens the CSTMLIST table from OCstmDir, indexed on SNME. In versions other than LOCAL and
    ''' AZURE it calls AdoCstmList and opens its own Jet connection, Conn21. Otherwise it relies on
    ''' CheckDbConnecting to provide TempConn. Both branches set RsOp21, so CloseRsConn releases it;
    ''' in the TempConn branch only Rs21 is closed.
    ''' </summary>
    Sub CallCstmList()
        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
            AdoCstmList()
            Mdb21 = OCstmDir & "CSTMLIST.MDB;"
            SqlString21 = "CSTMLIST"
            Conn21 = New ADODB.Connection
            Rs21 = New ADODB.Recordset
            Conn21.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb21 & "Jet OLEDB:Database Password=" & PSWD & ";")
            ' A server-side cursor with adCmdTableDirect is what lets the Jet provider honour
            ' Index and later Seek calls. Index is set before Open.
            Rs21.CursorLocation = ADODB.CursorLocationEnum.adUseServer
            Rs21.Index = "SNME"
            Rs21.Open(SqlString21, Conn21, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
            RsOp21 = "Y"
        Else
            TempMdb = OCstmDir & "CSTMLIST.MDB"
            TempsqlStr = "CSTMLIST"
            CheckDbConnecting()
            Rs21 = New ADODB.Recordset
            Rs21.CursorLocation = ADODB.CursorLocationEnum.adUseServer
            Rs21.Index = "SNME"
            Rs21.Open(TempsqlStr, TempConn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
            RsOp21 = "Y"
        End If
    End Sub
    Private Sub ExpOdrP_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        g = Pic1.CreateGraphics()
        T1 = 0
        ' FormBgn is "Y" only while ControlHide and CHANGETEXTBOXSTYLE run, and it is back to "N"
        ' afterward.
        FormBgn = "Y"
        ControlHide()
        CHANGETEXTBOXSTYLE()
        FormBgn = "N"
        ImeMode = Windows.Forms.ImeMode.Alpha
        ControlHide2()
        DontDoNow = "" : EXPALL.Visible = False
        Visible = True : AutoSize = False : AutoScroll = True
        ' Sizes scale fixed bases by the screen ratios. For example, ScrRate 0.1 gives a height of
        ' 800.
        Top = 0 : Left = 0 : Height = ScrRate * 8000 : Width = ScrRate2 * 10000
        ' Clearing the flags without closing anything means CloseRsConn will skip any recordset
        ' that is not reopened after this point.
        RsOp1 = "" : RsOp2 = "" : RsOp3 = "" : RsOp4 = "" : RsOp5 = "" : RsOp6 = "" : RsOp7 = "" : RsOp8 = "" : RsOp9 = "" : RsOp10 = ""
        RsOpOdst = "" : RsOpQtst = ""
        MTN = "N" : PAGTRN = "N"
        ' Dir returns an empty string when the folder is missing, which triggers MkDir.
        If Trim(Dir("C:\EXCEL-ODR", FileAttribute.Directory)) = "" Then MkDir("C:\EXCEL-ODR")
        ' The three print modes share one path, and PRTFORM simply copies Para.
        If Para = "ODPRNT" Or Para = "ODRPICTURE" Or Para = "ODRBIG" Then
            Text3ControlAdd = ""
            If Para = "ODPRNT" Then PRTFORM = "ODPRNT"
            If Para = "ODRPICTURE" Then PRTFORM = "ODRPICTURE"
            If Para = "ODRBIG" Then PRTFORM = "ODRBIG"
            CallPiQtRcdFile()
            ' When CallPiQtRcdFile leaves DontDoNow as "Y", the end button with a message replaces
            ' the listing.
            If DontDoNow = "Y" Then
                CmdEnd.Visible = True : CmdEnd.Top = ScrRate * 3500 : CmdEnd.Left = ScrRate2 * 1000 : CmdEnd.Height = ScrRate * 600 : CmdEnd.Width = ScrRate2 * 7600
                CmdEnd.Text = "你選了以後再做 !!! 請點此結束 !!"
            Else
                ' This branch tests for emptiness with EOF or BOF. ODMAIL and the choose buttons
                ' use RecordCount = 0 instead.
                If Rs2.EOF Or Rs2.BOF Then
                    CmdEnd.Visible = True : CmdEnd.Top = ScrRate * 3500 : CmdEnd.Left = ScrRate2 * 1000 : CmdEnd.Height = ScrRate * 600 : CmdEnd.Width = ScrRate2 * 7600
                    CmdEnd.Text = "目前系統中沒有一份 P/I, 無 訂單 可轉 EXCEL !!! 請點此結束 !!"
                Else
                    ' AdoOdstatu runs only in versions other than LOCAL and AZURE, the same split
                    ' used for connections.
                    If GoVer <> "LOCAL" And GoVer <> "AZURE" Then AdoOdstatu()
                    TxtR1Show = "ODQTRCD"
                    Para2 = "ODQTRCD" : ShowColum = 6
                    BeginShow = "Y"
                    PiQtRcdShow()
                End If
            End If
        End If
        ' Unlike the print modes, ODMAIL does not check DontDoNow.
        If Para = "ODMAIL" Then
            PRTFORM = "ODMAIL"
            CallPiQtRcdFile()
            If Rs2.RecordCount = 0 Then
                CmdEnd.Visible = True : CmdEnd.Top = ScrRate * 3500 : CmdEnd.Left = ScrRate2 * 1000 : CmdEnd.Height = ScrRate * 600 : CmdEnd.Width = ScrRate2 * 7600
                CmdEnd.Text = "目前系統中沒有一份 P/I, 無 訂單 可轉 EXCEL !!! 請點此結束 !!"
            Else
                If GoVer <> "LOCAL" And GoVer <> "AZURE" Then AdoOdstatu()
                TxtR1Show = "ODQTRCD"
                Para2 = "ODQTRCD" : ShowColum = 6
                BeginShow = "Y"
                PiQtRcdShow()
            End If
        End If
        ' PRTFORM is assigned in this method only by the branches above. A "FALST" value therefore
        ' comes from code outside this file and switches Para and the form title.
        If PRTFORM = "FALST" Then : Para = "FALST" : Text = "訂單工廠名錄印表" : End If
    End Sub
    ''' <summary>
    ''' Sets Para to ODCHOP and PRTFORM to CHOITEM, then repeats the load sequence: a deferral
    ''' check, an empty check, then the listing.
    ''' </summary>
    Private Sub CmdChoose0_Click(sender As Object, e As EventArgs) Handles CmdChoose0.Click
        Para = "ODCHOP"
        PRTFORM = "CHOITEM"
        CallPiQtRcdFile()
        If DontDoNow = "Y" Then
            CmdEnd.Visible = True : CmdEnd.Top = ScrRate * 3500 : CmdEnd.Left = ScrRate2 * 1000 : CmdEnd.Height = ScrRate * 600 : CmdEnd.Width = ScrRate2 * 7600
            CmdEnd.Text = "你選了以後再做 !!! 請點此結束 !!"
        Else
            If Rs2.RecordCount = 0 Then
                CmdEnd.Visible = True : CmdEnd.Top = ScrRate * 3500 : CmdEnd.Left = ScrRate2 * 1000 : CmdEnd.Height = ScrRate * 600 : CmdEnd.Width = ScrRate2 * 7600
                CmdEnd.Text = "目前系統中沒有一份 P/I, 無 訂單 可轉 EXCEL !!! 請點此結束 !!"
            Else
                If GoVer <> "LOCAL" And GoVer <> "AZURE" Then AdoOdstatu()
                TxtR1Show = "ODQTRCD"
                Para2 = "ODQTRCD" : ShowColum = 6
                BeginShow = "Y"
                PiQtRcdShow()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same sequence as CmdChoose0, with Para ODPRNT and PRTFORM CHOITEMPRT.
    ''' </summary>
    Private Sub CmdChoose1_Click(sender As Object, e As EventArgs) Handles CmdChoose1.Click
        Para = "ODPRNT"
        PRTFORM = "CHOITEMPRT"
        CallPiQtRcdFile()
        If DontDoNow = "Y" Then
            CmdEnd.Visible = True : CmdEnd.Top = ScrRate * 3500 : CmdEnd.Left = ScrRate2 * 1000 : CmdEnd.Height = ScrRate * 600 : CmdEnd.Width = ScrRate2 * 7600
            CmdEnd.Text = "你選了以後再做 !!! 請點此結束 !!"
        Else
            If Rs2.RecordCount = 0 Then
                CmdEnd.Visible = True : CmdEnd.Top = ScrRate * 3500 : CmdEnd.Left = ScrRate2 * 1000 : CmdEnd.Height = ScrRate * 600 : CmdEnd.Width = ScrRate2 * 7600
                CmdEnd.Text = "目前系統中沒有一份 P/I, 無 訂單 可轉 EXCEL !!! 請點此結束 !!"
            Else
                If GoVer <> "LOCAL" And GoVer <> "AZURE" Then AdoOdstatu()
                TxtR1Show = "ODQTRCD"
                Para2 = "ODQTRCD" : ShowColum = 6
                BeginShow = "Y"
                PiQtRcdShow()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Returns to EXPALL but keeps DontDoNow and PINO, which CmdEnd clears.
    ''' </summary>
    Private Sub CmdChoose2_Click(sender As Object, e As EventArgs) Handles CmdChoose2.Click
        CloseRsConn()
        Close() : EXPALL.Show()
    End Sub
    Private Sub CmdEnd_Click1(sender As Object, e As EventArgs) Handles CmdEnd.Click
        CloseRsConn()
        DontDoNow = "" : PINO = ""
        Close() : EXPALL.Show()
    End Sub
    ''' <summary>
    ''' Closes each slot, 1 to 10 plus 21, whose flag is "Y" and then blanks that flag, so a second
    ''' call does nothing. In versions other than LOCAL and AZURE, the matching ConnN is closed too;
    ''' otherwise the shared connection is left open. Slots 15, 18 and 29 are not handled here.
    ''' </summary>
    Sub CloseRsConn()
        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
            If RsOp1 = "Y" Then : Rs1.Close() : Conn1.Close() : RsOp1 = "" : End If
            If RsOp2 = "Y" Then : Rs2.Close() : Conn2.Close() : RsOp2 = "" : End If
            If RsOp3 = "Y" Then : Rs3.Close() : Conn3.Close() : RsOp3 = "" : End If
            If RsOp4 = "Y" Then : Rs4.Close() : Conn4.Close() : RsOp4 = "" : End If
            If RsOp5 = "Y" Then : Rs5.Close() : Conn5.Close() : RsOp5 = "" : End If
            If RsOp6 = "Y" Then : Rs6.Close() : Conn6.Close() : RsOp6 = "" : End If
            If RsOp7 = "Y" Then : Rs7.Close() : Conn7.Close() : RsOp7 = "" : End If
            If RsOp8 = "Y" Then : Rs8.Close() : Conn8.Close() : RsOp8 = "" : End If
            If RsOp9 = "Y" Then : Rs9.Close() : Conn9.Close() : RsOp9 = "" : End If
            If RsOp10 = "Y" Then : Rs10.Close() : Conn10.Close() : RsOp10 = "" : End If
            If RsOp21 = "Y" Then : Rs21.Close() : Conn21.Close() : RsOp21 = "" : End If
        Else
            If RsOp1 = "Y" Then : Rs1.Close() : RsOp1 = "" : End If
            If RsOp2 = "Y" Then : Rs2.Close() : RsOp2 = "" : End If
            If RsOp3 = "Y" Then : Rs3.Close() : RsOp3 = "" : End If
            If RsOp4 = "Y" Then : Rs4.Close() : RsOp4 = "" : End If
            If RsOp5 = "Y" Then : Rs5.Close() : RsOp5 = "" : End If
            If RsOp6 = "Y" Then : Rs6.Close() : RsOp6 = "" : End If
            If RsOp7 = "Y" Then : Rs7.Close() : RsOp7 = "" : End If
            If RsOp8 = "Y" Then : Rs8.Close() : RsOp8 = "" : End If
            If RsOp9 = "Y" Then : Rs9.Close() : RsOp9 = "" : End If
            If RsOp10 = "Y" Then : Rs10.Close() : RsOp10 = "" : End If
            If RsOp21 = "Y" Then : Rs21.Close() : RsOp21 = "" : End If
        End If
    End Sub
    ''' <summary>
    ''' Opens TABLE1 indexed on PICNAME. It uses SIGNFILE2.MDB when TutorStatus is "Y" or "X", and
    ''' SIGNFILE.MDB otherwise. RsOp29 is set, but CloseRsConn never checks it.
    ''' </summary>
    Sub CallSignFile()
        SignPictureFile()
        If TutorStatus = "Y" Or TutorStatus = "X" Then
            ' The trailing semicolon is needed because Mdb29 is joined directly before "Jet
            ' OLEDB:" in the connection string.
            Mdb29 = "C:\TOPEXP\SIGNFILE2.MDB;"
        Else
            Mdb29 = "C:\TOPEXP\SIGNFILE.MDB;"
        End If
        SqlString29 = "TABLE1"
        Conn29 = New ADODB.Connection
        Rs29 = New ADODB.Recordset
        Conn29.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb29 & "Jet OLEDB:Database Password=" & PSWD & ";")
        Rs29.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        Rs29.Index = "PICNAME"
        Rs29.Open(SqlString29, Conn29, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
        RsOp29 = "Y"
    End Sub
    ''' <summary>
    ''' Rotates the PIRECORD databases in OperDir and copies into the new PIRECORD.MDB every
    ''' PINUMBER found in the previous file but absent from the new one.
    ''' </summary>
    Sub PiRcOldToNew()
        ' Order matters: PIRECORDOLD2 is deleted first, then OLD is renamed to OLD2, then the
        ' current file to OLD. Each rename target is therefore free. After a run, the former
        ' PIRECORD.MDB is PIRECORDOLD.MDB.
        If Trim(Dir(OperDir & "PIRECORDOLD2.MDB", FileAttribute.Normal)) <> "" Then Kill(OperDir & "PIRECORDOLD2.MDB")
        If Trim(Dir(OperDir & "PIRECORDOLD.MDB", FileAttribute.Normal)) <> "" Then My.Computer.FileSystem.RenameFile(OperDir & "PIRECORDOLD.MDB", "PIRECORDOLD2.MDB")
        If Trim(Dir(OperDir & "PIRECORD.MDB", FileAttribute.Normal)) <> "" Then My.Computer.FileSystem.RenameFile(OperDir & "PIRECORD.MDB", "PIRECORDOLD.MDB")

        ' The current file has just been renamed away, so AdoPiRcFile runs before PIRECORD.MDB is
        ' opened here.
        AdoPiRcFile()
        Conn18 = New ADODB.Connection
        Rs18 = New ADODB.Recordset
        Mdb18 = OperDir & "PIRECORD.MDB;"
        SqlString18 = "PIRECORD"
        Conn18.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb18 & "Jet OLEDB:Database Password=" & PSWD & ";")
        Rs18.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        Rs18.Index = "PINUMBER"
        Rs18.Open(SqlString18, Conn18, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
        RsOp18 = "Y"

        Conn15 = New ADODB.Connection
        Rs15 = New ADODB.Recordset
        Mdb15 = OperDir & "PIRECORDOLD.MDB;"
        SqlString15 = "PIRECORD"
        Conn15.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb15 & "Jet OLEDB:Database Password=" & PSWD & ";")
        Rs15.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        Rs15.Index = "PINUMBER"
        Rs15.Open(SqlString15, Conn15, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
        RsOp15 = "Y"
        ' The total row count drives the progress text in the title bar.
        TfrTrec = Rs15.RecordCount
        If TfrTrec > 0 Then
            ' The recordset is requeried and its index reapplied before MoveFirst, so the walk
            ' runs in PINUMBER order.
            Rs15.Requery() : Rs15.Index = "PINUMBER" : Rs15.MoveFirst()
            NowTfrRec = 1
            Do While Not Rs15.EOF
                ' For example, with 50 rows the title reads with 50 as the total and 3 on the
                ' third pass.
                Text = "共有  " & TfrTrec & " 筆資料要轉, 目前轉到第 " & NowTfrRec & " 筆 !!"
                NPINO = Trim(Rs15.Fields("PINUMBER").Value)
                ' Requerying before each Seek makes rows added in earlier passes visible.
                ' adSeekFirstEQ leaves Rs18 at EOF when the number is absent, which is the only
                ' case that inserts a row.
                Rs18.Requery() : Rs18.Index = "PINUMBER" : Rs18.Seek(NPINO, SeekEnum.adSeekFirstEQ)
                If Rs18.EOF Then
                    If Rs18.EOF Then
                        ' The new row's type 202 (adVarWChar) fields are set to "" and all others
                        ' to 0. The row is saved with no nulls before
                        ' PIRCPIMOREPKMORECMBMOREOldFieldsToNewFields fills it, and the second
                        ' Update stores those values.
                        Rs18.AddNew() : For ads As Integer = 0 To Rs18.Fields.Count - 1 : If Rs18.Fields(ads).Type = 202 Then : Rs18.Fields(ads).Value = "" : Else : Rs18.Fields(ads).Value = 0 : End If : Next
                        Rs18.Update() : PIRCPIMOREPKMORECMBMOREOldFieldsToNewFields() : Rs18.Update()
                    End If
                End If
                Rs15.MoveNext() : NowTfrRec += 1
            Loop
        End If
        ' Both recordsets and connections are closed and set to Nothing. Their flags become "N"
        ' rather than "".
        Rs15.Close() : Rs15 = Nothing : Conn15.Close() : Conn15 = Nothing : RsOp15 = "N"
        Rs18.Close() : Rs18 = Nothing : Conn18.Close() : Conn18 = Nothing : RsOp18 = "N"

    End Sub
End Class
