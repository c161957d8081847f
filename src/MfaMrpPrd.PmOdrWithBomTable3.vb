' Defines and creates the Jet table TABLE3 through ADOX on the module-level catalog Cat. The table
' holds one order line: a header block, 70 repeated part slots of number, name and quantity, then
' three totals columns. PmOdrWithBomTable3 builds the table in the module-level tbl, makes every
' column nullable, adds four non-unique indexes, and only then appends it to Cat. If the append
' fails with the code marked "Already exists", the existing table is left as is, except that
' RECHKQTY is added when it is missing. Any other append error is rethrown.
Option Strict Off
Option Explicit On

Imports ADOX
Imports System.Data.OleDb
Imports ADODB
Imports System.Math

Partial Module MfaMrpPrd
	
	''' <summary>
	''' Cat must already be open on the target database before this runs. The routine reuses the
	''' module-level tbl, indx10 to indx13 and AA1 rather than locals, and leaves tbl set to Nothing
	''' on every path that reaches the end. A run against a database that already has TABLE3
	''' therefore needs no separate existence check, and repeated calls are harmless.
	''' </summary>
	Public Sub PmOdrWithBomTable3()
		'
		tbl = New ADOX.Table
		'
		With tbl
			' Linking the table to Cat before the columns exist ties the new columns to the
			' catalog's provider, which gives them its provider-specific properties. The same kind
			' of property is set by name on RECHKQTY in the existing-table branch.
			.ParentCatalog = Cat
			' The name is repeated as a literal in the existing-table branch below, so a rename
			' has to change both places.
			.Name = "TABLE3"
			' PRODR is indexed on its own as PRODR and is the first key of the composite PRODITM
			' index.
			.Columns.Append("PRODR", ADOX.DataTypeEnum.adVarWChar, 14)  'ORDER NBR
			.Columns.Append("PINUMBER", ADOX.DataTypeEnum.adVarWChar, 14)  'PI NBR
			' PIITMREC is a double. Together with PRODR it forms the PRODITM index, so one order
			' line is located by order number plus this record number.
			.Columns.Append("PIITMREC", ADOX.DataTypeEnum.adDouble, 10) 'KEY IN PI REC NO.
			.Columns.Append("QTY", ADOX.DataTypeEnum.adDouble, 8)  ' PI ORDER QTY
			.Columns.Append("GRADE", ADOX.DataTypeEnum.adVarWChar, 1)
			.Columns.Append("AORB", ADOX.DataTypeEnum.adVarWChar, 1)
			' PRONBR and OURNBR both get their own index below. Both are 22 wide, the same width
			' as each part slot's NBR column.
			.Columns.Append("PRONBR", ADOX.DataTypeEnum.adVarWChar, 22)
			.Columns.Append("OURNBR", ADOX.DataTypeEnum.adVarWChar, 22)
			.Columns.Append("PRODES", ADOX.DataTypeEnum.adVarWChar, 30)
			.Columns.Append("PUNIT", ADOX.DataTypeEnum.adVarWChar, 5)
			' MEMK is a one-character flag, with Y or N per the existing note.
			.Columns.Append("MEMK", ADOX.DataTypeEnum.adVarWChar, 1) 'Y/N
			' From here on, 70 identical triplets follow: an NBR text of 22, an NME text of 30 and
			' an AQ double. Slot n is named P(140+n), so slot 01 is P141, slot 35 is P175 and slot
			' 70 is P210. Code that fills these columns by building names has to use that offset
			' of 140. With 11 header columns, 210 slot columns and 3 trailing columns, the table
			' has 224 fields, which stays under Jet's 255-field limit.
			.Columns.Append("P141NBR", ADOX.DataTypeEnum.adVarWChar, 22) 'PART NO.01 
			.Columns.Append("P141NME", ADOX.DataTypeEnum.adVarWChar, 30)
			' The AQ column of each slot is the quantity for that slot's part. Unused slots stay
			' null because every column is made nullable below.
			.Columns.Append("P141AQ", ADOX.DataTypeEnum.adDouble, 6)
			.Columns.Append("P142NBR", ADOX.DataTypeEnum.adVarWChar, 22) 'PART NO.02 
			.Columns.Append("P142NME", ADOX.DataTypeEnum.adVarWChar, 30)
			.Columns.Append("P142AQ", ADOX.DataTypeEnum.adDouble, 6)
			.Columns.Append("P143NBR", ADOX.DataTypeEnum.adVarWChar, 22) 'PART NO.03 
			.Columns.Append("P143NME", ADOX.DataTypeEnum.adVarWChar, 30)
			.Columns.Append("P143AQ", ADOX.DataTypeEnum.adDouble, 6)
			.Columns.Append("P144NBR", ADOX.DataTypeEnum.adVarWChar, 22) 'PART NO.04 
			.Columns.Append("P144NME", ADOX.DataTypeEnum.adVarWChar, 30)
			.Columns.Append("P144AQ", ADOX.DataTypeEnum.adDouble, 6)
			.Columns.Append("P145NBR", ADOX.DataTypeEnum.adVarWChar, 22) 'PART NO.05
			.Columns.Append("P145NME", ADOX.DataTypeEnum.adVarWChar, 30)
			.Columns.Append("P145AQ", ADOX.DataTypeEnum.adDouble, 6)
			.Columns.Append("P146NBR", ADOX.DataTypeEnum.adVarWChar, 22) 'PART NO.06 
			.Columns.Append("P146NME", ADOX.DataTypeEnum.adVarWChar, 30)
			.Columns.Append("P146AQ", ADOX.DataTypeEnum.adDouble, 6)
			.Columns.Append("P147NBR", ADOX.DataTypeEnum.adVarWChar, 22) 'PART NO.07 
			.Columns.Append("P147NME", ADOX.DataTypeEnum.adVarWChar, 30)
			.Columns.Append("P147AQ", ADOX.DataTypeEnum.adDouble, 6)
			.Columns.Append("P148NBR", ADOX.DataTypeEnum.adVarWChar, 22) 'PART NO.08 
			.Columns.Append("P148NME", ADOX.DataTypeEnum.adVarWChar, 30)
			.Columns.Append("P148AQ", ADOX.DataTypeEnum.adDouble, 6)
			.Columns.Append("P149NBR", ADOX.DataTypeEnum.adVarWChar, 22) 'PART NO.09
			.Columns.Append("P149NME", ADOX.DataTypeEnum.adVarWChar, 30)
			.Columns.Append("P149AQ", ADOX.DataTypeEnum.adDouble, 6)
			.Columns.Append("P150NBR", ADOX.DataTypeEnum.adVarWChar, 22) 'PART NO.10 
			.Columns.Append("P150NME", ADOX.DataTypeEnum.adVarWChar, 30)
			.Columns.Append("P150AQ", ADOX.DataTypeEnum.adDouble, 6)
			.Columns.Append("P151NBR", ADOX.DataTypeEnum.adVarWChar, 22) 'PART NO.11
			.Columns.Append("P151NME", ADOX.DataTypeEnum.adVarWChar, 30)
			.Columns.Append("P151AQ", ADOX.DataTypeEnum.adDouble, 6)
			.Columns.Append("P152NBR", ADOX.DataTypeEnum.adVarWChar, 22) 'PART NO.12 
			.Columns.Append("P152NME", ADOX.DataTypeEnum.adVarWChar, 30)
			.Columns.Append("P152AQ", ADOX.DataTypeEnum.adDouble, 6)
			.Columns.Append("P153NBR", ADOX.DataTypeEnum.adVarWChar, 22) 'PART NO.13
			.Columns.Append("P153NME", ADOX.DataTypeEnum.adVarWChar, 30)
			.Columns.Append("P153AQ", ADOX.DataTypeEnum.adDouble, 6)
			.Columns.Append("P154NBR", ADOX.DataTypeEnum.adVarWChar, 22) 'PART NO.14 
			.Columns.Append("P154NME", ADOX.DataTypeEnum.adVarWChar, 30)
			.Columns.Append("P154AQ", ADOX.DataTypeEnum.adDouble, 6)
			.Columns.Append("P155NBR", ADOX.DataTypeEnum.adVarWChar, 22) 'PART NO.15 
			.Columns.Append("P155NME", ADOX.DataTypeEnum.adVarWChar, 30)
			.Columns.Append("P155AQ", ADOX.DataTypeEnum.adDouble, 6)
			.Columns.Append("P156NBR", ADOX.DataTypeEnum.adVarWChar, 22) 'PART NO.16
			.Columns.Append("P156NME", ADOX.DataTypeEnum.adVarWChar, 30)
			.Columns.Append("P156AQ", ADOX.DataTypeEnum.adDouble, 6)
			.Columns.Append("P157NBR", ADOX.DataTypeEnum.adVarWChar, 22) 'PART NO.17 
			.Columns.Append("P157NME", ADOX.DataTypeEnum.adVarWChar, 30)
			.Columns.Append("P157AQ", ADOX.DataTypeEnum.adDouble, 6)
			.Columns.Append("P158NBR", ADOX.DataTypeEnum.adVarWChar, 22) 'PART NO.18
			.Columns.Append("P158NME", ADOX.DataTypeEnum.adVarWChar, 30)
			.Columns.Append("P158AQ", ADOX.DataTypeEnum.adDouble, 6)
			.Columns.Append("P159NBR", ADOX.DataTypeEnum.adVarWChar, 22) 'PART NO.19 
			.Columns.Append("P159NME", ADOX.DataTypeEnum.adVarWChar, 30)
			.Columns.Append("P159AQ", ADOX.DataTypeEnum.adDouble, 6)
			.Columns.Append("P160NBR", ADOX.DataTypeEnum.adVarWChar, 22) 'PART NO.20
			.Columns.Append("P160NME", ADOX.DataTypeEnum.adVarWChar, 30)
			.Columns.Append("P160AQ", ADOX.DataTypeEnum.adDouble, 6)
			.Columns.Append("P161NBR", ADOX.DataTypeEnum.adVarWChar, 22) 'PART NO.21
			.Columns.Append("P161NME", ADOX.DataTypeEnum.adVarWChar, 30)
			.Columns.Append("P161AQ", ADOX.DataTypeEnum.adDouble, 6)
			.Columns.Append("P162NBR", ADOX.DataTypeEnum.adVarWChar, 22) 'PART NO.22
			.Columns.Append("P162NME", ADOX.DataTypeEnum.adVarWChar, 30)
			.Columns.Append("P162AQ", ADOX.DataTypeEnum.adDouble, 6)
			.Columns.Append("P163NBR", ADOX.DataTypeEnum.adVarWChar, 22) 'PART NO.23 
			.Columns.Append("P163NME", ADOX.DataTypeEnum.adVarWChar, 30)
			.Columns.Append("P163AQ", ADOX.DataTypeEnum.adDouble, 6)
			.Columns.Append("P164NBR", ADOX.DataTypeEnum.adVarWChar, 22) 'PART NO.24 
			.Columns.Append("P164NME", ADOX.DataTypeEnum.adVarWChar, 30)
			.Columns.Append("P164AQ", ADOX.DataTypeEnum.adDouble, 6)
			.Columns.Append("P165NBR", ADOX.DataTypeEnum.adVarWChar, 22) 'PART NO.25 
			.Columns.Append("P165NME", ADOX.DataTypeEnum.adVarWChar, 30)
			.Columns.Append("P165AQ", ADOX.DataTypeEnum.adDouble, 6)
			.Columns.Append("P166NBR", ADOX.DataTypeEnum.adVarWChar, 22) 'PART NO.26
			.Columns.Append("P166NME", ADOX.DataTypeEnum.adVarWChar, 30)
			.Columns.Append("P166AQ", ADOX.DataTypeEnum.adDouble, 6)
			.Columns.Append("P167NBR", ADOX.DataTypeEnum.adVarWChar, 22) 'PART NO.27 
			.Columns.Append("P167NME", ADOX.DataTypeEnum.adVarWChar, 30)
			.Columns.Append("P167AQ", ADOX.DataTypeEnum.adDouble, 6)
			.Columns.Append("P168NBR", ADOX.DataTypeEnum.adVarWChar, 22) 'PART NO.28
			.Columns.Append("P168NME", ADOX.DataTypeEnum.adVarWChar, 30)
			.Columns.Append("P168AQ", ADOX.DataTypeEnum.adDouble, 6)
			.Columns.Append("P169NBR", ADOX.DataTypeEnum.adVarWChar, 22) 'PART NO.29 
			.Columns.Append("P169NME", ADOX.DataTypeEnum.adVarWChar, 30)
			.Columns.Append("P169AQ", ADOX.DataTypeEnum.adDouble, 6)
			.Columns.Append("P170NBR", ADOX.DataTypeEnum.adVarWChar, 22) 'PART NO.30
			.Columns.Append("P170NME", ADOX.DataTypeEnum.adVarWChar, 30)
			.Columns.Append("P170AQ", ADOX.DataTypeEnum.adDouble, 6)
			.Columns.Append("P171NBR", ADOX.DataTypeEnum.adVarWChar, 22) 'PART NO.31 
			.Columns.Append("P171NME", ADOX.DataTypeEnum.adVarWChar, 30)
			.Columns.Append("P171AQ", ADOX.DataTypeEnum.adDouble, 6)
			.Columns.Append("P172NBR", ADOX.DataTypeEnum.adVarWChar, 22) 'PART NO.32
			.Columns.Append("P172NME", ADOX.DataTypeEnum.adVarWChar, 30)
			.Columns.Append("P172AQ", ADOX.DataTypeEnum.adDouble, 6)
			.Columns.Append("P173NBR", ADOX.DataTypeEnum.adVarWChar, 22) 'PART NO.33 
			.Columns.Append("P173NME", ADOX.DataTypeEnum.adVarWChar, 30)
			.Columns.Append("P173AQ", ADOX.DataTypeEnum.adDouble, 6)
			.Columns.Append("P174NBR", ADOX.DataTypeEnum.adVarWChar, 22) 'PART NO.34
			.Columns.Append("P174NME", ADOX.DataTypeEnum.adVarWChar, 30)
			.Columns.Append("P174AQ", ADOX.DataTypeEnum.adDouble, 6)
			.Columns.Append("P175NBR", ADOX.DataTypeEnum.adVarWChar, 22) 'PART NO.35
			.Columns.Append("P175NME", ADOX.DataTypeEnum.adVarWChar, 30)
			.Columns.Append("P175AQ", ADOX.DataTypeEnum.adDouble, 6)
			.Columns.Append("P176NBR", ADOX.DataTypeEnum.adVarWChar, 22) 'PART NO.36
			.Columns.Append("P176NME", ADOX.DataTypeEnum.adVarWChar, 30)
			.Columns.Append("P176AQ", ADOX.DataTypeEnum.adDouble, 6)
			.Columns.Append("P177NBR", ADOX.DataTypeEnum.adVarWChar, 22) 'PART NO.37 
			.Columns.Append("P177NME", ADOX.DataTypeEnum.adVarWChar, 30)
			.Columns.Append("P177AQ", ADOX.DataTypeEnum.adDouble, 6)
			.Columns.Append("P178NBR", ADOX.DataTypeEnum.adVarWChar, 22) 'PART NO.38 
			.Columns.Append("P178NME", ADOX.DataTypeEnum.adVarWChar, 30)
			.Columns.Append("P178AQ", ADOX.DataTypeEnum.adDouble, 6)
			.Columns.Append("P179NBR", ADOX.DataTypeEnum.adVarWChar, 22) 'PART NO.39 
			.Columns.Append("P179NME", ADOX.DataTypeEnum.adVarWChar, 30)
			.Columns.Append("P179AQ", ADOX.DataTypeEnum.adDouble, 6)
			.Columns.Append("P180NBR", ADOX.DataTypeEnum.adVarWChar, 22) 'PART NO.40 
			.Columns.Append("P180NME", ADOX.DataTypeEnum.adVarWChar, 30)
			.Columns.Append("P180AQ", ADOX.DataTypeEnum.adDouble, 6)
			.Columns.Append("P181NBR", ADOX.DataTypeEnum.adVarWChar, 22) 'PART NO.41 
			.Columns.Append("P181NME", ADOX.DataTypeEnum.adVarWChar, 30)
			.Columns.Append("P181AQ", ADOX.DataTypeEnum.adDouble, 6)
			.Columns.Append("P182NBR", ADOX.DataTypeEnum.adVarWChar, 22) 'PART NO.42
			.Columns.Append("P182NME", ADOX.DataTypeEnum.adVarWChar, 30)
			.Columns.Append("P182AQ", ADOX.DataTypeEnum.adDouble, 6)
			.Columns.Append("P183NBR", ADOX.DataTypeEnum.adVarWChar, 22) 'PART NO.43 
			.Columns.Append("P183NME", ADOX.DataTypeEnum.adVarWChar, 30)
			.Columns.Append("P183AQ", ADOX.DataTypeEnum.adDouble, 6)
			.Columns.Append("P184NBR", ADOX.DataTypeEnum.adVarWChar, 22) 'PART NO.44
			.Columns.Append("P184NME", ADOX.DataTypeEnum.adVarWChar, 30)
			.Columns.Append("P184AQ", ADOX.DataTypeEnum.adDouble, 6)
			.Columns.Append("P185NBR", ADOX.DataTypeEnum.adVarWChar, 22) 'PART NO.45
			.Columns.Append("P185NME", ADOX.DataTypeEnum.adVarWChar, 30)
			.Columns.Append("P185AQ", ADOX.DataTypeEnum.adDouble, 6)
			.Columns.Append("P186NBR", ADOX.DataTypeEnum.adVarWChar, 22) 'PART NO.46 
			.Columns.Append("P186NME", ADOX.DataTypeEnum.adVarWChar, 30)
			.Columns.Append("P186AQ", ADOX.DataTypeEnum.adDouble, 6)
			.Columns.Append("P187NBR", ADOX.DataTypeEnum.adVarWChar, 22) 'PART NO.47 
			.Columns.Append("P187NME", ADOX.DataTypeEnum.adVarWChar, 30)
			.Columns.Append("P187AQ", ADOX.DataTypeEnum.adDouble, 6)
			.Columns.Append("P188NBR", ADOX.DataTypeEnum.adVarWChar, 22) 'PART NO.48
			.Columns.Append("P188NME", ADOX.DataTypeEnum.adVarWChar, 30)
			.Columns.Append("P188AQ", ADOX.DataTypeEnum.adDouble, 6)
			.Columns.Append("P189NBR", ADOX.DataTypeEnum.adVarWChar, 22) 'PART NO.49 
			.Columns.Append("P189NME", ADOX.DataTypeEnum.adVarWChar, 30)
			.Columns.Append("P189AQ", ADOX.DataTypeEnum.adDouble, 6)
			.Columns.Append("P190NBR", ADOX.DataTypeEnum.adVarWChar, 22) 'PART NO.50
			.Columns.Append("P190NME", ADOX.DataTypeEnum.adVarWChar, 30)
			.Columns.Append("P190AQ", ADOX.DataTypeEnum.adDouble, 6)
			.Columns.Append("P191NBR", ADOX.DataTypeEnum.adVarWChar, 22) 'PART NO.51 
			.Columns.Append("P191NME", ADOX.DataTypeEnum.adVarWChar, 30)
			.Columns.Append("P191AQ", ADOX.DataTypeEnum.adDouble, 6)
			.Columns.Append("P192NBR", ADOX.DataTypeEnum.adVarWChar, 22) 'PART NO.52
			.Columns.Append("P192NME", ADOX.DataTypeEnum.adVarWChar, 30)
			.Columns.Append("P192AQ", ADOX.DataTypeEnum.adDouble, 6)
			.Columns.Append("P193NBR", ADOX.DataTypeEnum.adVarWChar, 22) 'PART NO.53
			.Columns.Append("P193NME", ADOX.DataTypeEnum.adVarWChar, 30)
			.Columns.Append("P193AQ", ADOX.DataTypeEnum.adDouble, 6)
			.Columns.Append("P194NBR", ADOX.DataTypeEnum.adVarWChar, 22) 'PART NO.54
			.Columns.Append("P194NME", ADOX.DataTypeEnum.adVarWChar, 30)
			.Columns.Append("P194AQ", ADOX.DataTypeEnum.adDouble, 6)
			.Columns.Append("P195NBR", ADOX.DataTypeEnum.adVarWChar, 22) 'PART NO.55
			.Columns.Append("P195NME", ADOX.DataTypeEnum.adVarWChar, 30)
			.Columns.Append("P195AQ", ADOX.DataTypeEnum.adDouble, 6)
			.Columns.Append("P196NBR", ADOX.DataTypeEnum.adVarWChar, 22) 'PART NO.56
			.Columns.Append("P196NME", ADOX.DataTypeEnum.adVarWChar, 30)
			.Columns.Append("P196AQ", ADOX.DataTypeEnum.adDouble, 6)
			.Columns.Append("P197NBR", ADOX.DataTypeEnum.adVarWChar, 22) 'PART NO.57
			.Columns.Append("P197NME", ADOX.DataTypeEnum.adVarWChar, 30)
			.Columns.Append("P197AQ", ADOX.DataTypeEnum.adDouble, 6)
			.Columns.Append("P198NBR", ADOX.DataTypeEnum.adVarWChar, 22) 'PART NO.58
			.Columns.Append("P198NME", ADOX.DataTypeEnum.adVarWChar, 30)
			.Columns.Append("P198AQ", ADOX.DataTypeEnum.adDouble, 6)
			.Columns.Append("P199NBR", ADOX.DataTypeEnum.adVarWChar, 22) 'PART NO.59
			.Columns.Append("P199NME", ADOX.DataTypeEnum.adVarWChar, 30)
			.Columns.Append("P199AQ", ADOX.DataTypeEnum.adDouble, 6)
			.Columns.Append("P200NBR", ADOX.DataTypeEnum.adVarWChar, 22) 'PART NO.60
			.Columns.Append("P200NME", ADOX.DataTypeEnum.adVarWChar, 30)
			.Columns.Append("P200AQ", ADOX.DataTypeEnum.adDouble, 6)
			.Columns.Append("P201NBR", ADOX.DataTypeEnum.adVarWChar, 22) 'PART NO.61
			.Columns.Append("P201NME", ADOX.DataTypeEnum.adVarWChar, 30)
			.Columns.Append("P201AQ", ADOX.DataTypeEnum.adDouble, 6)
			.Columns.Append("P202NBR", ADOX.DataTypeEnum.adVarWChar, 22) 'PART NO.62
			.Columns.Append("P202NME", ADOX.DataTypeEnum.adVarWChar, 30)
			.Columns.Append("P202AQ", ADOX.DataTypeEnum.adDouble, 6)
			.Columns.Append("P203NBR", ADOX.DataTypeEnum.adVarWChar, 22) 'PART NO.63
			.Columns.Append("P203NME", ADOX.DataTypeEnum.adVarWChar, 30)
			.Columns.Append("P203AQ", ADOX.DataTypeEnum.adDouble, 6)
			.Columns.Append("P204NBR", ADOX.DataTypeEnum.adVarWChar, 22) 'PART NO.64
			.Columns.Append("P204NME", ADOX.DataTypeEnum.adVarWChar, 30)
			.Columns.Append("P204AQ", ADOX.DataTypeEnum.adDouble, 6)
			.Columns.Append("P205NBR", ADOX.DataTypeEnum.adVarWChar, 22) 'PART NO.65
			.Columns.Append("P205NME", ADOX.DataTypeEnum.adVarWChar, 30)
			.Columns.Append("P205AQ", ADOX.DataTypeEnum.adDouble, 6)
			.Columns.Append("P206NBR", ADOX.DataTypeEnum.adVarWChar, 22) 'PART NO.66
			.Columns.Append("P206NME", ADOX.DataTypeEnum.adVarWChar, 30)
			.Columns.Append("P206AQ", ADOX.DataTypeEnum.adDouble, 6)
			.Columns.Append("P207NBR", ADOX.DataTypeEnum.adVarWChar, 22) 'PART NO.67
			.Columns.Append("P207NME", ADOX.DataTypeEnum.adVarWChar, 30)
			.Columns.Append("P207AQ", ADOX.DataTypeEnum.adDouble, 6)
			.Columns.Append("P208NBR", ADOX.DataTypeEnum.adVarWChar, 22) 'PART NO.68
			.Columns.Append("P208NME", ADOX.DataTypeEnum.adVarWChar, 30)
			.Columns.Append("P208AQ", ADOX.DataTypeEnum.adDouble, 6)
			.Columns.Append("P209NBR", ADOX.DataTypeEnum.adVarWChar, 22) 'PART NO.69
			.Columns.Append("P209NME", ADOX.DataTypeEnum.adVarWChar, 30)
			.Columns.Append("P209AQ", ADOX.DataTypeEnum.adDouble, 6)
			.Columns.Append("P210NBR", ADOX.DataTypeEnum.adVarWChar, 22) 'PART NO.70
			.Columns.Append("P210NME", ADOX.DataTypeEnum.adVarWChar, 30)
			.Columns.Append("P210AQ", ADOX.DataTypeEnum.adDouble, 6)
			' The three trailing double columns TITEM, TQTY and RECHKQTY come after slot 70.
			' RECHKQTY is the only column that the existing-table branch checks for and adds.
			.Columns.Append("TITEM", ADOX.DataTypeEnum.adDouble, 4)
			.Columns.Append("TQTY", ADOX.DataTypeEnum.adDouble, 5)
			.Columns.Append("RECHKQTY", ADOX.DataTypeEnum.adDouble, 8)
			'
			For x As Integer = 0 To tbl.Columns.Count - 1
				' The loop covers every appended column, header, slots and totals alike, by index.
				' Marking all of them nullable lets a row be inserted with only the filled part
				' slots set. Without this, inserting a row that leaves any column empty could be
				' rejected. It runs before the table is appended, while the columns are still only
				' being defined.
				.Columns(x).Attributes = ColumnAttributesEnum.adColNullable
			Next
			'
			indx10 = New ADOX.Index
			' None of the four indexes sets Unique, so they keep the ADOX default of non-unique.
			' Duplicate PRONBR, OURNBR or PRODR values are accepted, and so are duplicate PRODR
			' plus PIITMREC pairs. Each index column is found by name among the table's columns.
			With indx10
				.Name = "PRONBR"
				.Columns.Append("PRONBR", ADOX.DataTypeEnum.adVarWChar, 0)
			End With
			tbl.Indexes.Append(indx10)
			'
			indx11 = New ADOX.Index
			' OURNBR gets its own index, separate from PRONBR, so either number can be searched on
			' its own.
			With indx11
				.Name = "OURNBR"
				.Columns.Append("OURNBR", ADOX.DataTypeEnum.adVarWChar, 0)
			End With
			tbl.Indexes.Append(indx11)
			'
			indx12 = New ADOX.Index
			' This single-column PRODR index duplicates the first key of PRODITM under a separate
			' name.
			With indx12
				.Name = "PRODR"
				.Columns.Append("PRODR", ADOX.DataTypeEnum.adVarWChar, 0)
			End With
			tbl.Indexes.Append(indx12)
			'
			indx13 = New ADOX.Index
			' PRODITM keys on PRODR first and then PIITMREC, so it also serves lookups by PRODR
			' alone. The column order here sets the sort order of the index.
			With indx13
				.Name = "PRODITM"
				.Columns.Append("PRODR", ADOX.DataTypeEnum.adVarWChar, 0)
				.Columns.Append("PIITMREC", ADOX.DataTypeEnum.adVarWChar, 0)
			End With
			tbl.Indexes.Append(indx13)
			'
		End With
		'
		On Error Resume Next
		' Errors are suppressed only so that the append result can be inspected through Err right
		' after this call. Nothing is actually created in the database until this append runs. All
		' the definition work above only shapes the in-memory tbl.
		Cat.Tables.Append(tbl)
		'
		If Err.Number = -2147217857 Then  'Already exists
			' Restoring normal error handling here means any failure while reading or altering the
			' existing table raises directly.
			On Error GoTo 0
			' The newly built definition is dropped without being used. The existing TABLE3 keeps
			' its own columns and indexes, and is not compared with the definition built above.
			tbl = Nothing
			' AA1 is a module-level string used as a found flag. It is cleared before the scan so
			' that a value left by earlier code cannot look like a match.
			AA1 = ""
			'
			For yy As Integer = 0 To Cat.Tables("TABLE3").Columns.Count - 1
				' The scan looks only for RECHKQTY. For example, an existing table that has every
				' slot column but lacks RECHKQTY ends the loop with AA1 still empty, and the
				' column is then added. No other column is checked or added.
				If Cat.Tables("TABLE3").Columns(yy).Name = "RECHKQTY" Then
					AA1 = "HAVE"
				End If
			Next yy
			If AA1 <> "HAVE" Then
				' This adds the column to the live table in the database, not to tbl, because tbl
				' was set to Nothing above.
				Cat.Tables("TABLE3").Columns.Append("RECHKQTY", ADOX.DataTypeEnum.adDouble, 8)
				' The provider property is set through the column's Properties collection by its
				' Jet name. Here -1 is the value the code uses for true.
				Cat.Tables("TABLE3").Columns("RECHKQTY").Properties("Jet OLEDB:Allow Zero Length").Value = -1
			End If
			' Clearing AA1 again stops the "HAVE" marker from leaking to other code that shares
			' this module-level variable.
			AA1 = ""
		Else
			' The exception has to be captured before On Error GoTo 0, because executing an On
			' Error statement resets Err and the error would be lost. After a successful append
			' Err holds no error, and the check below lets that path finish without throwing.
			Dim appendErr As Exception = Err.GetException()
			On Error GoTo 0
			tbl = Nothing
			' Rethrowing passes any unexpected append failure to the caller instead of leaving it
			' silently suppressed by Resume Next. By this point tbl has already been released on
			' this path.
			If appendErr IsNot Nothing Then Throw appendErr
		End If
		'
	End Sub
	
	
End Module
