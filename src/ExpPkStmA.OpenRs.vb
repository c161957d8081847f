' Opens the Jet databases this form works on through ADODB and keeps every path, connection,
' recordset and table name in shared fields of ProSinMdl01 rather than returning them. Each OpenRs
' method works out a file path from ExpTableStru and ProSinMdl01 values, calls a helper on that
' file, then opens TABLE1 directly and sets its RsOp flag to "Y". Values such as PINO, PKNO, PIQT
' and CaseType must be set before the call, and EE1 and AA1 receive the record counts of the
' recordsets just opened.
Imports ADODB
Imports JRO
Imports adox
Imports System.IO
Imports VB = Microsoft.VisualBasic
Imports System
Imports System.Data.OleDb


Partial Public Class ExpPkStmA
    Inherits System.Windows.Forms.Form

    '----------------------------------------------------------
    '           打開記錄檔
    '-----------------------------------------------------------
    Public Sub OpenRs1()

        ' When Para is "CMB" the file is taken from the combined packing folder and AdoPkFile is
        ' not called; any other value calls AdoPkFile first and uses OPKDIR.
        If ProSinMdl01.Para = "CMB" Then
            ExpTableStru.TblName = "TABLE1"
            ProSinMdl01.Mdb1 = ProSinMdl01.ExpCmbPkDir & ExpTableStru.PKNO & ".MDB;"
        Else
            ExpTableStru.TblName = "TABLE1"
            ExpTableStru.AdoPkFile()
            ProSinMdl01.Mdb1 = ProSinMdl01.OPKDIR & ExpTableStru.PKNO & ".MDB;"
        End If

        ProSinMdl01.SqlString1 = "TABLE1"
        ProSinMdl01.Conn1 = New Connection
        ProSinMdl01.Rs1 = New Recordset
        ' Mdb1 already ends in ";", which ends Data Source so the password key can follow straight
        ' after it in the connection string.
        ProSinMdl01.Conn1.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" &
                        ProSinMdl01.Mdb1 & "Jet OLEDB:Database Password=" &
                        ProSinMdl01.PSWD & ";")
        ' A server-side cursor (2) is set before Index, because an ADO Index only works with a
        ' server cursor on a table opened directly.
        ProSinMdl01.Rs1.CursorLocation = 2
        ProSinMdl01.Rs1.Index = "PIODNB"
        ' Options 1, 3 and 512 give a keyset cursor, optimistic locking and a direct table open,
        ' so the recordset is updatable and RecordCount is known right after opening.
        ProSinMdl01.Rs1.Open(ProSinMdl01.SqlString1, ProSinMdl01.Conn1, 1, 3, 512)
        ProSinMdl01.RsOp1 = "Y"
        ProSinMdl01.EE1 = ProSinMdl01.Rs1.RecordCount

    End Sub
    Public Sub OpenRs3()

        ' Both folders are rebuilt from NewPiDir on every call, before AdoPiFile runs.
        ProSinMdl01.OPIDIR = NewPiDir & "OPERATE\PI-FILE\"
        ProSinMdl01.OperDir = NewPiDir & "OPERATE\"
        ExpTableStru.TblName = "TABLE1"
        ExpTableStru.AdoPiFile()
        ' Only this path trims PINO; the other methods use it untrimmed.
        ProSinMdl01.Mdb3 = ProSinMdl01.OPIDIR & VB.Trim(ExpTableStru.PINO) & ".MDB;"
        ProSinMdl01.Conn3 = New Connection
        ProSinMdl01.Rs3 = New Recordset
        ProSinMdl01.Conn3.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" &
                        ProSinMdl01.Mdb3 & "Jet OLEDB:Database Password=" &
                        ProSinMdl01.PSWD & ";")
        ProSinMdl01.Rs3.CursorLocation = 2
        ProSinMdl01.SqlString3 = "TABLE1"
        ProSinMdl01.Rs3.Open(ProSinMdl01.SqlString3, ProSinMdl01.Conn3, 1, 3, 512)
        ProSinMdl01.RsOp3 = "Y"

    End Sub
    Public Sub OpenRs6()

        ProSinMdl01.UnitStdFile()
        ProSinMdl01.Mdb6 = ProSinMdl01.DistDir & "UNITFILE\UNITSTD.MDB;"
        ProSinMdl01.SqlString6 = "TABLE1"
        ProSinMdl01.Conn6 = New Connection
        ProSinMdl01.Rs6 = New Recordset
        ProSinMdl01.Conn6.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" &
                        ProSinMdl01.Mdb6 & "Jet OLEDB:Database Password=" &
                        ProSinMdl01.PSWD & ";")
        ProSinMdl01.Rs6.CursorLocation = 2
        ProSinMdl01.Rs6.Index = "UNIT"
        ProSinMdl01.Rs6.Open(ProSinMdl01.SqlString6, ProSinMdl01.Conn6, 1, 3, 512)
        ProSinMdl01.RsOp6 = "Y"

    End Sub
    Public Sub OpenRs4()

        ' OPINO takes the current PINO and KillMdb is set to "Y" before any AdoInFile call below
        ' can run.
        ExpTableStru.OPINO = ExpTableStru.PINO
        ExpOdrToHistory.KillMdb = "Y"

        ' The file comes from PIQT, PRTFORM and CaseType: for example PIQT "CMB" with PRTFORM
        ' "SASOINV" opens MoreInvDir & PINO, while a non-CMB "RT" case opens ExpInvDir & PKTRN &
        ' PINO.
        If ExpTableStru.PIQT = "CMB" Then
            If ExpTableStru.PRTFORM = "SASOPK" Or ExpTableStru.PRTFORM = "SASOINV" Then
                ProSinMdl01.CC = "CMB"
                If VB.Trim(Dir(ProSinMdl01.DistDir & "SHIPPING\MOREINVO", FileAttribute.Directory)) = "" Then
                    MkDir(ProSinMdl01.DistDir & "SHIPPING\MOREINVO")
                End If
                ' CC1 is "MORE" only while AdoInFile runs and is cleared after it.
                ProSinMdl01.CC1 = "MORE"
                ExpOdrToHistory.AdoInFile()
                ProSinMdl01.CC1 = ""
                ProSinMdl01.Mdb4 = ProSinMdl01.MoreInvDir & ExpTableStru.PINO & ".MDB;"
            Else
                If (ProSinMdl01.CaseType = "STA" Or ProSinMdl01.CaseType = "STB" Or
                                       ProSinMdl01.CaseType = "STM") Then
                    ProSinMdl01.CC = "CMB"
                    ProSinMdl01.CC1 = "ST"
                    ExpTableStru.TblName = "TABLE1"
                    ' In the ST and default branches AdoInFile runs only when FALST is "Y"; the
                    ' SASOPK and SASOINV branches always call it.
                    If ExpTableStru.FALST = "Y" Then
                        ExpOdrToHistory.AdoInFile()
                    End If
                    ProSinMdl01.CC = ""
                    ProSinMdl01.Mdb4 = ProSinMdl01.CmbInvDir & ExpTableStru.PINO & ".MDB;"
                Else
                    ProSinMdl01.CC = "CMB"
                    ExpTableStru.TblName = "TABLE1"
                    If ExpTableStru.FALST = "Y" Then
                        ExpOdrToHistory.AdoInFile()
                    End If
                    ProSinMdl01.CC = ""
                    ProSinMdl01.Mdb4 = ProSinMdl01.ExpCmbInvDir & ExpTableStru.PINO & ".MDB;"
                End If
            End If
        Else
            If ExpTableStru.PRTFORM = "SASOPK" Or ExpTableStru.PRTFORM = "SASOINV" Then
                If VB.Trim(Dir(ProSinMdl01.DistDir & "SHIPPING\MOREINVO", FileAttribute.Directory)) = "" Then
                    MkDir(ProSinMdl01.DistDir & "SHIPPING\MOREINVO")
                End If
                ProSinMdl01.CC1 = "MORE"
                ExpOdrToHistory.AdoInFile()
                ProSinMdl01.CC1 = ""
                ProSinMdl01.Mdb4 = ProSinMdl01.MoreInvDir & ExpTableStru.PINO & ".MDB;"
            Else
                If (ProSinMdl01.CaseType = "STA" Or ProSinMdl01.CaseType = "STB" Or
                                   ProSinMdl01.CaseType = "STM") Then
                    ' The ST subfolder is created only in the non-CMB branch, whose file lies in
                    ' StTemInvDir.
                    If VB.Trim(Dir(ProSinMdl01.DistDir & "SHIPPING\EXPINVO\ST",
                                                FileAttribute.Directory)) = "" Then
                        MkDir(ProSinMdl01.DistDir & "SHIPPING\EXPINVO\ST")
                    End If
                    ProSinMdl01.CC1 = "ST"
                    ExpTableStru.TblName = "TABLE1"
                    If ExpTableStru.FALST = "Y" Then
                        ExpOdrToHistory.AdoInFile()
                    End If
                    ProSinMdl01.CC1 = ""
                    ProSinMdl01.Mdb4 = ProSinMdl01.StTemInvDir & ExpTableStru.PINO & ".MDB;"
                Else

                    ProSinMdl01.CC1 = ""
                    ExpTableStru.TblName = "TABLE1"
                    If ExpTableStru.FALST = "Y" Then
                        ExpOdrToHistory.AdoInFile()
                    End If
                    ProSinMdl01.CC1 = ""
                    If ProSinMdl01.CaseType = "RT" Then
                        ' Return cases put PKTRN in front of PINO, so their file name differs from
                        ' an ordinary invoice with the same PINO.
                        ProSinMdl01.Mdb4 = ProSinMdl01.ExpInvDir & ExpTableStru.PKTRN & ExpTableStru.PINO & ".MDB;"  'RT
                    Else
                        ProSinMdl01.Mdb4 = ProSinMdl01.ExpInvDir & ExpTableStru.PINO & ".MDB;"
                    End If
                End If
            End If
        End If
        ProSinMdl01.Conn4 = New Connection
        ProSinMdl01.Rs4 = New Recordset
        ProSinMdl01.Conn4.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" &
                        ProSinMdl01.Mdb4 & "Jet OLEDB:Database Password=" &
                        ProSinMdl01.PSWD & ";")
        ProSinMdl01.Rs4.CursorLocation = 2
        ' The PINOSRCN index is fixed before Open, as in OpenRs1, and all four Mdb4 paths end in
        ' ";" for the same connection string.
        ProSinMdl01.Rs4.Index = "PINOSRCN"
        ProSinMdl01.SqlString4 = "TABLE1"
        ProSinMdl01.Rs4.Open(ProSinMdl01.SqlString4, ProSinMdl01.Conn4, 1, 3, 512)
        ProSinMdl01.RsOp4 = "Y"
        ' AA1 holds the row count of the file selected above, read right after opening.
        ProSinMdl01.AA1 = ProSinMdl01.Rs4.RecordCount

    End Sub
    Public Sub OpenRs8()

        ' Dir returns an empty string when the folder is missing, so UNITFILE is created before
        ' any file in it is checked or built.
        If VB.Trim(Dir(ProSinMdl01.DistDir & "UNITFILE", FileAttribute.Directory)) = "" Then
            MkDir(ProSinMdl01.DistDir & "UNITFILE")
        End If
        ' Any earlier PINO.MDB is deleted before PiPkInvUnitFile runs, so the file opened below is
        ' never one left over from a previous call.
        If VB.Trim(Dir(ProSinMdl01.DistDir & "UNITFILE\" & ExpTableStru.PINO &
                                           ".MDB", FileAttribute.Normal)) <> "" Then
            Kill(ProSinMdl01.DistDir & "UNITFILE\" & ExpTableStru.PINO & ".MDB")
        End If
        ProSinMdl01.PiPkInvUnitFile()
        ProSinMdl01.SqlString8 = "TABLE1"
        ProSinMdl01.Mdb8 = ProSinMdl01.DistDir & "UNITFILE\" &
                    ExpTableStru.PINO & ".MDB;"
        ProSinMdl01.Conn8 = New Connection
        ProSinMdl01.Rs8 = New Recordset
        ProSinMdl01.Conn8.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" &
                        ProSinMdl01.Mdb8 & "Jet OLEDB:Database Password=" &
                        ProSinMdl01.PSWD & ";")
        ProSinMdl01.Rs8.CursorLocation = 2
        ' Rs8 uses the UNIT index, like Rs6 on UNITSTD.MDB.
        ProSinMdl01.Rs8.Index = "UNIT"
        ProSinMdl01.Rs8.Open(ProSinMdl01.SqlString8, ProSinMdl01.Conn8, 1, 3, 512)
        ProSinMdl01.RsOp8 = "Y"

    End Sub

End Class
