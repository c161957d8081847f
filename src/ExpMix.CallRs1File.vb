' Picks one of four small password-protected Access tables by the value of Para, opens it through
' ADO and fills it with default rows when it is empty. Each branch first calls its own routine,
' then opens TABLE1 of its .MDB file with the Jet 4.0 provider, a server-side keyset cursor and a
' named index. The connection and recordset go into the shared fields Conn1 and Rs1, and RsOp1 is
' set to "Y" to mark the recordset open. A table that already has rows is left as it is, except
' that two branches drop one blank leading row. Three branches then set TxtR1Show and BeginShow
' and call a show routine while Rs1 is still open.
Imports System.Data.SqlClient
Imports System.Data.SqlTypes
Imports System.Data.oledb
Imports System.Windows.Forms.MessageBoxButtons
Imports System.Windows.Forms.MessageBoxIcon
Imports office = Microsoft.Office.Core
Imports ADODB
Imports JRO
Imports ADOX
Partial Public Class ExpMix
    Inherits System.Windows.Forms.Form
#Region "----PROGRAM"
    ''' <summary>
    ''' Para is tested in separate If blocks rather than ElseIf, in the order SIGNFILE, EXCHANGE,
    ''' SETUNIT, FLDSNAME, and any other value does nothing. Each matching branch assigns new
    ''' objects to Conn1 and Rs1 and new values to Mdb1 and SqlString1, so whatever those fields
    ''' held before the call is replaced.
    ''' </summary>
    Public Sub CallRs1File()
        If Para = "SIGNFILE" Then
            ' SignPictureFile runs before the connection is opened, so it finishes before
            ' SIGNFILE.MDB is read.
            SignPictureFile()
            ' Mdb1 ends with a semicolon because the connection string below puts it straight
            ' after Data Source= and then appends the password key with no separator of its own.
            ' Without the semicolon the path and the Jet OLEDB:Database Password key would run
            ' together. OperDir must already end with a path separator, because the file name is
            ' joined to it directly.
            Mdb1 = OperDir & "SIGNFILE.MDB;"
            SqlString1 = "TABLE1"
            Conn1 = New ADODB.Connection
            Rs1 = New ADODB.Recordset
            Conn1.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb1 & "Jet OLEDB:Database Password=" & PSWD & ";")
            ' ADO's Index property needs a server-side cursor and a table opened with
            ' adCmdTableDirect, so the cursor location, the index and the open options have to be
            ' kept together.
            Rs1.CursorLocation = CursorLocationEnum.adUseServer
            Rs1.Index = "ITEMREC"
            ' A keyset cursor with optimistic locking lets this code call AddNew, Update and
            ' Delete on the opened table.
            Rs1.Open(SqlString1, Conn1, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
            ' RsOp1 marks Rs1 as open. It goes back to "N" only where this method closes the
            ' recordset itself.
            RsOp1 = "Y"
            ' On a table with no rows, EOF and BOF are both true, so either test detects an empty
            ' table. Only then are the two default picture rows written.
            If Rs1.EOF = True Or Rs1.BOF = True Then
                ' Each default row takes two saves. First every field gets a blank value and the
                ' row is saved; then the real values are assigned to the same current record and
                ' it is saved again.
                Rs1.AddNew()
                For JJ As Integer = 0 To Rs1.Fields.Count - 1
                    ' Type 202 is the ADO adVarWChar text type, so text fields get an empty string
                    ' and every other field gets 0. This way no field of the new row is Null at
                    ' the first Update.
                    If Rs1.Fields(JJ).Type = 202 Then Rs1.Fields(JJ).Value = "" Else Rs1.Fields(JJ).Value = 0
                Next
                ' After Update the new row stays the current record, which is why the assignments
                ' that follow edit this row and not another one.
                Rs1.Update()
                ' ITEMREC is set to fixed numbers here, 1 and then 2, and not taken from
                ' RecordCount as in the EXCHANGE and FLDSNAME branches.
                Rs1.Fields("ITEMREC").Value = 1
                Rs1.Fields("PICNAME").Value = "COMPANYLOGO"
                ' TW and CN both get the same Chinese description; any other Version gets the
                ' English text.
                If Version = "TW" Then
                    Rs1.Fields("PICDES").Value = "公司 LOGO"
                Else
                    If Version = "CN" Then Rs1.Fields("PICDES").Value = "公司 LOGO" Else Rs1.Fields("PICDES").Value = "COMPANY'S LOGO"
                End If
                Rs1.Fields("PICELEFT").Value = 5
                Rs1.Fields("PICERATEWIDTH").Value = 0.41
                Rs1.Fields("PICERATEHEIGHT").Value = 0.41
                Rs1.Fields("PICPRATEWIDTH").Value = 1.68
                Rs1.Fields("PICPRATEHEIGHT").Value = 1.54
                ' The first row's PICPATH comes from DistDir, while the second row is given a
                ' fixed folder.
                Rs1.Fields("PICPATH").Value = DistDir
                Rs1.Update()

                ' The second default row goes through the same blank fill and first save before
                ' its values are set.
                Rs1.AddNew()
                For JJ As Integer = 0 To Rs1.Fields.Count - 1
                    If Rs1.Fields(JJ).Type = 202 Then Rs1.Fields(JJ).Value = "" Else Rs1.Fields(JJ).Value = 0
                Next
                Rs1.Update()
                Rs1.Fields("ITEMREC").Value = 2
                Rs1.Fields("PICNAME").Value = "PIQTSIGN"
                If Version = "TW" Then
                    Rs1.Fields("PICDES").Value = "報價單/官票的簽名"
                Else
                    If Version = "CN" Then Rs1.Fields("PICDES").Value = "報價單/官票的簽名" Else Rs1.Fields("PICDES").Value = "SIGN FOR QUOTATION AND [P/I]"
                End If
                Rs1.Fields("PICELEFT").Value = 333
                Rs1.Fields("PICERATEWIDTH").Value = 0.24
                Rs1.Fields("PICERATEHEIGHT").Value = 0.24
                Rs1.Fields("PICELEFT").Value = 333
                Rs1.Fields("PICPRATEWIDTH").Value = 0.24
                Rs1.Fields("PICPRATEHEIGHT").Value = 0.24
                Rs1.Fields("PICPATH").Value = "C:\JALMETRO\"
                Rs1.Update()

                ' Only this seeding path closes Rs1 and Conn1 and resets RsOp1. When the table
                ' already has rows, the branch ends with both still open, RsOp1 still "Y", and no
                ' show routine called.
                Rs1.Close() : Conn1.Close() : RsOp1 = "N"
            End If
        End If
        ' Opens EXCHANGE.MDB in DLR index order. An empty table gets two currency rows; a filled
        ' table loses a blank leading row if there is one. The table is shown in both cases.
        If Para = "EXCHANGE" Then
            ExchangeFile()
            Mdb1 = OperDir & "EXCHANGE.MDB;" : SqlString1 = "TABLE1"
            Conn1 = New ADODB.Connection : Rs1 = New ADODB.Recordset
            Conn1.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb1 & "Jet OLEDB:Database Password=" & PSWD & ";")
            Rs1.CursorLocation = CursorLocationEnum.adUseServer
            Rs1.Index = "DLR"
            Rs1.Open(SqlString1, Conn1, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect) : RsOp1 = "Y"
            ' Unlike the SIGNFILE test, emptiness is checked through RecordCount, which a keyset
            ' cursor reports as the real number of rows.
            If Rs1.RecordCount = 0 Then
                Rs1.AddNew()
                For JJ As Integer = 0 To Rs1.Fields.Count - 1
                    If Rs1.Fields(JJ).Type = 202 Then Rs1.Fields(JJ).Value = "" Else Rs1.Fields(JJ).Value = 0
                Next
                Rs1.Update()
                ' ITMREC is read from RecordCount after the blank row has been saved. On the empty
                ' table the first row therefore gets 1, and the second row below gets 2.
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount
                ' DLR and LOCDLR both take LocUseDolr and RATE is 1, so this row rates that
                ' currency against itself. SETDATE is stamped with today's date.
                Rs1.Fields("DLR").Value = LocUseDolr
                Rs1.Fields("RATE").Value = 1
                Rs1.Fields("SETDATE").Value = Today
                Rs1.Fields("LOCDLR").Value = LocUseDolr
                Rs1.Update()
                ' The fill loop has just set DLRTITLE to an empty string, so this test always
                ' passes here. TW gets a fixed English title, CN is set to an empty string again,
                ' and any other Version keeps the empty title.
                If Trim(Rs1.Fields("DLRTITLE").Value) = "" Then
                    If Version = "CN" Then Rs1.Fields("DLRTITLE").Value = ""
                    If Version = "TW" Then Rs1.Fields("DLRTITLE").Value = "N. T. DOLLARS"
                End If
                Rs1.Update()

                ' The second currency row also gets the blank fill and a first save, so
                ' RecordCount already counts it when ITMREC is read.
                Rs1.AddNew()
                For JJ As Integer = 0 To Rs1.Fields.Count - 1
                    If Rs1.Fields(JJ).Type = 202 Then Rs1.Fields(JJ).Value = "" Else Rs1.Fields(JJ).Value = 0
                Next
                Rs1.Update()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount
                Rs1.Fields("DLR").Value = "US$"
                ' This row is for US$ and gets RATE 0, unlike the 1 stored for the first row. Its
                ' LOCDLR still names LocUseDolr.
                Rs1.Fields("RATE").Value = 0
                Rs1.Fields("SETDATE").Value = Today
                Rs1.Fields("LOCDLR").Value = LocUseDolr
                ' DLRTITLE was left empty by the fill loop, so the US$ row always gets the English
                ' title, whatever Version is.
                If Trim(Rs1.Fields("DLRTITLE").Value) = "" Then Rs1.Fields("DLRTITLE").Value = "U. S. DOLLARS"
                Rs1.Update()

                ' TxtR1Show and BeginShow are set before ExchangeShow is called, and Rs1 is still
                ' open when it runs.
                TxtR1Show = "EXCHANGE" : BeginShow = "Y" : ExchangeShow()
            Else
                ' Only the first row in DLR index order is checked. If its trimmed DLR is empty it
                ' is deleted; blank rows further on stay in place, so one call removes at most one
                ' row.
                Rs1.MoveFirst()
                If Trim(Rs1.Fields("DLR").Value) = "" Then
                    Rs1.Delete() : Rs1.Update()
                End If
                TxtR1Show = "EXCHANGE" : BeginShow = "Y" : ExchangeShow()
            End If
        End If
        ' The unit table sits under DistDir, not OperDir, so DistDir must end with a separator
        ' before UNITFILE\ is appended. Rows are ordered by the UNIT index.
        If Para = "SETUNIT" Then
            UnitStdFile()
            Mdb1 = DistDir & "UNITFILE\UNITSTD.MDB;" : SqlString1 = "TABLE1" : Conn1 = New ADODB.Connection : Rs1 = New ADODB.Recordset
            Conn1.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb1 & "Jet OLEDB:Database Password=" & PSWD & ";")
            Rs1.CursorLocation = CursorLocationEnum.adUseServer
            Rs1.Index = "UNIT"
            Rs1.Open(SqlString1, Conn1, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
            RsOp1 = "Y"
            ' An empty table gets 87 default rows. Each row pairs a spelling in UNIT with a code
            ' in CUNIT, and several spellings, including plurals, abbreviations and Spanish words
            ' such as PIEZA and JUEGO, share one code. Every UNIT string in the list is distinct.
            ' There is no blank-fill loop here, so fields not assigned below keep whatever the
            ' table gives a new row.
            If Rs1.RecordCount = 0 Then
                Rs1.AddNew()
                ' ITMREC is computed while the new row is still pending, before its Update. The
                ' EXCHANGE and FLDSNAME branches instead read RecordCount after the row has been
                ' saved once.
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                ' UNITQ is 0 in every seeded row.
                Rs1.Fields("UNITQ").Value = 0
                ' PC, PCS, PCE, PIEZA, PZA, PZAS and PIECE, seven rows, all map to CUNIT PCE.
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

                ' SET, SETS, JUEGO and the JGO forms, with and without a trailing period, map to
                ' SET, seven rows in all.
                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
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
                ' KIT and KITS map to KIT.
                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
                Rs1.Fields("UNIT").Value = "KIT"
                Rs1.Fields("CUNIT").Value = "KIT"
                Rs1.Update()
                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
                Rs1.Fields("UNIT").Value = "KITS"
                Rs1.Fields("CUNIT").Value = "KIT"
                Rs1.Update()

                ' UNIT, UNT, UNID and UND and their plurals in S map to UNT, eight rows in all.
                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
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

                ' ROLL, ROL, ROLLO and the plural forms map to ROL.
                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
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

                ' Five meter spellings, from METER to MTRS, map to MTR.
                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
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

                ' KG and KGS map to KGM, a code that differs from both spellings.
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

                ' GROSS and the GR, GRS, GRO and GROS forms map to GRO.
                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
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

                ' Seven dozen spellings, from DOZEN to DZNS, map to DZN.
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

                ' BOX, BOXS and BOXES map to BOX.
                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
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

                ' BAG and BAGS map to BAG.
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

                ' PAIR, PR, PAR, NPR and their plurals, eight rows, map to NPR.
                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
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

                ' CARD and CARDS map to CRD.
                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
                Rs1.Fields("UNIT").Value = "CARD"
                Rs1.Fields("CUNIT").Value = "CRD"
                Rs1.Update()
                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
                Rs1.Fields("UNIT").Value = "CARDS"
                Rs1.Fields("CUNIT").Value = "CRD"
                Rs1.Update()

                ' CAD, CADS, CRD and CRDS also map to CRD, which gives that code six rows.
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

                ' Ten foot spellings, some with a trailing period, map to FOT.
                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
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

                ' POUND, LBS, PNDS, LB, LBR and LBRS map to LBR.
                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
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

                ' CAN and CANS map to CAN.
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

                ' NOS and NOS. map to NOS; these are the last seeded rows.
                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
                Rs1.Fields("UNIT").Value = "NOS"
                Rs1.Fields("CUNIT").Value = "NOS"
                Rs1.Update()
                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
                Rs1.Fields("UNIT").Value = "NOS."
                Rs1.Fields("CUNIT").Value = "NOS"
                Rs1.Update()

                ' Both paths end in UnitShow with Rs1 open. Unlike EXCHANGE and FLDSNAME, a filled
                ' unit table is neither extended nor checked for a blank leading row.
                TxtR1Show = "UNIT" : BeginShow = "Y" : UnitShow()
            Else
                TxtR1Show = "UNIT" : BeginShow = "Y" : UnitShow()
            End If
        End If
        ' Opens FLDSNAME.MDB in ITMREC index order and, if RecordCount shows the table is empty,
        ' writes four field-name rows using the same blank fill and two saves as EXCHANGE.
        If Para = "FLDSNAME" Then
            FldsUseNameSet()
            Mdb1 = OperDir & "FLDSNAME.MDB;" : SqlString1 = "TABLE1" : Conn1 = New ADODB.Connection : Rs1 = New ADODB.Recordset
            Conn1.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb1 & "Jet OLEDB:Database Password=" & PSWD & ";")
            Rs1.CursorLocation = CursorLocationEnum.adUseServer
            Rs1.Index = "ITMREC"
            Rs1.Open(SqlString1, Conn1, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
            RsOp1 = "Y"
            If Rs1.RecordCount = 0 Then
                Rs1.AddNew()
                For JJ As Integer = 0 To Rs1.Fields.Count - 1
                    If Rs1.Fields(JJ).Type = 202 Then Rs1.Fields(JJ).Value = "" Else Rs1.Fields(JJ).Value = 0
                Next
                Rs1.Update()
                ' RecordCount is read after the blank row has been saved, so the four rows get
                ' ITMREC 1, 2, 3 and 4 in turn.
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount
                ' FLDNAME and CHTCHS hold the same Chinese label, and ENG holds the English text
                ' for it. The three rows below follow the same pattern.
                Rs1.Fields("FLDNAME").Value = "原廠編號"
                Rs1.Fields("CHTCHS").Value = "原廠編號"
                Rs1.Fields("ENG").Value = "OEM NUMBER"
                Rs1.Update()

                Rs1.AddNew()
                For JJ As Integer = 0 To Rs1.Fields.Count - 1
                    If Rs1.Fields(JJ).Type = 202 Then Rs1.Fields(JJ).Value = "" Else Rs1.Fields(JJ).Value = 0
                Next
                Rs1.Update()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount
                Rs1.Fields("FLDNAME").Value = "公司編號"
                Rs1.Fields("CHTCHS").Value = "公司編號"
                Rs1.Fields("ENG").Value = "OUR NUMBER"
                Rs1.Update()

                Rs1.AddNew()
                For JJ As Integer = 0 To Rs1.Fields.Count - 1
                    If Rs1.Fields(JJ).Type = 202 Then Rs1.Fields(JJ).Value = "" Else Rs1.Fields(JJ).Value = 0
                Next
                Rs1.Update()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount
                Rs1.Fields("FLDNAME").Value = "客戶編號"
                Rs1.Fields("CHTCHS").Value = "客戶編號"
                Rs1.Fields("ENG").Value = "CUSTOMER NUMBER"
                Rs1.Update()

                Rs1.AddNew()
                For JJ As Integer = 0 To Rs1.Fields.Count - 1
                    If Rs1.Fields(JJ).Type = 202 Then Rs1.Fields(JJ).Value = "" Else Rs1.Fields(JJ).Value = 0
                Next
                Rs1.Update()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount
                Rs1.Fields("FLDNAME").Value = "工廠編號"
                Rs1.Fields("CHTCHS").Value = "工廠編號"
                Rs1.Fields("ENG").Value = "MAKER NUMBER"
                Rs1.Update()
                ' The seeded table is shown at once, with Rs1 still open and RsOp1 still "Y".
                TxtR1Show = "FLDSNAME" : BeginShow = "Y" : FldsNameShow()
            Else
                ' In ITMREC order only the first row is checked. If its FLDNAME is blank after
                ' trimming, that one row is deleted before FldsNameShow runs.
                Rs1.MoveFirst()
                If Trim(Rs1.Fields("FLDNAME").Value) = "" Then
                    Rs1.Delete() : Rs1.Update()
                End If
                TxtR1Show = "FLDSNAME" : BeginShow = "Y" : FldsNameShow()
            End If
        End If
    End Sub
#End Region
End Class
