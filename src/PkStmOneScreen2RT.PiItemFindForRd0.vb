' Finds one line of the current order from whichever search box on the form is filled first, then
' loads that line into the form for packing entry. When the order number changes, it closes the
' recordset Rs5 and reopens it through CallPiFileOnly. It finds the line with Seek on a matching
' Rs5 index, then looks at the next row to detect duplicate keys. The steps pass results through
' the shared CHK, RECN and CSRECNO fields. InputTrn is set to 1 when control goes back to line
' input through PiodrItemInput, and to 2 when a line is loaded.
Imports ADODB
Imports System.Drawing.Color
Imports System.Drawing.Printing
Imports System.Data.OleDb
Imports System.Drawing.Font

Partial Public Class PkStmOneScreen2RT
    Inherits System.Windows.Forms.Form

    Public Sub PiItemFindForRd0()
        ' Both branches take the directory from OPIDIR. Only the department code differs: it is 1
        ' for NET1 and DptChoose otherwise.
        If NETORSIN = "NET1" Then
            DEPTDIR = OPIDIR
            DEPTCODE = "1"
        Else
            DEPTDIR = OPIDIR
            DEPTCODE = DptChoose
        End If
        ' DEPTDIR was just copied from OPIDIR, so a reopen here follows a change of order number.
        ' OPINO is updated before CallPiFileOnly, so a later call for the same order reuses the
        ' open Rs5. For LOCAL and AZURE, Conn5 stays open.
        If OPINO <> PINO Or DEPTDIR <> OPIDIR Then
            Rs5.Close()
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then Conn5.Close()
            OPIDIR = DEPTDIR
            OPINO = PINO
            CallPiFileOnly()
        End If
        ' EOF and BOF together mean Rs5 has no rows, so the order has no lines and the user is
        ' sent back to line input.
        If Rs5.EOF() And Rs5.BOF() Then
            MsgBox("訂單 " & PINO & " 沒有任何一筆資料 !!")
            InputTrn = "1"
            PiodrItemInput()
            Exit Sub
        End If
        Dim I As Integer
        ' CHK stays NOHAVE when no box is filled or the seek finds nothing, and that case reaches
        ' the not-found message at the end.
        CHK = "NOHAVE"
        ' The boxes are tried in a fixed order, Text21 through Text25, and only the first
        ' non-blank one is searched. Text21 holds a record number, which is read against the CSREC
        ' or ITMREC index according to ItmOrCsRec.
        If Trim(Me.Text21.Text) <> "" Then
            Rs5.Requery()
            If ItmOrCsRec = "CSREC" Then
                Rs5.Index = "CSREC"
            Else
                Rs5.Index = "ITMREC"
            End If
            Rs5.Seek(CDbl(Me.Text21.Text))
            If Not Rs5.EOF() Then
                If ItmOrCsRec = "CSREC" Then
                    CSRECNO = Rs5.Fields("CSREC").Value
                    RECN = Rs5.Fields("ITMREC").Value
                    ' Seek lands on the first row with the key, so any duplicates follow it in
                    ' index order. Checking the next row tells a single match (CSHAVE) from two or
                    ' more (CSTWO). MovePrevious then returns to the found row.
                    Rs5.MoveNext()
                    If Not Rs5.EOF() Then
                        If Rs5.Fields("CSREC").Value = CDbl(Me.Text21.Text) Then
                            CHK = "CSTWO"
                        Else
                            CHK = "CSHAVE"
                        End If
                        Rs5.MovePrevious()
                    Else
                        CHK = "CSHAVE"
                    End If
                Else
                    RECN = Rs5.Fields("ITMREC").Value
                    CSRECNO = Rs5.Fields("CSREC").Value
                    Rs5.MoveNext()
                    If Not Rs5.EOF() Then
                        If Rs5.Fields("ITMREC").Value = CDbl(Me.Text21.Text) Then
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
        ElseIf Trim(Me.Text22.Text) <> "" Then
            ' The NBR, OURNBR, PINBR and FCTYNBR searches repeat the same seek-and-check pattern.
            ' Only this one trims the typed value; the three after it seek and compare the text
            ' exactly as typed.
            Rs5.Requery()
            Rs5.Index = "NBR"
            Rs5.Seek(Trim(Me.Text22.Text))
            If Not Rs5.EOF() Then
                RECN = Rs5.Fields("ITMREC").Value
                CSRECNO = Rs5.Fields("CSREC").Value
                Rs5.MoveNext()
                If Not Rs5.EOF() Then
                    If Rs5.Fields("NBR").Value = Trim(Me.Text22.Text) Then
                        CHK = "PNTWO"
                    Else
                        CHK = "PNHAVE"
                    End If
                    Rs5.MovePrevious()
                Else
                    CHK = "PNHAVE"
                End If
            End If
        ElseIf Trim(Me.Text23.Text) <> "" Then
            Rs5.Requery()
            Rs5.Index = "OURNBR"
            Rs5.Seek(Me.Text23.Text)
            If Not Rs5.EOF() Then
                RECN = Rs5.Fields("ITMREC").Value
                CSRECNO = Rs5.Fields("CSREC").Value
                Rs5.MoveNext()
                If Not Rs5.EOF() Then
                    If Rs5.Fields("OURNBR").Value = Me.Text23.Text Then
                        CHK = "ONTWO"
                    Else
                        CHK = "ONHAVE"
                    End If
                    Rs5.MovePrevious()
                Else
                    CHK = "ONHAVE"
                End If
            End If
        ElseIf Trim(Me.Text24.Text) <> "" Then
            Rs5.Requery()
            Rs5.Index = "PINBR"
            Rs5.Seek(Me.Text24.Text)
            If Not Rs5.EOF() Then
                RECN = Rs5.Fields("ITMREC").Value
                CSRECNO = Rs5.Fields("CSREC").Value
                Rs5.MoveNext()
                If Not Rs5.EOF() Then
                    If Rs5.Fields("PINBR").Value = Me.Text24.Text Then
                        CHK = "CNTWO"
                    Else
                        CHK = "CNHAVE"
                    End If
                    Rs5.MovePrevious()
                Else
                    CHK = "CNHAVE"
                End If
            End If
        ElseIf Trim(Me.Text25.Text) <> "" Then
            Rs5.Requery()
            Rs5.Index = "FCTYNBR"
            Rs5.Seek(Me.Text25.Text)
            If Not Rs5.EOF() Then
                RECN = Rs5.Fields("ITMREC").Value
                CSRECNO = Rs5.Fields("CSREC").Value
                Rs5.MoveNext()
                If Not Rs5.EOF() Then
                    If Rs5.Fields("FCTYNBR").Value = Me.Text25.Text Then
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
        ' Any duplicate stops the load. The user is told to narrow the search, or, for a
        ' duplicated ITMREC number, to stop and contact the programmer. Control then returns to
        ' line input with InputTrn left unchanged.
        If CHK = "RCTWO" Or CHK = "CSTWO" Or CHK = "PNTWO" Or CHK = "ONTWO" Or CHK = "CNTWO" Or _
            CHK = "FNTWO" Then
            If CHK = "RCTWO" Or CHK = "CSTWO" Then
                If CHK = "RCTWO" Then
                    MsgBox("此訂單有兩筆以上的資料訂單筆號相同, 裝箱單作業必須停止 !! 請連絡程式設計人 !!!")
                End If
                If CHK = "CSTWO" Then
                    MsgBox("此訂單有兩筆以上的資料客戶原始序號相同, 一定要輸入P/I的第幾筆才能正確找到 !!!")
                End If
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
            Exit Sub
        End If
        ' A single match is fetched again after Requery. It is found by CSREC only when the record
        ' number was searched in CSREC mode. Every other search reaches the row through the ITMREC
        ' value saved in RECN.
        If CHK <> "NOHAVE" Then
            InputTrn = "2"
            Rs5.Requery()
            If ItmOrCsRec = "CSREC" And CHK = "CSHAVE" Then
                Rs5.Index = "CSREC"
                Rs5.Seek(CDbl(CSRECNO))
            Else
                Rs5.Index = "ITMREC"
                Rs5.Seek(CDbl(RECN))
            End If
            If Rs5.EOF() Then
                MsgBox("訂單 " & PINO & " 中沒有這筆資料 !!")
                InputTrn = "1"
                PiodrItemInput()
            Else
                ' Text21 is rewritten with the number for the current mode, so a search by part
                ' number also fills in the record number.
                If ItmOrCsRec = "CSREC" Then
                    Me.Text21.Text = CSRECNO
                Else
                    Me.Text21.Text = RECN
                End If
                ' Null fields are replaced in the database, not just on screen. Type 202, marked
                ' as text, gets an empty string and every other type gets 0, with an Update after
                ' each one. This keeps the sums below from meeting a null.
                For I = 0 To Rs5.Fields.Count - 1
                    If IsDBNull(Rs5.Fields(I).Value) = True Then
                        If Rs5.Fields(I).Type = 202 Then ''文字
                            Rs5.Fields(I).Value = ""
                        Else
                            Rs5.Fields(I).Value = 0
                        End If
                        Rs5.Update()
                    End If
                Next
                Me.Text22.Text = Rs5.Fields("NBR").Value
                Me.Text23.Text = Rs5.Fields("OURNBR").Value
                Me.Text24.Text = Rs5.Fields("PINBR").Value
                Me.Text25.Text = Rs5.Fields("FCTYNBR").Value
                Me.Text28.Text = Rs5.Fields("QTY").Value
                ' Text29 is the total of BQ01 to BQ10, and Text210 is QTY minus that total. For
                ' example, QTY 100 with BQ01 30, BQ02 20 and the rest 0 shows 50 in Text29 and 50
                ' in Text210.
                Me.Text29.Text = Rs5.Fields("BQ01").Value + Rs5.Fields("BQ02").Value + Rs5.Fields("BQ03").Value + Rs5.Fields("BQ04").Value + Rs5.Fields("BQ05").Value + Rs5.Fields("BQ06").Value + Rs5.Fields("BQ07").Value + Rs5.Fields("BQ08").Value + Rs5.Fields("BQ09").Value + Rs5.Fields("BQ10").Value
                Me.Text210.Text = Rs5.Fields("QTY").Value - (Rs5.Fields("BQ01").Value + Rs5.Fields("BQ02").Value + Rs5.Fields("BQ03").Value + Rs5.Fields("BQ04").Value + Rs5.Fields("BQ05").Value + Rs5.Fields("BQ06").Value + Rs5.Fields("BQ07").Value + Rs5.Fields("BQ08").Value + Rs5.Fields("BQ09").Value + Rs5.Fields("BQ10").Value)
                ' The trimmed CFTCBM value 2 selects the new foot-inch measure. Any other value,
                ' blank included, selects 1.
                If Trim(Rs5.Fields("CFTCBM").Value) = "2" Then
                    '新呎吋
                    MainItemMea = "2"
                Else
                    MainItemMea = "1"
                End If
                ' A loaded line unlocks Text26 and Text27, and puts the cursor on Text26,
                ' highlighted in aqua.
                Me.Text26.Enabled = True
                Me.Text27.Enabled = True
                Me.Text26.BackColor = Aqua
                T1 = 6
                Me.Text26.Focus()
            End If
        Else
            ' InputTrn 1 together with PiodrItemInput returns the form to line input, the same as
            ' in the empty-order case.
            MsgBox("訂單 " & PINO & " 中沒有這筆資料 !!")
            InputTrn = "1"
            PiodrItemInput()
        End If
    End Sub
End Class
