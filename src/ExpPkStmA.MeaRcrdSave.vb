' Saves one form entry of up to thirty P/I, department and date groups into a row of recordset
' Rs12, then fills in unset dates from recordset Rs2. Para2 picks the row: MEARCAD seeks it by the
' first P/I number and adds a defaulted row when none matches, while MEARCAM edits the current row
' after replacing its null fields with defaults. All groups are copied from text boxes and
' committed with a single Update. Then each non-blank P/I number is looked up in Rs2, and its
' DELDTE is copied into any date still equal to 1/1/1900. A blank first P/I or department skips
' saving and calls MeaRcdShow instead.
Imports ADODB
Partial Public Class ExpPkStmA
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Expects Rs12 and Rs2 to be open recordsets that accept Index and Seek. When Para2 is not
    ''' MEARCAD, Rs12 must already be positioned on the row to edit, because every assignment below
    ''' writes to the current row.
    ''' </summary>
    Sub MeaRcrdSave()
        ' Both the first P/I box and the first department box must be non-blank after trimming.
        ' Otherwise nothing is written and the Else branch reports the problem.
        If Trim(Text10.Text) <> "" And Trim(Text11.Text) <> "" Then
            ' Only in MEARCAD mode is the target row searched for or created; in any other mode
            ' the row Rs12 already sits on is used.
            If Para2 = "MEARCAD" Then
                ' Requery refreshes Rs12 before the search, and the PINO index must be set before
                ' Seek, which searches on the current index.
                Rs12.Requery()
                Rs12.Index = "PINO"
                ' Finds the first row whose PINO key equals the trimmed P/I text. If one matches,
                ' that existing row is overwritten below; if none does, Rs12 is left at EOF and a
                ' new row is added.
                Call Rs12.Seek(Trim(Text10.Text), SeekEnum.adSeekFirstEQ)
                If Rs12.EOF Then
                    Rs12.AddNew()
                    ' Every field of the new row gets a non-null default: text fields (ADO type
                    ' 202, adVarWChar) get an empty string and all other types get 0.
                    For i = 0 To Rs12.Fields.Count - 1
                        If Rs12.Fields(i).Type = 202 Then
                            Rs12.Fields(i).Value = ""
                        Else
                            Rs12.Fields(i).Value = 0
                        End If
                    Next i
                    ' Commits the defaulted row first; it stays the current row, so the
                    ' assignments that follow edit this same row.
                    Rs12.Update()
                    ' ITMREC takes the record count read right after the insert, so a table that
                    ' held 41 rows gives the new row 42 if the count includes it. This value is
                    ' saved by the Update after the field assignments.
                    Rs12.Fields("ITMREC").Value = Rs12.RecordCount
                End If
            End If
            ' In MEARCAM mode, any field of the current row that is still DBNull gets the same
            ' type-based default as a new row. This way the Trim calls in the date fill-in loop
            ' below never meet a null value.
            If Para2 = "MEARCAM" Then
                For i = 0 To Rs12.Fields.Count - 1
                    If IsDBNull(Rs12.Fields(i).Value) Then
                        If Rs12.Fields(i).Type = 202 Then
                            Rs12.Fields(i).Value = ""
                        Else
                            Rs12.Fields(i).Value = 0
                        End If
                        ' Update runs once for each null field, inside the loop, so each default
                        ' is committed as soon as it is set.
                        Rs12.Update()
                    End If
                Next i
            End If
            ' Each group takes its P/I, department and date from three consecutive boxes: Text10
            ' to Text12 for group 1, Text13 to Text15 for group 2, Text16 to Text18 for group 3,
            ' and Text19, Text110 and Text111 for group 4. Groups 5 to 30 continue from Text112 to
            ' Text189. Any change to the form layout must be matched here.
            Rs12.Fields("PI01").Value = Trim(Text10.Text)
            Rs12.Fields("DPT01").Value = Trim(Text11.Text)
            ' A date box is stored only when IsDate accepts its text. Blank or unparseable text
            ' writes 0 instead, so every DTnn field is assigned on every save.
            If IsDate(Text12.Text) Then
                Rs12.Fields("DT01").Value = Trim(Text12.Text)
            Else
                Rs12.Fields("DT01").Value = 0
            End If
            ' Groups 2 to 30 are optional. Blank boxes store empty strings, and the fill-in loop
            ' below skips any group whose P/I is blank.
            Rs12.Fields("PI02").Value = Trim(Text13.Text)
            Rs12.Fields("DPT02").Value = Trim(Text14.Text)
            If IsDate(Text15.Text) Then
                Rs12.Fields("DT02").Value = Trim(Text15.Text)
            Else
                Rs12.Fields("DT02").Value = 0
            End If
            Rs12.Fields("PI03").Value = Trim(Text16.Text)
            Rs12.Fields("DPT03").Value = Trim(Text17.Text)
            If IsDate(Text18.Text) Then
                Rs12.Fields("DT03").Value = Trim(Text18.Text)
            Else
                Rs12.Fields("DT03").Value = 0
            End If
            Rs12.Fields("PI04").Value = Trim(Text19.Text)
            Rs12.Fields("DPT04").Value = Trim(Text110.Text)
            If IsDate(Text111.Text) Then
                Rs12.Fields("DT04").Value = Trim(Text111.Text)
            Else
                Rs12.Fields("DT04").Value = 0
            End If
            Rs12.Fields("PI05").Value = Trim(Text112.Text)
            Rs12.Fields("DPT05").Value = Trim(Text113.Text)
            If IsDate(Text114.Text) Then
                Rs12.Fields("DT05").Value = Trim(Text114.Text)
            Else
                Rs12.Fields("DT05").Value = 0
            End If
            Rs12.Fields("PI06").Value = Trim(Text115.Text)
            Rs12.Fields("DPT06").Value = Trim(Text116.Text)
            If IsDate(Text117.Text) Then
                Rs12.Fields("DT06").Value = Trim(Text117.Text)
            Else
                Rs12.Fields("DT06").Value = 0
            End If
            Rs12.Fields("PI07").Value = Trim(Text118.Text)
            Rs12.Fields("DPT07").Value = Trim(Text119.Text)
            If IsDate(Text120.Text) Then
                Rs12.Fields("DT07").Value = Trim(Text120.Text)
            Else
                Rs12.Fields("DT07").Value = 0
            End If
            Rs12.Fields("PI08").Value = Trim(Text121.Text)
            Rs12.Fields("DPT08").Value = Trim(Text122.Text)
            If IsDate(Text123.Text) Then
                Rs12.Fields("DT08").Value = Trim(Text123.Text)
            Else
                Rs12.Fields("DT08").Value = 0
            End If
            Rs12.Fields("PI09").Value = Trim(Text124.Text)
            Rs12.Fields("DPT09").Value = Trim(Text125.Text)
            If IsDate(Text126.Text) Then
                Rs12.Fields("DT09").Value = Trim(Text126.Text)
            Else
                Rs12.Fields("DT09").Value = 0
            End If
            Rs12.Fields("PI10").Value = Trim(Text127.Text)
            Rs12.Fields("DPT10").Value = Trim(Text128.Text)
            If IsDate(Text129.Text) Then
                Rs12.Fields("DT10").Value = Trim(Text129.Text)
            Else
                Rs12.Fields("DT10").Value = 0
            End If
            Rs12.Fields("PI11").Value = Trim(Text130.Text)
            Rs12.Fields("DPT11").Value = Trim(Text131.Text)
            If IsDate(Text132.Text) Then
                Rs12.Fields("DT11").Value = Trim(Text132.Text)
            Else
                Rs12.Fields("DT11").Value = 0
            End If
            Rs12.Fields("PI12").Value = Trim(Text133.Text)
            Rs12.Fields("DPT12").Value = Trim(Text134.Text)
            If IsDate(Text135.Text) Then
                Rs12.Fields("DT12").Value = Trim(Text135.Text)
            Else
                Rs12.Fields("DT12").Value = 0
            End If
            Rs12.Fields("PI13").Value = Trim(Text136.Text)
            Rs12.Fields("DPT13").Value = Trim(Text137.Text)
            If IsDate(Text138.Text) Then
                Rs12.Fields("DT13").Value = Trim(Text138.Text)
            Else
                Rs12.Fields("DT13").Value = 0
            End If
            Rs12.Fields("PI14").Value = Trim(Text139.Text)
            Rs12.Fields("DPT14").Value = Trim(Text140.Text)
            If IsDate(Text141.Text) Then
                Rs12.Fields("DT14").Value = Trim(Text141.Text)
            Else
                Rs12.Fields("DT14").Value = 0
            End If
            Rs12.Fields("PI15").Value = Trim(Text142.Text)
            Rs12.Fields("DPT15").Value = Trim(Text143.Text)
            If IsDate(Text144.Text) Then
                Rs12.Fields("DT15").Value = Trim(Text144.Text)
            Else
                Rs12.Fields("DT15").Value = 0
            End If
            Rs12.Fields("PI16").Value = Trim(Text145.Text)
            Rs12.Fields("DPT16").Value = Trim(Text146.Text)
            If IsDate(Text147.Text) Then
                Rs12.Fields("DT16").Value = Trim(Text147.Text)
            Else
                Rs12.Fields("DT16").Value = 0
            End If
            Rs12.Fields("PI17").Value = Trim(Text148.Text)
            Rs12.Fields("DPT17").Value = Trim(Text149.Text)
            If IsDate(Text150.Text) Then
                Rs12.Fields("DT17").Value = Trim(Text150.Text)
            Else
                Rs12.Fields("DT17").Value = 0
            End If
            Rs12.Fields("PI18").Value = Trim(Text151.Text)
            Rs12.Fields("DPT18").Value = Trim(Text152.Text)
            If IsDate(Text153.Text) Then
                Rs12.Fields("DT18").Value = Trim(Text153.Text)
            Else
                Rs12.Fields("DT18").Value = 0
            End If
            Rs12.Fields("PI19").Value = Trim(Text154.Text)
            Rs12.Fields("DPT19").Value = Trim(Text155.Text)
            If IsDate(Text156.Text) Then
                Rs12.Fields("DT19").Value = Trim(Text156.Text)
            Else
                Rs12.Fields("DT19").Value = 0
            End If
            Rs12.Fields("PI20").Value = Trim(Text157.Text)
            Rs12.Fields("DPT20").Value = Trim(Text158.Text)
            If IsDate(Text159.Text) Then
                Rs12.Fields("DT20").Value = Trim(Text159.Text)
            Else
                Rs12.Fields("DT20").Value = 0
            End If
            Rs12.Fields("PI21").Value = Trim(Text160.Text)
            Rs12.Fields("DPT21").Value = Trim(Text161.Text)
            If IsDate(Text162.Text) Then
                Rs12.Fields("DT21").Value = Trim(Text162.Text)
            Else
                Rs12.Fields("DT21").Value = 0
            End If
            Rs12.Fields("PI22").Value = Trim(Text163.Text)
            Rs12.Fields("DPT22").Value = Trim(Text164.Text)
            If IsDate(Text165.Text) Then
                Rs12.Fields("DT22").Value = Trim(Text165.Text)
            Else
                Rs12.Fields("DT22").Value = 0
            End If
            Rs12.Fields("PI23").Value = Trim(Text166.Text)
            Rs12.Fields("DPT23").Value = Trim(Text167.Text)
            If IsDate(Text168.Text) Then
                Rs12.Fields("DT23").Value = Trim(Text168.Text)
            Else
                Rs12.Fields("DT23").Value = 0
            End If
            Rs12.Fields("PI24").Value = Trim(Text169.Text)
            Rs12.Fields("DPT24").Value = Trim(Text170.Text)
            If IsDate(Text171.Text) Then
                Rs12.Fields("DT24").Value = Trim(Text171.Text)
            Else
                Rs12.Fields("DT24").Value = 0
            End If
            Rs12.Fields("PI25").Value = Trim(Text172.Text)
            Rs12.Fields("DPT25").Value = Trim(Text173.Text)
            If IsDate(Text174.Text) Then
                Rs12.Fields("DT25").Value = Trim(Text174.Text)
            Else
                Rs12.Fields("DT25").Value = 0
            End If
            Rs12.Fields("PI26").Value = Trim(Text175.Text)
            Rs12.Fields("DPT26").Value = Trim(Text176.Text)
            If IsDate(Text177.Text) Then
                Rs12.Fields("DT26").Value = Trim(Text177.Text)
            Else
                Rs12.Fields("DT26").Value = 0
            End If
            Rs12.Fields("PI27").Value = Trim(Text178.Text)
            Rs12.Fields("DPT27").Value = Trim(Text179.Text)
            If IsDate(Text180.Text) Then
                Rs12.Fields("DT27").Value = Trim(Text180.Text)
            Else
                Rs12.Fields("DT27").Value = 0
            End If
            Rs12.Fields("PI28").Value = Trim(Text181.Text)
            Rs12.Fields("DPT28").Value = Trim(Text182.Text)
            If IsDate(Text183.Text) Then
                Rs12.Fields("DT28").Value = Trim(Text183.Text)
            Else
                Rs12.Fields("DT28").Value = 0
            End If
            Rs12.Fields("PI29").Value = Trim(Text184.Text)
            Rs12.Fields("DPT29").Value = Trim(Text185.Text)
            If IsDate(Text186.Text) Then
                Rs12.Fields("DT29").Value = Trim(Text186.Text)
            Else
                Rs12.Fields("DT29").Value = 0
            End If
            Rs12.Fields("PI30").Value = Trim(Text187.Text)
            Rs12.Fields("DPT30").Value = Trim(Text188.Text)
            If IsDate(Text189.Text) Then
                Rs12.Fields("DT30").Value = Trim(Text189.Text)
            Else
                Rs12.Fields("DT30").Value = 0
            End If
            ' One Update commits all ninety assignments (30 groups of 3 fields) before the loop
            ' below reads them back.
            Rs12.Update()
            ' Visits groups 1 to 30 and fills in unset dates from Rs2 for each non-blank P/I
            ' number.
            i = 1
            Do
                ' Field names always have two digits. Below 10 a literal 0 is prefixed, so i = 7
                ' gives PI07 and DT07; from 10 the ## format gives i = 12 as PI12 and DT12.
                If i < 10 Then
                    CMPI = "PI0" & Format(i, "#")
                    CMDTE = "DT0" & Format(i, "#")
                Else
                    CMPI = "PI" & Format(i, "##")
                    CMDTE = "DT" & Format(i, "##")
                End If
                ' A blank P/I skips the lookup, leaving that group's date as written above.
                If Trim(Rs12.Fields(CMPI).Value) <> "" Then
                    ' Rs2 is requeried and its PINUMBER index set before each Seek. Seek receives
                    ' the Field object itself, whose value serves as the key.
                    Rs2.Requery()
                    Rs2.Index = "PINUMBER"
                    Call Rs2.Seek(Rs12.Fields(CMPI), SeekEnum.adSeekFirstEQ)
                    ' If the P/I number is not found in Rs2, the stored date stays unchanged.
                    If Not Rs2.EOF Then
                        ' Only a date equal to 1/1/1900 counts as unset and is replaced by Rs2's
                        ' DELDTE; any other stored date is kept. Each replacement is committed by
                        ' its own Update.
                        If Rs12.Fields(CMDTE).Value = #1/1/1900# Then
                            Rs12.Fields(CMDTE).Value = Rs2.Fields("DELDTE").Value
                            Rs12.Update()
                        End If
                    End If
                End If
                ' Incrementing before the post-test check runs the loop for i = 1 through 30, one
                ' pass per group written above.
                i = i + 1
            Loop While i <= 30
            ' Shown only after the row and any date fill-ins are saved; it says the added or
            ' changed record has been saved.
            MsgBox("此筆資料的添加或修改已經存檔 !!")
        Else
            ' Says the leading P/I number and department must not be blank and that this record
            ' was not saved. No field of Rs12 is touched in this branch.
            MsgBox("為首的 P/I 編號 及 部門 不得空白 !!  此筆沒存檔 !!")
            ' BeginShow is set to Y before MeaRcdShow is called, so that call runs with the flag
            ' already set.
            BeginShow = "Y"
            Call MeaRcdShow()
        End If
    End Sub
End Class
