' Holds program-wide state as public module fields, and trims control codes from both ends of a
' string. Module members are shared, so any code in the program can reach each field without
' qualifying it, and each field keeps one value for the whole run; callers exchange data through
' these fields instead of passing arguments. ChkOurnbrAscIICodeCorrect works only through such
' shared state. It reads WCStr, sets Mfpos and Mapos to the lengths of the runs of line feed,
' carriage return, escape or space codes found at the start and at the end, and writes the text
' between those runs to NewStr. So a caller must set WCStr before the call and read NewStr, and if
' wanted Mfpos and Mapos, after it.
Partial Module ProSinMdl01
   ''' <summary>
   ''' Fields with no initializer start at their type's default: Nothing for String and object
   ''' references, zero for Double and Integer.
   ''' </summary>
   Public ComputerName As String
   Public INDTE As Object
   Public INTIM As Double

   Public ScrRate As Double
   Public ScrRate2 As Double
   Public Version As String
   Public NoDisp As String
   Public HNOrate As Double
   Public WNOrate As Double
   Public FontRate As Double
   Public PwdOk As String
   Public RstDay As Double

   Public FormBgn As String
   Public MachineName As String
   Public ComputerStr As String
   Public ComputerStrWeb As String

   Public Mnu As Integer
   Public Para As String
   Public Para2 As String
   Public Para3 As String
   Public Mtax As Double
   Public LocUseDolr As String

   Public MsgResponse As Object

   Public NowIndex As String
   Public IndexField As String
   Public IndexName As String
   Public OldIndex As String
   Public OIndexField As String
   Public DptQty As Integer
   Public TST As String
   ''' <summary>
   ''' With an upper bound of 15, each of these arrays holds 16 Object elements, indexed 0 through
   ''' 15, and every element starts as Nothing.
   ''' </summary>
   Public Menu0(15) As Object
   Public Menu1(15) As Object
   Public Menu2(15) As Object
   Public Menu3(15) As Object
   Public Menu4(15) As Object
   Public Menu5(15) As Object
   Public Menu6(15) As Object
   Public Menu7(15) As Object
   Public Menu8(15) As Object
   Public Menu9(15) As Object
   Public Menu10(15) As Object
   Public Menu11(15) As Object
   Public Menu12(15) As Object
   Public Menu13(15) As Object
   Public Menu14(15) As Object
   Public OperId As String
   Public CaseType As String
   Public OldVer As String

   Public Mkey As String

   Public FormCaption As String
   Public Department As Double
   Public RightGrade As Double
   Public SignHeight As Double
   Public SignJpgName As String
   Public TfrOrNo As String
   Public MsgText As TextBox
   Public MsgFont As Font
   Public ShowStartStr As Object
   Public AppInUse As String
   Public MouseSta As String
   Public ExcelVer As String
   Public EXTEND As String
   Public SOFTTYPE As String
   Public PrintLang As String
   Public PrintDlrs As String
   ''' <summary>
   ''' When one As clause ends a list of names, every name in the list takes that type, so all nine
   ''' fields here and the nine on the next line are Object.
   ''' </summary>
   Public AA, BB, CC, DD, EE, FF, GG, HH, II As Object
   Public AA1, BB1, CC1, DD1, EE1, FF1, GG1, HH1, II1 As Object
   Public Fix1 As Double
   Public Fix2 As Double
   Public Fix3 As Double
   Public FixR1 As Double
   Public FixR2 As Double
   Public FixR3 As Double
   Public FixB1 As Double
   Public FixB2 As Double
   Public FixB3 As Double

   ''' <summary>
   ''' These ADOX and ADODB references start as Nothing, so an instance must be created before any
   ''' member is used; a member call on Nothing throws NullReferenceException, and ADO also needs a
   ''' connection to be opened before commands run on it.
   ''' </summary>
   Public Cat As ADOX.Catalog
   Public Conn As ADODB.Connection
   Public Conn1 As ADODB.Connection
   Public Conn2 As ADODB.Connection
   Public Conn3 As ADODB.Connection
   Public Conn5 As ADODB.Connection
   Public Conn6 As ADODB.Connection
   Public Conn7 As ADODB.Connection
   Public Conn8 As ADODB.Connection
   Public Conn9 As ADODB.Connection
   Public Conn10 As ADODB.Connection

   Public Rs As ADODB.Recordset
   Public Rs1 As ADODB.Recordset
   Public Rs2 As ADODB.Recordset
   Public Rs3 As ADODB.Recordset
   Public Rs5 As ADODB.Recordset
   Public Rs6 As ADODB.Recordset
   Public Rs7 As ADODB.Recordset
   Public Rs8 As ADODB.Recordset
   Public Rs9 As ADODB.Recordset
   Public Rs10 As ADODB.Recordset

   Public strConn As String
   Public Mdb As String
   Public Mdb1 As String
   Public Mdb2 As String
   Public Mdb3 As String
   Public Mdb5 As String
   Public Mdb6 As String
   Public Mdb7 As String
   Public Mdb8 As String
   Public Mdb9 As String
   Public Mdb10 As String
   Public MdbAuto As String
   Public MdbOdst As String
   Public MdbQtst As String

   Public SqlString As String
   Public SqlString1 As String
   Public SqlString2 As String
   Public SqlString3 As String
   Public SqlString5 As String
   Public SqlString6 As String
   Public SqlString7 As String
   Public SqlString8 As String
   Public SqlString9 As String
   Public SqlString10 As String

   Public RsOp As String
   Public RsOp1 As String
   Public RsOp2 As String
   Public RsOp3 As String
   Public RsOp5 As String
   Public RsOp6 As String
   Public RsOp7 As String
   Public RsOp8 As String
   Public RsOp9 As String
   Public RsOp10 As String

   Public tbl As ADOX.Table
   Public objGroup As ADOX.Group
   Public objUser As ADOX.User
   Public PSWD As String
   Public fldi As Double
   Public ConnAddFld As ADODB.Connection
   Public RsAddFld As ADODB.Recordset
   Public MdbAddFld As String
   Public SqlAddFld As String
   Public DptChoose As String
   Public SINDEPT As String
   Public DPT As String
   Public SourceDir As String
   Public NETORSIN As String
   Public DPT1 As String
   Public DPT2 As String
   Public DPT3 As String
   Public DPT4 As String
   Public DPT5 As String
   Public DPT6 As String
   Public DPT7 As String
   Public DPT8 As String
   Public DPT9 As String
   Public DPT10 As String
   Public DistDir1 As String
   Public DistDir2 As String
   Public DistDir3 As String
   Public DistDir4 As String
   Public DistDir5 As String
   Public DistDir6 As String
   Public DistDir7 As String
   Public DistDir8 As String
   Public DistDir9 As String
   Public DistDir10 As String
   Public NovDir1 As String
   Public NovDir2 As String
   Public NovDir3 As String
   Public NovDir4 As String
   Public NovDir5 As String

   Public NovPt1 As String
   Public NovPt2 As String
   Public NovPt3 As String
   Public NovPt4 As String
   Public NovPt5 As String
   Public NovM1 As String
   Public NovM2 As String
   Public NovM3 As String
   Public NovM4 As String
   Public NovM5 As String
   ''' <summary>
   ''' A field declared with no As clause is typed Object, which compiles only with Option Strict
   ''' Off; the same holds for every other untyped field further down.
   ''' </summary>
   Public drvpath
   Public ChkResult As String
   Public SPiDir As String
   Public MainDir As String
   Public OperDir As String
   Public AcntDir As String

   Public MPIZ
   Public MQTZ
   Public MCSZ
   Public MCNZ
   Public MFAZ
   Public MPKZ
   Public MACZ
   Public MALL
   Public MQTST
   Public MODST
   Public MODFL
   Public MPIRC
   Public MQTRC
   Public MPIMO
   Public MPIM2
   Public MPIM3
   Public MTST
   Public OPircdDir As String
   Public OPIDIR As String
   Public OQtrcdDir As String
   Public OQtDir As String
   Public OAlldtaDir As String
   Public OCstmDir As String
   Public OCntyDir As String
   Public OFctyDir As String
   Public OFaAcntDir As String
   Public OOdrAcntDir As String
   Public OTemAcntDir As String
   Public OTemAcntDirAR As String
   Public OTemAcntDirARC As String
   Public OTemAcntDirARA As String
   Public OTemAcntDirARcJRN As String
   Public OTemAcntDirARCBal As String
   Public OTemAcntDirAP As String
   Public OTemAcntDirAPC As String
   Public OTemAcntDirAPA As String
   Public OTemAcntDirAPcJRN As String
   Public OTemAcntDirAPCBal As String
   Public OPKDIR As String
   Public OSPiDir As String
   Public OSpkDir As String
   Public CmbPkDir As String
   Public CmbInvDir As String
   Public CmbTempPiDir As String
   Public ExpCmbInvDir As String
   Public ExpCmbPkDir As String
   Public PkMeaDir As String
   Public PiMeaDir As String
   Public SN
   Public SA
   Public HDSA
   Public PwdSta As String
   Public NeedReg As String
   Public ProdDir As String
   Public ProdDir2 As String
   Public ProdTempDir As String
   Public MrpTempDir As String
   Public PrdTempDir As String
   Public LfaAcntOdrDir As String
   Public LfaChAcntOdrDir As String
   Public LfaTwAcntOdrDir As String
   Public LfaAcntDir As String
   Public LfaChAcntDir As String
   Public LfaTwAcntDir As String
   Public LfaOdrDir As String
   Public LfaChOdrDir As String
   Public LfaTwOdrDir As String
   Public NoMrpAcntDir As String
   Public MproDir As String
   Public LoperDir As String
   Public LodrDir As String
   Public ModrDir As String
   Public LqtDir As String
   Public LcstmDir As String
   Public LcntyDir As String
   Public LmfaDir As String
   Public MatStkOdrDir As String
   Public MatStkInOutDir As String
   Public MrpDir As String
   Public PStkOdrDir As String
   Public PStkInOutDir As String
   Public PrdDir As String
   Public MrpDir2 As String
   Public PrdDir2 As String
   Public NoMrpDir2 As String
   Public LodrDir2 As String
   Public MStkDir As String
   Public MpkgDir As String
   Public LpkgDir As String
   Public MacntDir As String
   Public LcstmAcntDir As String
   Public LOdrAcntDir As String
   Public LOdrInvoDir As String

   Public ExpInvDir As String
   Public StTemInvDir As String

   Public MoreInvDir As String
   Public MorePkDir As String

   Public MoreInvCmbDir As String
   Public MorePkCmbDir As String

   Public DateString As String
   Public DoIt As String
   Public StaffDir As String
   Public LaborDir As String
   Public SalaryDir As String
   Public AttendDir As String
   Public MealDir As String
   Public MaShipDir As String
   Public MaPiDir As String
   Public MaPkDir As String
   Public MaInvDir As String
   Public MaCstmDir As String
   Public MaAllDtaDir As String
   Public MaCntyDir As String
   Public MaFctyDir As String
   Public TtlRecQty As Double
   Public TRecOdst As Double
   Public TRecQtst As Double
   Public TRecWkSheet As Double
   Public MrpCloseOrNot As String
   Public MPSTK As String
   Public MMSTK As String
   Public MESTK As String
   Public MMRP As String
   Public MPRD As String
   Public ItemMrp As String

   Public Conn11 As ADODB.Connection
   Public Conn12 As ADODB.Connection
   Public Conn13 As ADODB.Connection
   Public Conn14 As ADODB.Connection
   Public Conn15 As ADODB.Connection
   Public Conn16 As ADODB.Connection
   Public Conn17 As ADODB.Connection
   Public Conn18 As ADODB.Connection
   Public Conn19 As ADODB.Connection
   Public Conn20 As ADODB.Connection

   Public Rs11 As ADODB.Recordset
   Public Rs12 As ADODB.Recordset
   Public Rs13 As ADODB.Recordset
   Public Rs14 As ADODB.Recordset
   Public Rs15 As ADODB.Recordset
   Public Rs16 As ADODB.Recordset
   Public Rs17 As ADODB.Recordset
   Public Rs18 As ADODB.Recordset
   Public Rs19 As ADODB.Recordset
   Public Rs20 As ADODB.Recordset

   Public Mdb11 As String
   Public Mdb12 As String
   Public Mdb13 As String
   Public Mdb14 As String
   Public Mdb15 As String
   Public Mdb16 As String
   Public Mdb17 As String
   Public Mdb18 As String
   Public Mdb19 As String
   Public Mdb20 As String

   Public SqlString11 As String
   Public SqlString12 As String
   Public SqlString13 As String
   Public SqlString14 As String
   Public SqlString15 As String
   Public SqlString16 As String
   Public SqlString17 As String
   Public SqlString18 As String
   Public SqlString19 As String
   Public SqlString20 As String

   Public RsOp11 As String
   Public RsOp12 As String
   Public RsOp13 As String
   Public RsOp14 As String
   Public RsOp15 As String
   Public RsOp16 As String
   Public RsOp17 As String
   Public RsOp18 As String
   Public RsOp19 As String
   Public RsOp20 As String

   Public Conn21 As ADODB.Connection
   Public Conn22 As ADODB.Connection
   Public Conn23 As ADODB.Connection
   Public Conn24 As ADODB.Connection
   Public Conn25 As ADODB.Connection
   Public Conn26 As ADODB.Connection
   Public Conn27 As ADODB.Connection
   Public Conn28 As ADODB.Connection
   Public Conn29 As ADODB.Connection
   Public Conn30 As ADODB.Connection

   Public Rs21 As ADODB.Recordset
   Public Rs22 As ADODB.Recordset
   Public Rs23 As ADODB.Recordset
   Public Rs24 As ADODB.Recordset
   Public Rs25 As ADODB.Recordset
   Public Rs26 As ADODB.Recordset
   Public Rs27 As ADODB.Recordset
   Public Rs28 As ADODB.Recordset
   Public Rs29 As ADODB.Recordset
   Public Rs30 As ADODB.Recordset

   Public Mdb21 As String
   Public Mdb22 As String
   Public Mdb23 As String
   Public Mdb24 As String
   Public Mdb25 As String
   Public Mdb26 As String
   Public Mdb27 As String
   Public Mdb28 As String
   Public Mdb29 As String
   Public Mdb30 As String

   Public SqlString21 As String
   Public SqlString22 As String
   Public SqlString23 As String
   Public SqlString24 As String
   Public SqlString25 As String
   Public SqlString26 As String
   Public SqlString27 As String
   Public SqlString28 As String
   Public SqlString29 As String
   Public SqlString30 As String

   Public RsOp21 As String
   Public RsOp22 As String
   Public RsOp23 As String
   Public RsOp24 As String
   Public RsOp25 As String
   Public RsOp26 As String
   Public RsOp27 As String
   Public RsOp28 As String
   Public RsOp29 As String
   Public RsOp30 As String

   Public Conn31 As ADODB.Connection
   Public Conn32 As ADODB.Connection
   Public Conn33 As ADODB.Connection
   Public Conn34 As ADODB.Connection
   Public Conn35 As ADODB.Connection
   Public Conn36 As ADODB.Connection
   Public Conn37 As ADODB.Connection
   Public Conn38 As ADODB.Connection
   Public Conn39 As ADODB.Connection
   Public Conn40 As ADODB.Connection

   Public Rs31 As ADODB.Recordset
   Public Rs32 As ADODB.Recordset
   Public Rs33 As ADODB.Recordset
   Public Rs34 As ADODB.Recordset
   Public Rs35 As ADODB.Recordset
   Public Rs36 As ADODB.Recordset
   Public Rs37 As ADODB.Recordset
   Public Rs38 As ADODB.Recordset
   Public Rs39 As ADODB.Recordset
   Public Rs40 As ADODB.Recordset

   Public Mdb31 As String
   Public Mdb32 As String
   Public Mdb33 As String
   Public Mdb34 As String
   Public Mdb35 As String
   Public Mdb36 As String
   Public Mdb37 As String
   Public Mdb38 As String
   Public Mdb39 As String
   Public Mdb40 As String

   Public SqlString31 As String
   Public SqlString32 As String
   Public SqlString33 As String
   Public SqlString34 As String
   Public SqlString35 As String
   Public SqlString36 As String
   Public SqlString37 As String
   Public SqlString38 As String
   Public SqlString39 As String
   Public SqlString40 As String

   Public RsOp31 As String
   Public RsOp32 As String
   Public RsOp33 As String
   Public RsOp34 As String
   Public RsOp35 As String
   Public RsOp36 As String
   Public RsOp37 As String
   Public RsOp38 As String
   Public RsOp39 As String
   Public RsOp40 As String
   Public LanDir As String
   Public LanStat As String
   Public HeadPino As String

   Public CatConn As ADODB.Connection
   Public ConnX As ADODB.Connection
   Public RsX As ADODB.Recordset
   Public Dgd3SQL As String
   Public DGD3SQL2 As String
   Public DGd3dbsName As String


   Public ConnAuto As ADODB.Connection
   Public ConnOdst As ADODB.Connection
   Public ConnQtst As ADODB.Connection
   Public RsAuto As ADODB.Recordset
   Public RsOdst As ADODB.Recordset
   Public RsQtst As ADODB.Recordset
   Public SqlAuto As String
   Public SqlOdst As String
   Public SqlQtst As String
   Public RsOpAuto As String
   Public RsOpOdst As String
   Public RsOpQtst As String
   Public ConOpAuto As String
   Public ConOpOdst As String
   Public ConOpQtst As String

   Public ConnPirc As ADODB.Connection
   Public ConnCsList As ADODB.Connection
   Public ConnFalist As ADODB.Connection
   Public ConOpPirc As String
   Public ConOpCsList As String
   Public ConOpFalist As String
   Public ConnUser As ADODB.Connection
   Public ConOPUser As String

   Public Mdb100 As String
   Public SqlString100 As String
   Public RsOp100 As String
   Public Conn100 As ADODB.Connection
   Public Rs100 As ADODB.Recordset
   Public Mdb101 As String
   Public SqlString101 As String
   Public RsOp101 As String
   Public Conn101 As ADODB.Connection
   Public Rs101 As ADODB.Recordset

   Public PicHeight
   Public PicWidth
   Public PicRate
   Public PicRateW
   Public PicRateH
   Public PicLeft
   Public PicTop
   Public PicFileName As String
   Public PicName2 As String
   Public HavePic As String
   Public LogoName As String
   Public SignNmae As String

   Public PicLocation As String
   Public PicRateWold
   Public PicRateHold
   Public ScreenWidth
   Public PaperWidth
   Public ScreenRateW
   Public ReportStatu As String
   Public ReportTurn As Double
   Public MouseClickString As String
   Public GoToTutor As String
   Public StepTrn As String
   Public STEPPAGE As String
   Public AUTo As String
   Public PictDir As String

   Public FldNbrChName
   Public FldNbrEngName
   Public FldOurnbrChName
   Public FldOurnbrEngName
   Public FldFctynbrChName
   Public FldFctynbrEngName
   Public FldPinbrChName
   Public FldPinbrEngName

   Public MSG, STYLE, MSGREPLY

   ''' <summary>
   ''' ChkOurnbrAscIICodeCorrect sets these to the lengths, from 0 to 3, of the leading and trailing
   ''' runs it removed; they stay readable after the call until the next call resets them.
   ''' </summary>
   Public Mfpos, Mapos
   Public DelOrNotAdd
    Public ProPGM

   ''' <summary>
   ''' The shared As clause makes all of these Object, so when the routine below stores Asc results
   ''' in them, its comparisons with 10, 13, 27 and 32 are late bound and resolved at run time.
   ''' </summary>
   Public Fpos1, Fpos2, Fpos3 As Object
   Public Apos1, Apos2, Apos3 As Object
   Public LenNbr As Object
   Public CanIn, ExactIn As Object
   ''' <summary>
   ''' Strips up to three line feed, carriage return or escape codes from each end of WCStr into
   ''' NewStr. A space counts only as the outermost character of a run, because only the first and
   ''' last positions accept code 32. For example, a space, then vbCrLf, then "X" gives Mfpos = 3
   ''' and NewStr = "X".
   ''' </summary>
   Public Sub ChkOurnbrAscIICodeCorrect()

      ' Both counters are public, so they are reset first; otherwise counts left by the previous
      ' call would carry into the branch selection at the end.
      Mfpos = 0
      Mapos = 0
      LenNbr = Len(WCStr)
      ' The guards measure WCStr without its leading and trailing spaces, while Asc and Mid index
      ' the full string. An empty string therefore skips every check and yields "", and a string
      ' of spaces only, such as three spaces, also skips every check and is copied to NewStr
      ' unchanged.
      If Len(Trim(WCStr)) >= 1 Then
         ' Asc returns the code of the first character: 10 is line feed, 13 carriage return, 27
         ' escape and 32 space.
         Fpos1 = Asc(Mid(WCStr, 1, 1))
         If Fpos1 = 10 Or Fpos1 = 13 Or Fpos1 = 27 Or Fpos1 = 32 Then
            Mfpos = 1
         End If
      End If
      ' Positions 2 and 3 count only when every position before them matched, so Mfpos ends as
      ' the length of the matching run at the start. Keep the checks in this order, since each
      ' depends on the one before.
      If Len(Trim(WCStr)) >= 2 Then
         ' Unlike position 1, a space here does not extend the run. So "  AB", which starts with
         ' two spaces, gives Mfpos = 1, and the result keeps one space: " AB".
         Fpos2 = Asc(Mid(WCStr, 2, 1))
         If (Fpos2 = 10 Or Fpos2 = 13 Or Fpos2 = 27) And Mfpos = 1 Then
            Mfpos = 2
         End If
      End If
      ' Position 3 is the last leading position examined, so vbCrLf & vbCrLf & "A" gives Mfpos =
      ' 3, and NewStr keeps the second line feed: vbLf & "A".
      If Len(Trim(WCStr)) >= 3 Then
         Fpos3 = Asc(Mid(WCStr, 3, 1))
         If (Fpos3 = 10 Or Fpos3 = 13 Or Fpos3 = 27) And Mfpos = 2 Then
            Mfpos = 3
         End If
      End If
      ' A trailing position is checked only when it lies after the leading run, so the two runs
      ' never overlap. This keeps every Mid length argument below at zero or more: Mid raises an
      ' error on a negative length. For example, "AB" & vbCrLf gives Mfpos = 0 and Mapos = 2.
      If Len(Trim(WCStr)) - Mfpos >= 1 Then
         ' Len(WCStr) addresses the last character of the full string, so a trailing space that
         ' Trim left out of the guard's length is still tested here; "AB " gives Mapos = 1 and
         ' NewStr = "AB".
         Apos1 = Asc(Mid(WCStr, Len(WCStr), 1))
         If Apos1 = 10 Or Apos1 = 13 Or Apos1 = 27 Or Apos1 = 32 Then
            Mapos = 1
         End If
      End If
      ' As with the leading checks, positions 2 and 3 from the end count only when every position
      ' after them matched, so Mapos ends as the length of the matching run at the end.
      If Len(Trim(WCStr)) - Mfpos >= 2 Then
         ' Position Len - 1 is the second character from the end. As at the start, a space here
         ' does not extend the run.
         Apos2 = Asc(Mid(WCStr, Len(WCStr) - 1, 1))
         If (Apos2 = 10 Or Apos2 = 13 Or Apos2 = 27) And Mapos = 1 Then
            Mapos = 2
         End If
      End If
      ' The guard counts only characters beyond the leading run. For vbCrLf & "A" & vbCr,
      ' Len(Trim) - Mfpos is 4 - 2 = 2, so just two trailing positions are tested; Mapos ends at
      ' 1, and NewStr = Mid(WCStr, 3, 1) = "A".
      If Len(Trim(WCStr)) - Mfpos >= 3 Then
         Apos3 = Asc(Mid(WCStr, Len(WCStr) - 2, 1))
         If (Apos3 = 10 Or Apos3 = 13 Or Apos3 = 27) And Mapos = 2 Then
            Mapos = 3
         End If
      End If
      ' Each of the sixteen branches below computes Mid(WCStr, Mfpos + 1, Len(WCStr) - Mfpos -
      ' Mapos), written out for each pair of counts, so NewStr is WCStr less Mfpos characters at
      ' the front and Mapos at the back. For example, vbCrLf & "ABC" & vbCrLf gives Mfpos = 2 and
      ' Mapos = 2, hence Mid(WCStr, 3, 3) = "ABC".
      If Mapos = 3 Then
         If Mfpos = 3 Then
            ' Start 4 skips three leading codes and length Len - 6 drops three from each end; vbCr
            ' & vbLf & vbCr & "X" & vbCr & vbLf & vbCr, seven characters, yields Mid(WCStr, 4, 1)
            ' = "X".
            NewStr = Mid(WCStr, 4, Len(WCStr) - 6)
         ElseIf Mfpos = 2 Then
            NewStr = Mid(WCStr, 3, Len(WCStr) - 5)
         ElseIf Mfpos = 1 Then
            NewStr = Mid(WCStr, 2, Len(WCStr) - 4)
         Else
            ' There is no leading run, so the text starts at 1 and the last three characters go;
            ' "AB" & vbCr & vbLf & vbCr gives Mid(WCStr, 1, 2) = "AB".
            NewStr = Mid(WCStr, 1, Len(WCStr) - 3)
         End If
      ElseIf Mapos = 2 Then
         ' This block drops two trailing codes, such as a final vbCrLf, whose last character is
         ' the line feed tested as Apos1.
         If Mfpos = 3 Then
            NewStr = Mid(WCStr, 4, Len(WCStr) - 5)
         ElseIf Mfpos = 2 Then
            NewStr = Mid(WCStr, 3, Len(WCStr) - 4)
         ElseIf Mfpos = 1 Then
            NewStr = Mid(WCStr, 2, Len(WCStr) - 3)
         Else
            ' For "Total" & vbCrLf the length is 7 - 2 = 5, so NewStr is "Total".
            NewStr = Mid(WCStr, 1, Len(WCStr) - 2)
         End If
      ElseIf Mapos = 1 Then
         ' This block drops one trailing character: a single control code, or a lone final space.
         If Mfpos = 3 Then
            NewStr = Mid(WCStr, 4, Len(WCStr) - 4)
         ElseIf Mfpos = 2 Then
            NewStr = Mid(WCStr, 3, Len(WCStr) - 3)
         ElseIf Mfpos = 1 Then
            ' For " A" & vbLf the guard length is 2, because Trim drops the leading space; Mfpos
            ' and Mapos are both 1, so NewStr = Mid(WCStr, 2, 1) = "A".
            NewStr = Mid(WCStr, 2, Len(WCStr) - 2)
         Else
            NewStr = Mid(WCStr, 1, Len(WCStr) - 1)
         End If
      Else
         ' With no trailing run, only the leading run is removed.
         If Mfpos = 3 Then
            NewStr = Mid(WCStr, 4, Len(WCStr) - 3)
         ElseIf Mfpos = 2 Then
            NewStr = Mid(WCStr, 3, Len(WCStr) - 2)
         ElseIf Mfpos = 1 Then
            NewStr = Mid(WCStr, 2, Len(WCStr) - 1)
         Else
            ' With both counts at zero, start 1 and the full length copy WCStr whole, so NewStr is
            ' still assigned when nothing matched.
            NewStr = Mid(WCStr, 1, Len(WCStr))
         End If
      End If
   End Sub
End Module
