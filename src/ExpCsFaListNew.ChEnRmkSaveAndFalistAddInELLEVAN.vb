' Saves the form's thirty remark text boxes into a single settings row of the Rs1 table, and
' imports customer codes from a second Jet database into the same table. Both methods find the
' target row by setting Rs1's index to CODE and calling Seek. When Seek leaves the recordset at
' EOF, they create the row and fill every field with an empty string or zero before writing real
' values. Both expect Rs1 to be open on entry and finish by closing this form and showing EXPALL.
Imports VB = Microsoft.VisualBasic

Partial Public Class ExpCsFaListNew
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Para picks the row: CHRMK writes the row coded GENERAL and ENRMK the row coded ENGRMK.
    ''' Text130 through Text159 map in order to RMK01 through RMK30.
    ''' </summary>
    Public Sub ChEnRmkSave()

        If Para = "CHRMK" Then
            ' Requery refreshes Rs1 before the lookup. The CODE index must be set because Seek
            ' searches the current index, and with no match Seek leaves EOF true.
            Rs1.Requery()
            Rs1.Index = "CODE"
            Rs1.Seek("GENERAL", ADODB.SeekEnum.adSeekFirstEQ)
        End If

        If Para = "ENRMK" Then
            Rs1.Requery()
            Rs1.Index = "CODE"
            Rs1.Seek("ENGRMK", ADODB.SeekEnum.adSeekFirstEQ)
        End If

        ' A missing row is created here, while the Else branch repairs and overwrites an existing
        ' one.
        If Rs1.EOF = True Then
            Rs1.AddNew()
            ' Fields of type 202 get an empty string and all others get 0, so no field stays null.
            ' The first Update commits this blank row before the real values are written into it.
            For II As Integer = 0 To Rs1.Fields.Count - 1
                If Rs1.Fields(II).Type = 202 Then
                    Rs1.Fields(II).Value = ""
                Else
                    Rs1.Fields(II).Value = 0
                End If
            Next

            Rs1.Update()
            If Para = "CHRMK" Then
                Rs1.Fields("CODE").Value = "GENERAL"
                Rs1.Fields("SNME").Value = "附註"
                Rs1.Fields("NAME").Value = "印中文訂單的附註條件"
            End If
            If Para = "ENRMK" Then
                Rs1.Fields("CODE").Value = "ENGRMK"
                Rs1.Fields("SNME").Value = "附註"
                Rs1.Fields("NAME").Value = "印英文訂單的附註條件"
            End If

            Rs1.Fields("RMK01").Value = Text130.Text
            Rs1.Fields("RMK02").Value = Text131.Text
            Rs1.Fields("RMK03").Value = Text132.Text
            Rs1.Fields("RMK04").Value = Text133.Text
            Rs1.Fields("RMK05").Value = Text134.Text
            Rs1.Fields("RMK06").Value = Text135.Text
            Rs1.Fields("RMK07").Value = Text136.Text
            Rs1.Fields("RMK08").Value = Text137.Text
            Rs1.Fields("RMK09").Value = Text138.Text
            Rs1.Fields("RMK10").Value = Text139.Text
            Rs1.Fields("RMK11").Value = Text140.Text
            Rs1.Fields("RMK12").Value = Text141.Text
            Rs1.Fields("RMK13").Value = Text142.Text
            Rs1.Fields("RMK14").Value = Text143.Text
            Rs1.Fields("RMK15").Value = Text144.Text
            Rs1.Fields("RMK16").Value = Text145.Text
            Rs1.Fields("RMK17").Value = Text146.Text
            Rs1.Fields("RMK18").Value = Text147.Text
            Rs1.Fields("RMK19").Value = Text148.Text
            Rs1.Fields("RMK20").Value = Text149.Text
            Rs1.Fields("RMK21").Value = Text150.Text
            Rs1.Fields("RMK22").Value = Text151.Text
            Rs1.Fields("RMK23").Value = Text152.Text
            Rs1.Fields("RMK24").Value = Text153.Text
            Rs1.Fields("RMK25").Value = Text154.Text
            Rs1.Fields("RMK26").Value = Text155.Text
            Rs1.Fields("RMK27").Value = Text156.Text
            Rs1.Fields("RMK28").Value = Text157.Text
            Rs1.Fields("RMK29").Value = Text158.Text
            Rs1.Fields("RMK30").Value = Text159.Text
            Rs1.Update()

        Else
            ' Only null fields are reset, each with its own Update, so values already stored in an
            ' existing row survive until the remark fields below overwrite them.
            For II As Integer = 0 To Rs1.Fields.Count - 1
                If IsDBNull(Rs1.Fields(II).Value) Then
                    If Rs1.Fields(II).Type = 202 Then
                        Rs1.Fields(II).Value = ""
                    Else
                        Rs1.Fields(II).Value = 0
                    End If
                    Rs1.Update()
                End If
            Next II
            ' CODE, SNME and NAME are rewritten with the same fixed values used when the row is
            ' created.
            If Para = "CHRMK" Then
                Rs1.Fields("CODE").Value = "GENERAL"
                Rs1.Fields("SNME").Value = "附註"
                Rs1.Fields("NAME").Value = "印中文訂單的附註條件"
            End If
            If Para = "ENRMK" Then
                Rs1.Fields("CODE").Value = "ENGRMK"
                Rs1.Fields("SNME").Value = "附註"
                Rs1.Fields("NAME").Value = "印英文訂單的附註條件"
            End If

            Rs1.Fields("RMK01").Value = Text130.Text
            Rs1.Fields("RMK02").Value = Text131.Text
            Rs1.Fields("RMK03").Value = Text132.Text
            Rs1.Fields("RMK04").Value = Text133.Text
            Rs1.Fields("RMK05").Value = Text134.Text
            Rs1.Fields("RMK06").Value = Text135.Text
            Rs1.Fields("RMK07").Value = Text136.Text
            Rs1.Fields("RMK08").Value = Text137.Text
            Rs1.Fields("RMK09").Value = Text138.Text
            Rs1.Fields("RMK10").Value = Text139.Text
            Rs1.Fields("RMK11").Value = Text140.Text
            Rs1.Fields("RMK12").Value = Text141.Text
            Rs1.Fields("RMK13").Value = Text142.Text
            Rs1.Fields("RMK14").Value = Text143.Text
            Rs1.Fields("RMK15").Value = Text144.Text
            Rs1.Fields("RMK16").Value = Text145.Text
            Rs1.Fields("RMK17").Value = Text146.Text
            Rs1.Fields("RMK18").Value = Text147.Text
            Rs1.Fields("RMK19").Value = Text148.Text
            Rs1.Fields("RMK20").Value = Text149.Text
            Rs1.Fields("RMK21").Value = Text150.Text
            Rs1.Fields("RMK22").Value = Text151.Text
            Rs1.Fields("RMK23").Value = Text152.Text
            Rs1.Fields("RMK24").Value = Text153.Text
            Rs1.Fields("RMK25").Value = Text154.Text
            Rs1.Fields("RMK26").Value = Text155.Text
            Rs1.Fields("RMK27").Value = Text156.Text
            Rs1.Fields("RMK28").Value = Text157.Text
            Rs1.Fields("RMK29").Value = Text158.Text
            Rs1.Fields("RMK30").Value = Text159.Text
            Rs1.Update()

        End If
        ' Once saved, the connection is released and control returns to the EXPALL form.
        CloseRsConn()
        MsgBox("完成了 !!!!!")
        Me.Close()
        EXPALL.Show()
    End Sub

    ''' <summary>
    ''' Copies rows from the table named by SqlString11 in database MDB11 into Rs1, adding only
    ''' codes Rs1 does not already hold. Rows with an existing code are left untouched, not updated.
    ''' </summary>
    Public Sub FalistAddInELLEVAN()
        Conn11 = New ADODB.Connection
        Rs11 = New ADODB.Recordset
        Conn11.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & MDB11 + "Jet OLEDB:Database Password=" & PSWD & ";")
        Rs11.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        Rs11.Open(SqlString11, Conn11, 1, 3, ADODB.CommandTypeEnum.adCmdTableDirect)
        ' RsOp11 marks the source recordset as open and is set back to N after it is closed below.
        RsOp11 = "Y"

        ' MoveFirst is called only when the source table has rows, since it raises an error on an
        ' empty recordset.
        If Not (Rs11.BOF And Rs11.EOF) Then Rs11.MoveFirst()
        Do Until Rs11.EOF
            ' Rows with a null or blank CODE are skipped. Every path calls MoveNext, so the loop
            ' always advances.
            If Not IsDBNull(Rs11.Fields("CODE").Value) Then
                MNBR = Trim(Rs11.Fields("CODE").Value)
                If Trim(MNBR) <> "" Then

                    Rs1.Requery()
                    Rs1.Index = "CODE"
                    Rs1.Seek(MNBR, ADODB.SeekEnum.adSeekFirstEQ)
                    If Rs1.EOF = True Then

                        ' The new row gets the same non-null defaults as in ChEnRmkSave and is
                        ' committed before the copied values go in.
                        Rs1.AddNew()
                        For II As Integer = 0 To Rs1.Fields.Count - 1
                            If Rs1.Fields(II).Type = 202 Then
                                Rs1.Fields(II).Value = ""
                            Else
                                Rs1.Fields(II).Value = 0
                            End If
                        Next
                        Rs1.Update()

                        If Not IsDBNull(Rs11.Fields("CODE").Value) Then Rs1.Fields("CODE").Value = Trim(Rs11.Fields("CODE").Value)
                        If Not IsDBNull(Rs11.Fields("NAME").Value) Then
                            Rs1.Fields("NAME").Value = Trim(Rs11.Fields("NAME").Value)
                            ' SNME takes the first two characters of the trimmed name.
                            Rs1.Fields("SNME").Value = Mid(Trim(Rs11.Fields("NAME").Value), 1, 2)
                        End If

                        If Not IsDBNull(Rs11.Fields("ADD1").Value) Then

                            Text40.Text = Rs11.Fields("ADD1").Value
                            CHRTYPE = Trim(Text40.Text)
                            ' ChrChk is expected to set CCHI and CENG from CHRTYPE. When their sum
                            ' exceeds 30, the address is split across two lines.
                            ChrChk()
                            If CCHI + CENG > 30 Then

                                ' For example, with CCHI 20 and CENG 20 the sum is 40, giving 10 +
                                ' 20 - 10 - 1 = 19 characters for the first line and 40 - 30 + 1 =
                                ' 11 characters from the end for the second. Math.Max keeps the
                                ' Left length from going negative.
                                Text40.Text = Trim(VB.Left(CHRTYPE, Math.Max(0, CCHI / 2 + CENG - ((CCHI + CENG) - 30) - 1)))
                                Text41.Text = Trim(VB.Right(CHRTYPE, (CCHI + CENG) - 30 + 1))

                            End If

                            ' ADD2 is written only when the split produced a second line.
                            If Trim(Text41.Text) <> "" Then
                                Rs1.Fields("ADD1").Value = Text40.Text
                                Rs1.Fields("ADD2").Value = Text41.Text
                            Else
                                Rs1.Fields("ADD1").Value = Text40.Text
                            End If
                        Else
                            Text40.Text = ""
                            Text41.Text = ""
                        End If


                        If Not IsDBNull(Rs11.Fields("TEL1").Value) Then Rs1.Fields("TEL1").Value = Trim(Rs11.Fields("TEL1").Value)
                        If Not IsDBNull(Rs11.Fields("FAX1").Value) Then Rs1.Fields("FAX1").Value = Trim(Rs11.Fields("FAX1").Value)


                        Rs1.Update()
                        ' Clearing both boxes keeps this row's second address line from being
                        ' written into the next row's ADD2.
                        Text40.Text = "" : Text41.Text = ""
                    End If
                End If
                Rs11.MoveNext()
            Else
                Rs11.MoveNext()
            End If

        Loop

        ' Rs1 and Conn1 are closed here too, so callers cannot keep using them afterwards. RsOp1
        ' records that they are closed.
        Rs1.Close()
        Conn1.Close()
        RsOp1 = "N"

        Rs11.Close()
        Conn11.Close()
        RsOp11 = "N"
        MsgBox("finished !!!!!")
        Me.Close()

        EXPALL.Show()
    End Sub

End Class
