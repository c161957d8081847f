' Lets the user pick a document type to print and opens ADO recordsets over password-protected Jet
' databases. On load the form sets its defaults and a title that depends on PRTFORM, then
' PrtDocKind builds the option list. CmdDocKind_Click turns the checked option back into a PRTFORM
' code and hands off to PkInPiRcChk. Each OpenRsN sub prepares its file, opens a table and sets
' its RsOpN flag to "Y". CloseRsConn closes the recordset and connection of every flagged slot
' from 1 to 10 and clears the flag. PkBthChoose sets PKTRN and PK1ST from the numbered packing
' files on disk.
Imports Microsoft.VisualBasic.strings
Imports Microsoft.VisualBasic
Imports System.IO
Imports System.Runtime.InteropServices
Imports ADODB
Imports ADOX
Imports ac = Microsoft.Office.Interop.Access
Imports MSAccess = Microsoft.Office.Interop.Access
Imports System.Data.OleDb
Imports msexcel = Microsoft.Office.Interop.Excel
Imports msword = Microsoft.Office.Interop.Word
Imports JRO
Partial Public Class OldOrigin
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set in the load handler from Pic1.CreateGraphics, so it draws on that picture box.
    ''' </summary>
    Private g As Graphics
    Private TMEA As Object
    Private PircFst As Integer
    Private PircShowRec As Integer
    Private PircBgnRec As Integer
    Private TAMT As Object
    Private ListChg As Object
    Private PQChg As Object
    Private NoItem As Object
    Private PiPict2 As Object
    Private AUTOOPEN As Object
    ''' <summary>
    ''' Both are set to DistDir on load; OpenRs3 builds its OPERATE paths from NewPiDir.
    ''' </summary>
    Private OldPiDir As String
    Private NewPiDir As String
    ''' <summary>
    ''' OPKTRN keeps PKTRN as it was on entry to PkBthChoose; NewPkTrn holds the highest run of
    ''' packing files found there.
    ''' </summary>
    Private OPKTRN As Integer
    Private NewPkTrn As Integer
    Private FSTPRT As String
    Private PSETRTN As String

Public Sub TEXTX()

End Sub

''' <summary>
''' Each slot is closed only when its flag is "Y", so calling this twice, or before anything is
''' opened, does nothing more. The recordset is closed before its connection, and the flag is
''' cleared so the next OpenRsN can reuse the slot.
''' </summary>
Public Sub CloseRsConn()
    If RsOp1 = "Y" Then
        Rs1.Close()
        Conn1.Close()
        RsOp1 = ""
    End If
    If RsOp2 = "Y" Then
        Rs2.Close()
        Conn2.Close()
        RsOp2 = ""
    End If
    If RsOp3 = "Y" Then
        Rs3.Close()
        Conn3.Close()
        RsOp3 = ""
    End If
    If RsOp4 = "Y" Then
        Rs4.Close()
        Conn4.Close()
        RsOp4 = ""
    End If
    If RsOp5 = "Y" Then
        Rs5.Close()
        Conn5.Close()
        RsOp5 = ""
    End If
    If RsOp6 = "Y" Then
        Rs6.Close()
        Conn6.Close()
        RsOp6 = ""
    End If
    If RsOp7 = "Y" Then
        Rs7.Close()
        Conn7.Close()
        RsOp7 = ""
    End If
    If RsOp8 = "Y" Then
        Rs8.Close()
        Conn8.Close()
        RsOp8 = ""
    End If
    If RsOp9 = "Y" Then
        Rs9.Close()
        Conn9.Close()
        RsOp9 = ""
    End If
    If RsOp10 = "Y" Then
        Rs10.Close()
        Conn10.Close()
        RsOp10 = ""
    End If
End Sub

Private Sub ExpOrigin_Load(ByVal sender As Object, ByVal e As System.EventArgs)
    g = Pic1.CreateGraphics

    ' FormBgn is "Y" only while ControlHide and CHANGETEXTBOXSTYLE run, then goes back to "N".
    FormBgn = "Y" : ControlHide() : CHANGETEXTBOXSTYLE() : FormBgn = "N"
    Me.ImeMode = ImeMode.Alpha : RsOp1 = "" : PircFst = 1 : PircShowRec = 25 : PircBgnRec = 1 : PQChg = "1" : ListChg = "1"
    NoItem = "N" : PiPict2 = "N" : AUTOOPEN = "N" : FSTPRT = "Y" : PSETRTN = "" : TAMT = 0 : TMEA = 0 : KillMdb = ""
    ' Sizes are in base units scaled by ScrRate (vertical) and ScrRate2 (horizontal), so 7200 by
    ' 9600 grows or shrinks with the screen.
    Me.Visible = True : Me.Top = ScrRate * 0 : Me.Left = 0 : Me.Height = ScrRate * 7200 : Me.Width = ScrRate2 * 9600
    ' A PRTFORM value not listed here leaves the form title as it was.
    If PRTFORM = "ORIGEN" Then Me.Text = "原產地證明印表 [全國商總]"
    If PRTFORM = "ORIGEB" Then Me.Text = "原產地證明印表 [省商會]"
    If PRTFORM = "ORIGEC" Then Me.Text = "原產地證明印表 [北市商會]"
    If PRTFORM = "JALRINEX" Then Me.Text = "JALRINEX 印表 "
    If PRTFORM = "XLSCBC" Then Me.Text = "JALRINEX 轉 EXCEL "
    If PRTFORM = "SO" Then Me.Text = "S/O 印表 "
    If PRTFORM = "INSU" Then Me.Text = "要保書 印表 "
    If PRTFORM = "CMBSO" Then Me.Text = "S/O 印表 [合併單]"
    If PRTFORM = "CMBINSU" Then Me.Text = "要保書 印表  [合併單]"
    OldPiDir = DistDir : NewPiDir = DistDir
    PrtDocKind()
End Sub

Public Sub PrtDocKind()
    ControlHide()
    ' While FALST is "Y", OpenRs4 calls AdoInFile before it opens its table.
    FALST = "Y"
    FramDocKind.Visible = True
    FramDocKind.Top = 0 * ScrRate
    FramDocKind.Left = 100 * ScrRate2
    FramDocKind.Width = 9600 * ScrRate2
    FramDocKind.Height = 5600 * ScrRate
    FramDocKind.Text = "請選擇您要列印的文件"
    ' The ten buttons are looked up by the name OptDocKind0 to OptDocKind9 and stacked 300 units
    ' apart, so i = 0 sits at 300*ScrRate and i = 9 at 3000*ScrRate.
    For i As Integer = 0 To 9
        FramDocKind.Controls("OptDocKind" & i).Visible = True
        FramDocKind.Controls("OptDocKind" & i).Top = 0 * ScrRate + 300 * (i + 1) * ScrRate
        FramDocKind.Controls("OptDocKind" & i).Left = 100 * ScrRate2
        FramDocKind.Controls("OptDocKind" & i).Width = 4000 * ScrRate2
        FramDocKind.Controls("OptDocKind" & i).Height = 300 * ScrRate
    Next i
    OptDocKind0.Text = ""
    OptDocKind1.Text = ""
    OptDocKind2.Text = ""
    OptDocKind3.Text = "印 JALRINEX INVOICE"
    OptDocKind4.Text = "JALRINEX 轉 EXCEL "
    ' Only CaseType "RT" gets the S/O and insurance options; the combined wording appears when
    ' PRTFORM is already one of the CMB codes.
    If CaseType = "RT" Then
        If PRTFORM = "CMBSO" Or PRTFORM = "CMBINSU" Then
            OptDocKind5.Text = "印 S/O 申請書 [合併單]"
            OptDocKind6.Text = "印保險要保書 [合併單]"
        Else
            OptDocKind5.Text = "印 S/O 申請書 "
            OptDocKind6.Text = "印保險要保書 "
        End If
    Else
        OptDocKind5.Text = ""
        OptDocKind6.Text = "目前無用途"
    End If
    OptDocKind7.Text = "目前無用途"
    OptDocKind8.Text = "目前無用途"
    OptDocKind9.Text = "目前無用途"
    ' The preselected option follows the incoming PRTFORM: SO or CMBSO checks option 5, INSU or
    ' CMBINSU checks option 6, and anything else checks option 4.
    If PRTFORM = "SO" Or PRTFORM = "CMBSO" Then
        OptDocKind5.Checked = True
    Else
        If PRTFORM = "INSU" Or PRTFORM = "CMBINSU" Then
            OptDocKind6.Checked = True
        Else
            OptDocKind4.Checked = True
        End If
    End If

    ' CmdSameNo1 spans the full width 50 units below the frame; CmdDocKind and CmdEnd share the
    ' next row, each half as wide.
    CmdSameNo1.Visible = True : CmdSameNo1.Left = FramDocKind.Left : CmdSameNo1.Top = FramDocKind.Top + FramDocKind.Height + 50 * ScrRate
    CmdSameNo1.Height = 400 * ScrRate : CmdSameNo1.Width = FramDocKind.Width
    CmdSameNo1.Text = "如果裝箱單, INVOICE 數量, 單價, 品名... [不要重整] !  請點此一下 !!"

    CmdDocKind.Visible = True : CmdDocKind.Left = FramDocKind.Left : CmdDocKind.Top = FramDocKind.Top + FramDocKind.Height + CmdSameNo1.Height + 100 * ScrRate
    CmdDocKind.Height = 400 * ScrRate : CmdDocKind.Width = FramDocKind.Width / 2
    CmdDocKind.Text = "選好後請點此一下繼續"

    CmdEnd.Visible = True : CmdEnd.Left = FramDocKind.Left + FramDocKind.Width / 2 : CmdEnd.Top = FramDocKind.Top + FramDocKind.Height + CmdSameNo1.Height + 100 * ScrRate
    CmdEnd.Height = 400 * ScrRate : CmdEnd.Width = FramDocKind.Width / 2
    CmdEnd.Text = "如要結束, 請點此一下"
End Sub

Private Sub CmdDocKind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdDocKind.Click
    ' ------ DOCUMENT KIND SELECT  -------
    If OptDocKind0.Checked = True Then
        ' Options 0 and 1 both choose ORIGEN.
        PRTFORM = "ORIGEN" : PkInPiRcChk()
    Else
        If OptDocKind1.Checked = True Then
            PRTFORM = "ORIGEN" : PkInPiRcChk()
        Else
            If OptDocKind2.Checked = True Then
                PRTFORM = "WTPRNT" : PkInPiRcChk()
            Else
                If OptDocKind3.Checked = True Then
                    PRTFORM = "JALRINEX" : PkInPiRcChk()
                Else
                    If OptDocKind4.Checked = True Then
                        PRTFORM = "XLSCBC" : PkInPiRcChk()
                    Else
                        If OptDocKind5.Checked = True Then
                            ' A combined code that is already set stays as it is, so CMBSO is not
                            ' turned into SO; the same holds for CMBINSU below.
                            If PRTFORM = "CMBSO" Then
                                PRTFORM = "CMBSO"
                            Else
                                PRTFORM = "SO"
                            End If
                            PkInPiRcChk()
                        Else
                            If OptDocKind6.Checked = True Then
                                If PRTFORM = "CMBINSU" Then
                                    PRTFORM = "CMBINSU"
                                Else
                                    PRTFORM = "INSU"
                                End If
                                PkInPiRcChk()
                            Else
                                ' With no option checked, the form closes and control goes back to
                                ' EXPALL with Cmd0Trn set to "2".
                                MsgBox("YOU DIDN'T CHOOSE ANY ITEM !")
                                Me.Visible = False
                                Me.Close()
                                Cmd0Trn = "2"
                                EXPALL.Show() : Exit Sub
                            End If
                        End If
                    End If
                End If
            End If
        End If
    End If
End Sub

Private Sub CmdEnd_Click1(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmdEnd.Click
    ' Open recordsets are closed before the form closes, and control then goes back to EXPALL.
    Para = "NOCMB"
    ControlHide()
    Call CloseRsConn()
    Me.Close() : EXPALL.Show() : Exit Sub
End Sub

''' <summary>
''' Tries file names of the form number followed by PINO in OPKDIR, counting up from 1 until one is
''' missing. If 1 and 2 exist but 3 does not, NewPkTrn ends as 2; if none exists it is 0. PKNO is
''' left holding the last name tried.
''' </summary>
Public Sub PkBthChoose()
    ' TblName keeps the PKNO value from before the loop overwrites it.
    TblName = PKNO
    OPKTRN = PKTRN
    Dim PK As Integer = 1
    Do While PK <> 0
        PKNO = Format(PK, "##") + PINO
        If Trim(Dir(OPKDIR & PKNO & ".MDB")) <> "" Then
            NewPkTrn = PK
            PK = PK + 1
        Else
            If PK = 1 Then NewPkTrn = 0
            PK = 0
        End If
    Loop
    ' Nothing found while PKTRN was 1 means no packing file exists yet, so the form closes and
    ' control returns to EXPALL.
    If OPKTRN = 1 And NewPkTrn = 0 Then
        MsgBox("此份訂單尚未做過裝箱單 !!!!!!") : CloseRsConn()
        Me.Close() : Cmd0Trn = "2" : EXPALL.Show()
    Else
        If OPKTRN = 1 And NewPkTrn = 1 Then
            PK1ST = "Y"
        Else
            PK1ST = "N"
            ' PKTRN takes the larger of the two counts, for example OPKTRN 3 and NewPkTrn 2 give
            ' "3".
            If NewPkTrn >= OPKTRN Then
                PKTRN = Format(NewPkTrn, "##")
            Else
                PKTRN = Format(OPKTRN, "##")
            End If
        End If
    End If
End Sub

Public Sub OpenRs1()
    '------------ OPEN TABLE1 ------------ 
    If PIQT = "CMB" Then
        TblName = "TABLE1"
        ' The trailing ";" ends the Data Source entry, so the password key added in the connection
        ' string starts a new entry.
        Mdb1 = ExpCmbPkDir & PKNO & ".MDB" & ";"
    Else
        TblName = "TABLE1"
        AdoPkFile() : Mdb1 = OPKDIR & PKNO & ".MDB" & ";"
    End If
    SqlString1 = "TABLE1"
    Conn1 = New ConnectionClass
    Rs1 = New RecordsetClass
    Conn1.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb1 & _
          "Jet OLEDB:Database Password=" & PSWD & ";")
    ' The ADO arguments are keyset cursor (1), optimistic locking (3) and direct table access
    ' (512); with Jet, an Index can only be used with a server-side cursor (2) and direct table
    ' access, and it must be set before Open.
    Rs1.CursorLocation = 2 : Rs1.Index = "PIODNB"
    Rs1.Open(SqlString1, Conn1, 1, 3, 512)
    RsOp1 = "Y"
End Sub

Public Sub OpenRs3()
    ' OPIDIR and OperDir are assigned before AdoPiFile is called, and the Mdb3 path below is built
    ' from OPIDIR.
    OPIDIR = NewPiDir & "OPERATE\PI-FILE\" : OperDir = NewPiDir & "OPERATE\" : TblName = "TABLE1" : AdoPiFile()
    Mdb3 = OPIDIR & Trim(PINO) & ".MDB" & ";"
    Conn3 = New ConnectionClass : Rs3 = New RecordsetClass
    Conn3.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb3 & _
          "Jet OLEDB:Database Password=" & PSWD & ";")
    ' No Index is set here, unlike the other opens in this class.
    Rs3.CursorLocation = 2
    SqlString3 = "TABLE1"
    Rs3.Open(SqlString3, Conn3, 1, 3, 512)
    RsOp3 = "Y"
End Sub

Public Sub OpenRs6()
    '------------ OPEN TABLE6 ------------
    UnitStdFile() : Mdb6 = DistDir & "UNITFILE\UNITSTD.MDB" & ";"
    SqlString6 = "TABLE1" : Conn6 = New ConnectionClass : Rs6 = New RecordsetClass
    Conn6.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb6 & _
          "Jet OLEDB:Database Password=" & PSWD & ";")
    Rs6.CursorLocation = 2 : Rs6.Index = "UNIT" : Rs6.Open(SqlString6, Conn6, 1, 3, 512)
    RsOp6 = "Y"
End Sub

Public Sub OpenRs4()
    '------------ OPEN TABLE4 ------------
    If PIQT = "CMB" Then
        ' The source folder depends on two things: whether the case is combined (PIQT "CMB") and
        ' whether CaseType is one of STA, STB or STM. CC and CC1 are set only for the AdoInFile
        ' call and are then cleared.
        If CaseType = "STA" Or CaseType = "STB" Or CaseType = "STM" Then
            CC = "CMB" : CC1 = "ST" : TblName = "TABLE1"
            If FALST = "Y" Then AdoInFile()
            CC = "" : CC1 = ""
            Mdb4 = CmbInvDir & PINO & ".MDB" & ";"
        Else
            CC = "CMB" : TblName = "TABLE1"
            If FALST = "Y" Then AdoInFile()
            CC = ""
            Mdb4 = ExpCmbInvDir & PINO & ".MDB" & ";"
        End If
    Else
        If CaseType = "STA" Or CaseType = "STB" Or CaseType = "STM" Then
            CC1 = "ST" : TblName = "TABLE1"
            If FALST = "Y" Then AdoInFile()
            CC1 = ""
            Mdb4 = StTemInvDir & PINO & ".MDB" & ";"
        Else
            CC1 = ""
            TblName = "TABLE1"
            If FALST = "Y" Then AdoInFile()
            CC1 = ""
            Mdb4 = ExpInvDir & PINO & ".MDB" & ";"
        End If
    End If
    Conn4 = New ConnectionClass : Rs4 = New RecordsetClass
    Conn4.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb4 & _
          "Jet OLEDB:Database Password=" & PSWD & ";")
    ' Records are ordered by the PINOSRCN index.
    Rs4.CursorLocation = 2 : Rs4.Index = "PINOSRCN"
    SqlString4 = "TABLE1" : Rs4.Open(SqlString4, Conn4, 1, 3, 512)
    RsOp4 = "Y"
End Sub

Public Sub OpenRs8()
    '------------ OPEN TABLE8 ------------ 
    If Trim(Dir("C:\TOPEXP\UNITFILE\", FileAttribute.Directory)) = "" Then
        MkDir("C:\TOPEXP\UNITFILE\")
    End If
    ' Any earlier file for this PINO is deleted, so the table opened below comes from the new file
    ' that PiPkInvUnitFile writes.
    If Trim(Dir("C:\TOPEXP\UNITFILE\" & PINO & ".MDB")) <> "" Then
        Kill("C:\TOPEXP\UNITFILE\" & PINO & ".MDB")
    End If
    PiPkInvUnitFile()
    SqlString8 = "TABLE1" : Mdb8 = "C:\TOPEXP\UNITFILE\" & PINO & ".MDB" & ";"
    Conn8 = New ConnectionClass : Rs8 = New RecordsetClass
    Conn8.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb8 & _
          "Jet OLEDB:Database Password=" & PSWD & ";")
    Rs8.CursorLocation = 2
    Rs8.Index = "UNIT" : Rs8.Open(SqlString8, Conn8, 1, 3, 512)
    RsOp8 = "Y"
End Sub

Public Sub OpenRs29()
    '-- OPEN RS29 -------------- C/O CUSTOMER -------
    AdoCstmList()
    Mdb29 = OCstmDir & "CSTMLIST.MDB" & ";"
    Conn29 = New ConnectionClass : Rs29 = New RecordsetClass
    Conn29.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb29 & _
                      "Jet OLEDB:Database Password=" & PSWD & ";")
    Rs29.CursorLocation = 2 : Rs29.Index = "SNME"
    SqlString29 = "CSTMLIST" : Rs29.Open(SqlString29, Conn29, 1, 3, 512)
    RsOp29 = "Y"
End Sub

End Class
