' Opens the ADO recordsets the form works on, choosing the database, table and index from the
' form-level Para string; any one Para value matches at most one of the branches. Most branches
' first call a routine in another module (ExpBrarorexA, ProSinMdl01 or ExpTableStru). They then
' open a server-side keyset recordset with optimistic locking, table-direct access and a named
' index, and set a flag such as RsOp1 to "Y". In the customer-list, factory-list, ALL and FCTY
' branches, GoVer decides between two paths: the method either builds its own Jet connection, or
' sets TempMdb and TempsqlStr, calls CheckDbConnecting and opens on TempConn. Results are left in
' shared fields (Rs1, RsAuto, Rs12 and Rs9, with their Conn and RsOp partners) for the form's
' other methods.
Partial Public Class CsFaAllAdAm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Para must be set before the call; a value that matches none of the branches leaves every
    ''' recordset field as it was.
    ''' </summary>
    Public Sub CallRs1File()
        ' Classification branch: opens TABLE1 of BIGCLASS.MDB in the operating directory, keyed on
        ' CODE, using its own connection whatever GoVer holds.
        If Para = "BIGCLASS" Then
            ExpBrarorexA.ClassificationFile()
            ' The trailing semicolon kept in Mdb1 ends the Data Source value, so the password key
            ' concatenated after it starts a new attribute, giving "Data
            ' Source=...BIGCLASS.MDB;Jet OLEDB:Database Password=...;".
            Mdb1 = OperDir & "BIGCLASS.MDB;" : SqlString1 = "TABLE1"
            Conn1 = New ADODB.Connection
            Rs1 = New ADODB.Recordset
            ' Uses the Jet 4.0 OLE DB provider; no separator is added between the path and the
            ' password key because Mdb1 already ends with one.
            Conn1.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb1 & _
               "Jet OLEDB:Database Password=" & PSWD & ";")
            Rs1.CursorLocation = ADODB.CursorLocationEnum.adUseServer '啟動CursorLocation屬性
            ' ADO supports Index and Seek only on a server-side cursor over a table opened with
            ' adCmdTableDirect, which is why every open in this method uses that combination and
            ' sets Index before Open.
            Rs1.Index = "CODE"
            ' Keyset cursor with optimistic locking keeps the recordset updatable, so later code
            ' can add, change and delete rows of TABLE1 directly, in CODE order.
            Rs1.Open(SqlString1, Conn1, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
            ' RsOp1 marks Rs1 as open; every branch that opens Rs1 sets it the same way.
            RsOp1 = "Y"
        End If
        ' Unit branch: opens the unit table, keyed on UNIT, seeds it with default rows if it is
        ' empty, then runs the display sequence.
        If Para = "SETUNIT" Then
            ProSinMdl01.UnitStdFile()

            ' The path is built from DistDir with a UNITFILE subfolder rather than from OperDir,
            ' and keeps the trailing semicolon needed by the connection string.
            Mdb1 = DistDir & "UNITFILE\UNITSTD.MDB;" : SqlString1 = "TABLE1"
            Conn1 = New ADODB.Connection
            Rs1 = New ADODB.Recordset
            Conn1.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb1 & _
               "Jet OLEDB:Database Password=" & PSWD & ";")
            Rs1.CursorLocation = ADODB.CursorLocationEnum.adUseServer '啟動CursorLocation屬性
            Rs1.Index = "UNIT"
            Rs1.Open(SqlString1, Conn1, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
            RsOp1 = "Y"
            ' Seeding runs only when the table has no rows, so an existing table, even a partial
            ' one, is never topped up; emptying the table makes the next call write the full list
            ' again.
            If Rs1.RecordCount = 0 Then

                ' Each block adds one row: UNIT holds a spelling as it may appear, CUNIT the code
                ' it maps to, and UNITQ starts at 0. This first group ("PC", "PCS", "PCE",
                ' "PIEZA", "PZA", "PZAS", "PIECE") all maps to "PCE".
                Rs1.AddNew()
                ' ITMREC is read from RecordCount at each AddNew, and each Update adds one row, so
                ' the seeded rows get numbers rising by one in the order written here; inserting a
                ' block shifts the number of every row after it.
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
                Rs1.Fields("UNIT").Value = "PC"
                Rs1.Fields("CUNIT").Value = "PCE"
                Rs1.Update()

                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
                Rs1.Fields("UNIT").Value = "PCS"
                Rs1.Fields("CUNIT").Value = "PCE"
                Rs1.Update()

                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
                Rs1.Fields("UNIT").Value = "PCE"
                Rs1.Fields("CUNIT").Value = "PCE"
                Rs1.Update()

                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
                Rs1.Fields("UNIT").Value = "PIEZA"
                Rs1.Fields("CUNIT").Value = "PCE"
                Rs1.Update()

                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
                Rs1.Fields("UNIT").Value = "PZA"
                Rs1.Fields("CUNIT").Value = "PCE"
                Rs1.Update()

                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
                Rs1.Fields("UNIT").Value = "PZAS"
                Rs1.Fields("CUNIT").Value = "PCE"
                Rs1.Update()

                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
                Rs1.Fields("UNIT").Value = "PIECE"
                Rs1.Fields("CUNIT").Value = "PCE"
                Rs1.Update()

                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
                ' "SET" opens the group mapped to "SET", which also takes "SETS" and the "JGO",
                ' "JGOS" and "JUEGO" spellings; "JGO" and "JGO." are separate UNIT keys because
                ' the trailing period is kept.
                Rs1.Fields("UNIT").Value = "SET"
                Rs1.Fields("CUNIT").Value = "SET"
                Rs1.Update()

                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
                Rs1.Fields("UNIT").Value = "SETS"
                Rs1.Fields("CUNIT").Value = "SET"
                Rs1.Update()

                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
                Rs1.Fields("UNIT").Value = "JGO"
                Rs1.Fields("CUNIT").Value = "SET"
                Rs1.Update()

                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
                Rs1.Fields("UNIT").Value = "JGOS"
                Rs1.Fields("CUNIT").Value = "SET"
                Rs1.Update()

                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
                Rs1.Fields("UNIT").Value = "JGO."
                Rs1.Fields("CUNIT").Value = "SET"
                Rs1.Update()

                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
                Rs1.Fields("UNIT").Value = "JGOS."
                Rs1.Fields("CUNIT").Value = "SET"
                Rs1.Update()

                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
                Rs1.Fields("UNIT").Value = "JUEGO"
                Rs1.Fields("CUNIT").Value = "SET"
                Rs1.Update()

                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
                ' "KIT" and "KITS" both map to "KIT".
                Rs1.Fields("UNIT").Value = "KIT"
                Rs1.Fields("CUNIT").Value = "KIT"
                Rs1.Update()

                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
                Rs1.Fields("UNIT").Value = "KITS"
                Rs1.Fields("CUNIT").Value = "KIT"
                Rs1.Update()

                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
                ' "UNIT", "UNITS", "UNT", "UNTS", "UNID", "UNIDS", "UND" and "UNDS" all map to
                ' "UNT".
                Rs1.Fields("UNIT").Value = "UNIT"
                Rs1.Fields("CUNIT").Value = "UNT"
                Rs1.Update()

                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
                Rs1.Fields("UNIT").Value = "UNITS"
                Rs1.Fields("CUNIT").Value = "UNT"
                Rs1.Update()

                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
                Rs1.Fields("UNIT").Value = "UNT"
                Rs1.Fields("CUNIT").Value = "UNT"
                Rs1.Update()

                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
                Rs1.Fields("UNIT").Value = "UNTS"
                Rs1.Fields("CUNIT").Value = "UNT"
                Rs1.Update()

                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
                Rs1.Fields("UNIT").Value = "UNID"
                Rs1.Fields("CUNIT").Value = "UNT"
                Rs1.Update()

                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
                Rs1.Fields("UNIT").Value = "UNIDS"
                Rs1.Fields("CUNIT").Value = "UNT"
                Rs1.Update()

                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
                Rs1.Fields("UNIT").Value = "UND"
                Rs1.Fields("CUNIT").Value = "UNT"
                Rs1.Update()

                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
                Rs1.Fields("UNIT").Value = "UNDS"
                Rs1.Fields("CUNIT").Value = "UNT"
                Rs1.Update()

                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
                ' The roll group, including "ROLLO", maps to "ROL".
                Rs1.Fields("UNIT").Value = "ROLL"
                Rs1.Fields("CUNIT").Value = "ROL"
                Rs1.Update()

                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
                Rs1.Fields("UNIT").Value = "ROLLS"
                Rs1.Fields("CUNIT").Value = "ROL"
                Rs1.Update()

                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
                Rs1.Fields("UNIT").Value = "ROL"
                Rs1.Fields("CUNIT").Value = "ROL"
                Rs1.Update()

                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
                Rs1.Fields("UNIT").Value = "ROLS"
                Rs1.Fields("CUNIT").Value = "ROL"
                Rs1.Update()

                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
                Rs1.Fields("UNIT").Value = "ROLLO"
                Rs1.Fields("CUNIT").Value = "ROL"
                Rs1.Update()

                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
                ' "METER", "METR", "METRS", "MTR" and "MTRS" map to "MTR"; the next two rows map
                ' "KG" and "KGS" to "KGM".
                Rs1.Fields("UNIT").Value = "METER"
                Rs1.Fields("CUNIT").Value = "MTR"
                Rs1.Update()

                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
                Rs1.Fields("UNIT").Value = "METR"
                Rs1.Fields("CUNIT").Value = "MTR"
                Rs1.Update()

                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
                Rs1.Fields("UNIT").Value = "METRS"
                Rs1.Fields("CUNIT").Value = "MTR"
                Rs1.Update()

                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
                Rs1.Fields("UNIT").Value = "MTR"
                Rs1.Fields("CUNIT").Value = "MTR"
                Rs1.Update()

                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
                Rs1.Fields("UNIT").Value = "MTRS"
                Rs1.Fields("CUNIT").Value = "MTR"
                Rs1.Update()

                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
                Rs1.Fields("UNIT").Value = "KG"
                Rs1.Fields("CUNIT").Value = "KGM"
                Rs1.Update()

                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
                Rs1.Fields("UNIT").Value = "KGS"
                Rs1.Fields("CUNIT").Value = "KGM"
                Rs1.Update()

                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
                ' "GROSS", "GR", "GRS", "GRO" and "GROS" map to "GRO"; the dozen group that
                ' follows maps six spellings to "DZN".
                Rs1.Fields("UNIT").Value = "GROSS"
                Rs1.Fields("CUNIT").Value = "GRO"
                Rs1.Update()

                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
                Rs1.Fields("UNIT").Value = "GR"
                Rs1.Fields("CUNIT").Value = "GRO"
                Rs1.Update()

                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
                Rs1.Fields("UNIT").Value = "GRS"
                Rs1.Fields("CUNIT").Value = "GRO"
                Rs1.Update()

                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
                Rs1.Fields("UNIT").Value = "GRO"
                Rs1.Fields("CUNIT").Value = "GRO"
                Rs1.Update()

                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
                Rs1.Fields("UNIT").Value = "GROS"
                Rs1.Fields("CUNIT").Value = "GRO"
                Rs1.Update()

                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
                Rs1.Fields("UNIT").Value = "DOZEN"
                Rs1.Fields("CUNIT").Value = "DZN"
                Rs1.Update()

                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
                Rs1.Fields("UNIT").Value = "DOZ"
                Rs1.Fields("CUNIT").Value = "DZN"
                Rs1.Update()

                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
                Rs1.Fields("UNIT").Value = "DOZS"
                Rs1.Fields("CUNIT").Value = "DZN"
                Rs1.Update()

                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
                Rs1.Fields("UNIT").Value = "DOZN"
                Rs1.Fields("CUNIT").Value = "DZN"
                Rs1.Update()

                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
                Rs1.Fields("UNIT").Value = "DOZNS"
                Rs1.Fields("CUNIT").Value = "DZN"
                Rs1.Update()

                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
                Rs1.Fields("UNIT").Value = "DZN"
                Rs1.Fields("CUNIT").Value = "DZN"
                Rs1.Update()

                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
                Rs1.Fields("UNIT").Value = "DZNS"
                Rs1.Fields("CUNIT").Value = "DZN"
                Rs1.Update()

                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
                ' "BOX", "BOXS" and "BOXES" map to "BOX", followed by "BAG" and "BAGS" mapped to
                ' "BAG".
                Rs1.Fields("UNIT").Value = "BOX"
                Rs1.Fields("CUNIT").Value = "BOX"
                Rs1.Update()

                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
                Rs1.Fields("UNIT").Value = "BOXS"
                Rs1.Fields("CUNIT").Value = "BOX"
                Rs1.Update()

                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
                Rs1.Fields("UNIT").Value = "BOXES"
                Rs1.Fields("CUNIT").Value = "BOX"
                Rs1.Update()

                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
                Rs1.Fields("UNIT").Value = "BAG"
                Rs1.Fields("CUNIT").Value = "BAG"
                Rs1.Update()

                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
                Rs1.Fields("UNIT").Value = "BAGS"
                Rs1.Fields("CUNIT").Value = "BAG"
                Rs1.Update()

                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
                ' The pair group, including "PR", "PAR" and their plurals, maps to "NPR".
                Rs1.Fields("UNIT").Value = "PAIR"
                Rs1.Fields("CUNIT").Value = "NPR"
                Rs1.Update()

                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
                Rs1.Fields("UNIT").Value = "PAIRS"
                Rs1.Fields("CUNIT").Value = "NPR"
                Rs1.Update()

                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
                Rs1.Fields("UNIT").Value = "PR"
                Rs1.Fields("CUNIT").Value = "NPR"
                Rs1.Update()

                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
                Rs1.Fields("UNIT").Value = "PRS"
                Rs1.Fields("CUNIT").Value = "NPR"
                Rs1.Update()

                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
                Rs1.Fields("UNIT").Value = "PAR"
                Rs1.Fields("CUNIT").Value = "NPR"
                Rs1.Update()

                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
                Rs1.Fields("UNIT").Value = "PARS"
                Rs1.Fields("CUNIT").Value = "NPR"
                Rs1.Update()

                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
                Rs1.Fields("UNIT").Value = "NPR"
                Rs1.Fields("CUNIT").Value = "NPR"
                Rs1.Update()

                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
                Rs1.Fields("UNIT").Value = "NPRS"
                Rs1.Fields("CUNIT").Value = "NPR"
                Rs1.Update()

                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
                ' "CARD", "CARDS", "CAD", "CADS", "CRD" and "CRDS" map to "CRD".
                Rs1.Fields("UNIT").Value = "CARD"
                Rs1.Fields("CUNIT").Value = "CRD"
                Rs1.Update()

                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
                Rs1.Fields("UNIT").Value = "CARDS"
                Rs1.Fields("CUNIT").Value = "CRD"
                Rs1.Update()

                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
                Rs1.Fields("UNIT").Value = "CAD"
                Rs1.Fields("CUNIT").Value = "CRD"
                Rs1.Update()

                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
                Rs1.Fields("UNIT").Value = "CADS"
                Rs1.Fields("CUNIT").Value = "CRD"
                Rs1.Update()

                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
                Rs1.Fields("UNIT").Value = "CRD"
                Rs1.Fields("CUNIT").Value = "CRD"
                Rs1.Update()

                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
                Rs1.Fields("UNIT").Value = "CRDS"
                Rs1.Fields("CUNIT").Value = "CRD"
                Rs1.Update()

                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
                ' The foot group maps ten spellings to "FOT", including "FT." and "FTS." with a
                ' trailing period.
                Rs1.Fields("UNIT").Value = "FOOT"
                Rs1.Fields("CUNIT").Value = "FOT"
                Rs1.Update()

                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
                Rs1.Fields("UNIT").Value = "FEET"
                Rs1.Fields("CUNIT").Value = "FOT"
                Rs1.Update()

                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
                Rs1.Fields("UNIT").Value = "FET"
                Rs1.Fields("CUNIT").Value = "FOT"
                Rs1.Update()

                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
                Rs1.Fields("UNIT").Value = "FETS"
                Rs1.Fields("CUNIT").Value = "FOT"
                Rs1.Update()

                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
                Rs1.Fields("UNIT").Value = "FT"
                Rs1.Fields("CUNIT").Value = "FOT"
                Rs1.Update()

                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
                Rs1.Fields("UNIT").Value = "FTS"
                Rs1.Fields("CUNIT").Value = "FOT"
                Rs1.Update()

                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
                Rs1.Fields("UNIT").Value = "FT."
                Rs1.Fields("CUNIT").Value = "FOT"
                Rs1.Update()

                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
                Rs1.Fields("UNIT").Value = "FTS."
                Rs1.Fields("CUNIT").Value = "FOT"
                Rs1.Update()

                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
                Rs1.Fields("UNIT").Value = "FOT"
                Rs1.Fields("CUNIT").Value = "FOT"
                Rs1.Update()

                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
                Rs1.Fields("UNIT").Value = "FOTS"
                Rs1.Fields("CUNIT").Value = "FOT"
                Rs1.Update()

                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
                ' "POUND", "LBS", "PNDS", "LB", "LBR" and "LBRS" map to "LBR"; "CAN" and "CANS"
                ' map to "CAN" after them.
                Rs1.Fields("UNIT").Value = "POUND"
                Rs1.Fields("CUNIT").Value = "LBR"
                Rs1.Update()

                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
                Rs1.Fields("UNIT").Value = "LBS"
                Rs1.Fields("CUNIT").Value = "LBR"
                Rs1.Update()

                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
                Rs1.Fields("UNIT").Value = "PNDS"
                Rs1.Fields("CUNIT").Value = "LBR"
                Rs1.Update()

                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
                Rs1.Fields("UNIT").Value = "LB"
                Rs1.Fields("CUNIT").Value = "LBR"
                Rs1.Update()

                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
                Rs1.Fields("UNIT").Value = "LBR"
                Rs1.Fields("CUNIT").Value = "LBR"
                Rs1.Update()

                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
                Rs1.Fields("UNIT").Value = "LBRS"
                Rs1.Fields("CUNIT").Value = "LBR"
                Rs1.Update()

                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
                Rs1.Fields("UNIT").Value = "CAN"
                Rs1.Fields("CUNIT").Value = "CAN"
                Rs1.Update()

                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
                Rs1.Fields("UNIT").Value = "CANS"
                Rs1.Fields("CUNIT").Value = "CAN"
                Rs1.Update()

                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
                ' "NOS" and "NOS." are the last seeded rows; a new default mapping needs another
                ' block with the same four fields, placed before the display sequence.
                Rs1.Fields("UNIT").Value = "NOS"
                Rs1.Fields("CUNIT").Value = "NOS"
                Rs1.Update()

                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
                Rs1.Fields("UNIT").Value = "NOS."
                Rs1.Fields("CUNIT").Value = "NOS"
                Rs1.Update()

                ' Reached right after seeding; the default cursor, TxtR1Show and BeginShow are set
                ' before UnitShow in the same order as in the path for a non-empty table, so the
                ' display step sees the same state either way.
                Cursor = System.Windows.Forms.Cursors.Default
                TxtR1Show = "UNIT"
                BeginShow = "Y"
                UnitShow()

            Else
                ' Table already has rows: seeding is skipped and the same display sequence runs.
                Cursor = System.Windows.Forms.Cursors.Default
                TxtR1Show = "UNIT"
                BeginShow = "Y"
                UnitShow()
            End If
        End If
        ' Customer-list branch, shared by three Para values: opens CSTMLIST keyed on SNME.
        If Para = "CSLIST" Or Para = "NTUCSRMK" Or Para = "CSA000ADD" Then
            ' Any GoVer other than "LOCAL" or "AZURE", an empty one included, gets its own Jet
            ' connection in Conn1; those two modes open on TempConn instead.
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                ExpTableStru.AdoCstmList()
                ' File and table are both named CSTMLIST; the folder comes from OCstmDir.
                Mdb1 = OCstmDir & "CSTMLIST.MDB;" : SqlString1 = "CSTMLIST"
                Conn1 = New ADODB.Connection
                Rs1 = New ADODB.Recordset
                Conn1.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb1 & _
                       "Jet OLEDB:Database Password=" & PSWD & ";")
                Rs1.CursorLocation = ADODB.CursorLocationEnum.adUseServer '啟動CursorLocation屬性
                Rs1.Index = "SNME"
                Rs1.Open(SqlString1, Conn1, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
                RsOp1 = "Y"
            Else
                ' AZURE still runs AdoCstmList before opening, while LOCAL opens the table as it
                ' stands.
                If GoVer = "AZURE" Then ExpTableStru.AdoCstmList()
                ' TempMdb is set without the trailing semicolon carried by the Mdb paths because
                ' it is not concatenated into a connection string here; both values are set before
                ' CheckDbConnecting is called.
                TempMdb = OCstmDir & "CSTMLIST.MDB" : TempsqlStr = "CSTMLIST"
                ' Rs1 is opened on TempConn right after this call, so the connection has to be
                ' usable once it returns.
                CheckDbConnecting() : Rs1 = New ADODB.Recordset
                Rs1.CursorLocation = ADODB.CursorLocationEnum.adUseServer '啟動CursorLocation屬性
                Rs1.Index = "SNME"
                Rs1.Open(TempsqlStr, TempConn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
                RsOp1 = "Y"
            End If
            ' The default cursor is restored whichever path opened the customer list.
            Cursor = System.Windows.Forms.Cursors.Default
        End If

        ' Factory-list branch for five Para values: opens FCTYLIST keyed on CODE, then removes a
        ' leading row whose code is blank.
        If Para = "FALIST" Or Para = "EMAILIN" Or Para = "FAA000ADD" Or Para = "CHRMK" Or Para = "ENRMK" Then
            ' Same GoVer split as the customer list: own connection in Conn1 unless the mode is
            ' "LOCAL" or "AZURE".
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                ExpTableStru.AdoFaList()
                Mdb1 = OFctyDir & "FCTYLIST.MDB;" : SqlString1 = "FCTYLIST"
                Conn1 = New ADODB.Connection
                Rs1 = New ADODB.Recordset
                Conn1.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb1 & _
                       "Jet OLEDB:Database Password=" & PSWD & ";")
                Rs1.CursorLocation = ADODB.CursorLocationEnum.adUseServer '啟動CursorLocation屬性
                Rs1.Index = "CODE"
                Rs1.Open(SqlString1, Conn1, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
                RsOp1 = "Y"
            Else
                ' Only AZURE runs AdoFaList in the shared-connection path.
                If GoVer = "AZURE" Then ExpTableStru.AdoFaList()
                TempMdb = OFctyDir & "FCTYLIST.MDB" : TempsqlStr = "FCTYLIST"
                CheckDbConnecting() : Rs1 = New ADODB.Recordset
                Rs1.CursorLocation = ADODB.CursorLocationEnum.adUseServer '啟動CursorLocation屬性
                Rs1.Index = "CODE"
                Rs1.Open(TempsqlStr, TempConn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
                RsOp1 = "Y"
            End If
            ' An empty recordset has both EOF and BOF set, so no row is checked when the table has
            ' no rows.
            If Rs1.EOF Or Rs1.BOF Then
            Else
                ' MoveFirst goes to the lowest CODE in index order, where an empty code sorts
                ' ahead of non-empty ones. Only that one row is tested: with codes "", "A01" and
                ' "B02" the "" row is removed, but a second blank row would stay until a later
                ' call.
                Rs1.MoveFirst()
                ' Trim makes a code of only spaces count as blank too.
                If Trim(Rs1.Fields("CODE").Value) = "" Then
                    ' adAffectCurrent deletes just the current row; Update follows it.
                    Rs1.Delete(ADODB.AffectEnum.adAffectCurrent)
                    Rs1.Update()
                End If
            End If
            ' Restores the default cursor after the factory list is open and checked.
            Cursor = System.Windows.Forms.Cursors.Default
        End If

        ' ALL branch: opens AUTODATA in ALLGROUP.MDB as RsAuto, keyed on NBR; Rs1 is not opened
        ' here.
        If Para = "ALL" Then
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                ExpTableStru.AdoAllFile()
                ' The separate MdbAuto, SqlAuto, ConnAuto and RsAuto fields keep this recordset
                ' apart from Rs1 and Conn1.
                MdbAuto = OperDir & "ALLGROUP.MDB;" : SqlAuto = "AUTODATA"
                ConnAuto = New ADODB.Connection
                RsAuto = New ADODB.Recordset
                ConnAuto.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & MdbAuto & _
                         "Jet OLEDB:Database Password=" & PSWD & ";")
                RsAuto.CursorLocation = ADODB.CursorLocationEnum.adUseServer '啟動CursorLocation屬性
                RsAuto.Index = "NBR"
                RsAuto.Open(SqlAuto, ConnAuto, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
                RsOpAuto = "Y"
            Else
                If GoVer = "AZURE" Then ExpTableStru.AdoAllFile()
                ' TempMdb and TempsqlStr are set before CheckDbConnecting, as in the other
                ' shared-connection paths.
                TempMdb = OperDir & "ALLGROUP.MDB"
                TempsqlStr = "AUTODATA"
                CheckDbConnecting()
                RsAuto = New ADODB.Recordset
                RsAuto.CursorLocation = ADODB.CursorLocationEnum.adUseServer '啟動CursorLocation屬性
                RsAuto.Index = "NBR"
                RsAuto.Open(TempsqlStr, TempConn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
                RsOpAuto = "Y"
            End If
            Cursor = System.Windows.Forms.Cursors.Default
            ' NowIndex and IndexField record the active ordering; the literal "原廠" is paired with
            ' NBR, the same pair the FCTY branch sets.
            NowIndex = "原廠"
            IndexField = "NBR"
            ' An empty AUTODATA ends the form instead of loading it.
            If RsAuto.EOF Or RsAuto.BOF Then
                MsgBox("總資料庫沒有資料 !!!!!")
                ' CloseRsConn runs before Close, then EXPALL is shown, so on this path the current
                ' form is already closed when the method returns.
                CloseRsConn() : Close() : EXPALL.Show()
            Else
                ' FormReNew runs only when AUTODATA has at least one row.
                FormReNew()
            End If
        End If

        ' FCTY branch: opens the factory's own file named by ExpTableStru.MFA together with
        ' AUTODATA. In the own-connection mode it also looks up that factory in FCTYLIST and, for
        ' CaseType "HKS", opens the worksheet table.
        If Para = "FCTY" Then
            ' The form caption is a fixed prefix followed by the MFA value.
            Text = "開啟工廠擋  " & ExpTableStru.MFA
            ' AdoFctyFile runs in every mode, before either path opens the factory file.
            ExpTableStru.AdoFctyFile()
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                ' The file name is MFA itself: an MFA of "F001" gives OFctyDir & "F001.MDB;" with
                ' the semicolon the connection string needs.
                Mdb1 = OFctyDir & ExpTableStru.MFA & ".MDB;" : SqlString1 = "TABLE1"
                Conn1 = New ADODB.Connection
                Rs1 = New ADODB.Recordset
                Conn1.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb1 & _
                       "Jet OLEDB:Database Password=" & PSWD & ";")
                Rs1.CursorLocation = ADODB.CursorLocationEnum.adUseServer '啟動CursorLocation屬性
                Rs1.Index = "NBR"
                Rs1.Open(SqlString1, Conn1, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
                RsOp1 = "Y"
                ' NowIndex, IndexField and OIndexField are set to match the NBR index just applied
                ' to Rs1.
                NowIndex = "原廠"
                IndexField = "NBR"
                OIndexField = "NBR"
                ' RsAuto is opened on its own connection next to Rs1, so the factory file and
                ' AUTODATA are both open at once.
                ExpTableStru.AdoAllFile()
                MdbAuto = OperDir & "ALLGROUP.MDB;" : SqlAuto = "AUTODATA"
                ConnAuto = New ADODB.Connection
                RsAuto = New ADODB.Recordset
                ConnAuto.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & MdbAuto & _
                         "Jet OLEDB:Database Password=" & PSWD & ";")
                RsAuto.CursorLocation = ADODB.CursorLocationEnum.adUseServer '啟動CursorLocation屬性
                RsAuto.Index = "NBR"
                RsAuto.Open(SqlAuto, ConnAuto, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
                RsOpAuto = "Y"

                ' A third connection, Conn12 with Rs12, opens FCTYLIST so this factory's list
                ' entry can be read.
                ExpTableStru.AdoFaList()
                Mdb12 = OFctyDir & "FCTYLIST.MDB;" : SqlString12 = "FCTYLIST"
                Conn12 = New ADODB.Connection
                Rs12 = New ADODB.Recordset
                Conn12.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb12 & _
                "Jet OLEDB:Database Password=" & PSWD & ";")
                Rs12.CursorLocation = ADODB.CursorLocationEnum.adUseServer '啟動CursorLocation屬性
                Rs12.Index = "CODE"
                Rs12.Open(SqlString12, Conn12, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
                RsOp12 = "Y"
                ' Seek on the CODE index finds the first row whose CODE equals MFA; with no match
                ' the recordset is left at EOF, which the next test checks.
                Rs12.Seek(ExpTableStru.MFA, ADODB.SeekEnum.adSeekFirstEQ)
                If Not Rs12.EOF Then
                    ' A blank CSTDLR falls back to LocUseDolr, and a blank CFTCBM falls back to
                    ' "1", each judged after Trim.
                    If Trim(Rs12.Fields("CSTDLR").Value) <> "" Then
                        ExpTableStru.MfaDlr = Rs12.Fields("CSTDLR").Value
                    Else
                        ExpTableStru.MfaDlr = LocUseDolr
                    End If
                    If Trim(Rs12.Fields("CFTCBM").Value) <> "" Then
                        ExpTableStru.MfaMea = Rs12.Fields("CFTCBM").Value
                    Else
                        ExpTableStru.MfaMea = "1"
                    End If
                    ' FalistHaveMfa records that a FCTYLIST row was found, and FaSnme takes its
                    ' SNME.
                    FalistHaveMfa = "Y" : FaSnme = Rs12.Fields("SNME").Value
                Else
                    ' No FCTYLIST entry: the same fallbacks as for blank fields, with the flag set
                    ' to "N" and FaSnme cleared.
                    ExpTableStru.MfaDlr = LocUseDolr : ExpTableStru.MfaMea = "1"
                    FalistHaveMfa = "N" : FaSnme = ""
                End If
                ' Only CaseType "HKS" opens WORKSHEET.MDB as Rs9.
                If CaseType = "HKS" Then
                    ExpBrarorexA.WorkSheetBase()
                    Mdb9 = OperDir & "WORKSHEET.MDB;" : SqlString9 = "TABLE1"
                    Conn9 = New ADODB.Connection
                    Rs9 = New ADODB.Recordset
                    Conn9.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb9 & _
                           "Jet OLEDB:Database Password=" & PSWD & ";")
                    Rs9.CursorLocation = ADODB.CursorLocationEnum.adUseServer '啟動CursorLocation屬性
                    Rs9.Index = "ITMREC"
                    Rs9.Open(SqlString9, Conn9, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
                    RsOp9 = "Y"
                    ' With the index on ITMREC, MoveLast lands on the highest ITMREC, so WksRec
                    ' holds the largest number in use, e.g. 57 when rows 1 to 57 exist; an empty
                    ' table gives 0.
                    If Rs9.RecordCount > 0 Then Rs9.MoveLast() : WksRec = Rs9.Fields("ITMREC").Value : Else : WksRec = 0
                    ' Requery runs after WksRec is read, and the index then changes to NBRFCTY;
                    ' the ITMREC order is needed only for that read, and later seeks on Rs9 use
                    ' the NBRFCTY key.
                    Rs9.Requery()
                    Rs9.Index = "NBRFCTY"
                End If
            Else
                ' LOCAL and AZURE path: only the factory file and AUTODATA are opened, both on
                ' TempConn; FCTYLIST and the worksheet table are not opened, and MfaDlr, MfaMea,
                ' FalistHaveMfa and FaSnme are not set here.
                TempMdb = OFctyDir & ExpTableStru.MFA & ".MDB"
                TempsqlStr = "TABLE1"
                ' Rs1 is opened right after the first CheckDbConnecting, before TempMdb changes to
                ' ALLGROUP.MDB for the second call.
                CheckDbConnecting() : Rs1 = New ADODB.Recordset
                Rs1.CursorLocation = ADODB.CursorLocationEnum.adUseServer '啟動CursorLocation屬性
                Rs1.Index = "NBR"
                Rs1.Open(TempsqlStr, TempConn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
                RsOp1 = "Y" : NowIndex = "原廠" : IndexField = "NBR" : OIndexField = "NBR"
                ' Only AZURE runs AdoAllFile on this path, before AUTODATA is opened.
                If GoVer = "AZURE" Then ExpTableStru.AdoAllFile()
                TempMdb = OperDir & "ALLGROUP.MDB"
                TempsqlStr = "AUTODATA"
                CheckDbConnecting()
                RsAuto = New ADODB.Recordset
                RsAuto.CursorLocation = ADODB.CursorLocationEnum.adUseServer '啟動CursorLocation屬性
                RsAuto.Index = "NBR"
                RsAuto.Open(TempsqlStr, TempConn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
                RsOpAuto = "Y"
                ' Within the FCTY branch, only this path restores the default cursor.
                Cursor = System.Windows.Forms.Cursors.Default
            End If
        End If

        ' SASO branch: opens TABLE1 of SASO.MDB keyed on SASONBR with its own connection whatever
        ' GoVer holds; like the classification branch, it has no LOCAL or AZURE path.
        If Para = "SASO" Then
            ' SasoFile runs before the file is opened, as the other structure calls do in their
            ' branches.
            ExpBrarorexA.SasoFile()
            Mdb1 = OperDir & "SASO.MDB;" : SqlString1 = "TABLE1"
            Conn1 = New ADODB.Connection
            Rs1 = New ADODB.Recordset
            Conn1.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb1 & _
                   "Jet OLEDB:Database Password=" & PSWD & ";")
            Rs1.CursorLocation = ADODB.CursorLocationEnum.adUseServer '啟動CursorLocation屬性
            Rs1.Index = "SASONBR"
            Rs1.Open(SqlString1, Conn1, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
            RsOp1 = "Y"
            Cursor = System.Windows.Forms.Cursors.Default
        End If

    End Sub
End Class
