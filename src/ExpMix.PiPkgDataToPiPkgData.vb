' Moves one line item between two ADODB recordsets held by ProSinMdl01, reading Rs4 and writing
' Rs1. ExpTableStru supplies both the mode string PIQT and the FCTY helper, which takes WCStr in,
' runs WildChrChk, and hands back WCChk and NewStr. Control first walks every Rs4 column and, for
' each name it recognises, writes the same-named Rs1 column, trimming text and cutting several
' number columns to 22 characters. A second group of names is handled in that walk only when PIQT
' is neither PITOQT nor QTTOPI. After the walk, a QTTOPI run fills the columns the walk left
' alone, mapping quotation columns onto invoice columns by explicit name. ITMREC and CSREC can
' both be drawn from Rs1's live RecordCount, so the state of Rs1 at call time shapes the result.
Imports ADODB
Imports System.Math
Imports System.Data.OleDb


Partial Public Class ExpMix
    Inherits Form

    ''' <summary>
    ''' Copies one line item from the source recordset Rs4 into the current row of Rs1, column by
    ''' column, following the mode held in ExpTableStru.PIQT. Both recordsets must already be
    ''' positioned on the right rows. This method only sets field values; calling Update to write
    ''' Rs1 back is left to the caller.
    ''' </summary>
    Public Sub PiPkgDataToPiPkgData()
        ' iLoop indexes Rs4.Fields from 0 to Count - 1. If Rs4 has no columns, the body never
        ' runs, and only the QTTOPI block after the loop can change Rs1. Each pass tests one
        ' column name against every If below in turn. A name that matches none of them, such as a
        ' column only Rs4 has, is passed over without error.
        Dim iLoop As Integer
        ' The loop walks the columns of Rs4, so a name below is copied only if Rs4 has that
        ' column. Assignments happen in Rs4's column order, not in the order of the checks. Each
        ' name must also exist in Rs1, or the Fields lookup raises an error.
        For iLoop = 0 To ProSinMdl01.Rs4.Fields.Count - 1
            ' ITMREC depends on PIQT and DelePi together. Traced: PICOPY with DelePi "Y" and a
            ' source ITMREC of 12 writes 12. PICOPY with any other DelePi and 4 rows in Rs1 writes
            ' 4. PITOQT with 4 rows also writes 4, whatever DelePi holds.
            If ProSinMdl01.Rs4.Fields(iLoop).Name = "ITMREC" Then
                ' The line keeps its source ITMREC only in a same-type copy (PICOPY or QTCOPY)
                ' with DelePi = "Y". Every other case renumbers it from Rs1's row count.
                If ExpTableStru.PIQT = "PICOPY" Or ExpTableStru.PIQT = "QTCOPY" Then
                    ' DelePi is compared with "Y" only. Any other value it holds, set or not,
                    ' takes the renumbering branch below.
                    If DelePi = "Y" Then
                        ' The source is read here by name rather than through iLoop. Both point at
                        ' the column the outer test just matched, so the value is the same one.
                        ProSinMdl01.Rs1.Fields("ITMREC").Value = ProSinMdl01.Rs4.Fields("ITMREC").Value
                    Else
                        ' RecordCount is read at call time. The number therefore depends on
                        ' whether the new row is already counted and on the cursor type Rs1 was
                        ' opened with; a cursor that cannot count makes ADODB return -1. For
                        ' example, Rs1 holding 4 rows gives ITMREC = 4.
                        ProSinMdl01.Rs1.Fields("ITMREC").Value = ProSinMdl01.Rs1.RecordCount
                    End If
                Else
                    ' This line is reached for PITOQT, QTTOPI and any other PIQT value that is not
                    ' one of the two copy modes. DelePi is never read on this path, and the same
                    ' RecordCount rules apply as in the copy branch above.
                    ProSinMdl01.Rs1.Fields("ITMREC").Value = ProSinMdl01.Rs1.RecordCount
                End If
            End If

            ' CSREC keeps the source number in every PIQT mode, unlike ITMREC, which copy and
            ' conversion modes may renumber. Only a null source falls back to Rs1's row count,
            ' with the same counting rules as ITMREC. With 7 rows in Rs1 and a null source, CSREC
            ' becomes 7.
            If ProSinMdl01.Rs4.Fields(iLoop).Name = "CSREC" Then
                If Not IsDBNull(ProSinMdl01.Rs4.Fields(iLoop).Value) Then
                    ProSinMdl01.Rs1.Fields("CSREC").Value = ProSinMdl01.Rs4.Fields("CSREC").Value
                Else
                    ProSinMdl01.Rs1.Fields("CSREC").Value = ProSinMdl01.Rs1.RecordCount
                End If
            End If
            ' A null NBR leaves Rs1's NBR as it was rather than clearing it, and the same holds
            ' for every guarded copy in this loop. A 30-character number keeps only its first 22
            ' characters. A 10-character one is kept whole, because Mid returns whatever remains
            ' when fewer than 22 characters are left. Under QTTOPI the same source NBR is read
            ' again after the loop to fill CBCNBR.
            If ProSinMdl01.Rs4.Fields(iLoop).Name = "NBR" Then
                If Not IsDBNull(ProSinMdl01.Rs4.Fields(iLoop).Value) Then
                    ' Mid keeps the first 22 characters before Trim runs, so leading spaces count
                    ' toward those 22. "  AB" becomes "AB", but 5 leading spaces followed by 20
                    ' characters keep only 17 of them.
                    ProSinMdl01.Rs1.Fields("NBR").Value = Trim(Mid(ProSinMdl01.Rs4.Fields("NBR").Value, 1, 22))
                End If
            End If
            ' OURNBR is written only here, by name, in every mode. Neither conversion block maps
            ' any other column into it.
            If ProSinMdl01.Rs4.Fields(iLoop).Name = "OURNBR" Then
                If Not IsDBNull(ProSinMdl01.Rs4.Fields(iLoop).Value) Then
                    ' OURNBR gets the same 22-character cut as NBR.
                    ProSinMdl01.Rs1.Fields("OURNBR").Value = Trim(Mid(ProSinMdl01.Rs4.Fields("OURNBR").Value, 1, 22))
                End If
            End If
            ' PINBR is copied in every mode, including both conversions, because it sits outside
            ' the skipped group.
            If ProSinMdl01.Rs4.Fields(iLoop).Name = "PINBR" Then
                If Not IsDBNull(ProSinMdl01.Rs4.Fields(iLoop).Value) Then
                    ' PINBR gets the same 22-character cut as NBR.
                    ProSinMdl01.Rs1.Fields("PINBR").Value = Trim(Mid(ProSinMdl01.Rs4.Fields("PINBR").Value, 1, 22))
                End If
            End If
            ' BRAND, MODELA, MODELB and YEA are trimmed but not cut to a fixed length, so their
            ' full text after Trim is written. Only leading and trailing spaces go: "  X 12  " is
            ' stored as "X 12", with its inner space kept.
            If ProSinMdl01.Rs4.Fields(iLoop).Name = "BRAND" Then
                If Not IsDBNull(ProSinMdl01.Rs4.Fields(iLoop).Value) Then
                    ProSinMdl01.Rs1.Fields("BRAND").Value = Trim(ProSinMdl01.Rs4.Fields("BRAND").Value)
                End If
            End If
            If ProSinMdl01.Rs4.Fields(iLoop).Name = "MODELA" Then
                If Not IsDBNull(ProSinMdl01.Rs4.Fields(iLoop).Value) Then
                    ProSinMdl01.Rs1.Fields("MODELA").Value = Trim(ProSinMdl01.Rs4.Fields("MODELA").Value)
                End If
            End If
            If ProSinMdl01.Rs4.Fields(iLoop).Name = "MODELB" Then
                If Not IsDBNull(ProSinMdl01.Rs4.Fields(iLoop).Value) Then
                    ProSinMdl01.Rs1.Fields("MODELB").Value = Trim(ProSinMdl01.Rs4.Fields("MODELB").Value)
                End If
            End If
            ' Trim turns whatever YEA holds into text before the assignment, so even a numeric
            ' year reaches Rs1 as a string. Converting it back is left to the Rs1 field.
            If ProSinMdl01.Rs4.Fields(iLoop).Name = "YEA" Then
                If Not IsDBNull(ProSinMdl01.Rs4.Fields(iLoop).Value) Then
                    ProSinMdl01.Rs1.Fields("YEA").Value = Trim(ProSinMdl01.Rs4.Fields("YEA").Value)
                End If
            End If
            ' DES1 to DES10 are copied name for name in every mode. Under QTTOPI the block after
            ' the loop writes the same source text again into DESC1 to DESC10, and both places
            ' apply Trim the same way.
            If ProSinMdl01.Rs4.Fields(iLoop).Name = "DES1" Then
                If Not IsDBNull(ProSinMdl01.Rs4.Fields(iLoop).Value) Then
                    ProSinMdl01.Rs1.Fields("DES1").Value = Trim(ProSinMdl01.Rs4.Fields("DES1").Value)
                End If
            End If

            If ProSinMdl01.Rs4.Fields(iLoop).Name = "DES2" Then
                If Not IsDBNull(ProSinMdl01.Rs4.Fields(iLoop).Value) Then
                    ProSinMdl01.Rs1.Fields("DES2").Value = Trim(ProSinMdl01.Rs4.Fields("DES2").Value)
                End If
            End If
            If ProSinMdl01.Rs4.Fields(iLoop).Name = "DES3" Then
                If Not IsDBNull(ProSinMdl01.Rs4.Fields(iLoop).Value) Then
                    ProSinMdl01.Rs1.Fields("DES3").Value = Trim(ProSinMdl01.Rs4.Fields("DES3").Value)
                End If
            End If
            If ProSinMdl01.Rs4.Fields(iLoop).Name = "DES4" Then
                If Not IsDBNull(ProSinMdl01.Rs4.Fields(iLoop).Value) Then
                    ProSinMdl01.Rs1.Fields("DES4").Value = Trim(ProSinMdl01.Rs4.Fields("DES4").Value)
                End If
            End If
            If ProSinMdl01.Rs4.Fields(iLoop).Name = "DES5" Then
                If Not IsDBNull(ProSinMdl01.Rs4.Fields(iLoop).Value) Then
                    ProSinMdl01.Rs1.Fields("DES5").Value = Trim(ProSinMdl01.Rs4.Fields("DES5").Value)
                End If
            End If
            If ProSinMdl01.Rs4.Fields(iLoop).Name = "DES6" Then
                If Not IsDBNull(ProSinMdl01.Rs4.Fields(iLoop).Value) Then
                    ProSinMdl01.Rs1.Fields("DES6").Value = Trim(ProSinMdl01.Rs4.Fields("DES6").Value)
                End If
            End If
            If ProSinMdl01.Rs4.Fields(iLoop).Name = "DES7" Then
                If Not IsDBNull(ProSinMdl01.Rs4.Fields(iLoop).Value) Then
                    ProSinMdl01.Rs1.Fields("DES7").Value = Trim(ProSinMdl01.Rs4.Fields("DES7").Value)
                End If
            End If
            If ProSinMdl01.Rs4.Fields(iLoop).Name = "DES8" Then
                If Not IsDBNull(ProSinMdl01.Rs4.Fields(iLoop).Value) Then
                    ProSinMdl01.Rs1.Fields("DES8").Value = Trim(ProSinMdl01.Rs4.Fields("DES8").Value)
                End If
            End If
            If ProSinMdl01.Rs4.Fields(iLoop).Name = "DES9" Then
                If Not IsDBNull(ProSinMdl01.Rs4.Fields(iLoop).Value) Then
                    ProSinMdl01.Rs1.Fields("DES9").Value = Trim(ProSinMdl01.Rs4.Fields("DES9").Value)
                End If
            End If
            If ProSinMdl01.Rs4.Fields(iLoop).Name = "DES10" Then
                If Not IsDBNull(ProSinMdl01.Rs4.Fields(iLoop).Value) Then
                    ProSinMdl01.Rs1.Fields("DES10").Value = Trim(ProSinMdl01.Rs4.Fields("DES10").Value)
                End If
            End If

            ' DESP1 to DESP10 sit outside the skipped group. QTTOPI therefore copies them here
            ' into DESPn and then, after the loop, again into DESE1 to DESE10, so the invoice row
            ' holds the text in both sets.
            If ProSinMdl01.Rs4.Fields(iLoop).Name = "DESP1" Then
                If Not IsDBNull(ProSinMdl01.Rs4.Fields(iLoop).Value) Then
                    ProSinMdl01.Rs1.Fields("DESP1").Value = Trim(ProSinMdl01.Rs4.Fields("DESP1").Value)
                End If
            End If
            If ProSinMdl01.Rs4.Fields(iLoop).Name = "DESP2" Then
                If Not IsDBNull(ProSinMdl01.Rs4.Fields(iLoop).Value) Then
                    ProSinMdl01.Rs1.Fields("DESP2").Value = Trim(ProSinMdl01.Rs4.Fields("DESP2").Value)
                End If
            End If
            If ProSinMdl01.Rs4.Fields(iLoop).Name = "DESP3" Then
                If Not IsDBNull(ProSinMdl01.Rs4.Fields(iLoop).Value) Then
                    ProSinMdl01.Rs1.Fields("DESP3").Value = Trim(ProSinMdl01.Rs4.Fields("DESP3").Value)
                End If
            End If
            If ProSinMdl01.Rs4.Fields(iLoop).Name = "DESP4" Then
                If Not IsDBNull(ProSinMdl01.Rs4.Fields(iLoop).Value) Then
                    ProSinMdl01.Rs1.Fields("DESP4").Value = Trim(ProSinMdl01.Rs4.Fields("DESP4").Value)
                End If
            End If
            If ProSinMdl01.Rs4.Fields(iLoop).Name = "DESP5" Then
                If Not IsDBNull(ProSinMdl01.Rs4.Fields(iLoop).Value) Then
                    ProSinMdl01.Rs1.Fields("DESP5").Value = Trim(ProSinMdl01.Rs4.Fields("DESP5").Value)
                End If
            End If
            If ProSinMdl01.Rs4.Fields(iLoop).Name = "DESP6" Then
                If Not IsDBNull(ProSinMdl01.Rs4.Fields(iLoop).Value) Then
                    ProSinMdl01.Rs1.Fields("DESP6").Value = Trim(ProSinMdl01.Rs4.Fields("DESP6").Value)
                End If
            End If
            If ProSinMdl01.Rs4.Fields(iLoop).Name = "DESP7" Then
                If Not IsDBNull(ProSinMdl01.Rs4.Fields(iLoop).Value) Then
                    ProSinMdl01.Rs1.Fields("DESP7").Value = Trim(ProSinMdl01.Rs4.Fields("DESP7").Value)
                End If
            End If
            If ProSinMdl01.Rs4.Fields(iLoop).Name = "DESP8" Then
                If Not IsDBNull(ProSinMdl01.Rs4.Fields(iLoop).Value) Then
                    ProSinMdl01.Rs1.Fields("DESP8").Value = Trim(ProSinMdl01.Rs4.Fields("DESP8").Value)
                End If
            End If
            If ProSinMdl01.Rs4.Fields(iLoop).Name = "DESP9" Then
                If Not IsDBNull(ProSinMdl01.Rs4.Fields(iLoop).Value) Then
                    ProSinMdl01.Rs1.Fields("DESP9").Value = Trim(ProSinMdl01.Rs4.Fields("DESP9").Value)
                End If
            End If
            If ProSinMdl01.Rs4.Fields(iLoop).Name = "DESP10" Then
                If Not IsDBNull(ProSinMdl01.Rs4.Fields(iLoop).Value) Then
                    ProSinMdl01.Rs1.Fields("DESP10").Value = Trim(ProSinMdl01.Rs4.Fields("DESP10").Value)
                End If
            End If
            If ProSinMdl01.Rs4.Fields(iLoop).Name = "QTY" Then
                If Not IsDBNull(ProSinMdl01.Rs4.Fields(iLoop).Value) Then
                    ' Numeric columns such as QTY, QNTY, PACK, NW and GW are copied as they are;
                    ' only text columns go through Trim.
                    ProSinMdl01.Rs1.Fields("QTY").Value = ProSinMdl01.Rs4.Fields("QTY").Value
                End If
            End If
            ' QNTY and QTY are tested separately. A null in one still lets the other be copied.
            If ProSinMdl01.Rs4.Fields(iLoop).Name = "QNTY" Then
                If Not IsDBNull(ProSinMdl01.Rs4.Fields(iLoop).Value) Then
                    ProSinMdl01.Rs1.Fields("QNTY").Value = ProSinMdl01.Rs4.Fields("QNTY").Value
                End If
            End If
            ' PACK is copied as stored in every mode, with no Trim and no length cut.
            If ProSinMdl01.Rs4.Fields(iLoop).Name = "PACK" Then
                If Not IsDBNull(ProSinMdl01.Rs4.Fields(iLoop).Value) Then
                    ProSinMdl01.Rs1.Fields("PACK").Value = ProSinMdl01.Rs4.Fields("PACK").Value
                End If
            End If
            ' NW and GW are copied as stored. A null weight leaves Rs1's earlier weight in place
            ' rather than setting it to zero.
            If ProSinMdl01.Rs4.Fields(iLoop).Name = "NW" Then
                If Not IsDBNull(ProSinMdl01.Rs4.Fields(iLoop).Value) Then
                    ProSinMdl01.Rs1.Fields("NW").Value = ProSinMdl01.Rs4.Fields("NW").Value
                End If
            End If
            If ProSinMdl01.Rs4.Fields(iLoop).Name = "GW" Then
                If Not IsDBNull(ProSinMdl01.Rs4.Fields(iLoop).Value) Then
                    ProSinMdl01.Rs1.Fields("GW").Value = ProSinMdl01.Rs4.Fields("GW").Value
                End If
            End If
            ' UNIT and CUNIT are trimmed text, copied by the same name in every mode, including
            ' both conversions.
            If ProSinMdl01.Rs4.Fields(iLoop).Name = "UNIT" Then
                If Not IsDBNull(ProSinMdl01.Rs4.Fields(iLoop).Value) Then
                    ProSinMdl01.Rs1.Fields("UNIT").Value = Trim(ProSinMdl01.Rs4.Fields("UNIT").Value)
                End If
            End If
            If ProSinMdl01.Rs4.Fields(iLoop).Name = "CUNIT" Then
                If Not IsDBNull(ProSinMdl01.Rs4.Fields(iLoop).Value) Then
                    ProSinMdl01.Rs1.Fields("CUNIT").Value = Trim(ProSinMdl01.Rs4.Fields("CUNIT").Value)
                End If
            End If
            If ProSinMdl01.Rs4.Fields(iLoop).Name = "USD" Then
                If Not IsDBNull(ProSinMdl01.Rs4.Fields(iLoop).Value) Then
                    ' USD goes through Trim like a text column, while UP, QUP, CST and PICST are
                    ' copied without it.
                    ProSinMdl01.Rs1.Fields("USD").Value = Trim(ProSinMdl01.Rs4.Fields("USD").Value)
                End If
            End If
            ' QUP is copied here in every mode. Under QTTOPI the same source value is read again
            ' after the loop to fill UPCBC and UPINV, so a quotation line priced at 3.75 ends with
            ' QUP, UPCBC and UPINV all at 3.75.
            If ProSinMdl01.Rs4.Fields(iLoop).Name = "QUP" Then
                If Not IsDBNull(ProSinMdl01.Rs4.Fields(iLoop).Value) Then
                    ProSinMdl01.Rs1.Fields("QUP").Value = ProSinMdl01.Rs4.Fields("QUP").Value
                End If
            End If
            ' UP is copied as stored in every mode. The QTTOPI block after the loop does not touch
            ' it, so the converted row keeps the source UP.
            If ProSinMdl01.Rs4.Fields(iLoop).Name = "UP" Then
                If Not IsDBNull(ProSinMdl01.Rs4.Fields(iLoop).Value) Then
                    ProSinMdl01.Rs1.Fields("UP").Value = ProSinMdl01.Rs4.Fields("UP").Value
                End If
            End If
            ' CST and PICST are copied as stored in every mode. A null in either leaves the
            ' matching Rs1 column unchanged.
            If ProSinMdl01.Rs4.Fields(iLoop).Name = "CST" Then
                If Not IsDBNull(ProSinMdl01.Rs4.Fields(iLoop).Value) Then
                    ProSinMdl01.Rs1.Fields("CST").Value = ProSinMdl01.Rs4.Fields("CST").Value
                End If
            End If
            If ProSinMdl01.Rs4.Fields(iLoop).Name = "PICST" Then
                If Not IsDBNull(ProSinMdl01.Rs4.Fields(iLoop).Value) Then
                    ProSinMdl01.Rs1.Fields("PICST").Value = ProSinMdl01.Rs4.Fields("PICST").Value
                End If
            End If
            ' A blank or spaces-only FCTY is not written at all, so Rs1 keeps its existing factory
            ' value instead of being cleared.
            If ProSinMdl01.Rs4.Fields(iLoop).Name = "FCTY" Then
                If Not IsDBNull(ProSinMdl01.Rs4.Fields(iLoop).Value) Then
                    ' The blank test runs on the trimmed value. "   " is therefore treated as
                    ' empty and skipped, while "  F1 " passes and goes on as "F1".
                    If Trim(ProSinMdl01.Rs4.Fields("FCTY").Value) <> "" Then
                        ' WCStr must be set before WildChrChk is called, and NewStr is read only
                        ' after that call. When WCChk comes back "R", NewStr is stored instead of
                        ' the trimmed source value.
                        ExpTableStru.WCStr = Trim(ProSinMdl01.Rs4.Fields("FCTY").Value)
                        ' WCStr, WCChk and NewStr are fields of ExpTableStru that WildChrChk
                        ' shares with this code, and each FCTY pass overwrites WCStr. The results
                        ' are read right after the call, before anything else can set WCStr again.
                        ExpTableStru.WildChrChk()
                        If ExpTableStru.WCChk = "R" Then
                            ' NewStr is written exactly as it stands; no Trim is applied to it
                            ' here.
                            ProSinMdl01.Rs1.Fields("FCTY").Value = ExpTableStru.NewStr
                        Else
                            ' Any WCChk value other than "R" lands here. The value written equals
                            ' the WCStr that was just passed in.
                            ProSinMdl01.Rs1.Fields("FCTY").Value = Trim(ProSinMdl01.Rs4.Fields("FCTY").Value)
                        End If
                    End If
                End If
            End If
            If ProSinMdl01.Rs4.Fields(iLoop).Name = "FCTYNBR" Then
                If Not IsDBNull(ProSinMdl01.Rs4.Fields(iLoop).Value) Then
                    ' FCTYNBR gets the same 22-character cut as NBR.
                    ProSinMdl01.Rs1.Fields("FCTYNBR").Value = Trim(Mid(ProSinMdl01.Rs4.Fields("FCTYNBR").Value, 1, 22))
                End If
            End If
            ' MEA and FBND are copied without Trim. A text value in either keeps any padding it
            ' had in Rs4.
            If ProSinMdl01.Rs4.Fields(iLoop).Name = "MEA" Then
                If Not IsDBNull(ProSinMdl01.Rs4.Fields(iLoop).Value) Then
                    ProSinMdl01.Rs1.Fields("MEA").Value = ProSinMdl01.Rs4.Fields("MEA").Value
                End If
            End If
            If ProSinMdl01.Rs4.Fields(iLoop).Name = "FBND" Then
                If Not IsDBNull(ProSinMdl01.Rs4.Fields(iLoop).Value) Then
                    ProSinMdl01.Rs1.Fields("FBND").Value = ProSinMdl01.Rs4.Fields("FBND").Value
                End If
            End If

            ' A conversion between proforma invoice and quotation (PITOQT or QTTOPI) skips this
            ' whole group, because the two layouts keep descriptions and prices in different
            ' columns. For PITOQT nothing here is copied, and Rs1 keeps whatever these columns
            ' already held. For QTTOPI the block after the loop maps them instead.
            If Not (ExpTableStru.PIQT = "PITOQT" Or ExpTableStru.PIQT = "QTTOPI") Then

                ' This group runs for PICOPY, QTCOPY and every other PIQT value except the two
                ' conversions. DSCNT is copied as stored here. Under QTTOPI it is set after the
                ' loop instead, and under PITOQT it is never written.
                If ProSinMdl01.Rs4.Fields(iLoop).Name = "DSCNT" Then
                    If Not IsDBNull(ProSinMdl01.Rs4.Fields(iLoop).Value) Then
                        ProSinMdl01.Rs1.Fields("DSCNT").Value = ProSinMdl01.Rs4.Fields("DSCNT").Value
                    End If
                End If
                ' MEMK, OTRA, OTRB and OTRC are trimmed text. Under QTTOPI the block after the
                ' loop copies these four from their same-named Rs4 columns with the same Trim, so
                ' that result matches a plain copy. Only PITOQT leaves them untouched.
                If ProSinMdl01.Rs4.Fields(iLoop).Name = "MEMK" Then
                    If Not IsDBNull(ProSinMdl01.Rs4.Fields(iLoop).Value) Then
                        ProSinMdl01.Rs1.Fields("MEMK").Value = Trim(ProSinMdl01.Rs4.Fields("MEMK").Value)
                    End If
                End If
                If ProSinMdl01.Rs4.Fields(iLoop).Name = "OTRA" Then
                    If Not IsDBNull(ProSinMdl01.Rs4.Fields(iLoop).Value) Then
                        ProSinMdl01.Rs1.Fields("OTRA").Value = Trim(ProSinMdl01.Rs4.Fields("OTRA").Value)
                    End If
                End If
                If ProSinMdl01.Rs4.Fields(iLoop).Name = "OTRB" Then
                    If Not IsDBNull(ProSinMdl01.Rs4.Fields(iLoop).Value) Then
                        ProSinMdl01.Rs1.Fields("OTRB").Value = Trim(ProSinMdl01.Rs4.Fields("OTRB").Value)
                    End If
                End If
                If ProSinMdl01.Rs4.Fields(iLoop).Name = "OTRC" Then
                    If Not IsDBNull(ProSinMdl01.Rs4.Fields(iLoop).Value) Then
                        ProSinMdl01.Rs1.Fields("OTRC").Value = Trim(ProSinMdl01.Rs4.Fields("OTRC").Value)
                    End If
                End If
                If ProSinMdl01.Rs4.Fields(iLoop).Name = "CODENBR" Then
                    If Not IsDBNull(ProSinMdl01.Rs4.Fields(iLoop).Value) Then
                        ' CODENBR and CBCNBR get the same 22-character cut as the other number
                        ' columns, but only outside a PI/QT conversion.
                        ProSinMdl01.Rs1.Fields("CODENBR").Value = Trim(Mid(ProSinMdl01.Rs4.Fields("CODENBR").Value, 1, 22))
                    End If
                End If
                If ProSinMdl01.Rs4.Fields(iLoop).Name = "CBCNBR" Then
                    If Not IsDBNull(ProSinMdl01.Rs4.Fields(iLoop).Value) Then
                        ProSinMdl01.Rs1.Fields("CBCNBR").Value = Trim(Mid(ProSinMdl01.Rs4.Fields("CBCNBR").Value, 1, 22))
                    End If
                End If
                ' CODEMDL is set only here. Neither conversion writes it, so under PITOQT or
                ' QTTOPI Rs1 keeps its earlier CODEMDL.
                If ProSinMdl01.Rs4.Fields(iLoop).Name = "CODEMDL" Then
                    If Not IsDBNull(ProSinMdl01.Rs4.Fields(iLoop).Value) Then
                        ProSinMdl01.Rs1.Fields("CODEMDL").Value = Trim(ProSinMdl01.Rs4.Fields("CODEMDL").Value)
                    End If
                End If
                ' In copy modes, DESE1 to DESE10 come from the same-named source columns. Under
                ' QTTOPI they come from DESP1 to DESP10 instead, and under PITOQT they are not
                ' written at all.
                If ProSinMdl01.Rs4.Fields(iLoop).Name = "DESE1" Then
                    If Not IsDBNull(ProSinMdl01.Rs4.Fields(iLoop).Value) Then
                        ProSinMdl01.Rs1.Fields("DESE1").Value = Trim(ProSinMdl01.Rs4.Fields("DESE1").Value)
                    End If
                End If
                If ProSinMdl01.Rs4.Fields(iLoop).Name = "DESE2" Then
                    If Not IsDBNull(ProSinMdl01.Rs4.Fields(iLoop).Value) Then
                        ProSinMdl01.Rs1.Fields("DESE2").Value = Trim(ProSinMdl01.Rs4.Fields("DESE2").Value)
                    End If
                End If
                If ProSinMdl01.Rs4.Fields(iLoop).Name = "DESE3" Then
                    If Not IsDBNull(ProSinMdl01.Rs4.Fields(iLoop).Value) Then
                        ProSinMdl01.Rs1.Fields("DESE3").Value = Trim(ProSinMdl01.Rs4.Fields("DESE3").Value)
                    End If
                End If
                If ProSinMdl01.Rs4.Fields(iLoop).Name = "DESE4" Then
                    If Not IsDBNull(ProSinMdl01.Rs4.Fields(iLoop).Value) Then
                        ProSinMdl01.Rs1.Fields("DESE4").Value = Trim(ProSinMdl01.Rs4.Fields("DESE4").Value)
                    End If
                End If
                If ProSinMdl01.Rs4.Fields(iLoop).Name = "DESE5" Then
                    If Not IsDBNull(ProSinMdl01.Rs4.Fields(iLoop).Value) Then
                        ProSinMdl01.Rs1.Fields("DESE5").Value = Trim(ProSinMdl01.Rs4.Fields("DESE5").Value)
                    End If
                End If
                If ProSinMdl01.Rs4.Fields(iLoop).Name = "DESE6" Then
                    If Not IsDBNull(ProSinMdl01.Rs4.Fields(iLoop).Value) Then
                        ProSinMdl01.Rs1.Fields("DESE6").Value = Trim(ProSinMdl01.Rs4.Fields("DESE6").Value)
                    End If
                End If
                If ProSinMdl01.Rs4.Fields(iLoop).Name = "DESE7" Then
                    If Not IsDBNull(ProSinMdl01.Rs4.Fields(iLoop).Value) Then
                        ProSinMdl01.Rs1.Fields("DESE7").Value = Trim(ProSinMdl01.Rs4.Fields("DESE7").Value)
                    End If
                End If
                If ProSinMdl01.Rs4.Fields(iLoop).Name = "DESE8" Then
                    If Not IsDBNull(ProSinMdl01.Rs4.Fields(iLoop).Value) Then
                        ProSinMdl01.Rs1.Fields("DESE8").Value = Trim(ProSinMdl01.Rs4.Fields("DESE8").Value)
                    End If
                End If
                If ProSinMdl01.Rs4.Fields(iLoop).Name = "DESE9" Then
                    If Not IsDBNull(ProSinMdl01.Rs4.Fields(iLoop).Value) Then
                        ProSinMdl01.Rs1.Fields("DESE9").Value = Trim(ProSinMdl01.Rs4.Fields("DESE9").Value)
                    End If
                End If
                If ProSinMdl01.Rs4.Fields(iLoop).Name = "DESE10" Then
                    If Not IsDBNull(ProSinMdl01.Rs4.Fields(iLoop).Value) Then
                        ProSinMdl01.Rs1.Fields("DESE10").Value = Trim(ProSinMdl01.Rs4.Fields("DESE10").Value)
                    End If
                End If
                ' DESC1 to DESC10 follow the same pattern. They come from same-named columns here,
                ' from DES1 to DES10 under QTTOPI, and are not written under PITOQT.
                If ProSinMdl01.Rs4.Fields(iLoop).Name = "DESC1" Then
                    If Not IsDBNull(ProSinMdl01.Rs4.Fields(iLoop).Value) Then
                        ProSinMdl01.Rs1.Fields("DESC1").Value = Trim(ProSinMdl01.Rs4.Fields("DESC1").Value)
                    End If
                End If
                If ProSinMdl01.Rs4.Fields(iLoop).Name = "DESC2" Then
                    If Not IsDBNull(ProSinMdl01.Rs4.Fields(iLoop).Value) Then
                        ProSinMdl01.Rs1.Fields("DESC2").Value = Trim(ProSinMdl01.Rs4.Fields("DESC2").Value)
                    End If
                End If
                If ProSinMdl01.Rs4.Fields(iLoop).Name = "DESC3" Then
                    If Not IsDBNull(ProSinMdl01.Rs4.Fields(iLoop).Value) Then
                        ProSinMdl01.Rs1.Fields("DESC3").Value = Trim(ProSinMdl01.Rs4.Fields("DESC3").Value)
                    End If
                End If
                If ProSinMdl01.Rs4.Fields(iLoop).Name = "DESC4" Then
                    If Not IsDBNull(ProSinMdl01.Rs4.Fields(iLoop).Value) Then
                        ProSinMdl01.Rs1.Fields("DESC4").Value = Trim(ProSinMdl01.Rs4.Fields("DESC4").Value)
                    End If
                End If
                If ProSinMdl01.Rs4.Fields(iLoop).Name = "DESC5" Then
                    If Not IsDBNull(ProSinMdl01.Rs4.Fields(iLoop).Value) Then
                        ProSinMdl01.Rs1.Fields("DESC5").Value = Trim(ProSinMdl01.Rs4.Fields("DESC5").Value)
                    End If
                End If
                If ProSinMdl01.Rs4.Fields(iLoop).Name = "DESC6" Then
                    If Not IsDBNull(ProSinMdl01.Rs4.Fields(iLoop).Value) Then
                        ProSinMdl01.Rs1.Fields("DESC6").Value = Trim(ProSinMdl01.Rs4.Fields("DESC6").Value)
                    End If
                End If
                If ProSinMdl01.Rs4.Fields(iLoop).Name = "DESC7" Then
                    If Not IsDBNull(ProSinMdl01.Rs4.Fields(iLoop).Value) Then
                        ProSinMdl01.Rs1.Fields("DESC7").Value = Trim(ProSinMdl01.Rs4.Fields("DESC7").Value)
                    End If
                End If
                If ProSinMdl01.Rs4.Fields(iLoop).Name = "DESC8" Then
                    If Not IsDBNull(ProSinMdl01.Rs4.Fields(iLoop).Value) Then
                        ProSinMdl01.Rs1.Fields("DESC8").Value = Trim(ProSinMdl01.Rs4.Fields("DESC8").Value)
                    End If
                End If
                If ProSinMdl01.Rs4.Fields(iLoop).Name = "DESC9" Then
                    If Not IsDBNull(ProSinMdl01.Rs4.Fields(iLoop).Value) Then
                        ProSinMdl01.Rs1.Fields("DESC9").Value = Trim(ProSinMdl01.Rs4.Fields("DESC9").Value)
                    End If
                End If
                If ProSinMdl01.Rs4.Fields(iLoop).Name = "DESC10" Then
                    If Not IsDBNull(ProSinMdl01.Rs4.Fields(iLoop).Value) Then
                        ProSinMdl01.Rs1.Fields("DESC10").Value = Trim(ProSinMdl01.Rs4.Fields("DESC10").Value)
                    End If
                End If
                ' BRCN is copied as stored, while BTL1 and BTL2 below are trimmed. The QTTOPI
                ' block repeats exactly these rules from the same columns.
                If ProSinMdl01.Rs4.Fields(iLoop).Name = "BRCN" Then
                    If Not IsDBNull(ProSinMdl01.Rs4.Fields(iLoop).Value) Then
                        ProSinMdl01.Rs1.Fields("BRCN").Value = ProSinMdl01.Rs4.Fields("BRCN").Value
                    End If
                End If
                If ProSinMdl01.Rs4.Fields(iLoop).Name = "BTL1" Then
                    If Not IsDBNull(ProSinMdl01.Rs4.Fields(iLoop).Value) Then
                        ProSinMdl01.Rs1.Fields("BTL1").Value = Trim(ProSinMdl01.Rs4.Fields("BTL1").Value)
                    End If
                End If

                If ProSinMdl01.Rs4.Fields(iLoop).Name = "BTL2" Then
                    If Not IsDBNull(ProSinMdl01.Rs4.Fields(iLoop).Value) Then
                        ProSinMdl01.Rs1.Fields("BTL2").Value = Trim(ProSinMdl01.Rs4.Fields("BTL2").Value)
                    End If
                End If
                ' ORCN, OTL1, OTL2 and HSCODE have no counterpart in the QTTOPI block. Both
                ' conversions therefore leave them as Rs1 already had them.
                If ProSinMdl01.Rs4.Fields(iLoop).Name = "ORCN" Then
                    If Not IsDBNull(ProSinMdl01.Rs4.Fields(iLoop).Value) Then
                        ProSinMdl01.Rs1.Fields("ORCN").Value = ProSinMdl01.Rs4.Fields("ORCN").Value
                    End If
                End If
                If ProSinMdl01.Rs4.Fields(iLoop).Name = "OTL1" Then
                    If Not IsDBNull(ProSinMdl01.Rs4.Fields(iLoop).Value) Then
                        ProSinMdl01.Rs1.Fields("OTL1").Value = Trim(ProSinMdl01.Rs4.Fields("OTL1").Value)
                    End If
                End If
                If ProSinMdl01.Rs4.Fields(iLoop).Name = "OTL2" Then
                    If Not IsDBNull(ProSinMdl01.Rs4.Fields(iLoop).Value) Then
                        ProSinMdl01.Rs1.Fields("OTL2").Value = Trim(ProSinMdl01.Rs4.Fields("OTL2").Value)
                    End If
                End If
                ' HSCODE is trimmed text and is written only in this group, like ORCN.
                If ProSinMdl01.Rs4.Fields(iLoop).Name = "HSCODE" Then
                    If Not IsDBNull(ProSinMdl01.Rs4.Fields(iLoop).Value) Then
                        ProSinMdl01.Rs1.Fields("HSCODE").Value = Trim(ProSinMdl01.Rs4.Fields("HSCODE").Value)
                    End If
                End If
                ' UPCBC and UPINV take their same-named source values here. Under QTTOPI both are
                ' set from QUP after the loop instead.
                If ProSinMdl01.Rs4.Fields(iLoop).Name = "UPCBC" Then
                    If Not IsDBNull(ProSinMdl01.Rs4.Fields(iLoop).Value) Then
                        ProSinMdl01.Rs1.Fields("UPCBC").Value = ProSinMdl01.Rs4.Fields("UPCBC").Value
                    End If
                End If
                If ProSinMdl01.Rs4.Fields(iLoop).Name = "UPINV" Then
                    If Not IsDBNull(ProSinMdl01.Rs4.Fields(iLoop).Value) Then
                        ProSinMdl01.Rs1.Fields("UPINV").Value = ProSinMdl01.Rs4.Fields("UPINV").Value
                    End If
                End If
                ' UPOTR, UPUDR and UPBRANCH are copied as stored. Together with CMB, they are
                ' written nowhere else, so both conversions leave them unchanged.
                If ProSinMdl01.Rs4.Fields(iLoop).Name = "UPOTR" Then
                    If Not IsDBNull(ProSinMdl01.Rs4.Fields(iLoop).Value) Then
                        ProSinMdl01.Rs1.Fields("UPOTR").Value = ProSinMdl01.Rs4.Fields("UPOTR").Value
                    End If
                End If
                If ProSinMdl01.Rs4.Fields(iLoop).Name = "UPUDR" Then
                    If Not IsDBNull(ProSinMdl01.Rs4.Fields(iLoop).Value) Then
                        ProSinMdl01.Rs1.Fields("UPUDR").Value = ProSinMdl01.Rs4.Fields("UPUDR").Value
                    End If
                End If
                ' CMB is the only column in this last run of the group that goes through Trim; the
                ' price columns around it are copied as stored.
                If ProSinMdl01.Rs4.Fields(iLoop).Name = "CMB" Then
                    If Not IsDBNull(ProSinMdl01.Rs4.Fields(iLoop).Value) Then
                        ProSinMdl01.Rs1.Fields("CMB").Value = Trim(ProSinMdl01.Rs4.Fields("CMB").Value)
                    End If
                End If
                If ProSinMdl01.Rs4.Fields(iLoop).Name = "UPBRANCH" Then
                    If Not IsDBNull(ProSinMdl01.Rs4.Fields(iLoop).Value) Then
                        ProSinMdl01.Rs1.Fields("UPBRANCH").Value = ProSinMdl01.Rs4.Fields("UPBRANCH").Value
                    End If
                End If
            End If
        Next iLoop
        ' This block runs after the loop. For QTTOPI it fills the columns the loop skipped, taking
        ' them from the quotation's own columns. Unlike the loop, these lines name Rs4 columns
        ' directly, so Rs4 must have every one of them or ADODB raises an error.
        If ExpTableStru.PIQT = "QTTOPI" Then
            ' Each guarded copy in this block tests the value for DBNull. When the value is null,
            ' the target column is left as it was rather than cleared.
            If Not IsDBNull(ProSinMdl01.Rs4.Fields("DSCNT").Value) Then
                ' Under QTTOPI this is the only place DSCNT is written, because the loop skipped
                ' it. A null discount leaves Rs1's own value in place.
                ProSinMdl01.Rs1.Fields("DSCNT").Value = ProSinMdl01.Rs4.Fields("DSCNT").Value
            End If
            ' MEMK is trimmed here just as in a plain copy, so a quotation memo "  rush  " arrives
            ' as "rush".
            If Not IsDBNull(ProSinMdl01.Rs4.Fields("MEMK").Value) Then
                ProSinMdl01.Rs1.Fields("MEMK").Value = Trim(ProSinMdl01.Rs4.Fields("MEMK").Value)
            End If
            ' OTRA to OTRC are read by name, and their trimming matches the loop's copy-mode
            ' handling of the same columns.
            If Not IsDBNull(ProSinMdl01.Rs4.Fields("OTRA").Value) Then
                ProSinMdl01.Rs1.Fields("OTRA").Value = Trim(ProSinMdl01.Rs4.Fields("OTRA").Value)
            End If
            If Not IsDBNull(ProSinMdl01.Rs4.Fields("OTRB").Value) Then
                ProSinMdl01.Rs1.Fields("OTRB").Value = Trim(ProSinMdl01.Rs4.Fields("OTRB").Value)
            End If
            If Not IsDBNull(ProSinMdl01.Rs4.Fields("OTRC").Value) Then
                ProSinMdl01.Rs1.Fields("OTRC").Value = Trim(ProSinMdl01.Rs4.Fields("OTRC").Value)
            End If
            ' The quotation's PINBR becomes the invoice's CODENBR. The loop has already copied
            ' PINBR into PINBR, so the same number lands in both columns.
            If Not IsDBNull(ProSinMdl01.Rs4.Fields("PINBR").Value) Then
                ' The value is cut at 22 characters before Trim, the same rule as NBR. A
                ' 25-character PINBR therefore gives a CODENBR of at most 22 characters.
                ProSinMdl01.Rs1.Fields("CODENBR").Value = Trim(Mid(ProSinMdl01.Rs4.Fields("PINBR").Value, 1, 22))
            End If
            ' CBCNBR takes the quotation's NBR, cut to 22 characters and trimmed like the other
            ' number columns.
            ProSinMdl01.Rs1.Fields("CBCNBR").Value = Trim(Mid(ProSinMdl01.Rs4.Fields("NBR").Value & "", 1, 22))

            ' The quotation's DESP1 to DESP10 go into the invoice's DESE1 to DESE10, matched one
            ' to one by index.
            ProSinMdl01.Rs1.Fields("DESE1").Value = Trim(ProSinMdl01.Rs4.Fields("DESP1").Value & "")
            ' Concatenating with "" turns a null DESPn into empty text, so these lines always
            ' write. A null source clears DESEn instead of leaving it as it was, unlike the
            ' guarded copies above. A value of "  Red  " ends as "Red".
            ProSinMdl01.Rs1.Fields("DESE2").Value = Trim(ProSinMdl01.Rs4.Fields("DESP2").Value & "")
            ProSinMdl01.Rs1.Fields("DESE3").Value = Trim(ProSinMdl01.Rs4.Fields("DESP3").Value & "")
            ProSinMdl01.Rs1.Fields("DESE4").Value = Trim(ProSinMdl01.Rs4.Fields("DESP4").Value & "")
            ProSinMdl01.Rs1.Fields("DESE5").Value = Trim(ProSinMdl01.Rs4.Fields("DESP5").Value & "")
            ProSinMdl01.Rs1.Fields("DESE6").Value = Trim(ProSinMdl01.Rs4.Fields("DESP6").Value & "")
            ProSinMdl01.Rs1.Fields("DESE7").Value = Trim(ProSinMdl01.Rs4.Fields("DESP7").Value & "")
            ProSinMdl01.Rs1.Fields("DESE8").Value = Trim(ProSinMdl01.Rs4.Fields("DESP8").Value & "")
            ProSinMdl01.Rs1.Fields("DESE9").Value = Trim(ProSinMdl01.Rs4.Fields("DESP9").Value & "")
            ProSinMdl01.Rs1.Fields("DESE10").Value = Trim(ProSinMdl01.Rs4.Fields("DESP10").Value & "")

            ' The quotation's DES1 to DES10 also go into DESC1 to DESC10. The same text therefore
            ' ends up in both DESn, copied in the loop, and DESCn.
            ProSinMdl01.Rs1.Fields("DESC1").Value = Trim(ProSinMdl01.Rs4.Fields("DES1").Value & "")
            ' Here too a null source becomes empty text. Traced: the loop skips a null DES3, so
            ' Rs1's DES3 stays as it was, but DESC3 is written as empty text. After a conversion
            ' the two columns can therefore differ.
            ProSinMdl01.Rs1.Fields("DESC2").Value = Trim(ProSinMdl01.Rs4.Fields("DES2").Value & "")
            ProSinMdl01.Rs1.Fields("DESC3").Value = Trim(ProSinMdl01.Rs4.Fields("DES3").Value & "")
            ProSinMdl01.Rs1.Fields("DESC4").Value = Trim(ProSinMdl01.Rs4.Fields("DES4").Value & "")
            ProSinMdl01.Rs1.Fields("DESC5").Value = Trim(ProSinMdl01.Rs4.Fields("DES5").Value & "")
            ProSinMdl01.Rs1.Fields("DESC6").Value = Trim(ProSinMdl01.Rs4.Fields("DES6").Value & "")
            ProSinMdl01.Rs1.Fields("DESC7").Value = Trim(ProSinMdl01.Rs4.Fields("DES7").Value & "")
            ProSinMdl01.Rs1.Fields("DESC8").Value = Trim(ProSinMdl01.Rs4.Fields("DES8").Value & "")
            ProSinMdl01.Rs1.Fields("DESC9").Value = Trim(ProSinMdl01.Rs4.Fields("DES9").Value & "")
            ProSinMdl01.Rs1.Fields("DESC10").Value = Trim(ProSinMdl01.Rs4.Fields("DES10").Value & "")
            ' BRCN is copied as stored, and BTL1 and BTL2 below are trimmed. This matches the
            ' loop's copy-mode rules for the same three columns.
            If Not IsDBNull(ProSinMdl01.Rs4.Fields("BRCN").Value) Then
                ProSinMdl01.Rs1.Fields("BRCN").Value = ProSinMdl01.Rs4.Fields("BRCN").Value
            End If
            If Not IsDBNull(ProSinMdl01.Rs4.Fields("BTL1").Value) Then
                ProSinMdl01.Rs1.Fields("BTL1").Value = Trim(ProSinMdl01.Rs4.Fields("BTL1").Value)
            End If
            If Not IsDBNull(ProSinMdl01.Rs4.Fields("BTL2").Value) Then
                ProSinMdl01.Rs1.Fields("BTL2").Value = Trim(ProSinMdl01.Rs4.Fields("BTL2").Value)
            End If

            ' UPCBC and UPINV both start from the quotation price QUP. UP and QUP themselves were
            ' already copied in the loop.
            If Not IsDBNull(ProSinMdl01.Rs4.Fields("QUP").Value) Then
                ' UPCBC and UPINV each test QUP on their own, and each is left alone when QUP is
                ' null. A QUP of 0 is not null, so it is copied into both.
                ProSinMdl01.Rs1.Fields("UPCBC").Value = ProSinMdl01.Rs4.Fields("QUP").Value
            End If
            If Not IsDBNull(ProSinMdl01.Rs4.Fields("QUP").Value) Then
                ProSinMdl01.Rs1.Fields("UPINV").Value = ProSinMdl01.Rs4.Fields("QUP").Value
            End If
            ' BARCODENBR and NCMNBR are not among the names the loop copies. Only a QTTOPI
            ' conversion carries them over, so a plain PI or QT copy leaves them as they were in
            ' Rs1.
            If Not IsDBNull(ProSinMdl01.Rs4.Fields("BARCODENBR").Value) Then
                ' BARCODENBR is trimmed but not cut to 22 characters, unlike the number columns in
                ' the loop. A null leaves Rs1's value.
                ProSinMdl01.Rs1.Fields("BARCODENBR").Value = Trim(ProSinMdl01.Rs4.Fields("BARCODENBR").Value)
            End If

            ' NCMNBR is copied without Trim, unlike the other text columns. A value that trims to
            ' "Text2" is not copied, and Rs1 keeps its own.
            If Not IsDBNull(ProSinMdl01.Rs4.Fields("NCMNBR").Value) AndAlso Trim(ProSinMdl01.Rs4.Fields("NCMNBR").Value) <> "Text2" Then
                ' AndAlso keeps the Trim test from running when the value is null. The test
                ' compares the trimmed text, but the stored value keeps its spaces: " 1234 " is
                ' written as " 1234 ", and "  Text2 " is skipped just like "Text2".
                ProSinMdl01.Rs1.Fields("NCMNBR").Value = ProSinMdl01.Rs4.Fields("NCMNBR").Value
            End If

        End If
    End Sub
End Class
