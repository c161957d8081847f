' Creates, on demand, the folder trees the program stores its documents in. It first picks a root
' from the shared NETORSIN and DistDir values and stores it in the module-level MainDir, which
' stays set after the sub returns. It then builds a fixed set of top-level folders and subfolders
' under that root. After that it builds a second, nearly matching set under the literal root
' C:\TOPEXP. Each folder gets the same two steps: a Dir test with FileAttribute.Directory, then
' MkDir only when the test comes back empty. Within each pass a parent is always tested before its
' children, so one run can build a full tree from nothing.
Partial Module ExpModule1


    ''' <summary>
    ''' Builds the folder tree the program writes its documents into: first under MainDir, then
    ''' always under C:\TOPEXP as well. Every step tests the path before creating it, so the sub can
    ''' run on every start and only missing folders are made. Nothing here catches errors. If one
    ''' MkDir fails, the exception leaves the sub and the folders after it are not made. A later run
    ''' picks up from there, because the folders already made are skipped.
    ''' </summary>
    Public Sub FirstTimeold()
        ' Declared as Object, so each use below wraps it in CStr to hand Dir and MkDir a String.
        ' It only ever holds one of the two String roots assigned in the If block.
        Dim DirStr As Object
        ' NETORSIN set to "SIN" puts the main tree on the local drive; any other value puts it
        ' under DistDir. MainDir is assigned here rather than passed in, and it always ends in a
        ' backslash so the names below can be joined by plain concatenation. For example, a
        ' DistDir of "D:\DATA" gives MainDir "D:\DATA\" and the folder "D:\DATA\OPERATE".
        If NETORSIN = "SIN" Then
            ' This literal and the C:\TOPEXP literals in the second pass must match exactly. If
            ' only one of them changes, the two passes build two separate trees even under SIN.
            MainDir = "C:\TOPEXP\"
            ' DirStr is the same root without the trailing backslash; it is used only for the root
            ' test and MkDir just below.
            DirStr = "C:\TOPEXP"
        Else
            ' DistDir is joined exactly as given. If it already ended in a backslash, every path
            ' built from MainDir below would carry a doubled separator after the root.
            MainDir = DistDir & "\"
            ' The root test uses DistDir without the trailing backslash, so Dir is asked about the
            ' folder itself rather than about its contents.
            DirStr = DistDir
        End If
        ' The root is made first because every other path below lies inside it. Dir with
        ' FileAttribute.Directory returns an empty name when nothing matches. A plain file of the
        ' same name also returns a name, and in that case no folder is made. Each Dir call with a
        ' path starts a new search, so this sub must not run while another routine is walking a
        ' folder with Dir().
        If Trim(Dir(CStr(DirStr), FileAttribute.Directory)) = "" Then
            ' For example, with a DistDir of "D:\DATA" and no such folder, Dir returns "" and this
            ' line makes D:\DATA. When the folder is already there, Dir returns "DATA" and the
            ' call is skipped.
            MkDir(CStr(DirStr))
        End If
        ' Top-level folders come before any subfolder. When adding entries, keep each subfolder
        ' after its parent.
        If Trim(Dir(MainDir & "OPERATE", FileAttribute.Directory)) = "" Then
            ' When the folder exists, Dir returns only its last name, here "OPERATE", not the full
            ' path. Any non-empty result therefore means the folder is already in place.
            MkDir(MainDir & "OPERATE")
        End If
        ' The top-level folders only need the root, so their order among themselves does not
        ' matter. Each one must just come before any of its subfolders further down.
        If Trim(Dir(MainDir & "SHIPPING", FileAttribute.Directory)) = "" Then
            MkDir(MainDir & "SHIPPING")
        End If
        If Trim(Dir(MainDir & "ACCOUNT", FileAttribute.Directory)) = "" Then
            MkDir(MainDir & "ACCOUNT")
        End If
        If Trim(Dir(MainDir & "STAFF", FileAttribute.Directory)) = "" Then
            MkDir(MainDir & "STAFF")
        End If
        ' STOCK has to be made at this level because its four subfolders near the end of the pass
        ' depend on it.
        If Trim(Dir(MainDir & "STOCK", FileAttribute.Directory)) = "" Then
            MkDir(MainDir & "STOCK")
        End If
        If Trim(Dir(MainDir & "PROD", FileAttribute.Directory)) = "" Then
            MkDir(MainDir & "PROD")
        End If

        ' PRODTEMP is made here so that its MRP and PRD subfolders further down have a parent.
        If Trim(Dir(MainDir & "PRODTEMP", FileAttribute.Directory)) = "" Then
            MkDir(MainDir & "PRODTEMP")
        End If

        ' The six WORD- folders are plain top-level folders. This sub makes no subfolders inside
        ' any of them.
        If Trim(Dir(MainDir & "WORD-ODR", FileAttribute.Directory)) = "" Then
            MkDir(MainDir & "WORD-ODR")
        End If
        If Trim(Dir(MainDir & "WORD-PI", FileAttribute.Directory)) = "" Then
            MkDir(MainDir & "WORD-PI")
        End If
        If Trim(Dir(MainDir & "WORD-QT", FileAttribute.Directory)) = "" Then
            MkDir(MainDir & "WORD-QT")
        End If
        If Trim(Dir(MainDir & "WORD-PKG", FileAttribute.Directory)) = "" Then
            MkDir(MainDir & "WORD-PKG")
        End If
        If Trim(Dir(MainDir & "WORD-INV", FileAttribute.Directory)) = "" Then
            MkDir(MainDir & "WORD-INV")
        End If
        If Trim(Dir(MainDir & "WORD-ACT", FileAttribute.Directory)) = "" Then
            MkDir(MainDir & "WORD-ACT")
        End If
        If Trim(Dir(MainDir & "PICTURE", FileAttribute.Directory)) = "" Then
            MkDir(MainDir & "PICTURE")
        End If

        If Trim(Dir(MainDir & "LABEL", FileAttribute.Directory)) = "" Then
            MkDir(MainDir & "LABEL")
        End If
        ' Each folder name appears twice as a bare literal, once in the Dir test and once in
        ' MkDir, and again in the C:\TOPEXP pass. A rename must change every copy. Otherwise the
        ' test checks one path while MkDir makes another.
        If Trim(Dir(MainDir & "EXCEL-PI", FileAttribute.Directory)) = "" Then
            MkDir(MainDir & "EXCEL-PI")
        End If
        If Trim(Dir(MainDir & "EXCEL-INV", FileAttribute.Directory)) = "" Then
            MkDir(MainDir & "EXCEL-INV")
        End If
        If Trim(Dir(MainDir & "EXCEL-PKG", FileAttribute.Directory)) = "" Then
            MkDir(MainDir & "EXCEL-PKG")
        End If
        If Trim(Dir(MainDir & "EXCEL-QT", FileAttribute.Directory)) = "" Then
            MkDir(MainDir & "EXCEL-QT")
        End If

        ' MASHIPPING is grouped with the top-level folders because every later MASHIPPING entry is
        ' one level below it.
        If Trim(Dir(MainDir & "MASHIPPING", FileAttribute.Directory)) = "" Then
            MkDir(MainDir & "MASHIPPING")
        End If

        ' From here on, every path has a parent part. These OPERATE entries need OPERATE to have
        ' been made above, in this run or an earlier one.
        If Trim(Dir(MainDir & "OPERATE\ALLDATA", FileAttribute.Directory)) = "" Then
            MkDir(MainDir & "OPERATE\ALLDATA")
        End If
        If Trim(Dir(MainDir & "OPERATE\QT-FILE", FileAttribute.Directory)) = "" Then
            MkDir(MainDir & "OPERATE\QT-FILE")
        End If
        If Trim(Dir(MainDir & "OPERATE\PI-FILE", FileAttribute.Directory)) = "" Then
            MkDir(MainDir & "OPERATE\PI-FILE")
        End If

        ' FCTYFILE, CSTMFILE and CNTYFILE are siblings under OPERATE. A name like FCTYFILE also
        ' appears under ACCOUNT, but that is a separate folder with a different parent.
        If Trim(Dir(MainDir & "OPERATE\FCTYFILE", FileAttribute.Directory)) = "" Then
            MkDir(MainDir & "OPERATE\FCTYFILE")
        End If
        If Trim(Dir(MainDir & "OPERATE\CSTMFILE", FileAttribute.Directory)) = "" Then
            MkDir(MainDir & "OPERATE\CSTMFILE")
        End If
        If Trim(Dir(MainDir & "OPERATE\CNTYFILE", FileAttribute.Directory)) = "" Then
            MkDir(MainDir & "OPERATE\CNTYFILE")
        End If

        ' The L-prefixed OPERATE folders that begin here are independent siblings. Only LFAODFIL,
        ' further down, gets subfolders of its own.
        If Trim(Dir(MainDir & "OPERATE\LODRFILE", FileAttribute.Directory)) = "" Then
            MkDir(MainDir & "OPERATE\LODRFILE")
        End If
        If Trim(Dir(MainDir & "OPERATE\LQTFILE", FileAttribute.Directory)) = "" Then
            MkDir(MainDir & "OPERATE\LQTFILE")
        End If
        If Trim(Dir(MainDir & "OPERATE\LCSTMFIL", FileAttribute.Directory)) = "" Then
            MkDir(MainDir & "OPERATE\LCSTMFIL")
        End If
        If Trim(Dir(MainDir & "OPERATE\LMFAFILE", FileAttribute.Directory)) = "" Then
            MkDir(MainDir & "OPERATE\LMFAFILE")
        End If
        If Trim(Dir(MainDir & "OPERATE\LCNTYFIL", FileAttribute.Directory)) = "" Then
            MkDir(MainDir & "OPERATE\LCNTYFIL")
        End If
        If Trim(Dir(MainDir & "OPERATE\MODRFILE", FileAttribute.Directory)) = "" Then
            MkDir(MainDir & "OPERATE\MODRFILE")
        End If

        ' OPERATE\LCSTMFIL was handled a few lines up, so in the same run this test finds it and
        ' MkDir is skipped.
        If Trim(Dir(MainDir & "OPERATE\LCSTMFIL", FileAttribute.Directory)) = "" Then
            MkDir(MainDir & "OPERATE\LCSTMFIL")
        End If
        If Trim(Dir(MainDir & "OPERATE\LCLCSFIL", FileAttribute.Directory)) = "" Then
            MkDir(MainDir & "OPERATE\LCLCSFIL")
        End If
        ' The same holds for OPERATE\LODRFILE: it was made earlier in this pass, so Dir returns
        ' its name here.
        If Trim(Dir(MainDir & "OPERATE\LODRFILE", FileAttribute.Directory)) = "" Then
            MkDir(MainDir & "OPERATE\LODRFILE")
        End If
        If Trim(Dir(MainDir & "OPERATE\LCLODFIL", FileAttribute.Directory)) = "" Then
            MkDir(MainDir & "OPERATE\LCLODFIL")
        End If
        If Trim(Dir(MainDir & "OPERATE\LFAODFIL", FileAttribute.Directory)) = "" Then
            MkDir(MainDir & "OPERATE\LFAODFIL")
        End If
        ' LFAODFIL is made just above so that it exists before its CH and TW subfolders.
        If Trim(Dir(MainDir & "OPERATE\LFAODFIL\CH", FileAttribute.Directory)) = "" Then
            ' With a DistDir of "D:\DATA", this line makes D:\DATA\OPERATE\LFAODFIL\CH. TW follows
            ' the same pattern.
            MkDir(MainDir & "OPERATE\LFAODFIL\CH")
        End If
        If Trim(Dir(MainDir & "OPERATE\LFAODFIL\TW", FileAttribute.Directory)) = "" Then
            MkDir(MainDir & "OPERATE\LFAODFIL\TW")
        End If

        ' ACCOUNT gets several folders named like the OPERATE ones: LCSTMFIL, LCLCSFIL, LODRFILE
        ' and LCLODFIL. Each is its own folder under its own parent.
        If Trim(Dir(MainDir & "ACCOUNT\LCSTMFIL", FileAttribute.Directory)) = "" Then
            MkDir(MainDir & "ACCOUNT\LCSTMFIL")
        End If
        If Trim(Dir(MainDir & "ACCOUNT\LCLCSFIL", FileAttribute.Directory)) = "" Then
            MkDir(MainDir & "ACCOUNT\LCLCSFIL")
        End If
        If Trim(Dir(MainDir & "ACCOUNT\LODRFILE", FileAttribute.Directory)) = "" Then
            MkDir(MainDir & "ACCOUNT\LODRFILE")
        End If
        If Trim(Dir(MainDir & "ACCOUNT\LCLODFIL", FileAttribute.Directory)) = "" Then
            MkDir(MainDir & "ACCOUNT\LCLODFIL")
        End If
        ' Under ACCOUNT this folder is named LFAODR, while its OPERATE counterpart is LFAODFIL. A
        ' path built for one parent will not find the other's folder.
        If Trim(Dir(MainDir & "ACCOUNT\LFAODR", FileAttribute.Directory)) = "" Then
            MkDir(MainDir & "ACCOUNT\LFAODR")
        End If
        ' LFAODR is made just above, before its CH and TW subfolders.
        If Trim(Dir(MainDir & "ACCOUNT\LFAODR\CH", FileAttribute.Directory)) = "" Then
            MkDir(MainDir & "ACCOUNT\LFAODR\CH")
        End If
        If Trim(Dir(MainDir & "ACCOUNT\LFAODR\TW", FileAttribute.Directory)) = "" Then
            MkDir(MainDir & "ACCOUNT\LFAODR\TW")
        End If
        If Trim(Dir(MainDir & "ACCOUNT\LFAACNT", FileAttribute.Directory)) = "" Then
            MkDir(MainDir & "ACCOUNT\LFAACNT")
        End If
        ' LFAACNT is made just above, before CH, TW and NOMRP inside it.
        If Trim(Dir(MainDir & "ACCOUNT\LFAACNT\CH", FileAttribute.Directory)) = "" Then
            ' This CH is separate from the CH folders under OPERATE\LFAODFIL and ACCOUNT\LFAODR.
            ' Each is made only after its own parent.
            MkDir(MainDir & "ACCOUNT\LFAACNT\CH")
        End If
        If Trim(Dir(MainDir & "ACCOUNT\LFAACNT\TW", FileAttribute.Directory)) = "" Then
            MkDir(MainDir & "ACCOUNT\LFAACNT\TW")
        End If
        ' ACCOUNT\LFAACNT\CH was made two steps earlier, so this test finds it and no MkDir runs.
        If Trim(Dir(MainDir & "ACCOUNT\LFAACNT\CH", FileAttribute.Directory)) = "" Then
            MkDir(MainDir & "ACCOUNT\LFAACNT\CH")
        End If


        ' NOMRP is the only third-level folder under LFAACNT besides CH and TW. It relies on the
        ' LFAACNT step above.
        If Trim(Dir(MainDir & "ACCOUNT\LFAACNT\NOMRP", FileAttribute.Directory)) = "" Then
            MkDir(MainDir & "ACCOUNT\LFAACNT\NOMRP")
        End If

        ' The STAFF subfolders rely on STAFF from the top-level group. None of them has children
        ' of its own.
        If Trim(Dir(MainDir & "STAFF\SALARY", FileAttribute.Directory)) = "" Then
            MkDir(MainDir & "STAFF\SALARY")
        End If
        If Trim(Dir(MainDir & "STAFF\LABOR", FileAttribute.Directory)) = "" Then
            MkDir(MainDir & "STAFF\LABOR")
        End If
        If Trim(Dir(MainDir & "STAFF\ATTEND", FileAttribute.Directory)) = "" Then
            MkDir(MainDir & "STAFF\ATTEND")
        End If
        If Trim(Dir(MainDir & "STAFF\MEAL", FileAttribute.Directory)) = "" Then
            MkDir(MainDir & "STAFF\MEAL")
        End If

        ' ACCOUNT entries start again after the STAFF group. Mixing the groups is fine because
        ' each parent was made in the top-level block.
        If Trim(Dir(MainDir & "ACCOUNT\CHECK", FileAttribute.Directory)) = "" Then
            MkDir(MainDir & "ACCOUNT\CHECK")
        End If

        If Trim(Dir(MainDir & "ACCOUNT\ODR-FILE", FileAttribute.Directory)) = "" Then
            MkDir(MainDir & "ACCOUNT\ODR-FILE")
        End If

        ' ACCOUNT\LODRFILE was already made in the block of ACCOUNT folders above, so on this pass
        ' Dir returns its name.
        If Trim(Dir(MainDir & "ACCOUNT\LODRFILE", FileAttribute.Directory)) = "" Then
            MkDir(MainDir & "ACCOUNT\LODRFILE")
        End If
        ' ACCOUNT\LODRACNT exists only in the MainDir tree; the C:\TOPEXP tree has LODRACNT under
        ' OPERATE instead.
        If Trim(Dir(MainDir & "ACCOUNT\LODRACNT", FileAttribute.Directory)) = "" Then
            ' With NETORSIN "SIN" this path is C:\TOPEXP\ACCOUNT\LODRACNT. The local drive then
            ' ends up with LODRACNT under both ACCOUNT and OPERATE, once the second pass runs.
            MkDir(MainDir & "ACCOUNT\LODRACNT")
        End If
        If Trim(Dir(MainDir & "ACCOUNT\FCTYFILE", FileAttribute.Directory)) = "" Then
            MkDir(MainDir & "ACCOUNT\FCTYFILE")
        End If
        ' TEMPFILE is the last ACCOUNT subfolder in this pass. The SHIPPING group that follows
        ' relies only on SHIPPING from the top-level block.
        If Trim(Dir(MainDir & "ACCOUNT\TEMPFILE", FileAttribute.Directory)) = "" Then
            MkDir(MainDir & "ACCOUNT\TEMPFILE")
        End If

        If Trim(Dir(MainDir & "SHIPPING\PKG-FILE", FileAttribute.Directory)) = "" Then
            MkDir(MainDir & "SHIPPING\PKG-FILE")
        End If
        ' SHIPPING\PKG-FILE was made just above, so this second test finds it in place.
        If Trim(Dir(MainDir & "SHIPPING\PKG-FILE", FileAttribute.Directory)) = "" Then
            MkDir(MainDir & "SHIPPING\PKG-FILE")
        End If
        ' CMBFILE is one of two SHIPPING folders that get subfolders. The other, MASHIPPING's
        ' children, sit under a separate top-level folder.
        If Trim(Dir(MainDir & "SHIPPING\CMBFILE", FileAttribute.Directory)) = "" Then
            MkDir(MainDir & "SHIPPING\CMBFILE")
        End If

        ' CMBFILE is made just above, before its PK, INV and PI subfolders.
        If Trim(Dir(MainDir & "SHIPPING\CMBFILE\PK", FileAttribute.Directory)) = "" Then
            MkDir(MainDir & "SHIPPING\CMBFILE\PK")
        End If
        If Trim(Dir(MainDir & "SHIPPING\CMBFILE\INV", FileAttribute.Directory)) = "" Then
            MkDir(MainDir & "SHIPPING\CMBFILE\INV")
        End If
        If Trim(Dir(MainDir & "SHIPPING\CMBFILE\PI", FileAttribute.Directory)) = "" Then
            MkDir(MainDir & "SHIPPING\CMBFILE\PI")
        End If
        ' EXPINVO, CMBPK, CMBINVO, LPKGFILE and LODINVO are siblings of CMBFILE. They are made
        ' after its subfolders, but they do not depend on them.
        If Trim(Dir(MainDir & "SHIPPING\EXPINVO", FileAttribute.Directory)) = "" Then
            MkDir(MainDir & "SHIPPING\EXPINVO")
        End If

        If Trim(Dir(MainDir & "SHIPPING\CMBPK", FileAttribute.Directory)) = "" Then
            MkDir(MainDir & "SHIPPING\CMBPK")
        End If
        If Trim(Dir(MainDir & "SHIPPING\CMBINVO", FileAttribute.Directory)) = "" Then
            MkDir(MainDir & "SHIPPING\CMBINVO")
        End If
        If Trim(Dir(MainDir & "SHIPPING\LPKGFILE", FileAttribute.Directory)) = "" Then
            MkDir(MainDir & "SHIPPING\LPKGFILE")
        End If
        If Trim(Dir(MainDir & "SHIPPING\LODINVO", FileAttribute.Directory)) = "" Then
            MkDir(MainDir & "SHIPPING\LODINVO")
        End If
        ' MASHIPPING itself is made among the top-level folders above, so it exists before these
        ' seven subfolders.
        If Trim(Dir(MainDir & "MASHIPPING\MAPKFILE", FileAttribute.Directory)) = "" Then
            ' With a DistDir of "D:\DATA", this makes D:\DATA\MASHIPPING\MAPKFILE. The six entries
            ' after it follow the same pattern.
            MkDir(MainDir & "MASHIPPING\MAPKFILE")
        End If
        If Trim(Dir(MainDir & "MASHIPPING\MAPIFILE", FileAttribute.Directory)) = "" Then
            MkDir(MainDir & "MASHIPPING\MAPIFILE")
        End If
        If Trim(Dir(MainDir & "MASHIPPING\MAINVFILE", FileAttribute.Directory)) = "" Then
            MkDir(MainDir & "MASHIPPING\MAINVFILE")
        End If
        If Trim(Dir(MainDir & "MASHIPPING\MACSTMFILE", FileAttribute.Directory)) = "" Then
            MkDir(MainDir & "MASHIPPING\MACSTMFILE")
        End If
        If Trim(Dir(MainDir & "MASHIPPING\MAALLFILE", FileAttribute.Directory)) = "" Then
            MkDir(MainDir & "MASHIPPING\MAALLFILE")
        End If
        If Trim(Dir(MainDir & "MASHIPPING\MACNTYFILE", FileAttribute.Directory)) = "" Then
            MkDir(MainDir & "MASHIPPING\MACNTYFILE")
        End If
        If Trim(Dir(MainDir & "MASHIPPING\MAFCTYFILE", FileAttribute.Directory)) = "" Then
            MkDir(MainDir & "MASHIPPING\MAFCTYFILE")
        End If

        ' PROD and PRODTEMP each get the same two subfolders, MRP and PRD.
        If Trim(Dir(MainDir & "PROD\MRP", FileAttribute.Directory)) = "" Then
            ' With NETORSIN "SIN", this path is C:\TOPEXP\PROD\MRP, the same folder the second
            ' pass tests later. That later test then finds it and does nothing.
            MkDir(MainDir & "PROD\MRP")
        End If
        If Trim(Dir(MainDir & "PROD\PRD", FileAttribute.Directory)) = "" Then
            MkDir(MainDir & "PROD\PRD")
        End If
        If Trim(Dir(MainDir & "PRODTEMP\MRP", FileAttribute.Directory)) = "" Then
            MkDir(MainDir & "PRODTEMP\MRP")
        End If
        If Trim(Dir(MainDir & "PRODTEMP\PRD", FileAttribute.Directory)) = "" Then
            MkDir(MainDir & "PRODTEMP\PRD")
        End If

        ' MSTKODR and MSTKINOUT, then PSTKODR and PSTKINOUT, are four siblings under STOCK. STOCK
        ' was made in the top-level group.
        If Trim(Dir(MainDir & "STOCK\MSTKODR", FileAttribute.Directory)) = "" Then
            MkDir(MainDir & "STOCK\MSTKODR")
        End If
        If Trim(Dir(MainDir & "STOCK\MSTKINOUT", FileAttribute.Directory)) = "" Then
            MkDir(MainDir & "STOCK\MSTKINOUT")
        End If

        ' PROD\MRP was made a few steps earlier, so here Dir returns "MRP" and MkDir is skipped.
        If Trim(Dir(MainDir & "PROD\MRP", FileAttribute.Directory)) = "" Then
            MkDir(MainDir & "PROD\MRP")
        End If
        If Trim(Dir(MainDir & "STOCK\PSTKODR", FileAttribute.Directory)) = "" Then
            MkDir(MainDir & "STOCK\PSTKODR")
        End If
        If Trim(Dir(MainDir & "STOCK\PSTKINOUT", FileAttribute.Directory)) = "" Then
            MkDir(MainDir & "STOCK\PSTKINOUT")
        End If
        ' PROD\PRD was also handled earlier in this pass. This is the last step of the MainDir
        ' tree, and control moves straight on to the C:\TOPEXP tree.
        If Trim(Dir(MainDir & "PROD\PRD", FileAttribute.Directory)) = "" Then
            MkDir(MainDir & "PROD\PRD")
        End If

        ' This second tree is made whatever the value of NETORSIN. When NETORSIN is "SIN", MainDir
        ' is already C:\TOPEXP\, so most tests here find the folder in place. With any other
        ' value, the run leaves both a tree under DistDir and one on the local drive. The two
        ' trees are not identical. Only this one has EXCEL-ODR and OPERATE\LODRACNT, and only the
        ' MainDir tree has ACCOUNT\LODRACNT. Under "SIN", those two folders are the only new ones
        ' this half makes.
        If Trim(Dir("C:\TOPEXP", FileAttribute.Directory)) = "" Then
            ' Under SIN the first pass already made this root, so Dir returns "TOPEXP" and MkDir
            ' is skipped. Under any other value this may be the first folder created on the local
            ' drive.
            MkDir("C:\TOPEXP")
        End If
        ' The same order holds here: C:\TOPEXP first, then its top-level folders, then their
        ' subfolders.
        If Trim(Dir("C:\TOPEXP\OPERATE", FileAttribute.Directory)) = "" Then
            ' These paths are literals, not built from MainDir, so changing how MainDir is chosen
            ' does not move this tree.
            MkDir("C:\TOPEXP\OPERATE")
        End If
        If Trim(Dir("C:\TOPEXP\SHIPPING", FileAttribute.Directory)) = "" Then
            MkDir("C:\TOPEXP\SHIPPING")
        End If
        If Trim(Dir("C:\TOPEXP\ACCOUNT", FileAttribute.Directory)) = "" Then
            MkDir("C:\TOPEXP\ACCOUNT")
        End If
        If Trim(Dir("C:\TOPEXP\STAFF", FileAttribute.Directory)) = "" Then
            MkDir("C:\TOPEXP\STAFF")
        End If
        If Trim(Dir("C:\TOPEXP\STOCK", FileAttribute.Directory)) = "" Then
            MkDir("C:\TOPEXP\STOCK")
        End If
        If Trim(Dir("C:\TOPEXP\PROD", FileAttribute.Directory)) = "" Then
            MkDir("C:\TOPEXP\PROD")
        End If
        If Trim(Dir("C:\TOPEXP\PRODTEMP", FileAttribute.Directory)) = "" Then
            MkDir("C:\TOPEXP\PRODTEMP")
        End If
        If Trim(Dir("C:\TOPEXP\WORD-ODR", FileAttribute.Directory)) = "" Then
            MkDir("C:\TOPEXP\WORD-ODR")
        End If
        If Trim(Dir("C:\TOPEXP\WORD-PI", FileAttribute.Directory)) = "" Then
            MkDir("C:\TOPEXP\WORD-PI")
        End If
        If Trim(Dir("C:\TOPEXP\WORD-QT", FileAttribute.Directory)) = "" Then
            MkDir("C:\TOPEXP\WORD-QT")
        End If
        If Trim(Dir("C:\TOPEXP\WORD-PKG", FileAttribute.Directory)) = "" Then
            MkDir("C:\TOPEXP\WORD-PKG")
        End If
        If Trim(Dir("C:\TOPEXP\WORD-INV", FileAttribute.Directory)) = "" Then
            MkDir("C:\TOPEXP\WORD-INV")
        End If
        If Trim(Dir("C:\TOPEXP\WORD-ACT", FileAttribute.Directory)) = "" Then
            MkDir("C:\TOPEXP\WORD-ACT")
        End If
        If Trim(Dir("C:\TOPEXP\PICTURE", FileAttribute.Directory)) = "" Then
            MkDir("C:\TOPEXP\PICTURE")
        End If
        If Trim(Dir("C:\TOPEXP\LABEL", FileAttribute.Directory)) = "" Then
            MkDir("C:\TOPEXP\LABEL")
        End If
        ' The EXCEL- folders here come in a different order from the first pass. The order does
        ' not matter because all of them sit directly under C:\TOPEXP.
        If Trim(Dir("C:\TOPEXP\EXCEL-PI", FileAttribute.Directory)) = "" Then
            MkDir("C:\TOPEXP\EXCEL-PI")
        End If

        If Trim(Dir("C:\TOPEXP\EXCEL-QT", FileAttribute.Directory)) = "" Then
            MkDir("C:\TOPEXP\EXCEL-QT")
        End If
        If Trim(Dir("C:\TOPEXP\EXCEL-PKG", FileAttribute.Directory)) = "" Then
            MkDir("C:\TOPEXP\EXCEL-PKG")
        End If
        If Trim(Dir("C:\TOPEXP\EXCEL-INV", FileAttribute.Directory)) = "" Then
            MkDir("C:\TOPEXP\EXCEL-INV")
        End If
        ' EXCEL-ODR is made only in the C:\TOPEXP tree; the MainDir tree has no EXCEL-ODR.
        If Trim(Dir("C:\TOPEXP\EXCEL-ODR", FileAttribute.Directory)) = "" Then
            MkDir("C:\TOPEXP\EXCEL-ODR")
        End If
        If Trim(Dir("C:\TOPEXP\MASHIPPING", FileAttribute.Directory)) = "" Then
            MkDir("C:\TOPEXP\MASHIPPING")
        End If
        ' The OPERATE subfolders of this tree start here. They rely on C:\TOPEXP\OPERATE from the
        ' top-level block just above.
        If Trim(Dir("C:\TOPEXP\OPERATE\ALLDATA", FileAttribute.Directory)) = "" Then
            MkDir("C:\TOPEXP\OPERATE\ALLDATA")
        End If
        If Trim(Dir("C:\TOPEXP\OPERATE\QT-FILE", FileAttribute.Directory)) = "" Then
            MkDir("C:\TOPEXP\OPERATE\QT-FILE")
        End If
        If Trim(Dir("C:\TOPEXP\OPERATE\PI-FILE", FileAttribute.Directory)) = "" Then
            MkDir("C:\TOPEXP\OPERATE\PI-FILE")
        End If

        If Trim(Dir("C:\TOPEXP\OPERATE\FCTYFILE", FileAttribute.Directory)) = "" Then
            MkDir("C:\TOPEXP\OPERATE\FCTYFILE")
        End If

        If Trim(Dir("C:\TOPEXP\OPERATE\CSTMFILE", FileAttribute.Directory)) = "" Then
            MkDir("C:\TOPEXP\OPERATE\CSTMFILE")
        End If
        If Trim(Dir("C:\TOPEXP\OPERATE\CNTYFILE", FileAttribute.Directory)) = "" Then
            MkDir("C:\TOPEXP\OPERATE\CNTYFILE")
        End If


        ' Against the first pass, LCNTYFIL and LMFAFILE swap places here. Both are plain siblings
        ' under OPERATE, so the order has no effect.
        If Trim(Dir("C:\TOPEXP\OPERATE\LODRFILE", FileAttribute.Directory)) = "" Then
            MkDir("C:\TOPEXP\OPERATE\LODRFILE")
        End If
        If Trim(Dir("C:\TOPEXP\OPERATE\LQTFILE", FileAttribute.Directory)) = "" Then
            MkDir("C:\TOPEXP\OPERATE\LQTFILE")
        End If
        If Trim(Dir("C:\TOPEXP\OPERATE\LCSTMFIL", FileAttribute.Directory)) = "" Then
            MkDir("C:\TOPEXP\OPERATE\LCSTMFIL")
        End If
        If Trim(Dir("C:\TOPEXP\OPERATE\LCNTYFIL", FileAttribute.Directory)) = "" Then
            MkDir("C:\TOPEXP\OPERATE\LCNTYFIL")
        End If
        If Trim(Dir("C:\TOPEXP\OPERATE\LMFAFILE", FileAttribute.Directory)) = "" Then
            MkDir("C:\TOPEXP\OPERATE\LMFAFILE")
        End If
        If Trim(Dir("C:\TOPEXP\OPERATE\MODRFILE", FileAttribute.Directory)) = "" Then
            MkDir("C:\TOPEXP\OPERATE\MODRFILE")
        End If
        ' C:\TOPEXP\OPERATE\LCSTMFIL was handled a few lines above, so this test finds it.
        If Trim(Dir("C:\TOPEXP\OPERATE\LCSTMFIL", FileAttribute.Directory)) = "" Then
            MkDir("C:\TOPEXP\OPERATE\LCSTMFIL")
        End If
        If Trim(Dir("C:\TOPEXP\OPERATE\LCLCSFIL", FileAttribute.Directory)) = "" Then
            MkDir("C:\TOPEXP\OPERATE\LCLCSFIL")
        End If
        ' C:\TOPEXP\OPERATE\LODRFILE was made at the start of this OPERATE block, so Dir returns
        ' its name here.
        If Trim(Dir("C:\TOPEXP\OPERATE\LODRFILE", FileAttribute.Directory)) = "" Then
            MkDir("C:\TOPEXP\OPERATE\LODRFILE")
        End If
        ' LODRACNT sits under OPERATE in this tree but under ACCOUNT in the MainDir tree.
        If Trim(Dir("C:\TOPEXP\OPERATE\LODRACNT", FileAttribute.Directory)) = "" Then
            ' With NETORSIN "ZZ" and a DistDir of "D:\DATA", a full run leaves
            ' D:\DATA\ACCOUNT\LODRACNT and C:\TOPEXP\OPERATE\LODRACNT. Neither tree then has
            ' LODRACNT under both parents.
            MkDir("C:\TOPEXP\OPERATE\LODRACNT")
        End If
        If Trim(Dir("C:\TOPEXP\OPERATE\LCLODFIL", FileAttribute.Directory)) = "" Then
            MkDir("C:\TOPEXP\OPERATE\LCLODFIL")
        End If

        ' LFAODFIL must exist before CH and TW below it.
        If Trim(Dir("C:\TOPEXP\OPERATE\LFAODFIL", FileAttribute.Directory)) = "" Then
            MkDir("C:\TOPEXP\OPERATE\LFAODFIL")
        End If
        If Trim(Dir("C:\TOPEXP\OPERATE\LFAODFIL\CH", FileAttribute.Directory)) = "" Then
            MkDir("C:\TOPEXP\OPERATE\LFAODFIL\CH")
        End If
        If Trim(Dir("C:\TOPEXP\OPERATE\LFAODFIL\TW", FileAttribute.Directory)) = "" Then
            MkDir("C:\TOPEXP\OPERATE\LFAODFIL\TW")
        End If

        ' The ACCOUNT subfolders of this tree start here and rely on C:\TOPEXP\ACCOUNT from the
        ' top-level block.
        If Trim(Dir("C:\TOPEXP\ACCOUNT\LCSTMFIL", FileAttribute.Directory)) = "" Then
            MkDir("C:\TOPEXP\ACCOUNT\LCSTMFIL")
        End If

        ' The same C:\TOPEXP\ACCOUNT\LCSTMFIL path was just tested, so this second check finds the
        ' folder.
        If Trim(Dir("C:\TOPEXP\ACCOUNT\LCSTMFIL", FileAttribute.Directory)) = "" Then
            MkDir("C:\TOPEXP\ACCOUNT\LCSTMFIL")
        End If
        If Trim(Dir("C:\TOPEXP\ACCOUNT\LCLCSFIL", FileAttribute.Directory)) = "" Then
            MkDir("C:\TOPEXP\ACCOUNT\LCLCSFIL")
        End If
        If Trim(Dir("C:\TOPEXP\ACCOUNT\LODRFILE", FileAttribute.Directory)) = "" Then
            MkDir("C:\TOPEXP\ACCOUNT\LODRFILE")
        End If

        If Trim(Dir("C:\TOPEXP\ACCOUNT\LCLODFIL", FileAttribute.Directory)) = "" Then
            MkDir("C:\TOPEXP\ACCOUNT\LCLODFIL")
        End If
        ' LFAODR must exist before CH and TW below it.
        If Trim(Dir("C:\TOPEXP\ACCOUNT\LFAODR", FileAttribute.Directory)) = "" Then
            MkDir("C:\TOPEXP\ACCOUNT\LFAODR")
        End If
        If Trim(Dir("C:\TOPEXP\ACCOUNT\LFAODR\CH", FileAttribute.Directory)) = "" Then
            ' As in the first pass, CH and TW under LFAODR are separate from the CH and TW folders
            ' under OPERATE\LFAODFIL.
            MkDir("C:\TOPEXP\ACCOUNT\LFAODR\CH")
        End If
        If Trim(Dir("C:\TOPEXP\ACCOUNT\LFAODR\TW", FileAttribute.Directory)) = "" Then
            MkDir("C:\TOPEXP\ACCOUNT\LFAODR\TW")
        End If


        ' LFAACNT must exist before CH, TW and NOMRP below it.
        If Trim(Dir("C:\TOPEXP\ACCOUNT\LFAACNT", FileAttribute.Directory)) = "" Then
            MkDir("C:\TOPEXP\ACCOUNT\LFAACNT")
        End If
        If Trim(Dir("C:\TOPEXP\ACCOUNT\LFAACNT\CH", FileAttribute.Directory)) = "" Then
            ' Unlike the first pass, this tree tests LFAACNT\CH only once before TW and NOMRP.
            MkDir("C:\TOPEXP\ACCOUNT\LFAACNT\CH")
        End If
        If Trim(Dir("C:\TOPEXP\ACCOUNT\LFAACNT\TW", FileAttribute.Directory)) = "" Then
            MkDir("C:\TOPEXP\ACCOUNT\LFAACNT\TW")
        End If

        If Trim(Dir("C:\TOPEXP\ACCOUNT\LFAACNT\NOMRP", FileAttribute.Directory)) = "" Then
            MkDir("C:\TOPEXP\ACCOUNT\LFAACNT\NOMRP")
        End If

        ' The four STAFF subfolders rely on C:\TOPEXP\STAFF from the top-level block.
        If Trim(Dir("C:\TOPEXP\STAFF\SALARY", FileAttribute.Directory)) = "" Then
            MkDir("C:\TOPEXP\STAFF\SALARY")
        End If
        If Trim(Dir("C:\TOPEXP\STAFF\LABOR", FileAttribute.Directory)) = "" Then
            MkDir("C:\TOPEXP\STAFF\LABOR")
        End If
        If Trim(Dir("C:\TOPEXP\STAFF\ATTEND", FileAttribute.Directory)) = "" Then
            MkDir("C:\TOPEXP\STAFF\ATTEND")
        End If
        If Trim(Dir("C:\TOPEXP\STAFF\MEAL", FileAttribute.Directory)) = "" Then
            MkDir("C:\TOPEXP\STAFF\MEAL")
        End If

        ' ACCOUNT entries start again after STAFF. Their parent already exists, so the break in
        ' grouping changes nothing.
        If Trim(Dir("C:\TOPEXP\ACCOUNT\CHECK", FileAttribute.Directory)) = "" Then
            MkDir("C:\TOPEXP\ACCOUNT\CHECK")
        End If

        If Trim(Dir("C:\TOPEXP\ACCOUNT\ODR-FILE", FileAttribute.Directory)) = "" Then
            MkDir("C:\TOPEXP\ACCOUNT\ODR-FILE")
        End If

        ' C:\TOPEXP\ACCOUNT\LODRFILE was made earlier in this ACCOUNT block, so this test finds
        ' it.
        If Trim(Dir("C:\TOPEXP\ACCOUNT\LODRFILE", FileAttribute.Directory)) = "" Then
            MkDir("C:\TOPEXP\ACCOUNT\LODRFILE")
        End If

        ' This tree has no ACCOUNT\LODRACNT entry between LODRFILE and FCTYFILE. That is the spot
        ' where the first pass makes one.
        If Trim(Dir("C:\TOPEXP\ACCOUNT\FCTYFILE", FileAttribute.Directory)) = "" Then
            MkDir("C:\TOPEXP\ACCOUNT\FCTYFILE")
        End If
        If Trim(Dir("C:\TOPEXP\ACCOUNT\TEMPFILE", FileAttribute.Directory)) = "" Then
            MkDir("C:\TOPEXP\ACCOUNT\TEMPFILE")
        End If

        ' This tree tests SHIPPING\PKG-FILE once and goes straight on to CMBFILE.
        If Trim(Dir("C:\TOPEXP\SHIPPING\PKG-FILE", FileAttribute.Directory)) = "" Then
            MkDir("C:\TOPEXP\SHIPPING\PKG-FILE")
        End If
        ' CMBFILE must exist before PK, INV and PI below it.
        If Trim(Dir("C:\TOPEXP\SHIPPING\CMBFILE", FileAttribute.Directory)) = "" Then
            MkDir("C:\TOPEXP\SHIPPING\CMBFILE")
        End If

        If Trim(Dir("C:\TOPEXP\SHIPPING\CMBFILE\PK", FileAttribute.Directory)) = "" Then
            MkDir("C:\TOPEXP\SHIPPING\CMBFILE\PK")
        End If
        If Trim(Dir("C:\TOPEXP\SHIPPING\CMBFILE\INV", FileAttribute.Directory)) = "" Then
            MkDir("C:\TOPEXP\SHIPPING\CMBFILE\INV")
        End If
        If Trim(Dir("C:\TOPEXP\SHIPPING\CMBFILE\PI", FileAttribute.Directory)) = "" Then
            MkDir("C:\TOPEXP\SHIPPING\CMBFILE\PI")
        End If

        ' These SHIPPING siblings come in a different order from the first pass. The order among
        ' them has no effect because each needs only C:\TOPEXP\SHIPPING.
        If Trim(Dir("C:\TOPEXP\SHIPPING\CMBPK", FileAttribute.Directory)) = "" Then
            MkDir("C:\TOPEXP\SHIPPING\CMBPK")
        End If
        If Trim(Dir("C:\TOPEXP\SHIPPING\CMBINVO", FileAttribute.Directory)) = "" Then
            MkDir("C:\TOPEXP\SHIPPING\CMBINVO")
        End If
        If Trim(Dir("C:\TOPEXP\SHIPPING\EXPINVO", FileAttribute.Directory)) = "" Then
            MkDir("C:\TOPEXP\SHIPPING\EXPINVO")
        End If
        If Trim(Dir("C:\TOPEXP\SHIPPING\LPKGFILE", FileAttribute.Directory)) = "" Then
            MkDir("C:\TOPEXP\SHIPPING\LPKGFILE")
        End If
        If Trim(Dir("C:\TOPEXP\SHIPPING\LODINVO", FileAttribute.Directory)) = "" Then
            MkDir("C:\TOPEXP\SHIPPING\LODINVO")
        End If
        ' C:\TOPEXP\MASHIPPING is made among the top-level folders above, before these subfolders.
        If Trim(Dir("C:\TOPEXP\MASHIPPING\MAPKFILE", FileAttribute.Directory)) = "" Then
            MkDir("C:\TOPEXP\MASHIPPING\MAPKFILE")
        End If
        If Trim(Dir("C:\TOPEXP\MASHIPPING\MAPIFILE", FileAttribute.Directory)) = "" Then
            MkDir("C:\TOPEXP\MASHIPPING\MAPIFILE")
        End If
        If Trim(Dir("C:\TOPEXP\MASHIPPING\MAINVFILE", FileAttribute.Directory)) = "" Then
            MkDir("C:\TOPEXP\MASHIPPING\MAINVFILE")
        End If
        If Trim(Dir("C:\TOPEXP\MASHIPPING\MACSTMFILE", FileAttribute.Directory)) = "" Then
            MkDir("C:\TOPEXP\MASHIPPING\MACSTMFILE")
        End If
        If Trim(Dir("C:\TOPEXP\MASHIPPING\MAALLFILE", FileAttribute.Directory)) = "" Then
            MkDir("C:\TOPEXP\MASHIPPING\MAALLFILE")
        End If
        If Trim(Dir("C:\TOPEXP\MASHIPPING\MACNTYFILE", FileAttribute.Directory)) = "" Then
            MkDir("C:\TOPEXP\MASHIPPING\MACNTYFILE")
        End If
        If Trim(Dir("C:\TOPEXP\MASHIPPING\MAFCTYFILE", FileAttribute.Directory)) = "" Then
            MkDir("C:\TOPEXP\MASHIPPING\MAFCTYFILE")
        End If

        ' PROD and PRODTEMP each get MRP and PRD here, as in the first pass.
        If Trim(Dir("C:\TOPEXP\PROD\MRP", FileAttribute.Directory)) = "" Then
            MkDir("C:\TOPEXP\PROD\MRP")
        End If
        If Trim(Dir("C:\TOPEXP\PROD\PRD", FileAttribute.Directory)) = "" Then
            MkDir("C:\TOPEXP\PROD\PRD")
        End If
        If Trim(Dir("C:\TOPEXP\PRODTEMP\MRP", FileAttribute.Directory)) = "" Then
            MkDir("C:\TOPEXP\PRODTEMP\MRP")
        End If
        If Trim(Dir("C:\TOPEXP\PRODTEMP\PRD", FileAttribute.Directory)) = "" Then
            MkDir("C:\TOPEXP\PRODTEMP\PRD")
        End If

        ' The STOCK subfolders rely on C:\TOPEXP\STOCK from the top-level block.
        If Trim(Dir("C:\TOPEXP\STOCK\MSTKODR", FileAttribute.Directory)) = "" Then
            MkDir("C:\TOPEXP\STOCK\MSTKODR")
        End If
        If Trim(Dir("C:\TOPEXP\STOCK\MSTKINOUT", FileAttribute.Directory)) = "" Then
            MkDir("C:\TOPEXP\STOCK\MSTKINOUT")
        End If


        ' C:\TOPEXP\PROD\MRP was made a few steps earlier in this pass, so Dir returns "MRP" here.
        If Trim(Dir("C:\TOPEXP\PROD\MRP", FileAttribute.Directory)) = "" Then
            MkDir("C:\TOPEXP\PROD\MRP")
        End If
        If Trim(Dir("C:\TOPEXP\STOCK\PSTKODR", FileAttribute.Directory)) = "" Then
            MkDir("C:\TOPEXP\STOCK\PSTKODR")
        End If
        If Trim(Dir("C:\TOPEXP\STOCK\PSTKINOUT", FileAttribute.Directory)) = "" Then
            MkDir("C:\TOPEXP\STOCK\PSTKINOUT")
        End If
        ' This is the last step. Reaching End Sub means every path in both trees is now present,
        ' either as a folder or as a file of the same name that the Dir test matched.
        If Trim(Dir("C:\TOPEXP\PROD\PRD", FileAttribute.Directory)) = "" Then
            MkDir("C:\TOPEXP\PROD\PRD")
        End If
    End Sub

End Module
