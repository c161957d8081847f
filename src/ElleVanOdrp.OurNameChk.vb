' Fills the form's own-company print header from either a customer-list Access table or the Rs8
' code table, and adds three display helpers: pruning Rs6, hiding a block of inputs behind a wait
' notice, and laying out a progress panel. OurNameChk takes one of two paths. For English, the
' name, addresses and contacts come from CSTMLIST keyed on Text50, and warehouse and term come
' from the ENGA0000 row of Rs8. Otherwise everything comes from Rs8, keyed on Text50 and then on
' Text51. Results go into shared form variables, not return values, and Rs8 must already be open
' because it is only requeried and sought here.
Imports ADODB
Partial Public Class ElleVanOdrp
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds the business-number line; it is filled only on the non-English path and cleared on the
    ''' English one.
    ''' </summary>
    Dim MUNI As String
    ''' <summary>
    ''' Holds NAME from the warehouse/term row, or 30 spaces when there is none.
    ''' </summary>
    Dim OURPTERM As String
    ''' <summary>
    ''' Holds ADD1 and ADD2 of that row joined with no separator, or 60 spaces.
    ''' </summary>
    Dim WAREHOUSE As String

    ''' <summary>
    ''' Keeps only the Rs6 rows whose CHOS2 is "*", clearing that mark on them, and deletes every
    ''' other row; Rs6 is opened first when RsOp6 is not "Y".
    ''' </summary>
    Sub DeleteNoUseFcty()
        If RsOp6 <> "Y" Then
            OpenRs6()
        End If

        ' The RecordCount guard keeps MoveFirst from being called on an empty recordset.
        If Rs6.RecordCount > 0 Then
            Rs6.MoveFirst()
            Do While Rs6.EOF = False
                ' Trim lets a padded mark still count, so " * " becomes "*" and the row is kept.
                If Trim(Rs6.Fields("CHOS2").Value) = "*" Then
                    Rs6.Fields("CHOS2").Value = ""
                    Rs6.Update()
                    Rs6.MoveNext()
                Else
                    Rs6.Delete(AffectEnum.adAffectCurrent)
                    Rs6.MoveNext() 'after delete, just move to 下一筆record
                End If
            Loop
        End If
    End Sub

    ''' <summary>
    ''' Because i + 10 is added before &amp; joins it to "Label1", i = 3 hides Label13/Text13,
    ''' Label113/Text113 and Label123/Text123. The loop covers 0 to 9, then Label59 is shown as a
    ''' wait notice.
    ''' </summary>
    Sub AcsLbl()
        Dim i As Integer
        For i = 0 To 9
            Me.Controls("Label1" & i).Visible = False
            Me.Controls("Text1" & i).Visible = False
            Me.Controls("Label1" & i + 10).Visible = False
            Me.Controls("Text1" & i + 10).Visible = False
            Me.Controls("Label1" & i + 20).Visible = False
            Me.Controls("Text1" & i + 20).Visible = False
        Next i

        Label59.Visible = True
        ' ScrRate scales vertical sizes and ScrRate2 horizontal ones, so ScrRate 0.2 gives Top 500
        ' and Height 120.
        Label59.Top = CInt(ScrRate * 2500)
        Label59.Left = CInt(ScrRate2 * 2500)
        Label59.Width = CInt(ScrRate2 * 3000)
        Label59.Height = CInt(ScrRate * 600)
        Label59.Font = New System.Drawing.Font("細明體", CSng(ScrRate2 * 12))
        ' ChrW(12288) is the full-width ideographic space separating the two phrases of the
        ' message.
        Label59.Text = "系統處理資料中," + ChrW(12288) + "請稍待 !!"
    End Sub

    ''' <summary>
    ''' Runs only when Text50 or Text51 is non-blank and PRTFORM is not one of the four PI/QT print
    ''' and mail forms; in the skipped cases every header variable keeps its previous value.
    ''' </summary>
    Sub OurNameChk()
        If Trim(Text50.Text) <> "" Or Trim(Text51.Text) <> "" Then
            If PRTFORM = "PIPRNT" Or PRTFORM = "PIMAIL" Or PRTFORM = "QTPRNT" Or PRTFORM = "QTMAIL" Then
            Else
                If PrintLang = "EN" Then
                    ' Outside LOCAL and AZURE, AdoCstmList runs every time and a private Conn12
                    ' opens CSTMLIST.MDB through Jet 4.0 with PSWD. In LOCAL and AZURE the shared
                    ' TempConn is used instead, and AdoCstmList runs only when Dir finds no file.
                    If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                        AdoCstmList()
                        ' The trailing ";" closes the Data Source part so the Jet password
                        ' property can follow in the same connection string.
                        Mdb12 = OCstmDir + "CSTMLIST.MDB" & ";"
                        SqlString12 = "CSTMLIST"
                        Conn12 = New ADODB.Connection
                        Rs12 = New ADODB.Recordset
                        Conn12.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb12 & "Jet OLEDB:Database Password=" & PSWD & ";")
                        ' ADO Seek and Index need a server-side cursor opened with
                        ' adCmdTableDirect, which is why this cursor location and command type are
                        ' used.
                        Rs12.CursorLocation = CursorLocationEnum.adUseServer
                        Rs12.Open(SqlString12, Conn12, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
                    Else
                        TempMdb = OCstmDir + "CSTMLIST.MDB"
                        TempsqlStr = "CSTMLIST"
                        If Trim(Dir(TempMdb)) = "" Then
                            AdoCstmList()
                        End If
                        CheckDbConnecting()
                        Rs12 = New ADODB.Recordset
                        Rs12.CursorLocation = CursorLocationEnum.adUseServer
                        Rs12.Open(TempsqlStr, TempConn, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
                    End If
                    Rs12.Requery()
                    Rs12.Index = "SNME"
                    ' The English lookup seeks the trimmed Text50, as the Chinese one does.
                    Rs12.Seek(Trim(Text50.Text), SeekEnum.adSeekFirstEQ)
                    ' EOF after Seek means no row matched, so every header variable is cleared.
                    If Not Rs12.EOF Then
                        If Trim(Rs12.Fields("NAMEA").Value) <> "" Then
                            ' NAMEA "ABC" with NAMEB "TRADING" gives "ABC TRADING"; a blank NAMEA
                            ' empties the name even when NAMEB is filled.
                            OURCO = Trim(Rs12.Fields("NAMEA").Value) & " " & Trim(Rs12.Fields("NAMEB").Value)
                        Else
                            OURCO = ""
                        End If
                        ' One non-blank half is enough, and the joining space stays, so "" and "X"
                        ' give " X".
                        If Trim(Rs12.Fields("ADDA").Value) <> "" Or Trim(Rs12.Fields("ADDB").Value) <> "" Then
                            OURADD1 = Trim(Rs12.Fields("ADDA").Value) & " " & Trim(Rs12.Fields("ADDB").Value)
                        Else
                            OURADD1 = ""
                        End If
                        If Trim(Rs12.Fields("ADDC").Value) <> "" Or Trim(Rs12.Fields("ADDD").Value) <> "" Then
                            OURADD2 = Trim(Rs12.Fields("ADDC").Value) & " " & Trim(Rs12.Fields("ADDD").Value)
                        Else
                            OURADD2 = ""
                        End If
                        If Trim(Rs12.Fields("TEL1").Value) <> "" Then
                            OURTEL = "TEL: " & Trim(Rs12.Fields("TEL1").Value)
                        Else
                            OURTEL = ""
                        End If
                        If Trim(Rs12.Fields("FAX1").Value) <> "" Then
                            OURFAX = "FAX: " & Trim(Rs12.Fields("FAX1").Value)
                        Else
                            OURFAX = ""
                        End If
                        If Trim(Rs12.Fields("EMAIL1").Value) <> "" Then
                            OUREMAIL = "E-MAIL: " & Trim(Rs12.Fields("EMAIL1").Value)
                        Else
                            OUREMAIL = ""
                        End If
                        If Trim(Rs12.Fields("OPERCCEL").Value) <> "" Then
                            SignJpgName = Trim(Rs12.Fields("OPERCCEL").Value)
                        Else
                            SignJpgName = ""
                        End If
                        MUNI = ""
                    Else
                        OURCO = ""
                        OURADD1 = ""
                        OURADD2 = ""
                        OURTEL = ""
                        OURFAX = ""
                        OUREMAIL = ""
                        SignJpgName = ""
                        MUNI = ""
                    End If
                    ' Conn12 is closed only on the branch that opened it; TempConn is left open.
                    Rs12.Close()
                    If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                        Conn12.Close()
                    End If
                    ' RsOp12 "N" records that Rs12 is no longer open.
                    RsOp12 = "N"

                    ' English prints always take warehouse and term from the ENGA0000 row; Text51
                    ' is not used on this path.
                    Rs8.Requery()
                    Rs8.Index = "CODE"
                    Rs8.Seek("ENGA0000", SeekEnum.adSeekFirstEQ)
                    If Not Rs8.EOF Then
                        If Not IsDBNull(Rs8.Fields("ADD1").Value & Rs8.Fields("ADD2").Value) Then
                            WAREHOUSE = Rs8.Fields("ADD1").Value & Rs8.Fields("ADD2").Value
                        Else
                            ' The blank fallbacks are fixed-width runs of spaces (60 here, 30 for
                            ' the term), not empty strings.
                            WAREHOUSE = Space(60)
                        End If
                        If Not IsDBNull(Rs8.Fields("NAME").Value) Then
                            OURPTERM = Rs8.Fields("NAME").Value
                        Else
                            OURPTERM = Space(30)
                        End If
                    Else
                        OURPTERM = Space(30)
                        WAREHOUSE = Space(60)
                    End If
                Else
                    ' On the non-English path the company details come from the Rs8 row whose CODE
                    ' equals the trimmed Text50.
                    Rs8.Requery()
                    Rs8.Index = "CODE"
                    Rs8.Seek(Trim(Text50.Text), SeekEnum.adSeekFirstEQ)
                    If Not Rs8.EOF Then
                        If Trim(Rs8.Fields("NAME").Value) <> "" Then
                            OURCO = Trim(Rs8.Fields("NAME").Value)
                        Else
                            OURCO = ""
                        End If
                        If Not IsDBNull(Rs8.Fields("ADD1").Value) AndAlso Trim(Rs8.Fields("ADD1").Value) <> "" Then
                            ' Here ADD1 and ADD2 are joined without a space, unlike the English
                            ' path, and OURADD2 is always emptied.
                            OURADD1 = Trim(Rs8.Fields("ADD1").Value) & Trim(Rs8.Fields("ADD2").Value)
                        Else
                            OURADD1 = ""
                        End If
                        OURADD2 = ""

                        If Trim(Rs8.Fields("TEL1").Value) <> "" Then
                            OURTEL = "TEL: " & Trim(Rs8.Fields("TEL1").Value)
                        Else
                            OURTEL = ""
                        End If
                        If Trim(Rs8.Fields("FAX1").Value) <> "" Then
                            OURFAX = "FAX: " & Trim(Rs8.Fields("FAX1").Value)
                        Else
                            OURFAX = ""
                        End If
                        If Trim(Rs8.Fields("EMAIL1").Value) <> "" Then
                            OUREMAIL = "E-MAIL: " & Trim(Rs8.Fields("EMAIL1").Value)
                        Else
                            OUREMAIL = ""
                        End If
                        If Trim(Rs8.Fields("UNINBR").Value) <> "" Then
                            ' MUNI is set only on this path, with a Chinese label placed before
                            ' the number.
                            MUNI = "本公司統編: " & Trim(Rs8.Fields("UNINBR").Value)
                        Else
                            MUNI = ""
                        End If
                        ' The second Seek moves Rs8 to the Text51 row, so fields read after it
                        ' belong to that row and not to the company row.
                        Rs8.Requery()
                        Rs8.Index = "CODE"
                        Rs8.Seek(Trim(Text51.Text), SeekEnum.adSeekFirstEQ)
                        If Not Rs8.EOF Then
                            If Not IsDBNull(Rs8.Fields("ADD1").Value & Rs8.Fields("ADD2").Value) Then
                                WAREHOUSE = Rs8.Fields("ADD1").Value & Rs8.Fields("ADD2").Value
                            Else
                                WAREHOUSE = Space(60)
                            End If
                            If Not IsDBNull(Rs8.Fields("NAME").Value) Then
                                OURPTERM = Rs8.Fields("NAME").Value
                            Else
                                OURPTERM = Space(30)
                            End If
                        Else
                            OURPTERM = Space(30)
                            WAREHOUSE = Space(60)
                        End If
                    Else
                        ' When Text50 finds no row, Text51 is never looked up and warehouse and
                        ' term fall back to blanks.
                        OURCO = ""
                        OURADD1 = ""
                        OURADD2 = ""
                        OURTEL = ""
                        OURFAX = ""
                        OUREMAIL = ""
                        MUNI = ""
                        OURPTERM = Space(30)
                        WAREHOUSE = Space(60)
                    End If

                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Shows PanelBar with ProgressBar1 reset to 0 across its top, and places LabelBar at an offset
    ''' from the panel.
    ''' </summary>
    Sub ShowProgressBar()
        PanelBar.Visible = True
        PanelBar.BorderStyle = BorderStyle.Fixed3D
        PanelBar.BackColor = Color.Azure
        PanelBar.Top = CInt(ScrRate * 500)
        PanelBar.Left = CInt(ScrRate2 * 100)
        PanelBar.Width = CInt(ScrRate2 * 5000)
        PanelBar.Height = CInt(ScrRate * 2000)

        ProgressBar1.Visible = True
        ProgressBar1.Width = PanelBar.Width
        ProgressBar1.Dock = DockStyle.Top
        ProgressBar1.Height = CInt(ScrRate * 200)
        ProgressBar1.Value = 0

        LabelBar.Visible = True
        ' With ScrRate and ScrRate2 both 0.1, the panel sits at Top 50 and Left 10, and the label
        ' at Top 100 and Left 30.
        LabelBar.Top = CInt(PanelBar.Top + (ScrRate * 500))
        LabelBar.Left = CInt(PanelBar.Left + (ScrRate2 * 200))
        LabelBar.ForeColor = Color.Blue
    End Sub

End Class
