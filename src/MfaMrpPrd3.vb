' Builds an ADOX definition of a table named TABLE2 inside the MfaMrpPrd module and adds it to the
' module-level catalog Cat. The table has a header keyed by PRODR and PIITMREC, seventy numbered
' part slots (P71 to P140) of number, name and quantity, and three trailing numeric columns. Every
' column is made nullable before four indexes are attached, and the catalog append then runs under
' On Error Resume Next. When the append fails with one specific error code, the routine instead
' patches the stored TABLE2 by adding RECHKQTY if that column is absent, so such a table gains the
' column without being rebuilt.
Imports ADODB
Imports ADOX
Imports System.Data.SqlClient

Partial Module MfaMrpPrd

    ''' <summary>
    ''' Takes no arguments and works entirely through module-level state: tbl and indx10 to indx13
    ''' are reassigned here, AA1 is used as a scratch flag, and Cat must already be attached to a
    ''' connection, since ADOX needs one to append tables. A repeat call goes to the patch branch
    ''' when the append reports the checked error code.
    ''' </summary>
    Public Sub PmOdrWithBomTable2()
        ' A fresh Table object is built on each call and exists only in memory until
        ' Cat.Tables.Append succeeds below, so all columns and indexes are defined before anything
        ' reaches the database.
        tbl = New ADOX.Table
        With tbl

            ' Links the unsaved table to Cat, the same catalog it is appended to further down.
            .ParentCatalog = Cat
            ' The patch branch below looks the table up as Cat.Tables("TABLE2"), so a rename must
            ' change both places.
            .Name = "TABLE2"
            ' Header columns come first. For adVarWChar the third argument is the maximum length
            ' in characters, so PRODR and PINUMBER hold at most 14 characters each.
            .Columns.Append("PRODR", ADOX.DataTypeEnum.adVarWChar, 14)  '생산번호
            '1)B/L  2)L/C  3)계약  4)RAW-MATERIAL재고  5)ORDER (PN!!) -> 필드 추가
            .Columns.Append("PINUMBER", ADOX.DataTypeEnum.adVarWChar, 14) '구매요청 번호
            ' PIITMREC is a Double although it holds a record number, and it is the second key of
            ' the PRODITM index, paired with PRODR.
            .Columns.Append("PIITMREC", ADOX.DataTypeEnum.adDouble, 10) '생산번호의 P/I구매리스트의 RECORD NO 
            .Columns.Append("QTY", ADOX.DataTypeEnum.adDouble, 8)
            .Columns.Append("GRADE", ADOX.DataTypeEnum.adVarWChar, 1) '외주없으면 "NO USE" 포함
            .Columns.Append("AORB", ADOX.DataTypeEnum.adVarWChar, 1) '사내(A.IN HOUSE), 외주(B.OUT SOURCING)
            ' PRONBR and OURNBR are each 22 characters wide, the same width as every slot NBR
            ' column below, and each gets its own single-column index.
            .Columns.Append("PRONBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("OURNBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("PRODES", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("PUNIT", ADOX.DataTypeEnum.adVarWChar, 5)
            .Columns.Append("MEMK", ADOX.DataTypeEnum.adVarWChar, 1) '1.양산자동구매 2.1회 수동구매 3.양산자동+수동 4.VA
            ' The seventy repeating slots start here, numbered P71 to P140. Each slot is a triplet
            ' of NBR (22 chars), NME (30 chars) and AQ (Double). Any column name built as "P" & n
            ' & "NBR", "NME" or "AQ" must use an n from 71 to 140, because no other slot numbers
            ' exist in this table.
            .Columns.Append("P71NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P71NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P71AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P72NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P72NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P72AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P73NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P73NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P73AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P74NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P74NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P74AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P75NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P75NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P75AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P76NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P76NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P76AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P77NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P77NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P77AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P78NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P78NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P78AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P79NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P79NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P79AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P80NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P80NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P80AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P81NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P81NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P81AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P82NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P82NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P82AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P83NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P83NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P83AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P84NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P84NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P84AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P85NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P85NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P85AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P86NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P86NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P86AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P87NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P87NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P87AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P88NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P88NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P88AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P89NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P89NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P89AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P90NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P90NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P90AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P91NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P91NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P91AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P92NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P92NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P92AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P93NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P93NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P93AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P94NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P94NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P94AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P95NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P95NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P95AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P96NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P96NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P96AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P97NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P97NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P97AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P98NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P98NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P98AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P99NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P99NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P99AQ", ADOX.DataTypeEnum.adDouble, 6)
            ' From P100 on, slot numbers have three digits, so the names are not fixed-width:
            ' P99NBR has six characters and P100NBR has seven.
            .Columns.Append("P100NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P100NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P100AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P101NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P101NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P101AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P102NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P102NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P102AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P103NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P103NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P103AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P104NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P104NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P104AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P105NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P105NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P105AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P106NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P106NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P106AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P107NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P107NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P107AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P108NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P108NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P108AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P109NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P109NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P109AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P110NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P110NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P110AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P111NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P111NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P111AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P112NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P112NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P112AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P113NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P113NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P113AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P114NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P114NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P114AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P115NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P115NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P115AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P116NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P116NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P116AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P117NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P117NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P117AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P118NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P118NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P118AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P119NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P119NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P119AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P120NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P120NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P120AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P121NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P121NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P121AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P122NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P122NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P122AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P123NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P123NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P123AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P124NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P124NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P124AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P125NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P125NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P125AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P126NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P126NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P126AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P127NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P127NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P127AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P128NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P128NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P128AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P129NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P129NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P129AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P130NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P130NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P130AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P131NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P131NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P131AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P132NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P132NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P132AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P133NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P133NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P133AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P134NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P134NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P134AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P135NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P135NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P135AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P136NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P136NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P136AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P137NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P137NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P137AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P138NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P138NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P138AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P139NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P139NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P139AQ", ADOX.DataTypeEnum.adDouble, 6)
            ' P140 is the last slot. Another slot would need new columns here and, for tables
            ' already stored, an append in the patch branch like the one done for RECHKQTY.
            .Columns.Append("P140NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P140NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P140AQ", ADOX.DataTypeEnum.adDouble, 6)
            ' Three numeric columns follow the slots. In a freshly created table the 11 header
            ' columns take zero-based positions 0 to 10 and the 210 slot columns take 11 to 220,
            ' so TITEM is at 221, TQTY at 222 and RECHKQTY at 223.
            .Columns.Append("TITEM", ADOX.DataTypeEnum.adDouble, 4) '품목수
            .Columns.Append("TQTY", ADOX.DataTypeEnum.adDouble, 5) '최대ORDER QTY
            ' RECHKQTY is the one column the patch branch checks for and adds, so its definition
            ' here and its definition there must stay in step.
            .Columns.Append("RECHKQTY", ADOX.DataTypeEnum.adDouble, 8) '원자재발주사용 QTY-원자재발주후 추가발주대비

            ' i1 is scoped to the With block, so the later For loop outside it can declare its own
            ' i1.
            Dim i1 As Integer
            ' Runs after all 224 columns are appended and covers every one of them, key columns
            ' included. A column appended after this loop would keep its default attributes.
            For i1 = 0 To tbl.Columns.Count - 1
                ' Assignment replaces the whole Attributes value rather than combining flags, so
                ' each column ends with exactly adColNullable.
                .Columns(i1).Attributes = ADOX.ColumnAttributesEnum.adColNullable
            Next


            '----------------1. INDEX 

            indx10 = New ADOX.Index
            ' Each index reuses its column's name. No Unique or PrimaryKey property is set on any
            ' of the four indexes, so they stay at the ADOX default of non-unique.
            With indx10
                .Name = "PRONBR"
                .Columns.Append("PRONBR", ADOX.DataTypeEnum.adVarWChar)
            End With
            ' Indexes are appended to tbl while it is still unsaved, so they are created together
            ' with the table in the single catalog append.
            tbl.Indexes.Append(indx10)


            indx11 = New ADOX.Index
            With indx11
                .Name = "OURNBR"
                .Columns.Append("OURNBR", ADOX.DataTypeEnum.adVarWChar)
            End With
            tbl.Indexes.Append(indx11)


            indx12 = New ADOX.Index
            With indx12
                .Name = "PRODR"
                .Columns.Append("PRODR", ADOX.DataTypeEnum.adVarWChar)
            End With
            tbl.Indexes.Append(indx12)

            ' PRODITM is composite, with PRODR first and PIITMREC second, so it orders rows by
            ' record number within each production number and can serve lookups on PRODR alone or
            ' on both columns.
            indx13 = New ADOX.Index
            With indx13
                .Name = "PRODITM"
                .Columns.Append("PRODR", ADOX.DataTypeEnum.adVarWChar)
                .Columns.Append("PIITMREC", ADOX.DataTypeEnum.adVarWChar)
            End With
            tbl.Indexes.Append(indx13)

        End With
        ' From here on errors do not stop the sub. Err is read right after the append, and because
        ' this setting stays in effect to the end, statements inside the branch below also
        ' continue past any failure.
        On Error Resume Next
        Cat.Tables.Append(tbl)
        ' Only this one error code leads into the patch branch. Success (Err.Number 0) and every
        ' other failure both fall to Else.
        If Err.Number = -2147217857 Then

            ' The in-memory definition is discarded here. From this point the branch works only on
            ' the table already stored in Cat, reached by name.
            tbl = Nothing

            ' AA1 serves as a found flag: empty means RECHKQTY has not been seen, and "HAVE" means
            ' it has.
            AA1 = ""

            ' Visits every stored column without stopping at the first match, and the flag only
            ' ever moves from empty to "HAVE".
            For i1 As Integer = 0 To Cat.Tables("TABLE2").Columns.Count - 1
                If Cat.Tables("TABLE2").Columns(i1).Name = "RECHKQTY" Then
                    AA1 = "HAVE"
                End If
            Next
            ' Example: a stored TABLE2 with 223 columns ending in TQTY leaves AA1 empty, so
            ' RECHKQTY is appended as the 224th column. A table that already has RECHKQTY is left
            ' untouched.
            If AA1 <> "HAVE" Then
                Cat.Tables("TABLE2").Columns.Append("RECHKQTY", ADOX.DataTypeEnum.adDouble, 8) '원자재발주사용 QTY-원자재발주후 추가발주대비
                ' Sets the Jet provider property on the newly added column to -1, the COM value
                ' for True. This runs only in the patch branch, so this routine never sets the
                ' property on columns of a freshly created table.
                Cat.Tables("TABLE2").Columns("RECHKQTY").Properties("Jet OLEDB:Allow Zero Length").Value = -1
            End If

            ' Clears the shared flag, so no later reader of AA1 sees a "HAVE" left over from this
            ' check.
            AA1 = ""

        Else
            ' On success the table now lives in Cat, and the local reference is released. On an
            ' unmatched error the table was not created, and nothing is raised to the caller
            ' because On Error Resume Next is still active.
            tbl = Nothing
        End If

    End Sub

End Module
