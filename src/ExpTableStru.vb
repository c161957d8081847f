' Holds process-wide shared state for the program: folder paths, conversion factors, per-unit
' quantity and amount accumulators, record and report fields, and ADO/ADOX object slots. It also
' has two routines that open one Jet table and, if it is empty, write and then delete a single
' blank row. FirstOPenFile reads DbsName and TblName, and FirstOPenFileA reads DbsNameA and
' TblNameA, so the caller must set that pair before calling. Both routines also read PSWD for the
' password. Both reassign the ConnX and RsX slots and leave them as Nothing when they finish, so
' any object held there beforehand is replaced.
Imports Microsoft.Office.Interop
Imports Microsoft.Office
Imports ADOX
Imports ADODB
Imports VB = Microsoft.VisualBasic

''' <summary>
''' Members of a Module are shared and Public here, so every form and routine reads and writes the
''' same single copy for the life of the process; a value set in one place stays visible everywhere
''' until something overwrites it.
''' </summary>
Module ExpTableStru

    Public FALST As Object
    Public FADATA As Object

    ''' <summary>
    ''' Equals 1 / 35.315, the reciprocal of CbmToCftRate, so multiplying by one and then the other
    ''' returns the starting value within rounding; for example 100 × this rate gives about 2.8317,
    ''' and 2.8317 × 35.315 gives about 100.
    ''' </summary>
    Public CftToCbmRate As Double = 0.02831657935721365
    Public CbmToCftRate As Double = 35.315
    ''' <summary>
    ''' Equals 1 / 1728 (1728 = 12 × 12 × 12); for example 3456 × CInToCft = 2.
    ''' </summary>
    Public CInToCft As Double = 0.0005787037037037037
    ''' <summary>
    ''' Equals 1 / 1,000,000; for example 60000 × CmtoCbm = 0.06.
    ''' </summary>
    Public CmtoCbm As Double = 0.000001




    Public STOD As Object
    Public STOQ As Object

    Public PRTFORM As Object
    Public FromAorB As Object

    Public MTN As String

    Public BUILD As Object
    Public OLDNEW As String
    Public AUTOOPEN As String
    Public EXTAPY As String
    Public ClmAdd As String
    Public FstRs3Open As String
    Public CslistChange As String
    Public PiRcChange As String
    Public QtRcChange As String
    Public PimoreChange As String
    Public CmbMoreChange As String
    Public PkMoreChange As String
    Public TfrOtmk As String
    Public DontDoNow As String

    Public TfrTrec As Double
    Public NowTfrRec As Double
    Public PkBth As Object


    Public AlldtaDir As String
    Public PircdDir As String
    Public MCSODR As String
    Public OCSTM As String
    Public OCNTY As String

    Public MCSTM As String
    Public MCNTY As String

    Public MODDT As Object
    Public MDLDT As Object
    Public MRATE As Object
    Public MQRAT As Object
    Public OPFT As Object
    Public MPFT As Object
    Public MDCI As Object
    Public MINS As Object

    Public FRTCAC As String
    Public MCAC As Object

    Public MFRT As Object
    Public MTERM As Object
    Public MPTERM As Object
    Public MDATE As Object

    Public CSTMNAME As Object

    Public MADDA As Object
    Public MADDB As Object

    Public DNME As Object
    Public DADA As Object
    Public DADB As Object

    Public MDLR As Object
    Public MQDLR As Object

    Public MTPE As Object

    Public PMRK As Object
    Public MRMK1 As Object
    Public MRMK2 As Object
    Public MRMK3 As Object
    Public MRMK4 As Object
    Public MRMK5 As Object
    Public TRUEPFT As Object


    Public PiDir As String
    Public QtrcdDir As String
    Public QtDir As String
    Public CstmDir As String
    Public CntyDir As String
    Public FctyDir As String
    Public FaAcntDir As String
    Public OdrAcntDir As String
    Public TemAcntDir As String
    Public PkDir As String

    Public CmbDir As String

    Public StkDir As String
    Public InStkDir As String
    Public MPUMK As String
    Public SHMRK As String
    Public SDMRK As String

    Public TMEA As Double
    Public OQUP As Double
    Public OQTY As Double
    Public OMEA As Double
    Public OAMT As Double
    Public OSMEA As Double


    Public BeginPage As Integer

    Public EndPage As Integer

    Public NbrCopy As Integer
    Public Pg As Integer

    Public MGNBR As Object
    Public MNBR As Object

    Public MON As Object
    Public FNBR As Object
    Public PIN As Object
    Public REC As Object

    Public MDS1 As Object
    Public MDS2 As Object
    Public MDS3 As Object
    Public MDS4 As Object
    Public MDS5 As Object
    Public MDS6 As Object
    Public MDS7 As Object
    Public MDS8 As Object
    Public MDS9 As Object
    Public MDS10 As Object

    Public MDP1 As Object
    Public MDP2 As Object
    Public MDP3 As Object
    Public MDP4 As Object
    Public MDP5 As Object
    Public MDP6 As Object
    Public MDP7 As Object
    Public MDP8 As Object
    Public MDP9 As Object
    Public MDP10 As Object

    Public MDC1 As Object
    Public MDC2 As Object
    Public MDC3 As Object
    Public MDC4 As Object
    Public MDC5 As Object
    Public MDC6 As Object
    Public MDC7 As Object
    Public MDC8 As Object
    Public MDC9 As Object
    Public MDC10 As Object

    Public MDE1 As Object
    Public MDE2 As Object
    Public MDE3 As Object
    Public MDE4 As Object
    Public MDE5 As Object
    Public MDE6 As Object
    Public MDE7 As Object
    Public MDE8 As Object
    Public MDE9 As Object
    Public MDE10 As Object

    Public MQ As Object
    Public MQTY As Object
    Public MU As Object
    Public MBND As Object
    Public MDLA As Object
    Public MDLB As Object
    Public MYE As Object
    Public MUP As Object
    Public MQUP As Object
    Public MMFA As Object
    Public MC As Object
    Public MNOW As Object
    Public MPIC As Object
    Public MMEA As Object
    Public MPQ As Object

    Public MCFT As Object
    Public MNW As Object
    Public MGW As Object

    Public OUREX As String
    Public ONBR As String
    Public OON As String
    Public MSASONB As String
    Public MBARCODENB As String
    Public MNCMNBR As String

    Public OURCO As Object
    Public OURADD1 As Object
    Public OURADD2 As Object
    Public OURTEL As Object
    Public OURFAX As Object
    Public OUREMAIL As Object

    Public SPMK1 As Object
    Public SPMK2 As Object
    Public SPMK3 As Object
    Public SPMK4 As Object
    Public SPMK5 As Object
    Public SPMK6 As Object
    Public SPMK7 As Object
    Public SPMK8 As Object
    Public SPMK9 As Object
    Public SPMK10 As Object

    Public SIMK1 As Object
    Public SIMK2 As Object
    Public SIMK3 As Object
    Public SIMK4 As Object
    Public SIMK5 As Object
    Public SIMK6 As Object
    Public SIMK7 As Object
    Public SIMK8 As Object
    Public SIMK9 As Object
    Public SIMK10 As Object

    Public FRMCHG As Object
    Public PQChg As Object
    Public PQRCCHG As Object
    Public TODES As String
    Public TODBS As String
    Public LclCsDir As String
    Public LclOdrDir As String
    Public LclAcOdrDir As String
    Public PIQT As String
    Public PKG As String

    Public PKTRN As Object
    Public PK1ST As String
    Public DORN As String
    Public PINO As String
    Public PINO2 As String
    Public OPINO As String
    Public NPINO As String
    Public PKNO As String
    Public PKNO2 As String
    Public OPKNO As String
    Public CHKPKNO As String

    Public OldBatch As Object
    Public PPINO As String
    Public MACODR As String
    Public MFA As String
    Public NowPkNoRec As Object
    Public WCChk As String
    Public WCPos As Double
    Public WCStr As String
    Public NewStr As String
    Public NeedCopy As String
    Public WCChk2 As String
    Public WCPos2 As Double
    Public WCStr2 As String
    Public NewStr2 As String
    Public WCChk3 As String
    Public WCPos3 As Double
    Public WCStr3 As String
    Public NewStr3 As String

    ''' <summary>
    ''' FirstOPenFile builds its connection string from DbsName and opens TblName as a table. The
    ''' fields must already hold a database file path and an existing table name, or Open fails.
    ''' </summary>
    Public DbsName As String, TblName As String
    ''' <summary>
    ''' FirstOPenFileA reads this pair the same way, so one table can be prepared while the main
    ''' pair keeps its values.
    ''' </summary>
    Public DbsNameA As String, TblNameA As String

    Public MdbChang As String, MdbOld As String
    Public SqlChang As String, SqlOld As String
    Public ConnChang As ADODB.Connection
    Public ConnOld As ADODB.Connection
    Public RsChang As ADODB.Recordset
    Public RsOld As ADODB.Recordset
    Public HaveMdb As String, HaveTable As String
    Public OneTwo As String

    Public AllScr As Double
    Public NowScr As Double
    Public ClikTrn As Double
    Public OldRow As Double
    Public DeleRec As Double
    Public B4REC As Double
    Public Rs1Rec As Double
    Public BgnRow As Double
    Public NowRow As Double
    Public VisRow As Double
    Public IndxTrn As Double
    Public PgeDwn As String
    Public DoInsert As String
    Public SeeCol As Double
    Public Dg3SeeCol As Double
    Public OnAddBlnk As String
    Public DelOrNo As String
    Public Dg3Show As String

    Public Tb4Name As String
    Public Cmd0Trn As String
    Public Cmd1Trn As String

    ''' <summary>
    ''' There are 21 ADOX index slots, numbered 0 to 20, declared here so other routines can hold
    ''' them across calls.
    ''' </summary>
    Public indx0 As ADOX.Index
    Public indx1 As ADOX.Index
    Public indx2 As ADOX.Index
    Public indx3 As ADOX.Index
    Public indx4 As ADOX.Index
    Public indx5 As ADOX.Index
    Public indx6 As ADOX.Index
    Public indx7 As ADOX.Index
    Public indx8 As ADOX.Index
    Public indx9 As ADOX.Index
    Public indx10 As ADOX.Index
    Public indx11 As ADOX.Index
    Public indx12 As ADOX.Index
    Public indx13 As ADOX.Index
    Public indx14 As ADOX.Index
    Public indx15 As ADOX.Index
    Public indx16 As ADOX.Index
    Public indx17 As ADOX.Index
    Public indx18 As ADOX.Index
    Public indx19 As ADOX.Index
    Public indx20 As ADOX.Index

    Public Fld2Nbr As String
    Public Fld3Nbr As String
    Public FldNw As String
    Public FldGw As String
    Public FldMea As String
    Public FldRmkNbr As String
    Public EndRec As String

    ' 顺序 0*Nbr + 1 : Pc,           2 : Set,           3 : UNIT,     4 : Kit,     5 : Dozen,       6 : Gross ,      7: Pair ,     8: Bag
    Public QtyPc As Double
    Public QtySet As Double
    Public QtyUnit As Double
    Public QtyKit As Double
    Public QtyDozen As Double
    Public QtyGross As Double
    Public QtyPair As Double
    Public QtyBag As Double

    ''' <summary>
    ''' This second set of counters follows the same unit order as the Qty fields above, so code
    ''' that picks a unit by position must use the same position in each set.
    ''' </summary>
    Public TQtyPc As Double
    Public TQtySet As Double
    Public TQtyUnit As Double
    Public TQtyKit As Double
    Public TQtyDozen As Double
    Public TQtyGross As Double
    Public TQtyPair As Double
    Public TQtyBag As Double

    ''' <summary>
    ''' Amounts follow the same eight-unit order as the quantity fields, so index positions line up
    ''' across the Qty, TQty, Amt and TAmt groups.
    ''' </summary>
    Public AmtPc As Double
    Public AmtSet As Double
    Public AmtUnit As Double
    Public AmtKit As Double
    Public AmtDozen As Double
    Public AmtGross As Double
    Public AmtPair As Double
    Public AmtBag As Double

    Public TAmtPc As Double
    Public TAmtSet As Double
    Public TAmtUnit As Double
    Public TAmtKit As Double
    Public TAmtDozen As Double
    Public TAmtGross As Double
    Public TAmtPair As Double
    Public TAmtBag As Double

    Public C451 As Object
    Public C452 As Object
    Public C453 As Object
    Public C454 As Object
    Public C455 As Object
    Public C456 As Object

    Public AddValue As Double

    Public SPMRK42 As Object
    Public SPMRK43 As Object
    Public SPMRK44 As Object

    Public FYes As String
    Public Fapply As String
    Public FUrl As String
    Public LocPath As String
    Public RemotePath As String

    Public WYes As String
    Public Wapply As String
    Public WUrl As String
    Public Wasp As String
    Public Wacnt As String
    Public Wpwd As String

    Public FMailTo As String
    Public FMailName As String

    Public FrontNbr As String
    Public WPicDir As String

    ''' <summary>
    ''' Opens TblName in DbsName through the Jet 4.0 OLE DB provider. If the table has no rows, it
    ''' adds a row with every field filled, saves it and deletes it, leaving the table empty again.
    ''' It then requeries, closes both objects and sets them to Nothing. Open sits before Try, so an
    ''' error while opening reaches the caller directly, and ConnX and RsX still hold the new,
    ''' unopened objects.
    ''' </summary>
    Sub FirstOPenFile()
        ConnX = New ADODB.Connection
        RsX = New ADODB.Recordset

        ' The path and password are joined straight into the connection string, so a value
        ' containing a semicolon changes how the string is parsed.
        ConnX.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & DbsName & "; Jet OLEDB:Database Password=" & PSWD & ";")
        Try
        ' A server-side keyset cursor with optimistic locking supports AddNew, Update and Delete.
        ' adCmdTableDirect makes TblName a plain table name rather than SQL text.
        RsX.CursorLocation = CursorLocationEnum.adUseServer
        RsX.Open(TblName, ConnX, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)

        Dim I As Double
        ' A keyset cursor reports a real row count, so the add-then-delete pass runs only when the
        ' table is truly empty. A table that already has any row is left untouched apart from the
        ' requery.
        If RsX.RecordCount = 0 Then
            RsX.AddNew()
            For I = 0 To RsX.Fields.Count - 1 Step 1
                ' In ADO's DataTypeEnum, 202 is adVarWChar, so only that field type gets an empty
                ' string. Every other type, including numbers, dates and long text, is assigned 0.
                If RsX.Fields(I).Type = 202 Then
                    RsX.Fields(I).Value = ""
                Else
                    RsX.Fields(I).Value = 0
                End If
            Next
            RsX.Update()
            ' The table was empty before AddNew, so MoveFirst lands on the row just saved and
            ' Delete removes exactly that row. The second Update commits the deletion.
            RsX.MoveFirst()
            RsX.Delete()
            RsX.Update()
        End If

        ' Requery refreshes the keyset after the deletion before the recordset is closed.
        RsX.Requery()
        RsX.Close()
        ConnX.Close()
        RsX = Nothing
        ConnX = Nothing
        Catch
            ' The connection is closed only if it is still open, so closing twice cannot raise a
            ' new error inside the handler. The bare Throw then passes the original exception to
            ' the caller unchanged.
            If ConnX.State <> ObjectStateEnum.adStateClosed Then ConnX.Close()
            RsX = Nothing
            ConnX = Nothing
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Works step for step like FirstOPenFile but on DbsNameA and TblNameA. Its loop counter is an
    ''' Integer rather than a Double, and it has the same open-before-Try behaviour and the same
    ''' rethrow on failure.
    ''' </summary>
    Sub FirstOPenFileA()
        ConnX = New ADODB.Connection
        RsX = New ADODB.Recordset

        ConnX.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & DbsNameA & "; Jet OLEDB:Database Password=" & PSWD & ";")
        Try
        RsX.CursorLocation = CursorLocationEnum.adUseServer
        RsX.Open(TblNameA, ConnX, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)

        ' The blank row is added and removed only when the table has no rows; otherwise the table
        ' keeps its contents.
        If RsX.RecordCount = 0 Then
            RsX.AddNew()
            Dim I As Integer
            For I = 0 To RsX.Fields.Count - 1 Step 1
                ' Only adVarWChar (202) fields get an empty string; all others get 0.
                If RsX.Fields(I).Type = 202 Then
                    RsX.Fields(I).Value = ""
                Else
                    RsX.Fields(I).Value = 0
                End If
            Next
            RsX.Update()
            ' MoveFirst reaches the newly added row because the table held nothing else, so Delete
            ' and Update leave the table empty.
            RsX.MoveFirst()
            RsX.Delete()
            RsX.Update()
        End If

        RsX.Requery()
        RsX.Close()

        RsX = Nothing

        ConnX.Close()
        ConnX = Nothing
        Catch
            ' The connection is closed only while it is still open, then both slots are cleared
            ' and the error is rethrown.
            If ConnX.State <> ObjectStateEnum.adStateClosed Then ConnX.Close()
            RsX = Nothing
            ConnX = Nothing
            Throw
        End Try

    End Sub

    Public TempMfa As String

    Public PiQtMfaDlr As String, PiQtMFaMea As String
    Public PiQtMfaRate As Double, PiQtMeaRate As Double
    ''' <summary>
    ''' These fields have no As clause, so they are typed Object and take whatever value is
    ''' assigned, with conversions resolved at run time.
    ''' </summary>
    Public MfaDlr, MfaMea, MfaDlrRate, MfaMeaRate
    Public PiQtUseMfrt As Double
    ''' <summary>
    ''' These fields are also declared without a type, so they are Object, and arithmetic on them is
    ''' late-bound.
    ''' </summary>
    Public LWH, LofLWH, WofLWH, HofLWH, LWHtype


End Module
