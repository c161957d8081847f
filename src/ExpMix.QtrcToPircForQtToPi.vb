' Copies one source record from the ADODB recordset Rs5 into the current record of Rs3, so that a
' record can be turned into a PI entry under the number typed on the ExpMix form.
' QtrcToPircForQtToPi walks every column of Rs5. When a column's name is on a fixed list, it
' writes that value into the same-named column of Rs3, or a per-column default when the source is
' DBNull. PINUMBER, TYPE and ODRDTE are not taken from Rs5: they come from the TextPiNo box, the
' DptChoose member and today's date. The method does not move either recordset and does not call
' Update, so positioning Rs5, preparing the target row of Rs3 and saving it are left to the
' caller.
Option Strict Off
Option Explicit On
Imports ADODB


Partial Public Class ExpMix
    Inherits System.Windows.Forms.Form

#Region "Procedure Form EXPMIX2"

#Region "Fungsi untuk konvert field PI No"
    ''' <summary>
    ''' Maps one Rs5 row onto Rs3 by matching column names, so the order of Rs5's columns does not
    ''' matter. For example, suppose Rs5 has the columns TLE (null), RATE (12.5) and EXTRA. The
    ''' first pass sets TLE to "NONAME", the second sets RATE to 12.5, and the third matches no
    ''' block. Every pass also rewrites PINUMBER, TYPE, ODRDTE and PUMRK.
    ''' </summary>
    Public Sub QtrcToPircForQtToPi()
        ' Zero-based position in Rs5.Fields, because ADODB field collections are indexed from 0.
        Dim ArrFld As Integer

        ' Runs once per Rs5 column. If Rs5 has no columns, the body never runs and nothing in Rs3
        ' is written, including the values that come from the form.
        For ArrFld = 0 To Rs5.Fields.Count - 1
            ' Written again on every pass with the same value, not once per call. Trim and then
            ' UCase turn a typed " pi-01 " into "PI-01".
            Rs3.Fields("PINUMBER").Value = UCase(Trim(TextPiNo.Text))

            ' Each block only acts when the current column carries its name, and then reads the
            ' source by name. Columns of Rs5 that are not listed here are skipped. A listed name
            ' that Rs5 lacks leaves the Rs3 column as it was.
            If Rs5.Fields(ArrFld).Name = "TLE" Then
                If Not IsDBNull(Rs5.Fields(ArrFld).Value) Then
                    Rs3.Fields("TLE").Value = Rs5.Fields("TLE").Value
                Else
                    ' A null title becomes "NONAME", unlike most text columns below, which fall
                    ' back to an empty string.
                    Rs3.Fields("TLE").Value = "NONAME"
                End If
            End If

            If Rs5.Fields(ArrFld).Name = "COUNTRY" Then
                If Not IsDBNull(Rs5.Fields(ArrFld).Value) Then
                    Rs3.Fields("COUNTRY").Value = Rs5.Fields("COUNTRY").Value
                Else
                    ' A null country becomes "NOCOUNTRY" rather than an empty string.
                    Rs3.Fields("COUNTRY").Value = "NOCOUNTRY"
                End If
            End If

            If Rs5.Fields(ArrFld).Name = "DATE" Then
                If Not IsDBNull(Rs5.Fields(ArrFld).Value) Then
                    Rs3.Fields("DATE").Value = Rs5.Fields("DATE").Value
                Else
                    ' For DATE the null fallback is an empty string, not a date value. Whether Rs3
                    ' accepts it depends on that column's type in the database.
                    Rs3.Fields("DATE").Value = ""
                End If
            End If

            ' TERMS, PTERM and QDLR follow the plain rule: copy the value when present, otherwise
            ' write "".
            If Rs5.Fields(ArrFld).Name = "TERMS" Then
                If Not IsDBNull(Rs5.Fields(ArrFld).Value) Then
                    Rs3.Fields("TERMS").Value = Rs5.Fields("TERMS").Value
                Else
                    Rs3.Fields("TERMS").Value = ""
                End If
            End If

            If Rs5.Fields(ArrFld).Name = "PTERM" Then
                If Not IsDBNull(Rs5.Fields(ArrFld).Value) Then
                    Rs3.Fields("PTERM").Value = Rs5.Fields("PTERM").Value
                Else
                    Rs3.Fields("PTERM").Value = ""
                End If
            End If

            If Rs5.Fields(ArrFld).Name = "QDLR" Then
                If Not IsDBNull(Rs5.Fields(ArrFld).Value) Then
                    Rs3.Fields("QDLR").Value = Rs5.Fields("QDLR").Value
                Else
                    Rs3.Fields("QDLR").Value = ""
                End If
            End If

            ' RATE is numeric, so its null fallback is 0 rather than text.
            If Rs5.Fields(ArrFld).Name = "RATE" Then
                If Not IsDBNull(Rs5.Fields(ArrFld).Value) Then
                    Rs3.Fields("RATE").Value = Rs5.Fields("RATE").Value
                Else
                    ' RATE, QRAT, FREIGHT, INSUR and QPFT all fall back to 0 when the source is
                    ' null.
                    Rs3.Fields("RATE").Value = 0
                End If
            End If

            If Rs5.Fields(ArrFld).Name = "QRAT" Then
                If Not IsDBNull(Rs5.Fields(ArrFld).Value) Then
                    Rs3.Fields("QRAT").Value = Rs5.Fields("QRAT").Value
                Else
                    Rs3.Fields("QRAT").Value = 0
                End If
            End If

            If Rs5.Fields(ArrFld).Name = "FREIGHT" Then
                If Not IsDBNull(Rs5.Fields(ArrFld).Value) Then
                    Rs3.Fields("FREIGHT").Value = Rs5.Fields("FREIGHT").Value
                Else
                    Rs3.Fields("FREIGHT").Value = 0
                End If
            End If

            If Rs5.Fields(ArrFld).Name = "INSUR" Then
                If Not IsDBNull(Rs5.Fields(ArrFld).Value) Then
                    Rs3.Fields("INSUR").Value = Rs5.Fields("INSUR").Value
                Else
                    Rs3.Fields("INSUR").Value = 0
                End If
            End If

            If Rs5.Fields(ArrFld).Name = "AM" Then
                If Not IsDBNull(Rs5.Fields(ArrFld).Value) Then
                    Rs3.Fields("AM").Value = Rs5.Fields("AM").Value
                Else
                    ' A null AM is replaced by the string "2", written as a literal code.
                    Rs3.Fields("AM").Value = "2"
                End If
            End If

            If Rs5.Fields(ArrFld).Name = "QPFT" Then
                If Not IsDBNull(Rs5.Fields(ArrFld).Value) Then
                    Rs3.Fields("QPFT").Value = Rs5.Fields("QPFT").Value
                Else
                    Rs3.Fields("QPFT").Value = 0
                End If
            End If

            If Rs5.Fields(ArrFld).Name = "QCAC" Then
                If Not IsDBNull(Rs5.Fields(ArrFld).Value) Then
                    Rs3.Fields("QCAC").Value = Rs5.Fields("QCAC").Value
                Else
                    ' A null QCAC is replaced by the string "4", written as a literal code like
                    ' AM's.
                    Rs3.Fields("QCAC").Value = "4"
                End If
            End If

            If Rs5.Fields(ArrFld).Name = "MAKER" Then
                If Not IsDBNull(Rs5.Fields(ArrFld).Value) Then
                    Rs3.Fields("MAKER").Value = Rs5.Fields("MAKER").Value
                Else
                    Rs3.Fields("MAKER").Value = ""
                End If
            End If

            If Rs5.Fields(ArrFld).Name = "KEYIN" Then
                If Not IsDBNull(Rs5.Fields(ArrFld).Value) Then
                    Rs3.Fields("KEYIN").Value = Rs5.Fields("KEYIN").Value
                Else
                    Rs3.Fields("KEYIN").Value = ""
                End If
            End If

            ' CUSTOMER, LCCSTM, ADDRESS, LCADA, CITY and LCADB are plain text copies with "" as
            ' the null fallback.
            If Rs5.Fields(ArrFld).Name = "CUSTOMER" Then
                If Not IsDBNull(Rs5.Fields(ArrFld).Value) Then
                    Rs3.Fields("CUSTOMER").Value = Rs5.Fields("CUSTOMER").Value
                Else
                    Rs3.Fields("CUSTOMER").Value = ""
                End If
            End If

            If Rs5.Fields(ArrFld).Name = "LCCSTM" Then
                If Not IsDBNull(Rs5.Fields(ArrFld).Value) Then
                    Rs3.Fields("LCCSTM").Value = Rs5.Fields("LCCSTM").Value
                Else
                    Rs3.Fields("LCCSTM").Value = ""
                End If
            End If

            If Rs5.Fields(ArrFld).Name = "ADDRESS" Then
                If Not IsDBNull(Rs5.Fields(ArrFld).Value) Then
                    Rs3.Fields("ADDRESS").Value = Rs5.Fields("ADDRESS").Value
                Else
                    Rs3.Fields("ADDRESS").Value = ""
                End If
            End If

            If Rs5.Fields(ArrFld).Name = "LCADA" Then
                If Not IsDBNull(Rs5.Fields(ArrFld).Value) Then
                    Rs3.Fields("LCADA").Value = Rs5.Fields("LCADA").Value
                Else
                    Rs3.Fields("LCADA").Value = ""
                End If
            End If

            If Rs5.Fields(ArrFld).Name = "CITY" Then
                If Not IsDBNull(Rs5.Fields(ArrFld).Value) Then
                    Rs3.Fields("CITY").Value = Rs5.Fields("CITY").Value
                Else
                    Rs3.Fields("CITY").Value = ""
                End If
            End If

            If Rs5.Fields(ArrFld).Name = "LCADB" Then
                If Not IsDBNull(Rs5.Fields(ArrFld).Value) Then
                    Rs3.Fields("LCADB").Value = Rs5.Fields("LCADB").Value
                Else
                    Rs3.Fields("LCADB").Value = ""
                End If
            End If

            ' TYPE is taken from DptChoose on every pass, whatever Rs5 holds. It sits among the
            ' column blocks but does not depend on the current column.
            Rs3.Fields("TYPE").Value = DptChoose

            ' TERM1 to TERM5 are copied as text, with "" for nulls.
            If Rs5.Fields(ArrFld).Name = "TERM1" Then
                If Not IsDBNull(Rs5.Fields(ArrFld).Value) Then
                    Rs3.Fields("TERM1").Value = Rs5.Fields("TERM1").Value
                Else
                    Rs3.Fields("TERM1").Value = ""
                End If
            End If

            If Rs5.Fields(ArrFld).Name = "TERM2" Then
                If Not IsDBNull(Rs5.Fields(ArrFld).Value) Then
                    Rs3.Fields("TERM2").Value = Rs5.Fields("TERM2").Value
                Else
                    Rs3.Fields("TERM2").Value = ""
                End If
            End If

            If Rs5.Fields(ArrFld).Name = "TERM3" Then
                If Not IsDBNull(Rs5.Fields(ArrFld).Value) Then
                    Rs3.Fields("TERM3").Value = Rs5.Fields("TERM3").Value
                Else
                    Rs3.Fields("TERM3").Value = ""
                End If
            End If

            If Rs5.Fields(ArrFld).Name = "TERM4" Then
                If Not IsDBNull(Rs5.Fields(ArrFld).Value) Then
                    Rs3.Fields("TERM4").Value = Rs5.Fields("TERM4").Value
                Else
                    Rs3.Fields("TERM4").Value = ""
                End If
            End If

            If Rs5.Fields(ArrFld).Name = "TERM5" Then
                If Not IsDBNull(Rs5.Fields(ArrFld).Value) Then
                    Rs3.Fields("TERM5").Value = Rs5.Fields("TERM5").Value
                Else
                    Rs3.Fields("TERM5").Value = ""
                End If
            End If

            ' Any PUMRK copied here is overwritten by the clearing at the end of the same pass.
            ' After the loop, Rs3's PUMRK is therefore "" no matter what Rs5 carried.
            If Rs5.Fields(ArrFld).Name = "PUMRK" Then
                If Not IsDBNull(Rs5.Fields(ArrFld).Value) Then
                    Rs3.Fields("PUMRK").Value = Rs5.Fields("PUMRK").Value
                Else
                    Rs3.Fields("PUMRK").Value = ""
                End If
            End If

            ' SHMK1 to SHMK10, and SDMK1 to SDMK10 below, each copy their value or write "" when
            ' the source is null.
            If Rs5.Fields(ArrFld).Name = "SHMK1" Then
                If Not IsDBNull(Rs5.Fields(ArrFld).Value) Then
                    Rs3.Fields("SHMK1").Value = Rs5.Fields("SHMK1").Value
                Else
                    Rs3.Fields("SHMK1").Value = ""
                End If
            End If

            If Rs5.Fields(ArrFld).Name = "SHMK2" Then
                If Not IsDBNull(Rs5.Fields(ArrFld).Value) Then
                    Rs3.Fields("SHMK2").Value = Rs5.Fields("SHMK2").Value
                Else
                    Rs3.Fields("SHMK2").Value = ""
                End If
            End If

            If Rs5.Fields(ArrFld).Name = "SHMK3" Then
                If Not IsDBNull(Rs5.Fields(ArrFld).Value) Then
                    Rs3.Fields("SHMK3").Value = Rs5.Fields("SHMK3").Value
                Else
                    Rs3.Fields("SHMK3").Value = ""
                End If
            End If

            If Rs5.Fields(ArrFld).Name = "SHMK4" Then
                If Not IsDBNull(Rs5.Fields(ArrFld).Value) Then
                    Rs3.Fields("SHMK4").Value = Rs5.Fields("SHMK4").Value
                Else
                    Rs3.Fields("SHMK4").Value = ""
                End If
            End If

            If Rs5.Fields(ArrFld).Name = "SHMK5" Then
                If Not IsDBNull(Rs5.Fields(ArrFld).Value) Then
                    Rs3.Fields("SHMK5").Value = Rs5.Fields("SHMK5").Value
                Else
                    Rs3.Fields("SHMK5").Value = ""
                End If
            End If

            If Rs5.Fields(ArrFld).Name = "SHMK6" Then
                If Not IsDBNull(Rs5.Fields(ArrFld).Value) Then
                    Rs3.Fields("SHMK6").Value = Rs5.Fields("SHMK6").Value
                Else
                    Rs3.Fields("SHMK6").Value = ""
                End If
            End If

            If Rs5.Fields(ArrFld).Name = "SHMK7" Then
                If Not IsDBNull(Rs5.Fields(ArrFld).Value) Then
                    Rs3.Fields("SHMK7").Value = Rs5.Fields("SHMK7").Value
                Else
                    Rs3.Fields("SHMK7").Value = ""
                End If
            End If

            If Rs5.Fields(ArrFld).Name = "SHMK8" Then
                If Not IsDBNull(Rs5.Fields(ArrFld).Value) Then
                    Rs3.Fields("SHMK8").Value = Rs5.Fields("SHMK8").Value
                Else
                    Rs3.Fields("SHMK8").Value = ""
                End If
            End If

            If Rs5.Fields(ArrFld).Name = "SHMK9" Then
                If Not IsDBNull(Rs5.Fields(ArrFld).Value) Then
                    Rs3.Fields("SHMK9").Value = Rs5.Fields("SHMK9").Value
                Else
                    Rs3.Fields("SHMK9").Value = ""
                End If
            End If

            If Rs5.Fields(ArrFld).Name = "SHMK10" Then
                If Not IsDBNull(Rs5.Fields(ArrFld).Value) Then
                    Rs3.Fields("SHMK10").Value = Rs5.Fields("SHMK10").Value
                Else
                    Rs3.Fields("SHMK10").Value = ""
                End If
            End If

            If Rs5.Fields(ArrFld).Name = "SDMK1" Then
                If Not IsDBNull(Rs5.Fields(ArrFld).Value) Then
                    Rs3.Fields("SDMK1").Value = Rs5.Fields("SDMK1").Value
                Else
                    Rs3.Fields("SDMK1").Value = ""
                End If
            End If

            If Rs5.Fields(ArrFld).Name = "SDMK2" Then
                If Not IsDBNull(Rs5.Fields(ArrFld).Value) Then
                    Rs3.Fields("SDMK2").Value = Rs5.Fields("SDMK2").Value
                Else
                    Rs3.Fields("SDMK2").Value = ""
                End If
            End If

            If Rs5.Fields(ArrFld).Name = "SDMK3" Then
                If Not IsDBNull(Rs5.Fields(ArrFld).Value) Then
                    Rs3.Fields("SDMK3").Value = Rs5.Fields("SDMK3").Value
                Else
                    Rs3.Fields("SDMK3").Value = ""
                End If
            End If

            If Rs5.Fields(ArrFld).Name = "SDMK4" Then
                If Not IsDBNull(Rs5.Fields(ArrFld).Value) Then
                    Rs3.Fields("SDMK4").Value = Rs5.Fields("SDMK4").Value
                Else
                    Rs3.Fields("SDMK4").Value = ""
                End If
            End If

            If Rs5.Fields(ArrFld).Name = "SDMK5" Then
                If Not IsDBNull(Rs5.Fields(ArrFld).Value) Then
                    Rs3.Fields("SDMK5").Value = Rs5.Fields("SDMK5").Value
                Else
                    Rs3.Fields("SDMK5").Value = ""
                End If
            End If

            If Rs5.Fields(ArrFld).Name = "SDMK6" Then
                If Not IsDBNull(Rs5.Fields(ArrFld).Value) Then
                    Rs3.Fields("SDMK6").Value = Rs5.Fields("SDMK6").Value
                Else
                    Rs3.Fields("SDMK6").Value = ""
                End If
            End If

            If Rs5.Fields(ArrFld).Name = "SDMK7" Then
                If Not IsDBNull(Rs5.Fields(ArrFld).Value) Then
                    Rs3.Fields("SDMK7").Value = Rs5.Fields("SDMK7").Value
                Else
                    Rs3.Fields("SDMK7").Value = ""
                End If
            End If

            If Rs5.Fields(ArrFld).Name = "SDMK8" Then
                If Not IsDBNull(Rs5.Fields(ArrFld).Value) Then
                    Rs3.Fields("SDMK8").Value = Rs5.Fields("SDMK8").Value
                Else
                    Rs3.Fields("SDMK8").Value = ""
                End If
            End If

            If Rs5.Fields(ArrFld).Name = "SDMK9" Then
                If Not IsDBNull(Rs5.Fields(ArrFld).Value) Then
                    Rs3.Fields("SDMK9").Value = Rs5.Fields("SDMK9").Value
                Else
                    Rs3.Fields("SDMK9").Value = ""
                End If
            End If

            If Rs5.Fields(ArrFld).Name = "SDMK10" Then
                If Not IsDBNull(Rs5.Fields(ArrFld).Value) Then
                    Rs3.Fields("SDMK10").Value = Rs5.Fields("SDMK10").Value
                Else
                    Rs3.Fields("SDMK10").Value = ""
                End If
            End If

            ' ODRNBR, CSODR, HEAD and TODRNBR have no Else branch. A null source leaves whatever
            ' Rs3 already holds in that column.
            If Rs5.Fields(ArrFld).Name = "ODRNBR" Then
                If Not IsDBNull(Rs5.Fields(ArrFld).Value) Then
                    Rs3.Fields("ODRNBR").Value = Rs5.Fields("ODRNBR").Value
                End If
            End If

            ' Like ODRNBR, CSODR is only written when the source has a value.
            If Rs5.Fields(ArrFld).Name = "CSODR" Then
                If Not IsDBNull(Rs5.Fields(ArrFld).Value) Then
                    Rs3.Fields("CSODR").Value = Rs5.Fields("CSODR").Value
                End If
            End If

            ' Like ODRNBR, HEAD is only written when the source has a value.
            If Rs5.Fields(ArrFld).Name = "HEAD" Then
                If Not IsDBNull(Rs5.Fields(ArrFld).Value) Then
                    Rs3.Fields("HEAD").Value = Rs5.Fields("HEAD").Value
                End If
            End If

            ' Like ODRNBR, TODRNBR is only written when the source has a value.
            If Rs5.Fields(ArrFld).Name = "TODRNBR" Then
                If Not IsDBNull(Rs5.Fields(ArrFld).Value) Then
                    Rs3.Fields("TODRNBR").Value = Rs5.Fields("TODRNBR").Value
                End If
            End If

            ' ODRDTE is stamped with the current date, which has no time part, on every pass. Any
            ' order date in Rs5 is ignored.
            Rs3.Fields("ODRDTE").Value = Today

            ' Runs last in every pass, after the PUMRK block. Whatever column order Rs5 has, this
            ' empty string is the value PUMRK keeps.
            Rs3.Fields("PUMRK").Value = ""
        Next

    End Sub
#End Region

#End Region
End Class
