' Copies one record, column by column, from the current row of the ADO recordset Rs15 into the
' current row of Rs18, using the same column name on both sides. Both recordsets are members of
' the form and must already be open and positioned on a row before the copy runs. Rs15 is only
' read and Rs18 is only written. No row is added, moved or saved here, so the caller decides
' whether Rs18 sits on a new or an existing row and must commit the edit afterwards.
#Region "Imports"
Imports ADODB
#End Region

Partial Public Class ExpPiQtStm2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Assigns each listed column of Rs18 in a fixed sequence, with no checks or error handling
    ''' between steps. In ADO, setting a field's Value on the current row starts an edit on that
    ''' row. Update is never called here, so every value stays pending until the caller commits it
    ''' with Update or throws it away with CancelUpdate. Columns of Rs18 that are not named below
    ''' keep whatever the row already held, such as defaults on a freshly added row.
    ''' </summary>
    Public Sub PIRCOldFieldsToNewFields()
        ' Each side is read from its current record, so if Rs15 is at BOF or EOF the first read
        ' raises an error before anything is written. Fields are looked up by name, so a column
        ' missing from either recordset raises an error at that assignment. Nothing is rolled
        ' back: if Rs18 lacked CSODR, PINUMBER and ODRNBR would already sit in its pending edit
        ' when the third assignment fails.
        Rs18.Fields("PINUMBER").Value = Rs15.Fields("PINUMBER").Value
        Rs18.Fields("ODRNBR").Value = Rs15.Fields("ODRNBR").Value
        Rs18.Fields("CSODR").Value = Rs15.Fields("CSODR").Value
        ' Values pass across as they are, including DBNull. A null in Rs15 becomes a null in Rs18,
        ' so a destination column that refuses nulls fails either here or when the row is
        ' committed.
        Rs18.Fields("DATE").Value = Rs15.Fields("DATE").Value
        Rs18.Fields("CUSTOMER").Value = Rs15.Fields("CUSTOMER").Value
        Rs18.Fields("LCCSTM").Value = Rs15.Fields("LCCSTM").Value
        Rs18.Fields("TLE").Value = Rs15.Fields("TLE").Value
        Rs18.Fields("ADDRESS").Value = Rs15.Fields("ADDRESS").Value
        Rs18.Fields("LCADA").Value = Rs15.Fields("LCADA").Value
        Rs18.Fields("CITY").Value = Rs15.Fields("CITY").Value
        Rs18.Fields("LCADB").Value = Rs15.Fields("LCADB").Value
        Rs18.Fields("COUNTRY").Value = Rs15.Fields("COUNTRY").Value
        ' ADO converts each value to the destination column's type. A value the Rs18 column cannot
        ' hold, by type or by size, can raise an error at this assignment rather than further on.
        Rs18.Fields("TERMS").Value = Rs15.Fields("TERMS").Value
        Rs18.Fields("PTERM").Value = Rs15.Fields("PTERM").Value
        Rs18.Fields("HEAD").Value = Rs15.Fields("HEAD").Value
        Rs18.Fields("RATE").Value = Rs15.Fields("RATE").Value
        Rs18.Fields("QRAT").Value = Rs15.Fields("QRAT").Value
        Rs18.Fields("QPFT").Value = Rs15.Fields("QPFT").Value
        Rs18.Fields("QDLR").Value = Rs15.Fields("QDLR").Value
        Rs18.Fields("QCAC").Value = Rs15.Fields("QCAC").Value
        Rs18.Fields("FREIGHT").Value = Rs15.Fields("FREIGHT").Value
        Rs18.Fields("AM").Value = Rs15.Fields("AM").Value
        Rs18.Fields("MRP").Value = Rs15.Fields("MRP").Value
        Rs18.Fields("TYPE").Value = Rs15.Fields("TYPE").Value
        Rs18.Fields("MAKER").Value = Rs15.Fields("MAKER").Value
        Rs18.Fields("KEYIN").Value = Rs15.Fields("KEYIN").Value
        Rs18.Fields("PUMRK").Value = Rs15.Fields("PUMRK").Value
        Rs18.Fields("SHMK").Value = Rs15.Fields("SHMK").Value
        Rs18.Fields("INSTK").Value = Rs15.Fields("INSTK").Value
        Rs18.Fields("OTMKA").Value = Rs15.Fields("OTMKA").Value
        Rs18.Fields("OTMKB").Value = Rs15.Fields("OTMKB").Value
        Rs18.Fields("TODRNBR").Value = Rs15.Fields("TODRNBR").Value
        Rs18.Fields("ODRDTE").Value = Rs15.Fields("ODRDTE").Value
        Rs18.Fields("DELDTE").Value = Rs15.Fields("DELDTE").Value
        Rs18.Fields("NODRDTE").Value = Rs15.Fields("NODRDTE").Value
        Rs18.Fields("NDELDTE").Value = Rs15.Fields("NDELDTE").Value
        ' The numbered runs are spelled out one column at a time and are not generated from a
        ' loop. Adding TERM11, for example, means adding a line here, and the matching column must
        ' exist in both recordsets.
        Rs18.Fields("TERM1").Value = Rs15.Fields("TERM1").Value
        Rs18.Fields("TERM2").Value = Rs15.Fields("TERM2").Value
        Rs18.Fields("TERM3").Value = Rs15.Fields("TERM3").Value
        Rs18.Fields("TERM4").Value = Rs15.Fields("TERM4").Value
        Rs18.Fields("TERM5").Value = Rs15.Fields("TERM5").Value
        Rs18.Fields("TERM6").Value = Rs15.Fields("TERM6").Value
        Rs18.Fields("TERM7").Value = Rs15.Fields("TERM7").Value
        Rs18.Fields("TERM8").Value = Rs15.Fields("TERM8").Value
        Rs18.Fields("TERM9").Value = Rs15.Fields("TERM9").Value
        Rs18.Fields("TERM10").Value = Rs15.Fields("TERM10").Value
        ' SHMK1 through SHMK10 are columns separate from the plain SHMK copied earlier, and each
        ' is assigned on its own. A gap in the numbering on either table shows up only as a
        ' runtime error naming that column.
        Rs18.Fields("SHMK1").Value = Rs15.Fields("SHMK1").Value
        Rs18.Fields("SHMK2").Value = Rs15.Fields("SHMK2").Value
        Rs18.Fields("SHMK3").Value = Rs15.Fields("SHMK3").Value
        Rs18.Fields("SHMK4").Value = Rs15.Fields("SHMK4").Value
        Rs18.Fields("SHMK5").Value = Rs15.Fields("SHMK5").Value
        Rs18.Fields("SHMK6").Value = Rs15.Fields("SHMK6").Value
        Rs18.Fields("SHMK7").Value = Rs15.Fields("SHMK7").Value
        Rs18.Fields("SHMK8").Value = Rs15.Fields("SHMK8").Value
        Rs18.Fields("SHMK9").Value = Rs15.Fields("SHMK9").Value
        Rs18.Fields("SHMK10").Value = Rs15.Fields("SHMK10").Value
        ' SDMK1 through SDMK10 follow the same ten-column pattern as the SHMK run just above.
        Rs18.Fields("SDMK1").Value = Rs15.Fields("SDMK1").Value
        Rs18.Fields("SDMK2").Value = Rs15.Fields("SDMK2").Value
        Rs18.Fields("SDMK3").Value = Rs15.Fields("SDMK3").Value
        Rs18.Fields("SDMK4").Value = Rs15.Fields("SDMK4").Value
        Rs18.Fields("SDMK5").Value = Rs15.Fields("SDMK5").Value
        Rs18.Fields("SDMK6").Value = Rs15.Fields("SDMK6").Value
        Rs18.Fields("SDMK7").Value = Rs15.Fields("SDMK7").Value
        Rs18.Fields("SDMK8").Value = Rs15.Fields("SDMK8").Value
        Rs18.Fields("SDMK9").Value = Rs15.Fields("SDMK9").Value
        Rs18.Fields("SDMK10").Value = Rs15.Fields("SDMK10").Value
        ' This run covers OLN11 through OLN50, which is 40 assignments. It starts at 11, so no OLN
        ' column numbered below 11 is copied by this method.
        Rs18.Fields("OLN11").Value = Rs15.Fields("OLN11").Value
        Rs18.Fields("OLN12").Value = Rs15.Fields("OLN12").Value
        Rs18.Fields("OLN13").Value = Rs15.Fields("OLN13").Value
        Rs18.Fields("OLN14").Value = Rs15.Fields("OLN14").Value
        Rs18.Fields("OLN15").Value = Rs15.Fields("OLN15").Value
        Rs18.Fields("OLN16").Value = Rs15.Fields("OLN16").Value
        Rs18.Fields("OLN17").Value = Rs15.Fields("OLN17").Value
        Rs18.Fields("OLN18").Value = Rs15.Fields("OLN18").Value
        Rs18.Fields("OLN19").Value = Rs15.Fields("OLN19").Value
        Rs18.Fields("OLN20").Value = Rs15.Fields("OLN20").Value
        Rs18.Fields("OLN21").Value = Rs15.Fields("OLN21").Value
        Rs18.Fields("OLN22").Value = Rs15.Fields("OLN22").Value
        Rs18.Fields("OLN23").Value = Rs15.Fields("OLN23").Value
        Rs18.Fields("OLN24").Value = Rs15.Fields("OLN24").Value
        Rs18.Fields("OLN25").Value = Rs15.Fields("OLN25").Value
        Rs18.Fields("OLN26").Value = Rs15.Fields("OLN26").Value
        Rs18.Fields("OLN27").Value = Rs15.Fields("OLN27").Value
        Rs18.Fields("OLN28").Value = Rs15.Fields("OLN28").Value
        Rs18.Fields("OLN29").Value = Rs15.Fields("OLN29").Value
        Rs18.Fields("OLN30").Value = Rs15.Fields("OLN30").Value
        Rs18.Fields("OLN31").Value = Rs15.Fields("OLN31").Value
        Rs18.Fields("OLN32").Value = Rs15.Fields("OLN32").Value
        Rs18.Fields("OLN33").Value = Rs15.Fields("OLN33").Value
        Rs18.Fields("OLN34").Value = Rs15.Fields("OLN34").Value
        Rs18.Fields("OLN35").Value = Rs15.Fields("OLN35").Value
        Rs18.Fields("OLN36").Value = Rs15.Fields("OLN36").Value
        Rs18.Fields("OLN37").Value = Rs15.Fields("OLN37").Value
        Rs18.Fields("OLN38").Value = Rs15.Fields("OLN38").Value
        Rs18.Fields("OLN39").Value = Rs15.Fields("OLN39").Value
        Rs18.Fields("OLN40").Value = Rs15.Fields("OLN40").Value
        Rs18.Fields("OLN41").Value = Rs15.Fields("OLN41").Value
        Rs18.Fields("OLN42").Value = Rs15.Fields("OLN42").Value
        Rs18.Fields("OLN43").Value = Rs15.Fields("OLN43").Value
        Rs18.Fields("OLN44").Value = Rs15.Fields("OLN44").Value
        Rs18.Fields("OLN45").Value = Rs15.Fields("OLN45").Value
        Rs18.Fields("OLN46").Value = Rs15.Fields("OLN46").Value
        Rs18.Fields("OLN47").Value = Rs15.Fields("OLN47").Value
        Rs18.Fields("OLN48").Value = Rs15.Fields("OLN48").Value
        Rs18.Fields("OLN49").Value = Rs15.Fields("OLN49").Value
        Rs18.Fields("OLN50").Value = Rs15.Fields("OLN50").Value
        ' No assignment reads from Rs18, so the order of the lines does not affect the result.
        ' Lines can be reordered or grouped freely as long as every name still matches both
        ' schemas.
        Rs18.Fields("FOBA").Value = Rs15.Fields("FOBA").Value
        Rs18.Fields("FRTA").Value = Rs15.Fields("FRTA").Value
        Rs18.Fields("ISUA").Value = Rs15.Fields("ISUA").Value
        Rs18.Fields("CIFA").Value = Rs15.Fields("CIFA").Value
        ' OTPN1 through OTPN6 and the OTPNA run that follows are six columns each. The same
        ' six-per-run shape repeats for OTDE and OTDEA.
        Rs18.Fields("OTPN1").Value = Rs15.Fields("OTPN1").Value
        Rs18.Fields("OTPN2").Value = Rs15.Fields("OTPN2").Value
        Rs18.Fields("OTPN3").Value = Rs15.Fields("OTPN3").Value
        Rs18.Fields("OTPN4").Value = Rs15.Fields("OTPN4").Value
        Rs18.Fields("OTPN5").Value = Rs15.Fields("OTPN5").Value
        Rs18.Fields("OTPN6").Value = Rs15.Fields("OTPN6").Value
        Rs18.Fields("OTPNA1").Value = Rs15.Fields("OTPNA1").Value
        Rs18.Fields("OTPNA2").Value = Rs15.Fields("OTPNA2").Value
        Rs18.Fields("OTPNA3").Value = Rs15.Fields("OTPNA3").Value
        Rs18.Fields("OTPNA4").Value = Rs15.Fields("OTPNA4").Value
        Rs18.Fields("OTPNA5").Value = Rs15.Fields("OTPNA5").Value
        Rs18.Fields("OTPNA6").Value = Rs15.Fields("OTPNA6").Value
        Rs18.Fields("OTDE1").Value = Rs15.Fields("OTDE1").Value
        Rs18.Fields("OTDE2").Value = Rs15.Fields("OTDE2").Value
        Rs18.Fields("OTDE3").Value = Rs15.Fields("OTDE3").Value
        Rs18.Fields("OTDE4").Value = Rs15.Fields("OTDE4").Value
        Rs18.Fields("OTDE5").Value = Rs15.Fields("OTDE5").Value
        Rs18.Fields("OTDE6").Value = Rs15.Fields("OTDE6").Value
        Rs18.Fields("OTDEA1").Value = Rs15.Fields("OTDEA1").Value
        Rs18.Fields("OTDEA2").Value = Rs15.Fields("OTDEA2").Value
        Rs18.Fields("OTDEA3").Value = Rs15.Fields("OTDEA3").Value
        Rs18.Fields("OTDEA4").Value = Rs15.Fields("OTDEA4").Value
        Rs18.Fields("OTDEA5").Value = Rs15.Fields("OTDEA5").Value
        Rs18.Fields("OTDEA6").Value = Rs15.Fields("OTDEA6").Value
        Rs18.Fields("FOBI").Value = Rs15.Fields("FOBI").Value
        Rs18.Fields("FRTI").Value = Rs15.Fields("FRTI").Value
        Rs18.Fields("ISUI").Value = Rs15.Fields("ISUI").Value
        Rs18.Fields("CIFI").Value = Rs15.Fields("CIFI").Value
        Rs18.Fields("OTPI1").Value = Rs15.Fields("OTPI1").Value
        Rs18.Fields("OTPI2").Value = Rs15.Fields("OTPI2").Value
        Rs18.Fields("OTPI3").Value = Rs15.Fields("OTPI3").Value
        Rs18.Fields("OTPI4").Value = Rs15.Fields("OTPI4").Value
        Rs18.Fields("OTPI5").Value = Rs15.Fields("OTPI5").Value
        Rs18.Fields("OTPI6").Value = Rs15.Fields("OTPI6").Value
        Rs18.Fields("OTPIA1").Value = Rs15.Fields("OTPIA1").Value
        Rs18.Fields("OTPIA2").Value = Rs15.Fields("OTPIA2").Value
        Rs18.Fields("OTPIA3").Value = Rs15.Fields("OTPIA3").Value
        Rs18.Fields("OTPIA4").Value = Rs15.Fields("OTPIA4").Value
        Rs18.Fields("OTPIA5").Value = Rs15.Fields("OTPIA5").Value
        Rs18.Fields("OTPIA6").Value = Rs15.Fields("OTPIA6").Value
        Rs18.Fields("OTDI1").Value = Rs15.Fields("OTDI1").Value
        Rs18.Fields("OTDI2").Value = Rs15.Fields("OTDI2").Value
        Rs18.Fields("OTDI3").Value = Rs15.Fields("OTDI3").Value
        Rs18.Fields("OTDI4").Value = Rs15.Fields("OTDI4").Value
        Rs18.Fields("OTDI5").Value = Rs15.Fields("OTDI5").Value
        Rs18.Fields("OTDI6").Value = Rs15.Fields("OTDI6").Value
        Rs18.Fields("OTDIA1").Value = Rs15.Fields("OTDIA1").Value
        Rs18.Fields("OTDIA2").Value = Rs15.Fields("OTDIA2").Value
        Rs18.Fields("OTDIA3").Value = Rs15.Fields("OTDIA3").Value
        Rs18.Fields("OTDIA4").Value = Rs15.Fields("OTDIA4").Value
        Rs18.Fields("OTDIA5").Value = Rs15.Fields("OTDIA5").Value
        Rs18.Fields("OTDIA6").Value = Rs15.Fields("OTDIA6").Value
        ' From here on, the columns are single names rather than numbered runs. Each must still
        ' exist under exactly this spelling in both recordsets.
        Rs18.Fields("LSTRM").Value = Rs15.Fields("LSTRM").Value
        Rs18.Fields("UDLR").Value = Rs15.Fields("UDLR").Value
        Rs18.Fields("SHDT").Value = Rs15.Fields("SHDT").Value
        Rs18.Fields("VESSEL").Value = Rs15.Fields("VESSEL").Value
        Rs18.Fields("SHPRT").Value = Rs15.Fields("SHPRT").Value
        Rs18.Fields("TRSPT").Value = Rs15.Fields("TRSPT").Value
        Rs18.Fields("DESTN").Value = Rs15.Fields("DESTN").Value
        Rs18.Fields("DESA").Value = Rs15.Fields("DESA").Value
        Rs18.Fields("DESB").Value = Rs15.Fields("DESB").Value
        Rs18.Fields("LCID").Value = Rs15.Fields("LCID").Value
        Rs18.Fields("LCOPDT").Value = Rs15.Fields("LCOPDT").Value
        Rs18.Fields("LCBK").Value = Rs15.Fields("LCBK").Value
        Rs18.Fields("LIDMK").Value = Rs15.Fields("LIDMK").Value
        ' INT11 through INT14 are four columns, starting at 11 like the OLN run. Nothing numbered
        ' below 11 under this prefix is copied.
        Rs18.Fields("INT11").Value = Rs15.Fields("INT11").Value
        Rs18.Fields("INT12").Value = Rs15.Fields("INT12").Value
        Rs18.Fields("INT13").Value = Rs15.Fields("INT13").Value
        Rs18.Fields("INT14").Value = Rs15.Fields("INT14").Value
        ' The lookup by name is not case sensitive in ADO, but the name still has to match the
        ' column as the recordset exposes it. A renamed or aliased column in the Rs15 query breaks
        ' the copy at that line.
        Rs18.Fields("BLNBR").Value = Rs15.Fields("BLNBR").Value
        Rs18.Fields("INDT").Value = Rs15.Fields("INDT").Value
        Rs18.Fields("INNBR").Value = Rs15.Fields("INNBR").Value
        Rs18.Fields("PKGS1").Value = Rs15.Fields("PKGS1").Value
        Rs18.Fields("PKGS2").Value = Rs15.Fields("PKGS2").Value
        Rs18.Fields("PKCBC").Value = Rs15.Fields("PKCBC").Value
        Rs18.Fields("WTCBC").Value = Rs15.Fields("WTCBC").Value
        Rs18.Fields("PKINV").Value = Rs15.Fields("PKINV").Value
        Rs18.Fields("WTINV").Value = Rs15.Fields("WTINV").Value
        Rs18.Fields("PKNOS").Value = Rs15.Fields("PKNOS").Value
        Rs18.Fields("LCNO").Value = Rs15.Fields("LCNO").Value
        Rs18.Fields("BCTRM").Value = Rs15.Fields("BCTRM").Value
        Rs18.Fields("BCTM1").Value = Rs15.Fields("BCTM1").Value
        Rs18.Fields("BCTM2").Value = Rs15.Fields("BCTM2").Value
        ' A failure anywhere in this tail leaves every earlier column already written into Rs18's
        ' pending edit. A caller that traps the error should cancel the edit rather than commit a
        ' half-copied row.
        Rs18.Fields("BATCH").Value = Rs15.Fields("BATCH").Value
        Rs18.Fields("ACODR").Value = Rs15.Fields("ACODR").Value
        Rs18.Fields("INSUR").Value = Rs15.Fields("INSUR").Value
        Rs18.Fields("OTRODR").Value = Rs15.Fields("OTRODR").Value
        Rs18.Fields("INDT2").Value = Rs15.Fields("INDT2").Value
        Rs18.Fields("ADDR2").Value = Rs15.Fields("ADDR2").Value
        Rs18.Fields("LCADC").Value = Rs15.Fields("LCADC").Value
        Rs18.Fields("DESC").Value = Rs15.Fields("DESC").Value
        Rs18.Fields("DESD").Value = Rs15.Fields("DESD").Value
        Rs18.Fields("DESE").Value = Rs15.Fields("DESE").Value
        ' This is the last assignment. When it completes, Rs18's current row holds every listed
        ' value from Rs15, still uncommitted, and Rs15's position is unchanged.
        Rs18.Fields("DESF").Value = Rs15.Fields("DESF").Value
    End Sub

End Class
