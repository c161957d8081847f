' Runs the setup, document-choice and exit steps of an export print form. Load resets paging
' counters and flags, clears the RsOp1 to RsOp10 open markers, titles the window from PRTFORM,
' then calls PrtDocKind to lay out a chooser of ten options and two toggle buttons for FADATA and
' FALST. CmdDocKind_Click turns the checked option plus CaseType into a PRTFORM code.
' CmdEnd_Click1 drops the Excel references, closes every recordset marked open through
' CloseRsConn, and leaves either to EXPALL or through CallPiRcReturnToPkstm. Each recordset must
' be marked "Y" when opened, or CloseRsConn will not close it.
Imports EXCEL = Microsoft.Office.Interop.Excel
Imports ADODB

Partial Public Class ExpPkInvPSpecial
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Drawing surface taken from Pic1 when the form loads.
    ''' </summary>
    Dim g As Graphics
    ''' <summary>
    ''' Paging state for PI temp records: Load sets the first shown row and first record to 1 and
    ''' allows 25 records per sheet.
    ''' </summary>
    Dim TMEA As Object, PircFst As Integer, PircShowRec As Integer, PircBgnRec As Integer, TAMT As Object, NoTitleHigh As Double
    Dim ListChg, PQChg As Object, NoItem, PiPict2 As Object
    Dim TOOLONG As String
    Dim PiFst, PiBgnRec, PiNdx As Object
    Dim SHPMRK, SKEYTYP As String
    Dim OldPiDir As String
    Dim NewPiDir As String
    Dim FSTPRT As String
    Dim PSETRTN As String
    Dim XlsOpen As String
    ''' <summary>
    ''' Excel automation objects; CmdEnd_Click1 sets all three to Nothing only when XlsOpen is "Y".
    ''' </summary>
    Dim oXL As EXCEL.Application
    Dim oBook As EXCEL.Workbook
    Dim oSheet As EXCEL.Worksheet
    Dim TaxIndex As String
    Dim PiRec, VOTP1, OTAMT, PIQTTLE, FldChr1, FldChr5, FldChr7, FldChr8, DESVAR1, EaMLen As Object
    Dim NewDci, FldChr2, PAGTRN, FldChr3, FASNME, FldChr4, FldChr6, FldChr9, FldChr10, NBRATLE2 As Object
    Dim NBRATLE3, NBRATLE1, NBRBTLE1, NBRBTLE2, NBRBTLE3, FldChr11, DefaultValue, Title, Myvalue, Message As Object
    Dim FldChr12 As Object
    Dim DEPTCODE, DEPTDIR, OPINO2, ODBGN, WrongUnitMrk, HAVEPRT, OMK3, OMK2, ToPrt, PGM As String
    Dim NBRLINE, PrintDlr, SPCMFA, NowPkNo, TOPRINT As String
    Dim TEMPQ, TTNW, TTGW, TTMEA, TTPKG, SHPBTH, TAMTINV, TAMTCBC, TAMTUDR As Double
    Dim FONTSZ2 As Single
    Dim BTL1WIDTH, BTLLEN, NcmLin, OmkLin, LW, LH, RH As Double
    Dim BndLin, BTLOK, Rect As Integer

    Sub TEXTX()
    End Sub

    ''' <summary>
    ''' Closes each numbered recordset whose RsOp flag is "Y" and sets that flag to "" so a second
    ''' call does nothing. Flags holding "N" or "" are skipped, so CallPiRcReturnToPkstm's "N" also
    ''' counts as closed.
    ''' </summary>
    Sub CloseRsConn()
        ' Outside LOCAL and AZURE each RsN has its own ConnN, so both are closed; in the Else
        ' branch only the recordset is closed, because recordsets there are opened on the shared
        ' TempConn (as CallPiRcReturnToPkstm shows).
        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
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
        Else
            If RsOp1 = "Y" Then
                Rs1.Close()
                RsOp1 = ""
            End If
            If RsOp2 = "Y" Then
                Rs2.Close()
                RsOp2 = ""
            End If
            If RsOp3 = "Y" Then
                Rs3.Close()
                RsOp3 = ""
            End If
            If RsOp4 = "Y" Then
                Rs4.Close()
                RsOp4 = ""
            End If
            If RsOp5 = "Y" Then
                Rs5.Close()
                RsOp5 = ""
            End If
            If RsOp6 = "Y" Then
                Rs6.Close()
                RsOp6 = ""
            End If
            If RsOp7 = "Y" Then
                Rs7.Close()
                RsOp7 = ""
            End If
            If RsOp8 = "Y" Then
                Rs8.Close()
                RsOp8 = ""
            End If
            If RsOp9 = "Y" Then
                Rs9.Close()
                RsOp9 = ""
            End If
            If RsOp10 = "Y" Then
                Rs10.Close()
                RsOp10 = ""
            End If
        End If
    End Sub

    ''' <summary>
    ''' Chooses the form to return to once this one closes. When PIQT is not "CMB" it opens the
    ''' PIRECORD table, seeks PINO, and if the PI record exists it sets Cmd0Trn to "2" and shows the
    ''' packing form picked by FromAorB; otherwise it shows EXPALL. In CMB mode it only closes and
    ''' shows EXPALL when PRTFORM is SKPKSP or SKINVSP.
    ''' </summary>
    Sub CallPiRcReturnToPkstm()
        If PIQT <> "CMB" Then
            'OPEN PIRCORD TABLE
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                AdoPiRcFile()
                Mdb2 = OperDir + "PIRECORD.MDB;"
                SqlString2 = "PIRECORD"
                Conn2 = New ADODB.Connection
                Rs2 = New ADODB.Recordset
                ' Jet OLEDB connection to the per-directory PIRECORD.MDB using the shared PSWD.
                Conn2.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb2 & " Jet OLEDB:Database Password=" & PSWD & ";")
                ' Seek needs a server-side cursor, an Index and a table opened directly, so the
                ' cursor location, the PINUMBER index and option 512 (adCmdTableDirect) must stay
                ' together; 1 and 3 are keyset cursor and optimistic locking.
                Rs2.CursorLocation = CursorLocationEnum.adUseServer
                Rs2.Index = "PINUMBER"
                Rs2.Open(SqlString2, Conn2, 1, 3, 512) ' ADO CURSOR OPTION
                RsOp2 = "Y"
            Else
                TempMdb = OperDir + "PIRECORD.MDB"
                TempsqlStr = "PIRECORD"
                ' CheckDbConnecting is expected to leave TempConn open, since Rs2 is opened on it
                ' right after with the same table-direct options as above.
                CheckDbConnecting()
                Rs2 = New ADODB.Recordset
                Rs2.CursorLocation = CursorLocationEnum.adUseServer
                Rs2.Index = "PINUMBER"
                Rs2.Open(TempsqlStr, TempConn, 1, 3, 512) ' ADO CURSOR OPTION
                RsOp2 = "Y"
            End If
            ' TO INITIALIZE THE PI RECORD SEEK KEY PART
            Rs2.Seek(PINO, ADODB.SeekEnum.adSeekFirstEQ)
            ' adSeekFirstEQ puts the cursor on the first row whose PINUMBER equals PINO; with no
            ' match EOF is True and the Else branch goes back to EXPALL.
            If Rs2.EOF = False Then
                Cmd0Trn = "2"
                PINO = PINO 'USED TO EXECUTE PIRCORD SQL SEARACHING COMMAND IN PkStm2 FORM
                PKNO = PKNO
                ' Rs2 is closed here and RsOp2 set to "N" before navigating, so a later
                ' CloseRsConn does not close it again.
                Rs2.Close()
                If GoVer <> "LOCAL" And GoVer <> "AZURE" Then Conn2.Close()
                RsOp2 = "N"
                Me.Close()
                ' FromAorB values B, C, D, E and F pick the packing form to reopen; any other
                ' value falls through to ExpPkStm1.
                If (FromAorB = "B") Then
                    PkFromPi.Show()
                Else
                    If (FromAorB = "C") Then
                        PkFromPi2.Show()
                    Else
                        If (FromAorB = "D") Then
                            PkStmOneScreen.Show()
                        Else
                            If (FromAorB = "E") Then
                                PkStmOneScreen2.Show()
                            Else
                                If (FromAorB = "F") Then
                                    PkStmOneScreen2RT.Show()
                                Else
                                    ExpPkStm1.Show()
                                End If
                            End If
                        End If
                    End If
                End If
            Else
                Rs2.Close()
                If GoVer <> "LOCAL" And GoVer <> "AZURE" Then Conn2.Close()
                RsOp2 = "N"
                Me.Close()
                EXPALL.Show()
            End If
        Else
            Me.Close()
            If PRTFORM = "SKPKSP" Or PRTFORM = "SKINVSP" Then
                EXPALL.Show()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Sets the starting state before the document chooser is shown. ControlHide runs with FormBgn
    ''' "Y" and that flag is set back to "N" afterward. The window size 7200 by 9600 is scaled by
    ''' ScrRate for height and ScrRate2 for width.
    ''' </summary>
    Private Sub ExpPkInvPSpecial_Load(sender As Object, e As EventArgs)
        g = Pic1.CreateGraphics
        FormBgn = "Y"
        ControlHide()
        CHANGETEXTBOXSTYLE()
        FormBgn = "N"
        Me.ImeMode = Windows.Forms.ImeMode.Alpha
        TaxIndex = ""
        PSWD = "DB_PASSWORD_PLACEHOLDER"
        PircFst = 1 'PI TEMP RECORD FIRST SHOWROW  NUMBER IS "1"
        PircShowRec = 25 'PI SHOW ON SHEET RECORD MAXMUM NUMBER
        PircBgnRec = 1 ' PI TEMP FIRST RECORD SEQ IS"1"
        FormBgn = "Y"
        ControlHide()
        FormBgn = "N"
        PQChg = "1"         'CHUECK PIRC IS CHANGE BUT NOT SAVE
        ListChg = "1"        'CHUECK PILST IS CHANGE BUT NOT SAVE
        NoItem = "N"
        PiPict2 = "N"
        AUTOOPEN = "N"
        FSTPRT = "Y"
        PSETRTN = ""
        SKEYTYP = ""
        TAMT = 0
        TMEA = 0
        SHPMRK = "N"
        TOOLONG = "N"
        NoTitleHigh = 0 'print row if title aren't include title position
        PiFst = 1
        PiBgnRec = 1
        PiNdx = "ITMREC"
        PircFst = 1 'PI TEMP RECORD FIRST SHOWROW  NUMBER IS "1"
        PircShowRec = 25 'PI SHOW ON SHEET RECORD MAXMUM NUMBER
        PircBgnRec = 1
        Text59.Text = "AUTHORIZED SIGNATURE"
        Me.Enabled = True
        Me.Visible = True
        Me.Top = 0 * ScrRate
        Me.Left = 0 * ScrRate2
        Me.Height = 7200 * ScrRate
        Me.Width = 9600 * ScrRate2
        ' All ten open markers start empty so CloseRsConn closes nothing until a recordset has
        ' really been opened.
        RsOp1 = "" : RsOp2 = "" : RsOp3 = "" : RsOp4 = "" : RsOp5 = ""
        RsOp6 = "" : RsOp7 = "" : RsOp8 = "" : RsOp9 = "" : RsOp10 = ""
        MTN = "N"
        ' The PRTFORM values tested are all different, so at most one title applies; HKSPK and
        ' SKSPINVPK share the same caption.
        If PRTFORM = "ADVFA" Then Me.Text = "通知工廠箱號送貨印表"
        If PRTFORM = "WTPRNT" Then Me.Text = "重 量 表資料印表"
        If PRTFORM = "PKPRNT" Then Me.Text = "裝 箱 單資料印表"
        If PRTFORM = "INMAIL" Then Me.Text = "商業發票傳E-MAIL"
        If PRTFORM = "INPRNT" Or PRTFORM = "INEXCEL" Or PRTFORM = "PIFBND" Then Me.Text = "商業發票資料印表"
        If PRTFORM = "PIPFT" Then Me.Text = "出貨後毛利分析印表"
        If PRTFORM = "PIPRT" Then Me.Text = "SHIPPING PROFORMA 印表"
        If PRTFORM = "QTPRT" Then Me.Text = "出貨後 PRICE LIST 印表"
        If PRTFORM = "PRCADJ" Then Me.Text = "商業發票押匯報關資料單價調整"
        If PRTFORM = "HKSPK" Then Me.Text = "裝 箱 單資料印表 [有單價及工廠]"
        If PRTFORM = "SKSPINVPK" Then Me.Text = "裝 箱 單資料印表 [有單價及工廠]"
        ' Both PI directories start at DistDir.
        OldPiDir = DistDir
        NewPiDir = DistDir
        ' Lays out the chooser last, after the form size and flags above are set.
        PrtDocKind()
    End Sub

    ''' <summary>
    ''' Sets FALST (and FADATA on a first pass) and lays out the chooser. When Cmd0Trn is "1" both
    ''' flags become "Y"; otherwise FALST is "N" if ExpInvDir + PINO + ".MDB" already exists and "Y"
    ''' if Dir returns an empty name.
    ''' </summary>
    Sub PrtDocKind()
        If (Cmd0Trn = "1") Then
            FALST = "Y"
            FADATA = "Y"
        Else
            If Dir(Trim(ExpInvDir + PINO + ".MDB"), vbNormal) <> "" Then
                FALST = "N"
            Else
                FALST = "Y"
            End If
        End If
        FramDocKind.Visible = True
        FramDocKind.Top = 100 * ScrRate
        FramDocKind.Left = 100 * ScrRate2
        FramDocKind.Width = 8800 * ScrRate2
        FramDocKind.Height = 5000 * ScrRate
        FramDocKind.Text = "請選擇您要列印的文件"
        ' Stacks OptDocKind0 to OptDocKind9 inside the frame 300 units apart: option 0 sits at
        ' 400*ScrRate and option 9 at 3100*ScrRate, all below the frame height of 5000*ScrRate.
        For i As Integer = 0 To 9 Step 1
            FramDocKind.Controls("OptDocKind" & i).Visible = True
            FramDocKind.Controls("OptDocKind" & i).Top = 100 * ScrRate + 300 * (i + 1) * ScrRate
            FramDocKind.Controls("OptDocKind" & i).Left = 100 * ScrRate2
            FramDocKind.Controls("OptDocKind" & i).Width = 4000 * ScrRate2
            FramDocKind.Controls("OptDocKind" & i).Height = 300 * ScrRate
        Next
        ' Option captions depend on CaseType; CmdDocKind_Click tests CaseType in matching
        ' branches, so a caption added here needs a PRTFORM mapping there.
        If (CaseType = "SKSPECIAL") Then OptDocKind0.Text = "澳洲 裝箱單轉 EXCEL" Else OptDocKind0.Text = ""
        If (CaseType = "SKSPECIAL") Then OptDocKind1.Text = "澳洲 INVOICE 轉 EXCEL" Else OptDocKind1.Text = ""
        OptDocKind2.Text = ""
        If (CaseType = "RT") Then OptDocKind3.Text = "裝箱單轉 EXCEL [墨西哥專用]" Else OptDocKind3.Text = ""
        OptDocKind4.Text = "裝箱單轉 EXCEL"
        OptDocKind5.Text = "INVOICE 轉 EXCEL"
        OptDocKind6.Text = "SHIPPING PROFORMA 轉 EXCEL"
        OptDocKind7.Text = "出貨後 PRICE LIST 轉 EXCEL"
        If (CaseType = "ELBEFEN") Then
            OptDocKind8.Text = "INVOICE 轉 EXCEL[工廠廠牌]"
        Else
            If (CaseType = "SKSPECIAL") Then
                OptDocKind8.Text = "裝箱單轉 EXCEL[附單價工廠]"
            Else
                If (CaseType = "NTU") Then
                    OptDocKind8.Text = "INVOICE 轉 EXCEL[收款用]"
                Else
                    If (CaseType = "RT") Then
                        OptDocKind8.Text = "INVOICE 轉 EXCEL[墨西哥專用]"
                    Else
                        OptDocKind8.Text = "目前無用途"
                    End If
                End If
            End If
        End If
        If (CaseType = "SKSPECIAL") Then
            OptDocKind9.Text = "INVOICE 轉 EXCEL [特]"
        Else
            If (CaseType = "RT") Then
                OptDocKind9.Text = "SHIPPING PROFORMA 轉 EXCEL[墨西哥專用]"
            Else
                OptDocKind9.Text = "目前無用途"
            End If
        End If
        ' OptDocKind4 (packing list to Excel) is checked by default, so a plain click on
        ' CmdDocKind gives PRTFORM "PKEXCEL".
        OptDocKind4.Checked = True
        CmdSameNo0.Visible = True
        CmdSameNo0.Left = FramDocKind.Left
        ' The buttons stack under the frame: CmdSameNo0 at 5150*ScrRate, CmdSameNo1 at
        ' 5500*ScrRate, and CmdDocKind and CmdEnd side by side at 6000*ScrRate, each half the
        ' frame width.
        CmdSameNo0.Top = FramDocKind.Top + FramDocKind.Height + 50 * ScrRate
        CmdSameNo0.Height = 400 * ScrRate
        CmdSameNo0.Width = FramDocKind.Width
        ' Each toggle's caption offers the opposite of the flag's current value; the click
        ' handlers below must keep the same flag-to-text pairing as these lines.
        If (FADATA = "Y") Then
            CmdSameNo0.Text = "如果裝箱單的附註條件與 INVOICE [不一樣] 時, 請點此一下 !!"
        Else
            CmdSameNo0.Text = "如果裝箱單的附註條件與 INVOICE 要 [一樣] 時, 請點此一下 !!"
        End If
        CmdSameNo1.Visible = True
        CmdSameNo1.Left = FramDocKind.Left
        CmdSameNo1.Top = FramDocKind.Top + FramDocKind.Height + CmdSameNo0.Height + 50 * ScrRate
        CmdSameNo1.Height = 400 * ScrRate
        CmdSameNo1.Width = FramDocKind.Width
        If (FALST = "Y") Then
            CmdSameNo1.Text = "如果裝箱單, INVOICE 數量, 單價, 品名... [不要重整] !  請點此一下 !!"
        Else
            CmdSameNo1.Text = "如果裝箱單, INVOICE 數量, 單價, 品名... [ 要重整 ] !  請點此一下 !!"
        End If
        CmdDocKind.Visible = True
        CmdDocKind.Left = FramDocKind.Left
        CmdDocKind.Top = FramDocKind.Top + FramDocKind.Height + CmdSameNo1.Height + CmdSameNo0.Height + 100 * ScrRate
        CmdDocKind.Height = 400 * ScrRate
        CmdDocKind.Width = FramDocKind.Width / 2
        CmdDocKind.Text = "選好後請點此一下繼續"
        CmdEnd.Visible = True
        CmdEnd.Left = FramDocKind.Left + FramDocKind.Width / 2
        CmdEnd.Top = FramDocKind.Top + FramDocKind.Height + CmdSameNo1.Height + CmdSameNo0.Height + 100 * ScrRate
        CmdEnd.Height = 400 * ScrRate
        CmdEnd.Width = FramDocKind.Width / 2
        CmdEnd.Text = "如要結束, 請點此一下"
    End Sub

    ''' <summary>
    ''' Flips FADATA between "Y" and "N" and swaps the caption to match, the same pairing PrtDocKind
    ''' uses.
    ''' </summary>
    Private Sub CmdSameNo0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdSameNo0.Click
        If FADATA = "Y" Then
            FADATA = "N"
            CmdSameNo0.Text = "如果裝箱單的附註條件與 INVOICE 要 [一樣] 時, 請點此一下 !!"
        Else
            FADATA = "Y"
            CmdSameNo0.Text = "如果裝箱單的附註條件與 INVOICE [不一樣] 時, 請點此一下 !!"
        End If
    End Sub

    ''' <summary>
    ''' Flips FALST between "Y" and "N" with the matching caption, so the user can override the
    ''' choice PrtDocKind made from the presence of the PI MDB file.
    ''' </summary>
    Private Sub CmdSameNo1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdSameNo1.Click
        If FALST = "Y" Then
            FALST = "N"
            CmdSameNo1.Text = "如果裝箱單, INVOICE 數量, 單價, 品名... [ 要重整 ] !  請點此一下 !!"
        Else
            FALST = "Y"
            CmdSameNo1.Text = "如果裝箱單, INVOICE 數量, 單價, 品名... [不要重整] !  請點此一下 !!"
        End If
    End Sub

    ''' <summary>
    ''' Turns the checked option into a PRTFORM code. Options 0 and 1 set their code only for
    ''' SKSPECIAL and then run PkInPiRcChk at once; options 4 to 7 set a code for any CaseType;
    ''' options 8 and 9 depend on CaseType and show a message when no case matches. Example: option
    ''' 8 with CaseType "NTU" gives "NTURMK".
    ''' </summary>
    Private Sub CmdDocKind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdDocKind.Click
        If (OptDocKind0.Checked = True) Then
            If (CaseType = "SKSPECIAL") Then
                PRTFORM = "SKPKSP"
                'GET THE UPDATE STATUS OF PIRECORD
                PkInPiRcChk()
            End If
        Else
            If (OptDocKind1.Checked = True) Then
                If (CaseType = "SKSPECIAL") Then
                    PRTFORM = "SKINVSP"
                    'GET THE UPDATE STATUS OF PIRECORD
                    PkInPiRcChk()
                End If
            Else
                If (OptDocKind2.Checked = True) Then
                Else
                    If (OptDocKind3.Checked = True) Then
                        If (CaseType = "RT") Then
                        Else
                        End If
                    Else
                        If (OptDocKind4.Checked = True) Then
                            PRTFORM = "PKEXCEL"
                        Else
                            If (OptDocKind5.Checked = True) Then
                                PRTFORM = "INEXCEL"
                            Else
                                If (OptDocKind6.Checked = True) Then
                                    PRTFORM = "PIEXCEL"
                                Else
                                    If (OptDocKind7.Checked = True) Then
                                        PRTFORM = "PRCEXCEL"
                                    Else
                                        If (OptDocKind8.Checked = True) Then
                                            If (CaseType = "ELBEFEN") Then
                                                PRTFORM = "PIFBND"
                                            Else
                                                If (CaseType = "SKSPECIAL") Then
                                                    PRTFORM = "HKSPK"
                                                Else
                                                    If (CaseType = "NTU") Then
                                                        PRTFORM = "NTURMK"
                                                    Else
                                                        If (CaseType = "RT") Then
                                                            PRTFORM = "RTMEXICO"
                                                        Else
                                                            MsgBox("YOU DIDN'T CHOOSE ANY ITEM ! PLEASE CHOOSE AN ITEM !!!")
                                                        End If
                                                    End If
                                                End If
                                            End If
                                        Else
                                            If (OptDocKind9.Checked = True) Then
                                                If (CaseType = "SKSPECIAL") Then
                                                    PRTFORM = "HKSINV"
                                                Else
                                                    If (CaseType = "RT") Then
                                                        PRTFORM = "MEXICOPI"
                                                    Else
                                                        MsgBox("YOU DIDN'T CHOOSE ANY ITEM ! PLEASE CHOOSE AN ITEM !!")
                                                    End If
                                                End If
                                            Else
                                                MsgBox("YOU DIDN'T CHOOSE ANY ITEM ! PLEASE CHOOSE AN ITEM !!!")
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
    End Sub

    ''' <summary>
    ''' Exit button. Excel references are dropped first and every open recordset is closed before
    ''' the form navigates away.
    ''' </summary>
    Private Sub CmdEnd_Click1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdEnd.Click
        If (XlsOpen = "Y") Then
            oSheet = Nothing
            oBook = Nothing
            oXL = Nothing
        End If
        CloseRsConn()
        ' In CMB mode there is no PI record to return to, so EXPALL is shown directly; otherwise
        ' CallPiRcReturnToPkstm reopens PIRECORD to choose the form to go back to.
        If PIQT = "CMB" Then
            Me.Close()
            EXPALL.Show()
        Else
            Me.Close()
            CallPiRcReturnToPkstm()
        End If
    End Sub

    ''' <summary>
    ''' Shows the progress panel with its bar reset to 0. The bar is docked to the panel's top edge,
    ''' so only its height is set, and the label's position is computed as an offset from the
    ''' panel's Top and Left.
    ''' </summary>
    Sub ShowProgressBar()
        PanelBar.Visible = True : PanelBar.BorderStyle = BorderStyle.Fixed3D
        PanelBar.BackColor = Color.Azure
        PanelBar.Top = ScrRate * 500 : PanelBar.Left = ScrRate2 * 100
        PanelBar.Width = ScrRate2 * 5000 : PanelBar.Height = ScrRate * 2000
        ProgressBar1.Visible = True : ProgressBar1.Width = PanelBar.Width
        ProgressBar1.Dock = DockStyle.Top : ProgressBar1.Height = ScrRate * 200
        ProgressBar1.Value = 0
        LabelBar.Visible = True : LabelBar.Top = PanelBar.Top + ScrRate * 500
        LabelBar.Left = PanelBar.Left + ScrRate2 * 200 : LabelBar.ForeColor = Color.Blue
    End Sub
End Class
