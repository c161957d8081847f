' Pushes the current row of Rs5 down through its levels 4, 5 and 6, turning each non-blank
' component number at those levels into a quantity in the Rs1 table and a parent-child link in
' Rs27. For each level, the quantity is MPRPQ times the per-level factors from AQR01 up to that
' level. That amount is added to an existing Rs1 row when the level's BGN flag is "Y"; if there is
' no Rs1 row, a new one is built from the Rs4 row with the same number. A link row is then added
' to Rs27 when the level has a lower-level number and that pair is not yet stored. The three level
' blocks run in order and share the class fields MRPQ, LPRPQ and BGN4 to BGN6 and the positions of
' Rs1, Rs4 and Rs27, so Rs5 must already sit on the row to process.
Imports ADODB
Imports System.Math
Imports System.Data.OleDb
Partial Public Class FrmNoMrpMatOdrStm
    Inherits Form

    ''' <summary>
    ''' The levels are handled independently: a blank MAKENBR05 does not stop level 6 from running.
    ''' After the call, MRPQ and LPRPQ hold the quantity of the last non-blank level among 4, 5 and
    ''' 6. A BGN flag becomes "N" only when its level's row was accumulated into or created.
    ''' </summary>
    Sub MakeProcedure2()
        ' A blank or all-space number at level 4 skips everything for that level, including the
        ' Rs27 link, and leaves MRPQ and LPRPQ untouched.
        If Trim(Rs5.Fields("MAKENBR04").Value) <> "" Then
            ' Each factor goes through Format, which rounds it to at most four decimals and yields
            ' text that VB converts back to a number for the multiplication. For example, AQR04=2,
            ' MPRPQ=5, AQR03=3, AQR02=1 and AQR01=4 give MRPQ=2*5*3*1*4=120, and an AQR04 of
            ' 0.123456 would count as 0.1235.
            MRPQ = Format(Rs5.Fields("AQR04").Value, "####0.####") * MPRPQ * _
            Format(Rs5.Fields("AQR03").Value, "####0.####") * _
            Format(Rs5.Fields("AQR02").Value, "####0.####") * _
            Format(Rs5.Fields("AQR01").Value, "####0.####")
            ' LPRPQ follows MRPQ, so whichever level runs last decides the value both fields keep
            ' after the method returns.
            LPRPQ = MRPQ
            ' Rs1 is re-read before each search, so the seek sees the table as it now stands,
            ' including rows added earlier in this same call. The index is then set to MATNBR so
            ' that Seek matches on the material number.
            Rs1.Requery()
            Rs1.Index = "MATNBR"
            ' When no row matches, the cursor is left at EOF, and that is what the following test
            ' checks.
            Rs1.Seek(Rs5.Fields("MAKENBR04").Value)
            If Not Rs1.EOF Then
                ' An existing row only takes this level's quantity while BGN4 is "Y". Once it is
                ' "N", later passes add nothing to an existing row until the flag is set back to
                ' "Y".
                If BGN4 = "Y" Then
                    ' The stored BEODRQ is rounded to four decimals before MRPQ is added. For
                    ' example, 10.5 plus the 120 above gives 130.5.
                    Rs1.Fields("BEODRQ").Value = Format(Rs1.Fields("BEODRQ").Value, "####0.####") + MRPQ
                    ' The mark changes only from B1 to B1M or from M0 to BM. Any other mark,
                    ' including one already ending in M, stays as it is.
                    If Trim(Rs1.Fields("SFTMRK").Value) = "B1" Then
                        Rs1.Fields("SFTMRK").Value = "B1M"
                    Else
                        If Trim(Rs1.Fields("SFTMRK").Value) = "M0" Then
                            Rs1.Fields("SFTMRK").Value = "BM"
                        End If
                    End If
                    ' RPTMRK is set to "*" whenever an existing row receives an added quantity
                    ' here.
                    Rs1.Fields("RPTMRK").Value = "*"
                    Rs1.Update()
                    ' Clearing the flag after the update blocks a second addition for level 4 on a
                    ' later pass.
                    BGN4 = "N"
                End If
            Else
                ' Runs only when Rs1 has no row for the level-4 number. If Rs4 has no row for it
                ' either, nothing is written to Rs1, but the Rs27 step below still runs.
                Rs4.Requery()
                Rs4.Index = "MATNBR"
                Rs4.Seek(Rs5.Fields("MAKENBR04").Value)
                If Not Rs4.EOF Then
                    ' Every column of the new row is first given a neutral value so that none is
                    ' left empty when the row is saved.
                    Rs1.AddNew()
                    For Lti = 0 To Rs1.Fields.Count - 1
                        ' Fields whose type code is 202 get an empty string, and all other fields
                        ' get 0.
                        If Rs1.Fields(Lti).Type = 202 Then
                            Rs1.Fields(Lti).Value = ""
                        Else : Rs1.Fields(Lti).Value = 0
                        End If
                    Next
                    ' This first Update saves the defaulted row. The assignments that follow edit
                    ' that saved row, and the second Update at the end writes them.
                    Rs1.Update()
                    ' RecordCount is read after the row has been saved, so it counts the new row.
                    ' A table holding 10 rows beforehand gives ITMREC 11.
                    Rs1.Fields("ITMREC").Value = Rs1.RecordCount
                    ' The descriptive, dimensional and cost columns below are copied one by one
                    ' from the Rs4 master row that was found for the same number.
                    Rs1.Fields("MATNBR").Value = Rs4.Fields("MATNBR").Value
                    Rs1.Fields("NBR").Value = Rs4.Fields("NBR").Value
                    Rs1.Fields("OURNBR").Value = Rs4.Fields("OURNBR").Value
                    Rs1.Fields("GMODELNBR").Value = Rs4.Fields("GMODELNBR").Value
                    Rs1.Fields("GMAKENBR").Value = Rs4.Fields("GMAKENBR").Value
                    Rs1.Fields("BRAND").Value = Rs4.Fields("BRAND").Value
                    Rs1.Fields("YEA").Value = Rs4.Fields("YEA").Value
                    Rs1.Fields("DESCODE").Value = Rs4.Fields("DESCODE").Value
                    Rs1.Fields("CODE1TO3").Value = Rs4.Fields("CODE1TO3").Value
                    Rs1.Fields("MATCODE").Value = Rs4.Fields("MATCODE").Value
                    Rs1.Fields("MATNME01").Value = Rs4.Fields("MATNME01").Value
                    Rs1.Fields("MATNME02").Value = Rs4.Fields("MATNME02").Value
                    Rs1.Fields("MATNME03").Value = Rs4.Fields("MATNME03").Value
                    Rs1.Fields("MATNME04").Value = Rs4.Fields("MATNME04").Value
                    Rs1.Fields("MATNME05").Value = Rs4.Fields("MATNME05").Value
                    Rs1.Fields("MATNME06").Value = Rs4.Fields("MATNME06").Value
                    Rs1.Fields("MATNME07").Value = Rs4.Fields("MATNME07").Value
                    Rs1.Fields("MATNME08").Value = Rs4.Fields("MATNME08").Value
                    Rs1.Fields("MATNME09").Value = Rs4.Fields("MATNME09").Value
                    Rs1.Fields("MATNME10").Value = Rs4.Fields("MATNME10").Value
                    Rs1.Fields("MATNME11").Value = Rs4.Fields("MATNME11").Value
                    Rs1.Fields("MATNME12").Value = Rs4.Fields("MATNME12").Value
                    Rs1.Fields("MATNME13").Value = Rs4.Fields("MATNME13").Value
                    Rs1.Fields("MATNME14").Value = Rs4.Fields("MATNME14").Value
                    Rs1.Fields("MATNME15").Value = Rs4.Fields("MATNME15").Value
                    Rs1.Fields("MATNME16").Value = Rs4.Fields("MATNME16").Value
                    Rs1.Fields("MATNME17").Value = Rs4.Fields("MATNME17").Value
                    Rs1.Fields("MATNME18").Value = Rs4.Fields("MATNME18").Value
                    Rs1.Fields("MATNME19").Value = Rs4.Fields("MATNME19").Value
                    Rs1.Fields("MATNME20").Value = Rs4.Fields("MATNME20").Value
                    Rs1.Fields("MATNME21").Value = Rs4.Fields("MATNME21").Value
                    Rs1.Fields("MATNME22").Value = Rs4.Fields("MATNME22").Value
                    Rs1.Fields("MATNME23").Value = Rs4.Fields("MATNME23").Value
                    Rs1.Fields("MATNME24").Value = Rs4.Fields("MATNME24").Value
                    Rs1.Fields("MATNME25").Value = Rs4.Fields("MATNME25").Value
                    Rs1.Fields("MLEN").Value = Rs4.Fields("MLEN").Value
                    Rs1.Fields("MWID").Value = Rs4.Fields("MWID").Value
                    Rs1.Fields("MHIG").Value = Rs4.Fields("MHIG").Value
                    Rs1.Fields("GLEN").Value = Rs4.Fields("GLEN").Value
                    Rs1.Fields("GWID").Value = Rs4.Fields("GWID").Value
                    Rs1.Fields("GHIG").Value = Rs4.Fields("GHIG").Value
                    Rs1.Fields("TLEN").Value = Rs4.Fields("TLEN").Value
                    Rs1.Fields("TWID").Value = Rs4.Fields("TWID").Value
                    Rs1.Fields("THIG").Value = Rs4.Fields("THIG").Value
                    Rs1.Fields("MANW").Value = Rs4.Fields("MANW").Value
                    Rs1.Fields("MAGW").Value = Rs4.Fields("MAGW").Value
                    Rs1.Fields("MACST").Value = Rs4.Fields("MACST").Value
                    Rs1.Fields("NOWCST").Value = Rs4.Fields("NOWCST").Value
                    Rs1.Fields("MODELKIND").Value = Rs4.Fields("MODELKIND").Value
                    Rs1.Fields("MODELSTATUS").Value = Rs4.Fields("MODELSTATUS").Value
                    Rs1.Fields("CMBMODEL").Value = Rs4.Fields("CMBMODEL").Value
                    Rs1.Fields("CMBMODESTAT").Value = Rs4.Fields("CMBMODESTAT").Value
                    Rs1.Fields("CACTYPE").Value = Rs4.Fields("CACTYPE").Value
                    Rs1.Fields("PUNIT").Value = Rs4.Fields("PUNIT").Value
                    Rs1.Fields("ATTR").Value = Rs4.Fields("ATTR").Value
                    Rs1.Fields("PH").Value = Rs4.Fields("PH").Value
                    Rs1.Fields("MAMK").Value = Rs4.Fields("MAMK").Value
                    Rs1.Fields("AORB").Value = Rs4.Fields("AORB").Value
                    Rs1.Fields("CHKOK").Value = Rs4.Fields("CHKOK").Value
                    Rs1.Fields("SFCTY").Value = Rs4.Fields("SFCTY").Value
                    Rs1.Fields("SCST").Value = Rs4.Fields("SCST").Value
                    Rs1.Fields("SFN").Value = Rs4.Fields("SFN").Value
                    Rs1.Fields("SCSTDLR").Value = Rs4.Fields("SCSTDLR").Value
                    Rs1.Fields("STEP").Value = Rs4.Fields("STEP").Value
                    ' On a new row the quantity is assigned rather than added, because there is no
                    ' earlier amount to accumulate.
                    Rs1.Fields("BEODRQ").Value = MRPQ
                    Rs1.Fields("LSTKQ").Value = Rs4.Fields("LSTKQ").Value
                    Rs1.Fields("LPHQ").Value = Rs4.Fields("LPHQ").Value
                    ' The delivery dates, shipping mode and the PIN and packing fields are filled
                    ' only when CaseType is "NTU". Otherwise, those columns keep the neutral
                    ' values from the fill loop.
                    If CaseType = "NTU" Then
                        ' DLDTE is used only if it is a date and differs from the fixed date
                        ' literal in this test. With that value, DELDTE is left as it is.
                        If IsDate(DLDTE) And DLDTE <> #1/1/1900# Then
                            ' DELDTE only moves to an earlier date. A stored value of 0, which is
                            ' what the fill loop leaves in a numeric column, also lets DLDTE in.
                            If Rs1.Fields("DELDTE").Value > DLDTE Or Rs1.Fields("DELDTE").Value = 0 Then
                                Rs1.Fields("DELDTE").Value = DLDTE
                            End If
                        End If
                        ' ODDTE goes into SCHDEL by the same rule: only when it is earlier than
                        ' the stored value, or when the stored value is 0.
                        If IsDate(ODDTE) And ODDTE <> #1/1/1900# Then
                            If Rs1.Fields("SCHDEL").Value > ODDTE Or Rs1.Fields("SCHDEL").Value = 0 Then
                                Rs1.Fields("SCHDEL").Value = ODDTE
                            End If
                        End If
                        ' A non-blank AIROCEAN is kept unless SPMK1 is "A", which overrides it. A
                        ' blank AIROCEAN simply takes SPMK1, whatever it holds.
                        If Trim(Rs1.Fields("AIROCEAN").Value) <> "" Then
                            If Trim(SPMK1) = "A" Then
                                Rs1.Fields("AIROCEAN").Value = "A"
                            End If
                        Else
                            Rs1.Fields("AIROCEAN").Value = SPMK1
                        End If
                        ' PINBR takes the class-level PIN, while the packing quantity, country and
                        ' source columns come from Rs4.
                        Rs1.Fields("PINBR").Value = PIN
                        Rs1.Fields("STDPKQ").Value = Rs4.Fields("STDPKQ").Value
                        Rs1.Fields("IMPCNTY").Value = Rs4.Fields("IMPCNTY").Value
                        Rs1.Fields("FROMFA").Value = Rs4.Fields("FROMFA").Value
                    End If
                    ' LOWNBR records the next lower number listed for this level in Rs5.
                    Rs1.Fields("LOWNBR").Value = Rs5.Fields("LOWR04").Value
                    Rs1.Fields("MSTEP1").Value = Rs4.Fields("MSTEP1").Value
                    ' M4 marks a row created by the level-4 pass. The marks M5 and M6 below do the
                    ' same for the other levels.
                    Rs1.Fields("SFTMRK").Value = "M4"
                    Rs1.Update()
                    ' Setting the flag here means that a later level-4 pass for this number adds
                    ' to the row instead of creating it again.
                    BGN4 = "N"
                End If
            End If
            ' This runs whether or not Rs1 was changed above, but only when the level lists a
            ' lower-level number.
            If Trim(Rs5.Fields("LOWR04").Value) <> "" Then
                Rs27.Requery()
                Rs27.Index = "GMKNOLOW1"
                ' The search uses two values, the level-4 number and its lower number, for the
                ' two-part GMKNOLOW1 index.
                Rs27.Seek(New Object() {Rs5.Fields("MAKENBR04").Value, Rs5.Fields("LOWR04").Value})
                ' A link is added only when that pair is missing, so repeated calls do not
                ' duplicate it, and an existing link keeps its old quantities.
                If Rs27.EOF Then
                    Rs27.AddNew()
                    ' Same neutral fill as for Rs1: type code 202 gets an empty string and every
                    ' other field gets 0. There is no intermediate Update here, so the row is
                    ' saved once at the end.
                    For I17 = 0 To Rs27.Fields.Count - 1
                        If Rs27.Fields(I17).Type = 202 Then
                            Rs27.Fields(I17).Value = ""
                        Else : Rs27.Fields(I17).Value = 0
                        End If
                    Next
                    ' GMAKENBR and GAQ take this level's number and its own factor, and LOWR01
                    ' takes the lower number it points to.
                    Rs27.Fields("GMAKENBR").Value = Rs5.Fields("MAKENBR04").Value
                    Rs27.Fields("GAQ").Value = Rs5.Fields("AQR04").Value
                    Rs27.Fields("LOWR01").Value = Rs5.Fields("LOWR04").Value
                    ' LAQ1 takes the factor from the next level down (AQR05), not from level 4.
                    Rs27.Fields("LAQ1").Value = Rs5.Fields("AQR05").Value
                    ' UPNBR points back to the parent number one level up, MAKENBR03.
                    Rs27.Fields("UPNBR").Value = Rs5.Fields("MAKENBR03").Value
                    ' UPSTEP stores the parent's level number, which is one less than the level
                    ' being linked.
                    Rs27.Fields("UPSTEP").Value = 3
                    Rs27.Update()
                End If
            End If
        End If
        ' Level 5 repeats the level-4 steps with its own fields and its own flag, BGN5.
        If Trim(Rs5.Fields("MAKENBR05").Value) <> "" Then
            ' One more factor joins the product. Continuing the example with AQR05=0.5, MRPQ
            ' becomes 0.5*5*2*3*1*4=60, replacing the level-4 value.
            MRPQ = Format(Rs5.Fields("AQR05").Value, "####0.####") * MPRPQ * _
            Format(Rs5.Fields("AQR04").Value, "####0.####") * _
            Format(Rs5.Fields("AQR03").Value, "####0.####") * _
            Format(Rs5.Fields("AQR02").Value, "####0.####") * _
            Format(Rs5.Fields("AQR01").Value, "####0.####")
            LPRPQ = MRPQ
            ' This re-read also picks up any row that the level-4 pass just added.
            Rs1.Requery()
            Rs1.Index = "MATNBR"
            Rs1.Seek(Rs5.Fields("MAKENBR05").Value)
            If Not Rs1.EOF Then
                ' BGN5 controls level 5 on its own, so an existing row may receive this level's
                ' amount even when level 4 skipped its addition.
                If BGN5 = "Y" Then
                    ' The same four-decimal rounding is applied before the add. With a stored 7.25
                    ' and MRPQ 60, the result is 67.25.
                    Rs1.Fields("BEODRQ").Value = Format(Rs1.Fields("BEODRQ").Value, "####0.####") + MRPQ
                    If Trim(Rs1.Fields("SFTMRK").Value) = "B1" Then
                        Rs1.Fields("SFTMRK").Value = "B1M"
                    Else
                        If Trim(Rs1.Fields("SFTMRK").Value) = "M0" Then
                            Rs1.Fields("SFTMRK").Value = "BM"
                        End If
                    End If
                    Rs1.Fields("RPTMRK").Value = "*"
                    Rs1.Update()
                    BGN5 = "N"
                End If
            Else
                ' Runs when Rs1 has no row for MAKENBR05. A missing Rs4 row again means nothing is
                ' created.
                Rs4.Requery()
                Rs4.Index = "MATNBR"
                Rs4.Seek(Rs5.Fields("MAKENBR05").Value)
                If Not Rs4.EOF Then
                    ' Same neutral fill and intermediate save as in the level-4 block.
                    Rs1.AddNew()
                    For Lti = 0 To Rs1.Fields.Count - 1
                        If Rs1.Fields(Lti).Type = 202 Then
                            Rs1.Fields(Lti).Value = ""
                        Else : Rs1.Fields(Lti).Value = 0
                        End If
                    Next
                    Rs1.Update()
                    ' The number is taken after the first save, so it again counts the row being
                    ' built.
                    Rs1.Fields("ITMREC").Value = Rs1.RecordCount
                    Rs1.Fields("MATNBR").Value = Rs4.Fields("MATNBR").Value
                    Rs1.Fields("NBR").Value = Rs4.Fields("NBR").Value
                    Rs1.Fields("OURNBR").Value = Rs4.Fields("OURNBR").Value
                    Rs1.Fields("GMODELNBR").Value = Rs4.Fields("GMODELNBR").Value
                    Rs1.Fields("GMAKENBR").Value = Rs4.Fields("GMAKENBR").Value
                    Rs1.Fields("BRAND").Value = Rs4.Fields("BRAND").Value
                    Rs1.Fields("YEA").Value = Rs4.Fields("YEA").Value
                    Rs1.Fields("DESCODE").Value = Rs4.Fields("DESCODE").Value
                    Rs1.Fields("CODE1TO3").Value = Rs4.Fields("CODE1TO3").Value
                    Rs1.Fields("MATCODE").Value = Rs4.Fields("MATCODE").Value
                    Rs1.Fields("MATNME01").Value = Rs4.Fields("MATNME01").Value
                    Rs1.Fields("MATNME02").Value = Rs4.Fields("MATNME02").Value
                    Rs1.Fields("MATNME03").Value = Rs4.Fields("MATNME03").Value
                    Rs1.Fields("MATNME04").Value = Rs4.Fields("MATNME04").Value
                    Rs1.Fields("MATNME05").Value = Rs4.Fields("MATNME05").Value
                    Rs1.Fields("MATNME06").Value = Rs4.Fields("MATNME06").Value
                    Rs1.Fields("MATNME07").Value = Rs4.Fields("MATNME07").Value
                    Rs1.Fields("MATNME08").Value = Rs4.Fields("MATNME08").Value
                    Rs1.Fields("MATNME09").Value = Rs4.Fields("MATNME09").Value
                    Rs1.Fields("MATNME10").Value = Rs4.Fields("MATNME10").Value
                    Rs1.Fields("MATNME11").Value = Rs4.Fields("MATNME11").Value
                    Rs1.Fields("MATNME12").Value = Rs4.Fields("MATNME12").Value
                    Rs1.Fields("MATNME13").Value = Rs4.Fields("MATNME13").Value
                    Rs1.Fields("MATNME14").Value = Rs4.Fields("MATNME14").Value
                    Rs1.Fields("MATNME15").Value = Rs4.Fields("MATNME15").Value
                    Rs1.Fields("MATNME16").Value = Rs4.Fields("MATNME16").Value
                    Rs1.Fields("MATNME17").Value = Rs4.Fields("MATNME17").Value
                    Rs1.Fields("MATNME18").Value = Rs4.Fields("MATNME18").Value
                    Rs1.Fields("MATNME19").Value = Rs4.Fields("MATNME19").Value
                    Rs1.Fields("MATNME20").Value = Rs4.Fields("MATNME20").Value
                    Rs1.Fields("MATNME21").Value = Rs4.Fields("MATNME21").Value
                    Rs1.Fields("MATNME22").Value = Rs4.Fields("MATNME22").Value
                    Rs1.Fields("MATNME23").Value = Rs4.Fields("MATNME23").Value
                    Rs1.Fields("MATNME24").Value = Rs4.Fields("MATNME24").Value
                    Rs1.Fields("MATNME25").Value = Rs4.Fields("MATNME25").Value
                    Rs1.Fields("MLEN").Value = Rs4.Fields("MLEN").Value
                    Rs1.Fields("MWID").Value = Rs4.Fields("MWID").Value
                    Rs1.Fields("MHIG").Value = Rs4.Fields("MHIG").Value
                    Rs1.Fields("GLEN").Value = Rs4.Fields("GLEN").Value
                    Rs1.Fields("GWID").Value = Rs4.Fields("GWID").Value
                    Rs1.Fields("GHIG").Value = Rs4.Fields("GHIG").Value
                    Rs1.Fields("TLEN").Value = Rs4.Fields("TLEN").Value
                    Rs1.Fields("TWID").Value = Rs4.Fields("TWID").Value
                    Rs1.Fields("THIG").Value = Rs4.Fields("THIG").Value
                    Rs1.Fields("MANW").Value = Rs4.Fields("MANW").Value
                    Rs1.Fields("MAGW").Value = Rs4.Fields("MAGW").Value
                    Rs1.Fields("MACST").Value = Rs4.Fields("MACST").Value
                    Rs1.Fields("NOWCST").Value = Rs4.Fields("NOWCST").Value
                    Rs1.Fields("MODELKIND").Value = Rs4.Fields("MODELKIND").Value
                    Rs1.Fields("MODELSTATUS").Value = Rs4.Fields("MODELSTATUS").Value
                    Rs1.Fields("CMBMODEL").Value = Rs4.Fields("CMBMODEL").Value
                    Rs1.Fields("CMBMODESTAT").Value = Rs4.Fields("CMBMODESTAT").Value
                    Rs1.Fields("CACTYPE").Value = Rs4.Fields("CACTYPE").Value
                    Rs1.Fields("PUNIT").Value = Rs4.Fields("PUNIT").Value
                    Rs1.Fields("ATTR").Value = Rs4.Fields("ATTR").Value
                    Rs1.Fields("PH").Value = Rs4.Fields("PH").Value
                    Rs1.Fields("MAMK").Value = Rs4.Fields("MAMK").Value
                    Rs1.Fields("AORB").Value = Rs4.Fields("AORB").Value
                    Rs1.Fields("CHKOK").Value = Rs4.Fields("CHKOK").Value
                    Rs1.Fields("SFCTY").Value = Rs4.Fields("SFCTY").Value
                    Rs1.Fields("SCST").Value = Rs4.Fields("SCST").Value
                    Rs1.Fields("SFN").Value = Rs4.Fields("SFN").Value
                    Rs1.Fields("SCSTDLR").Value = Rs4.Fields("SCSTDLR").Value
                    Rs1.Fields("STEP").Value = Rs4.Fields("STEP").Value
                    ' The level-5 quantity from above is assigned to the new row.
                    Rs1.Fields("BEODRQ").Value = MRPQ
                    Rs1.Fields("LSTKQ").Value = Rs4.Fields("LSTKQ").Value
                    Rs1.Fields("LPHQ").Value = Rs4.Fields("LPHQ").Value
                    ' The same NTU-only rules apply: dates only move earlier or replace 0, and
                    ' SPMK1 fills a blank shipping mode.
                    If CaseType = "NTU" Then
                        If IsDate(DLDTE) And DLDTE <> #1/1/1900# Then
                            If Rs1.Fields("DELDTE").Value > DLDTE Or Rs1.Fields("DELDTE").Value = 0 Then
                                Rs1.Fields("DELDTE").Value = DLDTE
                            End If
                        End If
                        If IsDate(ODDTE) And ODDTE <> #1/1/1900# Then
                            If Rs1.Fields("SCHDEL").Value > ODDTE Or Rs1.Fields("SCHDEL").Value = 0 Then
                                Rs1.Fields("SCHDEL").Value = ODDTE
                            End If
                        End If
                        If Trim(Rs1.Fields("AIROCEAN").Value) <> "" Then
                            If Trim(SPMK1) = "A" Then
                                Rs1.Fields("AIROCEAN").Value = "A"
                            End If
                        Else
                            Rs1.Fields("AIROCEAN").Value = SPMK1
                        End If
                        Rs1.Fields("PINBR").Value = PIN
                        Rs1.Fields("STDPKQ").Value = Rs4.Fields("STDPKQ").Value
                        Rs1.Fields("IMPCNTY").Value = Rs4.Fields("IMPCNTY").Value
                        Rs1.Fields("FROMFA").Value = Rs4.Fields("FROMFA").Value
                    End If
                    ' LOWNBR points to the level-5 lower number, LOWR05.
                    Rs1.Fields("LOWNBR").Value = Rs5.Fields("LOWR05").Value
                    Rs1.Fields("MSTEP1").Value = Rs4.Fields("MSTEP1").Value
                    ' M5 tags the row as created by the level-5 pass.
                    Rs1.Fields("SFTMRK").Value = "M5"
                    Rs1.Update()
                    BGN5 = "N"
                End If
            End If
            ' A level-5 link is stored only when LOWR05 is non-blank.
            If Trim(Rs5.Fields("LOWR05").Value) <> "" Then
                Rs27.Requery()
                Rs27.Index = "GMKNOLOW1"
                ' Here the key pair is MAKENBR05 together with LOWR05.
                Rs27.Seek(New Object() {Rs5.Fields("MAKENBR05").Value, Rs5.Fields("LOWR05").Value})
                If Rs27.EOF Then
                    Rs27.AddNew()
                    For I17 = 0 To Rs27.Fields.Count - 1
                        If Rs27.Fields(I17).Type = 202 Then
                            Rs27.Fields(I17).Value = ""
                        Else : Rs27.Fields(I17).Value = 0
                        End If
                    Next
                    Rs27.Fields("GMAKENBR").Value = Rs5.Fields("MAKENBR05").Value
                    Rs27.Fields("GAQ").Value = Rs5.Fields("AQR05").Value
                    Rs27.Fields("LOWR01").Value = Rs5.Fields("LOWR05").Value
                    ' LAQ1 takes AQR06, the factor one level below level 5.
                    Rs27.Fields("LAQ1").Value = Rs5.Fields("AQR06").Value
                    ' The parent for level 5 is MAKENBR04.
                    Rs27.Fields("UPNBR").Value = Rs5.Fields("MAKENBR04").Value
                    ' UPSTEP 4 records the parent's level for a level-5 link.
                    Rs27.Fields("UPSTEP").Value = 4
                    Rs27.Update()
                End If
            End If
        End If
        ' Level 6 is the last block. Its product covers all six factors, so this block decides the
        ' final values of MRPQ and LPRPQ when its number is non-blank.
        If Trim(Rs5.Fields("MAKENBR06").Value) <> "" Then
            ' Continuing the example with AQR06=2 gives 2*5*0.5*2*3*1*4=120, since each factor is
            ' again rounded to four decimals.
            MRPQ = Format(Rs5.Fields("AQR06").Value, "####0.####") * MPRPQ * _
            Format(Rs5.Fields("AQR05").Value, "####0.####") * _
            Format(Rs5.Fields("AQR04").Value, "####0.####") * _
            Format(Rs5.Fields("AQR03").Value, "####0.####") * _
            Format(Rs5.Fields("AQR02").Value, "####0.####") * _
            Format(Rs5.Fields("AQR01").Value, "####0.####")
            LPRPQ = MRPQ
            Rs1.Requery()
            Rs1.Index = "MATNBR"
            Rs1.Seek(Rs5.Fields("MAKENBR06").Value)
            If Not Rs1.EOF Then
                ' BGN6 gates the addition into an existing level-6 row.
                If BGN6 = "Y" Then
                    ' For example, a stored 0 plus 120 leaves BEODRQ at 120. The SFTMRK and RPTMRK
                    ' changes follow the same rule as in the other levels.
                    Rs1.Fields("BEODRQ").Value = Format(Rs1.Fields("BEODRQ").Value, "####0.####") + MRPQ
                    If Trim(Rs1.Fields("SFTMRK").Value) = "B1" Then
                        Rs1.Fields("SFTMRK").Value = "B1M"
                    Else
                        If Trim(Rs1.Fields("SFTMRK").Value) = "M0" Then
                            Rs1.Fields("SFTMRK").Value = "BM"
                        End If
                    End If
                    Rs1.Fields("RPTMRK").Value = "*"

                    Rs1.Update()
                    BGN6 = "N"
                End If
            Else
                ' With no Rs1 row for MAKENBR06, the Rs4 row with that number supplies the new
                ' row, if Rs4 has one.
                Rs4.Requery()
                Rs4.Index = "MATNBR"
                Rs4.Seek(Rs5.Fields("MAKENBR06").Value)
                If Not Rs4.EOF Then
                    ' Same neutral fill and intermediate save as in the earlier levels.
                    Rs1.AddNew()
                    For Lti = 0 To Rs1.Fields.Count - 1
                        If Rs1.Fields(Lti).Type = 202 Then
                            Rs1.Fields(Lti).Value = ""
                        Else : Rs1.Fields(Lti).Value = 0
                        End If
                    Next
                    Rs1.Update()
                    ' ITMREC again takes the record count after the first save.
                    Rs1.Fields("ITMREC").Value = Rs1.RecordCount
                    Rs1.Fields("MATNBR").Value = Rs4.Fields("MATNBR").Value
                    Rs1.Fields("NBR").Value = Rs4.Fields("NBR").Value
                    Rs1.Fields("OURNBR").Value = Rs4.Fields("OURNBR").Value
                    Rs1.Fields("GMODELNBR").Value = Rs4.Fields("GMODELNBR").Value
                    Rs1.Fields("GMAKENBR").Value = Rs4.Fields("GMAKENBR").Value
                    Rs1.Fields("BRAND").Value = Rs4.Fields("BRAND").Value
                    Rs1.Fields("YEA").Value = Rs4.Fields("YEA").Value
                    Rs1.Fields("DESCODE").Value = Rs4.Fields("DESCODE").Value
                    Rs1.Fields("CODE1TO3").Value = Rs4.Fields("CODE1TO3").Value
                    Rs1.Fields("MATCODE").Value = Rs4.Fields("MATCODE").Value
                    Rs1.Fields("MATNME01").Value = Rs4.Fields("MATNME01").Value
                    Rs1.Fields("MATNME02").Value = Rs4.Fields("MATNME02").Value
                    Rs1.Fields("MATNME03").Value = Rs4.Fields("MATNME03").Value
                    Rs1.Fields("MATNME04").Value = Rs4.Fields("MATNME04").Value
                    Rs1.Fields("MATNME05").Value = Rs4.Fields("MATNME05").Value
                    Rs1.Fields("MATNME06").Value = Rs4.Fields("MATNME06").Value
                    Rs1.Fields("MATNME07").Value = Rs4.Fields("MATNME07").Value
                    Rs1.Fields("MATNME08").Value = Rs4.Fields("MATNME08").Value
                    Rs1.Fields("MATNME09").Value = Rs4.Fields("MATNME09").Value
                    Rs1.Fields("MATNME10").Value = Rs4.Fields("MATNME10").Value
                    Rs1.Fields("MATNME11").Value = Rs4.Fields("MATNME11").Value
                    Rs1.Fields("MATNME12").Value = Rs4.Fields("MATNME12").Value
                    Rs1.Fields("MATNME13").Value = Rs4.Fields("MATNME13").Value
                    Rs1.Fields("MATNME14").Value = Rs4.Fields("MATNME14").Value
                    Rs1.Fields("MATNME15").Value = Rs4.Fields("MATNME15").Value
                    Rs1.Fields("MATNME16").Value = Rs4.Fields("MATNME16").Value
                    Rs1.Fields("MATNME17").Value = Rs4.Fields("MATNME17").Value
                    Rs1.Fields("MATNME18").Value = Rs4.Fields("MATNME18").Value
                    Rs1.Fields("MATNME19").Value = Rs4.Fields("MATNME19").Value
                    Rs1.Fields("MATNME20").Value = Rs4.Fields("MATNME20").Value
                    Rs1.Fields("MATNME21").Value = Rs4.Fields("MATNME21").Value
                    Rs1.Fields("MATNME22").Value = Rs4.Fields("MATNME22").Value
                    Rs1.Fields("MATNME23").Value = Rs4.Fields("MATNME23").Value
                    Rs1.Fields("MATNME24").Value = Rs4.Fields("MATNME24").Value
                    Rs1.Fields("MATNME25").Value = Rs4.Fields("MATNME25").Value
                    Rs1.Fields("MLEN").Value = Rs4.Fields("MLEN").Value
                    Rs1.Fields("MWID").Value = Rs4.Fields("MWID").Value
                    Rs1.Fields("MHIG").Value = Rs4.Fields("MHIG").Value
                    Rs1.Fields("GLEN").Value = Rs4.Fields("GLEN").Value
                    Rs1.Fields("GWID").Value = Rs4.Fields("GWID").Value
                    Rs1.Fields("GHIG").Value = Rs4.Fields("GHIG").Value
                    Rs1.Fields("TLEN").Value = Rs4.Fields("TLEN").Value
                    Rs1.Fields("TWID").Value = Rs4.Fields("TWID").Value
                    Rs1.Fields("THIG").Value = Rs4.Fields("THIG").Value
                    Rs1.Fields("MANW").Value = Rs4.Fields("MANW").Value
                    Rs1.Fields("MAGW").Value = Rs4.Fields("MAGW").Value
                    Rs1.Fields("MACST").Value = Rs4.Fields("MACST").Value
                    Rs1.Fields("NOWCST").Value = Rs4.Fields("NOWCST").Value
                    Rs1.Fields("MODELKIND").Value = Rs4.Fields("MODELKIND").Value
                    Rs1.Fields("MODELSTATUS").Value = Rs4.Fields("MODELSTATUS").Value
                    Rs1.Fields("CMBMODEL").Value = Rs4.Fields("CMBMODEL").Value
                    Rs1.Fields("CMBMODESTAT").Value = Rs4.Fields("CMBMODESTAT").Value
                    Rs1.Fields("CACTYPE").Value = Rs4.Fields("CACTYPE").Value
                    Rs1.Fields("PUNIT").Value = Rs4.Fields("PUNIT").Value
                    Rs1.Fields("ATTR").Value = Rs4.Fields("ATTR").Value
                    Rs1.Fields("PH").Value = Rs4.Fields("PH").Value
                    Rs1.Fields("MAMK").Value = Rs4.Fields("MAMK").Value
                    Rs1.Fields("AORB").Value = Rs4.Fields("AORB").Value
                    Rs1.Fields("CHKOK").Value = Rs4.Fields("CHKOK").Value
                    Rs1.Fields("SFCTY").Value = Rs4.Fields("SFCTY").Value
                    Rs1.Fields("SCST").Value = Rs4.Fields("SCST").Value
                    Rs1.Fields("SFN").Value = Rs4.Fields("SFN").Value
                    Rs1.Fields("SCSTDLR").Value = Rs4.Fields("SCSTDLR").Value
                    Rs1.Fields("STEP").Value = Rs4.Fields("STEP").Value
                    ' The new level-6 row receives the six-factor quantity.
                    Rs1.Fields("BEODRQ").Value = MRPQ
                    Rs1.Fields("LSTKQ").Value = Rs4.Fields("LSTKQ").Value
                    Rs1.Fields("LPHQ").Value = Rs4.Fields("LPHQ").Value
                    ' The same NTU-only date, shipping-mode and packing rules as in levels 4 and
                    ' 5.
                    If CaseType = "NTU" Then
                        If IsDate(DLDTE) And DLDTE <> #1/1/1900# Then
                            If Rs1.Fields("DELDTE").Value > DLDTE Or Rs1.Fields("DELDTE").Value = 0 Then
                                Rs1.Fields("DELDTE").Value = DLDTE
                            End If
                        End If
                        If IsDate(ODDTE) And ODDTE <> #1/1/1900# Then
                            If Rs1.Fields("SCHDEL").Value > ODDTE Or Rs1.Fields("SCHDEL").Value = 0 Then
                                Rs1.Fields("SCHDEL").Value = ODDTE
                            End If
                        End If
                        If Trim(Rs1.Fields("AIROCEAN").Value) <> "" Then
                            If Trim(SPMK1) = "A" Then
                                Rs1.Fields("AIROCEAN").Value = "A"
                            End If
                        Else
                            Rs1.Fields("AIROCEAN").Value = SPMK1
                        End If
                        Rs1.Fields("PINBR").Value = PIN
                        Rs1.Fields("STDPKQ").Value = Rs4.Fields("STDPKQ").Value
                        Rs1.Fields("IMPCNTY").Value = Rs4.Fields("IMPCNTY").Value
                        Rs1.Fields("FROMFA").Value = Rs4.Fields("FROMFA").Value
                    End If
                    ' LOWNBR points to LOWR06.
                    Rs1.Fields("LOWNBR").Value = Rs5.Fields("LOWR06").Value
                    Rs1.Fields("MSTEP1").Value = Rs4.Fields("MSTEP1").Value
                    ' M6 tags the row as created by the level-6 pass.
                    Rs1.Fields("SFTMRK").Value = "M6"
                    Rs1.Update()
                    BGN6 = "N"
                End If
            End If
            ' A level-6 link is stored only when LOWR06 is non-blank.
            If Trim(Rs5.Fields("LOWR06").Value) <> "" Then
                Rs27.Requery()
                Rs27.Index = "GMKNOLOW1"
                ' Here the key pair is MAKENBR06 together with LOWR06.
                Rs27.Seek(New Object() {Rs5.Fields("MAKENBR06").Value, Rs5.Fields("LOWR06").Value})
                If Rs27.EOF Then
                    Rs27.AddNew()
                    For I17 = 0 To Rs27.Fields.Count - 1
                        If Rs27.Fields(I17).Type = 202 Then
                            Rs27.Fields(I17).Value = ""
                        Else : Rs27.Fields(I17).Value = 0
                        End If
                    Next
                    Rs27.Fields("GMAKENBR").Value = Rs5.Fields("MAKENBR06").Value
                    Rs27.Fields("GAQ").Value = Rs5.Fields("AQR06").Value
                    Rs27.Fields("LOWR01").Value = Rs5.Fields("LOWR06").Value
                    ' LAQ1 reads AQR07, the factor one level below level 6, so Rs5 needs that
                    ' column even though no level 7 is processed here.
                    Rs27.Fields("LAQ1").Value = Rs5.Fields("AQR07").Value
                    ' The parent for level 6 is MAKENBR05.
                    Rs27.Fields("UPNBR").Value = Rs5.Fields("MAKENBR05").Value
                    ' UPSTEP 5 records the parent's level for a level-6 link.
                    Rs27.Fields("UPSTEP").Value = 5
                    Rs27.Update()
                End If
            End If
        End If
    End Sub
End Class
