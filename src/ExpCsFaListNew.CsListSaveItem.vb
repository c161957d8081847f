' Saves the customer entry form into the recordset Rs1, keyed by the trimmed short name in Text10.
' It seeks that key, and either adds a row pre-filled with blanks and zeros or fills the nulls of
' the row it found, then copies the form's text boxes into named columns and commits with Update.
' CaseType decides three things: whether the Text4N boxes are first copied over the Text1N boxes,
' which columns Text136 to Text138 fill, and whether the RMK01 to RMK30 remarks are written.
' Afterwards Para may close Rs1, Conn1 and this form and show EXPALL, Para2 picks a follow-up
' call, and FaA000 and CsA000 are cleared. Rs1 and Conn1 must already be open, since Seek, Fields
' and Close are used on them directly.
Imports ADODB
Partial Public Class ExpCsFaListNew
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes nothing when Text10 is blank; in that case only the message and the Para-driven
    ''' teardown happen.
    ''' </summary>
    Sub CsListSaveItem()

        If (CaseType = "RT") Or (CaseType = "SOIKON") Then
            '接單內容

            For I As Integer = 1 To 39
                Controls("Text1" & (I)).Text = Controls("Text4" & (I)).Text
            Next

        End If


        ' The trimmed short name is both the seek key and the value stored in SNME, so leading or
        ' trailing spaces never reach the key.
        If Trim(Text10.Text) <> "" Then
            '有輸入
            Rs1.Seek(Trim(Text10.Text), SeekEnum.adSeekFirstEQ)

            ' Seek with adSeekFirstEQ leaves the recordset at EOF when no row matches the key, so
            ' EOF here means the customer is new.
            If Rs1.EOF Then


                Rs1.AddNew()
                ' Every column of the new row gets a value: "" for adVarWChar columns and 0 for
                ' any other type. As a result, columns this method never assigns, such as RMK01 to
                ' RMK30 for other case types, end up blank or zero rather than null.
                For I As Integer = 0 To Rs1.Fields.Count - 1
                    If Rs1.Fields(I).Type = DataTypeEnum.adVarWChar Then
                        Rs1.Fields(I).Value = ""
                    Else
                        Rs1.Fields(I).Value = 0
                    End If
                Next
                ' Commits the defaulted row first. The assignments below then edit that same
                ' current row, and the Update after the remarks commits them.
                Rs1.Update()

                Rs1.Fields("SNME").Value = Trim(Text10.Text)
                Rs1.Fields("NAMEA").Value = Trim(Text11.Text)
                ' NAMEB, ADDB and ADDD are stored untrimmed, unlike their neighbouring columns, so
                ' any leading or trailing spaces typed in those boxes are kept.
                Rs1.Fields("NAMEB").Value = Text12.Text
                Rs1.Fields("ADDA").Value = Trim(Text13.Text)
                Rs1.Fields("ADDB").Value = Text14.Text
                Rs1.Fields("ADDC").Value = Trim(Text15.Text)
                Rs1.Fields("ADDD").Value = Text16.Text
                Rs1.Fields("TEL1").Value = Trim(Text17.Text)
                Rs1.Fields("TEL2").Value = Trim(Text18.Text)
                Rs1.Fields("FAX1").Value = Trim(Text19.Text)
                Rs1.Fields("FAX2").Value = Trim(Text110.Text)
                Rs1.Fields("EMAIL1").Value = Trim(Text111.Text)
                Rs1.Fields("EMAIL2").Value = Trim(Text112.Text)
                Rs1.Fields("CNTY").Value = Trim(Text113.Text)
                Rs1.Fields("TERM").Value = Trim(Text114.Text)


                ' Only numeric text becomes a number: "12.5" is stored as 12.5, while blank or
                ' "abc" is stored as 0.
                If IsNumeric(Text115.Text) Then
                    Rs1.Fields("FRT").Value = CDbl(Text115.Text)

                Else
                    Rs1.Fields("FRT").Value = 0

                End If

                ' A blank CFTCBM box is stored as "1"; any other text is stored trimmed as typed.
                If Trim(Text116.Text) = "" Then
                    Rs1.Fields("CFTCBM").Value = "1"
                Else

                    Rs1.Fields("CFTCBM").Value = Trim(Text116.Text)
                End If

                If IsNumeric(Text117.Text) Then
                    Rs1.Fields("PRFT").Value = CDbl(Text117.Text)

                Else
                    Rs1.Fields("PRFT").Value = 0

                End If

                ' A blank QDLR box defaults to "US$" for new customers only; the existing-customer
                ' branch stores whatever is typed, including blank.
                If Trim(Text118.Text) = "" Then
                    Rs1.Fields("QDLR").Value = "US$"
                Else
                Rs1.Fields("QDLR").Value = Trim(Text118.Text)
                End If

                Rs1.Fields("GRADE").Value = Trim(Text119.Text)
                Rs1.Fields("SHMK1").Value = Trim(Text120.Text)
                Rs1.Fields("SHMK2").Value = Trim(Text121.Text)
                Rs1.Fields("SHMK3").Value = Trim(Text122.Text)
                Rs1.Fields("SHMK4").Value = Trim(Text123.Text)
                Rs1.Fields("SHMK5").Value = Trim(Text124.Text)
                Rs1.Fields("SHMK6").Value = Trim(Text125.Text)
                Rs1.Fields("SHMK7").Value = Trim(Text126.Text)
                Rs1.Fields("SHMK8").Value = Trim(Text127.Text)
                Rs1.Fields("SHMK9").Value = Trim(Text128.Text)
                Rs1.Fields("SHMK10").Value = Trim(Text129.Text)
                Rs1.Fields("BOSS").Value = Trim(Text130.Text)
                Rs1.Fields("BOSSTEL").Value = Trim(Text131.Text)
                Rs1.Fields("BOSSCEL").Value = Trim(Text132.Text)
                Rs1.Fields("OPERA").Value = Trim(Text133.Text)
                Rs1.Fields("OPERATEL").Value = Trim(Text134.Text)
                Rs1.Fields("OPERACEL").Value = Trim(Text135.Text)

                ' The same three boxes, Text136 to Text138, feed different columns depending on
                ' CaseType: UNINBR, ADDE and ADDF for "RT", and OPERB, OPERBTEL and OPERBCEL for
                ' every other case type.
                If CaseType = "RT" Then

                    Rs1.Fields("UNINBR").Value = Trim(Text136.Text)
                    Rs1.Fields("ADDE").Value = Trim(Text137.Text)
                    Rs1.Fields("ADDF").Value = Trim(Text138.Text)

                Else


                    Rs1.Fields("OPERB").Value = Trim(Text136.Text)
                    Rs1.Fields("OPERBTEL").Value = Trim(Text137.Text)
                    Rs1.Fields("OPERBCEL").Value = Trim(Text138.Text)

                End If


                ' Remark columns are written untrimmed and only for "RT" and "SOIKON"; for other
                ' case types they keep the blank defaults set above.
                If (CaseType = "RT") Or (CaseType = "SOIKON") Then
                    Rs1.Fields("RMK01").Value = Text140.Text
                    Rs1.Fields("RMK02").Value = Text141.Text
                    Rs1.Fields("RMK03").Value = Text142.Text
                    Rs1.Fields("RMK04").Value = Text143.Text
                    Rs1.Fields("RMK05").Value = Text144.Text
                    Rs1.Fields("RMK06").Value = Text145.Text
                    Rs1.Fields("RMK07").Value = Text146.Text
                    Rs1.Fields("RMK08").Value = Text147.Text
                    Rs1.Fields("RMK09").Value = Text148.Text
                    Rs1.Fields("RMK10").Value = Text149.Text
                    Rs1.Fields("RMK11").Value = Text150.Text
                    Rs1.Fields("RMK12").Value = Text151.Text
                    Rs1.Fields("RMK13").Value = Text152.Text
                    Rs1.Fields("RMK14").Value = Text153.Text
                    Rs1.Fields("RMK15").Value = Text154.Text
                    Rs1.Fields("RMK16").Value = Text155.Text
                    Rs1.Fields("RMK17").Value = Text156.Text
                    Rs1.Fields("RMK18").Value = Text157.Text
                    Rs1.Fields("RMK19").Value = Text158.Text
                    Rs1.Fields("RMK20").Value = Text159.Text
                    Rs1.Fields("RMK21").Value = Text160.Text
                    Rs1.Fields("RMK22").Value = Text161.Text
                    Rs1.Fields("RMK23").Value = Text162.Text
                    Rs1.Fields("RMK24").Value = Text163.Text
                    Rs1.Fields("RMK25").Value = Text164.Text
                    Rs1.Fields("RMK26").Value = Text165.Text
                    Rs1.Fields("RMK27").Value = Text166.Text
                    Rs1.Fields("RMK28").Value = Text167.Text
                    Rs1.Fields("RMK29").Value = Text168.Text
                    Rs1.Fields("RMK30").Value = Text169.Text

                End If
                Rs1.Update()

            Else
                ' For an existing row, only fields that are DBNull are replaced, using the same ""
                ' or 0 rule as a new row. The loop starts at field index 1, so field 0 keeps its
                ' stored value.
                For I As Integer = 1 To Rs1.Fields.Count - 1
                    If IsDBNull(Rs1.Fields(I).Value) Then
                        If Rs1.Fields(I).Type = DataTypeEnum.adVarWChar Then
                            Rs1.Fields(I).Value = ""
                        Else

                            Rs1.Fields(I).Value = 0
                        End If
                    End If
                Next

                Rs1.Update()

                ' From here on the found row is overwritten with the form's values. Blank boxes
                ' are stored as blank here, without the "1" and "US$" defaults used for new rows.
                Rs1.Fields("SNME").Value = Trim(Text10.Text)
                Rs1.Fields("NAMEA").Value = Trim(Text11.Text)
                Rs1.Fields("NAMEB").Value = Text12.Text
                Rs1.Fields("ADDA").Value = Trim(Text13.Text)
                Rs1.Fields("ADDB").Value = Text14.Text
                Rs1.Fields("ADDC").Value = Trim(Text15.Text)
                Rs1.Fields("ADDD").Value = Text16.Text
                Rs1.Fields("TEL1").Value = Trim(Text17.Text)
                Rs1.Fields("TEL2").Value = Trim(Text18.Text)
                Rs1.Fields("FAX1").Value = Trim(Text19.Text)
                Rs1.Fields("FAX2").Value = Trim(Text110.Text)
                Rs1.Fields("EMAIL1").Value = Trim(Text111.Text)
                Rs1.Fields("EMAIL2").Value = Trim(Text112.Text)
                Rs1.Fields("CNTY").Value = Trim(Text113.Text)
                Rs1.Fields("TERM").Value = Trim(Text114.Text)


                If IsNumeric(Text115.Text) Then
                    Rs1.Fields("FRT").Value = CDbl(Text115.Text)

                Else
                    Rs1.Fields("FRT").Value = 0

                End If

                ' PRFT is assigned twice in this branch; the value left when Update runs comes
                ' from Text117, while Text116 also supplies CFTCBM below.
                If IsNumeric(Text116.Text) Then
                    Rs1.Fields("PRFT").Value = CDbl(Text116.Text)

                Else
                    Rs1.Fields("PRFT").Value = 0

                End If
                Rs1.Fields("CFTCBM").Value = Trim(Text116.Text)

                If IsNumeric(Text117.Text) Then
                    Rs1.Fields("PRFT").Value = CDbl(Text117.Text)

                Else
                    Rs1.Fields("PRFT").Value = 0

                End If

                Rs1.Fields("QDLR").Value = Trim(Text118.Text)
                Rs1.Fields("GRADE").Value = Trim(Text119.Text)
                Rs1.Fields("SHMK1").Value = Trim(Text120.Text)
                Rs1.Fields("SHMK2").Value = Trim(Text121.Text)
                Rs1.Fields("SHMK3").Value = Trim(Text122.Text)
                Rs1.Fields("SHMK4").Value = Trim(Text123.Text)
                Rs1.Fields("SHMK5").Value = Trim(Text124.Text)
                Rs1.Fields("SHMK6").Value = Trim(Text125.Text)
                Rs1.Fields("SHMK7").Value = Trim(Text126.Text)
                Rs1.Fields("SHMK8").Value = Trim(Text127.Text)
                Rs1.Fields("SHMK9").Value = Trim(Text128.Text)
                Rs1.Fields("SHMK10").Value = Trim(Text129.Text)
                Rs1.Fields("BOSS").Value = Trim(Text130.Text)
                Rs1.Fields("BOSSTEL").Value = Trim(Text131.Text)
                Rs1.Fields("BOSSCEL").Value = Trim(Text132.Text)
                Rs1.Fields("OPERA").Value = Trim(Text133.Text)
                Rs1.Fields("OPERATEL").Value = Trim(Text134.Text)
                Rs1.Fields("OPERACEL").Value = Trim(Text135.Text)

                If CaseType = "RT" Then

                    Rs1.Fields("UNINBR").Value = Trim(Text136.Text)
                    Rs1.Fields("ADDE").Value = Trim(Text137.Text)
                    Rs1.Fields("ADDF").Value = Trim(Text138.Text)

                Else


                    Rs1.Fields("OPERB").Value = Trim(Text136.Text)
                    Rs1.Fields("OPERBTEL").Value = Trim(Text137.Text)
                    Rs1.Fields("OPERBCEL").Value = Trim(Text138.Text)

                End If

                ' As for a new row, remarks are copied only for "RT" and "SOIKON". Other case
                ' types leave the existing RMK values unchanged, apart from nulls already replaced
                ' with "" or 0.
                If (CaseType = "RT") Or (CaseType = "SOIKON") Then
                    Rs1.Fields("RMK01").Value = Text140.Text
                    Rs1.Fields("RMK02").Value = Text141.Text
                    Rs1.Fields("RMK03").Value = Text142.Text
                    Rs1.Fields("RMK04").Value = Text143.Text
                    Rs1.Fields("RMK05").Value = Text144.Text
                    Rs1.Fields("RMK06").Value = Text145.Text
                    Rs1.Fields("RMK07").Value = Text146.Text
                    Rs1.Fields("RMK08").Value = Text147.Text
                    Rs1.Fields("RMK09").Value = Text148.Text
                    Rs1.Fields("RMK10").Value = Text149.Text
                    Rs1.Fields("RMK11").Value = Text150.Text
                    Rs1.Fields("RMK12").Value = Text151.Text
                    Rs1.Fields("RMK13").Value = Text152.Text
                    Rs1.Fields("RMK14").Value = Text153.Text
                    Rs1.Fields("RMK15").Value = Text154.Text
                    Rs1.Fields("RMK16").Value = Text155.Text
                    Rs1.Fields("RMK17").Value = Text156.Text
                    Rs1.Fields("RMK18").Value = Text157.Text
                    Rs1.Fields("RMK19").Value = Text158.Text
                    Rs1.Fields("RMK20").Value = Text159.Text
                    Rs1.Fields("RMK21").Value = Text160.Text
                    Rs1.Fields("RMK22").Value = Text161.Text
                    Rs1.Fields("RMK23").Value = Text162.Text
                    Rs1.Fields("RMK24").Value = Text163.Text
                    Rs1.Fields("RMK25").Value = Text164.Text
                    Rs1.Fields("RMK26").Value = Text165.Text
                    Rs1.Fields("RMK27").Value = Text166.Text
                    Rs1.Fields("RMK28").Value = Text167.Text
                    Rs1.Fields("RMK29").Value = Text168.Text
                    Rs1.Fields("RMK30").Value = Text169.Text

                End If

                Rs1.Update()

            End If

        Else
            ' The message tells the user that the customer short name must not be blank; nothing
            ' is written to Rs1 on this path.
            MsgBox("客戶簡名不得空白 !!! ")

            ' In "CSA000ADD" mode a blank short name tears everything down: the recordset and
            ' connection are closed, RsOp1 becomes "N", this form closes and EXPALL is shown. Exit
            ' Sub then skips the Para2 follow-ups and the clearing of FaA000 and CsA000.
            If Para = "CSA000ADD" Then

                Rs1.Close()
                Conn1.Close()
                RsOp1 = "N"
                Me.Close()
                EXPALL.Show()
                Exit Sub

            End If

        End If
        ' Reached after a save, or after a blank name when Para is not "CSA000ADD". It runs the
        ' same teardown as above but has no Exit Sub, so the Para2 checks below are still
        ' evaluated.
        If Para = "CSA000ADD" Then

            Rs1.Close()
            Conn1.Close()
            RsOp1 = "N"
            Me.Close()
            EXPALL.Show()

        End If

        If Para2 = "AM" Then
            ' Passes the saved short name to CsListItemShow through the shared field
            ' PageBeginItem.
            PageBeginItem = Rs1.Fields("SNME").Value
            CsListItemShow()

        End If

        If Para2 = "AD" Then
            CsListCodeAdd()

        End If

        ' Cleared on every path that reaches the end, whether or not a row was saved.
        FaA000 = ""
        CsA000 = ""

    End Sub
End Class
