' Fills the header of the current Rs3 row from the current Rs5 row by walking Rs5's columns and
' copying each one whose name is on a fixed list. Most listed columns swap a source null for a
' default, so Rs3 gets no null there: empty text, zero for the rate and charge columns, or a fixed
' marker for a few. Four order columns copy only non-null values. The number, type and date come
' from TextQtNo, DptChoose and the clock instead of Rs5, and PUMRK always ends blank. A listed
' column that Rs5 lacks is left as Rs3 had it.
Imports PELNEREX.Module1
Imports PELNEREX.SQLExpres
Imports Microsoft.VisualBasic.DateAndTime
Imports ADODB
Imports ADOX
Imports System.Data.SqlClient
Imports System.Math


Partial Public Class ExpMix
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Copies the header of the proforma record in Rs5 into the quotation record in Rs3. Rs5 must
    ''' be on the source row and Rs3 on the row being written. Nothing here calls Update, so the
    ''' caller must save Rs3 afterwards.
    ''' </summary>
    Public Sub PircToQtrcForPiToQt()
        ' Goes through every field of the source. A copy happens only when a field's name matches
        ' one of the names listed below, so any other source fields are left out. If Rs5 has no
        ' fields, the body never runs and not even the number, type or date are written.
        For i = 0 To Rs5.Fields.Count - 1
            ' This is the new document number. Surrounding spaces are trimmed and it is
            ' upper-cased, so " qt-0012 " becomes "QT-0012". It is rewritten on every pass with
            ' the same value, so the result does not depend on field order.
            Rs3.Fields("PINUMBER").Value = UCase(Trim(TextQtNo.Text))
            ' Each block reads the target by the same name it matched in the source. Rs3 must have
            ' a column for every listed name that Rs5 has, or the assignment raises an error
            ' mid-loop and leaves the record partly filled.
            If Rs5.Fields(i).Name = "TLE" Then
                ' The null test reads the column by position and the copy reads it by name. Both
                ' reach the same column because its name has just matched, and every block below
                ' uses this pattern.
                If Not IsDBNull(Rs5.Fields(i).Value) Then
                    ' The value is assigned exactly as read, with no trimming or type change, so
                    ' text keeps any padding the source column holds.
                    Rs3.Fields("TLE").Value = Rs5.Fields("TLE").Value
                Else
                    ' Unlike most text columns below, whose nulls become an empty string, a null
                    ' title becomes the marker text "NONAME", so a null source never leaves Rs3
                    ' with a blank title.
                    Rs3.Fields("TLE").Value = "NONAME"
                End If
            End If
            ' The checks are separate If blocks, not an Else chain, so each pass tests every name.
            ' A column still matches at most one block because the listed names all differ.
            If Rs5.Fields(i).Name = "COUNTRY" Then
                If Not IsDBNull(Rs5.Fields(i).Value) Then
                    Rs3.Fields("COUNTRY").Value = Rs5.Fields("COUNTRY").Value
                Else
                    ' A null country likewise becomes the marker "NOCOUNTRY" instead of a blank.
                    Rs3.Fields("COUNTRY").Value = "NOCOUNTRY"
                End If
            End If
            If Rs5.Fields(i).Name = "TERMS" Then
                If Not IsDBNull(Rs5.Fields(i).Value) Then
                    Rs3.Fields("TERMS").Value = Rs5.Fields("TERMS").Value
                Else
                    ' A null here becomes an empty string. A source that already holds "" copies
                    ' as "", so Rs3 cannot tell the two cases apart.
                    Rs3.Fields("TERMS").Value = ""
                End If
            End If
            ' PTERM is handled apart from TERMS and from TERM1 to TERM5. Each is copied from its
            ' own source column, with no merging between them.
            If Rs5.Fields(i).Name = "PTERM" Then
                If Not IsDBNull(Rs5.Fields(i).Value) Then
                    Rs3.Fields("PTERM").Value = Rs5.Fields("PTERM").Value
                Else
                    Rs3.Fields("PTERM").Value = ""
                End If
            End If
            ' QDLR is treated as text, so a null becomes "" rather than 0, unlike the RATE and
            ' QRAT columns that follow.
            If Rs5.Fields(i).Name = "QDLR" Then
                If Not IsDBNull(Rs5.Fields(i).Value) Then
                    Rs3.Fields("QDLR").Value = Rs5.Fields("QDLR").Value
                Else
                    Rs3.Fields("QDLR").Value = ""
                End If
            End If
            ' Numeric columns fall back to 0. A source RATE of null and a source RATE of 0 both
            ' leave RATE at 0 in Rs3, so the target cannot tell them apart.
            If Rs5.Fields(i).Name = "RATE" Then
                If Not IsDBNull(Rs5.Fields(i).Value) Then
                    Rs3.Fields("RATE").Value = Rs5.Fields("RATE").Value
                Else
                    Rs3.Fields("RATE").Value = 0
                End If
            End If
            If Rs5.Fields(i).Name = "QRAT" Then
                If Not IsDBNull(Rs5.Fields(i).Value) Then
                    Rs3.Fields("QRAT").Value = Rs5.Fields("QRAT").Value
                Else
                    Rs3.Fields("QRAT").Value = 0
                End If
            End If
            ' FREIGHT and INSUR follow the same rule, so Rs3 holds 0 rather than null for a charge
            ' the source left empty.
            If Rs5.Fields(i).Name = "FREIGHT" Then
                If Not IsDBNull(Rs5.Fields(i).Value) Then
                    Rs3.Fields("FREIGHT").Value = Rs5.Fields("FREIGHT").Value
                Else
                    Rs3.Fields("FREIGHT").Value = 0
                End If
            End If
            If Rs5.Fields(i).Name = "INSUR" Then
                If Not IsDBNull(Rs5.Fields(i).Value) Then
                    Rs3.Fields("INSUR").Value = Rs5.Fields("INSUR").Value
                Else
                    Rs3.Fields("INSUR").Value = 0
                End If
            End If
            ' A null AM is replaced by the fixed text "2" rather than a blank or a zero, so Rs3
            ' always carries a value in this column.
            If Rs5.Fields(i).Name = "AM" Then
                If Not IsDBNull(Rs5.Fields(i).Value) Then
                    Rs3.Fields("AM").Value = Rs5.Fields("AM").Value
                Else
                    Rs3.Fields("AM").Value = "2"
                End If
            End If
            ' QPFT uses the numeric fallback of 0, like RATE.
            If Rs5.Fields(i).Name = "QPFT" Then
                If Not IsDBNull(Rs5.Fields(i).Value) Then
                    Rs3.Fields("QPFT").Value = Rs5.Fields("QPFT").Value
                Else
                    Rs3.Fields("QPFT").Value = 0
                End If
            End If
            ' A null QCAC gets the fixed text "4". Besides AM, it is the only coded column here
            ' with its own non-blank default.
            If Rs5.Fields(i).Name = "QCAC" Then
                If Not IsDBNull(Rs5.Fields(i).Value) Then
                    Rs3.Fields("QCAC").Value = Rs5.Fields("QCAC").Value
                Else
                    Rs3.Fields("QCAC").Value = "4"
                End If
            End If
            ' From here on, any text column whose source value is null is written as an empty
            ' string.
            If Rs5.Fields(i).Name = "MAKER" Then
                If Not IsDBNull(Rs5.Fields(i).Value) Then
                    Rs3.Fields("MAKER").Value = Rs5.Fields("MAKER").Value
                Else
                    Rs3.Fields("MAKER").Value = ""
                End If
            End If
            ' KEYIN is copied from the source row like MAKER, not filled in from the current
            ' session, so Rs3 keeps whatever value the source held.
            If Rs5.Fields(i).Name = "KEYIN" Then
                If Not IsDBNull(Rs5.Fields(i).Value) Then
                    Rs3.Fields("KEYIN").Value = Rs5.Fields("KEYIN").Value
                Else
                    Rs3.Fields("KEYIN").Value = ""
                End If
            End If
            ' CUSTOMER and LCCSTM are copied independently. If only one of them is null in the
            ' source, that one is blanked and the other keeps the source value.
            If Rs5.Fields(i).Name = "CUSTOMER" Then
                If Not IsDBNull(Rs5.Fields(i).Value) Then
                    Rs3.Fields("CUSTOMER").Value = Rs5.Fields("CUSTOMER").Value
                Else
                    Rs3.Fields("CUSTOMER").Value = ""
                End If
            End If
            If Rs5.Fields(i).Name = "LCCSTM" Then
                If Not IsDBNull(Rs5.Fields(i).Value) Then
                    Rs3.Fields("LCCSTM").Value = Rs5.Fields("LCCSTM").Value
                Else
                    Rs3.Fields("LCCSTM").Value = ""
                End If
            End If
            ' ADDRESS, LCADA, CITY and LCADB are separate as well. Each takes its own source value
            ' or a blank, with no check that they agree with one another.
            If Rs5.Fields(i).Name = "ADDRESS" Then
                If Not IsDBNull(Rs5.Fields(i).Value) Then
                    Rs3.Fields("ADDRESS").Value = Rs5.Fields("ADDRESS").Value
                Else
                    Rs3.Fields("ADDRESS").Value = ""
                End If
            End If
            If Rs5.Fields(i).Name = "LCADA" Then
                If Not IsDBNull(Rs5.Fields(i).Value) Then
                    Rs3.Fields("LCADA").Value = Rs5.Fields("LCADA").Value
                Else
                    Rs3.Fields("LCADA").Value = ""
                End If
            End If
            If Rs5.Fields(i).Name = "CITY" Then
                If Not IsDBNull(Rs5.Fields(i).Value) Then
                    Rs3.Fields("CITY").Value = Rs5.Fields("CITY").Value
                Else
                    Rs3.Fields("CITY").Value = ""
                End If
            End If
            If Rs5.Fields(i).Name = "LCADB" Then
                If Not IsDBNull(Rs5.Fields(i).Value) Then
                    Rs3.Fields("LCADB").Value = Rs5.Fields("LCADB").Value
                Else
                    Rs3.Fields("LCADB").Value = ""
                End If
            End If
            ' The type comes from DptChoose, not from the source record. It is rewritten on every
            ' pass, so a source field named TYPE is never carried over.
            Rs3.Fields("TYPE").Value = DptChoose
            ' The five term columns are copied one by one, without shifting. For example, a source
            ' with TERM2 null and TERM3 set gives a blank TERM2 and an intact TERM3 in Rs3, which
            ' leaves a gap between the lines.
            If Rs5.Fields(i).Name = "TERM1" Then
                If Not IsDBNull(Rs5.Fields(i).Value) Then
                    Rs3.Fields("TERM1").Value = Rs5.Fields("TERM1").Value
                Else
                    Rs3.Fields("TERM1").Value = ""
                End If
            End If
            If Rs5.Fields(i).Name = "TERM2" Then
                If Not IsDBNull(Rs5.Fields(i).Value) Then
                    Rs3.Fields("TERM2").Value = Rs5.Fields("TERM2").Value
                Else
                    Rs3.Fields("TERM2").Value = ""
                End If
            End If
            If Rs5.Fields(i).Name = "TERM3" Then
                If Not IsDBNull(Rs5.Fields(i).Value) Then
                    Rs3.Fields("TERM3").Value = Rs5.Fields("TERM3").Value
                Else
                    Rs3.Fields("TERM3").Value = ""
                End If
            End If
            If Rs5.Fields(i).Name = "TERM4" Then
                If Not IsDBNull(Rs5.Fields(i).Value) Then
                    Rs3.Fields("TERM4").Value = Rs5.Fields("TERM4").Value
                Else
                    Rs3.Fields("TERM4").Value = ""
                End If
            End If
            If Rs5.Fields(i).Name = "TERM5" Then
                If Not IsDBNull(Rs5.Fields(i).Value) Then
                    Rs3.Fields("TERM5").Value = Rs5.Fields("TERM5").Value
                Else
                    Rs3.Fields("TERM5").Value = ""
                End If
            End If
            ' This copy never survives. The blank written at the end of the same pass replaces it.
            If Rs5.Fields(i).Name = "PUMRK" Then
                If Not IsDBNull(Rs5.Fields(i).Value) Then
                    Rs3.Fields("PUMRK").Value = Rs5.Fields("PUMRK").Value
                Else
                    Rs3.Fields("PUMRK").Value = ""
                End If
            End If
            ' A fallback runs only when Rs5 has the column. If the source holds SHMK1 and SHMK2
            ' but not SHMK3 to SHMK10, those eight stay as Rs3 had them and are not blanked.
            If Rs5.Fields(i).Name = "SHMK1" Then
                If Not IsDBNull(Rs5.Fields(i).Value) Then
                    Rs3.Fields("SHMK1").Value = Rs5.Fields("SHMK1").Value
                Else
                    Rs3.Fields("SHMK1").Value = ""
                End If
            End If
            If Rs5.Fields(i).Name = "SHMK2" Then
                If Not IsDBNull(Rs5.Fields(i).Value) Then
                    Rs3.Fields("SHMK2").Value = Rs5.Fields("SHMK2").Value
                Else
                    Rs3.Fields("SHMK2").Value = ""
                End If
            End If
            If Rs5.Fields(i).Name = "SHMK3" Then
                If Not IsDBNull(Rs5.Fields(i).Value) Then
                    Rs3.Fields("SHMK3").Value = Rs5.Fields("SHMK3").Value
                Else
                    Rs3.Fields("SHMK3").Value = ""
                End If
            End If
            If Rs5.Fields(i).Name = "SHMK4" Then
                If Not IsDBNull(Rs5.Fields(i).Value) Then
                    Rs3.Fields("SHMK4").Value = Rs5.Fields("SHMK4").Value
                Else
                    Rs3.Fields("SHMK4").Value = ""
                End If
            End If
            If Rs5.Fields(i).Name = "SHMK5" Then
                If Not IsDBNull(Rs5.Fields(i).Value) Then
                    Rs3.Fields("SHMK5").Value = Rs5.Fields("SHMK5").Value
                Else
                    Rs3.Fields("SHMK5").Value = ""
                End If
            End If
            If Rs5.Fields(i).Name = "SHMK6" Then
                If Not IsDBNull(Rs5.Fields(i).Value) Then
                    Rs3.Fields("SHMK6").Value = Rs5.Fields("SHMK6").Value
                Else
                    Rs3.Fields("SHMK6").Value = ""
                End If
            End If
            If Rs5.Fields(i).Name = "SHMK7" Then
                If Not IsDBNull(Rs5.Fields(i).Value) Then
                    Rs3.Fields("SHMK7").Value = Rs5.Fields("SHMK7").Value
                Else
                    Rs3.Fields("SHMK7").Value = ""
                End If
            End If
            If Rs5.Fields(i).Name = "SHMK8" Then
                If Not IsDBNull(Rs5.Fields(i).Value) Then
                    Rs3.Fields("SHMK8").Value = Rs5.Fields("SHMK8").Value
                Else
                    Rs3.Fields("SHMK8").Value = ""
                End If
            End If
            If Rs5.Fields(i).Name = "SHMK9" Then
                If Not IsDBNull(Rs5.Fields(i).Value) Then
                    Rs3.Fields("SHMK9").Value = Rs5.Fields("SHMK9").Value
                Else
                    Rs3.Fields("SHMK9").Value = ""
                End If
            End If
            ' Names are compared whole, so SHMK1 never matches SHMK10, and each of the ten marks
            ' is handled only by its own block.
            If Rs5.Fields(i).Name = "SHMK10" Then
                If Not IsDBNull(Rs5.Fields(i).Value) Then
                    Rs3.Fields("SHMK10").Value = Rs5.Fields("SHMK10").Value
                Else
                    Rs3.Fields("SHMK10").Value = ""
                End If
            End If
            ' SDMK1 to SDMK10 follow the same rules as the SHMK columns: a null becomes blank, and
            ' a column the source lacks is left alone.
            If Rs5.Fields(i).Name = "SDMK1" Then
                If Not IsDBNull(Rs5.Fields(i).Value) Then
                    Rs3.Fields("SDMK1").Value = Rs5.Fields("SDMK1").Value
                Else
                    Rs3.Fields("SDMK1").Value = ""
                End If
            End If
            If Rs5.Fields(i).Name = "SDMK2" Then
                If Not IsDBNull(Rs5.Fields(i).Value) Then
                    Rs3.Fields("SDMK2").Value = Rs5.Fields("SDMK2").Value
                Else
                    Rs3.Fields("SDMK2").Value = ""
                End If
            End If
            If Rs5.Fields(i).Name = "SDMK3" Then
                If Not IsDBNull(Rs5.Fields(i).Value) Then
                    Rs3.Fields("SDMK3").Value = Rs5.Fields("SDMK3").Value
                Else
                    Rs3.Fields("SDMK3").Value = ""
                End If
            End If
            If Rs5.Fields(i).Name = "SDMK4" Then
                If Not IsDBNull(Rs5.Fields(i).Value) Then
                    Rs3.Fields("SDMK4").Value = Rs5.Fields("SDMK4").Value
                Else
                    Rs3.Fields("SDMK4").Value = ""
                End If
            End If
            If Rs5.Fields(i).Name = "SDMK5" Then
                If Not IsDBNull(Rs5.Fields(i).Value) Then
                    Rs3.Fields("SDMK5").Value = Rs5.Fields("SDMK5").Value
                Else
                    Rs3.Fields("SDMK5").Value = ""
                End If
            End If
            If Rs5.Fields(i).Name = "SDMK6" Then
                If Not IsDBNull(Rs5.Fields(i).Value) Then
                    Rs3.Fields("SDMK6").Value = Rs5.Fields("SDMK6").Value
                Else
                    Rs3.Fields("SDMK6").Value = ""
                End If
            End If
            If Rs5.Fields(i).Name = "SDMK7" Then
                If Not IsDBNull(Rs5.Fields(i).Value) Then
                    Rs3.Fields("SDMK7").Value = Rs5.Fields("SDMK7").Value
                Else
                    Rs3.Fields("SDMK7").Value = ""
                End If
            End If
            If Rs5.Fields(i).Name = "SDMK8" Then
                If Not IsDBNull(Rs5.Fields(i).Value) Then
                    Rs3.Fields("SDMK8").Value = Rs5.Fields("SDMK8").Value
                Else
                    Rs3.Fields("SDMK8").Value = ""
                End If
            End If
            If Rs5.Fields(i).Name = "SDMK9" Then
                If Not IsDBNull(Rs5.Fields(i).Value) Then
                    Rs3.Fields("SDMK9").Value = Rs5.Fields("SDMK9").Value
                Else
                    Rs3.Fields("SDMK9").Value = ""
                End If
            End If
            If Rs5.Fields(i).Name = "SDMK10" Then
                If Not IsDBNull(Rs5.Fields(i).Value) Then
                    Rs3.Fields("SDMK10").Value = Rs5.Fields("SDMK10").Value
                Else
                    Rs3.Fields("SDMK10").Value = ""
                End If
            End If
            ' These four fields have no fallback branch. When the copy does not happen, Rs3 keeps
            ' whatever value it already held for them.
            If Rs5.Fields(i).Name = "ODRNBR" Then
                ' A null leaves the earlier value in place. So running this twice over the same
                ' Rs3 row, first with ODRNBR set and then with it null, keeps the number from the
                ' first run.
                If Not IsDBNull(Rs5.Fields(i).Value) Then
                    Rs3.Fields("ODRNBR").Value = Rs5.Fields("ODRNBR").Value
                End If
            End If
            If Rs5.Fields(i).Name = "CSODR" Then
                If Not IsDBNull(Rs5.Fields(i).Value) Then
                    Rs3.Fields("CSODR").Value = Rs5.Fields("CSODR").Value
                End If
            End If
            ' HEAD and TODRNBR below also copy only non-null values, so a null in Rs5 never clears
            ' them in Rs3.
            If Rs5.Fields(i).Name = "HEAD" Then
                If Not IsDBNull(Rs5.Fields(i).Value) Then
                    Rs3.Fields("HEAD").Value = Rs5.Fields("HEAD").Value
                End If
            End If
            If Rs5.Fields(i).Name = "TODRNBR" Then
                If Not IsDBNull(Rs5.Fields(i).Value) Then
                    Rs3.Fields("TODRNBR").Value = Rs5.Fields("TODRNBR").Value
                End If
            End If
            ' Today carries only the date, so the time part is midnight. The date is stamped on
            ' every pass and ends up as the current date whatever the source held.
            Rs3.Fields("ODRDTE").Value = Today
            ' The remark must be blanked after the PUMRK copy within the pass. If this line were
            ' moved above that copy, the copied remark would remain whenever PUMRK is the last
            ' matching field processed.
            Rs3.Fields("PUMRK").Value = ""
        Next i
    End Sub
End Class
