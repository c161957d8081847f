' Copies the form's text boxes into the current row of the shared ADODB recordset Rs1, either as a
' remarks record or as a factory record. Both save routines first change NULL fields to an empty
' string or zero and commit that. They then copy the boxes into named fields and commit again. The
' factory save looks up the code typed in Text10 through the CODE index, then edits the row it
' finds or adds a new one. Para3 chooses which field group Text119 to Text129 feed, and Para2
' chooses the follow-up step: a list redraw for "AM" or FctyCodeAdd for "AD".
Imports ADODB
Partial Public Class CsFaAllAdAm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Works on whatever row Rs1 is already on and does no lookup of its own, so the caller must
    ''' move to the right record first.
    ''' </summary>
    Public Sub NtuCsRmkSaveItem()
        ' Starts at index 1, so field 0 keeps its value even when it is NULL. Every other NULL
        ' becomes "" for wide-string fields and 0 for any other type.
        For N As Integer = 1 To Rs1.Fields.Count - 1
            If IsDBNull(Rs1.Fields(N).Value) Then
                If Rs1.Fields(N).Type = DataTypeEnum.adVarWChar Then
                    Rs1.Fields(N).Value = ""
                Else
                    Rs1.Fields(N).Value = 0
                End If
            End If
        Next
        ' Commits the NULL replacements before the form values are written, so the stored row has
        ' no NULLs apart from field 0, even though later assignments overwrite some of these
        ' fields.
        Rs1.Update()
        ' The two names are trimmed, but the 28 remark fields below take the box text as typed,
        ' keeping leading and trailing spaces.
        Rs1.Fields("OTNAMEA").Value = Trim(Text140.Text)
        Rs1.Fields("OTNAMEB").Value = Trim(Text141.Text)
        Rs1.Fields("OTMK01").Value = Text142.Text
        Rs1.Fields("OTMK02").Value = Text143.Text
        Rs1.Fields("OTMK03").Value = Text144.Text
        Rs1.Fields("OTMK04").Value = Text145.Text
        Rs1.Fields("OTMK05").Value = Text146.Text
        Rs1.Fields("OTMK06").Value = Text147.Text
        Rs1.Fields("OTMK07").Value = Text148.Text
        Rs1.Fields("OTMK08").Value = Text149.Text
        Rs1.Fields("OTMK09").Value = Text150.Text
        Rs1.Fields("OTMK10").Value = Text151.Text
        Rs1.Fields("OTMK11").Value = Text152.Text
        Rs1.Fields("OTMK12").Value = Text153.Text
        Rs1.Fields("OTMK13").Value = Text154.Text
        Rs1.Fields("OTMK14").Value = Text155.Text
        Rs1.Fields("OTMK15").Value = Text156.Text
        Rs1.Fields("OTMK16").Value = Text157.Text
        Rs1.Fields("OTMK17").Value = Text158.Text
        Rs1.Fields("OTMK18").Value = Text159.Text
        Rs1.Fields("OTMK19").Value = Text160.Text
        Rs1.Fields("OTMK20").Value = Text161.Text
        Rs1.Fields("OTMK21").Value = Text162.Text
        Rs1.Fields("OTMK22").Value = Text163.Text
        Rs1.Fields("OTMK23").Value = Text164.Text
        Rs1.Fields("OTMK24").Value = Text165.Text
        Rs1.Fields("OTMK25").Value = Text166.Text
        Rs1.Fields("OTMK26").Value = Text167.Text
        Rs1.Fields("OTMK27").Value = Text168.Text
        Rs1.Fields("OTMK28").Value = Text169.Text
        Rs1.Update()
        ' In "AM" mode the list is redrawn starting from this record's SNME value.
        If Para2 = "AM" Then
            PageBeginItem = Rs1.Fields("SNME").Value
            CsListItemShow()
        End If
    End Sub
    ''' <summary>
    ''' When Text10 is blank, the table is not touched and only a warning is shown. The Para2 steps
    ''' at the end still run in that case.
    ''' </summary>
    Public Sub FctyListSaveItem()
        If Trim(Text10.Text) <> "" Then
            ' Requery reloads the rows before the search, so a code saved since the recordset was
            ' opened is found and edited instead of being added again.
            Rs1.Requery()
            Rs1.Index = "CODE"
            ' Seeks the trimmed code on the CODE index, so "F01 " and "F01" both search for F01.
            ' When no row matches, Rs1 ends up at EOF, which is taken to mean a new code.
            Rs1.Seek(Trim(Text10.Text))
            If Rs1.EOF Then
                ' A new row has every field, including field 0, set to "" or 0 and committed
                ' before the real values are written.
                Rs1.AddNew()
                For N As Integer = 0 To Rs1.Fields.Count - 1
                    If Rs1.Fields(N).Type = DataTypeEnum.adVarWChar Then
                        Rs1.Fields(N).Value = ""
                    Else
                        Rs1.Fields(N).Value = 0
                    End If
                Next
                Rs1.Update()
                Rs1.Fields("CODE").Value = Trim(Text10.Text)
                Rs1.Fields("SNME").Value = Trim(Text11.Text)
                Rs1.Fields("NAME").Value = Trim(Text12.Text)
                Rs1.Fields("ADD1").Value = Trim(Text13.Text)
                Rs1.Fields("ADD2").Value = Trim(Text14.Text)
                Rs1.Fields("MAILCODE").Value = Trim(Text15.Text)
                Rs1.Fields("TEL1").Value = Trim(Text16.Text)
                Rs1.Fields("TEL2").Value = Trim(Text17.Text)
                Rs1.Fields("FAX1").Value = Trim(Text18.Text)
                Rs1.Fields("FAX2").Value = Trim(Text19.Text)
                Rs1.Fields("EMAIL1").Value = Trim(Text110.Text)
                Rs1.Fields("EMAIL2").Value = Trim(Text111.Text)
                Rs1.Fields("REGISNBR").Value = Trim(Text112.Text)
                Rs1.Fields("UNINBR").Value = Trim(Text113.Text)
                Rs1.Fields("PROD").Value = Trim(Text114.Text)
                Rs1.Fields("BOSS").Value = Trim(Text115.Text)
                Rs1.Fields("OPER").Value = Trim(Text116.Text)
                Rs1.Fields("ASIT").Value = Trim(Text117.Text)
                Rs1.Fields("SHIP").Value = Trim(Text118.Text)
                ' Mode "ADVANCE" writes the second name, the extra addresses, the country code and
                ' the tax rate. Any other mode writes the branch-office fields instead.
                If Para3 = "ADVANCE" Then
                    Rs1.Fields("NAME2").Value = Trim(Text119.Text)
                    Rs1.Fields("ADD3").Value = Trim(Text120.Text)
                    Rs1.Fields("ADD4").Value = Trim(Text121.Text)
                    Rs1.Fields("CSTDLR").Value = Trim(Text122.Text)
                    Rs1.Fields("CFTCBM").Value = Trim(Text123.Text)
                    Rs1.Fields("CNTYCODE").Value = Trim(Text124.Text)
                    ' Only in this mode is Text125 read as a number: "5.5" stores 5.5, while blank
                    ' or "abc" stores 0. In the other mode the same box is saved as SUBFAX2 text.
                    If IsNumeric(Text125.Text) Then
                        Rs1.Fields("TAXRATE").Value = CDbl(Text125.Text)
                    Else
                        Rs1.Fields("TAXRATE").Value = 0
                    End If
                Else
                    ' Text119 to Text125 are reused here for the branch fields, and Text126 to
                    ' Text129 are read only in this mode.
                    Rs1.Fields("SUBNAME").Value = Trim(Text119.Text)
                    Rs1.Fields("SUBADD1").Value = Trim(Text120.Text)
                    Rs1.Fields("SUBADD2").Value = Trim(Text121.Text)
                    Rs1.Fields("SUBTEL1").Value = Trim(Text122.Text)
                    Rs1.Fields("SUBTEL2").Value = Trim(Text123.Text)
                    Rs1.Fields("SUBFAX1").Value = Trim(Text124.Text)
                    Rs1.Fields("SUBFAX2").Value = Trim(Text125.Text)
                    Rs1.Fields("SUBEMAIL1").Value = Trim(Text126.Text)
                    Rs1.Fields("SUBEMAIL2").Value = Trim(Text127.Text)
                    Rs1.Fields("SUBOPER").Value = Trim(Text128.Text)
                    Rs1.Fields("SUBASIT").Value = Trim(Text129.Text)
                End If
                Rs1.Update()
            Else
                ' An existing row is cleaned the same way as in NtuCsRmkSaveItem: field 0 is
                ' skipped and only NULL fields are changed.
                For N As Integer = 1 To Rs1.Fields.Count - 1
                    If IsDBNull(Rs1.Fields(N).Value) Then
                        If Rs1.Fields(N).Type = DataTypeEnum.adVarWChar Then
                            Rs1.Fields(N).Value = ""
                        Else
                            Rs1.Fields(N).Value = 0
                        End If
                    End If
                Next
                Rs1.Update()
                ' CODE is rewritten with the same trimmed value that was sought, so the key of the
                ' found row stays the same.
                Rs1.Fields("CODE").Value = Trim(Text10.Text)
                Rs1.Fields("SNME").Value = Trim(Text11.Text)
                Rs1.Fields("NAME").Value = Trim(Text12.Text)
                Rs1.Fields("ADD1").Value = Trim(Text13.Text)
                Rs1.Fields("ADD2").Value = Trim(Text14.Text)
                Rs1.Fields("MAILCODE").Value = Trim(Text15.Text)
                Rs1.Fields("TEL1").Value = Trim(Text16.Text)
                Rs1.Fields("TEL2").Value = Trim(Text17.Text)
                Rs1.Fields("FAX1").Value = Trim(Text18.Text)
                Rs1.Fields("FAX2").Value = Trim(Text19.Text)
                Rs1.Fields("EMAIL1").Value = Trim(Text110.Text)
                Rs1.Fields("EMAIL2").Value = Trim(Text111.Text)
                Rs1.Fields("REGISNBR").Value = Trim(Text112.Text)
                Rs1.Fields("UNINBR").Value = Trim(Text113.Text)
                Rs1.Fields("PROD").Value = Trim(Text114.Text)
                Rs1.Fields("BOSS").Value = Trim(Text115.Text)
                Rs1.Fields("OPER").Value = Trim(Text116.Text)
                Rs1.Fields("ASIT").Value = Trim(Text117.Text)
                Rs1.Fields("SHIP").Value = Trim(Text118.Text)
                ' Same mode split as for a new row, so both branches must stay in step if a field
                ' is added to either.
                If Para3 = "ADVANCE" Then
                    Rs1.Fields("NAME2").Value = Trim(Text119.Text)
                    Rs1.Fields("ADD3").Value = Trim(Text120.Text)
                    Rs1.Fields("ADD4").Value = Trim(Text121.Text)
                    Rs1.Fields("CSTDLR").Value = Trim(Text122.Text)
                    Rs1.Fields("CFTCBM").Value = Trim(Text123.Text)
                    Rs1.Fields("CNTYCODE").Value = Trim(Text124.Text)
                    If IsNumeric(Text125.Text) Then
                        Rs1.Fields("TAXRATE").Value = CDbl(Text125.Text)
                    Else
                        Rs1.Fields("TAXRATE").Value = 0
                    End If
                Else
                    Rs1.Fields("SUBNAME").Value = Trim(Text119.Text)
                    Rs1.Fields("SUBADD1").Value = Trim(Text120.Text)
                    Rs1.Fields("SUBADD2").Value = Trim(Text121.Text)
                    Rs1.Fields("SUBTEL1").Value = Trim(Text122.Text)
                    Rs1.Fields("SUBTEL2").Value = Trim(Text123.Text)
                    Rs1.Fields("SUBFAX1").Value = Trim(Text124.Text)
                    Rs1.Fields("SUBFAX2").Value = Trim(Text125.Text)
                    Rs1.Fields("SUBEMAIL1").Value = Trim(Text126.Text)
                    Rs1.Fields("SUBEMAIL2").Value = Trim(Text127.Text)
                    Rs1.Fields("SUBOPER").Value = Trim(Text128.Text)
                    Rs1.Fields("SUBASIT").Value = Trim(Text129.Text)
                End If
                Rs1.Update()
            End If
        Else
            MsgBox("工廠代碼不得空白 !!! ", MsgBoxStyle.OkOnly)
        End If
        If Para2 = "AM" Then
            ' For "AM" the list is redrawn from the CODE of the row Rs1 is on. After a blank code,
            ' that is whatever row was current before the call.
            PageBeginItem = Rs1.Fields("CODE").Value
            FctyListItemShow()
        End If
        ' Checked separately from "AM", though Para2 can match only one of the two values.
        If Para2 = "AD" Then
            FctyCodeAdd()
        End If
    End Sub
End Class
