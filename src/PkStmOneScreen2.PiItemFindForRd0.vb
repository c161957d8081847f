' Looks up one line item of the current order (PINO) in recordset Rs5 and loads it into the
' packing-entry text boxes. It first reopens Rs5 through CallPiFileOnly when the order or
' directory has changed. It then searches by whichever lookup box is filled first (Text21, Text22,
' Text23, Text24, Text25) and sets CHK to report whether the key was not found, found once, or
' found more than once. A single match is re-located by its record number and displayed, with
' focus moving to Text26. Every failure path sends control back to PiodrItemInput.
Imports System.Data.OleDb
Imports System.ComponentModel.Design
Imports System.Drawing.Printing
Imports PELNEREX.ProSinMdl01
Imports PELNEREX.ExpTableStru
Imports Microsoft.VisualBasic.PowerPacks
Partial Public Class PkStmOneScreen2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' CSRECNO and RECN hold the CSREC and ITMREC values of the first matching row, carried from
    ''' the search to the second seek that re-locates that row.
    ''' </summary>
    Dim CSRECNO As Object
    Dim RECN As Object

    ''' <summary>
    ''' Sets InputTrn to "1" on each failure path and to "2" once a single row is found, and calls
    ''' PiodrItemInput whenever the search does not end on exactly one row.
    ''' </summary>
    Public Sub PiItemFindForRd0()
        '先找須不須移到 OPI 目錄去, 再重新選擇 DEPT 目錄....
        If NETORSIN = "NET1" Then
            ' Both branches point DEPTDIR at OPIDIR; only DEPTCODE differs, fixed at "1" in NET1
            ' mode and taken from DptChoose otherwise.
            DEPTDIR = OPIDIR
            DEPTCODE = "1"
        Else
            DEPTDIR = OPIDIR
            DEPTCODE = DptChoose
        End If
        ' When the order number has changed, Rs5 is closed and CallPiFileOnly reopens it for the
        ' new PINO; Conn5 is closed first except in the LOCAL and AZURE modes.
        If (OPINO <> PINO) Or (DEPTDIR <> OPIDIR) Then
            Rs5.Close()
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then Conn5.Close()
            OPIDIR = DEPTDIR
            OPINO = PINO
            CallPiFileOnly()
        End If
        ' BOF and EOF together mean the order has no rows, so input goes back to item entry before
        ' any Seek is tried.
        If Rs5.EOF And Rs5.BOF Then
            MsgBox("訂單 " & PINO & " 沒有任何一筆資料 !!")
            InputTrn = "1"
            PiodrItemInput()
            Exit Sub
        End If
        ' CHK stays "NOHAVE" whenever a Seek leaves Rs5 at EOF, which sends control to the
        ' not-found message at the end.
        CHK = "NOHAVE"
        If Trim(Text21.Text) <> "" Then
            ' Requery refreshes the rows before the index is switched, so the Seek sees the
            ' current contents.
            Rs5.Requery()
            If ItmOrCsRec = "CSREC" Then
                Rs5.Index = "CSREC"
            Else
                Rs5.Index = "ITMREC"
            End If
            ' CDbl needs Text21 to hold a number; a non-numeric entry raises a conversion error
            ' here.
            Rs5.Seek(CDbl(Text21.Text))
            If Not Rs5.EOF Then
                If ItmOrCsRec = "CSREC" Then
                    CSRECNO = Rs5.Fields("CSREC").Value
                    RECN = Rs5.Fields("ITMREC").Value
                    ' Rows with equal keys sit next to each other in index order, so if the next
                    ' row has the same key the value is duplicated. For example, Text21 = 5 with
                    ' two rows whose CSREC is 5 gives "CSTWO". MovePrevious then returns to the
                    ' first match.
                    Rs5.MoveNext()
                    If Not Rs5.EOF Then
                        If Rs5.Fields("CSREC").Value = CDbl(Text21.Text) Then
                            CHK = "CSTWO"
                        Else
                            CHK = "CSHAVE"
                        End If
                        Rs5.MovePrevious()
                    Else
                        ' A match on the last row cannot have a duplicate after it.
                        CHK = "CSHAVE"
                    End If
                Else
                    RECN = Rs5.Fields("ITMREC").Value
                    CSRECNO = Rs5.Fields("CSREC").Value
                    Rs5.MoveNext()
                    If Not Rs5.EOF Then
                        If Rs5.Fields("ITMREC").Value = CDbl(Text21.Text) Then
                            CHK = "RCTWO"
                        Else
                            CHK = "RCHAVE"
                        End If
                        Rs5.MovePrevious()
                    Else
                        CHK = "RCHAVE"
                    End If
                End If
            End If

        Else
            ' Only the first non-blank box in the order Text21, Text22, Text23, Text24, Text25 is
            ' searched; each box repeats the same seek-and-compare pattern on its own index.
            If Trim(Text22.Text) <> "" Then
                Rs5.Requery()
                Rs5.Index = "NBR"
                Rs5.Seek(Trim(Text22.Text))
                If Not Rs5.EOF Then
                    RECN = Rs5.Fields("ITMREC").Value
                    CSRECNO = Rs5.Fields("CSREC").Value
                    Rs5.MoveNext()
                    If Not Rs5.EOF Then
                        If Rs5.Fields("NBR").Value = Trim(Text22.Text) Then
                            CHK = "PNTWO"
                        Else
                            CHK = "PNHAVE"
                        End If
                        Rs5.MovePrevious()
                    Else
                        CHK = "PNHAVE"
                    End If
                End If

            Else
                If Trim(Text23.Text) <> "" Then
                    Rs5.Requery()
                    Rs5.Index = "OURNBR"
                    Rs5.Seek(Text23.Text)
                    If Not Rs5.EOF Then
                        RECN = Rs5.Fields("ITMREC").Value
                        CSRECNO = Rs5.Fields("CSREC").Value
                        Rs5.MoveNext()
                        If Not Rs5.EOF Then
                            If Rs5.Fields("OURNBR").Value = Text23.Text Then
                                CHK = "ONTWO"
                            Else
                                CHK = "ONHAVE"
                            End If
                            Rs5.MovePrevious()
                        Else
                            CHK = "ONHAVE"
                        End If
                    End If
                Else
                    If Trim(Text24.Text) <> "" Then
                        Rs5.Requery()
                        Rs5.Index = "PINBR"
                        Rs5.Seek(Text24.Text)
                        If Not Rs5.EOF Then
                            RECN = Rs5.Fields("ITMREC").Value
                            CSRECNO = Rs5.Fields("CSREC").Value
                            Rs5.MoveNext()
                            If Not Rs5.EOF Then
                                If Rs5.Fields("PINBR").Value = Text24.Text Then
                                    CHK = "CNTWO"
                                Else
                                    CHK = "CNHAVE"
                                End If
                                Rs5.MovePrevious()
                            Else
                                CHK = "CNHAVE"
                            End If
                        End If
                    Else
                        If Trim(Text25.Text) <> "" Then
                            Rs5.Requery()
                            Rs5.Index = "FCTYNBR"
                            Rs5.Seek(Text25.Text)
                            If Not Rs5.EOF Then
                                RECN = Rs5.Fields("ITMREC").Value
                                CSRECNO = Rs5.Fields("CSREC").Value
                                Rs5.MoveNext()
                                If Not Rs5.EOF Then
                                    If Rs5.Fields("FCTYNBR").Value = Text25.Text Then
                                        CHK = "FNTWO"
                                    Else
                                        CHK = "FNHAVE"
                                    End If
                                    Rs5.MovePrevious()
                                Else
                                    CHK = "FNHAVE"
                                End If
                            End If
                        Else
                            CHK = "NOHAVE"
                        End If
                    End If
                End If
            End If
        End If
        ' A duplicated key is reported and sends the user back to item entry. The message for
        ' ITMREC says packing must stop; the other messages ask for the item's row number instead.
        If CHK = "RCTWO" Or CHK = "CSTWO" Or CHK = "PNTWO" Or CHK = "ONTWO" Or CHK = "CNTWO" Or CHK = "FNTWO" Then
            If CHK = "RCTWO" Or CHK = "CSTWO" Then
                If CHK = "RCTWO" Then MsgBox("此訂單有兩筆以上的資料訂單筆號相同, 裝箱單作業必須停止 !! 請連絡程式設計人 !!!")
                If CHK = "CSTWO" Then MsgBox("此訂單有兩筆以上的資料客戶原始序號相同, 一定要輸入P/I的第幾筆才能正確找到 !!!")
                PiodrItemInput()
            End If
            If CHK = "PNTWO" Then
                MsgBox("此訂單有兩筆以上的資料原廠編號....相同, 一定要輸入第幾筆才能正確找到 !!!")
                PiodrItemInput()
            End If
            If CHK = "ONTWO" Then
                MsgBox("此訂單有兩筆以上的公司編號....相同, 一定要輸入第幾筆才能正確找到 !!!")
                PiodrItemInput()
            End If
            If CHK = "CNTWO" Then
                MsgBox("此訂單有兩筆以上的資料客戶編號....相同, 一定要輸入第幾筆才能正確找到 !!!")
                PiodrItemInput()
            End If
            If CHK = "FNTWO" Then
                MsgBox("此訂單有兩筆以上的資料工廠編號....相同, 一定要輸入第幾筆才能正確找到 !!!")
                PiodrItemInput()
            End If
        ElseIf CHK <> "NOHAVE" Then
            ' The found row is sought again by its CSREC or ITMREC value, depending on ItmOrCsRec,
            ' even when it was found by a part or customer number.
            InputTrn = "2"
            Rs5.Requery()
            If ItmOrCsRec = "CSREC" Then
                Rs5.Index = "CSREC"
                Rs5.Seek(CDbl(CSRECNO))
            Else
                Rs5.Index = "ITMREC"
                Rs5.Seek(CDbl(RECN))
            End If
            If Rs5.EOF Then
                MsgBox("訂單 " & PINO & " 中沒有這筆資料 !!")
                InputTrn = "1"
                PiodrItemInput()
            Else
                If ItmOrCsRec = "CSREC" Then
                    ' Text21 is overwritten with the row's record number, so the box shows the key
                    ' used for the second seek.
                    Text21.Text = CSRECNO
                Else
                    Text21.Text = RECN
                End If
                Dim I As Integer
                For I = 0 To Rs5.Fields.Count - 1
                    ' Null fields are written back as "" for fields whose Type is 202 and as 0 for
                    ' all others. This lets the text assignments and the BQ sums below work
                    ' without DBNull values.
                    If IsDBNull(Rs5.Fields(I).Value) Then
                        If Rs5.Fields(I).Type = 202 Then
                            Rs5.Fields(I).Value = ""
                        Else
                            Rs5.Fields(I).Value = 0
                        End If
                        Rs5.Update()
                    End If
                Next I
                Text22.Text = Rs5.Fields("NBR").Value
                Text23.Text = Rs5.Fields("OURNBR").Value
                Text24.Text = Rs5.Fields("PINBR").Value
                Text25.Text = Rs5.Fields("FCTYNBR").Value
                Text28.Text = Rs5.Fields("QTY").Value
                ' Text29 is the sum of BQ01 to BQ10, and Text210 is QTY minus that sum. For
                ' example, QTY 100 with BQ values totalling 60 shows 60 and 40.
                Text29.Text = Rs5.Fields("BQ01").Value + Rs5.Fields("BQ02").Value + Rs5.Fields("BQ03").Value + Rs5.Fields("BQ04").Value + Rs5.Fields("BQ05").Value + Rs5.Fields("BQ06").Value + Rs5.Fields("BQ07").Value + Rs5.Fields("BQ08").Value + Rs5.Fields("BQ09").Value + Rs5.Fields("BQ10").Value
                Text210.Text = Rs5.Fields("QTY").Value - (Rs5.Fields("BQ01").Value + Rs5.Fields("BQ02").Value + Rs5.Fields("BQ03").Value + Rs5.Fields("BQ04").Value + Rs5.Fields("BQ05").Value + Rs5.Fields("BQ06").Value + Rs5.Fields("BQ07").Value + Rs5.Fields("BQ08").Value + Rs5.Fields("BQ09").Value + Rs5.Fields("BQ10").Value)
                ' MainItemMea becomes "2" only when the trimmed CFTCBM is "2"; any other value,
                ' including an empty one, gives "1".
                If Trim(Rs5.Fields("CFTCBM").Value) = "2" Then
                    MainItemMea = "2"
                Else
                    MainItemMea = "1"
                End If
                ' Text26 and Text27 are enabled and focus moves to Text26 so entry can continue on
                ' the row just loaded.
                Text26.Enabled = True
                Text27.Enabled = True
                Text26.BackColor = Color.Aqua
                T1 = 6
                Text26.Focus()
            End If
        Else
            ' Reached when CHK is still "NOHAVE", meaning no box was filled or the key was not
            ' found.
            MsgBox("訂單 " & PINO & " 中沒有這筆資料 !!")
            InputTrn = "1"
            PiodrItemInput()
        End If
    End Sub
End Class
