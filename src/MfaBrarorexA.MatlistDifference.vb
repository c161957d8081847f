' Builds a password-protected Jet database file in the production directory and defines one wide
' table in it, TABLE1, with nullable text, double and date columns and five single-column indexes.
' Module-level state carries the inputs. ProdDir gives the folder and TODES decides whether an
' existing file is deleted first. PSWD is both the password the file is created with and the one
' used to open it. The table is assembled in memory through ADOX and written by a single append to
' the catalog, after which the connection and catalog objects are released. No rows are written
' here.
Imports ADOX
Imports JRO

Partial Module MfaBrarorexA
	Public Sub MatlistDifference()
		' The name is joined straight onto ProdDir, so ProdDir must already end with a path
		' separator for the file to land inside that folder.
		DbsName = ProdDir & "MATCHECK.MDB"

		' Any TODES value other than "N" (including an empty one) deletes an existing file, so the
		' table is rebuilt from scratch. With "N", an existing file and its contents are kept.
		' Failures in Dir or Kill happen before error trapping starts, so they reach the caller.
		If TODES <> "N" Then
			'刪除 再創建
			If Trim(Dir(DbsName, FileAttribute.Normal)) <> "" Then Kill(DbsName)
		End If
		TblName = "TABLE1"
		' Dir returns an empty string when no matching file exists. After a deletion this is
		' always true. With TODES = "N" and a file already present, creation is skipped and that
		' file is reused.
		If Trim(Dir(DbsName, FileAttribute.Normal)) = "" Then


			' The password set here becomes the file's database password. The Open call below must
			' pass the same PSWD value or the connection fails.
			strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";"
			Cat = New Catalog
			' Catalog.Create writes a new empty database file. The catalog object is dropped
			' immediately, because the table work below uses a fresh catalog bound to its own
			' connection.
			Cat.Create(strConn)
			Cat = Nothing
		End If

		strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DbsName & ";"
		Cat = New Catalog

		' The catalog is given an explicit ADODB connection rather than a connection string, so
		' the method can close that connection itself at the end. An Open failure here is still
		' outside error trapping and propagates to the caller.
		CatConn = New ADODB.Connection
		CatConn.Open("Provider=Microsoft.Jet.Oledb.4.0;data source=" & DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";")
		Cat.ActiveConnection = CatConn
		' From here on, errors do not stop the method. This includes appending TABLE1 into a kept
		' file that already holds it, and any failing column or index call. Any other append
		' failure is raised to the caller once the objects are released.
		On Error Resume Next
		' The table exists only in memory until Cat.Tables.Append. Setting ParentCatalog first
		' ties the column definitions to the Jet provider of this catalog.
		tbl = New Table
		With tbl
			.ParentCatalog = Cat
			.Name = TblName
			' For adVarWChar columns the size is the maximum number of characters. MATNBR, for
			' example, holds at most 22.
			.Columns.Append("MATNBR", DataTypeEnum.adVarWChar, 22)
			.Columns.Append("A000HAVE", DataTypeEnum.adVarWChar, 1)
			.Columns.Append("BOMHAVE", DataTypeEnum.adVarWChar, 1)
			.Columns.Append("MATHAVE", DataTypeEnum.adVarWChar, 1)
			.Columns.Append("ACQ", DataTypeEnum.adDouble, 11)
			.Columns.Append("CHKACQ", DataTypeEnum.adDouble, 11)
			.Columns.Append("ODRQ", DataTypeEnum.adDouble, 11)
			.Columns.Append("CHKODRQ", DataTypeEnum.adDouble, 11)
			.Columns.Append("STKQ", DataTypeEnum.adDouble, 11)
			.Columns.Append("CHKSTKQ", DataTypeEnum.adDouble, 11)
			.Columns.Append("RTNQ", DataTypeEnum.adDouble, 11)
			.Columns.Append("CHKRTNQ", DataTypeEnum.adDouble, 11)
			.Columns.Append("BADQ", DataTypeEnum.adDouble, 11)
			.Columns.Append("CHKBADQ", DataTypeEnum.adDouble, 11)
			.Columns.Append("LPHQ", DataTypeEnum.adDouble, 11)
			.Columns.Append("LSTKQ", DataTypeEnum.adDouble, 11)
			.Columns.Append("NBR", DataTypeEnum.adVarWChar, 22)
			.Columns.Append("OURNBR", DataTypeEnum.adVarWChar, 22)
			.Columns.Append("GMODELNBR", DataTypeEnum.adVarWChar, 30)
			.Columns.Append("GMAKENBR", DataTypeEnum.adVarWChar, 30)
			.Columns.Append("BRAND", DataTypeEnum.adVarWChar, 15)
			.Columns.Append("YEA", DataTypeEnum.adVarWChar, 15)
			.Columns.Append("DESCODE", DataTypeEnum.adVarWChar, 8)
			.Columns.Append("CODE1TO3", DataTypeEnum.adVarWChar, 8)
			.Columns.Append("MATCODE", DataTypeEnum.adVarWChar, 30)
			.Columns.Append("MATNME01", DataTypeEnum.adVarWChar, 30)
			.Columns.Append("MATNME02", DataTypeEnum.adVarWChar, 30)
			.Columns.Append("MATNME03", DataTypeEnum.adVarWChar, 30)
			.Columns.Append("MATNME04", DataTypeEnum.adVarWChar, 30)
			.Columns.Append("MATNME05", DataTypeEnum.adVarWChar, 30)
			.Columns.Append("MATNME06", DataTypeEnum.adVarWChar, 30)
			.Columns.Append("MATNME07", DataTypeEnum.adVarWChar, 30)
			.Columns.Append("MATNME08", DataTypeEnum.adVarWChar, 30)
			.Columns.Append("MATNME09", DataTypeEnum.adVarWChar, 30)
			.Columns.Append("MATNME10", DataTypeEnum.adVarWChar, 30)
			.Columns.Append("MATNME11", DataTypeEnum.adVarWChar, 30)
			.Columns.Append("MATNME12", DataTypeEnum.adVarWChar, 30)
			.Columns.Append("MATNME13", DataTypeEnum.adVarWChar, 30)
			.Columns.Append("MATNME14", DataTypeEnum.adVarWChar, 30)
			.Columns.Append("MATNME15", DataTypeEnum.adVarWChar, 30)
			.Columns.Append("MATNME16", DataTypeEnum.adVarWChar, 30)
			.Columns.Append("MATNME17", DataTypeEnum.adVarWChar, 30)
			.Columns.Append("MATNME18", DataTypeEnum.adVarWChar, 30)
			.Columns.Append("MATNME19", DataTypeEnum.adVarWChar, 30)
			.Columns.Append("MATNME20", DataTypeEnum.adVarWChar, 30)
			.Columns.Append("MATNME21", DataTypeEnum.adVarWChar, 30)
			.Columns.Append("MATNME22", DataTypeEnum.adVarWChar, 30)
			.Columns.Append("MATNME23", DataTypeEnum.adVarWChar, 30)
			.Columns.Append("MATNME24", DataTypeEnum.adVarWChar, 30)
			.Columns.Append("MATNME25", DataTypeEnum.adVarWChar, 30)
			.Columns.Append("MLEN", DataTypeEnum.adDouble, 10)
			.Columns.Append("MWID", DataTypeEnum.adDouble, 10)
			.Columns.Append("MHIG", DataTypeEnum.adDouble, 10)
			.Columns.Append("GLEN", DataTypeEnum.adDouble, 10)
			.Columns.Append("GWID", DataTypeEnum.adDouble, 10)
			.Columns.Append("GHIG", DataTypeEnum.adDouble, 10)
			.Columns.Append("TLEN", DataTypeEnum.adDouble, 10)
			.Columns.Append("TWID", DataTypeEnum.adDouble, 10)
			.Columns.Append("THIG", DataTypeEnum.adDouble, 10)
			.Columns.Append("MANW", DataTypeEnum.adDouble, 10)
			.Columns.Append("MAGW", DataTypeEnum.adDouble, 10)
			.Columns.Append("MACST", DataTypeEnum.adDouble, 10)
			.Columns.Append("NOWCST", DataTypeEnum.adDouble, 10)
			.Columns.Append("MODELKIND", DataTypeEnum.adVarWChar, 1)
			.Columns.Append("MODELSTATUS", DataTypeEnum.adVarWChar, 1)
			.Columns.Append("CMBMODEL", DataTypeEnum.adVarWChar, 1)
			.Columns.Append("CMDMODENBR", DataTypeEnum.adVarWChar, 30)
			.Columns.Append("CMBMODESTAT", DataTypeEnum.adVarWChar, 1)
			.Columns.Append("CACTYPE", DataTypeEnum.adVarWChar, 1)
			.Columns.Append("PUNIT", DataTypeEnum.adVarWChar, 5)
			.Columns.Append("ATTR", DataTypeEnum.adVarWChar, 2)
			.Columns.Append("STEP", DataTypeEnum.adVarWChar, 1)
			.Columns.Append("LSTEP", DataTypeEnum.adVarWChar, 1)
			.Columns.Append("UPNBR", DataTypeEnum.adVarWChar, 22)
			.Columns.Append("USTEP", DataTypeEnum.adVarWChar, 1)
			.Columns.Append("PH", DataTypeEnum.adVarWChar, 1)
			.Columns.Append("AORB", DataTypeEnum.adVarWChar, 1)
			.Columns.Append("MAMK", DataTypeEnum.adVarWChar, 1)
			.Columns.Append("CHKOK", DataTypeEnum.adVarWChar, 1)
			.Columns.Append("CHKOKB", DataTypeEnum.adVarWChar, 1)
			.Columns.Append("PACQ", DataTypeEnum.adDouble, 11)
			.Columns.Append("OPSTKQ", DataTypeEnum.adDouble, 11)
			.Columns.Append("NMRPSTQ", DataTypeEnum.adDouble, 11)
			.Columns.Append("AVSTKQ", DataTypeEnum.adDouble, 11)
			.Columns.Append("AVRESQ", DataTypeEnum.adDouble, 11)
			.Columns.Append("BEODRQ", DataTypeEnum.adDouble, 11)
			.Columns.Append("PBODQ", DataTypeEnum.adDouble, 11)
			.Columns.Append("LINDTE", DataTypeEnum.adDate, 10)
			.Columns.Append("HSTKQ", DataTypeEnum.adDouble, 11)
			.Columns.Append("SRESQ", DataTypeEnum.adDouble, 11)
			.Columns.Append("OUTQ", DataTypeEnum.adDouble, 11)
			.Columns.Append("LODTE", DataTypeEnum.adDate, 10)
			.Columns.Append("NORTNQ", DataTypeEnum.adDouble, 11)
			.Columns.Append("RTNDTE", DataTypeEnum.adDate, 10)
			.Columns.Append("POSA", DataTypeEnum.adVarWChar, 10)
			.Columns.Append("POSB", DataTypeEnum.adVarWChar, 10)
			.Columns.Append("POSC", DataTypeEnum.adVarWChar, 10)
			.Columns.Append("HSMRK", DataTypeEnum.adVarWChar, 1)
			.Columns.Append("SFTMRK", DataTypeEnum.adVarWChar, 1)
			.Columns.Append("SCSTDLR", DataTypeEnum.adVarWChar, 3)
			.Columns.Append("DLRRATE", DataTypeEnum.adDouble, 10)
			.Columns.Append("SCST", DataTypeEnum.adDouble, 10)
			.Columns.Append("SFCTY", DataTypeEnum.adVarWChar, 8)
			.Columns.Append("INSP", DataTypeEnum.adVarWChar, 1)
			.Columns.Append("SFN", DataTypeEnum.adVarWChar, 22)
			.Columns.Append("FROMFA", DataTypeEnum.adVarWChar, 8)
			.Columns.Append("TOFA", DataTypeEnum.adVarWChar, 8)
			.Columns.Append("COST1", DataTypeEnum.adDouble, 10)
			.Columns.Append("FCTY1", DataTypeEnum.adVarWChar, 8)
			.Columns.Append("INSP1", DataTypeEnum.adVarWChar, 1)
			.Columns.Append("FANBR", DataTypeEnum.adVarWChar, 22)
			.Columns.Append("COST2", DataTypeEnum.adDouble, 10)
			.Columns.Append("FCTY2", DataTypeEnum.adVarWChar, 8)
			.Columns.Append("INSP2", DataTypeEnum.adVarWChar, 1)
			.Columns.Append("FBNBR", DataTypeEnum.adVarWChar, 22)
			.Columns.Append("COST3", DataTypeEnum.adDouble, 10)
			.Columns.Append("FCTY3", DataTypeEnum.adVarWChar, 8)
			.Columns.Append("INSP3", DataTypeEnum.adVarWChar, 1)
			.Columns.Append("FCNBR", DataTypeEnum.adVarWChar, 22)
			.Columns.Append("COST4", DataTypeEnum.adDouble, 10)
			.Columns.Append("FCTY4", DataTypeEnum.adVarWChar, 8)
			.Columns.Append("INSP4", DataTypeEnum.adVarWChar, 1)
			.Columns.Append("FDNBR", DataTypeEnum.adVarWChar, 22)
			.Columns.Append("COST5", DataTypeEnum.adDouble, 10)
			.Columns.Append("FCTY5", DataTypeEnum.adVarWChar, 8)
			.Columns.Append("INSP5", DataTypeEnum.adVarWChar, 1)
			.Columns.Append("FENBR", DataTypeEnum.adVarWChar, 22)
			.Columns.Append("CHO1", DataTypeEnum.adVarWChar, 1)
			.Columns.Append("CHO2", DataTypeEnum.adVarWChar, 1)
			.Columns.Append("NOBUYMAT", DataTypeEnum.adVarWChar, 1)
			.Columns.Append("TWCOST1", DataTypeEnum.adDouble, 10)
			.Columns.Append("TWFCTY1", DataTypeEnum.adVarWChar, 8)
			.Columns.Append("TWINSP1", DataTypeEnum.adVarWChar, 1)
			.Columns.Append("TWFANBR", DataTypeEnum.adVarWChar, 22)
			.Columns.Append("TWCOST2", DataTypeEnum.adDouble, 10)
			.Columns.Append("TWFCTY2", DataTypeEnum.adVarWChar, 8)
			.Columns.Append("TWINSP2", DataTypeEnum.adVarWChar, 1)
			.Columns.Append("TWFBNBR", DataTypeEnum.adVarWChar, 22)
			.Columns.Append("TWCOST3", DataTypeEnum.adDouble, 10)
			.Columns.Append("TWFCTY3", DataTypeEnum.adVarWChar, 8)
			.Columns.Append("TWINSP3", DataTypeEnum.adVarWChar, 1)
			.Columns.Append("TWFCNBR", DataTypeEnum.adVarWChar, 22)
			.Columns.Append("TWCOST4", DataTypeEnum.adDouble, 10)
			.Columns.Append("TWFCTY4", DataTypeEnum.adVarWChar, 8)
			.Columns.Append("TWINSP4", DataTypeEnum.adVarWChar, 1)
			.Columns.Append("TWFDNBR", DataTypeEnum.adVarWChar, 22)
			.Columns.Append("TWCOST5", DataTypeEnum.adDouble, 10)
			.Columns.Append("TWFCTY5", DataTypeEnum.adVarWChar, 8)
			.Columns.Append("TWINSP5", DataTypeEnum.adVarWChar, 1)
			.Columns.Append("TWFENBR", DataTypeEnum.adVarWChar, 22)
			.Columns.Append("STDPKQ", DataTypeEnum.adDouble, 6)
			.Columns.Append("IMPCNTY", DataTypeEnum.adVarWChar, 20)
			.Columns.Append("LSTKQDTE", DataTypeEnum.adDate, 10)
			.Columns.Append("HSTKQDTE", DataTypeEnum.adDate, 10)
			.Columns.Append("LPHQDTE", DataTypeEnum.adDate, 10)
			.Columns.Append("CHKLSTKQ", DataTypeEnum.adDouble, 11)
			.Columns.Append("CHKLPHQ", DataTypeEnum.adDouble, 11)
			.Columns.Append("LPHQTIME", DataTypeEnum.adVarWChar, 6)
			.Columns.Append("LSTKQTIME", DataTypeEnum.adVarWChar, 6)
			.Columns.Append("CHKLPHQDTE", DataTypeEnum.adDate, 10)
			.Columns.Append("CHKLSTKQDTE", DataTypeEnum.adDate, 10)
			.Columns.Append("CHKLPHQTIME", DataTypeEnum.adVarWChar, 6)
			.Columns.Append("CHKLSTKQTIME", DataTypeEnum.adVarWChar, 6)
			.Columns.Append("MAKEMRP", DataTypeEnum.adVarWChar, 1)
			.Columns.Append("MSTEP1", DataTypeEnum.adVarWChar, 1)
			.Columns.Append("MKLOW1", DataTypeEnum.adVarWChar, 22)
			.Columns.Append("MKLOW2", DataTypeEnum.adVarWChar, 22)
			.Columns.Append("MOREQ", DataTypeEnum.adDouble, 11)
			.Columns.Append("CHKMOREQ", DataTypeEnum.adDouble, 11)
			' Every appended column gets adColNullable, so any field may be left empty when rows
			' are inserted later. Assigning the attribute replaces whatever attributes the column
			' had. A failure on one column is skipped silently under Resume Next.
			For I As Integer = 0 To tbl.Columns.Count - 1
				.Columns(I).Attributes = ADOX.ColumnAttributesEnum.adColNullable
			Next

			' Each Indexes.Append call names the index after its single column. No uniqueness is
			' requested, so duplicate values in these columns are allowed.
			.Indexes.Append("MATNBR", "MATNBR")
			.Indexes.Append("OURNBR", "OURNBR")

			.Indexes.Append("DESCODE", "DESCODE")
			.Indexes.Append("MATCODE", "MATCODE") '宣告一索引

			.Indexes.Append("CHO1", "CHO1") '宣告一索引
		End With
		' Nothing is written to the file until this append. If it fails, the file stays without
		' TABLE1.
		Err.Clear()
		' Err.Clear just before this call means Err.Number afterwards reflects only the table
		' append, not any column or index call that failed earlier.
		Cat.Tables.Append(tbl)
		' For this one error number the objects are released and the method returns normally
		' without reporting anything.
		If Err.Number = -2147217857 Then
			tbl = Nothing
			CatConn.Close()
			CatConn = Nothing
			Cat = Nothing
		Else
			' The error details are copied before Close and the releases. Under Resume Next a
			' failing Close could overwrite Err, and the original append error would then be lost.
			Dim appendErrNum As Integer = Err.Number
			Dim appendErrSrc As String = Err.Source
			Dim appendErrDesc As String = Err.Description
			tbl = Nothing
			CatConn.Close()
			CatConn = Nothing
			Cat = Nothing
			If appendErrNum <> 0 Then
				' Error trapping is switched off before raising. Otherwise the Raise would be
				' absorbed by Resume Next and the caller would never see the failed append.
				On Error GoTo 0
				Err.Raise(appendErrNum, appendErrSrc, appendErrDesc)
			End If
		End If
	End Sub
End Module
