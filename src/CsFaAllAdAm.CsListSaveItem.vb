' Saves the customer record being edited on this form into the open ADO recordset rs1, which is
' keyed by the short name in Text10. With a blank key it only shows a message; otherwise it seeks
' the key and either appends a new row or edits the row it finds. In both cases it first writes a
' blank row with every field filled and commits it, then copies the text boxes into named fields
' and commits again. ProSinMdl01.CaseType, Para and Para2 decide whether RT-only fields are saved
' and what runs afterwards: closing the form and connection, redisplaying the saved item, or
' calling CsListCodeAdd.
Partial Public Class CsFaAllAdAm
    Inherits System.Windows.Forms.Form

    Public Sub CsListSaveItem()
        If ProSinMdl01.CaseType = "RT" Then
            ' In RT mode each Text1N box is first overwritten from its Text4N partner, so the save
            ' below reads the Text4 values. Trim(ix) turns the counter into digits with no leading
            ' space: ix=5 copies Text45 into Text15, and ix=10 copies Text410 into Text110. The
            ' range 1 to 39 therefore covers Text11 to Text19 and Text110 to Text139, and leaves
            ' the key box Text10 untouched.
            For ix = 1 To 39
                Controls("Text1" & Trim(ix)).Text = Controls("Text4" & Trim(ix)).Text
            Next
        End If
        If Trim(Text10.Text) <> "" Then
            '未輸入資料儲存時
            rs1.Seek(Trim(Text10.Text), ADODB.SeekEnum.adSeekFirstEQ)
            If rs1.EOF Then
                rs1.AddNew()
                ' Every field of the new row gets a value before the first Update: an empty string
                ' for type 202 (adVarWChar, a variable-length Unicode string) and 0 for every
                ' other type. This way no column is committed as null.
                For kx = 0 To rs1.Fields.Count - 1
                    If rs1.Fields(kx).Type = 202 Then
                        rs1.Fields(kx).Value = ""
                    Else
                        rs1.Fields(kx).Value = 0    '/*轉為數值*/
                    End If
                Next
                ' This commits the filled-in blank row. The row stays current, so the assignments
                ' below edit it and the Update at the end of this branch saves them.
                rs1.Update()
                rs1.Fields("SNME").Value = Trim(Me.Text10.Text)
                rs1.Fields("NAMEA").Value = Trim(Me.Text11.Text)
                ' NAMEB, ADDB and ADDD are stored without Trim, so their leading and trailing
                ' spaces are kept, unlike the other text fields.
                rs1.Fields("NAMEB").Value = Me.Text12.Text
                rs1.Fields("ADDA").Value = Trim(Me.Text13.Text)
                rs1.Fields("ADDB").Value = Me.Text14.Text
                rs1.Fields("ADDC").Value = Trim(Me.Text15.Text)
                rs1.Fields("ADDD").Value = Me.Text16.Text
                rs1.Fields("TEL1").Value = Trim(Me.Text17.Text)
                rs1.Fields("TEL2").Value = Trim(Me.Text18.Text)
                rs1.Fields("FAX1").Value = Trim(Me.Text19.Text)
                rs1.Fields("FAX2").Value = Trim(Me.Text110.Text)
                rs1.Fields("EMAIL1").Value = Trim(Me.Text111.Text)
                rs1.Fields("EMAIL2").Value = Trim(Me.Text112.Text)
                rs1.Fields("CNTY").Value = Trim(Me.Text113.Text)
                rs1.Fields("TERM").Value = Trim(Me.Text114.Text)
                ' FRT must be numeric: "12.5" is stored as 12.5, while "abc" or an empty box is
                ' stored as 0.
                If IsNumeric(Me.Text115.Text) Then
                    rs1.Fields("FRT").Value = CDbl(Me.Text115.Text)
                Else
                    rs1.Fields("FRT").Value = 0
                End If
                ' A blank box stores "1" as the default for CFTCBM.
                If Trim(Me.Text116.Text) = "" Then
                    rs1.Fields("CFTCBM").Value = "1"
                Else
                    rs1.Fields("CFTCBM").Value = Trim(Me.Text116.Text)
                End If

                If IsNumeric(Me.Text117.Text) Then
                    rs1.Fields("PRFT").Value = CDbl(Me.Text117.Text)
                Else
                    rs1.Fields("PRFT").Value = 0
                End If
                ' A blank box stores "US$" as the default for QDLR.
                If Trim(Me.Text118.Text) = "" Then
                    rs1.Fields("QDLR").Value = "US$"
                Else
                    rs1.Fields("QDLR").Value = Trim(Me.Text118.Text)
                End If
                rs1.Fields("GRADE").Value = Trim(Me.Text119.Text)
                rs1.Fields("SHMK1").Value = Trim(Me.Text120.Text)
                rs1.Fields("SHMK2").Value = Trim(Me.Text121.Text)
                rs1.Fields("SHMK3").Value = Trim(Me.Text122.Text)
                rs1.Fields("SHMK4").Value = Trim(Me.Text123.Text)
                rs1.Fields("SHMK5").Value = Trim(Me.Text124.Text)
                rs1.Fields("SHMK6").Value = Trim(Me.Text125.Text)
                rs1.Fields("SHMK7").Value = Trim(Me.Text126.Text)
                rs1.Fields("SHMK8").Value = Trim(Me.Text127.Text)
                rs1.Fields("SHMK9").Value = Trim(Me.Text128.Text)
                rs1.Fields("SHMK10").Value = Trim(Me.Text129.Text)
                rs1.Fields("BOSS").Value = Trim(Me.Text130.Text)
                rs1.Fields("BOSSTEL").Value = Trim(Me.Text131.Text)
                rs1.Fields("BOSSCEL").Value = Trim(Me.Text132.Text)
                rs1.Fields("OPERA").Value = Trim(Me.Text133.Text)
                rs1.Fields("OPERATEL").Value = Trim(Me.Text134.Text)
                rs1.Fields("OPERACEL").Value = Trim(Me.Text135.Text)
                rs1.Fields("OPERB").Value = Trim(Me.Text136.Text)
                rs1.Fields("OPERBTEL").Value = Trim(Me.Text137.Text)
                rs1.Fields("OPERBCEL").Value = Trim(Me.Text138.Text)
                ' UNINBR and the thirty RMK fields are written only in RT mode. In other modes the
                ' new row keeps the empty values set by the fill loop.
                If ProSinMdl01.CaseType = "RT" Then
                    rs1.Fields("UNINBR").Value = Me.Text1110.Text
                End If
                If ProSinMdl01.CaseType = "RT" Then
                    rs1.Fields("RMK01").Value = Text140.Text
                    rs1.Fields("RMK02").Value = Text141.Text
                    rs1.Fields("RMK03").Value = Text142.Text
                    rs1.Fields("RMK04").Value = Text143.Text
                    rs1.Fields("RMK05").Value = Text144.Text
                    rs1.Fields("RMK06").Value = Text145.Text
                    rs1.Fields("RMK07").Value = Text146.Text
                    rs1.Fields("RMK08").Value = Text147.Text
                    rs1.Fields("RMK09").Value = Text148.Text
                    rs1.Fields("RMK10").Value = Text149.Text
                    rs1.Fields("RMK11").Value = Text150.Text
                    rs1.Fields("RMK12").Value = Text151.Text
                    rs1.Fields("RMK13").Value = Text152.Text
                    rs1.Fields("RMK14").Value = Text153.Text
                    rs1.Fields("RMK15").Value = Text154.Text
                    rs1.Fields("RMK16").Value = Text155.Text
                    rs1.Fields("RMK17").Value = Text156.Text
                    rs1.Fields("RMK18").Value = Text157.Text
                    rs1.Fields("RMK19").Value = Text158.Text
                    rs1.Fields("RMK20").Value = Text159.Text
                    rs1.Fields("RMK21").Value = Text160.Text
                    rs1.Fields("RMK22").Value = Text161.Text
                    rs1.Fields("RMK23").Value = Text162.Text
                    rs1.Fields("RMK24").Value = Text163.Text
                    rs1.Fields("RMK25").Value = Text164.Text
                    rs1.Fields("RMK26").Value = Text165.Text
                    rs1.Fields("RMK27").Value = Text166.Text
                    rs1.Fields("RMK28").Value = Text167.Text
                    rs1.Fields("RMK29").Value = Text168.Text
                    rs1.Fields("RMK30").Value = Text169.Text
                End If

                rs1.Update()
            Else
                '已輸入資料儲存時
                For ix = 1 To rs1.Fields.Count - 1
                    ' Only null fields of the found row are replaced, with "" for type 202 and 0
                    ' otherwise, so existing values survive. The loop starts at field 1, so field
                    ' 0 is left as it was read.
                    If IsDBNull(rs1.Fields(ix).Value) Then
                        If rs1.Fields(ix).Type = 202 Then
                            rs1.Fields(ix).Value = ""
                        Else
                            rs1.Fields(ix).Value = 0    '/*轉為數值*/
                        End If
                    End If
                Next
                ' This commits the null replacements before the form values are copied onto the
                ' same current row.
                rs1.Update()

                rs1.Fields("SNME").Value = Trim(Me.Text10.Text)
                rs1.Fields("NAMEA").Value = Trim(Me.Text11.Text)
                rs1.Fields("NAMEB").Value = Me.Text12.Text
                rs1.Fields("ADDA").Value = Trim(Me.Text13.Text)
                rs1.Fields("ADDB").Value = Me.Text14.Text
                rs1.Fields("ADDC").Value = Trim(Me.Text15.Text)
                rs1.Fields("ADDD").Value = Me.Text16.Text
                rs1.Fields("TEL1").Value = Trim(Me.Text17.Text)
                rs1.Fields("TEL2").Value = Trim(Me.Text18.Text)
                rs1.Fields("FAX1").Value = Trim(Me.Text19.Text)
                rs1.Fields("FAX2").Value = Trim(Me.Text110.Text)
                rs1.Fields("EMAIL1").Value = Trim(Me.Text111.Text)
                rs1.Fields("EMAIL2").Value = Trim(Me.Text112.Text)
                rs1.Fields("CNTY").Value = Trim(Me.Text113.Text)
                rs1.Fields("TERM").Value = Trim(Me.Text114.Text)
                If IsNumeric(Me.Text115.Text) Then
                    rs1.Fields("FRT").Value = CDbl(Me.Text115.Text)
                Else
                    rs1.Fields("FRT").Value = 0
                End If

                ' The PRFT value set here from Text116 is replaced a few lines below by the value
                ' from Text117, so only Text117 decides what is stored.
                If IsNumeric(Me.Text116.Text) Then
                    rs1.Fields("PRFT").Value = CDbl(Me.Text116.Text)
                Else
                    rs1.Fields("PRFT").Value = 0
                End If
                ' Unlike the new-row branch, a blank Text116 stores an empty CFTCBM here instead
                ' of the default "1".
                rs1.Fields("CFTCBM").Value = Trim(Me.Text116.Text)

                If IsNumeric(Me.Text117.Text) Then
                    rs1.Fields("PRFT").Value = CDbl(Me.Text117.Text)
                Else
                    rs1.Fields("PRFT").Value = 0
                End If

                ' A blank Text118 also stores an empty QDLR here, with no "US$" default.
                rs1.Fields("QDLR").Value = Trim(Me.Text118.Text)
                rs1.Fields("GRADE").Value = Trim(Me.Text119.Text)
                rs1.Fields("SHMK1").Value = Trim(Me.Text120.Text)
                rs1.Fields("SHMK2").Value = Trim(Me.Text121.Text)
                rs1.Fields("SHMK3").Value = Trim(Me.Text122.Text)
                rs1.Fields("SHMK4").Value = Trim(Me.Text123.Text)
                rs1.Fields("SHMK5").Value = Trim(Me.Text124.Text)
                rs1.Fields("SHMK6").Value = Trim(Me.Text125.Text)
                rs1.Fields("SHMK7").Value = Trim(Me.Text126.Text)
                rs1.Fields("SHMK8").Value = Trim(Me.Text127.Text)
                rs1.Fields("SHMK9").Value = Trim(Me.Text128.Text)
                rs1.Fields("SHMK10").Value = Trim(Me.Text129.Text)
                rs1.Fields("BOSS").Value = Trim(Me.Text130.Text)
                rs1.Fields("BOSSTEL").Value = Trim(Me.Text131.Text)
                rs1.Fields("BOSSCEL").Value = Trim(Me.Text132.Text)
                rs1.Fields("OPERA").Value = Trim(Me.Text133.Text)
                rs1.Fields("OPERATEL").Value = Trim(Me.Text134.Text)
                rs1.Fields("OPERACEL").Value = Trim(Me.Text135.Text)
                rs1.Fields("OPERB").Value = Trim(Me.Text136.Text)
                rs1.Fields("OPERBTEL").Value = Trim(Me.Text137.Text)
                rs1.Fields("OPERBCEL").Value = Trim(Me.Text138.Text)
                ' As with a new row, UNINBR and RMK01 to RMK30 are changed only in RT mode, so
                ' other modes keep the values already stored in the row.
                If ProSinMdl01.CaseType = "RT" Then
                    rs1.Fields("UNINBR").Value = Me.Text1110.Text
                End If
                If ProSinMdl01.CaseType = "RT" Then
                    rs1.Fields("RMK01").Value = Text140.Text
                    rs1.Fields("RMK02").Value = Text141.Text
                    rs1.Fields("RMK03").Value = Text142.Text
                    rs1.Fields("RMK04").Value = Text143.Text
                    rs1.Fields("RMK05").Value = Text144.Text
                    rs1.Fields("RMK06").Value = Text145.Text
                    rs1.Fields("RMK07").Value = Text146.Text
                    rs1.Fields("RMK08").Value = Text147.Text
                    rs1.Fields("RMK09").Value = Text148.Text
                    rs1.Fields("RMK10").Value = Text149.Text
                    rs1.Fields("RMK11").Value = Text150.Text
                    rs1.Fields("RMK12").Value = Text151.Text
                    rs1.Fields("RMK13").Value = Text152.Text
                    rs1.Fields("RMK14").Value = Text153.Text
                    rs1.Fields("RMK15").Value = Text154.Text
                    rs1.Fields("RMK16").Value = Text155.Text
                    rs1.Fields("RMK17").Value = Text156.Text
                    rs1.Fields("RMK18").Value = Text157.Text
                    rs1.Fields("RMK19").Value = Text158.Text
                    rs1.Fields("RMK20").Value = Text159.Text
                    rs1.Fields("RMK21").Value = Text160.Text
                    rs1.Fields("RMK22").Value = Text161.Text
                    rs1.Fields("RMK23").Value = Text162.Text
                    rs1.Fields("RMK24").Value = Text163.Text
                    rs1.Fields("RMK25").Value = Text164.Text
                    rs1.Fields("RMK26").Value = Text165.Text
                    rs1.Fields("RMK27").Value = Text166.Text
                    rs1.Fields("RMK28").Value = Text167.Text
                    rs1.Fields("RMK29").Value = Text168.Text
                    rs1.Fields("RMK30").Value = Text169.Text
                End If

                ' This second Update saves all values copied from the form onto the existing row.
                rs1.Update()
            End If
        Else
            ' This message says the customer short name must not be blank. Nothing is written to
            ' rs1 in this case, but the Para and Para2 checks below still run.
            MsgBox("客戶簡名不得空白 !!! ")
        End If
        ' In CSA000ADD mode the recordset and connection are closed and RsOp1 is reset to "N". The
        ' form then closes and EXPALL is shown.
        If ProSinMdl01.Para = "CSA000ADD" Then
            rs1.Close()
            Conn1.Close()
            ProSinMdl01.RsOp1 = "N"
            Me.Close()
            EXPALL.Show()
        End If
        If ProSinMdl01.Para2 = "AM" Then
            ' The saved row's SNME becomes the start item, and CsListItemShow then redisplays the
            ' list from the record just saved.
            PageBeginItem = rs1.Fields("SNME").Value
            CsListItemShow()
        End If
        If ProSinMdl01.Para2 = "AD" Then
            ' In AD mode, CsListCodeAdd runs after the save.
            CsListCodeAdd()
        End If
        ' Both shared codes on ExpBrarorexA are cleared at the end of every call, whichever branch
        ' ran and whether or not anything was saved.
        ExpBrarorexA.FaA000 = ""
        ExpBrarorexA.CsA000 = ""
    End Sub
End Class
