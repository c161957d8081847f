' Saves the factory record typed into the form's text boxes into the recordset Rs1, keyed by the
' trimmed code in Text10. The code is looked up first; if it is missing a new row is added,
' otherwise the found row is overwritten. In both cases, columns are first given a non-null value
' (empty text for adVarWChar, zero otherwise) and saved, then every named column is filled from
' its text box and saved again. Afterwards Para2 decides the next step, so the caller must set
' Para2 before calling.
Partial Public Class CsFaAllAdAm
    Inherits System.Windows.Forms.Form

    Public Sub FctyListSaveItemOld()
        ' A code that is blank after trimming skips every database write and only shows the
        ' message below.
        If Trim(Text10.Text) <> "" Then
            ' Seek relies on Rs1 already being positioned by an index whose key is the code;
            ' adSeekFirstEQ moves to the first exact match, or leaves the recordset at EOF when
            ' none exists.
            Rs1.Seek(Trim(Text10.Text), ADODB.SeekEnum.adSeekFirstEQ)
            If Rs1.EOF Then
                Rs1.AddNew()
                ' Every column of the new row, starting at index 0, gets a default, so no column
                ' is saved as null: text columns get an empty string and all other types get 0.
                For I As Integer = 0 To Rs1.Fields.Count - 1
                    If Rs1.Fields(I).Type = ADODB.DataTypeEnum.adVarWChar Then
                        Rs1.Fields(I).Value = ""
                    Else
                        Rs1.Fields(I).Value = 0
                    End If
                Next
                ' This first Update stores the defaulted row before any real values exist, so CODE
                ' is still empty at this point. The assignments below then overwrite the defaults,
                ' and the Update at the end of the list saves them.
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
            Else
                ' For an existing row, only null columns are replaced. The loop starts at index 1,
                ' so column 0 is never touched here, and columns that already hold values keep
                ' them until overwritten below.
                For I As Integer = 1 To Rs1.Fields.Count - 1
                    If IsDBNull(Rs1.Fields(I).Value) = True Then
                        If Rs1.Fields(I).Type = ADODB.DataTypeEnum.adVarWChar Then
                            Rs1.Fields(I).Value = ""
                        Else
                            Rs1.Fields(I).Value = 0
                        End If
                    End If
                Next
                ' Saves the null replacements before the form values are copied in.
                Rs1.Update()
                ' The code is written back trimmed, just as the Seek above used the trimmed
                ' text.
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
            ' Shown when Text10 is blank after trimming; nothing is saved.
            MsgBox("工廠代碼不得空白 !!! ")
        End If
        ' These follow-up calls run even when the code was blank and nothing was saved. "AM"
        ' redisplays the item and "AD" calls FctyCodeAdd; any other value of Para2 ends the method
        ' here.
        If Para2 = "AM" Then FctyListItemShow()
        If Para2 = "AD" Then FctyCodeAdd()
    End Sub
End Class
