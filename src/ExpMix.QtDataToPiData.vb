' Copies one row of values from the recordset Rs4 into the current row of Rs1. Which columns are
' copied depends on what Rs4 actually contains and on the mode string PIQT. A single loop walks
' Rs4's fields and writes each recognized name to the Rs1 column of the same name. It usually
' skips nulls and trims text, and it renumbers or cleans a few columns through WildChrChk. When
' PIQT is "QTTOPI", a second step after the loop maps several source columns onto target columns
' with different names. Both recordsets must already sit on the rows to read and write, and the
' method itself never calls Update on Rs1.
Imports ADODB
Imports ADOX
Imports JRO
Partial Public Class ExpMix
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Nearly every copy is guarded by a null test, so a null source value leaves whatever Rs1
    ''' already held in that column. If a row is reused, its previous contents survive there. A
    ''' column that Rs4 lacks is never visited by the loop. Any name that does match must also exist
    ''' in Rs1, because ADO raises an error for an unknown field name.
    ''' </summary>
    Sub QtDataToPiData()

        ' Walking Rs4's Fields by index, instead of reading fixed names, lets one routine serve
        ' source tables with different column sets. On each pass the current field's name is
        ' compared against every block below. Each block tests a different name, so one field
        ' triggers at most one copy.
        For F As Integer = 0 To Rs4.Fields.Count - 1

            ' ITMREC keeps its source value only in the "PICOPY" and "QTCOPY" modes, and only when
            ' DelePi is "Y". In every other case it is renumbered from Rs1.RecordCount. For
            ' example, with PIQT = "QTTOPI" and RecordCount reporting 7, the row gets ITMREC 7
            ' whatever Rs4 held. The keep path has no null test, so a null ITMREC is copied as
            ' null.
            If Rs4.Fields(F).Name = "ITMREC" Then
                If PIQT = "PICOPY" Or PIQT = "QTCOPY" Then
                    If DelePi = "Y" Then
                        Rs1.Fields("ITMREC").Value = Rs4.Fields("ITMREC").Value
                    Else
                        ' In a copy mode with DelePi set to anything other than "Y", empty
                        ' included, the row is renumbered instead of keeping the source number.
                        Rs1.Fields("ITMREC").Value = Rs1.RecordCount
                    End If
                Else
                    ' Any other PIQT value lands here, including an empty one, so ITMREC is then
                    ' always taken from Rs1's record count.
                    Rs1.Fields("ITMREC").Value = Rs1.RecordCount
                End If
            End If

            ' When CSREC is null, it falls back to the same RecordCount number, so a row copied
            ' without one still gets a value. A non-null CSREC is kept in every mode, unlike
            ' ITMREC.
            If Rs4.Fields(F).Name = "CSREC" Then
                If IsDBNull(Rs4.Fields(F).Value) <> True Then
                    Rs1.Fields("CSREC").Value = Rs4.Fields("CSREC").Value
                Else
                    Rs1.Fields("CSREC").Value = Rs1.RecordCount
                End If
            End If

            ' Mid(value, 1, 22) keeps at most the first 22 characters, and Trim then removes
            ' leading and trailing spaces. A 25-character number therefore becomes its first 22
            ' characters, trimmed, and "  AB12  " becomes "AB12". OURNBR, PINBR, FCTYNBR, CODENBR
            ' and CBCNBR get the same cut.
            If Rs4.Fields(F).Name = "NBR" Then
                If IsDBNull(Rs4.Fields(F).Value) <> True Then
                    Rs1.Fields("NBR").Value = Trim(Mid(Rs4.Fields("NBR").Value, 1, 22))
                End If
            End If
            If Rs4.Fields(F).Name = "OURNBR" Then
                If IsDBNull(Rs4.Fields(F).Value) <> True Then
                    Rs1.Fields("OURNBR").Value = Trim(Mid(Rs4.Fields("OURNBR").Value, 1, 22))
                End If
            End If
            If Rs4.Fields(F).Name = "PINBR" Then
                If IsDBNull(Rs4.Fields(F).Value) <> True Then
                    Rs1.Fields("PINBR").Value = Trim(Mid(Rs4.Fields("PINBR").Value, 1, 22))
                End If
            End If
            ' Text columns from here on are trimmed but not shortened. Trim returns a String, so
            ' the target column's type decides how the result is stored.
            If Rs4.Fields(F).Name = "BRAND" Then
                If IsDBNull(Rs4.Fields(F).Value) <> True Then
                    Rs1.Fields("BRAND").Value = Trim(Rs4.Fields("BRAND").Value)
                End If
            End If
            If Rs4.Fields(F).Name = "MODELA" Then
                If IsDBNull(Rs4.Fields(F).Value) <> True Then
                    Rs1.Fields("MODELA").Value = Trim(Rs4.Fields("MODELA").Value)
                End If
            End If
            If Rs4.Fields(F).Name = "MODELB" Then
                If IsDBNull(Rs4.Fields(F).Value) <> True Then
                    Rs1.Fields("MODELB").Value = Trim(Rs4.Fields("MODELB").Value)
                End If
            End If
            If Rs4.Fields(F).Name = "YEA" Then
                If IsDBNull(Rs4.Fields(F).Value) <> True Then
                    Rs1.Fields("YEA").Value = Trim(Rs4.Fields("YEA").Value)
                End If
            End If


            ' Each numbered description column has its own block, so a source with fewer numbered
            ' columns simply skips the ones it lacks. In "QTTOPI" mode the values copied here to
            ' DES1 through DES10 also end up in DESC1 through DESC10 after the loop.
            If Rs4.Fields(F).Name = "DES1" Then
                If IsDBNull(Rs4.Fields(F).Value) <> True Then
                    Rs1.Fields("DES1").Value = Trim(Rs4.Fields("DES1").Value)
                End If
            End If
            If Rs4.Fields(F).Name = "DES2" Then
                If IsDBNull(Rs4.Fields(F).Value) <> True Then
                    Rs1.Fields("DES2").Value = Trim(Rs4.Fields("DES2").Value)
                End If
            End If
            If Rs4.Fields(F).Name = "DES3" Then
                If IsDBNull(Rs4.Fields(F).Value) <> True Then
                    Rs1.Fields("DES3").Value = Trim(Rs4.Fields("DES3").Value)
                End If
            End If
            If Rs4.Fields(F).Name = "DES4" Then
                If IsDBNull(Rs4.Fields(F).Value) <> True Then
                    Rs1.Fields("DES4").Value = Trim(Rs4.Fields("DES4").Value)
                End If
            End If
            If Rs4.Fields(F).Name = "DES5" Then
                If IsDBNull(Rs4.Fields(F).Value) <> True Then
                    Rs1.Fields("DES5").Value = Trim(Rs4.Fields("DES5").Value)
                End If
            End If


            If Rs4.Fields(F).Name = "DES6" Then
                If IsDBNull(Rs4.Fields(F).Value) <> True Then
                    Rs1.Fields("DES6").Value = Trim(Rs4.Fields("DES6").Value)
                End If
            End If
            If Rs4.Fields(F).Name = "DES7" Then
                If IsDBNull(Rs4.Fields(F).Value) <> True Then
                    Rs1.Fields("DES7").Value = Trim(Rs4.Fields("DES7").Value)
                End If
            End If
            If Rs4.Fields(F).Name = "DES8" Then
                If IsDBNull(Rs4.Fields(F).Value) <> True Then
                    Rs1.Fields("DES8").Value = Trim(Rs4.Fields("DES8").Value)
                End If
            End If
            If Rs4.Fields(F).Name = "DES9" Then
                If IsDBNull(Rs4.Fields(F).Value) <> True Then
                    Rs1.Fields("DES9").Value = Trim(Rs4.Fields("DES9").Value)
                End If
            End If
            If Rs4.Fields(F).Name = "DES10" Then
                If IsDBNull(Rs4.Fields(F).Value) <> True Then
                    Rs1.Fields("DES10").Value = Trim(Rs4.Fields("DES10").Value)
                End If
            End If

            ' DESP columns are copied to their own names in every mode. In "QTTOPI" mode each DESP
            ' value is also written to the matching DESE column after the loop.
            If Rs4.Fields(F).Name = "DESP1" Then
                If IsDBNull(Rs4.Fields(F).Value) <> True Then
                    Rs1.Fields("DESP1").Value = Trim(Rs4.Fields("DESP1").Value)
                End If
            End If
            If Rs4.Fields(F).Name = "DESP2" Then
                If IsDBNull(Rs4.Fields(F).Value) <> True Then
                    Rs1.Fields("DESP2").Value = Trim(Rs4.Fields("DESP2").Value)
                End If
            End If
            If Rs4.Fields(F).Name = "DESP3" Then
                If IsDBNull(Rs4.Fields(F).Value) <> True Then
                    Rs1.Fields("DESP3").Value = Trim(Rs4.Fields("DESP3").Value)
                End If
            End If
            If Rs4.Fields(F).Name = "DESP4" Then
                If IsDBNull(Rs4.Fields(F).Value) <> True Then
                    Rs1.Fields("DESP4").Value = Trim(Rs4.Fields("DESP4").Value)
                End If
            End If
            If Rs4.Fields(F).Name = "DESP5" Then
                If IsDBNull(Rs4.Fields(F).Value) <> True Then
                    Rs1.Fields("DESP5").Value = Trim(Rs4.Fields("DESP5").Value)
                End If
            End If
            If Rs4.Fields(F).Name = "DESP6" Then
                If IsDBNull(Rs4.Fields(F).Value) <> True Then
                    Rs1.Fields("DESP6").Value = Trim(Rs4.Fields("DESP6").Value)
                End If
            End If
            If Rs4.Fields(F).Name = "DESP7" Then
                If IsDBNull(Rs4.Fields(F).Value) <> True Then
                    Rs1.Fields("DESP7").Value = Trim(Rs4.Fields("DESP7").Value)
                End If
            End If
            If Rs4.Fields(F).Name = "DESP8" Then
                If IsDBNull(Rs4.Fields(F).Value) <> True Then
                    Rs1.Fields("DESP8").Value = Trim(Rs4.Fields("DESP8").Value)
                End If
            End If
            If Rs4.Fields(F).Name = "DESP9" Then
                If IsDBNull(Rs4.Fields(F).Value) <> True Then
                    Rs1.Fields("DESP9").Value = Trim(Rs4.Fields("DESP9").Value)
                End If
            End If
            If Rs4.Fields(F).Name = "DESP10" Then
                If IsDBNull(Rs4.Fields(F).Value) <> True Then
                    Rs1.Fields("DESP10").Value = Trim(Rs4.Fields("DESP10").Value)
                End If
            End If

            ' QTY, QNTY, PACK, NW and GW are copied as raw values without Trim, so they keep their
            ' original type. QTY and QNTY are separate columns, and both are copied when present.
            If Rs4.Fields(F).Name = "QTY" Then
                If IsDBNull(Rs4.Fields(F).Value) <> True Then
                    Rs1.Fields("QTY").Value = Rs4.Fields("QTY").Value
                End If
            End If

            If Rs4.Fields(F).Name = "QNTY" Then
                If IsDBNull(Rs4.Fields(F).Value) <> True Then
                    Rs1.Fields("QNTY").Value = Rs4.Fields("QNTY").Value
                End If
            End If

            If Rs4.Fields(F).Name = "PACK" Then
                If IsDBNull(Rs4.Fields(F).Value) <> True Then
                    Rs1.Fields("PACK").Value = Rs4.Fields("PACK").Value
                End If
            End If
            If Rs4.Fields(F).Name = "NW" Then
                If IsDBNull(Rs4.Fields(F).Value) <> True Then
                    Rs1.Fields("NW").Value = Rs4.Fields("NW").Value
                End If
            End If

            If Rs4.Fields(F).Name = "GW" Then
                If IsDBNull(Rs4.Fields(F).Value) <> True Then
                    Rs1.Fields("GW").Value = Rs4.Fields("GW").Value
                End If
            End If

            If Rs4.Fields(F).Name = "UNIT" Then
                If IsDBNull(Rs4.Fields(F).Value) <> True Then
                    Rs1.Fields("UNIT").Value = Trim(Rs4.Fields("UNIT").Value)
                End If
            End If

            If Rs4.Fields(F).Name = "CUNIT" Then
                If IsDBNull(Rs4.Fields(F).Value) <> True Then
                    Rs1.Fields("CUNIT").Value = Trim(Rs4.Fields("CUNIT").Value)
                End If
            End If

            ' USD goes through Trim like a text column, while QUP, UP, CST and PICST below are
            ' copied as raw values.
            If Rs4.Fields(F).Name = "USD" Then
                If IsDBNull(Rs4.Fields(F).Value) <> True Then
                    Rs1.Fields("USD").Value = Trim(Rs4.Fields("USD").Value)
                End If
            End If

            If Rs4.Fields(F).Name = "QUP" Then
                If IsDBNull(Rs4.Fields(F).Value) <> True Then
                    Rs1.Fields("QUP").Value = Rs4.Fields("QUP").Value
                End If
            End If

            If Rs4.Fields(F).Name = "UP" Then
                If IsDBNull(Rs4.Fields(F).Value) <> True Then
                    Rs1.Fields("UP").Value = Rs4.Fields("UP").Value
                End If
            End If

            If Rs4.Fields(F).Name = "CST" Then
                If IsDBNull(Rs4.Fields(F).Value) <> True Then
                    Rs1.Fields("CST").Value = Rs4.Fields("CST").Value
                End If
            End If

            If Rs4.Fields(F).Name = "PICST" Then
                If IsDBNull(Rs4.Fields(F).Value) <> True Then
                    Rs1.Fields("PICST").Value = Rs4.Fields("PICST").Value
                End If
            End If

            ' FCTY is the only column passed through WildChrChk, and the order of steps matters.
            ' The trimmed text is placed in the shared field WCStr before the call, and WCChk and
            ' NewStr are read after it. When WCChk is "R", NewStr is stored; otherwise the trimmed
            ' source text is. A blank or all-space FCTY skips all of this and leaves Rs1's FCTY
            ' unchanged.
            If Rs4.Fields(F).Name = "FCTY" Then
                If IsDBNull(Rs4.Fields(F).Value) <> True Then
                    If Trim(Rs4.Fields("FCTY").Value) <> "" Then
                        WCStr = Trim(Rs4.Fields("FCTY").Value)
                        WildChrChk()
                        If WCChk = "R" Then
                            Rs1.Fields("FCTY").Value = NewStr
                        Else
                            Rs1.Fields("FCTY").Value = Trim(Rs4.Fields("FCTY").Value)
                        End If
                    End If
                End If
            End If
            If Rs4.Fields(F).Name = "FCTYNBR" Then
                If IsDBNull(Rs4.Fields(F).Value) <> True Then
                    Rs1.Fields("FCTYNBR").Value = Trim(Mid(Rs4.Fields("FCTYNBR").Value, 1, 22))
                End If
            End If
            ' MEA, FBND and NCMNBR are copied as raw values in every mode, with only the null test
            ' applied. In "QTTOPI" mode NCMNBR is examined again after the loop.
            If Rs4.Fields(F).Name = "MEA" Then
                If IsDBNull(Rs4.Fields(F).Value) <> True Then
                    Rs1.Fields("MEA").Value = Rs4.Fields("MEA").Value
                End If
            End If
            If Rs4.Fields(F).Name = "FBND" Then
                If IsDBNull(Rs4.Fields(F).Value) <> True Then
                    Rs1.Fields("FBND").Value = Rs4.Fields("FBND").Value
                End If
            End If
            If Rs4.Fields(F).Name = "NCMNBR" Then
                If IsDBNull(Rs4.Fields(F).Value) <> True Then
                    Rs1.Fields("NCMNBR").Value = Rs4.Fields("NCMNBR").Value
                End If
            End If

            ' Columns inside this test are copied by name only when PIQT is neither "PITOQT" nor
            ' "QTTOPI", for example in the "PICOPY" and "QTCOPY" modes. In "PITOQT" mode none of
            ' them is written at all. In "QTTOPI" mode the step after the loop fills a subset of
            ' them, some from differently named source columns.
            If PIQT <> "PITOQT" And PIQT <> "QTTOPI" Then
                If Rs4.Fields(F).Name = "DSCNT" Then
                    If IsDBNull(Rs4.Fields(F).Value) <> True Then
                        Rs1.Fields("DSCNT").Value = Rs4.Fields("DSCNT").Value
                    End If
                End If


                ' MEMK and the three OTR columns are trimmed, while DSCNT above is copied as a raw
                ' value.
                If Rs4.Fields(F).Name = "MEMK" Then
                    If IsDBNull(Rs4.Fields(F).Value) <> True Then
                        Rs1.Fields("MEMK").Value = Trim(Rs4.Fields("MEMK").Value)
                    End If
                End If

                If Rs4.Fields(F).Name = "OTRA" Then
                    If IsDBNull(Rs4.Fields(F).Value) <> True Then
                        Rs1.Fields("OTRA").Value = Trim(Rs4.Fields("OTRA").Value)
                    End If
                End If
                If Rs4.Fields(F).Name = "OTRB" Then
                    If IsDBNull(Rs4.Fields(F).Value) <> True Then
                        Rs1.Fields("OTRB").Value = Trim(Rs4.Fields("OTRB").Value)
                    End If
                End If
                If Rs4.Fields(F).Name = "OTRC" Then
                    If IsDBNull(Rs4.Fields(F).Value) <> True Then
                        Rs1.Fields("OTRC").Value = Trim(Rs4.Fields("OTRC").Value)
                    End If
                End If

                ' CODENBR and CBCNBR get the same 22-character cut and trim as NBR. CODEMDL is
                ' only trimmed.
                If Rs4.Fields(F).Name = "CODENBR" Then
                    If IsDBNull(Rs4.Fields(F).Value) <> True Then
                        Rs1.Fields("CODENBR").Value = Trim(Mid(Rs4.Fields("CODENBR").Value, 1, 22))
                    End If
                End If
                If Rs4.Fields(F).Name = "CBCNBR" Then
                    If IsDBNull(Rs4.Fields(F).Value) <> True Then
                        Rs1.Fields("CBCNBR").Value = Trim(Mid(Rs4.Fields("CBCNBR").Value, 1, 22))
                    End If
                End If
                If Rs4.Fields(F).Name = "CODEMDL" Then
                    If IsDBNull(Rs4.Fields(F).Value) <> True Then
                        Rs1.Fields("CODEMDL").Value = Trim(Rs4.Fields("CODEMDL").Value)
                    End If
                End If


                ' DESE and DESC columns are copied straight across here. In "QTTOPI" mode they are
                ' instead built from DESP and DES after the loop, where nulls become empty
                ' strings.
                If Rs4.Fields(F).Name = "DESE1" Then
                    If IsDBNull(Rs4.Fields(F).Value) <> True Then
                        Rs1.Fields("DESE1").Value = Trim(Rs4.Fields("DESE1").Value)
                    End If
                End If
                If Rs4.Fields(F).Name = "DESE2" Then
                    If IsDBNull(Rs4.Fields(F).Value) <> True Then
                        Rs1.Fields("DESE2").Value = Trim(Rs4.Fields("DESE2").Value)
                    End If
                End If
                If Rs4.Fields(F).Name = "DESE3" Then
                    If IsDBNull(Rs4.Fields(F).Value) <> True Then
                        Rs1.Fields("DESE3").Value = Trim(Rs4.Fields("DESE3").Value)
                    End If
                End If
                If Rs4.Fields(F).Name = "DESE4" Then
                    If IsDBNull(Rs4.Fields(F).Value) <> True Then
                        Rs1.Fields("DESE4").Value = Trim(Rs4.Fields("DESE4").Value)
                    End If
                End If
                If Rs4.Fields(F).Name = "DESE5" Then
                    If IsDBNull(Rs4.Fields(F).Value) <> True Then
                        Rs1.Fields("DESE5").Value = Trim(Rs4.Fields("DESE5").Value)
                    End If
                End If


                If Rs4.Fields(F).Name = "DESE6" Then
                    If IsDBNull(Rs4.Fields(F).Value) <> True Then
                        Rs1.Fields("DESE6").Value = Trim(Rs4.Fields("DESE6").Value)
                    End If
                End If
                If Rs4.Fields(F).Name = "DESE7" Then
                    If IsDBNull(Rs4.Fields(F).Value) <> True Then
                        Rs1.Fields("DESE7").Value = Trim(Rs4.Fields("DESE7").Value)
                    End If
                End If
                If Rs4.Fields(F).Name = "DESE8" Then
                    If IsDBNull(Rs4.Fields(F).Value) <> True Then
                        Rs1.Fields("DESE8").Value = Trim(Rs4.Fields("DESE8").Value)
                    End If
                End If
                If Rs4.Fields(F).Name = "DESE9" Then
                    If IsDBNull(Rs4.Fields(F).Value) <> True Then
                        Rs1.Fields("DESE9").Value = Trim(Rs4.Fields("DESE9").Value)
                    End If
                End If
                If Rs4.Fields(F).Name = "DESE10" Then
                    If IsDBNull(Rs4.Fields(F).Value) <> True Then
                        Rs1.Fields("DESE10").Value = Trim(Rs4.Fields("DESE10").Value)
                    End If
                End If

                If Rs4.Fields(F).Name = "DESC1" Then
                    If IsDBNull(Rs4.Fields(F).Value) <> True Then
                        Rs1.Fields("DESC1").Value = Trim(Rs4.Fields("DESC1").Value)
                    End If
                End If
                If Rs4.Fields(F).Name = "DESC2" Then
                    If IsDBNull(Rs4.Fields(F).Value) <> True Then
                        Rs1.Fields("DESC2").Value = Trim(Rs4.Fields("DESC2").Value)
                    End If
                End If
                If Rs4.Fields(F).Name = "DESC3" Then
                    If IsDBNull(Rs4.Fields(F).Value) <> True Then
                        Rs1.Fields("DESC3").Value = Trim(Rs4.Fields("DESC3").Value)
                    End If
                End If
                If Rs4.Fields(F).Name = "DESC4" Then
                    If IsDBNull(Rs4.Fields(F).Value) <> True Then
                        Rs1.Fields("DESC4").Value = Trim(Rs4.Fields("DESC4").Value)
                    End If
                End If
                If Rs4.Fields(F).Name = "DESC5" Then
                    If IsDBNull(Rs4.Fields(F).Value) <> True Then
                        Rs1.Fields("DESC5").Value = Trim(Rs4.Fields("DESC5").Value)
                    End If
                End If
                If Rs4.Fields(F).Name = "DESC6" Then
                    If IsDBNull(Rs4.Fields(F).Value) <> True Then
                        Rs1.Fields("DESC6").Value = Trim(Rs4.Fields("DESC6").Value)
                    End If
                End If
                If Rs4.Fields(F).Name = "DESC7" Then
                    If IsDBNull(Rs4.Fields(F).Value) <> True Then
                        Rs1.Fields("DESC7").Value = Trim(Rs4.Fields("DESC7").Value)
                    End If
                End If
                If Rs4.Fields(F).Name = "DESC8" Then
                    If IsDBNull(Rs4.Fields(F).Value) <> True Then
                        Rs1.Fields("DESC8").Value = Trim(Rs4.Fields("DESC8").Value)
                    End If
                End If
                If Rs4.Fields(F).Name = "DESC9" Then
                    If IsDBNull(Rs4.Fields(F).Value) <> True Then
                        Rs1.Fields("DESC9").Value = Trim(Rs4.Fields("DESC9").Value)
                    End If
                End If
                If Rs4.Fields(F).Name = "DESC10" Then
                    If IsDBNull(Rs4.Fields(F).Value) <> True Then
                        Rs1.Fields("DESC10").Value = Trim(Rs4.Fields("DESC10").Value)
                    End If
                End If


                ' BRCN and ORCN are copied as raw values, while the BTL and OTL columns beside
                ' them are trimmed.
                If Rs4.Fields(F).Name = "BRCN" Then
                    If IsDBNull(Rs4.Fields(F).Value) <> True Then
                        Rs1.Fields("BRCN").Value = Rs4.Fields("BRCN").Value
                    End If
                End If

                If Rs4.Fields(F).Name = "BTL1" Then
                    If IsDBNull(Rs4.Fields(F).Value) <> True Then
                        Rs1.Fields("BTL1").Value = Trim(Rs4.Fields("BTL1").Value)
                    End If
                End If

                If Rs4.Fields(F).Name = "BTL2" Then
                    If IsDBNull(Rs4.Fields(F).Value) <> True Then
                        Rs1.Fields("BTL2").Value = Trim(Rs4.Fields("BTL2").Value)
                    End If
                End If

                If Rs4.Fields(F).Name = "ORCN" Then
                    If IsDBNull(Rs4.Fields(F).Value) <> True Then
                        Rs1.Fields("ORCN").Value = Rs4.Fields("ORCN").Value
                    End If
                End If

                If Rs4.Fields(F).Name = "OTL1" Then
                    If IsDBNull(Rs4.Fields(F).Value) <> True Then
                        Rs1.Fields("OTL1").Value = Trim(Rs4.Fields("OTL1").Value)
                    End If
                End If

                If Rs4.Fields(F).Name = "OTL2" Then
                    If IsDBNull(Rs4.Fields(F).Value) <> True Then
                        Rs1.Fields("OTL2").Value = Trim(Rs4.Fields("OTL2").Value)
                    End If
                End If

                If Rs4.Fields(F).Name = "HSCODE" Then
                    If IsDBNull(Rs4.Fields(F).Value) <> True Then
                        Rs1.Fields("HSCODE").Value = Trim(Rs4.Fields("HSCODE").Value)
                    End If
                End If

                ' The UP-prefixed price columns are copied as raw values. In "QTTOPI" mode UPCBC
                ' and UPINV both come from QUP instead, and UPOTR, UPUDR, CMB, UPBRANCH, ORCN,
                ' OTL1, OTL2 and HSCODE are not written at all.
                If Rs4.Fields(F).Name = "UPCBC" Then
                    If IsDBNull(Rs4.Fields(F).Value) <> True Then
                        Rs1.Fields("UPCBC").Value = Rs4.Fields("UPCBC").Value
                    End If
                End If

                If Rs4.Fields(F).Name = "UPINV" Then
                    If IsDBNull(Rs4.Fields(F).Value) <> True Then
                        Rs1.Fields("UPINV").Value = Rs4.Fields("UPINV").Value
                    End If
                End If

                If Rs4.Fields(F).Name = "UPOTR" Then
                    If IsDBNull(Rs4.Fields(F).Value) <> True Then
                        Rs1.Fields("UPOTR").Value = Rs4.Fields("UPOTR").Value
                    End If
                End If

                If Rs4.Fields(F).Name = "UPUDR" Then
                    If IsDBNull(Rs4.Fields(F).Value) <> True Then
                        Rs1.Fields("UPUDR").Value = Rs4.Fields("UPUDR").Value
                    End If
                End If

                If Rs4.Fields(F).Name = "CMB" Then
                    If IsDBNull(Rs4.Fields(F).Value) <> True Then
                        Rs1.Fields("CMB").Value = Trim(Rs4.Fields("CMB").Value)
                    End If
                End If

                If Rs4.Fields(F).Name = "UPBRANCH" Then
                    If IsDBNull(Rs4.Fields(F).Value) <> True Then
                        Rs1.Fields("UPBRANCH").Value = Rs4.Fields("UPBRANCH").Value
                    End If
                End If
            End If

        Next

        ' This step runs after the loop, so its writes come last. Unlike the loop, it reads Rs4
        ' columns by fixed name, so the source must contain every column named here, including
        ' BARCODENBR, which the loop never reads. A missing column makes ADO raise an error.
        ' Because of the guard inside the loop, these lines are the only writes to DSCNT, MEMK,
        ' OTRA, OTRB, OTRC, BRCN, BTL1 and BTL2 in this mode.
        If PIQT = "QTTOPI" Then
            If IsDBNull(Rs4.Fields("DSCNT").Value) <> True Then
                Rs1.Fields("DSCNT").Value = Rs4.Fields("DSCNT").Value
            End If
            If IsDBNull(Rs4.Fields("MEMK").Value) <> True Then
                Rs1.Fields("MEMK").Value = Trim(Rs4.Fields("MEMK").Value)
            End If
            If IsDBNull(Rs4.Fields("OTRA").Value) <> True Then
                Rs1.Fields("OTRA").Value = Trim(Rs4.Fields("OTRA").Value)
            End If
            If IsDBNull(Rs4.Fields("OTRB").Value) <> True Then
                Rs1.Fields("OTRB").Value = Trim(Rs4.Fields("OTRB").Value)
            End If
            If IsDBNull(Rs4.Fields("OTRC").Value) <> True Then
                Rs1.Fields("OTRC").Value = Trim(Rs4.Fields("OTRC").Value)
            End If

            ' The source's PINBR goes into the target's CODENBR, cut to 22 characters and trimmed.
            ' A null PINBR leaves CODENBR as it was.
            If IsDBNull(Rs4.Fields("PINBR").Value) <> True Then
                Rs1.Fields("CODENBR").Value = Trim(Mid(Rs4.Fields("PINBR").Value, 1, 22))
            End If

            ' Concatenating with "" turns a null NBR into an empty string, so CBCNBR is written on
            ' every call. A null NBR gives "", and a 30-character NBR gives its first 22
            ' characters, trimmed.
            Rs1.Fields("CBCNBR").Value = Trim(Mid(Rs4.Fields("NBR").Value & "", 1, 22))

            ' DESP1 to DESP10 feed DESE1 to DESE10, and below, DES1 to DES10 feed DESC1 to DESC10.
            ' Because of the & "" idiom, a null overwrites the target with an empty string instead
            ' of being skipped, so all twenty columns are set on every call. For instance, a DESP3
            ' of "  Red lid " stores "Red lid" in DESE3.
            Rs1.Fields("DESE1").Value = Trim(Rs4.Fields("DESP1").Value & "")
            Rs1.Fields("DESE2").Value = Trim(Rs4.Fields("DESP2").Value & "")
            Rs1.Fields("DESE3").Value = Trim(Rs4.Fields("DESP3").Value & "")
            Rs1.Fields("DESE4").Value = Trim(Rs4.Fields("DESP4").Value & "")
            Rs1.Fields("DESE5").Value = Trim(Rs4.Fields("DESP5").Value & "")
            Rs1.Fields("DESE6").Value = Trim(Rs4.Fields("DESP6").Value & "")
            Rs1.Fields("DESE7").Value = Trim(Rs4.Fields("DESP7").Value & "")
            Rs1.Fields("DESE8").Value = Trim(Rs4.Fields("DESP8").Value & "")
            Rs1.Fields("DESE9").Value = Trim(Rs4.Fields("DESP9").Value & "")
            Rs1.Fields("DESE10").Value = Trim(Rs4.Fields("DESP10").Value & "")

            ' The loop has already copied these DES values to the same-named DES columns, so each
            ' source description ends up in two places in Rs1.
            Rs1.Fields("DESC1").Value = Trim(Rs4.Fields("DES1").Value & "")
            Rs1.Fields("DESC2").Value = Trim(Rs4.Fields("DES2").Value & "")
            Rs1.Fields("DESC3").Value = Trim(Rs4.Fields("DES3").Value & "")
            Rs1.Fields("DESC4").Value = Trim(Rs4.Fields("DES4").Value & "")
            Rs1.Fields("DESC5").Value = Trim(Rs4.Fields("DES5").Value & "")
            Rs1.Fields("DESC6").Value = Trim(Rs4.Fields("DES6").Value & "")
            Rs1.Fields("DESC7").Value = Trim(Rs4.Fields("DES7").Value & "")
            Rs1.Fields("DESC8").Value = Trim(Rs4.Fields("DES8").Value & "")
            Rs1.Fields("DESC9").Value = Trim(Rs4.Fields("DES9").Value & "")
            Rs1.Fields("DESC10").Value = Trim(Rs4.Fields("DES10").Value & "")

            ' BRCN, BTL1 and BTL2 keep their names and the null-skip rule, matching how the loop
            ' treats them in the copy modes.
            If IsDBNull(Rs4.Fields("BRCN").Value) <> True Then
                Rs1.Fields("BRCN").Value = Rs4.Fields("BRCN").Value
            End If
            If IsDBNull(Rs4.Fields("BTL1").Value) <> True Then
                Rs1.Fields("BTL1").Value = Trim(Rs4.Fields("BTL1").Value)
            End If
            If IsDBNull(Rs4.Fields("BTL2").Value) <> True Then
                Rs1.Fields("BTL2").Value = Trim(Rs4.Fields("BTL2").Value)
            End If

            ' QUP fills both UPCBC and UPINV with the same value. With a QUP of 12.5 both become
            ' 12.5, and a null QUP leaves both unchanged. The loop has also copied QUP into Rs1's
            ' own QUP column.
            If IsDBNull(Rs4.Fields("QUP").Value) <> True Then
                Rs1.Fields("UPCBC").Value = Rs4.Fields("QUP").Value
            End If
            If IsDBNull(Rs4.Fields("QUP").Value) <> True Then
                Rs1.Fields("UPINV").Value = Rs4.Fields("QUP").Value
            End If

            ' BARCODENBR is copied only in this mode, trimmed and with the usual null skip.
            If IsDBNull(Rs4.Fields("BARCODENBR").Value) <> True Then
                Rs1.Fields("BARCODENBR").Value = Trim(Rs4.Fields("BARCODENBR").Value)
            End If


            ' NCMNBR is written here only when it is non-null and its trimmed text is not the
            ' literal "Text2". AndAlso stops after the null test fails, so Trim is never applied
            ' to a null value.
            If IsDBNull(Rs4.Fields("NCMNBR").Value) = False AndAlso Trim(Rs4.Fields("NCMNBR").Value) <> "Text2" Then
                Rs1.Fields("NCMNBR").Value = Rs4.Fields("NCMNBR").Value
            End If


        End If
    End Sub

End Class
