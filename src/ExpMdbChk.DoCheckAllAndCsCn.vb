' Looks up rows in a password-protected Jet database (ODSTATU.MDB or QTSTATU.MDB, chosen by Para)
' through one of three keyed indexes, and counts how many rows share the requested key, optionally
' only those for a given customer or country. CallMdbFile opens the shared connection and
' recordset RsQtst and seeds MNBR. The key handlers copy the text boxes into MdbIndex, MNBR, MCSTM
' and CsCnFlds and then call DoCheckAll or DoCheckCsCn. Those methods move MNBR to an existing
' key, walk backwards over that key's rows to count them, and set up paging in pages of 15 through
' BB, AA and CmdMore. CallMdbFile must run first, because both checks use the open RsQtst.
Partial Public Class ExpMdbChk
    Inherits System.Windows.Forms.Form

    Dim TempNbr As String
    ''' <summary>
    ''' Holds "YES" or "NO" from the locating half of DoCheckAll and DoCheckCsCn; the counting half
    ''' runs only on "YES", when MNBR names a key present in the index.
    ''' </summary>
    Dim FindOrNo As String
    ''' <summary>
    ''' Name of the field behind the active index, compared with MNBR during the backward walk over
    ''' a key group.
    ''' </summary>
    Dim TmpFlds
    ''' <summary>
    ''' In DoCheckCsCn, counts every row in the key group whatever its customer or country, while DD
    ''' counts only the matching rows.
    ''' </summary>
    Dim TPassTrn As Double

    Public Sub CallMdbFile()
        If Para = "ODST" Then                                '查 ODSTATU.MDB 檔是否存在
            AdoOdstatu()
            ' The path ends in a semicolon because the connection string appends the password key
            ' straight after it.
            MdbQtst = OperDir & "ODSTATU.MDB;"
            SqlQtst = "ODSTATU"
        Else
            AdoQtstatu()                                         '查 QTSTATU.MDB 檔是否存在
            MdbQtst = OperDir & "QTSTATU.MDB;"
            SqlQtst = "QTSTATU"
        End If
        ConnQtst = CreateObject("ADODB.Connection")
        RsQtst = CreateObject("ADODB.Recordset")
        ConnQtst.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & MdbQtst & "Jet OLEDB:Database Password=" & PSWD & ";")
        RsQtst.ActiveConnection = ConnQtst
        RsQtst.CursorLocation = 2                                'adUseServer = 2
        RsQtst.Index = "NBR"
        ' Index and Seek need a server-side cursor on a table opened directly: 1 is a keyset
        ' cursor, 3 optimistic locking, 512 table-direct access.
        RsQtst.Open(SqlQtst, ConnQtst, 1, 3, 512)
        If RsQtst.RecordCount > 0 Then
            RsQtst.MoveFirst()
            ' MNBR starts as the lowest NBR, so a later check has a valid key to seek.
            MNBR = RsQtst.Fields("NBR")
        Else
            ' An empty table releases the connection objects, closes this form and returns control
            ' to ExpALL.
            MsgBox("您要查詢的資料庫沒有資料, 不用查詢 !!")
            RsQtst.Close()
            ConnQtst.Close()
            RsQtst = Nothing
            ConnQtst = Nothing
            Me.Close()
            ExpALL.Enabled = True
            ExpALL.Show()
        End If
    End Sub

    Public Sub DoCheckAll()
        ' Requery picks up rows changed since the last check before the index is switched and
        ' sought.
        RsQtst.Requery()
        If MdbIndex = "PINBR" Then
            RsQtst.Index = "PINBR"
        ElseIf MdbIndex = "OURNBR" Then
            RsQtst.Index = "OURNBR"
        Else
            RsQtst.Index = "NBR"
        End If
        If MdbIndex = "PINBR" Then
            TmpFlds = "PINBR"
        ElseIf MdbIndex = "OURNBR" Then
            TmpFlds = "OURNBR"
        Else
            TmpFlds = "NBR"
        End If
        ' An exact match leaves the cursor on a row; no match leaves EOF, which starts the
        ' fallback search below.
        RsQtst.Seek(MNBR, 1)                           '1= AdSeekFirstEQ
        If RsQtst.EOF Then
            RsQtst.Seek(MNBR, 16)                      ' 16= AdSeekBeforeEQ
            If RsQtst.EOF Then
                ' If no key sorts at or before MNBR either, the check falls back to the first row
                ' in index order. For example, with keys A1 and A3, searching A0 gives MNBR = A1.
                If RsQtst.RecordCount > 0 Then
                    RsQtst.MoveFirst()
                    MNBR = RsQtst.Fields(TmpFlds).value
                    RsQtst.Seek(MNBR, ADODB.SeekEnum.adSeekLastEQ)
                    FindOrNo = "YES"
                Else
                    FindOrNo = "NO"
                End If
            Else
                If MdbIndex = "PINBR" Then
                    TempNbr = RsQtst.Fields("PINBR").value
                    ' The cursor sits on the nearest lower key, so stepping forward adopts the
                    ' following row's key. For example, with single rows A1 and A3, searching A2
                    ' lands on A1 and MNBR becomes A3. If no row follows, the search fails.
                    RsQtst.MoveNext()
                    If Not RsQtst.EOF Then
                        MNBR = RsQtst.Fields("PINBR").value
                        RsQtst.Seek(MNBR, 2)                           '2= AdSeekLastEQ
                        FindOrNo = "YES"
                    Else
                        FindOrNo = "NO"
                    End If
                ElseIf MdbIndex = "OURNBR" Then
                    TempNbr = RsQtst.Fields("OURNBR").value
                    RsQtst.MoveNext()
                    If Not RsQtst.EOF Then
                        MNBR = RsQtst.Fields("OURNBR").value
                        RsQtst.Seek(MNBR, 2)                           '2= AdSeekLastEQ
                        FindOrNo = "YES"
                    Else
                        FindOrNo = "NO"
                    End If
                Else
                    TempNbr = RsQtst.Fields("NBR").value
                    RsQtst.MoveNext()
                    If Not RsQtst.EOF Then
                        MNBR = RsQtst.Fields("NBR").value
                        RsQtst.Seek(MNBR, 2)                           '2= AdSeekLastEQ
                        FindOrNo = "YES"
                    Else
                        FindOrNo = "NO"
                    End If
                End If
            End If
        Else
            ' Jump to the last row with the key, so the backward walk covers the whole group.
            RsQtst.Seek(MNBR, 2)
            MNBR = MNBR
            FindOrNo = "YES"
        End If
        If FindOrNo = "YES" Then
            DD = 0
            ' Counts rows backwards while the key stays MNBR. It stops at the first different key
            ' or at BOF. For example, three rows keyed B7 give DD = 3.
            Do Until RsQtst.BOF
                If RsQtst.Fields(TmpFlds).Value = MNBR Then
                    RsQtst.MovePrevious()
                    DD = DD + 1
                Else
                    Exit Do
                End If
            Loop
            If DD > 0 Then
                ' Page count for 15 rows per page. For example, DD = 32 gives Int(31 / 15) + 1 = 3
                ' pages, and DD = 15 gives 1.
                BB = Int((DD - 1) / 15) + 1
                ' The walk left the cursor before the group, so the cursor is moved back to its
                ' last row for display.
                RsQtst.Seek(MNBR, 2)
                If BB >= 1 Then
                    AA = 0
                    If BB > 1 Then
                        ' The button appears only when a second page exists. Its font and position
                        ' scale with ScrRate and ScrRate2.
                        CmdMore.Visible = True
                        CmdMore.Font = New System.Drawing.Font("細明體", ScrRate * 9)
                        CmdMore.Top = ScrRate * 6400
                        CmdMore.Left = ScrRate2 * 2400 * 3
                        CmdMore.Height = ScrRate * 400
                        CmdMore.Width = ScrRate2 * 2400
                        CmdMore.Text = "點此處繼續看"
                    Else
                        CmdMore.Visible = False
                    End If
                    ' BB becomes the number of pages still to show, and AA the number of the page
                    ' now shown.
                    BB = BB - 1
                    AA = AA + 1
                End If
            Else
                MsgBox("沒有這種系列的編號  !!!!!")
                TxtNbr0.Focus()
            End If
        Else
            ' Reached when no key at or after MNBR exists, or the table is empty.
            MsgBox("沒有這種系列的編號  !!!!!")
            TxtNbr0.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Locates the key the same way as DoCheckAll, but counts only rows whose CsCnFlds field equals
    ''' MCSTM.
    ''' </summary>
    Public Sub DoCheckCsCn()
        RsQtst.Requery()
        If MdbIndex = "PINBR" Then
            RsQtst.Index = "PINBR"
        ElseIf MdbIndex = "OURNBR" Then
            RsQtst.Index = "OURNBR"
        Else
            RsQtst.Index = "NBR"
        End If
        If MdbIndex = "PINBR" Then
            TmpFlds = "PINBR"
        ElseIf MdbIndex = "OURNBR" Then
            TmpFlds = "OURNBR"
        Else
            TmpFlds = "NBR"
        End If
        RsQtst.Seek(MNBR, 1)
        If RsQtst.EOF Then
            RsQtst.Seek(MNBR, 16)                      '16= AdSeekBeforeEQ
            If RsQtst.EOF Then
                If RsQtst.RecordCount > 0 Then
                    RsQtst.MoveFirst()
                    MNBR = RsQtst.Fields(TmpFlds).value
                    RsQtst.Seek(MNBR, ADODB.SeekEnum.adSeekLastEQ)
                    FindOrNo = "YES"
                Else
                    FindOrNo = "NO"
                End If
            Else
                If MdbIndex = "PINBR" Then
                    TempNbr = RsQtst.Fields("PINBR").value
                    RsQtst.MoveNext()
                    If Not RsQtst.EOF Then
                        MNBR = RsQtst.Fields("PINBR").value
                        RsQtst.Seek(MNBR, 2)
                        FindOrNo = "YES"
                    Else
                        FindOrNo = "NO"
                    End If
                ElseIf MdbIndex = "OURNBR" Then
                    TempNbr = RsQtst.Fields("OURNBR").value
                    RsQtst.MoveNext()
                    If Not RsQtst.EOF Then
                        MNBR = RsQtst.Fields("OURNBR").value
                        RsQtst.Seek(MNBR, 2)
                        FindOrNo = "YES"
                    Else
                        FindOrNo = "NO"
                    End If
                Else
                    TempNbr = RsQtst.Fields("NBR").value
                    RsQtst.MoveNext()
                    If Not RsQtst.EOF Then
                        MNBR = RsQtst.Fields("NBR").value
                        RsQtst.Seek(MNBR, 2)
                        FindOrNo = "YES"
                    Else
                        FindOrNo = "NO"
                    End If
                End If
            End If
        Else
            RsQtst.Seek(MNBR, 2)
            MNBR = MNBR
            FindOrNo = "YES"
        End If
        If FindOrNo = "YES" Then
            TPassTrn = 0
            DD = 0
            Do Until RsQtst.BOF
                ' For example, a key group of 5 rows with 2 for the customer gives TPassTrn = 5
                ' and DD = 2, so BB = 1.
                If RsQtst.Fields(CsCnFlds).value = MCSTM And RsQtst.Fields(TmpFlds).value = MNBR Then
                    DD = DD + 1
                    TPassTrn = TPassTrn + 1
                    RsQtst.MovePrevious()
                ElseIf RsQtst.Fields(TmpFlds).Value = MNBR Then
                    TPassTrn = TPassTrn + 1
                    RsQtst.MovePrevious()
                Else
                    ' The walk ends at the first row with a different key, so matching rows are
                    ' counted only within the group.
                    Exit Do
                End If
            Loop
            If DD > 0 Then
                BB = Int((DD - 1) / 15) + 1
                RsQtst.Seek(MNBR, 2)
                If BB >= 1 Then
                    ' NPassTrn is reset along with AA, so paging starts from the first matching
                    ' row.
                    NPassTrn = 0
                    AA = 0
                    If BB > 1 Then
                        CmdMore.Visible = True
                        CmdMore.Font = New System.Drawing.Font("細明體", ScrRate * 9)
                        CmdMore.Top = ScrRate * 6400
                        CmdMore.Left = ScrRate2 * 2400 * 3
                        CmdMore.Height = ScrRate * 400
                        CmdMore.Width = ScrRate2 * 2400
                        CmdMore.Text = "點此處繼續看"
                    Else
                        CmdMore.Visible = False
                    End If
                    BB = BB - 1
                    AA = AA + 1
                End If
            Else
                ' The key exists, but none of its rows has the requested customer or country.
                MsgBox("該客戶或國家沒有這種系列的編號  !!!!!")
                TxtNbr0.Focus()
            End If
        Else
            MsgBox("該客戶或國家沒有這種系列的編號  !!!!!")
            TxtNbr0.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Enter runs the factory check only when Label23 holds text; otherwise focus goes back to the
    ''' first number box. F2 clears the value.
    ''' </summary>
    Private Sub TxtFcty_KeyDown(ByVal KeyCode As Integer, ByVal Shift As Integer)
        If Para = "CSCNFA" Then
            If KeyCode = 13 Then
                If Trim(Label23.Text) <> "" Then
                    Call CheckCsCnFaNbr()
                Else
                    TxtNbr0.Focus()
                End If
            End If
            If KeyCode = 113 Then '如果按下 F2
                Label23.Text = ""
            End If
        End If
        If Para = "ALLCSCNFA" Then
            ' Key code 34 is Page Down, so either key stores the trimmed value as both OMFA and
            ' MFA.
            If KeyCode = 13 Or KeyCode = 34 Then
                OMFA = Trim(Label23.Text)
                MFA = OMFA
            End If
        End If
    End Sub

    Private Sub TxtCstm_KeyDown(ByVal KeyCode As Integer, ByVal Shift As Integer)
        If Para = "CSCNFA" Then
            If KeyCode = 13 Then
                If Trim(TxtCstm.Text) <> "" Then
                    Call CheckCsCnFaNbr()
                Else
                    TxtNbr0.Focus()
                End If
            End If
            If KeyCode = 113 Then '如果按下 F2
                TxtCstm.Text = ""
            End If
        End If
        If Para = "ODQTSTAT" Then
            If KeyCode = 13 Then
                ' Only the first filled number box is used, in this order: TxtNbr0 (NBR index),
                ' TxtNbr1 (OURNBR), TxtNbr2 (PINBR).
                If Trim(TxtNbr0.Text) <> "" Then
                    MdbIndex = "NBR"
                    MNBR = Trim(TxtNbr0.Text)
                    ' A customer filter takes priority over a country filter. With neither filled
                    ' in, every row of the key is counted.
                    If Trim(TxtCstm.Text) <> "" Then
                        MCSTM = Trim(TxtCstm.Text)
                        CsCnFlds = "CSTM"
                        DoCheckCsCn()
                    Else
                        If Trim(TxtCnty.Text) <> "" Then
                            MCSTM = Trim(TxtCnty.Text)
                            CsCnFlds = "COUNTRY"
                            DoCheckCsCn()
                        Else
                            DoCheckAll()
                        End If
                    End If
                Else
                    If Trim(TxtNbr1.Text) <> "" Then
                        MdbIndex = "OURNBR"
                        MNBR = Trim(TxtNbr1.Text)
                        If Trim(TxtCstm.Text) <> "" Then
                            MCSTM = Trim(TxtCstm.Text)
                            CsCnFlds = "CSTM"
                            DoCheckCsCn()
                        Else
                            If Trim(TxtCnty.Text) <> "" Then
                                MCSTM = Trim(TxtCnty.Text)
                                CsCnFlds = "COUNTRY"
                                DoCheckCsCn()
                            Else
                                DoCheckAll()
                            End If
                        End If
                    Else
                        If Trim(TxtNbr2.Text) <> "" Then
                            MdbIndex = "PINBR"
                            MNBR = Trim(TxtNbr2.Text)
                            If Trim(TxtCstm.Text) <> "" Then
                                MCSTM = Trim(TxtCstm.Text)
                                CsCnFlds = "CSTM"
                                DoCheckCsCn()
                            Else
                                If Trim(TxtCnty.Text) <> "" Then
                                    MCSTM = Trim(TxtCnty.Text)
                                    CsCnFlds = "COUNTRY"
                                    DoCheckCsCn()
                                Else
                                    DoCheckAll()
                                End If
                            End If
                        Else
                            ' Reached only when all three number boxes are blank after trimming.
                            MsgBox("您沒有輸入任何編號 !!  無法查詢 !!  請輸入編號 !!!")
                            TxtNbr0.Focus()
                        End If
                    End If
                End If
            End If
            If KeyCode = 113 Then '如果按 F2
                TxtCstm.Text = ""
            End If
        End If
        If Para = "ALLCSCNFA" Then
            If KeyCode = 13 Or KeyCode = 34 Then
                ' Enter or Page Down stores the trimmed customer as both OCSTM and MCSTM.
                OCSTM = Trim(TxtCstm.Text)
                MCSTM = OCSTM
            End If
        End If
    End Sub
End Class
