' Prepares the order printout on this form. One routine prunes the Rs6 factory list down to rows
' marked "*" and clears that mark. Another hides the field labels and text boxes and shows a
' please-wait label while work runs. The last looks up Rs8 by code to fill our company heading,
' tax number, warehouse and pay term for printing. MUNI, OURPTERM and WAREHOUSE are set only by
' OurNameChk, so it must run before anything reads them.
Imports adodb
Partial Public Class ExpOdrPrt
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' These three fields are filled by OurNameChk; the pay term and warehouse are padded with
    ''' spaces when no value is found.
    ''' </summary>
    Dim MUNI As String 'UNINBR
    Dim OURPTERM As String 'OUR PAY TERM
    Dim WAREHOUSE As String 'WAREHOUSE LOCATION
    Public Sub DeleteNoUseFcty() 'DELETE NO USE FACTORY
        ' Opens Rs6 first unless the RsOp6 flag already shows it open.
        If RsOp6 <> "Y" Then OpenRs6()
        If Rs6.RecordCount > 0 Then
            Rs6.MoveFirst()
            Do Until Rs6.EOF
                ' A row marked "*" is kept and its mark cleared so the next pass starts unmarked;
                ' every other row is deleted, which leaves only the chosen factories.
                If Trim(Rs6.Fields("CHOS2").Value) = "*" Then
                    Rs6.Fields("CHOS2").Value = ""
                    Rs6.Update()
                    Rs6.MoveNext()
                Else
                    Rs6.Delete()
                    Rs6.MoveNext()
                End If
            Loop
        End If
    End Sub
    ''' <summary>
    ''' Concatenation binds after addition, so the loop hides Label10–Label19 and Label110–Label129,
    ''' with the matching Text controls.
    ''' </summary>
    Public Sub AcsLbl() 'ACCESS LABEL TO BE INVISIBLE AND DISPLAY WORKING MESSAGE
        Dim A1 As Integer
        For A1 = 0 To 9
            Me.Controls("Label1" & A1).Visible = False
            Me.Controls("Text1" & A1).Visible = False
            Me.Controls("Label1" & A1 + 10).Visible = False
            Me.Controls("Text1" & A1 + 10).Visible = False
            Me.Controls("Label1" & A1 + 20).Visible = False
            Me.Controls("Text1" & A1 + 20).Visible = False
        Next A1
        Label59.Visible = True
        ' Top and height scale with ScrRate and left and width with ScrRate2, so at a rate of 1
        ' the label sits at 2500 by 2500, 3000 wide and 600 high.
        Label59.Top = ScrRate * 2500
        Label59.Left = ScrRate2 * 2500
        Label59.Width = ScrRate2 * 3000
        Label59.Height = ScrRate * 600
        Label59.Text = "系統處理資料中,　請稍待 !!"
    End Sub
    Public Sub OurNameChk() 'CHECK OUR NAME
        If Trim(Text50.Text) <> "" Or Trim(Text51.Text) <> "" Then
            ' For these print forms nothing is looked up or cleared, so the fields keep their
            ' earlier values.
            If ExpTableStru.PRTFORM = "PIPRNT" Or ExpTableStru.PRTFORM = "PIMAIL" Or ExpTableStru.PRTFORM = "QTPRNT" Or ExpTableStru.PRTFORM = "QTMAIL" Then
            Else
                ' Each lookup requeries Rs8 and re-selects the CODE index before Seek, because
                ' Seek searches on the current index.
                Rs8.Requery()
                Rs8.Index = "CODE"
                Rs8.Seek(Trim(Text50.Text), SeekEnum.adSeekFirstEQ) 'SEACH THE OUR NAME
                If Rs8.EOF = False Then
                    If Trim(Rs8.Fields("NAME").Value) <> "" Then
                        OURCO = Trim(Rs8.Fields("NAME").Value) 'COMPANY NAME
                    Else
                        OURCO = ""
                    End If
                    If Trim(Rs8.Fields("ADD1").Value) <> "" Then
                        ' The address joins ADD1 and ADD2 into OURADD1; OURADD2 is only reset to
                        ' empty when no code matches.
                        OURADD1 = Trim(Rs8.Fields("ADD1").Value) & Trim(Convert.ToString(Rs8.Fields("ADD2").Value)) 'OUR ADDRESS 1
                    Else
                        OURADD1 = ""
                    End If
                    If Trim(Convert.ToString(Rs8.Fields("TEL1").Value)) <> "" Then
                        OURTEL = "TEL: " & Trim(Rs8.Fields("TEL1").Value) 'OUR TELL
                    Else
                        OURTEL = ""
                    End If
                    If Trim(Convert.ToString(Rs8.Fields("FAX1").Value)) <> "" Then
                        OURFAX = "FAX: " & Trim(Rs8.Fields("FAX1").Value) 'OUR FAX
                    Else
                        OURFAX = ""
                    End If
                    If Trim(Convert.ToString(Rs8.Fields("EMAIL1").Value)) <> "" Then
                        OUREMAIL = "E-MAIL: " & Trim(Rs8.Fields("EMAIL1").Value) 'OUR EMAIL ADD
                    Else
                        OUREMAIL = ""
                    End If
                    If Trim(Rs8.Fields("UNINBR").Value) <> "" Then
                        MUNI = "本公司統編: " & Trim(Rs8.Fields("UNINBR").Value) 'UNINBR
                    Else
                        MUNI = ""
                    End If
                Else
                    OURCO = "" 'COMPANY NAME
                    OURADD1 = "" 'OUR ADDRESS 1
                    OURADD2 = "" 'OUR ADDRESS 2
                    OURTEL = "" 'OUR TELL
                    OURFAX = "" 'OUR FAX
                    OUREMAIL = "" 'OUR EMAIL ADD
                    MUNI = ""
                End If
                ' The second code, from Text51, reads the same table: ADD1 plus ADD2 becomes the
                ' warehouse and NAME becomes the pay term.
                Rs8.Requery()
                Rs8.Index = "CODE"
                Rs8.Seek(Trim(Text51.Text), SeekEnum.adSeekFirstEQ) 'SEACH THE WAREHOUSE AND PAY TERM
                If Rs8.EOF = False Then
                    If Not IsDBNull(Rs8.Fields("ADD1").Value & Rs8.Fields("ADD2").Value) Then
                        WAREHOUSE = Rs8.Fields("ADD1").Value & Rs8.Fields("ADD2").Value 'WAREHOUSE LOCATION
                    Else
                        WAREHOUSE = Space(60) 'WAREHOUSE LOCATION
                    End If
                    If Not IsDBNull(Rs8.Fields("NAME").Value) Then
                        OURPTERM = Rs8.Fields("NAME").Value 'OUR PAY TERM
                    Else
                        OURPTERM = Space(30) 'OUR PAY TERM
                    End If
                Else
                    ' A missing code gives blanks of fixed width, 30 for the pay term and 60 for
                    ' the warehouse, rather than empty strings.
                    OURPTERM = Space(30) 'OUR PAY TERM
                    WAREHOUSE = Space(60) 'WAREHOUSE LOCATION
                End If
            End If
        Else 'NO CUST
            OURCO = "" 'COMPANY NAME
            OURADD1 = "" 'OUR ADDRESS 1
            OURADD2 = "" 'OUR ADDRESS 2
            OURTEL = "" 'OUR TELL
            OURFAX = "" 'OUR FAX
            OUREMAIL = "" 'OUR EMAIL ADD
            MUNI = ""
            OURPTERM = Space(30) 'OUR PAY TERM
            WAREHOUSE = Space(60) 'WAREHOUSE LOCATION
        End If
    End Sub

End Class
