' Builds the folder tree the rest of the program writes into: top-level areas such as OPERATE,
' SHIPPING, ACCOUNT, STAFF, STOCK, PROD and MASHIPPING, plus their subfolders. FirstTime first
' calls DistFile, then picks a root for MainDir from NETORSIN: the fixed C:\TOPEXP\ when it is
' "SIN", otherwise DistDir. It creates one tree under that root, then creates a second tree under
' C:\TOPEXP in every mode. Each folder is made only when a Dir lookup finds nothing under that
' name, so the routine can run again and only adds what is absent. MainDir is not local, so its
' value stays set after the routine returns.
Option Strict Off
Option Explicit On
Partial Module ProSinMdl01
    ''' <summary>
    ''' Call order inside matters. DistFile runs first, MainDir is chosen next, and then the folders
    ''' are checked parent before child. There is no error handler, so a failing MkDir (for example,
    ''' under a read-only or unreachable root) ends the routine at that line. Any folder later in
    ''' the list is then not created.
    ''' </summary>
    Public Sub FirstTime()
        ' Runs before the mode test. NETORSIN and DistDir are read only after DistFile returns.
        DistFile()
        Dim LocalCrt As Object
        ' Only the exact value "SIN" selects the fixed local root. Any other value, including an
        ' empty one, takes the DistDir branch.
        If NETORSIN = "SIN" Then
            ' The trailing backslash is required because every path below appends a folder name
            ' straight onto MainDir. For example, "C:\TOPEXP\" & "OPERATE" gives
            ' "C:\TOPEXP\OPERATE".
            MainDir = "C:\TOPEXP\"
            LocalCrt = "C:\TOPEXP"
        Else
            ' DistDir must also end in a backslash. With "D:\DATA" the next line would test
            ' "D:\DATAOPERATE", a sibling of D:\DATA rather than a folder inside it. If DistDir is
            ' empty, each path is relative and resolves against the current directory.
            MainDir = DistDir
            LocalCrt = DistDir
        End If
        ' Dir with vbDirectory returns the matched name, or an empty string when nothing matches,
        ' and Trim drops any stray spaces before the test. Dir also matches plain files. If a file
        ' already carries the folder's name, the test sees a match, MkDir is skipped and no folder
        ' is made.
        If Trim(Dir(MainDir & "OPERATE", vbDirectory)) = "" Then MkDir(MainDir & "OPERATE")
        If Trim(Dir(MainDir & "SHIPPING", vbDirectory)) = "" Then MkDir(MainDir & "SHIPPING")
        If Trim(Dir(MainDir & "ACCOUNT", vbDirectory)) = "" Then MkDir(MainDir & "ACCOUNT")
        If Trim(Dir(MainDir & "STAFF", vbDirectory)) = "" Then MkDir(MainDir & "STAFF")
        If Trim(Dir(MainDir & "STOCK", vbDirectory)) = "" Then MkDir(MainDir & "STOCK")
        ' PROD and PRODTEMP are created here so that their MRP and PRD subfolders further down
        ' have a parent.
        If Trim(Dir(MainDir & "PROD", vbDirectory)) = "" Then MkDir(MainDir & "PROD")
        If Trim(Dir(MainDir & "PRODTEMP", vbDirectory)) = "" Then MkDir(MainDir & "PRODTEMP")
        ' The WORD-* and EXCEL-* folders are all top-level and get no subfolders in this routine.
        If Trim(Dir(MainDir & "WORD-ODR", vbDirectory)) = "" Then MkDir(MainDir & "WORD-ODR")
        If Trim(Dir(MainDir & "WORD-PI", vbDirectory)) = "" Then MkDir(MainDir & "WORD-PI")
        If Trim(Dir(MainDir & "WORD-QT", vbDirectory)) = "" Then MkDir(MainDir & "WORD-QT")
        If Trim(Dir(MainDir & "WORD-PKG", vbDirectory)) = "" Then MkDir(MainDir & "WORD-PKG")
        If Trim(Dir(MainDir & "WORD-INV", vbDirectory)) = "" Then MkDir(MainDir & "WORD-INV")
        If Trim(Dir(MainDir & "WORD-ACT", vbDirectory)) = "" Then MkDir(MainDir & "WORD-ACT")
        If Trim(Dir(MainDir & "PICTURE", vbDirectory)) = "" Then MkDir(MainDir & "PICTURE")
        If Trim(Dir(MainDir & "LABEL", vbDirectory)) = "" Then MkDir(MainDir & "LABEL")
        ' This tree has four EXCEL-* folders. The C:\TOPEXP tree below also adds EXCEL-ODR, which
        ' is not created under MainDir.
        If Trim(Dir(MainDir & "EXCEL-PI", vbDirectory)) = "" Then MkDir(MainDir & "EXCEL-PI")
        If Trim(Dir(MainDir & "EXCEL-INV", vbDirectory)) = "" Then MkDir(MainDir & "EXCEL-INV")
        If Trim(Dir(MainDir & "EXCEL-PKG", vbDirectory)) = "" Then MkDir(MainDir & "EXCEL-PKG")
        If Trim(Dir(MainDir & "EXCEL-QT", vbDirectory)) = "" Then MkDir(MainDir & "EXCEL-QT")
        ' MASHIPPING is the last top-level folder. From here on every path is one or two levels
        ' deep and names a parent already handled above.
        If Trim(Dir(MainDir & "MASHIPPING", vbDirectory)) = "" Then MkDir(MainDir & "MASHIPPING")
        ' Subfolders follow their parents in list order. For example, OPERATE is checked first,
        ' and only later OPERATE\ALLDATA. Order among siblings does not matter.
        If Trim(Dir(MainDir & "OPERATE\ALLDATA", vbDirectory)) = "" Then MkDir(MainDir & "OPERATE\ALLDATA")
        If Trim(Dir(MainDir & "OPERATE\QT-FILE", vbDirectory)) = "" Then MkDir(MainDir & "OPERATE\QT-FILE")
        If Trim(Dir(MainDir & "OPERATE\PI-FILE", vbDirectory)) = "" Then MkDir(MainDir & "OPERATE\PI-FILE")
        If Trim(Dir(MainDir & "OPERATE\FCTYFILE", vbDirectory)) = "" Then MkDir(MainDir & "OPERATE\FCTYFILE")
        If Trim(Dir(MainDir & "OPERATE\CSTMFILE", vbDirectory)) = "" Then MkDir(MainDir & "OPERATE\CSTMFILE")
        If Trim(Dir(MainDir & "OPERATE\CNTYFILE", vbDirectory)) = "" Then MkDir(MainDir & "OPERATE\CNTYFILE")
        If Trim(Dir(MainDir & "OPERATE\LODRFILE", vbDirectory)) = "" Then MkDir(MainDir & "OPERATE\LODRFILE")
        If Trim(Dir(MainDir & "OPERATE\LQTFILE", vbDirectory)) = "" Then MkDir(MainDir & "OPERATE\LQTFILE")
        ' LCSTMFIL appears again a few lines down. The repeat finds the folder already present and
        ' does nothing.
        If Trim(Dir(MainDir & "OPERATE\LCSTMFIL", vbDirectory)) = "" Then MkDir(MainDir & "OPERATE\LCSTMFIL")
        If Trim(Dir(MainDir & "OPERATE\LMFAFILE", vbDirectory)) = "" Then MkDir(MainDir & "OPERATE\LMFAFILE")
        If Trim(Dir(MainDir & "OPERATE\LCNTYFIL", vbDirectory)) = "" Then MkDir(MainDir & "OPERATE\LCNTYFIL")
        If Trim(Dir(MainDir & "OPERATE\MODRFILE", vbDirectory)) = "" Then MkDir(MainDir & "OPERATE\MODRFILE")
        ' This repeats the LCSTMFIL check above, so it has no effect after the first one succeeds.
        ' The same holds for LODRFILE, which is checked again two lines below.
        If Trim(Dir(MainDir & "OPERATE\LCSTMFIL", vbDirectory)) = "" Then MkDir(MainDir & "OPERATE\LCSTMFIL")
        If Trim(Dir(MainDir & "OPERATE\LCLCSFIL", vbDirectory)) = "" Then MkDir(MainDir & "OPERATE\LCLCSFIL")
        If Trim(Dir(MainDir & "OPERATE\LODRFILE", vbDirectory)) = "" Then MkDir(MainDir & "OPERATE\LODRFILE")
        If Trim(Dir(MainDir & "OPERATE\LCLODFIL", vbDirectory)) = "" Then MkDir(MainDir & "OPERATE\LCLODFIL")
        ' LFAODFIL is created immediately before its CH and TW children. This pair of region
        ' folders recurs under ACCOUNT\LFAODR and ACCOUNT\LFAACNT.
        If Trim(Dir(MainDir & "OPERATE\LFAODFIL", vbDirectory)) = "" Then MkDir(MainDir & "OPERATE\LFAODFIL")
        If Trim(Dir(MainDir & "OPERATE\LFAODFIL\CH", vbDirectory)) = "" Then MkDir(MainDir & "OPERATE\LFAODFIL\CH")
        If Trim(Dir(MainDir & "OPERATE\LFAODFIL\TW", vbDirectory)) = "" Then MkDir(MainDir & "OPERATE\LFAODFIL\TW")
        ' ACCOUNT gets its own LCSTMFIL, LCLCSFIL, LODRFILE and LCLODFIL. These are separate
        ' folders from the same-named ones under OPERATE.
        If Trim(Dir(MainDir & "ACCOUNT\LCSTMFIL", vbDirectory)) = "" Then MkDir(MainDir & "ACCOUNT\LCSTMFIL")
        If Trim(Dir(MainDir & "ACCOUNT\LCLCSFIL", vbDirectory)) = "" Then MkDir(MainDir & "ACCOUNT\LCLCSFIL")
        If Trim(Dir(MainDir & "ACCOUNT\LODRFILE", vbDirectory)) = "" Then MkDir(MainDir & "ACCOUNT\LODRFILE")
        If Trim(Dir(MainDir & "ACCOUNT\LCLODFIL", vbDirectory)) = "" Then MkDir(MainDir & "ACCOUNT\LCLODFIL")
        ' Under ACCOUNT the order folder is named LFAODR, not LFAODFIL as under OPERATE. Code that
        ' builds paths into these folders has to use the name for the matching area.
        If Trim(Dir(MainDir & "ACCOUNT\LFAODR", vbDirectory)) = "" Then MkDir(MainDir & "ACCOUNT\LFAODR")
        If Trim(Dir(MainDir & "ACCOUNT\LFAODR\CH", vbDirectory)) = "" Then MkDir(MainDir & "ACCOUNT\LFAODR\CH")
        If Trim(Dir(MainDir & "ACCOUNT\LFAODR\TW", vbDirectory)) = "" Then MkDir(MainDir & "ACCOUNT\LFAODR\TW")
        ' LFAACNT is checked before its three children CH, TW and NOMRP.
        If Trim(Dir(MainDir & "ACCOUNT\LFAACNT", vbDirectory)) = "" Then MkDir(MainDir & "ACCOUNT\LFAACNT")
        If Trim(Dir(MainDir & "ACCOUNT\LFAACNT\CH", vbDirectory)) = "" Then MkDir(MainDir & "ACCOUNT\LFAACNT\CH")
        If Trim(Dir(MainDir & "ACCOUNT\LFAACNT\TW", vbDirectory)) = "" Then MkDir(MainDir & "ACCOUNT\LFAACNT\TW")
        ' This is a second check of ACCOUNT\LFAACNT\CH and does nothing once the first has run.
        If Trim(Dir(MainDir & "ACCOUNT\LFAACNT\CH", vbDirectory)) = "" Then MkDir(MainDir & "ACCOUNT\LFAACNT\CH")
        If Trim(Dir(MainDir & "ACCOUNT\LFAACNT\NOMRP", vbDirectory)) = "" Then MkDir(MainDir & "ACCOUNT\LFAACNT\NOMRP")
        ' The STAFF children rely on STAFF being created near the top of the routine.
        If Trim(Dir(MainDir & "STAFF\SALARY", vbDirectory)) = "" Then MkDir(MainDir & "STAFF\SALARY")
        If Trim(Dir(MainDir & "STAFF\LABOR", vbDirectory)) = "" Then MkDir(MainDir & "STAFF\LABOR")
        If Trim(Dir(MainDir & "STAFF\ATTEND", vbDirectory)) = "" Then MkDir(MainDir & "STAFF\ATTEND")
        If Trim(Dir(MainDir & "STAFF\MEAL", vbDirectory)) = "" Then MkDir(MainDir & "STAFF\MEAL")
        ' The ACCOUNT list resumes after the STAFF folders. This is fine because ACCOUNT itself
        ' was created at the start.
        If Trim(Dir(MainDir & "ACCOUNT\CHECK", vbDirectory)) = "" Then MkDir(MainDir & "ACCOUNT\CHECK")
        If Trim(Dir(MainDir & "ACCOUNT\ODR-FILE", vbDirectory)) = "" Then MkDir(MainDir & "ACCOUNT\ODR-FILE")
        ' ACCOUNT\LODRFILE was already checked earlier in the ACCOUNT list, so this line only
        ' matters if that earlier check was skipped.
        If Trim(Dir(MainDir & "ACCOUNT\LODRFILE", vbDirectory)) = "" Then MkDir(MainDir & "ACCOUNT\LODRFILE")
        ' ACCOUNT\LODRACNT is created only in the MainDir tree. The C:\TOPEXP tree below creates
        ' OPERATE\LODRACNT instead.
        If Trim(Dir(MainDir & "ACCOUNT\LODRACNT", vbDirectory)) = "" Then MkDir(MainDir & "ACCOUNT\LODRACNT")
        If Trim(Dir(MainDir & "ACCOUNT\FCTYFILE", vbDirectory)) = "" Then MkDir(MainDir & "ACCOUNT\FCTYFILE")
        If Trim(Dir(MainDir & "ACCOUNT\TEMPFILE", vbDirectory)) = "" Then MkDir(MainDir & "ACCOUNT\TEMPFILE")
        If Trim(Dir(MainDir & "SHIPPING\PKG-FILE", vbDirectory)) = "" Then MkDir(MainDir & "SHIPPING\PKG-FILE")
        ' This is an identical second check of SHIPPING\PKG-FILE.
        If Trim(Dir(MainDir & "SHIPPING\PKG-FILE", vbDirectory)) = "" Then MkDir(MainDir & "SHIPPING\PKG-FILE")
        ' CMBFILE is created before its PK, INV and PI children.
        If Trim(Dir(MainDir & "SHIPPING\CMBFILE", vbDirectory)) = "" Then MkDir(MainDir & "SHIPPING\CMBFILE")
        If Trim(Dir(MainDir & "SHIPPING\CMBFILE\PK", vbDirectory)) = "" Then MkDir(MainDir & "SHIPPING\CMBFILE\PK")
        If Trim(Dir(MainDir & "SHIPPING\CMBFILE\INV", vbDirectory)) = "" Then MkDir(MainDir & "SHIPPING\CMBFILE\INV")
        If Trim(Dir(MainDir & "SHIPPING\CMBFILE\PI", vbDirectory)) = "" Then MkDir(MainDir & "SHIPPING\CMBFILE\PI")
        If Trim(Dir(MainDir & "SHIPPING\EXPINVO", vbDirectory)) = "" Then MkDir(MainDir & "SHIPPING\EXPINVO")
        If Trim(Dir(MainDir & "SHIPPING\CMBPK", vbDirectory)) = "" Then MkDir(MainDir & "SHIPPING\CMBPK")
        If Trim(Dir(MainDir & "SHIPPING\CMBINVO", vbDirectory)) = "" Then MkDir(MainDir & "SHIPPING\CMBINVO")
        If Trim(Dir(MainDir & "SHIPPING\LPKGFILE", vbDirectory)) = "" Then MkDir(MainDir & "SHIPPING\LPKGFILE")
        If Trim(Dir(MainDir & "SHIPPING\LODINVO", vbDirectory)) = "" Then MkDir(MainDir & "SHIPPING\LODINVO")
        ' These seven MA* folders sit under MASHIPPING, which is created in the top-level block.
        If Trim(Dir(MainDir & "MASHIPPING\MAPKFILE", vbDirectory)) = "" Then MkDir(MainDir & "MASHIPPING\MAPKFILE")
        If Trim(Dir(MainDir & "MASHIPPING\MAPIFILE", vbDirectory)) = "" Then MkDir(MainDir & "MASHIPPING\MAPIFILE")
        If Trim(Dir(MainDir & "MASHIPPING\MAINVFILE", vbDirectory)) = "" Then MkDir(MainDir & "MASHIPPING\MAINVFILE")
        If Trim(Dir(MainDir & "MASHIPPING\MACSTMFILE", vbDirectory)) = "" Then MkDir(MainDir & "MASHIPPING\MACSTMFILE")
        If Trim(Dir(MainDir & "MASHIPPING\MAALLFILE", vbDirectory)) = "" Then MkDir(MainDir & "MASHIPPING\MAALLFILE")
        If Trim(Dir(MainDir & "MASHIPPING\MACNTYFILE", vbDirectory)) = "" Then MkDir(MainDir & "MASHIPPING\MACNTYFILE")
        If Trim(Dir(MainDir & "MASHIPPING\MAFCTYFILE", vbDirectory)) = "" Then MkDir(MainDir & "MASHIPPING\MAFCTYFILE")
        ' PROD and PRODTEMP each get the same pair of children, MRP and PRD.
        If Trim(Dir(MainDir & "PROD\MRP", vbDirectory)) = "" Then MkDir(MainDir & "PROD\MRP")
        If Trim(Dir(MainDir & "PROD\PRD", vbDirectory)) = "" Then MkDir(MainDir & "PROD\PRD")
        If Trim(Dir(MainDir & "PRODTEMP\MRP", vbDirectory)) = "" Then MkDir(MainDir & "PRODTEMP\MRP")
        If Trim(Dir(MainDir & "PRODTEMP\PRD", vbDirectory)) = "" Then MkDir(MainDir & "PRODTEMP\PRD")
        ' The STOCK children come in two pairs, one with an M prefix and one with a P prefix, each
        ' pair being an ODR folder and an INOUT folder.
        If Trim(Dir(MainDir & "STOCK\MSTKODR", vbDirectory)) = "" Then MkDir(MainDir & "STOCK\MSTKODR")
        If Trim(Dir(MainDir & "STOCK\MSTKINOUT", vbDirectory)) = "" Then MkDir(MainDir & "STOCK\MSTKINOUT")
        ' PROD\MRP was already checked above, so this line finds it present. The same applies to
        ' PROD\PRD at the end of this block.
        If Trim(Dir(MainDir & "PROD\MRP", vbDirectory)) = "" Then MkDir(MainDir & "PROD\MRP")
        If Trim(Dir(MainDir & "STOCK\PSTKODR", vbDirectory)) = "" Then MkDir(MainDir & "STOCK\PSTKODR")
        If Trim(Dir(MainDir & "STOCK\PSTKINOUT", vbDirectory)) = "" Then MkDir(MainDir & "STOCK\PSTKINOUT")
        If Trim(Dir(MainDir & "PROD\PRD", vbDirectory)) = "" Then MkDir(MainDir & "PROD\PRD")
        ' The C:\TOPEXP tree is built on every run, whatever NETORSIN holds. In "SIN" mode MainDir
        ' already pointed here, so nearly every check below finds its folder present. Only
        ' EXCEL-ODR and OPERATE\LODRACNT are new in that case. In the other mode this block builds
        ' a full second tree on the local disk.
        If Trim(Dir("C:\TOPEXP", vbDirectory)) = "" Then MkDir("C:\TOPEXP")
        ' This mirrors the MainDir top-level list with fixed paths. The root is checked first so
        ' that each later child has a parent.
        If Trim(Dir("C:\TOPEXP\OPERATE", vbDirectory)) = "" Then MkDir("C:\TOPEXP\OPERATE")
        If Trim(Dir("C:\TOPEXP\SHIPPING", vbDirectory)) = "" Then MkDir("C:\TOPEXP\SHIPPING")
        If Trim(Dir("C:\TOPEXP\ACCOUNT", vbDirectory)) = "" Then MkDir("C:\TOPEXP\ACCOUNT")
        If Trim(Dir("C:\TOPEXP\STAFF", vbDirectory)) = "" Then MkDir("C:\TOPEXP\STAFF")
        If Trim(Dir("C:\TOPEXP\STOCK", vbDirectory)) = "" Then MkDir("C:\TOPEXP\STOCK")
        If Trim(Dir("C:\TOPEXP\PROD", vbDirectory)) = "" Then MkDir("C:\TOPEXP\PROD")
        If Trim(Dir("C:\TOPEXP\PRODTEMP", vbDirectory)) = "" Then MkDir("C:\TOPEXP\PRODTEMP")
        If Trim(Dir("C:\TOPEXP\WORD-ODR", vbDirectory)) = "" Then MkDir("C:\TOPEXP\WORD-ODR")
        If Trim(Dir("C:\TOPEXP\WORD-PI", vbDirectory)) = "" Then MkDir("C:\TOPEXP\WORD-PI")
        If Trim(Dir("C:\TOPEXP\WORD-QT", vbDirectory)) = "" Then MkDir("C:\TOPEXP\WORD-QT")
        If Trim(Dir("C:\TOPEXP\WORD-PKG", vbDirectory)) = "" Then MkDir("C:\TOPEXP\WORD-PKG")
        If Trim(Dir("C:\TOPEXP\WORD-INV", vbDirectory)) = "" Then MkDir("C:\TOPEXP\WORD-INV")
        If Trim(Dir("C:\TOPEXP\WORD-ACT", vbDirectory)) = "" Then MkDir("C:\TOPEXP\WORD-ACT")
        If Trim(Dir("C:\TOPEXP\PICTURE", vbDirectory)) = "" Then MkDir("C:\TOPEXP\PICTURE")
        If Trim(Dir("C:\TOPEXP\LABEL", vbDirectory)) = "" Then MkDir("C:\TOPEXP\LABEL")
        If Trim(Dir("C:\TOPEXP\EXCEL-PI", vbDirectory)) = "" Then MkDir("C:\TOPEXP\EXCEL-PI")
        If Trim(Dir("C:\TOPEXP\EXCEL-QT", vbDirectory)) = "" Then MkDir("C:\TOPEXP\EXCEL-QT")
        If Trim(Dir("C:\TOPEXP\EXCEL-PKG", vbDirectory)) = "" Then MkDir("C:\TOPEXP\EXCEL-PKG")
        If Trim(Dir("C:\TOPEXP\EXCEL-INV", vbDirectory)) = "" Then MkDir("C:\TOPEXP\EXCEL-INV")
        ' EXCEL-ODR exists only in the C:\TOPEXP tree. Under a DistDir root no EXCEL-ODR folder is
        ' created.
        If Trim(Dir("C:\TOPEXP\EXCEL-ODR", vbDirectory)) = "" Then MkDir("C:\TOPEXP\EXCEL-ODR")
        If Trim(Dir("C:\TOPEXP\MASHIPPING", vbDirectory)) = "" Then MkDir("C:\TOPEXP\MASHIPPING")
        ' The OPERATE subfolders mirror the MainDir list, with one addition further down.
        If Trim(Dir("C:\TOPEXP\OPERATE\ALLDATA", vbDirectory)) = "" Then MkDir("C:\TOPEXP\OPERATE\ALLDATA")
        If Trim(Dir("C:\TOPEXP\OPERATE\QT-FILE", vbDirectory)) = "" Then MkDir("C:\TOPEXP\OPERATE\QT-FILE")
        If Trim(Dir("C:\TOPEXP\OPERATE\PI-FILE", vbDirectory)) = "" Then MkDir("C:\TOPEXP\OPERATE\PI-FILE")
        If Trim(Dir("C:\TOPEXP\OPERATE\FCTYFILE", vbDirectory)) = "" Then MkDir("C:\TOPEXP\OPERATE\FCTYFILE")
        If Trim(Dir("C:\TOPEXP\OPERATE\CSTMFILE", vbDirectory)) = "" Then MkDir("C:\TOPEXP\OPERATE\CSTMFILE")
        If Trim(Dir("C:\TOPEXP\OPERATE\CNTYFILE", vbDirectory)) = "" Then MkDir("C:\TOPEXP\OPERATE\CNTYFILE")
        If Trim(Dir("C:\TOPEXP\OPERATE\LODRFILE", vbDirectory)) = "" Then MkDir("C:\TOPEXP\OPERATE\LODRFILE")
        If Trim(Dir("C:\TOPEXP\OPERATE\LQTFILE", vbDirectory)) = "" Then MkDir("C:\TOPEXP\OPERATE\LQTFILE")
        If Trim(Dir("C:\TOPEXP\OPERATE\LCSTMFIL", vbDirectory)) = "" Then MkDir("C:\TOPEXP\OPERATE\LCSTMFIL")
        If Trim(Dir("C:\TOPEXP\OPERATE\LCNTYFIL", vbDirectory)) = "" Then MkDir("C:\TOPEXP\OPERATE\LCNTYFIL")
        If Trim(Dir("C:\TOPEXP\OPERATE\LMFAFILE", vbDirectory)) = "" Then MkDir("C:\TOPEXP\OPERATE\LMFAFILE")
        If Trim(Dir("C:\TOPEXP\OPERATE\MODRFILE", vbDirectory)) = "" Then MkDir("C:\TOPEXP\OPERATE\MODRFILE")
        ' This is a repeat of the LCSTMFIL check a few lines up, and LODRFILE is repeated two
        ' lines below. Both repeats are no-ops.
        If Trim(Dir("C:\TOPEXP\OPERATE\LCSTMFIL", vbDirectory)) = "" Then MkDir("C:\TOPEXP\OPERATE\LCSTMFIL")
        If Trim(Dir("C:\TOPEXP\OPERATE\LCLCSFIL", vbDirectory)) = "" Then MkDir("C:\TOPEXP\OPERATE\LCLCSFIL")
        If Trim(Dir("C:\TOPEXP\OPERATE\LODRFILE", vbDirectory)) = "" Then MkDir("C:\TOPEXP\OPERATE\LODRFILE")
        ' OPERATE\LODRACNT appears only here. The MainDir tree puts LODRACNT under ACCOUNT
        ' instead, and this tree has no ACCOUNT\LODRACNT.
        If Trim(Dir("C:\TOPEXP\OPERATE\LODRACNT", vbDirectory)) = "" Then MkDir("C:\TOPEXP\OPERATE\LODRACNT")
        If Trim(Dir("C:\TOPEXP\OPERATE\LCLODFIL", vbDirectory)) = "" Then MkDir("C:\TOPEXP\OPERATE\LCLODFIL")
        ' LFAODFIL precedes its CH and TW children, as in the MainDir tree.
        If Trim(Dir("C:\TOPEXP\OPERATE\LFAODFIL", vbDirectory)) = "" Then MkDir("C:\TOPEXP\OPERATE\LFAODFIL")
        If Trim(Dir("C:\TOPEXP\OPERATE\LFAODFIL\CH", vbDirectory)) = "" Then MkDir("C:\TOPEXP\OPERATE\LFAODFIL\CH")
        If Trim(Dir("C:\TOPEXP\OPERATE\LFAODFIL\TW", vbDirectory)) = "" Then MkDir("C:\TOPEXP\OPERATE\LFAODFIL\TW")
        If Trim(Dir("C:\TOPEXP\ACCOUNT\LCSTMFIL", vbDirectory)) = "" Then MkDir("C:\TOPEXP\ACCOUNT\LCSTMFIL")
        ' This is an identical second check of ACCOUNT\LCSTMFIL.
        If Trim(Dir("C:\TOPEXP\ACCOUNT\LCSTMFIL", vbDirectory)) = "" Then MkDir("C:\TOPEXP\ACCOUNT\LCSTMFIL")
        If Trim(Dir("C:\TOPEXP\ACCOUNT\LCLCSFIL", vbDirectory)) = "" Then MkDir("C:\TOPEXP\ACCOUNT\LCLCSFIL")
        If Trim(Dir("C:\TOPEXP\ACCOUNT\LODRFILE", vbDirectory)) = "" Then MkDir("C:\TOPEXP\ACCOUNT\LODRFILE")
        If Trim(Dir("C:\TOPEXP\ACCOUNT\LCLODFIL", vbDirectory)) = "" Then MkDir("C:\TOPEXP\ACCOUNT\LCLODFIL")
        ' The ACCOUNT order and account folders keep the same names and nesting as under MainDir:
        ' LFAODR with CH and TW, then LFAACNT with CH, TW and NOMRP.
        If Trim(Dir("C:\TOPEXP\ACCOUNT\LFAODR", vbDirectory)) = "" Then MkDir("C:\TOPEXP\ACCOUNT\LFAODR")
        If Trim(Dir("C:\TOPEXP\ACCOUNT\LFAODR\CH", vbDirectory)) = "" Then MkDir("C:\TOPEXP\ACCOUNT\LFAODR\CH")
        If Trim(Dir("C:\TOPEXP\ACCOUNT\LFAODR\TW", vbDirectory)) = "" Then MkDir("C:\TOPEXP\ACCOUNT\LFAODR\TW")
        If Trim(Dir("C:\TOPEXP\ACCOUNT\LFAACNT", vbDirectory)) = "" Then MkDir("C:\TOPEXP\ACCOUNT\LFAACNT")
        If Trim(Dir("C:\TOPEXP\ACCOUNT\LFAACNT\CH", vbDirectory)) = "" Then MkDir("C:\TOPEXP\ACCOUNT\LFAACNT\CH")
        If Trim(Dir("C:\TOPEXP\ACCOUNT\LFAACNT\TW", vbDirectory)) = "" Then MkDir("C:\TOPEXP\ACCOUNT\LFAACNT\TW")
        ' NOMRP is created only under LFAACNT, not under LFAODR.
        If Trim(Dir("C:\TOPEXP\ACCOUNT\LFAACNT\NOMRP", vbDirectory)) = "" Then MkDir("C:\TOPEXP\ACCOUNT\LFAACNT\NOMRP")
        ' The STAFF children depend on C:\TOPEXP\STAFF from the top-level block of this tree.
        If Trim(Dir("C:\TOPEXP\STAFF\SALARY", vbDirectory)) = "" Then MkDir("C:\TOPEXP\STAFF\SALARY")
        If Trim(Dir("C:\TOPEXP\STAFF\LABOR", vbDirectory)) = "" Then MkDir("C:\TOPEXP\STAFF\LABOR")
        If Trim(Dir("C:\TOPEXP\STAFF\ATTEND", vbDirectory)) = "" Then MkDir("C:\TOPEXP\STAFF\ATTEND")
        If Trim(Dir("C:\TOPEXP\STAFF\MEAL", vbDirectory)) = "" Then MkDir("C:\TOPEXP\STAFF\MEAL")
        If Trim(Dir("C:\TOPEXP\ACCOUNT\CHECK", vbDirectory)) = "" Then MkDir("C:\TOPEXP\ACCOUNT\CHECK")
        If Trim(Dir("C:\TOPEXP\ACCOUNT\ODR-FILE", vbDirectory)) = "" Then MkDir("C:\TOPEXP\ACCOUNT\ODR-FILE")
        ' This repeats the ACCOUNT\LODRFILE check made a few lines earlier.
        If Trim(Dir("C:\TOPEXP\ACCOUNT\LODRFILE", vbDirectory)) = "" Then MkDir("C:\TOPEXP\ACCOUNT\LODRFILE")
        If Trim(Dir("C:\TOPEXP\ACCOUNT\FCTYFILE", vbDirectory)) = "" Then MkDir("C:\TOPEXP\ACCOUNT\FCTYFILE")
        If Trim(Dir("C:\TOPEXP\ACCOUNT\TEMPFILE", vbDirectory)) = "" Then MkDir("C:\TOPEXP\ACCOUNT\TEMPFILE")
        ' This tree checks SHIPPING\PKG-FILE once. CMBFILE is checked before its three children.
        If Trim(Dir("C:\TOPEXP\SHIPPING\PKG-FILE", vbDirectory)) = "" Then MkDir("C:\TOPEXP\SHIPPING\PKG-FILE")
        If Trim(Dir("C:\TOPEXP\SHIPPING\CMBFILE", vbDirectory)) = "" Then MkDir("C:\TOPEXP\SHIPPING\CMBFILE")
        If Trim(Dir("C:\TOPEXP\SHIPPING\CMBFILE\PK", vbDirectory)) = "" Then MkDir("C:\TOPEXP\SHIPPING\CMBFILE\PK")
        If Trim(Dir("C:\TOPEXP\SHIPPING\CMBFILE\INV", vbDirectory)) = "" Then MkDir("C:\TOPEXP\SHIPPING\CMBFILE\INV")
        If Trim(Dir("C:\TOPEXP\SHIPPING\CMBFILE\PI", vbDirectory)) = "" Then MkDir("C:\TOPEXP\SHIPPING\CMBFILE\PI")
        If Trim(Dir("C:\TOPEXP\SHIPPING\CMBPK", vbDirectory)) = "" Then MkDir("C:\TOPEXP\SHIPPING\CMBPK")
        If Trim(Dir("C:\TOPEXP\SHIPPING\CMBINVO", vbDirectory)) = "" Then MkDir("C:\TOPEXP\SHIPPING\CMBINVO")
        If Trim(Dir("C:\TOPEXP\SHIPPING\EXPINVO", vbDirectory)) = "" Then MkDir("C:\TOPEXP\SHIPPING\EXPINVO")
        If Trim(Dir("C:\TOPEXP\SHIPPING\LPKGFILE", vbDirectory)) = "" Then MkDir("C:\TOPEXP\SHIPPING\LPKGFILE")
        If Trim(Dir("C:\TOPEXP\SHIPPING\LODINVO", vbDirectory)) = "" Then MkDir("C:\TOPEXP\SHIPPING\LODINVO")
        ' These are the same seven MA* folders as under MainDir, now under C:\TOPEXP\MASHIPPING.
        If Trim(Dir("C:\TOPEXP\MASHIPPING\MAPKFILE", vbDirectory)) = "" Then MkDir("C:\TOPEXP\MASHIPPING\MAPKFILE")
        If Trim(Dir("C:\TOPEXP\MASHIPPING\MAPIFILE", vbDirectory)) = "" Then MkDir("C:\TOPEXP\MASHIPPING\MAPIFILE")
        If Trim(Dir("C:\TOPEXP\MASHIPPING\MAINVFILE", vbDirectory)) = "" Then MkDir("C:\TOPEXP\MASHIPPING\MAINVFILE")
        If Trim(Dir("C:\TOPEXP\MASHIPPING\MACSTMFILE", vbDirectory)) = "" Then MkDir("C:\TOPEXP\MASHIPPING\MACSTMFILE")
        If Trim(Dir("C:\TOPEXP\MASHIPPING\MAALLFILE", vbDirectory)) = "" Then MkDir("C:\TOPEXP\MASHIPPING\MAALLFILE")
        If Trim(Dir("C:\TOPEXP\MASHIPPING\MACNTYFILE", vbDirectory)) = "" Then MkDir("C:\TOPEXP\MASHIPPING\MACNTYFILE")
        If Trim(Dir("C:\TOPEXP\MASHIPPING\MAFCTYFILE", vbDirectory)) = "" Then MkDir("C:\TOPEXP\MASHIPPING\MAFCTYFILE")
        ' The PROD, PRODTEMP and STOCK children match the MainDir tree one for one.
        If Trim(Dir("C:\TOPEXP\PROD\MRP", vbDirectory)) = "" Then MkDir("C:\TOPEXP\PROD\MRP")
        If Trim(Dir("C:\TOPEXP\PROD\PRD", vbDirectory)) = "" Then MkDir("C:\TOPEXP\PROD\PRD")
        If Trim(Dir("C:\TOPEXP\PRODTEMP\MRP", vbDirectory)) = "" Then MkDir("C:\TOPEXP\PRODTEMP\MRP")
        If Trim(Dir("C:\TOPEXP\PRODTEMP\PRD", vbDirectory)) = "" Then MkDir("C:\TOPEXP\PRODTEMP\PRD")
        If Trim(Dir("C:\TOPEXP\STOCK\MSTKODR", vbDirectory)) = "" Then MkDir("C:\TOPEXP\STOCK\MSTKODR")
        If Trim(Dir("C:\TOPEXP\STOCK\MSTKINOUT", vbDirectory)) = "" Then MkDir("C:\TOPEXP\STOCK\MSTKINOUT")
        ' PROD\MRP was checked above, so this line finds it present.
        If Trim(Dir("C:\TOPEXP\PROD\MRP", vbDirectory)) = "" Then MkDir("C:\TOPEXP\PROD\MRP")
        If Trim(Dir("C:\TOPEXP\STOCK\PSTKODR", vbDirectory)) = "" Then MkDir("C:\TOPEXP\STOCK\PSTKODR")
        If Trim(Dir("C:\TOPEXP\STOCK\PSTKINOUT", vbDirectory)) = "" Then MkDir("C:\TOPEXP\STOCK\PSTKINOUT")
        ' This is the last check and another repeat, of PROD\PRD. Any new folder added to the
        ' routine must come after its parent, in each tree where it is needed.
        If Trim(Dir("C:\TOPEXP\PROD\PRD", vbDirectory)) = "" Then MkDir("C:\TOPEXP\PROD\PRD")
    End Sub

End Module
