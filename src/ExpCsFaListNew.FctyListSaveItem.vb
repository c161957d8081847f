' Saves the current row of the shared recordset Rs1 from the form's text boxes. FctyListSaveItem
' looks up the factory code typed in Text10 and either adds a new row or updates the row it finds.
' NtuCsRmkSaveItem writes two name fields and 28 remark fields into the row Rs1 is already on.
' Both first turn null fields into a default value: an empty string for fields whose Type is 202
' and zero for all others. The mode strings Para2 and Para3 then decide which fields are written
' and which list or add routine runs afterwards.
Partial Public Class ExpCsFaListNew
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Works on whatever row Rs1 is positioned on. It does no seek of its own, so the caller must
    ''' move Rs1 to the target row before calling it.
    ''' </summary>
    Public Sub NtuCsRmkSaveItem()
        ' The loop starts at index 1, so field 0 keeps its value even when it is null. Every other
        ' null field becomes an empty string when its Type is 202, or zero otherwise.
        For CntA = 1 To Rs1.Fields.Count - 1
            If IsDBNull(Rs1.Fields(CntA).Value) Then
                If Rs1.Fields(CntA).Type = 202 Then
                    Rs1.Fields(CntA).Value = ""
                Else
                    Rs1.Fields(CntA).Value = 0
                End If
            End If
        Next

        Rs1.Update()
        ' Only the two name fields are trimmed. OTMK01 to OTMK28 take Text142 to Text169 as typed,
        ' one box per field in the same order, so any leading or trailing spaces are kept.
        Rs1.Fields("OTNAMEA").Value = Trim(Text140.Text) '商品名稱 A
        Rs1.Fields("OTNAMEB").Value = Trim(Text141.Text) '商品名稱 B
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

        ' In AM mode the list is shown again from this row's SNME value, so the row just saved
        ' becomes the list's starting point.
        If Para2 = "AM" Then
            PageBeginItem = Rs1.Fields("SNME").Value
            CsListItemShow()
        End If

    End Sub
    ''' <summary>
    ''' Runs only when the trimmed Text10 is not empty. Text11 to Text118 always go to the same
    ''' fields, while Text119 onward are mapped by Para3, and Para2 then picks the follow-up step.
    ''' </summary>
    Public Sub FctyListSaveItem()

        If Trim(Text10.Text) = "GENERAL" Then
        End If

        If Trim(Text10.Text) <> "" Then
            ' Requery refreshes the rows first, so a code added since the last read is found. The
            ' CODE index has to be set before Seek, because Seek searches on that index with the
            ' trimmed code.
            Rs1.Requery()
            Rs1.Index = "CODE"
            Rs1.Seek(Trim(Text10.Text))
            ' EOF after the seek is taken to mean no row has this code, so a new row is created.
            ' Otherwise the row the seek landed on is updated.
            If Rs1.EOF Then
                Rs1.AddNew()
                ' On a new row every field, including index 0, gets a default value (an empty
                ' string for Type 202, zero otherwise). This way no field is left null before the
                ' values from the form are written.
                For CntA = 0 To Rs1.Fields.Count - 1
                    If Rs1.Fields(CntA).Type = 202 Then
                        Rs1.Fields(CntA).Value = ""
                    Else
                        Rs1.Fields(CntA).Value = 0
                    End If
                Next
                Rs1.Update()
                ' CODE is filled from the same trimmed Text10 value used for the seek. A later
                ' seek on this code will therefore find this row.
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
                Rs1.Fields("REGISNBR").Value = Trim(Text112.Text) '統一編號
                Rs1.Fields("UNINBR").Value = Trim(Text113.Text) '海關統編
                Rs1.Fields("PROD").Value = Trim(Text114.Text) '產品說明
                Rs1.Fields("BOSS").Value = Trim(Text115.Text) '負責人
                Rs1.Fields("OPER").Value = Trim(Text116.Text) '接洽相關人員
                Rs1.Fields("ASIT").Value = Trim(Text117.Text) '進料請購人員
                Rs1.Fields("SHIP").Value = Trim(Text118.Text) '成品出貨人員

                ' On a new row, ADVANCE mode writes the extra fields and any other mode the SUB
                ' fields, as on update.
                If Para3 = "ADVANCE" Then
                    Rs1.Fields("NAME2").Value = Trim(Text119.Text)
                    Rs1.Fields("ADD3").Value = Trim(Text120.Text)
                    Rs1.Fields("ADD4").Value = Trim(Text121.Text)
                    Rs1.Fields("CSTDLR").Value = Trim(Text122.Text)
                    Rs1.Fields("CFTCBM").Value = Trim(Text123.Text)
                    Rs1.Fields("CNTYCODE").Value = Trim(Text124.Text)
                    ' A non-numeric entry stores 0 instead of failing in CDbl. For example, "5"
                    ' stores 5 and "abc" stores 0.
                    If IsNumeric(Text125.Text) Then
                        Rs1.Fields("TAXRATE").Value = CDbl(Text125.Text)
                    Else
                        Rs1.Fields("TAXRATE").Value = 0
                    End If
                Else
                    Rs1.Fields("SUBNAME").Value = Trim(Text119.Text) '部門 - 負責人
                    Rs1.Fields("SUBADD1").Value = Trim(Text120.Text) '部門 - 地址
                    Rs1.Fields("SUBADD2").Value = Trim(Text121.Text) '部門 - 地址2
                    Rs1.Fields("SUBTEL1").Value = Trim(Text122.Text) '部門 - 電話1
                    Rs1.Fields("SUBTEL2").Value = Trim(Text123.Text) '部門 - 電話2
                    Rs1.Fields("SUBFAX1").Value = Trim(Text124.Text) '部門 - 傳真1
                    Rs1.Fields("SUBFAX2").Value = Trim(Text125.Text) '部門 - 傳真2  
                    Rs1.Fields("SUBEMAIL1").Value = Trim(Text126.Text) '部門 - E-MAIL1
                    Rs1.Fields("SUBEMAIL2").Value = Trim(Text127.Text) '部門 - E-MAIL2
                    Rs1.Fields("SUBOPER").Value = Trim(Text128.Text)
                    Rs1.Fields("SUBASIT").Value = Trim(Text129.Text)
                End If

                If Para <> "FAA000ADD" Then
                    If Trim(Text10.Text) = "GENERAL" Then
                    End If
                End If
                Rs1.Update()

            Else
                ' This is the same null fill as for a new row, except that it starts at index 1,
                ' so field 0 of the existing row is not touched.
                For CntA = 1 To Rs1.Fields.Count - 1
                    If IsDBNull(Rs1.Fields(CntA).Value) Then
                        If Rs1.Fields(CntA).Type = 202 Then
                            Rs1.Fields(CntA).Value = ""
                        Else
                            Rs1.Fields(CntA).Value = 0
                        End If
                    End If
                Next
                Rs1.Update()
                ' The found row gets the same trimmed values as a new row. CODE is rewritten with
                ' the value it was found by.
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
                Rs1.Fields("REGISNBR").Value = Trim(Text112.Text) '統一編號
                Rs1.Fields("UNINBR").Value = Trim(Text113.Text) '海關統編
                Rs1.Fields("PROD").Value = Trim(Text114.Text) '產品說明
                Rs1.Fields("BOSS").Value = Trim(Text115.Text) '負責人
                Rs1.Fields("OPER").Value = Trim(Text116.Text) '接洽相關人員
                Rs1.Fields("ASIT").Value = Trim(Text117.Text) '進料請購人員
                Rs1.Fields("SHIP").Value = Trim(Text118.Text) '成品出貨人員

                ' Text119 to Text125 hold either the extra fields or the SUB fields, depending on
                ' Para3. Text126 to Text129 are read only in the non-ADVANCE case.
                If Para3 = "ADVANCE" Then
                    Rs1.Fields("NAME2").Value = Trim(Text119.Text)
                    Rs1.Fields("ADD3").Value = Trim(Text120.Text)
                    Rs1.Fields("ADD4").Value = Trim(Text121.Text)
                    Rs1.Fields("CSTDLR").Value = Trim(Text122.Text)
                    Rs1.Fields("CFTCBM").Value = Trim(Text123.Text)
                    Rs1.Fields("CNTYCODE").Value = Trim(Text124.Text)
                    ' As on a new row, TAXRATE falls back to 0 when Text125 is not numeric.
                    If IsNumeric(Text125.Text) Then
                        Rs1.Fields("TAXRATE").Value = CDbl(Text125.Text)
                    Else
                        Rs1.Fields("TAXRATE").Value = 0
                    End If
                Else
                    Rs1.Fields("SUBNAME").Value = Trim(Text119.Text) '部門 - 負責人
                    Rs1.Fields("SUBADD1").Value = Trim(Text120.Text) '部門 - 地址
                    Rs1.Fields("SUBADD2").Value = Trim(Text121.Text) '部門 - 地址2
                    Rs1.Fields("SUBTEL1").Value = Trim(Text122.Text) '部門 - 電話1
                    Rs1.Fields("SUBTEL2").Value = Trim(Text123.Text) '部門 - 電話2
                    Rs1.Fields("SUBFAX1").Value = Trim(Text124.Text) '部門 - 傳真1
                    Rs1.Fields("SUBFAX2").Value = Trim(Text125.Text) '部門 - 傳真2  
                    Rs1.Fields("SUBEMAIL1").Value = Trim(Text126.Text) '部門 - E-MAIL1
                    Rs1.Fields("SUBEMAIL2").Value = Trim(Text127.Text) '部門 - E-MAIL2
                    Rs1.Fields("SUBOPER").Value = Trim(Text128.Text)
                    Rs1.Fields("SUBASIT").Value = Trim(Text129.Text)
                End If

                If Trim(Text10.Text) = "GENERAL" Then
                End If

                Rs1.Update()
            End If

        Else
            ' A blank code shows this message and writes nothing. The Para2 checks below still run
            ' afterwards.
            MsgBox("工廠代碼不得空白 !!! ")
        End If

        ' PageBeginItem takes CODE from the row Rs1 is on at this point, which after a save is the
        ' row just written.
        If Para2 = "AM" Then
            PageBeginItem = Rs1.Fields("CODE").Value
            FctyListItemShow()
        End If

        ' AD mode goes on to FctyCodeAdd after the save. This runs even when the code was blank
        ' and nothing was saved.
        If Para2 = "AD" Then
            FctyCodeAdd()
        End If

    End Sub

End Class
