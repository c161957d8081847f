' Fills seventeen text boxes, Txt0 to Txt16, from the current record of whichever list TxtR1Show
' names, reading the shared recordsets Rs1, Rs2 or RsAuto and the shared values GG, ScrRate,
' ScrRate2, PictDir and MON. FieldValueAdd first replaces all seventeen boxes with new ones sized
' from the two screen rates, then runs the block for that list. In most blocks, nulls in the
' current record are first turned into "" or 0 and written back with Update. After that, GG "1"
' copies chosen columns into the leading boxes and blanks the rest, while GG "0" blanks every box.
' The product and factory lists also set MON from OURNBR and look in PictDir for a picture file
' with that name.
Partial Public Class ExpCsFaListNew
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds the seventeen boxes Txt0 to Txt16 and fills them from the current record of the
    ''' list named by TxtR1Show. Every call replaces the earlier box objects, so anything still
    ''' holding the old ones never sees the new values. At most one TxtR1Show branch runs, and a
    ''' name that matches none leaves every box empty.
    ''' </summary>
    Sub FieldValueAdd()
        ' Font size scales with ScrRate2 and height with ScrRate, so with both at 1 a box gets a
        ' 12-point font and a height of 400.
        Txt0 = New TextBox
        ' Each box gets its own new Font object, so with ScrRate2 at 1.5 every box gets an
        ' 18-point font.
        Txt0.Font = New Font("細明體", 12 * ScrRate2)
        ' Height is an Integer, so the product is rounded when it is assigned: ScrRate 0.75 gives
        ' 300 and ScrRate 1.25 gives 500.
        Txt0.Height = 400 * ScrRate
        Txt1 = New TextBox
        Txt1.Font = New Font("細明體", 12 * ScrRate2)
        Txt1.Height = 400 * ScrRate
        Txt2 = New TextBox
        Txt2.Font = New Font("細明體", 12 * ScrRate2)
        Txt2.Height = 400 * ScrRate
        Txt3 = New TextBox
        Txt3.Font = New Font("細明體", 12 * ScrRate2)
        Txt3.Height = 400 * ScrRate
        Txt4 = New TextBox
        Txt4.Font = New Font("細明體", 12 * ScrRate2)
        Txt4.Height = 400 * ScrRate
        Txt5 = New TextBox
        Txt5.Font = New Font("細明體", 12 * ScrRate2)
        Txt5.Height = 400 * ScrRate
        Txt6 = New TextBox
        Txt6.Font = New Font("細明體", 12 * ScrRate2)
        Txt6.Height = 400 * ScrRate
        Txt7 = New TextBox
        Txt7.Font = New Font("細明體", 12 * ScrRate2)
        Txt7.Height = 400 * ScrRate
        Txt8 = New TextBox
        Txt8.Font = New Font("細明體", 12 * ScrRate2)
        Txt8.Height = 400 * ScrRate
        Txt9 = New TextBox
        Txt9.Font = New Font("細明體", 12 * ScrRate2)
        Txt9.Height = 400 * ScrRate
        Txt10 = New TextBox
        Txt10.Font = New Font("細明體", 12 * ScrRate2)
        Txt10.Height = 400 * ScrRate
        Txt11 = New TextBox
        Txt11.Font = New Font("細明體", 12 * ScrRate2)
        Txt11.Height = 400 * ScrRate
        Txt12 = New TextBox
        Txt12.Font = New Font("細明體", 12 * ScrRate2)
        Txt12.Height = 400 * ScrRate
        Txt13 = New TextBox
        Txt13.Font = New Font("細明體", 12 * ScrRate2)
        Txt13.Height = 400 * ScrRate
        Txt14 = New TextBox
        Txt14.Font = New Font("細明體", 12 * ScrRate2)
        Txt14.Height = 400 * ScrRate
        Txt15 = New TextBox
        Txt15.Font = New Font("細明體", 12 * ScrRate2)
        Txt15.Height = 400 * ScrRate
        Txt16 = New TextBox
        Txt16.Font = New Font("細明體", 12 * ScrRate2)
        Txt16.Height = 400 * ScrRate
        ' Six of the eight lists read Rs1, so before this call Rs1 must already sit on a record
        ' that has the column names the matching block asks for. A name that Rs1 lacks throws when
        ' its box is filled, and the boxes after it stay as new, empty ones.
        If TxtR1Show = "BIGCLASS" Then
            ' Before any field is read, each null in the current Rs1 record is replaced, with ""
            ' for type 202 and 0 for every other type, and saved with Update. This changes the
            ' stored row itself, not just the screen. It is what lets the lines below put .Value
            ' straight into Text, since assigning a DBNull to a String throws an invalid cast.
            For i As Integer = 0 To Rs1.Fields.Count - 1
                ' The loop works on Rs1's current record by field index, so it touches every
                ' column, not only the seven read below. For example, if DESEN3 is type 202 and
                ' one other column is of a different type, and both are null, DESEN3 ends as ""
                ' and the other column as 0, after two Update calls.
                If IsDBNull(Rs1.Fields(i).Value) Then
                    If Rs1.Fields(i).Type = 202 Then
                        Rs1.Fields(i).Value = ""
                    Else
                        Rs1.Fields(i).Value = 0
                    End If
                    ' Update sits inside the null test, so it runs once per null field and not at
                    ' all for a record with no nulls. If an Update fails, it throws here, before
                    ' any box is filled.
                    Rs1.Update()
                End If
            Next

            ' GG "1" fills the boxes and GG "0" clears them. Any other GG value leaves the newly
            ' created boxes blank.
            If GG = "1" Then
                ' Because of the fill above, a non-text column that was null shows here as "0"
                ' rather than as a blank.
                Txt0.Text = Rs1.Fields("CODE").Value
                Txt1.Text = Rs1.Fields("DESEN1").Value
                Txt2.Text = Rs1.Fields("DESEN2").Value
                Txt3.Text = Rs1.Fields("DESEN3").Value
                Txt4.Text = Rs1.Fields("DESCH1").Value
                Txt5.Text = Rs1.Fields("DESCH2").Value
                Txt6.Text = Rs1.Fields("DESCH3").Value
                Txt7.Text = ""
                Txt8.Text = ""
                Txt9.Text = ""
                Txt10.Text = ""
                Txt11.Text = ""
                Txt12.Text = ""
                Txt13.Text = ""
                Txt14.Text = ""
                Txt15.Text = ""
                Txt16.Text = ""
            End If


            ' GG "0" blanks the boxes only after the fill loop has already run, so clearing the
            ' screen still writes to the stored record when that record had nulls.
            If GG = "0" Then
                Txt0.Text = ""
                Txt1.Text = ""
                Txt2.Text = ""
                Txt3.Text = ""
                Txt4.Text = ""
                Txt5.Text = ""
                Txt6.Text = ""
                Txt7.Text = ""
                Txt8.Text = ""
                Txt9.Text = ""
                Txt10.Text = ""
                Txt11.Text = ""
                Txt12.Text = ""
                Txt13.Text = ""
                Txt14.Text = ""
                Txt15.Text = ""
                Txt16.Text = ""
            End If
        End If
        ' This list reads Rs2 and does no null fill. So only PINUMBER and ODRNBR may be null here,
        ' and every field from DATE to ODRDTE must hold a value or its assignment throws.
        If TxtR1Show = "ODQTRCD" Then
            If GG = "1" Then
                ' Only these two Rs2 columns are tested for null; when either is null, its box is
                ' left blank.
                If Not IsDBNull(Rs2.Fields("PINUMBER").Value) Then
                    Txt0.Text = Rs2.Fields("PINUMBER").Value
                Else
                    Txt0.Text = ""
                End If
                If Not IsDBNull(Rs2.Fields("ODRNBR").Value) Then
                    Txt1.Text = Rs2.Fields("ODRNBR").Value
                Else
                    Txt1.Text = ""
                End If
                Txt2.Text = Rs2.Fields("DATE").Value
                Txt3.Text = Rs2.Fields("TLE").Value
                Txt4.Text = Rs2.Fields("COUNTRY").Value
                Txt5.Text = Rs2.Fields("TERMS").Value
                Txt6.Text = Rs2.Fields("QDLR").Value
                Txt7.Text = Rs2.Fields("QRAT").Value
                Txt8.Text = Rs2.Fields("QCAC").Value
                Txt9.Text = Rs2.Fields("AM").Value
                Txt10.Text = Rs2.Fields("PUMRK").Value
                Txt11.Text = Rs2.Fields("CUSTOMER").Value
                Txt12.Text = Rs2.Fields("ADDRESS").Value
                Txt13.Text = Rs2.Fields("CITY").Value
                Txt14.Text = Rs2.Fields("ODRDTE").Value
                ' Txt15 and Txt16 are the only boxes this list leaves blank. It fills fifteen
                ' boxes, the most of any list.
                Txt15.Text = ""
                Txt16.Text = ""
            End If

            If GG = "0" Then
                Txt0.Text = ""
                Txt1.Text = ""
                Txt2.Text = ""
                Txt3.Text = ""
                Txt4.Text = ""
                Txt5.Text = ""
                Txt6.Text = ""
                Txt7.Text = ""
                Txt8.Text = ""
                Txt9.Text = ""
                Txt10.Text = ""
                Txt11.Text = ""
                Txt12.Text = ""
                Txt13.Text = ""
                Txt14.Text = ""
                Txt15.Text = ""
                Txt16.Text = ""
            End If
        End If
        ' This block follows the same fill-then-read steps as BIGCLASS on Rs1. Only SNME, NAMEA,
        ' CNTY and TERM reach the boxes, but every null column in the record is still written
        ' back.
        If TxtR1Show = "CSLIST" Then
            For i As Integer = 0 To Rs1.Fields.Count - 1
                If IsDBNull(Rs1.Fields(i).Value) Then
                    If Rs1.Fields(i).Type = 202 Then
                        Rs1.Fields(i).Value = ""
                    Else
                        Rs1.Fields(i).Value = 0
                    End If
                    Rs1.Update()
                End If
            Next

            ' With GG "1", four boxes take values and Txt4 to Txt16 are blanked.
            If GG = "1" Then
                Txt0.Text = Rs1.Fields("SNME").Value
                Txt1.Text = Rs1.Fields("NAMEA").Value
                Txt2.Text = Rs1.Fields("CNTY").Value
                Txt3.Text = Rs1.Fields("TERM").Value
                Txt4.Text = ""
                Txt5.Text = ""
                Txt6.Text = ""
                Txt7.Text = ""
                Txt8.Text = ""
                Txt9.Text = ""
                Txt10.Text = ""
                Txt11.Text = ""
                Txt12.Text = ""
                Txt13.Text = ""
                Txt14.Text = ""
                Txt15.Text = ""
                Txt16.Text = ""
            End If


            If GG = "0" Then
                Txt0.Text = ""
                Txt1.Text = ""
                Txt2.Text = ""
                Txt3.Text = ""
                Txt4.Text = ""
                Txt5.Text = ""
                Txt6.Text = ""
                Txt7.Text = ""
                Txt8.Text = ""
                Txt9.Text = ""
                Txt10.Text = ""
                Txt11.Text = ""
                Txt12.Text = ""
                Txt13.Text = ""
                Txt14.Text = ""
                Txt15.Text = ""
                Txt16.Text = ""
            End If
        End If
        If TxtR1Show = "FALIST" Then
            For i As Integer = 0 To Rs1.Fields.Count - 1
                If IsDBNull(Rs1.Fields(i).Value) Then
                    If Rs1.Fields(i).Type = 202 Then
                        Rs1.Fields(i).Value = ""
                    Else
                        Rs1.Fields(i).Value = 0
                    End If
                    Rs1.Update()
                End If
            Next

            If GG = "1" Then
                Txt0.Text = Rs1.Fields("CODE").Value
                Txt1.Text = Rs1.Fields("SNME").Value
                Txt2.Text = Rs1.Fields("NAME").Value
                Txt3.Text = Rs1.Fields("TEL1").Value
                Txt4.Text = Rs1.Fields("ADD1").Value
                ' Txt5 and Txt6 show CSTDLR and CFTCBM, the same two columns that the factory list
                ' puts in Txt6 and Txt7.
                If Not IsDBNull(Rs1.Fields("CSTDLR").Value) Then
                    Txt5.Text = Rs1.Fields("CSTDLR").Value
                Else
                    Txt5.Text = ""
                End If
                If Not IsDBNull(Rs1.Fields("CFTCBM").Value) Then
                    Txt6.Text = Rs1.Fields("CFTCBM").Value
                Else
                    Txt6.Text = ""
                End If
                Txt7.Text = ""
                Txt8.Text = ""
                Txt9.Text = ""
                Txt10.Text = ""
                Txt11.Text = ""
                Txt12.Text = ""
                Txt13.Text = ""
                Txt14.Text = ""
                Txt15.Text = ""
                Txt16.Text = ""
            End If

            If GG = "0" Then
                Txt0.Text = ""
                Txt1.Text = ""
                Txt2.Text = ""
                Txt3.Text = ""
                Txt4.Text = ""
                Txt5.Text = ""
                Txt6.Text = ""
                Txt7.Text = ""
                Txt8.Text = ""
                Txt9.Text = ""
                Txt10.Text = ""
                Txt11.Text = ""
                Txt12.Text = ""
                Txt13.Text = ""
                Txt14.Text = ""
                Txt15.Text = ""
                Txt16.Text = ""
            End If
        End If
        ' The product list reads RsAuto rather than Rs1 but fills its nulls the same way.
        If TxtR1Show = "ALL" Then
            ' This loop writes to RsAuto and calls RsAuto.Update, so the product row is the one
            ' changed and Rs1 is not touched by this block.
            For i As Integer = 0 To RsAuto.Fields.Count - 1
                If IsDBNull(RsAuto.Fields(i).Value) Then
                    If RsAuto.Fields(i).Type = 202 Then
                        RsAuto.Fields(i).Value = ""
                    Else
                        RsAuto.Fields(i).Value = 0
                    End If
                    RsAuto.Update()
                End If
            Next
            If GG = "1" Then
                ' Everything up to DES1 runs before On Error Resume Next, so a missing column or a
                ' failed conversion here still throws out of the procedure.
                Txt0.Text = RsAuto.Fields("NBR").Value
                Txt1.Text = RsAuto.Fields("OURNBR").Value
                ' MON keeps the trimmed OURNBR as the base file name for the picture lookups
                ' below.
                MON = Trim(RsAuto.Fields("OURNBR").Value)
                Txt2.Text = RsAuto.Fields("BRAND").Value
                ' The three parts are trimmed and joined with no separator, so "AB ", " 12" and
                ' "2019" give "AB122019".
                Txt3.Text = Trim(RsAuto.Fields("MODELA").Value) + Trim(RsAuto.Fields("MODELB").Value) + Trim(RsAuto.Fields("YEA").Value)
                Txt4.Text = RsAuto.Fields("UNIT").Value
                Txt5.Text = RsAuto.Fields("DES1").Value

                ' From here to the end of the procedure a runtime error is skipped instead of
                ' raised. This also covers the hyperlink check below.
                On Error Resume Next
                '圖片-------------
                If Dir(PictDir & Trim(MON) & ".BMP", vbNormal) <> "" Then
                    ' All three extensions give the same marker, and they are tried in the order
                    ' BMP, JPG, PNG, with the first file found ending the search. The path is
                    ' PictDir, then MON, then the extension with nothing added between them, so
                    ' PictDir must end with a path separator: PictDir "pics\" and MON "A1" test
                    ' "pics\A1.BMP".
                    Txt6.Text = "看圖片"
                Else
                    If Dir(PictDir & Trim(MON) & ".JPG", vbNormal) <> "" Then
                        Txt6.Text = "看圖片"
                    Else
                        If Dir(PictDir & Trim(MON) & ".PNG", vbNormal) <> "" Then
                            Txt6.Text = "看圖片"
                        Else
                            ' Dir returns "" when no file matches, so Txt6 is cleared only when
                            ' none of the three files exists.
                            Txt6.Text = ""
                        End If
                    End If
                End If
                '錯誤回復_________________________________
                If Err.Number = 5 Then
                    ' Err.Number is only read, never reset here, so an error numbered 5 from any
                    ' of the three Dir calls replaces the picture marker with 編號 ?.
                    Txt6.Text = "編號 ?"
                Else
                End If
                ' Any link that is not blank after trimming shows the hyperlink marker.
                If Trim(RsAuto.Fields("HPLINKADD").Value) <> "" Then
                    ' Because of the fill above, a null link of type 202 becomes "" and leaves
                    ' this box blank. A null link of any other type becomes 0, and its text "0" is
                    ' not blank, so it shows 超連結.
                    Txt7.Text = "超連結"
                Else
                    Txt7.Text = ""
                End If
                Txt8.Text = ""
                Txt9.Text = ""
                Txt10.Text = ""
                Txt11.Text = ""
                Txt12.Text = ""
                Txt13.Text = ""
                Txt14.Text = ""
                Txt15.Text = ""
                Txt16.Text = ""
            End If

            If GG = "0" Then
                Txt0.Text = ""
                Txt1.Text = ""
                Txt2.Text = ""
                Txt3.Text = ""
                Txt4.Text = ""
                Txt5.Text = ""
                Txt6.Text = ""
                Txt7.Text = ""
                Txt8.Text = ""
                Txt9.Text = ""
                Txt10.Text = ""
                Txt11.Text = ""
                Txt12.Text = ""
                Txt13.Text = ""
                Txt14.Text = ""
                Txt15.Text = ""
                Txt16.Text = ""
            End If
        End If

        If TxtR1Show = "FCTY" Then
            ' Because the fill loop sits inside this test, GG "0" for this list leaves the record
            ' untouched and just blanks the boxes.
            If GG = "1" Then
                ' Unlike the other lists, nulls here are filled only when GG is "1", and Update
                ' runs once for every field, whether or not that field was null.
                For i As Integer = 0 To Rs1.Fields.Count - 1
                    If IsDBNull(Rs1.Fields(i).Value) Then
                        If Rs1.Fields(i).Type = 202 Then
                            Rs1.Fields(i).Value = ""
                        Else
                            Rs1.Fields(i).Value = 0
                        End If
                        '若為空, 給0
                    End If
                    ' Update runs even for a record with no nulls, so a failing Update throws here
                    ' on any GG "1" call.
                    Rs1.Update()
                Next
                Txt0.Text = Rs1.Fields("NBR").Value
                Txt1.Text = Rs1.Fields("OURNBR").Value
                ' As in the product list, the trimmed OURNBR serves as the picture file name.
                MON = Trim(Rs1.Fields("OURNBR").Value)
                ' FCTYNBR, DES1, NOWPRC and PDTE go straight into Txt2 to Txt5. Any of them that
                ' is not type 202 and was null shows as 0 because of the loop above.
                Txt2.Text = Rs1.Fields("FCTYNBR").Value
                Txt3.Text = Rs1.Fields("DES1").Value
                Txt4.Text = Rs1.Fields("NOWPRC").Value
                Txt5.Text = Rs1.Fields("PDTE").Value
                Txt6.Text = Rs1.Fields("CSTDLR").Value
                ' These assignments come before On Error Resume Next, so an error in any of them
                ' still leaves the procedure.
                Txt7.Text = Rs1.Fields("CFTCBM").Value

                ' The same skip-on-error lookup as in the product list, but the marker goes to
                ' Txt8 and reads 有圖片 instead of 看圖片.
                On Error Resume Next
                '圖片-------------
                If Dir(PictDir & Trim(MON) & ".BMP", vbNormal) <> "" Then
                    Txt8.Text = "有圖片"
                Else
                    If Dir(PictDir & Trim(MON) & ".JPG", vbNormal) <> "" Then
                        Txt8.Text = "有圖片"
                    Else
                        If Dir(PictDir & Trim(MON) & ".PNG", vbNormal) <> "" Then
                            Txt8.Text = "有圖片"
                        Else
                            ' When no file is found, Txt8 is cleared, while Txt6 and Txt7 keep the
                            ' cost columns filled above.
                            Txt8.Text = ""
                        End If
                    End If
                End If
                '錯誤回復_________________________________
                If Err.Number = 5 Then
                    ' As in the product list, an error numbered 5 from any of the three Dir calls
                    ' overrides whatever marker was set.
                    Txt8.Text = "編號 ?"
                Else
                End If

                ' Txt9 to Txt16 are blanked, so this list fills nine boxes: eight record columns
                ' and the picture marker in Txt8.
                Txt9.Text = ""
                Txt10.Text = ""
                Txt11.Text = ""
                Txt12.Text = ""
                Txt13.Text = ""
                Txt14.Text = ""
                Txt15.Text = ""
                Txt16.Text = ""
            End If

            If GG = "0" Then
                Txt0.Text = ""
                Txt1.Text = ""
                Txt2.Text = ""
                Txt3.Text = ""
                Txt4.Text = ""
                Txt5.Text = ""
                Txt6.Text = ""
                Txt7.Text = ""
                Txt8.Text = ""
                Txt9.Text = ""
                Txt10.Text = ""
                Txt11.Text = ""
                Txt12.Text = ""
                Txt13.Text = ""
                Txt14.Text = ""
                Txt15.Text = ""
                Txt16.Text = ""
            End If
        End If

        ' This block takes the same steps as CSLIST: every null in the Rs1 record is filled and
        ' saved with one Update per null field, and then four columns are read.
        If TxtR1Show = "SASO" Then
            For i As Integer = 0 To Rs1.Fields.Count - 1
                If IsDBNull(Rs1.Fields(i).Value) Then
                    If Rs1.Fields(i).Type = 202 Then
                        Rs1.Fields(i).Value = ""
                    Else
                        Rs1.Fields(i).Value = 0
                    End If
                    Rs1.Update()
                End If
            Next

            ' SASONBR, FCTY, SDES1 and ITMREC fill the first four boxes. ITMREC also appears in
            ' the unit list, where it goes to Txt2.
            If GG = "1" Then
                Txt0.Text = Rs1.Fields("SASONBR").Value
                Txt1.Text = Rs1.Fields("FCTY").Value
                Txt2.Text = Rs1.Fields("SDES1").Value
                Txt3.Text = Rs1.Fields("ITMREC").Value
                Txt4.Text = ""
                Txt5.Text = ""
                Txt6.Text = ""
                Txt7.Text = ""
                Txt8.Text = ""
                Txt9.Text = ""
                Txt10.Text = ""
                Txt11.Text = ""
                Txt12.Text = ""
                Txt13.Text = ""
                Txt14.Text = ""
                Txt15.Text = ""
                Txt16.Text = ""
            End If


            If GG = "0" Then
                Txt0.Text = ""
                Txt1.Text = ""
                Txt2.Text = ""
                Txt3.Text = ""
                Txt4.Text = ""
                Txt5.Text = ""
                Txt6.Text = ""
                Txt7.Text = ""
                Txt8.Text = ""
                Txt9.Text = ""
                Txt10.Text = ""
                Txt11.Text = ""
                Txt12.Text = ""
                Txt13.Text = ""
                Txt14.Text = ""
                Txt15.Text = ""
                Txt16.Text = ""
            End If
        End If

        ' The unit list fills the fewest boxes: only UNIT, CUNIT and ITMREC reach Txt0 to Txt2. It
        ' still runs the full fill loop, so nulls in any other column of the record are written
        ' back too.
        If TxtR1Show = "UNIT" Then
            For i As Integer = 0 To Rs1.Fields.Count - 1
                If IsDBNull(Rs1.Fields(i).Value) Then
                    If Rs1.Fields(i).Type = 202 Then
                        Rs1.Fields(i).Value = ""
                    Else
                        Rs1.Fields(i).Value = 0
                    End If
                    Rs1.Update()
                End If
            Next

            If GG = "1" Then
                Txt0.Text = Rs1.Fields("UNIT").Value
                Txt1.Text = Rs1.Fields("CUNIT").Value
                Txt2.Text = Rs1.Fields("ITMREC").Value
                Txt3.Text = ""
                Txt4.Text = ""
                Txt5.Text = ""
                Txt6.Text = ""
                Txt7.Text = ""
                Txt8.Text = ""
                Txt9.Text = ""
                Txt10.Text = ""
                Txt11.Text = ""
                Txt12.Text = ""
                Txt13.Text = ""
                Txt14.Text = ""
                Txt15.Text = ""
                Txt16.Text = ""
            End If


            ' When GG is neither "1" nor "0", both tests are skipped and the boxes stay empty, but
            ' the fill loop above has already saved any nulls it found.
            If GG = "0" Then
                Txt0.Text = ""
                Txt1.Text = ""
                Txt2.Text = ""
                Txt3.Text = ""
                Txt4.Text = ""
                Txt5.Text = ""
                Txt6.Text = ""
                Txt7.Text = ""
                Txt8.Text = ""
                Txt9.Text = ""
                Txt10.Text = ""
                Txt11.Text = ""
                Txt12.Text = ""
                Txt13.Text = ""
                Txt14.Text = ""
                Txt15.Text = ""
                Txt16.Text = ""
            End If
        End If
    End Sub

End Class
