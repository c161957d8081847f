' Fills the "our company" header values (name, two address lines, phone, fax, e-mail, signature
' image name, tax number line, a term name and a warehouse address) for a printed document, and
' also prunes the Rs6 rows and lays out a wait label and a progress panel. OurNameChk does the
' lookup only when Text50 or Text51 holds text and the print form is not a PI or QT form. English
' output seeks Text50 in the CSTMLIST table, then reads term and warehouse from code "ENGA0000" in
' Rs8. Other languages seek Text50 and then Text51 in Rs8 by its CODE index. Each found value is
' trimmed and prefixed, and each missing one is blanked.
Imports ADODB

Partial Public Class ExpOdrP
    Inherits System.Windows.Forms.Form

    Friend WithEvents PanelBar As System.Windows.Forms.Panel
    Friend WithEvents LabelBar As System.Windows.Forms.Label
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar

    ''' <summary>
    ''' Set only by OurNameChk. Only the non-English branch puts a tax number line here, and the
    ''' English branch always clears it.
    ''' </summary>
    Dim MUNI As String
    Dim OURPTERM As String
    Dim WAREHOUSE As String
    ''' <summary>
    ''' Keeps the Rs6 rows whose trimmed CHOS2 is "*" and clears that mark, so the next marking
    ''' starts from blank; it deletes every other row. For example, rows marked "*", "" and "*"
    ''' leave two rows, both with CHOS2 "". Rs6 is opened first unless RsOp6 is "Y", and an empty
    ''' recordset is left as it is.
    ''' </summary>
    Public Sub DeleteNoUseFcty()
        If RsOp6 <> "Y" Then OpenRs6()
        If Rs6.RecordCount > 0 Then
            Rs6.MoveFirst()
            Do While Not Rs6.EOF
                If Trim(Rs6.Fields("CHOS2").Value) = "*" Then
                    Rs6.Fields("CHOS2").Value = ""
                    Rs6.Update()
                    Rs6.MoveNext()
                Else
                    Rs6.Delete(ADODB.AffectEnum.adAffectCurrent)
                    Rs6.MoveNext()
                End If
            Loop
        End If
    End Sub
    ''' <summary>
    ''' Because + binds tighter than &amp;, the loop hides Label10–Label19, Label110–Label119 and
    ''' Label120–Label129 and the matching Text controls. It then shows Label59 as a "processing,
    ''' please wait" notice, scaled by ScrRate vertically and ScrRate2 horizontally.
    ''' </summary>
    Public Sub AcsLbl()
        Dim I As Integer
        For I = 0 To 9
            Me.Controls("Label1" & I).Visible = False
            Me.Controls("Text1" & I).Visible = False
            Me.Controls("Label1" & I + 10).Visible = False
            Me.Controls("Text1" & I + 10).Visible = False
            Me.Controls("Label1" & I + 20).Visible = False
            Me.Controls("Text1" & I + 20).Visible = False
        Next
        Label59.Visible = True
        Label59.Top = ScrRate * 2500
        Label59.Left = ScrRate2 * 2500
        Label59.Width = ScrRate2 * 3000
        Label59.Height = ScrRate * 600
        Label59.Font = New Font("細明體", ScrRate2 * 12)
        Label59.Text = "系統處理資料中,　請稍待 !!"
    End Sub
    Public Sub OurNameChk()
        If Trim(Text50.Text) <> "" Or Trim(Text51.Text) <> "" Then '有指定之供應廠商或憑證專用章才抓
            ' These forms leave every header value as it was before the call.
            If ExpTableStru.PRTFORM = "PIPRNT" Or ExpTableStru.PRTFORM = "PIMAIL" Or ExpTableStru.PRTFORM = "QTPRNT" Or ExpTableStru.PRTFORM = "QTMAIL" Then Exit Sub
            If PrintLang = "EN" Then
                ' Outside LOCAL and AZURE, the code opens its own password-protected Jet
                ' connection in Conn12 and closes it after the lookup. Inside them, it reuses
                ' TempConn and rebuilds CSTMLIST.MDB only when Dir finds no such file.
                If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                    ExpTableStru.AdoCstmList()
                    Mdb12 = OCstmDir & "CSTMLIST.MDB" & ";" '不能改字首'
                    SqlString12 = "CSTMLIST"
                    Conn12 = New ADODB.Connection
                    Rs12 = New ADODB.Recordset
                    ' Mdb12 already ends in ";", so the password key follows it directly.
                    Conn12.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb12 & "Jet OLEDB:Database Password=" & PSWD & ";")
                    Rs12.CursorLocation = CursorLocationEnum.adUseClient
                    Rs12.Open(SqlString12, Conn12, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
                Else
                    TempMdb = OCstmDir & "CSTMLIST.MDB"
                    TempsqlStr = "CSTMLIST"
                    If Trim(Dir(TempMdb)) = "" Then ExpTableStru.AdoCstmList()
                    CheckDbConnecting()
                    Rs12 = New ADODB.Recordset
                    Rs12.CursorLocation = CursorLocationEnum.adUseClient
                    Rs12.Open(TempsqlStr, TempConn, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
                End If
                Rs12.Requery()
                Rs12.Index = "SNME"
                ' The English lookup seeks the trimmed text, as the code-table branch does.
                Rs12.Seek(Trim(Text50.Text), SeekEnum.adSeekFirstEQ)
                If Not Rs12.EOF Then
                    If Trim(Rs12.Fields("NAMEA").Value) <> "" Then
                        ' The parts are joined with one space even when NAMEB is blank, so NAMEA
                        ' "ABC" with NAMEB "" gives "ABC ". The address pairs below behave the
                        ' same way: ADDA "1 Main St" with a blank ADDB gives "1 Main St ".
                        OURCO = Trim(Rs12.Fields("NAMEA").Value) & " " & Trim(Rs12.Fields("NAMEB").Value)
                    Else
                        OURCO = ""
                    End If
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
                        ' In this branch the signature image name comes from OPERCCEL. The
                        ' non-English branch never touches SignJpgName, so it keeps its earlier
                        ' value there.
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
                Rs12.Close()
                If GoVer <> "LOCAL" And GoVer <> "AZURE" Then Conn12.Close()
                ' Records that Rs12 is closed, in the same flag style that DeleteNoUseFcty checks
                ' with RsOp6.
                RsOp12 = "N"
                Rs8.Requery()
                Rs8.Index = "CODE"
                ' English output takes its term and warehouse from the fixed code "ENGA0000"
                ' rather than from Text51.
                Rs8.Seek("ENGA0000", SeekEnum.adSeekFirstEQ)
                If Not Rs8.EOF Then
                    If Not IsDBNull(Rs8.Fields("ADD1").Value & Rs8.Fields("ADD2").Value) Then
                        WAREHOUSE = Rs8.Fields("ADD1").Value & Rs8.Fields("ADD2").Value
                    Else
                        ' The blank fallbacks are 60 characters for the warehouse and 30 for the
                        ' term.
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
                ' In the non-English path, Text50 is a code in Rs8 and supplies the company name,
                ' contact lines and tax number.
                Rs8.Requery()
                Rs8.Index = "CODE"
                Rs8.Seek(Trim(Text50.Text), SeekEnum.adSeekFirstEQ)
                If Not Rs8.EOF Then
                    If Trim(Rs8.Fields("NAME").Value) <> "" Then
                        OURCO = Trim(Rs8.Fields("NAME").Value)
                    Else
                        OURCO = ""
                    End If
                    ' ADD1 is checked for null before trimming. ADD1 and ADD2 are joined with no
                    ' space between them, unlike the English address lines.
                    If Not IsDBNull(Rs8.Fields("ADD1").Value) AndAlso Trim(Rs8.Fields("ADD1").Value) <> "" Then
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
                        MUNI = "本公司統編: " & Trim(Rs8.Fields("UNINBR").Value)
                    Else
                        MUNI = ""
                    End If
                    ' This second seek moves Rs8 to the Text51 record, so every company field has
                    ' to be read before it runs.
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
                    ' If Text50 is not found, Text51 is never looked up, and term and warehouse
                    ' fall back to blanks.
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
    End Sub

    ''' <summary>
    ''' Shows a 3D azure panel sized from ScrRate and ScrRate2, with the progress bar docked across
    ''' its top at full panel width and reset to 0. LabelBar is placed 500 scaled units below the
    ''' panel's top and 200 scaled units right of its left edge, in blue text.
    ''' </summary>
    Public Sub ShowProgressBar()
        Me.PanelBar.Visible = True
        PanelBar.BorderStyle = BorderStyle.Fixed3D
        PanelBar.BackColor = Color.Azure
        PanelBar.Top = ScrRate * 500
        PanelBar.Left = ScrRate2 * 100
        PanelBar.Width = ScrRate2 * 5000
        PanelBar.Height = ScrRate * 2000
        ProgressBar1.Visible = True
        ProgressBar1.Width = PanelBar.Width
        ProgressBar1.Dock = DockStyle.Top
        ProgressBar1.Height = ScrRate * 200
        ProgressBar1.Value = 0       '重新設定起始值/new value has 0 progress
        LabelBar.Visible = True
        LabelBar.Top = PanelBar.Top + ScrRate * 500
        LabelBar.Left = PanelBar.Left + ScrRate2 * 200
        LabelBar.ForeColor = Color.Blue
    End Sub

End Class
