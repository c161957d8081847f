' Each routine makes sure a password-protected Jet database file holds a TABLE1 with a fixed
' layout. If the file is missing, it first creates an empty database. It then opens the file over
' an ADODB connection, builds the table with its columns and indexes in ADOX, and tries to append
' it. The outcome of that append picks the path: error &H80040E3F is handled as the table already
' being there, and any other outcome releases the catalog objects and calls FirstOPenFile. Both
' routines work through module-level variables (DbsName, TblName, strConn, Cat, CatConn, tbl and
' the index objects), so they overwrite each other's values and must not overlap.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports ADODB

Partial Module ExpBrarorexA
	
	Public Const MOUSEEVENTF_RIGHTUP As Integer = &H10
	
	
	''' <summary>
	''' Builds the worksheet database under OperDir and leaves the catalog objects set to Nothing on
	''' every path that reaches the end.
	''' </summary>
	Public Sub WorkSheetBase()
		DbsName = OperDir & "WORKSHEET.MDB"
		TblName = "TABLE1"
		' Dir returns an empty string when no file matches, so the database is created only when
		' WORKSHEET.MDB is absent, with PSWD as its password.
		If Trim(VB.Dir(DbsName)) = "" Then
			strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";"
			
			Cat = New ADOX.Catalog
			Cat.Create(strConn)
			
			
			
			' Closes the connection that Cat.Create opened, so the file is free to be reopened by
			' the new connection below.
			Cat.ActiveConnection.Close()
			Cat = Nothing
		End If
		
		Cat = New ADOX.Catalog
		CatConn = New ADODB.Connection
		CatConn.Open("Provider=Microsoft.Jet.OLEDB.4.0;data source=" & DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";", "", "", -1)
		Cat.ActiveConnection = CatConn
		
		' From here on, errors do not stop the routine, so the code checks the result of the table
		' append through Err.Number afterwards.
		On Error Resume Next
		
		Dim i As Integer
		tbl = New ADOX.Table
		With tbl
			.ParentCatalog = Cat
			.Name = TblName
			.Columns.Append("ITMREC", ADOX.DataTypeEnum.adInteger, 10)
			.Columns.Append("OURNBR", ADOX.DataTypeEnum.adVarWChar, 22)
			.Columns.Append("NBR", ADOX.DataTypeEnum.adVarWChar, 22)
			.Columns.Append("BRAND", ADOX.DataTypeEnum.adVarWChar, 15)
			.Columns.Append("MODELA", ADOX.DataTypeEnum.adVarWChar, 15)
			.Columns.Append("MODELB", ADOX.DataTypeEnum.adVarWChar, 15)
			.Columns.Append("YEA", ADOX.DataTypeEnum.adVarWChar, 15)
			.Columns.Append("DES1", ADOX.DataTypeEnum.adVarWChar, 30)
			.Columns.Append("DES2", ADOX.DataTypeEnum.adVarWChar, 30)
			.Columns.Append("DES3", ADOX.DataTypeEnum.adVarWChar, 30)
			.Columns.Append("DES4", ADOX.DataTypeEnum.adVarWChar, 30)
			.Columns.Append("DES5", ADOX.DataTypeEnum.adVarWChar, 30)
			.Columns.Append("DES6", ADOX.DataTypeEnum.adVarWChar, 30)
			.Columns.Append("DES7", ADOX.DataTypeEnum.adVarWChar, 30)
			.Columns.Append("DES8", ADOX.DataTypeEnum.adVarWChar, 30)
			.Columns.Append("DES9", ADOX.DataTypeEnum.adVarWChar, 30)
			.Columns.Append("DES10", ADOX.DataTypeEnum.adVarWChar, 30)
			.Columns.Append("UNIT", ADOX.DataTypeEnum.adVarWChar, 5)
			.Columns.Append("FCTY", ADOX.DataTypeEnum.adVarWChar, 8)
			.Columns.Append("FCTYNBR", ADOX.DataTypeEnum.adVarWChar, 22)
			.Columns.Append("NOWPRC", ADOX.DataTypeEnum.adInteger, 10)
			.Columns.Append("PDTE", ADOX.DataTypeEnum.adDate, 10)
			.Columns.Append("QNTY", ADOX.DataTypeEnum.adInteger, 5)
			.Columns.Append("PACK", ADOX.DataTypeEnum.adInteger, 6)
			.Columns.Append("NW", ADOX.DataTypeEnum.adInteger, 7)
			.Columns.Append("GW", ADOX.DataTypeEnum.adInteger, 7)
			.Columns.Append("MEA", ADOX.DataTypeEnum.adInteger, 8)
			.Columns.Append("QRAT", ADOX.DataTypeEnum.adInteger, 7)
			.Columns.Append("QCAC", ADOX.DataTypeEnum.adVarWChar, 1)
			.Columns.Append("QPFT", ADOX.DataTypeEnum.adInteger, 7)
			.Columns.Append("OLDPFT", ADOX.DataTypeEnum.adInteger, 7)
			.Columns.Append("QDLR", ADOX.DataTypeEnum.adVarWChar, 3)
			.Columns.Append("FREIGHT", ADOX.DataTypeEnum.adInteger, 7)
			.Columns.Append("UNITFRT", ADOX.DataTypeEnum.adInteger, 10)
			.Columns.Append("INSUR", ADOX.DataTypeEnum.adInteger, 8)
			.Columns.Append("AM", ADOX.DataTypeEnum.adVarWChar, 1)
			.Columns.Append("FOBNET", ADOX.DataTypeEnum.adInteger, 10)
			.Columns.Append("FOB", ADOX.DataTypeEnum.adInteger, 10)
			.Columns.Append("CNFNET", ADOX.DataTypeEnum.adInteger, 10)
			.Columns.Append("CNF", ADOX.DataTypeEnum.adInteger, 10)
			.Columns.Append("CIF", ADOX.DataTypeEnum.adInteger, 10)
			' Marks every column appended above as nullable, so a row may leave any of these
			' fields empty.
			For i = 0 To tbl.Columns.Count - 1
				.Columns.Item(i).Attributes = ADOX.ColumnAttributesEnum.adColNullable
			Next 
			indx0 = New ADOX.Index
			With indx0
				.Name = "NBR"
				.Columns.Append("NBR", ADOX.DataTypeEnum.adVarWChar)
			End With
			tbl.Indexes.Append(indx0)
			indx1 = New ADOX.Index
			With indx1
				.Name = "OURNBR"
				.Columns.Append("OURNBR", ADOX.DataTypeEnum.adVarWChar)
			End With
			tbl.Indexes.Append(indx1)
			' Composite index whose key order is BRAND, MODELA, MODELB, YEA, so it suits lookups
			' that start from the brand.
			indx2 = New ADOX.Index
			With indx2
				.Name = "BRAND"
				.Columns.Append("BRAND", ADOX.DataTypeEnum.adVarWChar)
				.Columns.Append("MODELA", ADOX.DataTypeEnum.adVarWChar)
				.Columns.Append("MODELB", ADOX.DataTypeEnum.adVarWChar)
				.Columns.Append("YEA", ADOX.DataTypeEnum.adVarWChar)
			End With
			tbl.Indexes.Append(indx2)
			indx3 = New ADOX.Index
			With indx3
				' Pairs NBR with FCTY, so rows sharing an NBR are ordered by FCTY within this
				' index.
				.Name = "NBRFCTY"
				.Columns.Append("NBR", ADOX.DataTypeEnum.adVarWChar)
				.Columns.Append("FCTY", ADOX.DataTypeEnum.adVarWChar)
			End With
			tbl.Indexes.Append(indx3)
			indx4 = New ADOX.Index
			With indx4
				.Name = "ITMREC"
				.Columns.Append("ITMREC", ADOX.DataTypeEnum.adVarWChar)
			End With
			tbl.Indexes.Append(indx4)
		End With
		Cat.Tables.Append(tbl)
		
		' Branch for a TABLE1 that is already there: its indexes are scanned by name, and FF1
		' stays empty only if none is called ITMREC.
		If Err.Number = &H80040E3F Then
			tbl = Nothing
			FF1 = ""
			For j As Integer = 0 To Cat.Tables("TABLE1").Indexes.Count - 1
				If Cat.Tables("TABLE1").Indexes.Item(j).Name = "ITMREC" Then
					FF1 = "HAVE"
				End If
			Next 
			' Adds the ITMREC index to the existing table when the scan found none, so the table
			' ends up with that index either way; FirstOPenFile is not called on this path.
			If FF1 = "" Then
				indx4 = New ADOX.Index
				With indx4
					.Name = "ITMREC"
					.Columns.Append("ITMREC", ADOX.DataTypeEnum.adVarWChar)
				End With
				Cat.Tables.Item("TABLE1").Indexes.Append(indx4)
			End If
			CatConn.Close()
			CatConn = Nothing
			Cat = Nothing
		Else
			tbl = Nothing
			CatConn.Close()
			CatConn = Nothing
			Cat = Nothing
			FirstOPenFile()
		End If
	End Sub
	
	''' <summary>
	''' Same create-or-open pattern for W3XPIINPK.MDB under PkDir: one PINUMBER, ten package-number
	''' slots and a one-character CHK flag per row.
	''' </summary>
	Public Sub Win3xPiInPk()
		DbsName = PkDir & "W3XPIINPK.MDB"
		TblName = "TABLE1"
		If Trim(VB.Dir(DbsName)) = "" Then
			strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";"
			
			Cat = New ADOX.Catalog
			Cat.Create(strConn)
			
			
			
			Cat = Nothing
		End If
		
		Cat = New ADOX.Catalog
		CatConn = New ADODB.Connection
		CatConn.Open("Provider=Microsoft.Jet.OLEDB.4.0;data source=" & DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";", "", "", -1)
		Cat.ActiveConnection = CatConn
		
		On Error Resume Next
		
		tbl = New ADOX.Table
		With tbl
			.ParentCatalog = Cat
			.Name = TblName
			
			
			.Columns.Append("PINUMBER", ADOX.DataTypeEnum.adVarWChar, 14)
			.Columns.Append("PKGNO01", ADOX.DataTypeEnum.adVarWChar, 16)
			.Columns.Append("PKGNO02", ADOX.DataTypeEnum.adVarWChar, 16)
			.Columns.Append("PKGNO03", ADOX.DataTypeEnum.adVarWChar, 16)
			.Columns.Append("PKGNO04", ADOX.DataTypeEnum.adVarWChar, 16)
			.Columns.Append("PKGNO05", ADOX.DataTypeEnum.adVarWChar, 16)
			.Columns.Append("PKGNO06", ADOX.DataTypeEnum.adVarWChar, 16)
			.Columns.Append("PKGNO07", ADOX.DataTypeEnum.adVarWChar, 16)
			.Columns.Append("PKGNO08", ADOX.DataTypeEnum.adVarWChar, 16)
			.Columns.Append("PKGNO09", ADOX.DataTypeEnum.adVarWChar, 16)
			.Columns.Append("PKGNO10", ADOX.DataTypeEnum.adVarWChar, 16)
			.Columns.Append("CHK", ADOX.DataTypeEnum.adVarWChar, 1)
			' As in WorkSheetBase, every column is made nullable, so a row can fill only some of
			' the ten package slots.
			For i As Integer = 0 To tbl.Columns.Count - 1
				.Columns.Item(i).Attributes = ADOX.ColumnAttributesEnum.adColNullable
			Next 
			' The name-and-column overload builds an index called PINUMBER over the single
			' PINUMBER column.
			.Indexes.Append("PINUMBER", "PINUMBER")
		End With
		
		Cat.Tables.Append(tbl)
		
		' When the table already exists, this routine only releases its objects; unlike
		' WorkSheetBase, it adds no missing index.
		If Err.Number = &H80040E3F Then
			tbl = Nothing
			
			CatConn.Close()
			CatConn = Nothing
			Cat = Nothing
		Else
			tbl = Nothing
			CatConn.Close()
			CatConn = Nothing
			Cat = Nothing
			FirstOPenFile()
		End If
	End Sub
	
End Module
