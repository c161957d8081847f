Imports ADOX
Partial Module ExpOdrToHistory
    ''' <summary>
    ''' Builds or reuses the order-line database for invoice PINO. It picks DbsName from InvKind,
    ''' InvKind2 and CaseType, removes the old file unless KillMdb is "N", and creates the file if
    ''' absent. It then appends TABLE1 with its indexes or, if the table is already there, adds the
    ''' columns older files lack. Results go only to module fields such as DbsName, TblName and Cat.
    ''' </summary>
    Public Sub AdoInFile()
        ' MORE always goes to MoreInvDir whatever InvKind is. For CMB, CaseType is never
        ' consulted.
        If InvKind = "CMB" Then
            If InvKind2 = "MORE" Then
                DbsName = MoreInvDir & PINO & ".MDB"
            ElseIf InvKind2 = "ST" Then
                DbsName = CmbInvDir & PINO & ".MDB"
            Else
                DbsName = ExpCmbInvDir & PINO & ".MDB"
            End If
        Else
            If InvKind2 = "MORE" Then
                DbsName = MoreInvDir & PINO & ".MDB"
            ElseIf InvKind2 = "ST" Then
                ' Dir$ with FileAttribute.Directory returns an empty string when the ST folder is
                ' absent, so the folder is made on first use. This runs before On Error Resume
                ' Next, so a failed MkDir throws.
                If Trim(Dir$(DistDir & "SHIPPING\EXPINVO\" & "ST", FileAttribute.Directory)) = "" Then
                    MkDir(DistDir & "SHIPPING\EXPINVO\" & "ST")
                End If
                DbsName = StTemInvDir & PINO & ".MDB"
            ElseIf CaseType = "RT" Or CaseType = "STA" Or CaseType = "STB" Or CaseType = "STM" Then
                DbsName = ExpInvDir & PKTRN & PINO & ".MDB"
            Else
                DbsName = ExpInvDir & PINO & ".MDB"
            End If
        End If
        ' The patch branch names "TABLE1" literally instead of using TblName, so TblName must stay
        ' "TABLE1" for the existing-file path to find the table.
        TblName = "TABLE1"
        TblNameA = "TABLE1"
        ' Any value other than "N", including an empty KillMdb, deletes the existing file so it is
        ' rebuilt from scratch. Only "N" keeps the old rows and sends an existing file through the
        ' column patch.
        If KillMdb <> "N" Then
            If Trim(Dir$(DbsName)) <> "" Then
                Kill(DbsName)
            End If
        End If
        ' Create runs only when no file exists at DbsName. It makes an empty database protected by
        ' PSWD, the same password the open string below must carry.
        If Trim(Dir$(DbsName)) = "" Then
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";"
            Cat = New Catalog
            Cat.Create(strConn)
            CType(Cat.ActiveConnection, ADODB.Connection).Close()
            Cat = Nothing
        End If
        ' New and existing files both reach this single open, so the table build below always runs
        ' against a file that exists.
        Cat = New Catalog
        CatConn = New ADODB.Connection

        CatConn.Open("Provider=Microsoft.Jet.OLEDB.4.0;data source=" & DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";")
        Cat.ActiveConnection = CatConn
        ' From here to the end of the sub a failing statement is skipped and execution moves on.
        ' Failures above this point (MkDir, Kill, Create, Open) still throw to the caller; for
        ' example, a wrong PSWD stops at Open.
        On Error Resume Next
        tbl = New Table
        Dim iI As Double
        With tbl
            .ParentCatalog = Cat
            .Name = TblName
            ' For the adVarWChar columns the third argument is the maximum text length, e.g.
            ' OURNBR holds up to 22 characters. The trailing notes record the field layout each
            ' column follows.
            .Columns.Append("ITMREC", DataTypeEnum.adDouble, 5) '    ITMREC      N(05, )     '資料識別 09 預設值:
            .Columns.Append("CSREC", DataTypeEnum.adDouble, 5) '    CSREC      N(05, )     '資料序號 9
            .Columns.Append("OURNBR", DataTypeEnum.adVarWChar, 22) '    OURNBR      C(22, )     '訂單編號
            .Columns.Append("NBR", DataTypeEnum.adVarWChar, 22) '    NBR      C(22, )     '委託書號
            .Columns.Append("CODENBR", DataTypeEnum.adVarWChar, 22) '    CODENBR      C(22, )     '
            .Columns.Append("CBCNBR", DataTypeEnum.adVarWChar, 22) '    CBCNBR      C(22, )     '
            .Columns.Append("PINBR", DataTypeEnum.adVarWChar, 22) '    PINBR      C(22, )     '
            .Columns.Append("BRAND", DataTypeEnum.adVarWChar, 15) '    BRAND      C(15, )     '品牌
            .Columns.Append("MODELA", DataTypeEnum.adVarWChar, 15) '    MODELA      C(15, )     '型號1
            .Columns.Append("MODELB", DataTypeEnum.adVarWChar, 15) '    MODELB      C(15, )     '型號2
            .Columns.Append("YEA", DataTypeEnum.adVarWChar, 15) '    YEA      C(15, )     '年份
            .Columns.Append("CODEMDL", DataTypeEnum.adVarWChar, 15) '    CODEMDL      C(15, )     '新增
            .Columns.Append("DES1", DataTypeEnum.adVarWChar, 30) '    DES1      C(30, )     '品名1
            .Columns.Append("DES2", DataTypeEnum.adVarWChar, 30) '    DES2      C(30, )     '品名2
            .Columns.Append("DES3", DataTypeEnum.adVarWChar, 30) '    DES3      C(30, )     '品名3
            .Columns.Append("DES4", DataTypeEnum.adVarWChar, 30) '    DES4      C(30, )     '品名4
            .Columns.Append("DES5", DataTypeEnum.adVarWChar, 30) '    DES5      C(30, )     '品名5
            .Columns.Append("DES6", DataTypeEnum.adVarWChar, 30) '    DES6      C(30, )     '品名6
            .Columns.Append("DES7", DataTypeEnum.adVarWChar, 30) '    DES7      C(30, )     '品名7
            .Columns.Append("DES8", DataTypeEnum.adVarWChar, 30) '    DES8      C(30, )     '品名8
            .Columns.Append("DES9", DataTypeEnum.adVarWChar, 30) '    DES9      C(30, )     '品名9
            .Columns.Append("DES10", DataTypeEnum.adVarWChar, 30) '    DES10      C(30, )     '品名10
            .Columns.Append("DESP1", DataTypeEnum.adVarWChar, 30) '    DESP1      C(30, )     '品名1P
            .Columns.Append("DESP2", DataTypeEnum.adVarWChar, 30) '    DESP2      C(30, )     '品名2P
            .Columns.Append("DESP3", DataTypeEnum.adVarWChar, 30) '    DESP3      C(30, )     '品名3P
            .Columns.Append("DESP4", DataTypeEnum.adVarWChar, 30) '    DESP4      C(30, )     '品名4P
            .Columns.Append("DESP5", DataTypeEnum.adVarWChar, 30) '    DESP5      C(30, )     '品名5P
            .Columns.Append("DESP6", DataTypeEnum.adVarWChar, 30) '    DESP6      C(30, )     '品名6P
            .Columns.Append("DESP7", DataTypeEnum.adVarWChar, 30) '    DESP7      C(30, )     '品名7P
            .Columns.Append("DESP8", DataTypeEnum.adVarWChar, 30) '    DESP8      C(30, )     '品名8P
            .Columns.Append("DESP9", DataTypeEnum.adVarWChar, 30) '    DESP9      C(30, )     '品名9P
            .Columns.Append("DESP10", DataTypeEnum.adVarWChar, 30) '    DESP10      C(30, )     '品名10P
            .Columns.Append("DESE1", DataTypeEnum.adVarWChar, 30) '    DESE1      C(30, )     '品名1E
            .Columns.Append("DESE2", DataTypeEnum.adVarWChar, 30) '    DESE2      C(30, )     '品名2E
            .Columns.Append("DESE3", DataTypeEnum.adVarWChar, 30) '    DESE3      C(30, )     '品名3E
            .Columns.Append("DESE4", DataTypeEnum.adVarWChar, 30) '    DESE4      C(30, )     '品名4E
            .Columns.Append("DESE5", DataTypeEnum.adVarWChar, 30) '    DESE5      C(30, )     '品名5E
            .Columns.Append("DESE6", DataTypeEnum.adVarWChar, 30) '    DESE6      C(30, )     '品名6E
            .Columns.Append("DESE7", DataTypeEnum.adVarWChar, 30) '    DESE7      C(30, )     '品名7E
            .Columns.Append("DESE8", DataTypeEnum.adVarWChar, 30) '    DESE8      C(30, )     '品名8E
            .Columns.Append("DESE9", DataTypeEnum.adVarWChar, 30) '    DESE9      C(30, )     '品名9E
            .Columns.Append("DESE10", DataTypeEnum.adVarWChar, 30) '    DESE10      C(30, )     '品名10E
            .Columns.Append("DESC1", DataTypeEnum.adVarWChar, 30) '    DESC1      C(30, )     '品名1C
            .Columns.Append("DESC2", DataTypeEnum.adVarWChar, 30) '    DESC2      C(30, )     '品名2C
            .Columns.Append("DESC3", DataTypeEnum.adVarWChar, 30) '    DESC3      C(30, )     '品名3C
            .Columns.Append("DESC4", DataTypeEnum.adVarWChar, 30) '    DESC4      C(30, )     '品名4C
            .Columns.Append("DESC5", DataTypeEnum.adVarWChar, 30) '    DESC5      C(30, )     '品名5C
            .Columns.Append("DESC6", DataTypeEnum.adVarWChar, 30) '    DESC6      C(30, )     '品名6C
            .Columns.Append("DESC7", DataTypeEnum.adVarWChar, 30) '    DESC7      C(30, )     '品名7C
            .Columns.Append("DESC8", DataTypeEnum.adVarWChar, 30) '    DESC8      C(30, )     '品名8C
            .Columns.Append("DESC9", DataTypeEnum.adVarWChar, 30) '    DESC9      C(30, )     '品名9C
            .Columns.Append("DESC10", DataTypeEnum.adVarWChar, 30) '    DESC10      C(30, )     '品名10C
            .Columns.Append("BRCN", DataTypeEnum.adDouble, 4) '    BRCN      N(04, )     '品牌代號
            .Columns.Append("BTL1", DataTypeEnum.adVarWChar, 90) '    BTL1      C(90, )     '品牌1
            .Columns.Append("BTL2", DataTypeEnum.adVarWChar, 90) '    BTL2      C(90, )     '品牌2
            .Columns.Append("ORCN", DataTypeEnum.adDouble, 4) '    ORCN      N(04, )     '產地代號
            .Columns.Append("OTL1", DataTypeEnum.adVarWChar, 90) '    OTL1      C(90, )     '產地1
            .Columns.Append("OTL2", DataTypeEnum.adVarWChar, 90) '    OTL2      C(90, )     '產地2
            .Columns.Append("CCDE", DataTypeEnum.adVarWChar, 17) '    CCDE      C(17, )     '貨號
            .Columns.Append("FBND", DataTypeEnum.adVarWChar, 10) '    FBND      C(10, )     '原廠牌
            .Columns.Append("HSCODE", DataTypeEnum.adVarWChar, 12) '      HSCODE    C(12, )    '稅號
            .Columns.Append("SRCN", DataTypeEnum.adDouble, 4) '    SRCN      N(04, )     '批號 會員帳號
            .Columns.Append("QTY", DataTypeEnum.adDouble, 7) '    QTY      N(07, )     '數量
            .Columns.Append("ODRQ", DataTypeEnum.adDouble, 7) '    ODRQ      N(07, )     '訂購數量
            .Columns.Append("STK", DataTypeEnum.adDouble, 7) '    STK      N(07, )     '數量
            .Columns.Append("PSTKQ", DataTypeEnum.adDouble, 7) '    PSTKQ      N(07, )     '實提數量
            .Columns.Append("QNTY", DataTypeEnum.adDouble, 5) '    QNTY      N(05, )     '數量 塑膠委外
            .Columns.Append("PACK", DataTypeEnum.adDouble, 6) '    PACK      N(06, )     '箱數(小數二位)
            .Columns.Append("NW", DataTypeEnum.adDouble, 7) '    NW      N(07, )     '淨重
            .Columns.Append("GW", DataTypeEnum.adDouble, 7) '    GW      N(07, )     '毛重
            .Columns.Append("UNIT", DataTypeEnum.adVarWChar, 5) '    UNIT      C(05, )     '單位
            .Columns.Append("CUNIT", DataTypeEnum.adVarWChar, 5) '    CUNIT      C(05, )     '輔助單位
            .Columns.Append("USD", DataTypeEnum.adVarWChar, 3) '    USD      C(03, )     '幣別
            .Columns.Append("OUP", DataTypeEnum.adDouble, 10) '    OUP      N(10, )     '單價
            .Columns.Append("QUP", DataTypeEnum.adDouble, 10) '    QUP      N(10, )     '成交單價 
            .Columns.Append("UP", DataTypeEnum.adDouble, 10) '    UP      N(10, )     '外加工工價
            .Columns.Append("UPCBC", DataTypeEnum.adDouble, 10) '    UPCBC      N(10, )     '成本表單價
            .Columns.Append("UPINV", DataTypeEnum.adDouble, 10) '    UPINV      N(10, )     '幣別
            .Columns.Append("UPOTR", DataTypeEnum.adDouble, 10) '    UPOTR      N(10, )     '其他單價
            .Columns.Append("UPUDR", DataTypeEnum.adDouble, 10) '    UPUDR      N(10, )     '下單單價
            .Columns.Append("CST", DataTypeEnum.adDouble, 10) '    CST      N(10, )     '幣別
            .Columns.Append("PICST", DataTypeEnum.adDouble, 10) '    PICST      N(10, )     'pi金額
            .Columns.Append("STKCST", DataTypeEnum.adDouble, 10) '    STKCST      N(10, )     '庫存金額
            .Columns.Append("FCTY", DataTypeEnum.adVarWChar, 8) '    FCTY      C(08, )     '工廠
            .Columns.Append("FCTYNBR", DataTypeEnum.adVarWChar, 22) '    FCTYNBR      C(22, )     '工廠編號
            .Columns.Append("DSCNT", DataTypeEnum.adDouble, 7) '    DSCNT      N(07, )     '折扣
            .Columns.Append("MEA", DataTypeEnum.adDouble, 8) '    MEA      N(08, )     '外歐(M3)
            .Columns.Append("MEMK", DataTypeEnum.adVarWChar, 1) '    MEMK      C(01, )     '外歐M3 Y:trun N:false
            .Columns.Append("TSHQTY", DataTypeEnum.adDouble, 7) '    TSHQTY      N(07, )     '殘SHIPPING數量
            .Columns.Append("PSHQTY", DataTypeEnum.adDouble, 7) '    PSHQTY      N(07, )     '已SHIPPING數量
            .Columns.Append("TARQTY", DataTypeEnum.adDouble, 7) '    TARQTY      N(07, )     '殘到貨數量
            .Columns.Append("PARQTY", DataTypeEnum.adDouble, 7) '    PARQTY      N(07, )     '已到貨數量
            .Columns.Append("BATCH", DataTypeEnum.adDouble, 2) '    BATCH      N(02, )     '批數(庫存每一筆差只有批次不同.
            .Columns.Append("PKNO", DataTypeEnum.adVarWChar, 16) '    PKNO      C(16, )     '卡號
            .Columns.Append("PINO", DataTypeEnum.adVarWChar, 14) '    PINO      C(14, )     'PI NO 托運單號
            .Columns.Append("STKMK", DataTypeEnum.adVarWChar, 1) '    STKMK      C(01, )     '庫存註記
            .Columns.Append("TRMK", DataTypeEnum.adVarWChar, 1) '    TRMK      C(01, )     'FC進來的貨,新增一筆庫存But by FC 轉出+ 欄位ㄧ樣
            .Columns.Append("PKMK", DataTypeEnum.adVarWChar, 1) '    PKMK      C(01, )     '裝櫃註記
            .Columns.Append("INSTK", DataTypeEnum.adVarWChar, 1) '    INSTK      C(01, )     '進庫註記
            .Columns.Append("CMB", DataTypeEnum.adVarWChar, 1) '    CMB      C(01, )     '併櫃註記 1: N or T
            .Columns.Append("OTRA", DataTypeEnum.adVarWChar, 1) '    OTRA      C(01, )     '其他 ys寄貨
            .Columns.Append("OTRB", DataTypeEnum.adVarWChar, 1) '    OTRB      C(01, )     '其他 退貨
            .Columns.Append("OTRC", DataTypeEnum.adVarWChar, 1) '    OTRC      C(01, )     '其他 調貨--OZ集貨
            ' The BQ, PK and DT columns repeat as twenty numbered triplets, 01 to 20, sharing the
            ' same types and sizes.
            .Columns.Append("BQ01", DataTypeEnum.adDouble, 7) '    BQ01      N(07, )     'BQ1
            .Columns.Append("PK01", DataTypeEnum.adVarWChar, 16) '    PK01      C(16, )     '
            .Columns.Append("DT01", DataTypeEnum.adDate, 10) '    DT01      D(10, )     '  
            .Columns.Append("BQ02", DataTypeEnum.adDouble, 7) '    BQ02      N(07, )     'BQ2
            .Columns.Append("PK02", DataTypeEnum.adVarWChar, 16) '    PK02      C(16, )     '
            .Columns.Append("DT02", DataTypeEnum.adDate, 10) '    DT02      D(10, )     '  
            .Columns.Append("BQ03", DataTypeEnum.adDouble, 7) '    BQ03      N(07, )     'BQ3
            .Columns.Append("PK03", DataTypeEnum.adVarWChar, 16) '    PK03      C(16, )     '
            .Columns.Append("DT03", DataTypeEnum.adDate, 10) '    DT03      D(10, )     '  
            .Columns.Append("BQ04", DataTypeEnum.adDouble, 7) '    BQ04      N(07, )     'BQ4
            .Columns.Append("PK04", DataTypeEnum.adVarWChar, 16) '    PK04      C(16, )     '
            .Columns.Append("DT04", DataTypeEnum.adDate, 10) '    DT04      D(10, )     '  
            .Columns.Append("BQ05", DataTypeEnum.adDouble, 7) '    BQ05      N(07, )     'BQ5
            .Columns.Append("PK05", DataTypeEnum.adVarWChar, 16) '    PK05      C(16, )     '
            .Columns.Append("DT05", DataTypeEnum.adDate, 10) '    DT05      D(10, )     '  
            .Columns.Append("BQ06", DataTypeEnum.adDouble, 7) '    BQ06      N(07, )     'BQ6
            .Columns.Append("PK06", DataTypeEnum.adVarWChar, 16) '    PK06      C(16, )     '
            .Columns.Append("DT06", DataTypeEnum.adDate, 10) '    DT06      D(10, )     '  
            .Columns.Append("BQ07", DataTypeEnum.adDouble, 7) '    BQ07      N(07, )     'BQ7
            .Columns.Append("PK07", DataTypeEnum.adVarWChar, 16) '    PK07      C(16, )     '
            .Columns.Append("DT07", DataTypeEnum.adDate, 10) '    DT07      D(10, )     '  
            .Columns.Append("BQ08", DataTypeEnum.adDouble, 7) '    BQ08      N(07, )     'BQ8
            .Columns.Append("PK08", DataTypeEnum.adVarWChar, 16) '    PK08      C(16, )     '
            .Columns.Append("DT08", DataTypeEnum.adDate, 10) '    DT08      D(10, )     '  
            .Columns.Append("BQ09", DataTypeEnum.adDouble, 7) '    BQ09      N(07, )     'BQ9
            .Columns.Append("PK09", DataTypeEnum.adVarWChar, 16) '    PK09      C(16, )     '
            .Columns.Append("DT09", DataTypeEnum.adDate, 10) '    DT09      D(10, )     '  
            .Columns.Append("BQ10", DataTypeEnum.adDouble, 7) '    BQ10      N(07, )     'BQ10
            .Columns.Append("PK10", DataTypeEnum.adVarWChar, 16) '    PK10      C(16, )     '
            .Columns.Append("DT10", DataTypeEnum.adDate, 10) '    DT10      D(10, )     '  
            .Columns.Append("BQ11", DataTypeEnum.adDouble, 7) '    BQ11      N(07, )     'BQ11
            .Columns.Append("PK11", DataTypeEnum.adVarWChar, 16) '    PK11      C(16, )     '
            .Columns.Append("DT11", DataTypeEnum.adDate, 10) '    DT11      D(10, )     '  
            .Columns.Append("BQ12", DataTypeEnum.adDouble, 7) '    BQ12      N(07, )     'BQ12
            .Columns.Append("PK12", DataTypeEnum.adVarWChar, 16) '    PK12      C(16, )     '
            .Columns.Append("DT12", DataTypeEnum.adDate, 10) '    DT12      D(10, )     '  
            .Columns.Append("BQ13", DataTypeEnum.adDouble, 7) '    BQ13      N(07, )     'BQ13
            .Columns.Append("PK13", DataTypeEnum.adVarWChar, 16) '    PK13      C(16, )     '
            .Columns.Append("DT13", DataTypeEnum.adDate, 10) '    DT13      D(10, )     '  
            .Columns.Append("BQ14", DataTypeEnum.adDouble, 7) '    BQ14      N(07, )     'BQ14
            .Columns.Append("PK14", DataTypeEnum.adVarWChar, 16) '    PK14      C(16, )     '
            .Columns.Append("DT14", DataTypeEnum.adDate, 10) '    DT14      D(10, )     '  
            .Columns.Append("BQ15", DataTypeEnum.adDouble, 7) '    BQ15      N(07, )     'BQ15
            .Columns.Append("PK15", DataTypeEnum.adVarWChar, 16) '    PK15      C(16, )     '
            .Columns.Append("DT15", DataTypeEnum.adDate, 10) '    DT15      D(10, )     '  
            .Columns.Append("BQ16", DataTypeEnum.adDouble, 7) '    BQ16      N(07, )     'BQ16
            .Columns.Append("PK16", DataTypeEnum.adVarWChar, 16) '    PK16      C(16, )     '
            .Columns.Append("DT16", DataTypeEnum.adDate, 10) '    DT16      D(10, )     '  
            .Columns.Append("BQ17", DataTypeEnum.adDouble, 7) '    BQ17      N(07, )     'BQ17
            .Columns.Append("PK17", DataTypeEnum.adVarWChar, 16) '    PK17      C(16, )     '
            .Columns.Append("DT17", DataTypeEnum.adDate, 10) '    DT17      D(10, )     '  
            .Columns.Append("BQ18", DataTypeEnum.adDouble, 7) '    BQ18      N(07, )     'BQ18
            .Columns.Append("PK18", DataTypeEnum.adVarWChar, 16) '    PK18      C(16, )     '
            .Columns.Append("DT18", DataTypeEnum.adDate, 10) '    DT18      D(10, )     '  
            .Columns.Append("BQ19", DataTypeEnum.adDouble, 7) '    BQ19      N(07, )     'BQ19
            .Columns.Append("PK19", DataTypeEnum.adVarWChar, 16) '    PK19      C(16, )     '
            .Columns.Append("DT19", DataTypeEnum.adDate, 10) '    DT19      D(10, )     '  
            .Columns.Append("BQ20", DataTypeEnum.adDouble, 7) '    BQ20      N(07, )     'BQ20
            .Columns.Append("PK20", DataTypeEnum.adVarWChar, 16) '    PK20      C(16, )     '
            .Columns.Append("DT20", DataTypeEnum.adDate, 10) '    DT20      D(10, )     '  
            .Columns.Append("OPICST", DataTypeEnum.adDouble, 10) '    OPICST      N(10, )     '建立PI之成本
            .Columns.Append("PPINO", DataTypeEnum.adVarWChar, 14) '    PPINO      C(14, )     '新~被合併的PINO
            .Columns.Append("UPBRANCH", DataTypeEnum.adDouble, 10) '    UPBRANCH      N(10, )     '新~(目前台銀)美金幣別
            .Columns.Append("CRUSD", DataTypeEnum.adDouble, 7) '    CRUSD      N(07, )     '工廠調貨庫存量
            ' NCMNBR, CSTDLR, CFTCBM, CSREC2 and CONTAINER are also appended to older files in the
            ' patch branch below. Keep name, type and size the same in both places, e.g. NCMNBR as
            ' adVarWChar 22.
            .Columns.Append("INREC", DataTypeEnum.adDouble, 5)
            .Columns.Append("OTQTY", DataTypeEnum.adDouble, 7)
            .Columns.Append("SASONBR", DataTypeEnum.adVarWChar, 22)
            .Columns.Append("SDES1", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("SDES2", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("FANM", DataTypeEnum.adVarWChar, 8)
            .Columns.Append("OTR5", DataTypeEnum.adVarWChar, 2)
            .Columns.Append("BARCODENBR", DataTypeEnum.adVarWChar, 22)
            .Columns.Append("NCMNBR", DataTypeEnum.adVarWChar, 22)
            .Columns.Append("CSTDLR", DataTypeEnum.adVarWChar, 3)
            .Columns.Append("CFTCBM", DataTypeEnum.adVarWChar, 1)
            .Columns.Append("CSREC2", DataTypeEnum.adVarWChar, 15)
            .Columns.Append("CONTAINER", DataTypeEnum.adVarWChar, 15)
            ' This runs after the last column is appended, so every column, including the late
            ' ones, is marked nullable and rows can be inserted with fields left out. Columns made
            ' here get no zero-length setting; only columns added by the patch branch get one.
            For iI = 0 To tbl.Columns.Count - 1
                .Columns(iI).Attributes = ColumnAttributesEnum.adColNullable
            Next
            ' The indexes are attached before the table is appended, so they exist only in newly
            ' created files; the patch branch for an existing TABLE1 adds columns but never
            ' indexes. Index columns are matched by name, so renaming a table column means
            ' renaming it here too. No Unique or PrimaryKey is set, so duplicate key values are
            ' allowed.
            indx0 = New Index
            With indx0
                .Name = "PINOSRCN"
                .Columns.Append("PINO", DataTypeEnum.adVarWChar, 0)
                .Columns.Append("BATCH", DataTypeEnum.adVarWChar, 0)
                .Columns.Append("SRCN", DataTypeEnum.adVarWChar, 0)
            End With
            tbl.Indexes.Append(indx0)

            indx1 = New Index
            With indx1
                .Name = "FCTYPINO"
                .Columns.Append("FCTY", DataTypeEnum.adVarWChar, 0)
                .Columns.Append("PINO", DataTypeEnum.adVarWChar, 0)
                .Columns.Append("SRCN", DataTypeEnum.adVarWChar, 0)

            End With
            tbl.Indexes.Append(indx1)

            indx2 = New Index
            With indx2
                .Name = "ITMREC"
                .Columns.Append("ITMREC", DataTypeEnum.adVarWChar, 0)
            End With
            tbl.Indexes.Append(indx2)

            indx3 = New Index
            With indx3
                .Name = "PINOFCTY"
                .Columns.Append("PINO", DataTypeEnum.adVarWChar, 0)
                .Columns.Append("FCTY", DataTypeEnum.adVarWChar, 0)
                .Columns.Append("SRCN", DataTypeEnum.adVarWChar, 0)
            End With
            tbl.Indexes.Append(indx3)

            indx4 = New Index
            With indx4
                .Name = "BRCN"
                .Columns.Append("BRCN", DataTypeEnum.adVarWChar, 0)
            End With
            tbl.Indexes.Append(indx4)

            indx5 = New Index
            With indx5
                .Name = "FCTYITMREC"
                .Columns.Append("FCTY", DataTypeEnum.adVarWChar, 0)
                .Columns.Append("ITMREC", DataTypeEnum.adVarWChar, 0)
            End With
            tbl.Indexes.Append(indx5)

            indx6 = New Index
            With indx6
                .Name = "PISRCN"
                .Columns.Append("PINO", DataTypeEnum.adVarWChar, 0)
                .Columns.Append("SRCN", DataTypeEnum.adVarWChar, 0)
            End With
            tbl.Indexes.Append(indx6)
        End With
        Cat.Tables.Append(tbl)
        ' Err.Number is read right after Cat.Tables.Append, and this code is taken to mean TABLE1
        ' is already in the file, so only the column patch below runs. Err is not cleared between
        ' steps, so the test sees the most recent failure since On Error Resume Next, whichever
        ' step raised it.
        If Err.Number = -2147217857 Then
            tbl = Nothing
            FF1 = ""
            For iI = 0 To Cat.Tables("TABLE1").Columns.Count - 1
                ' FF1 becomes "HAVE" only when a column with exactly this name is found. It is
                ' reset to "" before each check so one column's result does not carry into the
                ' next.
                If Cat.Tables("TABLE1").Columns(iI).Name = "NCMNBR" Then
                    FF1 = "HAVE"
                End If
            Next iI
            If FF1 <> "HAVE" Then
                Cat.Tables("TABLE1").Columns.Append("NCMNBR", DataTypeEnum.adVarWChar, 22)
                ' -1 is True for this provider property, so the added column accepts empty
                ' strings.
                Cat.Tables("TABLE1").Columns("NCMNBR").Properties("Jet OLEDB:allow zero length").Value = -1
            End If
            FF1 = ""
            FF1 = ""
            For iI = 0 To Cat.Tables("TABLE1").Columns.Count - 1
                If Cat.Tables("TABLE1").Columns(iI).Name = "CSTDLR" Then
                    FF1 = "HAVE"
                End If
            Next iI
            ' CFTCBM is added only together with CSTDLR. A file that already has CSTDLR is assumed
            ' to have CFTCBM as well.
            If FF1 <> "HAVE" Then
                Cat.Tables("TABLE1").Columns.Append("CSTDLR", DataTypeEnum.adVarWChar, 3)
                Cat.Tables("TABLE1").Columns("CSTDLR").Properties("Jet OLEDB:allow zero length").Value = -1
                Cat.Tables("TABLE1").Columns.Append("CFTCBM", DataTypeEnum.adVarWChar, 1)
                Cat.Tables("TABLE1").Columns("CFTCBM").Properties("Jet OLEDB:allow zero length").Value = -1
            End If
            FF1 = ""
            FF1 = ""
            For iI = 0 To Cat.Tables("TABLE1").Columns.Count - 1
                If Cat.Tables("TABLE1").Columns(iI).Name = "CSREC2" Then
                    FF1 = "HAVE"
                End If
            Next iI
            If FF1 <> "HAVE" Then
                Cat.Tables("TABLE1").Columns.Append("CSREC2", DataTypeEnum.adVarWChar, 15)
                Cat.Tables("TABLE1").Columns("CSREC2").Properties("Jet OLEDB:allow zero length").Value = -1
            End If
            FF1 = ""
            FF1 = ""
            For iI = 0 To Cat.Tables("TABLE1").Columns.Count - 1
                If Cat.Tables("TABLE1").Columns(iI).Name = "CONTAINER" Then
                    FF1 = "HAVE"
                End If
            Next iI
            If FF1 <> "HAVE" Then
                Cat.Tables("TABLE1").Columns.Append("CONTAINER", DataTypeEnum.adVarWChar, 15)
                Cat.Tables("TABLE1").Columns("CONTAINER").Properties("Jet OLEDB:allow zero length").Value = -1
            End If
            FF1 = ""
            ' Both branches close CatConn and drop the catalog so the file is not held open after
            ' return.
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing
        Else
            tbl = Nothing
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing
        End If

    End Sub
End Module
