' Opens the ADO recordsets this form uses for bill-of-materials work, and routes its two print
' buttons. CallRs1 picks a grade from the OptGrade buttons and calls MfaBom.AllBomFile for each of
' that grade's four BOM files. It then opens the four files as server-side recordsets Rs1, Rs10,
' Rs11 and Rs12 on the PRONBR index, and finishes with CallRs8Rs9, which opens the exchange table
' and the CHPARTFA table. CallRs5 opens a parts list whose file is named after MfaBom.MPRN. The
' RsOp1 and RsOp5 flags stop a reopen while they are not "N", and each open sets its RsOp flag to
' "Y". The click handlers dispatch on Para, Para2 and CaseType, setting FSTPRT or BeginShow before
' calling list, print or Excel routines.
Imports ADODB
Imports Microsoft.VisualBasic.PowerPacks
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports System.io
Imports System.Data.OleDb
Partial Public Class FrmExpBom01
    Inherits System.Windows.Forms.Form

    Public Sub CallRs1()

        ' Only RsOp1 is tested here, yet all four BOM recordsets and both CallRs8Rs9 recordsets
        ' are recreated whenever it is "N", whatever RsOp10, RsOp11 and RsOp12 hold.
        If ProSinMdl01.RsOp1 = "N" Then
            ' The highest checked grade wins: OptGrade(4) before 3, 2 and 1, and grade A when none
            ' of them is checked. For example, if OptGrade(2) and OptGrade(1) are both checked,
            ' the result is C.
            If OptGrade(4).Checked = True Then
                ' BomFile is assigned before each AllBomFile call, so that routine takes its file
                ' name from BomFile. After this chain BomFile holds the "04" name, which is why
                ' the block below selects the "01" file again.
                MGrade = "E" : MfaBom.BomFile = "EBOM01" : MfaBom.AllBomFile() : MfaBom.BomFile = "EBOM02" : MfaBom.AllBomFile() : MfaBom.BomFile = "EBOM03" : MfaBom.AllBomFile() : MfaBom.BomFile = "EBOM04" : MfaBom.AllBomFile()
            Else
                If OptGrade(3).Checked = True Then
                    MGrade = "D" : MfaBom.BomFile = "DBOM01" : MfaBom.AllBomFile() : MfaBom.BomFile = "DBOM02" : MfaBom.AllBomFile() : MfaBom.BomFile = "DBOM03" : MfaBom.AllBomFile() : MfaBom.BomFile = "DBOM04" : MfaBom.AllBomFile()
                Else
                    If OptGrade(2).Checked = True Then
                        MGrade = "C" : MfaBom.BomFile = "CBOM01" : MfaBom.AllBomFile() : MfaBom.BomFile = "CBOM02" : MfaBom.AllBomFile() : MfaBom.BomFile = "CBOM03" : MfaBom.AllBomFile() : MfaBom.BomFile = "CBOM04" : MfaBom.AllBomFile()
                    Else
                        If OptGrade(1).Checked = True Then
                            MGrade = "B" : MfaBom.BomFile = "BBOM01" : MfaBom.AllBomFile() : MfaBom.BomFile = "BBOM02" : MfaBom.AllBomFile() : MfaBom.BomFile = "BBOM03" : MfaBom.AllBomFile() : MfaBom.BomFile = "BBOM04" : MfaBom.AllBomFile()
                        Else
                            MGrade = "A" : MfaBom.BomFile = "ABOM01" : MfaBom.AllBomFile() : MfaBom.BomFile = "ABOM02" : MfaBom.AllBomFile() : MfaBom.BomFile = "ABOM03" : MfaBom.AllBomFile() : MfaBom.BomFile = "ABOM04" : MfaBom.AllBomFile()
                        End If
                    End If
                End If
            End If
            If OptGrade(4).Checked = True Then
                MfaBom.BomFile = "EBOM01"
            Else
                If OptGrade(3).Checked = True Then
                    MfaBom.BomFile = "DBOM01"
                Else
                    If OptGrade(2).Checked = True Then
                        MfaBom.BomFile = "CBOM01"
                    Else
                        If OptGrade(1).Checked = True Then
                            MfaBom.BomFile = "BBOM01"
                        Else
                            MfaBom.BomFile = "ABOM01"
                        End If
                    End If
                End If
            End If
            ' The file name ends in ";" because the password clause is appended right after it in
            ' the connection string. For example, a ProdDir of "D:\P\" and CBOM01 give
            ' "D:\P\CBOM01.MDB;".
            Mdb1 = ProdDir + MfaBom.BomFile + ".MDB;"
            ' The recordset source is the bare table name, which matches the database file name.
            SqlString1 = MfaBom.BomFile
            Conn1 = New ADODB.Connection
            Rs1 = New ADODB.Recordset
            Conn1.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" + Mdb1 + "Jet OLEDB:Database Password=" + PSWD + ";")

            ' With the Jet provider, Index can only be used on a server-side cursor opened with
            ' adCmdTableDirect (&H200). That is why CursorLocation and Index are set before Open.
            Rs1.CursorLocation = CursorLocationEnum.adUseServer
            Rs1.Index = "PRONBR"
            ' The option values are 1 = adOpenKeyset and 3 = adLockOptimistic, which give an
            ' updatable, scrollable recordset.
            Rs1.Open(SqlString1, Conn1, 1, 3, &H200)
            ' The flag is set only after Open succeeds, so a failed open leaves RsOp1 as "N".
            RsOp1 = "Y"

            '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++

            If OptGrade(4).Checked = True Then
                ' This uses the same priority order as above, for the grade's second file; the
                ' pattern repeats for the "03" and "04" files.
                MfaBom.BomFile = "EBOM02"
            Else
                If OptGrade(3).Checked = True Then
                    MfaBom.BomFile = "DBOM02"
                Else
                    If OptGrade(2).Checked = True Then
                        MfaBom.BomFile = "CBOM02"
                    Else
                        If OptGrade(1).Checked = True Then
                            MfaBom.BomFile = "BBOM02"
                        Else
                            MfaBom.BomFile = "ABOM02"
                        End If
                    End If
                End If
            End If
            Mdb10 = ProdDir + MfaBom.BomFile + ".MDB;"
            SqlString10 = MfaBom.BomFile
            Conn10 = New ADODB.Connection
            Rs10 = New ADODB.Recordset
            Conn10.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" + Mdb10 + "Jet OLEDB:Database Password=" + PSWD + ";")
            Rs10.CursorLocation = CursorLocationEnum.adUseServer
            Rs10.Index = "PRONBR"
            Rs10.Open(SqlString10, Conn10, 1, 3, &H200)
            ' The later flags are written but not read in this routine.
            RsOp10 = "Y"

            '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++

            If OptGrade(4).Checked = True Then
                MfaBom.BomFile = "EBOM03"
            Else
                If OptGrade(3).Checked = True Then
                    MfaBom.BomFile = "DBOM03"
                Else
                    If OptGrade(2).Checked = True Then
                        MfaBom.BomFile = "CBOM03"
                    Else
                        If OptGrade(1).Checked = True Then
                            MfaBom.BomFile = "BBOM03"
                        Else
                            MfaBom.BomFile = "ABOM03"
                        End If
                    End If
                End If
            End If
            Mdb11 = ProdDir + MfaBom.BomFile + ".MDB;"
            SqlString11 = MfaBom.BomFile
            Conn11 = New ADODB.Connection
            Rs11 = New ADODB.Recordset
            Conn11.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" + Mdb11 + "Jet OLEDB:Database Password=" + PSWD + ";")
            Rs11.CursorLocation = CursorLocationEnum.adUseServer
            Rs11.Index = "PRONBR"
            Rs11.Open(SqlString11, Conn11, 1, 3, &H200)
            RsOp11 = "Y"

            '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++

            If OptGrade(4).Checked = True Then
                MfaBom.BomFile = "EBOM04"
            Else
                If OptGrade(3).Checked = True Then
                    MfaBom.BomFile = "DBOM04"
                Else
                    If OptGrade(2).Checked = True Then
                        MfaBom.BomFile = "CBOM04"
                    Else
                        If OptGrade(1).Checked = True Then
                            MfaBom.BomFile = "BBOM04"
                        Else
                            MfaBom.BomFile = "ABOM04"
                        End If
                    End If
                End If
            End If
            Mdb12 = ProdDir + MfaBom.BomFile + ".MDB;"
            SqlString12 = MfaBom.BomFile
            Conn12 = New ADODB.Connection
            Rs12 = New ADODB.Recordset
            Conn12.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" + Mdb12 + "Jet OLEDB:Database Password=" + PSWD + ";")
            Rs12.CursorLocation = CursorLocationEnum.adUseServer
            Rs12.Index = "PRONBR"
            Rs12.Open(SqlString12, Conn12, 1, 3, &H200)
            RsOp12 = "Y"

            ' Runs only on the first-open path. It opens the exchange and CHPARTFA tables with no
            ' flag check of their own.
            CallRs8Rs9()

        End If

    End Sub

    Public Sub CallRs5()

        ' If RsOp5 is not "N", the existing Rs5 is kept as it is.
        If ProSinMdl01.RsOp5 = "N" Then
            ' The trimmed MPRN becomes the database file name. It is stored in TemBomFile before
            ' TemBomParts is called, so that routine sees the same name.
            MfaBom.TemBomFile = Trim(MfaBom.MPRN)
            MfaBom.TemBomParts()
            ' Unlike the BOM files, this path is fixed and does not come from ProdDir.
            Mdb5 = "C:\TOPEXP\PROD\" + MfaBom.TemBomFile + ".MDB;"
            SqlString5 = "PARTSLIST"
            Conn5 = New ADODB.Connection
            Rs5 = New ADODB.Recordset
            Conn5.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" + Mdb5 + "Jet OLEDB:Database Password=" + PSWD + ";")


            ' The connection is set here and also passed to Open below; both refer to Conn5.
            Rs5.ActiveConnection = Conn5
            Rs5.CursorLocation = CursorLocationEnum.adUseServer
            ' The PNO index, like PRONBR above, depends on the server cursor and the table-direct
            ' open.
            Rs5.Index = "PNO"
            Rs5.Open(SqlString5, Conn5, 1, 3, &H200)
            RsOp5 = "Y"
        End If
    End Sub
    ''' <summary>
    ''' Each call creates new connections and recordsets for both tables, because neither RsOp8 nor
    ''' RsOp9 is checked first.
    ''' </summary>
    Public Sub CallRs8Rs9()


        '+++++++++++++++++++++++++++++++++++++++++++DMYEXC++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
        MfaBom.DolarExchange()

        Mdb8 = ProdDir + "EXCHANGE.MDB;"
        SqlString8 = "EXCHANGE"
        Conn8 = New ADODB.Connection
        Rs8 = New ADODB.Recordset
        Conn8.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" + Mdb8 + "Jet OLEDB:Database Password=" + PSWD + ";")
        Rs8.CursorLocation = CursorLocationEnum.adUseServer
        Rs8.Open(SqlString8, Conn8, 1, 3, &H200)
        RsOp8 = "Y"

        ' When the exchange table is empty, one default row is added so the recordset is not left
        ' without records. Fields of type adVarWChar get an empty string and every other type gets
        ' 0. For example, one text field and two numeric fields give "", 0, 0.
        If Rs8.RecordCount = 0 Then
            Rs8.AddNew()
            For i As Integer = 0 To Rs8.Fields.Count - 1
                If Rs8.Fields(i).Type = DataTypeEnum.adVarWChar Then
                    Rs8.Fields(i).Value = ""
                Else
                    Rs8.Fields(i).Value = 0
                End If
            Next
            ' Update writes the blank row at once, so a later open of the table finds at least one
            ' record.
            Rs8.Update()
        End If
        '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
        MfaBom.AdoChinaPartsFaList()
        Conn9 = New ADODB.Connection
        Rs9 = New ADODB.Recordset
        Mdb9 = LmfaDir + "CHPARTFA.MDB;"
        SqlString9 = "TABLE1"
        Conn9.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" + Mdb9 + " Jet OLEDB:Database Password=" + PSWD + ";")
        Rs9.CursorLocation = CursorLocationEnum.adUseServer
        ' Seeks on Rs9 use the CODE index set here.
        Rs9.Index = "CODE"
        Rs9.Open(SqlString9, Conn9, 1, 3, &H200)
        RsOp9 = "Y"
    End Sub

    ''' <summary>
    ''' Para chooses the action: "BOM" lists or prints items, and "BOMAMD" runs the same-number
    ''' correction instead.
    ''' </summary>
    Private Sub CmdPrt_Click()

        If Para = "BOM" Then
            ' The two option checks are independent, so every checked option runs its action in
            ' turn.
            If OptKind0.Checked = True Then
                ' BeginShow is set to "Y" before BomListItemShow is called.
                BeginShow = "Y"
                BomListItemShow()
            End If
            If OptKind1.Checked = True Then
                ' FSTPRT is set to "Y" before each print call, in this handler and the one below.
                FSTPRT = "Y"
                FrmMegaMaStm.MatListPrint()
            End If
        End If

        If Para = "BOMAMD" Then
            CorrectBomMatSameNumber()
        End If

    End Sub

    ''' <summary>
    ''' Para2 "PR" chooses a printed report and "EXCEL" chooses an Excel export. Any other value
    ''' does nothing.
    ''' </summary>
    Private Sub CmdPrtA_Click(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)

        If Para2 = "PR" Then

            ' When CaseType is "NTU", BomPartsPrintNtu is used; any other case type goes to
            ' BomPartsPrintA.
            If CaseType = "NTU" Then
                FSTPRT = "Y"
                BomPartsPrintNtu()
            Else
                FSTPRT = "Y"
                BomPartsPrintA()
            End If

        End If

        If Para2 = "EXCEL" Then
            FSTPRT = "Y"
            BomPartsPrintExcel()
        End If

    End Sub

End Class
