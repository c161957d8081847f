' Sets up a print form's "choose a document" screen and sends the user back to the right form
' afterwards. On load the form resets its counters and its open-recordset flags, takes its caption
' from ExpTableStru.PRTFORM, and calls PrtDocKind. PrtDocKind sets the FALST and FADATA flags,
' lays out ten option buttons and four command buttons, and labels them by CaseType. The two
' CmdSameNo click handlers toggle those same flags and keep their captions matched. CloseRsConn
' and CallPiRcReturnToPkstm share the RsOp flags with the rest of the class: "Y" means that
' recordset is open, and outside LOCAL/AZURE mode its own connection is open too.
Imports ADODB
Partial Public Class ExpPkInvP
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set from Pic1.CreateGraphics in ExpPkInvP_Load, so it is tied to Pic1 as the form first
    ''' loads.
    ''' </summary>
    Dim g As System.Drawing.Graphics
    ''' <summary>
    ''' ExpPkInvP_Load sets this trio to 1, 25 and 1, and it does so twice.
    ''' </summary>
    Dim PircFst As Int32
    Dim PircShowRec As Int32
    Dim PircBgnRec As Int32

    Dim NoTitleHigh As Double

    ''' <summary>
    ''' These have no type, so they are Object; Load puts the strings "1", "1" and "N" in them.
    ''' </summary>
    Dim ListChg
    Dim PQChg
    Dim NoItem

    Dim PiPict2
    Dim TOOLONG As String
    Dim PiFst
    Dim PiBgnRec
    Dim PiNdx

    Dim SHPMRK As String
    Dim SKEYTYP As String
    Dim OldPiDir As String
    Dim NewPiDir As String
  
    Dim FSTPRT As String
    Dim PSETRTN As String
    Dim TaxIndex As String
    ''' <summary>
    ''' In VB.NET the trailing As applies to every name in the list, so all of these are String; the
    ''' same holds for the Object and Double lists below.
    ''' </summary>
    Dim DEPTCODE, DEPTDIR, OPINO2, ODBGN, WrongUnitMrk, MOTODR, NBRLINE, PrintDlr, OMFA, SPCMFA As String
    Dim NowPkNo, ToPrt, OMK3, OMK2 As String
    Dim PiRec, VOTP1, OTAMT, PIQTTLE, DifLen, DESVAR1, TtlWidth, NBRATLE3, NBRATLE1, NBRATLE2 As Object
    Dim NBRBTLE1, NBRBTLE2, NBRBTLE3, FASNME, FldLen20, FldLen21, FldLen22, FldLen23, FldLen24, FldLen25 As Object
    Dim SAMT, Message, DefaultValue, Title, Myvalue, NewDci As Object
    Dim TEMPQ, TTNW, TTGW, TTMEA, TTPKG, SHPBTH, TAMTINV, TAMTCBC, TAMTUDR, BTLLEN As Double
    Dim BTL1WIDTH, NcmLin, OmkLin As Double
    Dim FONTSZ2 As Single
    Dim BndLin, BTLOK As Integer
    Sub TEXTX()
    End Sub

    ''' <summary>
    ''' Closes every recordset whose RsOp flag is "Y" and clears the flag, so calling it twice does
    ''' not close anything twice. A flag of "N" or "" is skipped.
    ''' </summary>
    Sub CloseRsConn()
        ' Outside LOCAL/AZURE each recordset has its own ConnN, so the connection is closed with
        ' it. In LOCAL/AZURE mode recordsets open on the TempConn set by CheckDbConnecting, which
        ' this method leaves open.
        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
            ' In a single-line If, the statements after the colons belong to the If, so the close
            ' calls and the flag reset run only when the flag is "Y".
            If RsOp1 = "Y" Then Rs1.Close() : Conn1.Close() : RsOp1 = ""
            If RsOp2 = "Y" Then Rs2.Close() : Conn2.Close() : RsOp2 = ""
            If RsOp3 = "Y" Then Rs3.Close() : Conn3.Close() : RsOp3 = ""
            If RsOp4 = "Y" Then Rs4.Close() : Conn4.Close() : RsOp4 = ""
            If RsOp5 = "Y" Then Rs5.Close() : Conn5.Close() : RsOp5 = ""
            If RsOp6 = "Y" Then Rs6.Close() : Conn6.Close() : RsOp6 = ""
            If RsOp7 = "Y" Then Rs7.Close() : Conn7.Close() : RsOp7 = ""
            If RsOp8 = "Y" Then Rs8.Close() : Conn8.Close() : RsOp8 = ""
            If RsOp9 = "Y" Then Rs9.Close() : Conn9.Close() : RsOp9 = ""
            If RsOp10 = "Y" Then Rs10.Close() : Conn10.Close() : RsOp10 = ""
        Else
            If RsOp1 = "Y" Then Rs1.Close() : RsOp1 = ""
            If RsOp2 = "Y" Then Rs2.Close() : RsOp2 = ""
            If RsOp3 = "Y" Then Rs3.Close() : RsOp3 = ""
            If RsOp4 = "Y" Then Rs4.Close() : RsOp4 = ""
            If RsOp5 = "Y" Then Rs5.Close() : RsOp5 = ""
            If RsOp6 = "Y" Then Rs6.Close() : RsOp6 = ""
            If RsOp7 = "Y" Then Rs7.Close() : RsOp7 = ""
            If RsOp8 = "Y" Then Rs8.Close() : RsOp8 = ""
            If RsOp9 = "Y" Then Rs9.Close() : RsOp9 = ""
            If RsOp10 = "Y" Then Rs10.Close() : RsOp10 = ""
        End If
    End Sub

    ''' <summary>
    ''' Looks up the current ExpTableStru.PINO in the PIRECORD table and picks the next form. On a
    ''' match it opens the packing form chosen by FromAorB; with no match, or in CMB mode for SASO
    ''' print forms, it opens EXPALL.
    ''' </summary>
    Sub CallPiRcReturnToPkstm()
        If ExpTableStru.PIQT <> "CMB" Then
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                ExpTableStru.AdoPiRcFile()
                ' The Jet connection string joins this path directly to " Jet OLEDB:...", so the
                ' trailing semicolon here is what separates the two keywords.
                Mdb2 = OperDir & "PIRECORD.MDB;"
                SqlString2 = "PIRECORD"
                Conn2 = New ADODB.Connection
                Rs2 = New ADODB.Recordset
                Conn2.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & _
                 Mdb2 & " Jet OLEDB:Database Password=" & PSWD & ";")
                Rs2.CursorLocation = ADODB.CursorLocationEnum.adUseServer
                ' Seek needs a server-side cursor, a table-direct open and a named index, so these
                ' three settings must come before Open.
                Rs2.Index = "PINUMBER"
                Rs2.Open(SqlString2, Conn2, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
                RsOp2 = "Y"
            Else
                TempMdb = OperDir + "PIRECORD.MDB"
                TempsqlStr = "PIRECORD"
                CheckDbConnecting()
                Rs2 = New ADODB.Recordset
                Rs2.CursorLocation = ADODB.CursorLocationEnum.adUseServer
                Rs2.Index = "PINUMBER"
                Rs2.Open(TempsqlStr, TempConn, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
                RsOp2 = "Y"
            End If

            ' adSeekFirstEQ moves to the first row whose PINUMBER key equals PINO; on no match EOF
            ' is True.
            Rs2.Seek(ExpTableStru.PINO, SeekEnum.adSeekFirstEQ)
            If Rs2.EOF = False Then
                ' Cmd0Trn "2" is passed to the next form. PrtDocKind treats any value other than
                ' "1" by checking for the PINO .MDB file instead of forcing both flags to "Y".
                ExpTableStru.Cmd0Trn = "2"
                ExpTableStru.PINO = ExpTableStru.PINO
                ExpTableStru.PKNO = ExpTableStru.PKNO
                Rs2.Close()
                If GoVer <> "LOCAL" And GoVer <> "AZURE" Then Conn2.Close()
                ' "N" also stops CloseRsConn from closing Rs2 again.
                RsOp2 = "N"
                ' The form closes before the next one is shown. Values for the next form travel
                ' only through ExpTableStru.
                Me.Close()
                ' Maps FromAorB to a form: "B" PkFromPi, "C" PkFromPi2, "D" PkStmOneScreen, "E"
                ' PkStmOneScreen2, "F" PkStmOneScreen2RT. Any other value, empty included, opens
                ' ExpPkStm1.
                If ExpTableStru.FromAorB = "B" Then
                    PkFromPi.Show()
                Else
                    If ExpTableStru.FromAorB = "C" Then
                        PkFromPi2.Show()
                    Else
                        If ExpTableStru.FromAorB = "D" Then
                            PkStmOneScreen.Show()
                        Else
                            If ExpTableStru.FromAorB = "E" Then
                                PkStmOneScreen2.Show()
                            Else
                                If ExpTableStru.FromAorB = "F" Then
                                    PkStmOneScreen2RT.Show()
                                Else
                                    ExpPkStm1.Show()
                                End If
                            End If
                        End If
                    End If
                End If
            Else
                ' no pino file condition
                Rs2.Close()
                If GoVer <> "LOCAL" And GoVer <> "AZURE" Then Conn2.Close()
                RsOp2 = "N"
                Me.Close()
                EXPALL.Show()
            End If
        Else
            'cmb
            Me.Close()
            ' In CMB mode only SASOPK and SASOINV open EXPALL. For any other print form this
            ' closes the form and opens nothing.
            If ExpTableStru.PRTFORM = "SASOPK" Or ExpTableStru.PRTFORM = "SASOINV" Then
                EXPALL.Show()
            Else

            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs once when the form opens. It resets state, sizes the form, and then shows the document
    ''' choice through PrtDocKind.
    ''' </summary>
    Private Sub ExpPkInvP_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        'PIC1 
        g = Pic1.CreateGraphics
        ' FormBgn is "Y" only while ControlHide and CHANGETEXTBOXSTYLE run, and is set back to "N"
        ' afterwards.
        FormBgn = "Y"
        ControlHide()
        CHANGETEXTBOXSTYLE()
        FormBgn = "N"
        Me.ImeMode = Windows.Forms.ImeMode.Alpha
        TaxIndex = ""
        PSWD = "<DB_PASSWORD>"
        PircFst = 1
        PircShowRec = 25
        PircBgnRec = 1
        FormBgn = "Y"
        ControlHide()
        FormBgn = "N"
        PQChg = "1"
        ListChg = "1"
        NoItem = "N"
        PiPict2 = "N"
        ExpTableStru.AUTOOPEN = "N"
        FSTPRT = "Y"
        PSETRTN = ""
        SKEYTYP = ""
        TAMT = 0
        TMEA = 0
        SHPMRK = "N"
        TOOLONG = "N"

        NoTitleHigh = 0
        PiFst = 1
        PiBgnRec = 1
        PiNdx = "ITMREC"
        PircFst = 1
        PircShowRec = 25
        PircBgnRec = 1
        Text59.Text = "AUTHORIZED SIGNATURE"
        With Me
            .Enabled = True
            .Visible = True
            ' Form size is 9600 by 7200 units, scaled by ScrRate2 for horizontal values and
            ' ScrRate for vertical ones. The same pairing is used for all layout in PrtDocKind.
            .Top = ScrRate * 0
            .Left = ScrRate2 * 0
            .Height = ScrRate * 7200
            .Width = ScrRate2 * 9600
        End With
        ' Clearing every RsOp flag keeps CloseRsConn from closing recordsets this form has not
        ' opened.
        RsOp1 = ""
        RsOp2 = ""
        RsOp3 = ""
        RsOp4 = ""
        RsOp5 = ""
        RsOp6 = ""
        RsOp7 = ""
        RsOp8 = ""
        RsOp9 = ""
        RsOp10 = ""
        ExpTableStru.MTN = "N"
        ' The caption depends on PRTFORM. A value not listed here keeps the caption the form
        ' already has.
        If ExpTableStru.PRTFORM = "ADVFA" Then Text = "通知工廠箱號送貨印表"
        If ExpTableStru.PRTFORM = "WTPRNT" Then Text = "重 量 表資料印表"
        If ExpTableStru.PRTFORM = "PKPRNT" Then Text = "裝 箱 單資料印表"
        If ExpTableStru.PRTFORM = "INMAIL" Then Text = "商業發票傳E-MAIL"
        If ExpTableStru.PRTFORM = "INPRNT" Or ExpTableStru.PRTFORM = "INEXCEL" Or ExpTableStru.PRTFORM = "PIFBND" Then Text = "商業發票資料印表"
        If ExpTableStru.PRTFORM = "PIPFT" Then Text = "出貨後毛利分析印表"
        If ExpTableStru.PRTFORM = "PIPRT" Then Text = "SHIPPING PROFORMA 印表"
        If ExpTableStru.PRTFORM = "QTPRT" Then Text = "出貨後 PRICE LIST 印表"
        If ExpTableStru.PRTFORM = "PRCADJ" Then Text = "商業發票押匯報關資料單價調整"
        If ExpTableStru.PRTFORM = "HKSPK" Then Text = "裝 箱 單資料印表 [有單價及工廠]"
        OldPiDir = DistDir
        NewPiDir = DistDir
        PrtDocKind()
    End Sub

    ''' <summary>
    ''' Sets FALST and FADATA, then builds the document choice screen. Cmd0Trn "1" sets both flags
    ''' to "Y". Otherwise FALST is "N" if ExpInvDir &amp; PINO &amp; ".MDB" exists and "Y" if not,
    ''' and FADATA is left unchanged.
    ''' </summary>
    Sub PrtDocKind()
        If ExpTableStru.Cmd0Trn = "1" Then
            ExpTableStru.FALST = "Y"
            ExpTableStru.FADATA = "Y"
        Else
            ' Dir returns "" when no file matches, so an empty result means the per-PINO database
            ' file does not exist.
            If Dir(Trim(ExpInvDir + ExpTableStru.PINO + ".MDB")) <> "" Then
                ExpTableStru.FALST = "N"
            Else
                ExpTableStru.FALST = "Y"
            End If
        End If
        FramDocKind.Visible = True
        FramDocKind.Top = 100 * ScrRate
        FramDocKind.Left = 100 * ScrRate2
        FramDocKind.Width = 8800 * ScrRate2
        FramDocKind.Height = 5000 * ScrRate
        FramDocKind.Text = "請選擇您要列印的文件"
        ' Option buttons OptDocKind0..9 are found by name and stacked 300 units apart. With
        ' ScrRate 1, index 0 is at 400 and index 9 at 3100, all inside the frame's 5000 height.
        For i As Integer = 0 To 10 - 1
            FramDocKind.Controls.Item("OptDocKind" & CStr(i)).Visible = True
            FramDocKind.Controls.Item("OptDocKind" & CStr(i)).Top = 100 * ScrRate + (300 * (i + 1)) * ScrRate
            FramDocKind.Controls.Item("OptDocKind" & CStr(i)).Left = 100 * ScrRate2
            FramDocKind.Controls.Item("OptDocKind" & CStr(i)).Width = 4000 * ScrRate2
            FramDocKind.Controls.Item("OptDocKind" & CStr(i)).Height = 300 * ScrRate
        Next
        If CaseType = "HKS" Then
            OptDocKind0.Text = "SASO 裝箱單轉 EXCEL"
            OptDocKind1.Text = "SASO INVOICE 轉 EXCEL"
        Else
            If CaseType = "SOIKON" Then
                OptDocKind0.Text = "澳洲 裝箱單轉 EXCEL"
                OptDocKind1.Text = "澳洲 INVOICE 轉 EXCEL"
            Else
                OptDocKind0.Text = ""
                OptDocKind1.Text = ""
            End If
        End If
        ' Options with empty text still show, because the loop above made all ten visible.
        OptDocKind2.Text = ""
        If CaseType = "RT" Then
            OptDocKind3.Text = "裝箱單轉 EXCEL [墨西哥專用]"
        Else
            OptDocKind3.Text = ""
        End If
        OptDocKind4.Text = "裝箱單轉 EXCEL"
        OptDocKind5.Text = "INVOICE 轉 EXCEL"
        OptDocKind6.Text = "SHIPPING PROFORMA 轉 EXCEL"
        OptDocKind7.Text = "出貨後 PRICE LIST 轉 EXCEL"

        If CaseType = "SAYO" Then
            OptDocKind8.Text = "INVOICE 轉 EXCEL[工廠廠牌]"
        Else
            If CaseType = "HKS" Then
                OptDocKind8.Text = "裝箱單轉 EXCEL[附單價工廠]"
            Else
                If CaseType = "NTU" Then
                    OptDocKind8.Text = "INVOICE 轉 EXCEL[收款用]"
                Else
                    If CaseType = "RT" Then
                        OptDocKind8.Text = "INVOICE 轉 EXCEL[墨西哥專用]"
                    Else
                        OptDocKind8.Text = "目前無用途"
                    End If
                End If
            End If
        End If
        If CaseType = "HKS" Then
            OptDocKind9.Text = "INVOICE 轉 EXCEL [特]"
        Else
            If CaseType = "RT" Then
                OptDocKind9.Text = "SHIPPING PROFORMA 轉 EXCEL[墨西哥專用]"
            Else
                OptDocKind9.Text = "目前無用途"
            End If
        End If
        ' OptDocKind4, the general packing list to Excel, is always the default choice.
        OptDocKind4.Checked = True

        CmdSameNo0.Visible = True
        CmdSameNo0.Left = FramDocKind.Left
        ' The buttons sit below the frame. With ScrRate 1: frame bottom 5100, CmdSameNo0 at 5150,
        ' CmdSameNo1 at 5550, and the last row at 6000, where CmdDocKind and CmdEnd each take half
        ' the frame's width.
        CmdSameNo0.Top = FramDocKind.Top + FramDocKind.Height + 50 * ScrRate
        CmdSameNo0.Height = 400 * ScrRate
        CmdSameNo0.Width = FramDocKind.Width
        ' Each caption names the state a click will switch to, and it matches what the click
        ' handler sets.
        If ExpTableStru.FADATA = "Y" Then
            CmdSameNo0.Text = "如果裝箱單的附註條件與 INVOICE [不一樣] 時, 請點此一下 !!"
        Else
            CmdSameNo0.Text = "如果裝箱單的附註條件與 INVOICE 要 [一樣] 時, 請點此一下 !!"
        End If

        CmdSameNo1.Visible = True
        CmdSameNo1.Left = FramDocKind.Left
        CmdSameNo1.Top = FramDocKind.Top + FramDocKind.Height + CmdSameNo0.Height + 50 * ScrRate
        CmdSameNo1.Height = 400 * ScrRate
        CmdSameNo1.Width = FramDocKind.Width
        If ExpTableStru.FALST = "Y" Then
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
        CmdEnd.Left = FramDocKind.Left + (FramDocKind.Width / 2)
        CmdEnd.Top = FramDocKind.Top + FramDocKind.Height + CmdSameNo1.Height + CmdSameNo0.Height + 100 * ScrRate
        CmdEnd.Height = 400 * ScrRate
        CmdEnd.Width = FramDocKind.Width / 2
        CmdEnd.Text = "如要結束, 請點此一下"
    End Sub

    ''' <summary>
    ''' Toggles FADATA between "Y" and "N" and swaps the caption, so the caption always matches the
    ''' flag.
    ''' </summary>
    Private Sub CmdSameNo0_Click(sender As System.Object, e As System.EventArgs) Handles CmdSameNo0.Click
        If ExpTableStru.FADATA = "Y" Then
            ExpTableStru.FADATA = "N"
            CmdSameNo0.Text = "如果裝箱單的附註條件與 INVOICE 要 [一樣] 時, 請點此一下 !!"
        Else
            ExpTableStru.FADATA = "Y" ' 依裝箱單資料來重整, 不要延用 INOICE 存檔資料
            CmdSameNo0.Text = "如果裝箱單的附註條件與 INVOICE [不一樣] 時, 請點此一下 !!"
        End If
    End Sub

    ''' <summary>
    ''' Toggles FALST the same way. PrtDocKind chose the first value, and a click only reverses it.
    ''' </summary>
    Private Sub CmdSameNo1_Click(sender As System.Object, e As System.EventArgs) Handles CmdSameNo1.Click
        If ExpTableStru.FALST = "Y" Then
            ExpTableStru.FALST = "N"  ' 先前已 SORT 過了, 資料重整 
            CmdSameNo1.Text = "如果裝箱單, INVOICE 數量, 單價, 品名... [ 要重整 ] !  請點此一下 !!"
        Else
            ExpTableStru.FALST = "Y"
            CmdSameNo1.Text = "如果裝箱單, INVOICE 數量, 單價, 品名... [不要重整] !  請點此一下 !!"
        End If
    End Sub
End Class
