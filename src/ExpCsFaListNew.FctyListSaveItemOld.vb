' Saves one record of a factory list from the form's text boxes into the recordset Rs1, keyed by
' the trimmed code in Text10. It seeks that code and either appends a new record or edits the
' found one. In both cases the record is first filled with defaults and saved, and then every
' named field is written from its text box and saved again. Para2 then decides whether the list
' item view is refreshed or the add step runs.
Partial Public Class ExpCsFaListNew
    Inherits System.Windows.Forms.Form

    Sub FctyListSaveItemOld()
        ' A code that is blank after trimming skips the whole save and only shows a warning. For
        ' example, "   " counts as blank, while " F01 " is saved under the code "F01".
        If Trim(Text10.Text) <> "" Then
            ' Seek positions the cursor on the record whose index key matches the code. When no
            ' record matches, the cursor is left at EOF, and that decides whether this is an
            ' insert or an edit.
            Rs1.Seek(Trim(Text10.Text))
            If Rs1.EOF Then
                Rs1.AddNew()
                ' Gives every column of the new record a non-null default: fields of type 202 get
                ' an empty string and all others get 0. This way the first Update never stores
                ' nulls.
                For r As Integer = 0 To Rs1.Fields.Count - 1
                    If Rs1.Fields(r).Type = 202 Then
                        Rs1.Fields(r).Value = ""
                    Else
                        Rs1.Fields(r).Value = 0
                    End If
                Next
                ' Saves the defaulted row so it exists before the real values are written below. A
                ' second Update then commits those values.
                Rs1.Update()
                ' The same 30 field-to-text-box assignments appear in both branches. Any new
                ' column has to be added in both places.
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
                Rs1.Update()
            Else
                ' Replaces nulls in the existing record with the same defaults used for new
                ' records. The loop starts at index 1, so the first field is not checked.
                For r As Integer = 1 To Rs1.Fields.Count - 1
                    If IsDBNull(Rs1.Fields(r).Value) Then
                        If Rs1.Fields(r).Type = 202 Then
                            Rs1.Fields(r).Value = ""
                        Else
                            Rs1.Fields(r).Value = 0
                        End If
                    End If
                Next
                ' Commits the null replacements before the form values overwrite the named fields.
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
                Rs1.Update()
            End If
        Else
            ' The message tells the user that the factory code must not be blank.
            MsgBox("工廠代碼不得空白 !!! ")
        End If
        ' These calls run after both a save and the blank-code warning, because they sit outside
        ' the first If. "AM" shows the list item and "AD" starts adding a code.
        If Para2 = "AM" Then FctyListItemShow()
        If Para2 = "AD" Then FctyCodeAdd()
    End Sub
End Class
