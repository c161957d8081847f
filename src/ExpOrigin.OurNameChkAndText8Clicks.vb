' Saves the insurance fields typed on the form and looks up the shipper's name, address and
' contact lines before printing. CmdAray4_Click copies text boxes Text81–Text841 into the current
' row of Rs20, then hands off to the insurance Excel routine. OurNameChk finds the code in Text50
' in one of two Jet databases, chosen by ExpTableStru.PRTFORM. It fills the six shared OUR*
' strings, then calls the print routine for that PRTFORM, so the strings are set before printing
' starts. The TextNN click handlers record in T1 which box was clicked last.
Option Strict Off
Imports ADODB
Imports Microsoft.Office.Interop
Partial Public Class ExpOrigin
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rs20 must already be open and positioned on the row to edit, because each Fields(...).Value
    ''' assignment writes to the current record. For "SO" and "CMBSO" nothing is saved, and nothing
    ''' else is called.
    ''' </summary>
    Private Sub CmdAray4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmdAray4.Click
        If ExpTableStru.PRTFORM = "SO" Or ExpTableStru.PRTFORM = "CMBSO" Then
        End If
        ' The field mapping follows the box order: Text81–Text84 fill CNSG1–CNSG4, and each later
        ' box fills the next field listed. Keep the box and field lists aligned when adding a
        ' field.
        If ExpTableStru.PRTFORM = "INSU" Or ExpTableStru.PRTFORM = "CMBINSU" Then
            ' Text fields are stored trimmed of leading and trailing spaces, so a box holding only
            ' spaces saves as an empty string.
            Rs20.Fields("CNSG1").Value = Trim$(Text81.Text)
            Rs20.Fields("CNSG2").Value = Trim$(Text82.Text)
            Rs20.Fields("CNSG3").Value = Trim$(Text83.Text)
            Rs20.Fields("CNSG4").Value = Trim$(Text84.Text)

            Rs20.Fields("VESSEL").Value = Trim$(Text85.Text)
            Rs20.Fields("SHPRT").Value = Trim$(Text86.Text)
            Rs20.Fields("DESTN").Value = Trim$(Text87.Text)
            Rs20.Fields("TRSPT").Value = Trim$(Text88.Text)
            Rs20.Fields("ACODR").Value = Trim$(Text89.Text)
            Rs20.Fields("SHDT").Value = Trim$(Text810.Text)
            Rs20.Fields("LCNO").Value = Trim$(Text811.Text)
            Rs20.Fields("ILNO").Value = Trim$(Text812.Text)

            ' Numeric columns never receive raw text. Input that IsNumeric accepts is converted
            ' with CDbl, and anything else becomes 0. For example, "1500.5" stores 1500.5, while
            ' "" or "abc" stores 0.
            If IsNumeric(Text813.Text) Then
                Rs20.Fields("INVAMT").Value = CDbl(Text813.Text)
            Else
                Rs20.Fields("INVAMT").Value = 0
            End If

            If IsNumeric(Text814.Text) Then
                Rs20.Fields("INSPLU").Value = CDbl(Text814.Text)
            Else
                Rs20.Fields("INSPLU").Value = 0
            End If

            ' PREPAY sits between two numeric columns but is saved as trimmed text, with no
            ' numeric check.
            Rs20.Fields("PREPAY").Value = Trim$(Text815.Text)
            If IsNumeric(Text816.Text) Then
                Rs20.Fields("PKCTN").Value = CDbl(Text816.Text)
            Else
                Rs20.Fields("PKCTN").Value = 0
            End If

            Rs20.Fields("PKINV").Value = Trim$(Text817.Text)
            Rs20.Fields("DESA").Value = Trim$(Text818.Text)
            Rs20.Fields("DESB").Value = Trim$(Text819.Text)
            Rs20.Fields("DESC").Value = Trim$(Text820.Text)
            Rs20.Fields("DESD").Value = Trim$(Text821.Text)
            Rs20.Fields("B4FROM1").Value = Trim$(Text822.Text)
            Rs20.Fields("B4FROM2").Value = Trim$(Text823.Text)
            Rs20.Fields("B4TO1").Value = Trim$(Text824.Text)
            Rs20.Fields("B4TO2").Value = Trim$(Text825.Text)
            Rs20.Fields("B4BY").Value = Trim$(Text826.Text)
            Rs20.Fields("AFFROM1").Value = Trim$(Text827.Text)
            Rs20.Fields("AFFROM2").Value = Trim$(Text828.Text)
            Rs20.Fields("AFTO1").Value = Trim$(Text829.Text)
            Rs20.Fields("AFTO2").Value = Trim$(Text830.Text)
            Rs20.Fields("AFBY").Value = Trim$(Text831.Text)
            Rs20.Fields("ITRM0").Value = Trim$(Text832.Text)
            Rs20.Fields("ITRM1").Value = Trim$(Text833.Text)
            Rs20.Fields("ITRM2").Value = Trim$(Text834.Text)
            Rs20.Fields("ITRM3").Value = Trim$(Text835.Text)
            Rs20.Fields("ITRM4").Value = Trim$(Text836.Text)
            Rs20.Fields("ITRM5").Value = Trim$(Text837.Text)
            Rs20.Fields("ITRM6").Value = Trim$(Text838.Text)
            Rs20.Fields("ITRM7").Value = Trim$(Text839.Text)
            Rs20.Fields("ITRM8").Value = Trim$(Text840.Text)
            Rs20.Fields("ITRM9").Value = Trim$(Text841.Text)
            ' Update commits every field assigned above in one write. If it fails, the exception
            ' leaves the handler before the Excel routine runs.
            Rs20.Update()
            ' This runs only after the edited row has been committed.
            Call CallInsuExceltoOrigin()
        End If
    End Sub

    ''' <summary>
    ''' Every path assigns all six OUR* strings: from a matching record, or as empty strings when
    ''' the code is blank or not found. Values from an earlier call never carry over.
    ''' </summary>
    Sub OurNameChk()
        '傳入之出貨人會計代碼
        If Trim$(Text50.Text) <> "" Then
            ' "SO" and "CMBSO" look the code up in the factory list, keyed by index CODE. Every
            ' other PRTFORM value uses the customer list below.
            If ExpTableStru.PRTFORM = "SO" Or ExpTableStru.PRTFORM = "CMBSO" Then
                ExpTableStru.AdoFaList()
                ' Mdb8 ends in ";" because the connection string appends the password segment
                ' directly after the Data Source value.
                Mdb8 = OFctyDir & "FCTYLIST.MDB;"
                SqlString8 = "FCTYLIST"
                Conn8 = New ADODB.Connection
                Rs8 = New ADODB.Recordset
                Conn8.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb8 & "Jet OLEDB:Database Password=" & PSWD & ";")
                ' Seek works only on a server-side cursor opened table-direct with Index set.
                ' Options 1, 3 and 512 are keyset cursor, optimistic locking and adCmdTableDirect.
                Rs8.CursorLocation = CursorLocationEnum.adUseServer
                Rs8.Index = "CODE"
                Rs8.Open(SqlString8, Conn8, 1, 3, 512)
                ' RsOp8 is "Y" only while Rs8 is open here, and is set back to "N" after the
                ' close.
                RsOp8 = "Y"
                Rs8.Requery()
                Rs8.Index = "CODE"
                ' adSeekFirstEQ moves to the first record whose CODE equals the trimmed Text50. If
                ' there is no match, the recordset is left at EOF, which the branch below tests.
                Rs8.Seek(Trim$(Text50.Text), SeekEnum.adSeekFirstEQ)

                If Not Rs8.EOF Then
                    If Trim$(CType(Rs8.Fields("NAME").Value, String)) <> "" Then
                        OURCO = Trim$(CType(Rs8.Fields("NAME").Value, String))
                    Else
                        OURCO = ""
                    End If
                    If Trim$(CType(Rs8.Fields("ADD1").Value, String)) <> "" Then
                        ' ADD1 and ADD2 are joined with no separator, and only when ADD1 is
                        ' non-empty. This list never supplies a second address line, so OURADD2 is
                        ' always blank on this path.
                        OURADD1 = Trim$(CType(Rs8.Fields("ADD1").Value, String)) & Trim$(CType(Rs8.Fields("ADD2").Value, String))
                    Else
                        OURADD1 = ""
                    End If
                    OURADD2 = ""
                    If Trim$(CType(Rs8.Fields("TEL1").Value, String)) <> "" Then
                        ' The label prefixes are added only to non-empty values. For example, TEL1
                        ' "123" gives "TEL: 123", while an empty TEL1 gives "" rather than a bare
                        ' "TEL: ".
                        OURTEL = "TEL: " & Trim$(CType(Rs8.Fields("TEL1").Value, String))
                    Else
                        OURTEL = ""
                    End If
                    If Trim$(CType(Rs8.Fields("FAX1").Value, String)) <> "" Then
                        OURFAX = "FAX: " & Trim$(CType(Rs8.Fields("FAX1").Value, String))
                    Else
                        OURFAX = ""
                    End If
                    If Trim$(CType(Rs8.Fields("EMAIL1").Value, String)) <> "" Then
                        OUREMAIL = "E-MAIL: " & Trim$(CType(Rs8.Fields("EMAIL1").Value, String))
                    Else
                        OUREMAIL = ""
                    End If
                Else
                    ' With no matching code, all six outputs are cleared, so the print routines
                    ' get blanks rather than another shipper's details.
                    OURCO = ""
                    OURADD1 = ""
                    OURADD2 = ""
                    OURTEL = ""
                    OURFAX = ""
                    OUREMAIL = ""
                End If
                Rs8.Close()
                Conn8.Close()
                RsOp8 = "N"
            Else
                ' The customer list is searched on index SNME, with the same table-direct Seek
                ' setup as the factory branch.
                ExpTableStru.AdoCstmList()
                Mdb9 = OCstmDir & "CSTMLIST.MDB;"
                SqlString9 = "CSTMLIST"
                Conn9 = New ADODB.Connection
                Rs9 = New ADODB.Recordset
                Conn9.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb9 & "Jet OLEDB:Database Password=" & PSWD & ";")
                Rs9.Index = "SNME"
                Rs9.CursorLocation = CursorLocationEnum.adUseServer
                Rs9.Open(SqlString9, Conn9, 1, 3, 512)
                Rs9.Requery()
                Rs9.Index = "SNME"
                Rs9.Seek(Trim$(Text50.Text), SeekEnum.adSeekFirstEQ)
                If Not Rs9.EOF Then
                    If Trim$(CType(Rs9.Fields("NAMEA").Value, String)) <> "" Then
                        ' NAMEB is appended after a space only when NAMEA is non-empty. A record
                        ' with only NAMEB filled yields an empty OURCO.
                        OURCO = Trim$(CType(Rs9.Fields("NAMEA").Value, String)) & " " & Trim$(CType(Rs9.Fields("NAMEB").Value, String))
                    Else
                        OURCO = ""
                    End If
                    ' Each address line is built when either of its halves has text, joined by one
                    ' space. ADDA "A" with ADDB "" gives "A ", and "" with "B" gives " B".
                    If Trim$(CType(Rs9.Fields("ADDA").Value, String)) <> "" Or Trim$(CType(Rs9.Fields("ADDB").Value, String)) <> "" Then
                        OURADD1 = Trim$(CType(Rs9.Fields("ADDA").Value, String)) & " " & Trim$(CType(Rs9.Fields("ADDB").Value, String))
                    Else
                        OURADD1 = ""
                    End If
                    If Trim$(CType(Rs9.Fields("ADDC").Value, String)) <> "" Or Trim$(CType(Rs9.Fields("ADDD").Value, String)) <> "" Then
                        OURADD2 = Trim$(CType(Rs9.Fields("ADDC").Value, String)) & " " & Trim$(CType(Rs9.Fields("ADDD").Value, String))
                    Else
                        OURADD2 = ""
                    End If
                    If Trim$(CType(Rs9.Fields("TEL1").Value, String)) <> "" Then
                        OURTEL = "TEL: " & Trim$(CType(Rs9.Fields("TEL1").Value, String))
                    Else
                        OURTEL = ""
                    End If
                    If Trim$(CType(Rs9.Fields("FAX1").Value, String)) <> "" Then
                        OURFAX = "FAX: " & Trim$(CType(Rs9.Fields("FAX1").Value, String))
                    Else
                        OURFAX = ""
                    End If
                    If Trim$(CType(Rs9.Fields("EMAIL1").Value, String)) <> "" Then
                        OUREMAIL = "E-MAIL: " & Trim$(CType(Rs9.Fields("EMAIL1").Value, String))
                    Else
                        OUREMAIL = ""
                    End If
                Else
                    OURCO = ""
                    OURADD1 = ""
                    OURADD2 = ""
                    OURTEL = ""
                    OURFAX = ""
                    OUREMAIL = ""
                End If
                Rs9.Close()
                Conn9.Close()
            End If
        Else
            ' A blank Text50 skips both lookups and leaves every OUR* string empty.
            OURCO = ""
            OURADD1 = ""
            OURADD2 = ""
            OURTEL = ""
            OURFAX = ""
            OUREMAIL = ""
        End If
        ' The dispatch runs after the lookup in every case, so the print routines below start with
        ' the OUR* strings already assigned. Each PRTFORM value matches at most one routine.
        ' "ORIGEC" only sets FSTPRT, and nothing is called for it here.
        If ExpTableStru.PRTFORM = "ORIGEN" Then
        End If
        If ExpTableStru.PRTFORM = "ORIGEB" Then
        End If
        If ExpTableStru.PRTFORM = "ORIGEC" Then
            FSTPRT = "Y"
        End If
        ' FSTPRT is set to "Y" before JalrinexInvP is called, so the flag is already in place when
        ' printing starts.
        If ExpTableStru.PRTFORM = "JALRINEX" Then
            FSTPRT = "Y"
            Call JalrinexInvP()
        End If
        ' "XLSCBC" calls its Excel routine without setting FSTPRT.
        If ExpTableStru.PRTFORM = "XLSCBC" Then
            Call ExcelJalrinexInvP()
        End If

        ' "SO" and "CMBSO" set FSTPRT before SoDataP, just as "JALRINEX" does before its routine.
        If ExpTableStru.PRTFORM = "SO" Or ExpTableStru.PRTFORM = "CMBSO" Then
            FSTPRT = "Y"
            SoDataP()
        End If
    End Sub

    ''' <summary>
    ''' Each handler stores the number that follows "Text8" in the control's name, so Text80 gives 0
    ''' and Text81 gives 1. Each click overwrites T1, so it always holds the box clicked last.
    ''' </summary>
    Private Sub Text80_CLICK(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text80.Click
        T1 = 0
    End Sub

    Private Sub Text81_CLICK(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text81.Click
        T1 = 1
    End Sub

    Private Sub Text82_CLICK(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text82.Click
        T1 = 2
    End Sub

    Private Sub Text83_CLICK(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text83.Click
        T1 = 3
    End Sub

    Private Sub Text84_CLICK(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text84.Click
        T1 = 4
    End Sub

    Private Sub Text85_CLICK(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text85.Click
        T1 = 5
    End Sub

    Private Sub Text86_CLICK(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text86.Click
        T1 = 6
    End Sub

    Private Sub Text87_CLICK(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text87.Click
        T1 = 7
    End Sub

    Private Sub Text88_CLICK(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text88.Click
        T1 = 8
    End Sub

    Private Sub Text89_CLICK(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text89.Click
        T1 = 9
    End Sub

    ''' <summary>
    ''' Text810 gives 10, not 8 or 1: the whole digit run after "Text8" is the value stored.
    ''' </summary>
    Private Sub Text810_CLICK(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text810.Click
        T1 = 10
    End Sub

    Private Sub Text811_CLICK(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text811.Click
        T1 = 11
    End Sub

    Private Sub Text812_CLICK(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text812.Click
        T1 = 12
    End Sub

    Private Sub Text813_CLICK(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text813.Click
        T1 = 13
    End Sub

    Private Sub Text814_CLICK(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text814.Click
        T1 = 14
    End Sub

    Private Sub Text815_CLICK(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text815.Click
        T1 = 15
    End Sub


    Private Sub Text816_CLICK(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text816.Click
        T1 = 16
    End Sub

    Private Sub Text817_CLICK(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text817.Click
        T1 = 17
    End Sub

    Private Sub Text818_CLICK(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text818.Click
        T1 = 18
    End Sub

    Private Sub Text819_CLICK(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text819.Click
        T1 = 19
    End Sub

    Private Sub Text820_CLICK(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text820.Click
        T1 = 20
    End Sub

    ''' <summary>
    ''' The lower-case "_Click" suffix from here on changes nothing, because the Handles clause
    ''' alone binds each handler to its control's event.
    ''' </summary>
    Private Sub Text821_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text821.Click
        T1 = 21
    End Sub

    Private Sub Text822_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text822.Click
        T1 = 22
    End Sub

    Private Sub Text823_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text823.Click
        T1 = 23
    End Sub

    Private Sub Text824_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text824.Click
        T1 = 24
    End Sub

    Private Sub Text825_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text825.Click
        T1 = 25
    End Sub

    Private Sub Text826_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text826.Click
        T1 = 26
    End Sub

    Private Sub Text827_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text827.Click
        T1 = 27
    End Sub

    Private Sub Text828_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text828.Click
        T1 = 28
    End Sub

    Private Sub Text829_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text829.Click
        T1 = 29
    End Sub

    Private Sub Text830_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text830.Click
        T1 = 30
    End Sub

    Private Sub Text831_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text831.Click
        T1 = 31
    End Sub

    Private Sub Text832_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text832.Click
        T1 = 32
    End Sub

    Private Sub Text833_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text833.Click
        T1 = 33
    End Sub

    Private Sub Text834_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text834.Click
        T1 = 34
    End Sub

    Private Sub Text835_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text835.Click
        T1 = 35
    End Sub

    Private Sub Text836_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text836.Click
        T1 = 36
    End Sub

    Private Sub Text837_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text837.Click
        T1 = 37
    End Sub

    Private Sub Text838_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text838.Click
        T1 = 38
    End Sub

    Private Sub Text839_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text839.Click
        T1 = 39
    End Sub

    Private Sub Text840_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text840.Click
        T1 = 40
    End Sub

    Private Sub Text841_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text841.Click
        T1 = 41
    End Sub

    ''' <summary>
    ''' Boxes from Text842 onward still set T1, but CmdAray4_Click saves only Text81–Text841.
    ''' </summary>
    Private Sub Text842_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text842.Click
        T1 = 42
    End Sub

    Private Sub Text843_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text843.Click
        T1 = 43
    End Sub

    Private Sub Text844_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text844.Click
        T1 = 44
    End Sub

    Private Sub Text845_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text845.Click
        T1 = 45
    End Sub

    Private Sub Text846_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text846.Click
        T1 = 46
    End Sub

    Private Sub Text847_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text847.Click
        T1 = 47
    End Sub

    Private Sub Text848_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text848.Click
        T1 = 48
    End Sub

    Private Sub Text849_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text849.Click
        T1 = 49
    End Sub


    Private Sub Text850_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text850.Click
        T1 = 50
    End Sub

    Private Sub Text851_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text851.Click
        T1 = 51
    End Sub

    Private Sub Text852_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text852.Click
        T1 = 52
    End Sub

    Private Sub Text853_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text853.Click
        T1 = 53
    End Sub

    Private Sub Text854_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text854.Click
        T1 = 54
    End Sub

    Private Sub Text855_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text855.Click
        T1 = 55
    End Sub

    Private Sub Text856_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text856.Click
        T1 = 56
    End Sub

    Private Sub Text857_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text857.Click
        T1 = 57
    End Sub

    Private Sub Text858_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text858.Click
        T1 = 58
    End Sub

    Private Sub Text859_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text859.Click
        T1 = 59
    End Sub

    Private Sub Text860_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text860.Click
        T1 = 60
    End Sub

    Private Sub Text861_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text861.Click
        T1 = 61
    End Sub

    Private Sub Text862_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text862.Click
        T1 = 62
    End Sub

    Private Sub Text863_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text863.Click
        T1 = 63
    End Sub

    Private Sub Text864_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text864.Click
        T1 = 64
    End Sub

    Private Sub Text865_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text865.Click
        T1 = 65
    End Sub

    Private Sub Text866_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text866.Click
        T1 = 66
    End Sub

    Private Sub Text867_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text867.Click
        T1 = 67
    End Sub

    Private Sub Text868_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text868.Click
        T1 = 68
    End Sub

    Private Sub Text869_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text869.Click
        T1 = 69
    End Sub

    Private Sub Text870_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text870.Click
        T1 = 70
    End Sub

    Private Sub Text871_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text871.Click
        T1 = 71
    End Sub

    Private Sub Text872_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text872.Click
        T1 = 72
    End Sub

    Private Sub Text873_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text873.Click
        T1 = 73
    End Sub

    Private Sub Text874_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text874.Click
        T1 = 74
    End Sub

    Private Sub Text875_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text875.Click
        T1 = 75
    End Sub

    Private Sub Text876_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text876.Click
        T1 = 76
    End Sub

    Private Sub Text877_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text877.Click
        T1 = 77
    End Sub

    Private Sub Text878_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text878.Click
        T1 = 78
    End Sub

    Private Sub Text879_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text879.Click
        T1 = 79
    End Sub

    Private Sub Text880_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text880.Click
        T1 = 80
    End Sub

    ''' <summary>
    ''' Text881 gives 81, the highest value any handler here stores, so T1 ranges from 0 to 81.
    ''' </summary>
    Private Sub Text881_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text881.Click
        T1 = 81
    End Sub

End Class
