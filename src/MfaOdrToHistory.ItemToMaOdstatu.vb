' Copies one item row from the Rs1 recordset, together with order-level values held in module
' variables (PINO, CSODR, MCSTM and others), into the MAODSTATU Jet table. A row is inserted or
' updated depending on whether one already exists for the pair PINO and Rs1Rec. The connection and
' table recordset are opened on the first call and then reused. New rows are numbered one past the
' highest ITMREC in the table, and every field left null is filled with an empty string or 0
' before saving.
Imports ADODB
Imports Microsoft.VisualBasic.FileIO

Partial Module MfaOdrToHistory

    Public Sub ItemToMaOdstatu()
        ' RsOpOdst set to "Y" marks the connection and recordset as open, so later calls skip this
        ' block and reuse the module-level objects.
        If RsOpOdst <> "Y" Then
            ConnOdst = New ADODB.Connection
            RsOdst = New ADODB.Recordset
            ' MdbOdst ends with ";" so the password clause in the connection string follows it
            ' directly.
            MdbOdst = LoperDir & "MAODSTATU.MDB;"
            ConnOdst.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & MdbOdst & "Jet OLEDB:Database Password=" & PSWD & ";")
            RsOdst.CursorLocation = ADODB.CursorLocationEnum.adUseServer
            ' The index is chosen before Open because the table is opened with adCmdTableDirect on
            ' a server cursor, which is what lets Index and Seek work on it.
            RsOdst.Index = "PINUMBER"
            SqlOdst = "MAODSTATU"
            RsOdst.Open(SqlOdst, ConnOdst, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
            RsOpOdst = "Y"
        End If
        ' Requery refreshes the recordset so rows written by earlier calls are visible before the
        ' highest ITMREC is read.
        RsOdst.Requery()
        RsOdst.Index = "ITMREC"
        ' On an empty table MoveLast raises error 3021 and control jumps to Lee1. Normal flow also
        ' falls into Lee1, with Err.Number 0.
        On Error GoTo Lee1
        RsOdst.MoveLast()
Lee1:
        If Err.Number = 3021 Then '只有开空表按才有对所得记录而出错
            TtlRecQty = 0
        Else
            ' In ITMREC order the last row holds the highest number. If it is 57, the new row
            ' below gets 58.
            TtlRecQty = RsOdst!ITMREC
        End If
        ' Turns the handler off so that later errors are raised instead of jumping to Lee1.
        On Error GoTo 0
        RsOdst.Requery()
        RsOdst.Index = "PINUMBER"
        RsOdst.Requery()
        ' PINUMBER is searched with two key values, PINO and Rs1Rec. If nothing matches exactly,
        ' the recordset ends at EOF.
        RsOdst.Seek(New Object() {PINO, Rs1Rec}, ADODB.SeekEnum.adSeekFirstEQ)
        If RsOdst.EOF Then
            RsOdst.AddNew()
            ' Only new rows get a number. The update branch leaves ITMREC unchanged.
            RsOdst!ITMREC = TtlRecQty + 1
            RsOdst!PINUMBER = PINO
            RsOdst!CSTMODR = CSODR
            RsOdst!CSTM = MCSTM
            RsOdst!CSTMSNME = MSNAME
            RsOdst!COUNTRY = MCNTY
            RsOdst!QRAT = MQRAT
            RsOdst!QDLR = MQDLR
            RsOdst!NODRDTE = MODDT
            RsOdst!NDELDTE = MDLDT
            ' The material number is written to four columns, and the ten name parts go to both
            ' DES and DESP.
            RsOdst!NBR = Rs1!MATNBR
            RsOdst!OURNBR = Rs1!MATNBR
            RsOdst!OURNB2 = Rs1!MATNBR
            RsOdst!PINBR = Rs1!MATNBR
            RsOdst!BRAND = ""
            RsOdst!MODELA = ""
            RsOdst!MODELB = ""
            RsOdst!YEA = ""
            RsOdst!DES1 = Rs1!MATNME01
            RsOdst!DES2 = Rs1!MATNME02
            RsOdst!DES3 = Rs1!MATNME03
            RsOdst!DES4 = Rs1!MATNME04
            RsOdst!DES5 = Rs1!MATNME05
            RsOdst!DES6 = Rs1!MATNME06
            RsOdst!DES7 = Rs1!MATNME07
            RsOdst!DES8 = Rs1!MATNME08
            RsOdst!DES9 = Rs1!MATNME09
            RsOdst!DES10 = Rs1!MATNME10
            RsOdst!DESP1 = Rs1!MATNME01
            RsOdst!DESP2 = Rs1!MATNME02
            RsOdst!DESP3 = Rs1!MATNME03
            RsOdst!DESP4 = Rs1!MATNME04
            RsOdst!DESP5 = Rs1!MATNME05
            RsOdst!DESP6 = Rs1!MATNME06
            RsOdst!DESP7 = Rs1!MATNME07
            RsOdst!DESP8 = Rs1!MATNME08
            RsOdst!DESP9 = Rs1!MATNME09
            RsOdst!DESP10 = Rs1!MATNME10
            ' ORCN keeps the source row's ITMREC, which links this row back to the row it came
            ' from.
            RsOdst!ORCN = Rs1!ITMREC
            RsOdst!QTY = Rs1!QTY
            RsOdst!UNIT = Rs1!UNIT
            RsOdst!QUP = Rs1!QUP
            RsOdst!UP = Rs1!UP
            RsOdst!PSTA = Rs1!PSTA
            RsOdst!CST = Rs1!CST
            RsOdst!FCTY = Rs1!FCTY
            RsOdst!FCTYNBR = Rs1!FCTYNBR
            RsOdst!MEA = Rs1!MEA '20120407
            RsOdst!QNTY = Rs1!QNTY
            RsOdst!PACK = Rs1!PACK
            RsOdst!NW = Rs1!NW
            RsOdst!GW = Rs1!GW
            RsOdst!TSHQTY = Rs1!TSHQTY
            RsOdst!PSHQTY = Rs1!PSHQTY
            RsOdst!TARQTY = Rs1!TARQTY
            RsOdst!PARQTY = Rs1!PARQTY
            '20130923 多个相同字段的先复制进去,以后只要有值复制过来的就不用特别复制 200701----
            Dim Iduan As Integer
            ' Every field still null, whether it was never assigned or copied as null from Rs1,
            ' becomes "" for type 202 and 0 otherwise.
            For Iduan = 0 To RsOdst.Fields.Count - 1
                If IsDBNull(RsOdst.Fields(Iduan).Value) Then
                    If RsOdst.Fields(Iduan).Type = 202 Then '202是character
                        RsOdst.Fields(Iduan).Value = ""
                    Else
                        RsOdst.Fields(Iduan).Value = 0
                    End If
                End If
            Next
            ' Update commits the new row.
            RsOdst.Update()
        Else
            ' Overwrites the found row with the same values as the insert branch, so a repeated
            ' call refreshes the row instead of duplicating it.
            RsOdst!PINUMBER = PINO
            RsOdst!CSTMODR = CSODR
            RsOdst!CSTM = MCSTM
            RsOdst!CSTMSNME = MSNAME
            RsOdst!COUNTRY = MCNTY
            RsOdst!QRAT = MQRAT
            RsOdst!QDLR = MQDLR
            RsOdst!NODRDTE = MODDT
            RsOdst!NDELDTE = MDLDT
            RsOdst!NBR = Rs1!MATNBR
            RsOdst!OURNBR = Rs1!MATNBR
            RsOdst!OURNB2 = Rs1!MATNBR
            RsOdst!PINBR = Rs1!MATNBR
            RsOdst!BRAND = ""
            RsOdst!MODELA = ""
            RsOdst!MODELB = ""
            RsOdst!YEA = ""
            RsOdst!DES1 = Rs1!MATNME01
            RsOdst!DES2 = Rs1!MATNME02
            RsOdst!DES3 = Rs1!MATNME03
            RsOdst!DES4 = Rs1!MATNME04
            RsOdst!DES5 = Rs1!MATNME05
            RsOdst!DES6 = Rs1!MATNME06
            RsOdst!DES7 = Rs1!MATNME07
            RsOdst!DES8 = Rs1!MATNME08
            RsOdst!DES9 = Rs1!MATNME09
            RsOdst!DES10 = Rs1!MATNME10
            RsOdst!DESP1 = Rs1!MATNME01
            RsOdst!DESP2 = Rs1!MATNME02
            RsOdst!DESP3 = Rs1!MATNME03
            RsOdst!DESP4 = Rs1!MATNME04
            RsOdst!DESP5 = Rs1!MATNME05
            RsOdst!DESP6 = Rs1!MATNME06
            RsOdst!DESP7 = Rs1!MATNME07
            RsOdst!DESP8 = Rs1!MATNME08
            RsOdst!DESP9 = Rs1!MATNME09
            RsOdst!DESP10 = Rs1!MATNME10
            RsOdst!ORCN = Rs1!ITMREC
            RsOdst!QTY = Rs1!QTY
            RsOdst!UNIT = Rs1!UNIT
            RsOdst!QUP = Rs1!QUP
            RsOdst!UP = Rs1!UP
            RsOdst!PSTA = Rs1!PSTA
            RsOdst!CST = Rs1!CST
            RsOdst!FCTY = Rs1!FCTY
            RsOdst!FCTYNBR = Rs1!FCTYNBR
            RsOdst!MEA = Rs1!MEA '20120407
            RsOdst!QNTY = Rs1!QNTY
            RsOdst!PACK = Rs1!PACK
            RsOdst!NW = Rs1!NW
            RsOdst!GW = Rs1!GW
            RsOdst!TSHQTY = Rs1!TSHQTY
            RsOdst!PSHQTY = Rs1!PSHQTY
            RsOdst!TARQTY = Rs1!TARQTY
            RsOdst!PARQTY = Rs1!PARQTY
            '20130923 多个相同字段的先复制进去,以后只要有值复制过来的就不用特别复制 200701----
            Dim Iduan As Integer
            For Iduan = 0 To RsOdst.Fields.Count - 1
                If IsDBNull(RsOdst.Fields(Iduan).Value) Then
                    If RsOdst.Fields(Iduan).Type = 202 Then '202是character
                        RsOdst.Fields(Iduan).Value = ""
                    Else
                        RsOdst.Fields(Iduan).Value = 0
                    End If
                End If
            Next
            ' Commits the changes to the existing row.
            RsOdst.Update()
        End If


    End Sub

End Module
