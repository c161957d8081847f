' Handles keyboard lookups for a record-search form, with three modes chosen by the shared Para
' value: CSCNFA, ODQTSTAT and ALLCSCNFA. The four number boxes TxtNbr0 to TxtNbr3 share one
' KeyDown handler, which uses T1 to know which box is current; Click handlers and its own Enter or
' Down moves keep T1 up to date. In ODQTSTAT mode the first non-empty number box and then the
' customer or country box decide the index, search value and filter handed to DoCheckCsCn or
' DoCheckAll. CheckCsCnFaNbr opens the needed data sources, resolves whichever number was typed
' into an NBR/OURNBR pair, and passes it to PrcHighLow. ALLCSCNFA mode seeks RsAuto to set the
' first item shown by AllDataItemShow.
Imports ADODB

Partial Public Class ExpMdbChk
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Key of the first record to show; set by the ALLCSCNFA seek just before AllDataItemShow is
    ''' called.
    ''' </summary>
    Dim PageBeginItem As String
    ''' <summary>
    ''' Holds "CSTM" or "COUNTRY", set together with MCSTM just before each DoCheckCsCn call, so the
    ''' text in MCSTM comes with the field it came from.
    ''' </summary>
    Dim CsCnFlds As Object

    ''' <summary>
    ''' Country-box keys, by mode. In ODQTSTAT, Enter runs the same search choice as PageDown in the
    ''' number boxes. In ALLCSCNFA, Enter or PageDown only stores the country in OCNTY and MCNTY.
    ''' </summary>
    Private Sub TxtCnty_KeyDown(ByVal KeyCode As Integer, ByVal Shift As Integer)
        If Para = "CSCNFA" Then
            If KeyCode = Keys.Enter Then
                If Trim(TxtCnty.Text) <> "" Then
                    ' A country is present, so the full number lookup can run; with an empty box
                    ' Enter just moves focus to the first number box.
                    CheckCsCnFaNbr()
                Else
                    TxtNbr0.Focus()
                End If
            End If
            If KeyCode = Keys.F2 Then
                TxtCnty.Text = ""
            End If
        End If
        If Para = "ODQTSTAT" Then
            If KeyCode = Keys.Enter Then
                ' The boxes are checked in the order TxtNbr0, TxtNbr1, TxtNbr2, and the first
                ' non-empty one sets both the index name and MNBR. For example, with only TxtNbr1
                ' and the customer box filled, MdbIndex becomes "OURNBR" and CsCnFlds becomes
                ' "CSTM".
                If Trim(TxtNbr0.Text) <> "" Then
                    MdbIndex = "NBR"
                    MNBR = Trim(TxtNbr0.Text)
                    ' The customer box wins over the country box. Country text is also put into
                    ' MCSTM, with CsCnFlds telling the two apart. If both are empty, DoCheckAll
                    ' runs without that filter.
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
                            ' None of the three number boxes has text, so no search runs and focus
                            ' goes back to the first box.
                            MsgBox("您沒有輸入任何編號 !!  無法查詢 !!  請輸入編號 !!!")
                            TxtNbr0.Focus()
                        End If
                    End If
                End If
            End If
            If KeyCode = Keys.F2 Then
                TxtCnty.Text = ""
            End If
        End If
        If Para = "ALLCSCNFA" Then
            If KeyCode = Keys.Enter Or KeyCode = Keys.PageDown Then
                OCNTY = Trim(TxtCnty.Text)
                MCNTY = OCNTY
            End If
        End If
    End Sub

    ''' <summary>
    ''' Each Click handler records the clicked box's index in T1. The shared KeyDown handler reads
    ''' T1 to decide where Enter or Down moves next.
    ''' </summary>
    Private Sub TxtNbr0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtNbr0.Click
        T1 = 0
    End Sub

    Private Sub TxtNbr1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtNbr1.Click
        T1 = 1
    End Sub

    Private Sub TxtNbr2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtNbr2.Click
        T1 = 2
    End Sub

    Private Sub TxtNbr3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtNbr3.Click
        T1 = 3
    End Sub

    ''' <summary>
    ''' Shared by all four number boxes. T1, not sender, decides which box counts as current, so T1
    ''' must match the focused box for navigation and the ALLCSCNFA lookup to work.
    ''' </summary>
    Private Sub TxtNbr0_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtNbr0.KeyDown, TxtNbr1.KeyDown, TxtNbr2.KeyDown, TxtNbr3.KeyDown
        Dim X1 As Integer
        T1 = T1
        If Para = "CSCNFA" Then
            If e.KeyCode = Keys.Enter Then
                ' Enter and Down cycle through all four boxes: with T1 = 3 focus wraps to TxtNbr0
                ' and T1 becomes 0. Boxes are looked up by the name "TxtNbr" plus a digit, so the
                ' controls must keep those names.
                If T1 < 3 Then
                    Me.Controls.Item("TxtNbr" & CStr(T1 + 1)).Focus()
                    T1 = T1 + 1
                Else
                    TxtNbr0.Focus()
                    T1 = 0
                End If
            End If
            If e.KeyCode = Keys.Down Then
                If T1 < 3 Then
                    Me.Controls.Item("TxtNbr" & CStr(T1 + 1)).Focus()
                    T1 = T1 + 1
                Else
                    TxtNbr0.Focus()
                    T1 = 0
                End If
            End If
            ' F2 clears all four number boxes and restarts at the first one.
            If e.KeyCode = Keys.F2 Then
                For X1 = 0 To 3
                    Me.Controls.Item("TxtNbr" & CStr(X1)).Text = ""
                Next X1
                TxtNbr0.Focus()
                T1 = 0
            End If
            If e.KeyCode = Keys.PageDown Then
                CheckCsCnFaNbr()
            End If
        End If
        If Para = "ODQTSTAT" Then
            If e.KeyCode = Keys.Enter Then
                ' In this mode Enter cycles only over boxes 0 to 2; TxtNbr3 is not part of the
                ' ODQTSTAT search.
                If T1 < 2 Then
                    Me.Controls.Item("TxtNbr" & CStr(T1 + 1)).Focus()
                    T1 = T1 + 1
                Else
                    TxtNbr0.Focus()
                    T1 = 0
                End If
            End If
            ' PageDown uses the same priority as Enter in the country box: first non-empty number
            ' box, then customer before country.
            If e.KeyCode = Keys.PageDown Then
                If Trim(TxtNbr0.Text) <> "" Then
                    MdbIndex = "NBR"
                    MNBR = Trim(TxtNbr0.Text)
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
                            MsgBox("您沒有輸入任何編號 !!  無法查詢 !!  請輸入編號 !!!")
                            TxtNbr0.Focus()
                            ' Unlike the country-box path, this also resets T1 so it matches the
                            ' refocused first box.
                            T1 = 0
                        End If
                    End If
                End If
            End If
        End If
        If Para = "ALLCSCNFA" Then
            ' The lookup runs only while T1 says the second box is current, and only for an index
            ' of NBR or OURNBR. After the NBR block the index is still NBR, so the OURNBR block is
            ' skipped.
            If T1 = 1 Then
                If e.KeyCode = Keys.Enter Then
                    If Trim(TxtNbr1.Text) <> "" Then
                        If RsAuto.Index = "NBR" Then
                            ' Seek uses the current Index, so it is set again after Requery and
                            ' right before the seek.
                            RsAuto.Requery()
                            RsAuto.Index = ("NBR")
                            RsAuto.Seek(Trim(TxtNbr1.Text), SeekEnum.adSeekFirstEQ)
                            If Not RsAuto.EOF Then
                                PageBeginItem = RsAuto.Fields(IndexField).Value
                            Else
                                ' With no exact match, adSeekBeforeEQ stops at the last key at or
                                ' below the text, and MoveNext steps to the next higher key.
                                ' Example: typing "AB1" lands on "AB0999", then "AB1002"; its
                                ' first three characters equal "AB1", so the page starts there.
                                RsAuto.Seek(Trim(TxtNbr1.Text), SeekEnum.adSeekBeforeEQ)
                                If Not RsAuto.EOF Then
                                    RsAuto.MoveNext()
                                    If Not RsAuto.EOF Then
                                        If Mid(RsAuto.Fields("NBR").Value, 1, Len(Trim(TxtNbr1.Text))) = Trim(TxtNbr1.Text) Then
                                            PageBeginItem = RsAuto.Fields(IndexField).Value
                                        Else
                                            ' No key starts with the typed prefix, so the page
                                            ' starts at the first record instead.
                                            MsgBox("沒有此系列的 [原廠編號] !!")
                                            RsAuto.MoveFirst()
                                            PageBeginItem = RsAuto.Fields("NBR").Value
                                        End If
                                    Else
                                        MsgBox("沒有此系列的 [原廠編號] !!")
                                        RsAuto.MoveFirst()
                                        PageBeginItem = RsAuto.Fields("NBR").Value
                                    End If
                                Else
                                    MsgBox("沒有此系列的 [原廠編號] !!")
                                    RsAuto.MoveFirst()
                                    PageBeginItem = RsAuto.Fields("NBR").Value
                                End If
                            End If
                            AllDataItemShow()
                        End If
                        ' Same prefix search as above, on the OURNBR index.
                        If RsAuto.Index = "OURNBR" Then
                            RsAuto.Requery()
                            RsAuto.Index = ("OURNBR")
                            RsAuto.Seek(Trim(TxtNbr1.Text), SeekEnum.adSeekFirstEQ)
                            If Not RsAuto.EOF Then
                                PageBeginItem = RsAuto.Fields(IndexField).Value
                            Else
                                RsAuto.Seek(Trim(TxtNbr1.Text), SeekEnum.adSeekBeforeEQ)
                                If Not RsAuto.EOF Then
                                    RsAuto.MoveNext()
                                    If Not RsAuto.EOF Then
                                        If Mid(RsAuto.Fields("OURNBR").Value, 1, Len(Trim(TxtNbr1.Text))) = Trim(TxtNbr1.Text) Then
                                            PageBeginItem = RsAuto.Fields(IndexField).Value
                                        Else
                                            MsgBox("沒有此系列的 [公司編號] !!")
                                            RsAuto.MoveFirst()
                                            PageBeginItem = RsAuto.Fields("OURNBR").Value
                                        End If
                                    Else
                                        MsgBox("沒有此系列的 [公司編號] !!")
                                        RsAuto.MoveFirst()
                                        PageBeginItem = RsAuto.Fields("OURNBR").Value
                                    End If
                                Else
                                    MsgBox("沒有此系列的 [公司編號] !!")
                                    RsAuto.MoveFirst()
                                    PageBeginItem = RsAuto.Fields("OURNBR").Value
                                End If
                            End If
                            AllDataItemShow()
                        End If
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Resolves the typed numbers into MNBR and MON for PrcHighLow. Priority is NBR or OURNBR
    ''' first, then the PINBR number, then the factory number. If all four boxes are empty, nothing
    ''' runs.
    ''' </summary>
    Sub CheckCsCnFaNbr()
        ' OpenFalist runs only while RsOp5 is not "Y". The country and customer sources are opened
        ' only when their boxes have text.
        If RsOp5 <> "Y" Then
            OpenFalist()
        End If
        MCNTY = Trim(TxtCnty.Text)
        If Trim(MCNTY) <> "" Then
            OpenCntyMdb()
        End If
        MCSTM = Trim(TxtCstm.Text)
        If Trim(MCSTM) <> "" Then
            OpenCstmMdb()
        End If
        MNBR = Trim(TxtNbr0.Text)
        MON = Trim(TxtNbr1.Text)
        PIN = Trim(TxtNbr2.Text)
        FNBR = Trim(TxtNbr3.Text)
        ' NBR or OURNBR can go straight to PrcHighLow without a lookup.
        If Trim(CStr(MNBR)) <> "" Or Trim(CStr(MON)) <> "" Then
            PrcHighLow()
            Exit Sub
        End If
        If Trim(CStr(PIN)) <> "" Then
            ' The PINBR lookup in Rs6 is done only when a customer name is given; otherwise the
            ' user is sent to the customer box.
            If Trim(MCSTM) <> "" Then
                Rs6.Requery()
                Rs6.Index = ("PINBR")
                Rs6.Seek(PIN, SeekEnum.adSeekFirstEQ)
                If Not Rs6.EOF Then
                    MNBR = Rs6.Fields("NBR").Value
                    MON = Rs6.Fields("OURNBR").Value
                    PrcHighLow()
                Else
                    MsgBox("沒有此客戶編號 !!!")
                    TxtNbr0.Focus()
                End If
            Else
                MsgBox("沒有輸入客戶簡名 !!!  請於下方的提示格內輸入客戶簡名 !!!")
                TxtCstm.Focus()
            End If
            Exit Sub
        End If
        If Trim(CStr(FNBR)) <> "" Then
            ' A factory code in Label23 is needed; it is put in MFA before ConnFctyTbl opens Rs8.
            If Trim(Label23.Text) <> "" Then
                MFA = Trim(Label23.Text)
                ConnFctyTbl()
                ' Rs8 and Conn8 are closed on every path after ConnFctyTbl. On success this
                ' happens after NBR and OURNBR are copied out and before PrcHighLow.
                If Rs8.RecordCount > 0 Then
                    Rs8.Requery()
                    Rs8.Index = ("FCTYNBR")
                    Rs8.Seek(FNBR, SeekEnum.adSeekFirstEQ)
                    If Not Rs8.EOF Then
                        MNBR = Rs8.Fields("NBR").Value
                        MON = Rs8.Fields("OURNBR").Value
                        Rs8.Close()
                        Conn8.Close()
                        PrcHighLow()
                    Else
                        Rs8.Close()
                        Conn8.Close()
                        MsgBox("沒有此工廠編號 !!!")
                        TxtNbr0.Focus()
                    End If
                Else
                    Rs8.Close()
                    Conn8.Close()
                    MsgBox("沒有此工廠編號 !!!")
                    TxtNbr0.Focus()
                End If
            Else
                MsgBox("沒有輸入工廠代碼 !!!  請於下方的提示格內輸入工廠代碼 !!!")
                Label23.Focus()
            End If
            Exit Sub
        End If
    End Sub
End Class
