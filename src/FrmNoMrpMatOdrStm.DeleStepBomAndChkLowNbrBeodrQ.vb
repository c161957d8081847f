' Walks Access MDB files in the MAKEBOM folder under ProdDir, each opened through ADO with the Jet
' provider and the shared password PSWD, and reads its PARTSLIST table in PNO order.
' DoDeleStepBomRepeatItem takes the item numbers listed in Rs27 and, for each one that has a
' matching file, removes rows that repeat GMAKENBR and MAKENBR01 to MAKENBR06, then renumbers PNO
' from 1. DoChkLowNbrBeodrQ walks the file named by MfaBom.MATN and, level by level, passes items
' and cumulative quantities to AddOrLessLowNbrQ through the form fields MlowNbr1 and MlowAcq. Both
' methods share form fields such as REC and OPRN1 to OPRN6. Each sets RsOp28 or RsOp29 to Y while
' its recordset is open and to N after closing it.
Imports System.Data.OleDb
Imports System.Math
Partial Public Class FrmNoMrpMatOdrStm
    Inherits System.Windows.Forms.Form

    Public Sub DoDeleStepBomRepeatItem()
step14:
        ' Requery refreshes Rs27 before the index is set, so each call starts from the first row
        ' in GMKNOLOW1 order.
        Rs27.Requery()
        Rs27.Index = "GMKNOLOW1"
        Rs27.MoveFirst()
        Do Until Rs27.EOF
            NeedBomNbr = Rs27.Fields("LOWR01").Value
            ' Dir returns an empty string when the file is missing, so item numbers without a
            ' database in MAKEBOM are skipped.
            If Trim(Dir(ProdDir & "MAKEBOM\" & NeedBomNbr & ".MDB")) <> "" Then
                Mdb28 = ProdDir & "MAKEBOM\" & NeedBomNbr & ".MDB;"
                SqlString28 = "PARTSLIST"
                Conn28 = New ADODB.Connection
                Rs28 = New ADODB.Recordset
                Conn28.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb28 & _
                       "Jet OLEDB:Database Password=" & PSWD & ";")
                Rs28.CursorLocation = ADODB.CursorLocationEnum.adUseServer
                Rs28.Index = "PNO"
                ' The table is opened directly with a server-side keyset cursor, which the Index
                ' and Seek calls below depend on.
                Rs28.Open(SqlString28, Conn28, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
                RsOp28 = "Y"
                ' NOR is taken once before any deletion, and the loop seeks PNO values 1 to NOR; a
                ' number with no row is passed over through step2.
                Dim NOR As Double = Rs28.RecordCount
                If NOR > 0 Then
                    Rs28.MoveFirst()
                    REC = 1
                    Dim BomTempVar As String = ""
                    Do While REC <= NOR
step1:
                        ' Requery after the previous pass's updates, then set the index again
                        ' because Seek needs it, and position on the row whose PNO equals REC.
                        Rs28.Requery()
                        Rs28.Index = "PNO"
                        Rs28.Seek(REC, ADODB.SeekEnum.adSeekFirstEQ)
                        If Rs28.EOF Then GoTo step2
                        ' The seven key fields of row REC become the pattern that the rows from
                        ' here on are compared with.
                        MfaBom.MPRN = Rs28.Fields("GMAKENBR").Value
                        OPRN1 = Rs28.Fields("MAKENBR01").Value
                        OPRN2 = Rs28.Fields("MAKENBR02").Value
                        OPRN3 = Rs28.Fields("MAKENBR03").Value
                        OPRN4 = Rs28.Fields("MAKENBR04").Value
                        OPRN5 = Rs28.Fields("MAKENBR05").Value
                        OPRN6 = Rs28.Fields("MAKENBR06").Value
                        ' The scan runs from the seek position onward in PNO order, so only rows
                        ' numbered after REC can match and the lowest-numbered copy is kept; if
                        ' rows 2 and 5 share all seven fields, only row 5 is marked.
                        Do Until Rs28.EOF
                            If Rs28.Fields("PNO").Value <> REC Then
                                If Rs28.Fields("GMAKENBR").Value = MfaBom.MPRN And _
                                   Rs28.Fields("MAKENBR01").Value = OPRN1 And _
                                     Rs28.Fields("MAKENBR02").Value = OPRN2 And _
                                       Rs28.Fields("MAKENBR03").Value = OPRN3 And _
                                         Rs28.Fields("MAKENBR04").Value = OPRN4 And _
                                           Rs28.Fields("MAKENBR05").Value = OPRN5 And _
                                             Rs28.Fields("MAKENBR06").Value = OPRN6 Then
                                    ' Rows are only marked with D here, so later seeks by number
                                    ' still find every row until the whole scan ends.
                                    Rs28.Fields("MATDES").Value = "D"
                                    Rs28.Update()
                                    BomTempVar = "Y"
                                End If
                            End If
                            Rs28.MoveNext()
                        Loop
step2:
                        REC += 1
                    Loop
                    ' BomTempVar becomes Y only when at least one row was marked, so a file with
                    ' no repeats keeps its numbering.
                    If BomTempVar = "Y" Then
                        Rs28.Requery()
                        Rs28.Index = "PNO"
                        ' Every row carrying D is deleted while walking from the last row back to
                        ' the first.
                        Rs28.MoveLast()
                        Do Until Rs28.BOF
                            If Trim(Rs28.Fields("MATDES").Value) = "D" Then
                                Rs28.Delete(ADODB.AffectEnum.adAffectCurrent)
                            End If
                            Rs28.MovePrevious()
                        Loop
                        Rs28.Requery()
                        Rs28.Index = "PNO"
                        ' Survivors are renumbered 1, 2, 3 in index order; after row 5 of six is
                        ' deleted, old row 6 becomes 5, so the next run's seeks from 1 to NOR find
                        ' every row.
                        REC = 1
                        Rs28.MoveFirst()
                        Do Until Rs28.EOF
                            Rs28.Fields("PNO").Value = REC
                            Rs28.Update()
                            Rs28.MoveNext()
                            REC += 1
                        Loop
                    End If
                End If
                ' The connection is closed for each file and RsOp28 reset to N before moving to
                ' the next Rs27 row.
                Rs28.Close()
                Conn28.Close()
                RsOp28 = "N"
            End If
            Rs27.MoveNext()
        Loop
    End Sub

    Public Sub DoChkLowNbrBeodrQ()
        ' The database is chosen by MfaBom.MATN, which must be set before this method is called.
        Mdb29 = ProdDir & "MAKEBOM\" & MfaBom.MATN & ".MDB;"
        SqlString29 = "PARTSLIST"
        Conn29 = New ADODB.Connection
        Rs29 = New ADODB.Recordset
        Conn29.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb29 & _
               "Jet OLEDB:Database Password=" & PSWD & ";")
        Rs29.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        Rs29.Index = "PNO"
        Rs29.Open(SqlString29, Conn29, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
        RsOp29 = "Y"
        FF1 = Rs29.RecordCount
        ' BGN1 to BGN6 mark levels whose current item has not yet been passed to AddOrLessLowNbrQ;
        ' all start at Y so the first row reports each of its non-blank levels.
        BGN0 = "Y"
        BGN1 = "Y"
        BGN2 = "Y"
        BGN3 = "Y"
        BGN4 = "Y"
        BGN5 = "Y"
        BGN6 = "Y"

        Rs29.Requery()
        Rs29.Index = "PNO"
        Rs29.MoveFirst()
        ' OPRN1 to OPRN6 hold the level values of the last row examined, starting from the first
        ' row, and are compared with each following row below.
        OPRN1 = Rs29.Fields("MAKENBR01").Value
        OPRN2 = Rs29.Fields("MAKENBR02").Value
        OPRN3 = Rs29.Fields("MAKENBR03").Value
        OPRN4 = Rs29.Fields("MAKENBR04").Value
        OPRN5 = Rs29.Fields("MAKENBR05").Value
        OPRN6 = Rs29.Fields("MAKENBR06").Value
        Do Until Rs29.EOF
            REC = Rs29.Fields("PNO").Value
            ' A blank MAKENBR field means the row has nothing at that level, so nothing is
            ' reported for it.
            If Trim(Rs29.Fields("MAKENBR01").Value) <> "" Then
                MlowNbr1 = Rs29.Fields("MAKENBR01").Value
                MlowAcq = Format(Rs29.Fields("AQR01").Value, "####0.####")
                If BGN1 = "Y" Then
                    ' MlowNbr1 and MlowAcq are set before the call, and BGN1 turns N so the same
                    ' level-one item is not passed again on following rows until it changes.
                    AddOrLessLowNbrQ()
                    BGN1 = "N"
                End If
            End If
            If Trim(Rs29.Fields("MAKENBR02").Value) <> "" Then
                MlowNbr1 = Rs29.Fields("MAKENBR02").Value
                ' Each factor is formatted as text with at most four decimals and the
                ' multiplication converts them back to numbers, so AQR01 of 2 and AQR02 of 1.5
                ' give 3 at level two; level k always multiplies AQR01 through its own AQR field.
                MlowAcq = Format(Format(Rs29.Fields("AQR01").Value, "####0.####") * Format(Rs29.Fields("AQR02").Value, "####0.####"), "####0.####")
                If BGN2 = "Y" Then
                    AddOrLessLowNbrQ()
                    BGN2 = "N"
                End If
            End If
            If Trim(Rs29.Fields("MAKENBR03").Value) <> "" Then
                MlowNbr1 = Rs29.Fields("MAKENBR03").Value
                MlowAcq = Format(Format(Rs29.Fields("AQR01").Value, "####0.####") * Format(Rs29.Fields("AQR02").Value, "####0.####") * Format(Rs29.Fields("AQR03").Value, "####0.####"), "####0.####")
                If BGN3 = "Y" Then
                    AddOrLessLowNbrQ()
                    BGN3 = "N"
                End If
            End If
            If Trim(Rs29.Fields("MAKENBR04").Value) <> "" Then
                MlowNbr1 = Rs29.Fields("MAKENBR04").Value
                MlowAcq = Format(Format(Rs29.Fields("AQR01").Value, "####0.####") * Format(Rs29.Fields("AQR02").Value, "####0.####") * Format(Rs29.Fields("AQR03").Value, "####0.####") * Format(Rs29.Fields("AQR04").Value, "####0.####"), "####0.####")
                If BGN4 = "Y" Then
                    AddOrLessLowNbrQ()
                    BGN4 = "N"
                End If
            End If
            If Trim(Rs29.Fields("MAKENBR05").Value) <> "" Then
                MlowNbr1 = Rs29.Fields("MAKENBR05").Value
                MlowAcq = Format(Format(Rs29.Fields("AQR01").Value, "####0.####") * Format(Rs29.Fields("AQR02").Value, "####0.####") * Format(Rs29.Fields("AQR03").Value, "####0.####") * Format(Rs29.Fields("AQR04").Value, "####0.####") * _
                      Format(Rs29.Fields("AQR05").Value, "####0.####"), "####0.####")
                If BGN5 = "Y" Then
                    AddOrLessLowNbrQ()
                    BGN5 = "N"
                End If
            End If
            If Trim(Rs29.Fields("MAKENBR06").Value) <> "" Then
                MlowNbr1 = Rs29.Fields("MAKENBR06").Value
                MlowAcq = Format(Format(Rs29.Fields("AQR01").Value, "####0.####") * Format(Rs29.Fields("AQR02").Value, "####0.####") * Format(Rs29.Fields("AQR03").Value, "####0.####") * Format(Rs29.Fields("AQR04").Value, "####0.####") * _
                  Format(Rs29.Fields("AQR05").Value, "####0.####") * Format(Rs29.Fields("AQR06").Value, "####0.####"), "####0.####")
                If BGN6 = "Y" Then
                    AddOrLessLowNbrQ()
                    BGN6 = "N"
                End If
            End If
            ' Requery, then Seek on the saved REC puts the cursor back on the current row before
            ' stepping to the next one.
            Rs29.Requery()
            Rs29.Index = "PNO"
            Rs29.Seek(REC, ADODB.SeekEnum.adSeekFirstEQ)
            Rs29.MoveNext()
            ' At the end of the table the comparisons are skipped and the Loop test ends the walk.
            If Rs29.EOF Then GoTo Step2
            ' A change at one level, or a Y already set at the level above, sets that level and
            ' each deeper one back to Y; moving from A/B/C to A/B/D leaves BGN1 and BGN2 at N and
            ' sets BGN3 through BGN6 to Y.
            If Rs29.Fields("MAKENBR01").Value <> OPRN1 Then
                OPRN1 = Rs29.Fields("MAKENBR01").Value
                BGN1 = "Y"
            End If
            If Rs29.Fields("MAKENBR02").Value <> OPRN2 Or BGN1 = "Y" Then
                OPRN2 = Rs29.Fields("MAKENBR02").Value
                BGN2 = "Y"
            End If
            If Rs29.Fields("MAKENBR03").Value <> OPRN3 Or BGN2 = "Y" Then
                OPRN3 = Rs29.Fields("MAKENBR03").Value
                BGN3 = "Y"
            End If
            If Rs29.Fields("MAKENBR04").Value <> OPRN4 Or BGN3 = "Y" Then
                OPRN4 = Rs29.Fields("MAKENBR04").Value
                BGN4 = "Y"
            End If
            If Rs29.Fields("MAKENBR05").Value <> OPRN5 Or BGN4 = "Y" Then
                OPRN5 = Rs29.Fields("MAKENBR05").Value
                BGN5 = "Y"
            End If
            If Rs29.Fields("MAKENBR06").Value <> OPRN6 Or BGN5 = "Y" Then
                OPRN6 = Rs29.Fields("MAKENBR06").Value
                BGN6 = "Y"
            End If
Step2:
        Loop
        ' The recordset and connection are closed and RsOp29 reset to N once every row has been
        ' read.
        Rs29.Close()
        Conn29.Close()
        RsOp29 = "N"
    End Sub
End Class
