' Makes sure the Jet database PARTSLST.MDB exists under MproDir and holds a PARTSLST table,
' creating either one when it is missing. The work runs through module-level variables (strConn,
' Cat, CatConn, tbl) shared across MfaBom, so MproDir and PSWD must hold usable values before the
' call. The file is created through an ADOX catalog, then reopened through an ADODB connection
' that carries the password, and the table definition is appended with errors suppressed. Calling
' it again on an existing file leaves that file's table untouched, because the failed append is
' swallowed and the objects are released either way.
Partial Module MfaBom
	Public Sub AdoPartList()
		' Dir returns an empty string when no file matches, so this branch runs only when the
		' database file is absent. MproDir is joined directly to the file name, so it must end
		' with a path separator: "C:\Data\" gives "C:\Data\PARTSLST.MDB", while "C:\Data" would
		' give "C:\DataPARTSLST.MDB".
		If Trim(Dir(MproDir & "PARTSLST.MDB")) = "" Then
			' The password is part of the creation string, so the new file is created with a
			' database password, and every later open must pass the same PSWD.
			strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & MproDir & "PARTSLST.MDB;Jet OLEDB:Database Password=" & PSWD & ";"
			'CREACION DE LA ESTRUCTURA DE LA BASE DE DADOS
			Cat = New ADOX.Catalog
			' Catalog.Create builds the empty database file and leaves the catalog holding an open
			' connection to it.
			Cat.Create(strConn)
			' ActiveConnection comes back as a plain object, so it is cast to ADODB.Connection
			' before Close is called. Closing here releases the file before it is reopened below,
			' so only one connection stays alive.
			CType(Cat.ActiveConnection, ADODB.Connection).Close()
			' The creation catalog is dropped so that a fresh catalog can be bound to the
			' connection opened below.
			Cat = Nothing
		End If
		' strConn is reassigned here without the password part. The connection opened below does
		' not use it and builds its own string that includes PSWD.
		strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & MproDir & "PARTSLST.MDB;"
		Cat = New ADOX.Catalog
		' A separate ADODB connection is opened so the catalog can be bound to it, and so it can
		' be closed through CatConn at the end.
		CatConn = New ADODB.Connection
		' If PSWD does not match the password the file was created with, Open raises an error.
		' Error trapping is switched on only after this line, so that error reaches the caller
		' instead of being skipped.
		CatConn.Open("Provider=Microsoft.Jet.Oledb.4.0;data source=" & MproDir & "PARTSLST.MDB;Jet OLEDB:Database Password=" & PSWD & ";")
		' Binding the catalog to the open connection makes the Tables.Append below write into this
		' file.
		Cat.ActiveConnection = CatConn

		' Tables
		On Error Resume Next
		' From the preceding On Error Resume Next onward, each failing statement is skipped and
		' only Err records it. A rejected column or table append therefore never stops the
		' routine. The new Table object stays detached until it is appended to the catalog.
		tbl = New ADOX.Table
		With tbl
			.ParentCatalog = Cat
			' If a table with this name already exists in the file, the append below fails. That
			' is the case the Err check after it deals with.
			.Name = "PARTSLST"
			' The header columns come first, and ITMREC is the only numeric one. Each adVarWChar
			' size is the column's maximum character length, so longer text cannot be stored in
			' that column.
			.Columns.Append("ITMREC", ADOX.DataTypeEnum.adDouble, 8)
			.Columns.Append("PRONBR", ADOX.DataTypeEnum.adVarWChar, 22)
			.Columns.Append("OURNBR", ADOX.DataTypeEnum.adVarWChar, 22)
			.Columns.Append("NBR", ADOX.DataTypeEnum.adVarWChar, 22)
			.Columns.Append("PROMDL", ADOX.DataTypeEnum.adVarWChar, 15)
			.Columns.Append("PRODES", ADOX.DataTypeEnum.adVarWChar, 30)
			.Columns.Append("BRAND", ADOX.DataTypeEnum.adVarWChar, 15)
			.Columns.Append("YEA", ADOX.DataTypeEnum.adVarWChar, 15)
			.Columns.Append("PUNIT", ADOX.DataTypeEnum.adVarWChar, 5)
			.Columns.Append("MRP", ADOX.DataTypeEnum.adVarWChar, 1)
			.Columns.Append("ATTR", ADOX.DataTypeEnum.adVarWChar, 2)
			' From here the same five-column group repeats for slots 01 through 48. Each name is
			' P, a two-digit slot number and a suffix, so slot 7 gives P07NBR, P07NME, P07AQ,
			' P07MA and P07U. That makes 48 × 5 = 240 columns on top of the 11 header columns, 251
			' in total, just under Jet's 255-column table limit, so another slot would not fit.
			.Columns.Append("P01NBR", ADOX.DataTypeEnum.adVarWChar, 22)
			.Columns.Append("P01NME", ADOX.DataTypeEnum.adVarWChar, 30)
			' The AQ column is the only numeric member of each group and is stored as a Double.
			' The other four members are text of widths 22, 30, 1 and 5.
			.Columns.Append("P01AQ", ADOX.DataTypeEnum.adDouble, 5)
			.Columns.Append("P01MA", ADOX.DataTypeEnum.adVarWChar, 1)
			.Columns.Append("P01U", ADOX.DataTypeEnum.adVarWChar, 5)
			.Columns.Append("P02NBR", ADOX.DataTypeEnum.adVarWChar, 22)
			.Columns.Append("P02NME", ADOX.DataTypeEnum.adVarWChar, 30)
			.Columns.Append("P02AQ", ADOX.DataTypeEnum.adDouble, 5)
			.Columns.Append("P02MA", ADOX.DataTypeEnum.adVarWChar, 1)
			.Columns.Append("P02U", ADOX.DataTypeEnum.adVarWChar, 5)
			.Columns.Append("P03NBR", ADOX.DataTypeEnum.adVarWChar, 22)
			.Columns.Append("P03NME", ADOX.DataTypeEnum.adVarWChar, 30)
			.Columns.Append("P03AQ", ADOX.DataTypeEnum.adDouble, 5)
			.Columns.Append("P03MA", ADOX.DataTypeEnum.adVarWChar, 1)
			.Columns.Append("P03U", ADOX.DataTypeEnum.adVarWChar, 5)
			.Columns.Append("P04NBR", ADOX.DataTypeEnum.adVarWChar, 22)
			.Columns.Append("P04NME", ADOX.DataTypeEnum.adVarWChar, 30)
			.Columns.Append("P04AQ", ADOX.DataTypeEnum.adDouble, 5)
			.Columns.Append("P04MA", ADOX.DataTypeEnum.adVarWChar, 1)
			.Columns.Append("P04U", ADOX.DataTypeEnum.adVarWChar, 5)
			.Columns.Append("P05NBR", ADOX.DataTypeEnum.adVarWChar, 22)
			.Columns.Append("P05NME", ADOX.DataTypeEnum.adVarWChar, 30)
			.Columns.Append("P05AQ", ADOX.DataTypeEnum.adDouble, 5)
			.Columns.Append("P05MA", ADOX.DataTypeEnum.adVarWChar, 1)
			.Columns.Append("P05U", ADOX.DataTypeEnum.adVarWChar, 5)
			.Columns.Append("P06NBR", ADOX.DataTypeEnum.adVarWChar, 22)
			.Columns.Append("P06NME", ADOX.DataTypeEnum.adVarWChar, 30)
			.Columns.Append("P06AQ", ADOX.DataTypeEnum.adDouble, 5)
			.Columns.Append("P06MA", ADOX.DataTypeEnum.adVarWChar, 1)
			.Columns.Append("P06U", ADOX.DataTypeEnum.adVarWChar, 5)
			.Columns.Append("P07NBR", ADOX.DataTypeEnum.adVarWChar, 22)
			.Columns.Append("P07NME", ADOX.DataTypeEnum.adVarWChar, 30)
			.Columns.Append("P07AQ", ADOX.DataTypeEnum.adDouble, 5)
			.Columns.Append("P07MA", ADOX.DataTypeEnum.adVarWChar, 1)
			.Columns.Append("P07U", ADOX.DataTypeEnum.adVarWChar, 5)
			.Columns.Append("P08NBR", ADOX.DataTypeEnum.adVarWChar, 22)
			.Columns.Append("P08NME", ADOX.DataTypeEnum.adVarWChar, 30)
			.Columns.Append("P08AQ", ADOX.DataTypeEnum.adDouble, 5)
			.Columns.Append("P08MA", ADOX.DataTypeEnum.adVarWChar, 1)
			.Columns.Append("P08U", ADOX.DataTypeEnum.adVarWChar, 5)
			.Columns.Append("P09NBR", ADOX.DataTypeEnum.adVarWChar, 22)
			.Columns.Append("P09NME", ADOX.DataTypeEnum.adVarWChar, 30)
			.Columns.Append("P09AQ", ADOX.DataTypeEnum.adDouble, 5)
			.Columns.Append("P09MA", ADOX.DataTypeEnum.adVarWChar, 1)
			.Columns.Append("P09U", ADOX.DataTypeEnum.adVarWChar, 5)
			.Columns.Append("P10NBR", ADOX.DataTypeEnum.adVarWChar, 22)
			.Columns.Append("P10NME", ADOX.DataTypeEnum.adVarWChar, 30)
			.Columns.Append("P10AQ", ADOX.DataTypeEnum.adDouble, 5)
			.Columns.Append("P10MA", ADOX.DataTypeEnum.adVarWChar, 1)
			.Columns.Append("P10U", ADOX.DataTypeEnum.adVarWChar, 5)
			.Columns.Append("P11NBR", ADOX.DataTypeEnum.adVarWChar, 22)
			.Columns.Append("P11NME", ADOX.DataTypeEnum.adVarWChar, 30)
			.Columns.Append("P11AQ", ADOX.DataTypeEnum.adDouble, 5)
			.Columns.Append("P11MA", ADOX.DataTypeEnum.adVarWChar, 1)
			.Columns.Append("P11U", ADOX.DataTypeEnum.adVarWChar, 5)
			.Columns.Append("P12NBR", ADOX.DataTypeEnum.adVarWChar, 22)
			.Columns.Append("P12NME", ADOX.DataTypeEnum.adVarWChar, 30)
			.Columns.Append("P12AQ", ADOX.DataTypeEnum.adDouble, 5)
			.Columns.Append("P12MA", ADOX.DataTypeEnum.adVarWChar, 1)
			.Columns.Append("P12U", ADOX.DataTypeEnum.adVarWChar, 5)
			.Columns.Append("P13NBR", ADOX.DataTypeEnum.adVarWChar, 22)
			.Columns.Append("P13NME", ADOX.DataTypeEnum.adVarWChar, 30)
			.Columns.Append("P13AQ", ADOX.DataTypeEnum.adDouble, 5)
			.Columns.Append("P13MA", ADOX.DataTypeEnum.adVarWChar, 1)
			.Columns.Append("P13U", ADOX.DataTypeEnum.adVarWChar, 5)
			.Columns.Append("P14NBR", ADOX.DataTypeEnum.adVarWChar, 22)
			.Columns.Append("P14NME", ADOX.DataTypeEnum.adVarWChar, 30)
			.Columns.Append("P14AQ", ADOX.DataTypeEnum.adDouble, 5)
			.Columns.Append("P14MA", ADOX.DataTypeEnum.adVarWChar, 1)
			.Columns.Append("P14U", ADOX.DataTypeEnum.adVarWChar, 5)
			.Columns.Append("P15NBR", ADOX.DataTypeEnum.adVarWChar, 22)
			.Columns.Append("P15NME", ADOX.DataTypeEnum.adVarWChar, 30)
			.Columns.Append("P15AQ", ADOX.DataTypeEnum.adDouble, 5)
			.Columns.Append("P15MA", ADOX.DataTypeEnum.adVarWChar, 1)
			.Columns.Append("P15U", ADOX.DataTypeEnum.adVarWChar, 5)
			.Columns.Append("P16NBR", ADOX.DataTypeEnum.adVarWChar, 22)
			.Columns.Append("P16NME", ADOX.DataTypeEnum.adVarWChar, 30)
			.Columns.Append("P16AQ", ADOX.DataTypeEnum.adDouble, 5)
			.Columns.Append("P16MA", ADOX.DataTypeEnum.adVarWChar, 1)
			.Columns.Append("P16U", ADOX.DataTypeEnum.adVarWChar, 5)
			.Columns.Append("P17NBR", ADOX.DataTypeEnum.adVarWChar, 22)
			.Columns.Append("P17NME", ADOX.DataTypeEnum.adVarWChar, 30)
			.Columns.Append("P17AQ", ADOX.DataTypeEnum.adDouble, 5)
			.Columns.Append("P17MA", ADOX.DataTypeEnum.adVarWChar, 1)
			.Columns.Append("P17U", ADOX.DataTypeEnum.adVarWChar, 5)
			.Columns.Append("P18NBR", ADOX.DataTypeEnum.adVarWChar, 22)
			.Columns.Append("P18NME", ADOX.DataTypeEnum.adVarWChar, 30)
			.Columns.Append("P18AQ", ADOX.DataTypeEnum.adDouble, 5)
			.Columns.Append("P18MA", ADOX.DataTypeEnum.adVarWChar, 1)
			.Columns.Append("P18U", ADOX.DataTypeEnum.adVarWChar, 5)
			.Columns.Append("P19NBR", ADOX.DataTypeEnum.adVarWChar, 22)
			.Columns.Append("P19NME", ADOX.DataTypeEnum.adVarWChar, 30)
			.Columns.Append("P19AQ", ADOX.DataTypeEnum.adDouble, 5)
			.Columns.Append("P19MA", ADOX.DataTypeEnum.adVarWChar, 1)
			.Columns.Append("P19U", ADOX.DataTypeEnum.adVarWChar, 5)
			.Columns.Append("P20NBR", ADOX.DataTypeEnum.adVarWChar, 22)
			.Columns.Append("P20NME", ADOX.DataTypeEnum.adVarWChar, 30)
			.Columns.Append("P20AQ", ADOX.DataTypeEnum.adDouble, 5)
			.Columns.Append("P20MA", ADOX.DataTypeEnum.adVarWChar, 1)
			.Columns.Append("P20U", ADOX.DataTypeEnum.adVarWChar, 5)
			.Columns.Append("P21NBR", ADOX.DataTypeEnum.adVarWChar, 22)
			.Columns.Append("P21NME", ADOX.DataTypeEnum.adVarWChar, 30)
			.Columns.Append("P21AQ", ADOX.DataTypeEnum.adDouble, 5)
			.Columns.Append("P21MA", ADOX.DataTypeEnum.adVarWChar, 1)
			.Columns.Append("P21U", ADOX.DataTypeEnum.adVarWChar, 5)
			.Columns.Append("P22NBR", ADOX.DataTypeEnum.adVarWChar, 22)
			.Columns.Append("P22NME", ADOX.DataTypeEnum.adVarWChar, 30)
			.Columns.Append("P22AQ", ADOX.DataTypeEnum.adDouble, 5)
			.Columns.Append("P22MA", ADOX.DataTypeEnum.adVarWChar, 1)
			.Columns.Append("P22U", ADOX.DataTypeEnum.adVarWChar, 5)
			.Columns.Append("P23NBR", ADOX.DataTypeEnum.adVarWChar, 22)
			.Columns.Append("P23NME", ADOX.DataTypeEnum.adVarWChar, 30)
			.Columns.Append("P23AQ", ADOX.DataTypeEnum.adDouble, 5)
			.Columns.Append("P23MA", ADOX.DataTypeEnum.adVarWChar, 1)
			.Columns.Append("P23U", ADOX.DataTypeEnum.adVarWChar, 5)
			.Columns.Append("P24NBR", ADOX.DataTypeEnum.adVarWChar, 22)
			.Columns.Append("P24NME", ADOX.DataTypeEnum.adVarWChar, 30)
			.Columns.Append("P24AQ", ADOX.DataTypeEnum.adDouble, 5)
			.Columns.Append("P24MA", ADOX.DataTypeEnum.adVarWChar, 1)
			.Columns.Append("P24U", ADOX.DataTypeEnum.adVarWChar, 5)
			.Columns.Append("P25NBR", ADOX.DataTypeEnum.adVarWChar, 22)
			.Columns.Append("P25NME", ADOX.DataTypeEnum.adVarWChar, 30)
			.Columns.Append("P25AQ", ADOX.DataTypeEnum.adDouble, 5)
			.Columns.Append("P25MA", ADOX.DataTypeEnum.adVarWChar, 1)
			.Columns.Append("P25U", ADOX.DataTypeEnum.adVarWChar, 5)
			.Columns.Append("P26NBR", ADOX.DataTypeEnum.adVarWChar, 22)
			.Columns.Append("P26NME", ADOX.DataTypeEnum.adVarWChar, 30)
			.Columns.Append("P26AQ", ADOX.DataTypeEnum.adDouble, 5)
			.Columns.Append("P26MA", ADOX.DataTypeEnum.adVarWChar, 1)
			.Columns.Append("P26U", ADOX.DataTypeEnum.adVarWChar, 5)
			.Columns.Append("P27NBR", ADOX.DataTypeEnum.adVarWChar, 22)
			.Columns.Append("P27NME", ADOX.DataTypeEnum.adVarWChar, 30)
			.Columns.Append("P27AQ", ADOX.DataTypeEnum.adDouble, 5)
			.Columns.Append("P27MA", ADOX.DataTypeEnum.adVarWChar, 1)
			.Columns.Append("P27U", ADOX.DataTypeEnum.adVarWChar, 5)
			.Columns.Append("P28NBR", ADOX.DataTypeEnum.adVarWChar, 22)
			.Columns.Append("P28NME", ADOX.DataTypeEnum.adVarWChar, 30)
			.Columns.Append("P28AQ", ADOX.DataTypeEnum.adDouble, 5)
			.Columns.Append("P28MA", ADOX.DataTypeEnum.adVarWChar, 1)
			.Columns.Append("P28U", ADOX.DataTypeEnum.adVarWChar, 5)
			.Columns.Append("P29NBR", ADOX.DataTypeEnum.adVarWChar, 22)
			.Columns.Append("P29NME", ADOX.DataTypeEnum.adVarWChar, 30)
			.Columns.Append("P29AQ", ADOX.DataTypeEnum.adDouble, 5)
			.Columns.Append("P29MA", ADOX.DataTypeEnum.adVarWChar, 1)
			.Columns.Append("P29U", ADOX.DataTypeEnum.adVarWChar, 5)
			.Columns.Append("P30NBR", ADOX.DataTypeEnum.adVarWChar, 22)
			.Columns.Append("P30NME", ADOX.DataTypeEnum.adVarWChar, 30)
			.Columns.Append("P30AQ", ADOX.DataTypeEnum.adDouble, 5)
			.Columns.Append("P30MA", ADOX.DataTypeEnum.adVarWChar, 1)
			.Columns.Append("P30U", ADOX.DataTypeEnum.adVarWChar, 5)
			.Columns.Append("P31NBR", ADOX.DataTypeEnum.adVarWChar, 22)
			.Columns.Append("P31NME", ADOX.DataTypeEnum.adVarWChar, 30)
			.Columns.Append("P31AQ", ADOX.DataTypeEnum.adDouble, 5)
			.Columns.Append("P31MA", ADOX.DataTypeEnum.adVarWChar, 1)
			.Columns.Append("P31U", ADOX.DataTypeEnum.adVarWChar, 5)
			.Columns.Append("P32NBR", ADOX.DataTypeEnum.adVarWChar, 22)
			.Columns.Append("P32NME", ADOX.DataTypeEnum.adVarWChar, 30)
			.Columns.Append("P32AQ", ADOX.DataTypeEnum.adDouble, 5)
			.Columns.Append("P32MA", ADOX.DataTypeEnum.adVarWChar, 1)
			.Columns.Append("P32U", ADOX.DataTypeEnum.adVarWChar, 5)
			.Columns.Append("P33NBR", ADOX.DataTypeEnum.adVarWChar, 22)
			.Columns.Append("P33NME", ADOX.DataTypeEnum.adVarWChar, 30)
			.Columns.Append("P33AQ", ADOX.DataTypeEnum.adDouble, 5)
			.Columns.Append("P33MA", ADOX.DataTypeEnum.adVarWChar, 1)
			.Columns.Append("P33U", ADOX.DataTypeEnum.adVarWChar, 5)
			.Columns.Append("P34NBR", ADOX.DataTypeEnum.adVarWChar, 22)
			.Columns.Append("P34NME", ADOX.DataTypeEnum.adVarWChar, 30)
			.Columns.Append("P34AQ", ADOX.DataTypeEnum.adDouble, 5)
			.Columns.Append("P34MA", ADOX.DataTypeEnum.adVarWChar, 1)
			.Columns.Append("P34U", ADOX.DataTypeEnum.adVarWChar, 5)
			.Columns.Append("P35NBR", ADOX.DataTypeEnum.adVarWChar, 22)
			.Columns.Append("P35NME", ADOX.DataTypeEnum.adVarWChar, 30)
			.Columns.Append("P35AQ", ADOX.DataTypeEnum.adDouble, 5)
			.Columns.Append("P35MA", ADOX.DataTypeEnum.adVarWChar, 1)
			.Columns.Append("P35U", ADOX.DataTypeEnum.adVarWChar, 5)
			.Columns.Append("P36NBR", ADOX.DataTypeEnum.adVarWChar, 22)
			.Columns.Append("P36NME", ADOX.DataTypeEnum.adVarWChar, 30)
			.Columns.Append("P36AQ", ADOX.DataTypeEnum.adDouble, 5)
			.Columns.Append("P36MA", ADOX.DataTypeEnum.adVarWChar, 1)
			.Columns.Append("P36U", ADOX.DataTypeEnum.adVarWChar, 5)
			.Columns.Append("P37NBR", ADOX.DataTypeEnum.adVarWChar, 22)
			.Columns.Append("P37NME", ADOX.DataTypeEnum.adVarWChar, 30)
			.Columns.Append("P37AQ", ADOX.DataTypeEnum.adDouble, 5)
			.Columns.Append("P37MA", ADOX.DataTypeEnum.adVarWChar, 1)
			.Columns.Append("P37U", ADOX.DataTypeEnum.adVarWChar, 5)
			.Columns.Append("P38NBR", ADOX.DataTypeEnum.adVarWChar, 22)
			.Columns.Append("P38NME", ADOX.DataTypeEnum.adVarWChar, 30)
			.Columns.Append("P38AQ", ADOX.DataTypeEnum.adDouble, 5)
			.Columns.Append("P38MA", ADOX.DataTypeEnum.adVarWChar, 1)
			.Columns.Append("P38U", ADOX.DataTypeEnum.adVarWChar, 5)
			.Columns.Append("P39NBR", ADOX.DataTypeEnum.adVarWChar, 22)
			.Columns.Append("P39NME", ADOX.DataTypeEnum.adVarWChar, 30)
			.Columns.Append("P39AQ", ADOX.DataTypeEnum.adDouble, 5)
			.Columns.Append("P39MA", ADOX.DataTypeEnum.adVarWChar, 1)
			.Columns.Append("P39U", ADOX.DataTypeEnum.adVarWChar, 5)
			.Columns.Append("P40NBR", ADOX.DataTypeEnum.adVarWChar, 22)
			.Columns.Append("P40NME", ADOX.DataTypeEnum.adVarWChar, 30)
			.Columns.Append("P40AQ", ADOX.DataTypeEnum.adDouble, 5)
			.Columns.Append("P40MA", ADOX.DataTypeEnum.adVarWChar, 1)
			.Columns.Append("P40U", ADOX.DataTypeEnum.adVarWChar, 5)
			.Columns.Append("P41NBR", ADOX.DataTypeEnum.adVarWChar, 22)
			.Columns.Append("P41NME", ADOX.DataTypeEnum.adVarWChar, 30)
			.Columns.Append("P41AQ", ADOX.DataTypeEnum.adDouble, 5)
			.Columns.Append("P41MA", ADOX.DataTypeEnum.adVarWChar, 1)
			.Columns.Append("P41U", ADOX.DataTypeEnum.adVarWChar, 5)
			.Columns.Append("P42NBR", ADOX.DataTypeEnum.adVarWChar, 22)
			.Columns.Append("P42NME", ADOX.DataTypeEnum.adVarWChar, 30)
			.Columns.Append("P42AQ", ADOX.DataTypeEnum.adDouble, 5)
			.Columns.Append("P42MA", ADOX.DataTypeEnum.adVarWChar, 1)
			.Columns.Append("P42U", ADOX.DataTypeEnum.adVarWChar, 5)
			.Columns.Append("P43NBR", ADOX.DataTypeEnum.adVarWChar, 22)
			.Columns.Append("P43NME", ADOX.DataTypeEnum.adVarWChar, 30)
			.Columns.Append("P43AQ", ADOX.DataTypeEnum.adDouble, 5)
			.Columns.Append("P43MA", ADOX.DataTypeEnum.adVarWChar, 1)
			.Columns.Append("P43U", ADOX.DataTypeEnum.adVarWChar, 5)
			.Columns.Append("P44NBR", ADOX.DataTypeEnum.adVarWChar, 22)
			.Columns.Append("P44NME", ADOX.DataTypeEnum.adVarWChar, 30)
			.Columns.Append("P44AQ", ADOX.DataTypeEnum.adDouble, 5)
			.Columns.Append("P44MA", ADOX.DataTypeEnum.adVarWChar, 1)
			.Columns.Append("P44U", ADOX.DataTypeEnum.adVarWChar, 5)
			.Columns.Append("P45NBR", ADOX.DataTypeEnum.adVarWChar, 22)
			.Columns.Append("P45NME", ADOX.DataTypeEnum.adVarWChar, 30)
			.Columns.Append("P45AQ", ADOX.DataTypeEnum.adDouble, 5)
			.Columns.Append("P45MA", ADOX.DataTypeEnum.adVarWChar, 1)
			.Columns.Append("P45U", ADOX.DataTypeEnum.adVarWChar, 5)
			.Columns.Append("P46NBR", ADOX.DataTypeEnum.adVarWChar, 22)
			.Columns.Append("P46NME", ADOX.DataTypeEnum.adVarWChar, 30)
			.Columns.Append("P46AQ", ADOX.DataTypeEnum.adDouble, 5)
			.Columns.Append("P46MA", ADOX.DataTypeEnum.adVarWChar, 1)
			.Columns.Append("P46U", ADOX.DataTypeEnum.adVarWChar, 5)
			.Columns.Append("P47NBR", ADOX.DataTypeEnum.adVarWChar, 22)
			.Columns.Append("P47NME", ADOX.DataTypeEnum.adVarWChar, 30)
			.Columns.Append("P47AQ", ADOX.DataTypeEnum.adDouble, 5)
			.Columns.Append("P47MA", ADOX.DataTypeEnum.adVarWChar, 1)
			.Columns.Append("P47U", ADOX.DataTypeEnum.adVarWChar, 5)
			.Columns.Append("P48NBR", ADOX.DataTypeEnum.adVarWChar, 22)
			.Columns.Append("P48NME", ADOX.DataTypeEnum.adVarWChar, 30)
			.Columns.Append("P48AQ", ADOX.DataTypeEnum.adDouble, 5)
			.Columns.Append("P48MA", ADOX.DataTypeEnum.adVarWChar, 1)
			.Columns.Append("P48U", ADOX.DataTypeEnum.adVarWChar, 5)
			' The loop walks every appended column by index from 0 to Count - 1, which is 0 to 250
			' for the 251 columns above. It refers to tbl directly, which is the same object the
			' With block works on.
			For I As Integer = 0 To tbl.Columns.Count - 1
				' adColNullable lets each column hold Null. Without it, ADOX columns in Jet
				' default to required, so a row that fills only slots P01 to P03 would be rejected
				' for its empty P04 to P48 columns. The assignment replaces any other attribute
				' bits rather than adding to them.
				.Columns(I).Attributes = ADOX.ColumnAttributesEnum.adColNullable
			Next I
		End With
		' Appending the table creates it in the database file. If the table already exists, or a
		' column definition is rejected, the error is stored in Err and execution goes on to the
		' next line.
		Cat.Tables.Append(tbl)
		' The check compares Err.Number with one specific code. Err still holds the last error
		' raised since On Error Resume Next, including any from the column appends, because
		' nothing clears it before this point.
		If Err.Number = -2147217857 Then
			' Both outcomes release the table, close the connection and set the shared variables
			' to Nothing. The file is not held open after the routine returns, and later code
			' finds Cat and CatConn empty rather than pointing at a closed connection.
			tbl = Nothing
			CatConn.Close()
			CatConn = Nothing
			Cat = Nothing
		Else
			' Error trapping is still active here, so if Close fails, that failure is skipped
			' rather than raised to the caller.
			tbl = Nothing
			CatConn.Close()
			CatConn = Nothing
			Cat = Nothing
		End If

	End Sub
End Module
