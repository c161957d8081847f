' Saves a record of thirty PI/BTH/DPT/DT column groups from the form's text boxes into the shared
' recordset ProSinMdl01.Rs12, then fills in missing dates from ProSinMdl01.Rs2. The mode string
' ProSinMdl01.Para2 decides how the current Rs12 row is reached. "BTHMEARCAD" seeks the leading PI
' and batch and appends a zero-filled row when no match exists, while "BTHMEARCAM" keeps the row
' Rs12 is already on and replaces its nulls. All groups are then written and committed in one
' Update. A second pass looks up each filled PI in Rs2 and copies its DELDTE into any date still
' at the zero value. When the leading PI or batch is blank, nothing is written.
Imports ADODB
Partial Public Class ExpPkStmA
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Both Text10 (leading PI) and Text11 (leading batch) must be non-blank after trimming, and in
    ''' add mode they are also the key that is sought. In "BTHMEARCAM" mode no seek is done, so the
    ''' caller must already have Rs12 on the row being edited. With any other Para2 value the fields
    ''' are simply written to whatever row Rs12 is currently on.
    ''' </summary>
    Public Sub BthMeaRcrdSave()
        If Trim(Text10.Text) <> "" And Trim(Text11.Text) <> "" Then
            If ProSinMdl01.Para2 = "BTHMEARCAD" Then
                ' Requery runs first so the seek also sees rows saved since the recordset was
                ' opened. Index must be set before Seek, because Seek searches on the current
                ' index.
                ProSinMdl01.Rs12.Requery()
                ProSinMdl01.Rs12.Index = "PINOBTH"
                ' The two trimmed values are matched against the composite PINOBTH index.
                ' adSeekFirstEQ lands on the first equal row, or leaves Rs12 at EOF when none
                ' exists. If a match is found, the cursor stays on that existing row and the
                ' assignments below overwrite its values.
                ProSinMdl01.Rs12.Seek(New Object() {Trim(Text10.Text), Trim(Text11.Text)}, SeekEnum.adSeekFirstEQ)
                If ProSinMdl01.Rs12.EOF Then
                    ' A new row gets a default for every column so no field stays null. Type 202
                    ' (adVarWChar) columns get an empty string and every other type gets 0; for
                    ' date columns that 0 is the zero date the back-fill loop later tests for.
                    ProSinMdl01.Rs12.AddNew()
                    For i = 0 To ProSinMdl01.Rs12.Fields.Count - 1
                        If ProSinMdl01.Rs12.Fields(i).Type = 202 Then
                            ProSinMdl01.Rs12.Fields(i).Value = ""
                        Else
                            ProSinMdl01.Rs12.Fields(i).Value = 0
                        End If
                    Next
                    ' The defaulted row is committed before the real values are written. ITMREC is
                    ' then set from RecordCount as read after that commit, and it stays pending
                    ' until the Update that follows the field assignments.
                    ProSinMdl01.Rs12.Update()
                    ProSinMdl01.Rs12.Fields("ITMREC").Value = ProSinMdl01.Rs12.RecordCount
                End If
            End If
            ' Edit mode keeps the current row and only repairs its null fields, using the same
            ' string-or-zero defaults as add mode. An Update is issued after each repaired field.
            ' Non-null fields keep their values until the assignments below replace them.
            If ProSinMdl01.Para2 = "BTHMEARCAM" Then
                For i = 0 To ProSinMdl01.Rs12.Fields.Count - 1
                    If IsDBNull(ProSinMdl01.Rs12.Fields(i).Value) Then
                        If ProSinMdl01.Rs12.Fields(i).Type = 202 Then
                            ProSinMdl01.Rs12.Fields(i).Value = ""
                        Else
                            ProSinMdl01.Rs12.Fields(i).Value = 0
                        End If
                        ProSinMdl01.Rs12.Update()
                    End If
                Next
            End If
            ' Thirty groups follow. Group n writes PIn, BTHn, DPTn and DTn (n as two digits) from
            ' the controls named Text1 followed by 4(n-1) through 4(n-1)+3. For example, group 3
            ' reads Text18, Text19, Text110 and Text111. PI, batch and DPT text is stored trimmed,
            ' and a blank box is stored as it is.
            ProSinMdl01.Rs12.Fields("PI01").Value = Trim(Text10.Text)
            ProSinMdl01.Rs12.Fields("BTH01").Value = Trim(Text11.Text)
            ProSinMdl01.Rs12.Fields("DPT01").Value = Trim(Text12.Text)
            ' A date is stored only when IsDate accepts the text; otherwise 0 is stored, which as
            ' a date is 12/30/1899, the marker the back-fill loop looks for. So a blank date and a
            ' mistyped date both end up eligible for back-filling.
            If IsDate(Text13.Text) Then
                ProSinMdl01.Rs12.Fields("DT01").Value = Trim(Text13.Text)
            Else
                ProSinMdl01.Rs12.Fields("DT01").Value = 0
            End If
            ProSinMdl01.Rs12.Fields("PI02").Value = Trim(Text14.Text)
            ProSinMdl01.Rs12.Fields("BTH02").Value = Trim(Text15.Text)
            ProSinMdl01.Rs12.Fields("DPT02").Value = Trim(Text16.Text)
            If IsDate(Text17.Text) Then
                ProSinMdl01.Rs12.Fields("DT02").Value = Trim(Text17.Text)
            Else
                ProSinMdl01.Rs12.Fields("DT02").Value = 0
            End If
            ProSinMdl01.Rs12.Fields("PI03").Value = Trim(Text18.Text)
            ProSinMdl01.Rs12.Fields("BTH03").Value = Trim(Text19.Text)
            ProSinMdl01.Rs12.Fields("DPT03").Value = Trim(Text110.Text)
            If IsDate(Text111.Text) Then
                ProSinMdl01.Rs12.Fields("DT03").Value = Trim(Text111.Text)
            Else
                ProSinMdl01.Rs12.Fields("DT03").Value = 0
            End If
            ProSinMdl01.Rs12.Fields("PI04").Value = Trim(Text112.Text)
            ProSinMdl01.Rs12.Fields("BTH04").Value = Trim(Text113.Text)
            ProSinMdl01.Rs12.Fields("DPT04").Value = Trim(Text114.Text)
            If IsDate(Text115.Text) Then
                ProSinMdl01.Rs12.Fields("DT04").Value = Trim(Text115.Text)
            Else
                ProSinMdl01.Rs12.Fields("DT04").Value = 0
            End If
            ProSinMdl01.Rs12.Fields("PI05").Value = Trim(Text116.Text)
            ProSinMdl01.Rs12.Fields("BTH05").Value = Trim(Text117.Text)
            ProSinMdl01.Rs12.Fields("DPT05").Value = Trim(Text118.Text)
            If IsDate(Text119.Text) Then
                ProSinMdl01.Rs12.Fields("DT05").Value = Trim(Text119.Text)
            Else
                ProSinMdl01.Rs12.Fields("DT05").Value = 0
            End If
            ProSinMdl01.Rs12.Fields("PI06").Value = Trim(Text120.Text)
            ProSinMdl01.Rs12.Fields("BTH06").Value = Trim(Text121.Text)
            ProSinMdl01.Rs12.Fields("DPT06").Value = Trim(Text122.Text)
            If IsDate(Text123.Text) Then
                ProSinMdl01.Rs12.Fields("DT06").Value = Trim(Text123.Text)
            Else
                ProSinMdl01.Rs12.Fields("DT06").Value = 0
            End If
            ProSinMdl01.Rs12.Fields("PI07").Value = Trim(Text124.Text)
            ProSinMdl01.Rs12.Fields("BTH07").Value = Trim(Text125.Text)
            ProSinMdl01.Rs12.Fields("DPT07").Value = Trim(Text126.Text)
            If IsDate(Text127.Text) Then
                ProSinMdl01.Rs12.Fields("DT07").Value = Trim(Text127.Text)
            Else
                ProSinMdl01.Rs12.Fields("DT07").Value = 0
            End If
            ProSinMdl01.Rs12.Fields("PI08").Value = Trim(Text128.Text)
            ProSinMdl01.Rs12.Fields("BTH08").Value = Trim(Text129.Text)
            ProSinMdl01.Rs12.Fields("DPT08").Value = Trim(Text130.Text)
            If IsDate(Text131.Text) Then
                ProSinMdl01.Rs12.Fields("DT08").Value = Trim(Text131.Text)
            Else
                ProSinMdl01.Rs12.Fields("DT08").Value = 0
            End If
            ProSinMdl01.Rs12.Fields("PI09").Value = Trim(Text132.Text)
            ProSinMdl01.Rs12.Fields("BTH09").Value = Trim(Text133.Text)
            ProSinMdl01.Rs12.Fields("DPT09").Value = Trim(Text134.Text)
            If IsDate(Text135.Text) Then
                ProSinMdl01.Rs12.Fields("DT09").Value = Trim(Text135.Text)
            Else
                ProSinMdl01.Rs12.Fields("DT09").Value = 0
            End If
            ProSinMdl01.Rs12.Fields("PI10").Value = Trim(Text136.Text)
            ProSinMdl01.Rs12.Fields("BTH10").Value = Trim(Text137.Text)
            ProSinMdl01.Rs12.Fields("DPT10").Value = Trim(Text138.Text)
            If IsDate(Text139.Text) Then
                ProSinMdl01.Rs12.Fields("DT10").Value = Trim(Text139.Text)
            Else
                ProSinMdl01.Rs12.Fields("DT10").Value = 0
            End If
            ProSinMdl01.Rs12.Fields("PI11").Value = Trim(Text140.Text)
            ProSinMdl01.Rs12.Fields("BTH11").Value = Trim(Text141.Text)
            ProSinMdl01.Rs12.Fields("DPT11").Value = Trim(Text142.Text)
            If IsDate(Text143.Text) Then
                ProSinMdl01.Rs12.Fields("DT11").Value = Trim(Text143.Text)
            Else
                ProSinMdl01.Rs12.Fields("DT11").Value = 0
            End If
            ProSinMdl01.Rs12.Fields("PI12").Value = Trim(Text144.Text)
            ProSinMdl01.Rs12.Fields("BTH12").Value = Trim(Text145.Text)
            ProSinMdl01.Rs12.Fields("DPT12").Value = Trim(Text146.Text)
            If IsDate(Text147.Text) Then
                ProSinMdl01.Rs12.Fields("DT12").Value = Trim(Text147.Text)
            Else
                ProSinMdl01.Rs12.Fields("DT12").Value = 0
            End If
            ProSinMdl01.Rs12.Fields("PI13").Value = Trim(Text148.Text)
            ProSinMdl01.Rs12.Fields("BTH13").Value = Trim(Text149.Text)
            ProSinMdl01.Rs12.Fields("DPT13").Value = Trim(Text150.Text)
            If IsDate(Text151.Text) Then
                ProSinMdl01.Rs12.Fields("DT13").Value = Trim(Text151.Text)
            Else
                ProSinMdl01.Rs12.Fields("DT13").Value = 0
            End If
            ProSinMdl01.Rs12.Fields("PI14").Value = Trim(Text152.Text)
            ProSinMdl01.Rs12.Fields("BTH14").Value = Trim(Text153.Text)
            ProSinMdl01.Rs12.Fields("DPT14").Value = Trim(Text154.Text)
            If IsDate(Text155.Text) Then
                ProSinMdl01.Rs12.Fields("DT14").Value = Trim(Text155.Text)
            Else
                ProSinMdl01.Rs12.Fields("DT14").Value = 0
            End If
            ProSinMdl01.Rs12.Fields("PI15").Value = Trim(Text156.Text)
            ProSinMdl01.Rs12.Fields("BTH15").Value = Trim(Text157.Text)
            ProSinMdl01.Rs12.Fields("DPT15").Value = Trim(Text158.Text)
            If IsDate(Text159.Text) Then
                ProSinMdl01.Rs12.Fields("DT15").Value = Trim(Text159.Text)
            Else
                ProSinMdl01.Rs12.Fields("DT15").Value = 0
            End If
            ProSinMdl01.Rs12.Fields("PI16").Value = Trim(Text160.Text)
            ProSinMdl01.Rs12.Fields("BTH16").Value = Trim(Text161.Text)
            ProSinMdl01.Rs12.Fields("DPT16").Value = Trim(Text162.Text)
            If IsDate(Text163.Text) Then
                ProSinMdl01.Rs12.Fields("DT16").Value = Trim(Text163.Text)
            Else
                ProSinMdl01.Rs12.Fields("DT16").Value = 0
            End If
            ProSinMdl01.Rs12.Fields("PI17").Value = Trim(Text164.Text)
            ProSinMdl01.Rs12.Fields("BTH17").Value = Trim(Text165.Text)
            ProSinMdl01.Rs12.Fields("DPT17").Value = Trim(Text166.Text)
            If IsDate(Text167.Text) Then
                ProSinMdl01.Rs12.Fields("DT17").Value = Trim(Text167.Text)
            Else
                ProSinMdl01.Rs12.Fields("DT17").Value = 0
            End If
            ProSinMdl01.Rs12.Fields("PI18").Value = Trim(Text168.Text)
            ProSinMdl01.Rs12.Fields("BTH18").Value = Trim(Text169.Text)
            ProSinMdl01.Rs12.Fields("DPT18").Value = Trim(Text170.Text)
            If IsDate(Text171.Text) Then
                ProSinMdl01.Rs12.Fields("DT18").Value = Trim(Text171.Text)
            Else
                ProSinMdl01.Rs12.Fields("DT18").Value = 0
            End If
            ProSinMdl01.Rs12.Fields("PI19").Value = Trim(Text172.Text)
            ProSinMdl01.Rs12.Fields("BTH19").Value = Trim(Text173.Text)
            ProSinMdl01.Rs12.Fields("DPT19").Value = Trim(Text174.Text)
            If IsDate(Text175.Text) Then
                ProSinMdl01.Rs12.Fields("DT19").Value = Trim(Text175.Text)
            Else
                ProSinMdl01.Rs12.Fields("DT19").Value = 0
            End If
            ProSinMdl01.Rs12.Fields("PI20").Value = Trim(Text176.Text)
            ProSinMdl01.Rs12.Fields("BTH20").Value = Trim(Text177.Text)
            ProSinMdl01.Rs12.Fields("DPT20").Value = Trim(Text178.Text)
            If IsDate(Text179.Text) Then
                ProSinMdl01.Rs12.Fields("DT20").Value = Trim(Text179.Text)
            Else
                ProSinMdl01.Rs12.Fields("DT20").Value = 0
            End If
            ProSinMdl01.Rs12.Fields("PI21").Value = Trim(Text180.Text)
            ProSinMdl01.Rs12.Fields("BTH21").Value = Trim(Text181.Text)
            ProSinMdl01.Rs12.Fields("DPT21").Value = Trim(Text182.Text)
            If IsDate(Text183.Text) Then
                ProSinMdl01.Rs12.Fields("DT21").Value = Trim(Text183.Text)
            Else
                ProSinMdl01.Rs12.Fields("DT21").Value = 0
            End If
            ProSinMdl01.Rs12.Fields("PI22").Value = Trim(Text184.Text)
            ProSinMdl01.Rs12.Fields("BTH22").Value = Trim(Text185.Text)
            ProSinMdl01.Rs12.Fields("DPT22").Value = Trim(Text186.Text)
            If IsDate(Text187.Text) Then
                ProSinMdl01.Rs12.Fields("DT22").Value = Trim(Text187.Text)
            Else
                ProSinMdl01.Rs12.Fields("DT22").Value = 0
            End If
            ProSinMdl01.Rs12.Fields("PI23").Value = Trim(Text188.Text)
            ProSinMdl01.Rs12.Fields("BTH23").Value = Trim(Text189.Text)
            ProSinMdl01.Rs12.Fields("DPT23").Value = Trim(Text190.Text)
            If IsDate(Text191.Text) Then
                ProSinMdl01.Rs12.Fields("DT23").Value = Trim(Text191.Text)
            Else
                ProSinMdl01.Rs12.Fields("DT23").Value = 0
            End If
            ProSinMdl01.Rs12.Fields("PI24").Value = Trim(Text192.Text)
            ProSinMdl01.Rs12.Fields("BTH24").Value = Trim(Text193.Text)
            ProSinMdl01.Rs12.Fields("DPT24").Value = Trim(Text194.Text)
            If IsDate(Text195.Text) Then
                ProSinMdl01.Rs12.Fields("DT24").Value = Trim(Text195.Text)
            Else
                ProSinMdl01.Rs12.Fields("DT24").Value = 0
            End If
            ProSinMdl01.Rs12.Fields("PI25").Value = Trim(Text196.Text)
            ProSinMdl01.Rs12.Fields("BTH25").Value = Trim(Text197.Text)
            ProSinMdl01.Rs12.Fields("DPT25").Value = Trim(Text198.Text)
            If IsDate(Text199.Text) Then
                ProSinMdl01.Rs12.Fields("DT25").Value = Trim(Text199.Text)
            Else
                ProSinMdl01.Rs12.Fields("DT25").Value = 0
            End If
            ' From group 26 the control suffixes reach three digits (Text1100 to Text1103), still
            ' following the 4(n-1) rule, so 26 gives 100 through 103.
            ProSinMdl01.Rs12.Fields("PI26").Value = Trim(Text1100.Text)
            ProSinMdl01.Rs12.Fields("BTH26").Value = Trim(Text1101.Text)
            ProSinMdl01.Rs12.Fields("DPT26").Value = Trim(Text1102.Text)
            If IsDate(Text1103.Text) Then
                ProSinMdl01.Rs12.Fields("DT26").Value = Trim(Text1103.Text)
            Else
                ProSinMdl01.Rs12.Fields("DT26").Value = 0
            End If
            ProSinMdl01.Rs12.Fields("PI27").Value = Trim(Text1104.Text)
            ProSinMdl01.Rs12.Fields("BTH27").Value = Trim(Text1105.Text)
            ProSinMdl01.Rs12.Fields("DPT27").Value = Trim(Text1106.Text)
            If IsDate(Text1107.Text) Then
                ProSinMdl01.Rs12.Fields("DT27").Value = Trim(Text1107.Text)
            Else
                ProSinMdl01.Rs12.Fields("DT27").Value = 0
            End If
            ProSinMdl01.Rs12.Fields("PI28").Value = Trim(Text1108.Text)
            ProSinMdl01.Rs12.Fields("BTH28").Value = Trim(Text1109.Text)
            ProSinMdl01.Rs12.Fields("DPT28").Value = Trim(Text1110.Text)
            If IsDate(Text1111.Text) Then
                ProSinMdl01.Rs12.Fields("DT28").Value = Trim(Text1111.Text)
            Else
                ProSinMdl01.Rs12.Fields("DT28").Value = 0
            End If
            ProSinMdl01.Rs12.Fields("PI29").Value = Trim(Text1112.Text)
            ProSinMdl01.Rs12.Fields("BTH29").Value = Trim(Text1113.Text)
            ProSinMdl01.Rs12.Fields("DPT29").Value = Trim(Text1114.Text)
            If IsDate(Text1115.Text) Then
                ProSinMdl01.Rs12.Fields("DT29").Value = Trim(Text1115.Text)
            Else
                ProSinMdl01.Rs12.Fields("DT29").Value = 0
            End If
            ' Group 30 is the last group and reads Text1116 to Text1119. Adding a group here also
            ' means raising the upper bound of the back-fill loop below, which stops at 30.
            ProSinMdl01.Rs12.Fields("PI30").Value = Trim(Text1116.Text)
            ProSinMdl01.Rs12.Fields("BTH30").Value = Trim(Text1117.Text)
            ProSinMdl01.Rs12.Fields("DPT30").Value = Trim(Text1118.Text)
            If IsDate(Text1119.Text) Then
                ProSinMdl01.Rs12.Fields("DT30").Value = Trim(Text1119.Text)
            Else
                ProSinMdl01.Rs12.Fields("DT30").Value = 0
            End If
            ' This single Update commits all thirty groups together, plus ITMREC in add mode. The
            ' back-fill loop below then reads and amends this same committed row.
            ProSinMdl01.Rs12.Update()
            ' Column names are built with two-digit numbers. For example, i = 7 gives "PI07" and
            ' "DT07" through the explicit "0" prefix, and i = 12 gives "PI12" and "DT12".
            For i = 1 To 30
                If i < 10 Then
                    CMPI = "PI0" + Format(i, "#")
                    CMDTE = "DT0" + Format(i, "#")
                Else
                    CMPI = "PI" + Format(i, "##")
                    CMDTE = "DT" + Format(i, "##")
                End If
                ' Groups with a blank PI are skipped, so their zero dates stay as stored.
                If Trim(ProSinMdl01.Rs12.Fields(CMPI).Value) <> "" Then
                    ' Rs2 is requeried and its index set again on every pass before the seek, and
                    ' the key passed is this group's PI field from Rs12. When the PI is not found
                    ' in Rs2, Rs2 is at EOF and the group's date stays unchanged.
                    ProSinMdl01.Rs2.Requery()
                    ProSinMdl01.Rs2.Index = "PINUMBER"
                    ProSinMdl01.Rs2.Seek(ProSinMdl01.Rs12.Fields(CMPI), SeekEnum.adSeekFirstEQ)
                    If ProSinMdl01.Rs2.EOF = False Then
                        ' Only a date still at the zero value is replaced with Rs2's DELDTE for
                        ' that PI; the zero value comes from a blank or invalid entry or from the
                        ' add-mode default. A date the user entered is left alone, and each
                        ' replacement is committed with its own Update.
                        If ProSinMdl01.Rs12.Fields(CMDTE).Value = #12/30/1899# Then
                            ProSinMdl01.Rs12.Fields(CMDTE).Value = ProSinMdl01.Rs2.Fields("DELDTE").Value
                            ProSinMdl01.Rs12.Update()
                        End If
                    End If
                End If
            Next
            ' This success message appears on every path that passed the blank check, whether or
            ' not any date was back-filled.
            MsgBox("此筆資料的添加或修改已經存檔 !!")
        Else
            ' Warns that the leading PI and batch must not be blank and that the record was not
            ' saved. No Rs12 field has been changed on this path.
            MsgBox("為首的 P/I 編號 及 批次 不得空白 !!  此筆沒存檔 !!")
            ' BeginShow is set to "Y" before BthMeaRcdShow runs, so that routine sees the flag on
            ' this call.
            BeginShow = "Y"
            BthMeaRcdShow()
        End If
    End Sub
End Class
