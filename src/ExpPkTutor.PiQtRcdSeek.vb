' Finds and pages through records on a form whose mode string TxtR1Show picks the recordset (Rs2,
' Rs15 or Rs1) and the redraw routine to use. Cmd11 pages forward by seeking the current
' PageEndItem key. Cmd12 first ends the tutor highlight (cursor, caption, Timer1) and then sends
' the lookup to the routine for the active mode. PiQtRcdSeek finds one order in Rs2 by the number
' typed in TxtNbr0. It writes defaults back into that record, copies its fields into shared module
' variables and text boxes, and then calls PkBthChoose.
Partial Public Class ExpPkTutor
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Moves to the next page: the end key of the current page becomes the new start key only if
    ''' Seek finds a record at it, and the mode's display routine then redraws from PageBeginItem.
    ''' </summary>
    Private Sub Cmd11_Click(sender As System.Object, e As System.EventArgs) Handles Cmd11.Click
        If TxtR1Show = "ODQTRCD" Then
            Rs2.Seek(PageEndItem)
            If Not Rs2.EOF Then
                PageBeginItem = PageEndItem
            Else
                ' At EOF the start key is left unchanged, so the last page is drawn again rather
                ' than an empty one.
                PageBeginItem = PageBeginItem
            End If
            PiQtRcdShow()
        End If
        If TxtR1Show = "PKMEA" Then
            Rs15.Seek(PageEndItem)
            If Not Rs15.EOF Then
                PageBeginItem = PageEndItem
            Else
                PageBeginItem = PageBeginItem
            End If
            PkMeaItemChoose()
        End If
        ' Both PKAM and PKAD modes share Rs1 and PkItemChoose.
        If TxtR1Show = "PKAM" Or TxtR1Show = "PKAD" Then
            Rs1.Seek(PageEndItem)
            If Not Rs1.EOF Then
                PageBeginItem = PageEndItem
            Else
                PageBeginItem = PageBeginItem
            End If
            PkItemChoose()
        End If
    End Sub

    Private Sub Cmd12_MouseEnter(sender As System.Object, e As System.EventArgs) Handles Cmd12.MouseEnter
        If TxtR1Show = "ODQTRCD" Then
            If NETORSIN = "BIG" Then
                If ExpBrarorexA.TutorStatus = "Y" Then
                End If
            End If
        End If
    End Sub

    Private Sub Cmd12_Click(sender As System.Object, e As System.EventArgs) Handles Cmd12.Click
        ' Only in tutor mode with NETORSIN "BIG": restores the arrow cursor, the normal button
        ' colour and the search caption, and stops Timer1, which ends the tutorial prompt before
        ' the search runs.
        If NETORSIN = "BIG" And ExpBrarorexA.TutorStatus = "Y" Then
            Me.Cursor = Windows.Forms.Cursors.Arrow
            Cmd12.ForeColor = SystemColors.ControlText
            Cmd12.Text = "輸某一訂單編號搜尋"
            Timer1.Stop()
            Timer1.Enabled = False
        End If
        If TxtR1Show = "ODQTRCD" Then
            RcrdItemSeek()
        End If
        If TxtR1Show = "PKMEA" Then
        End If
        If TxtR1Show = "PKAM" Or TxtR1Show = "PKAD" Then
            LodrQtItmrecSeek()
        End If
    End Sub

    Sub PiQtRcdSeek()
        If TxtR1Show = "ODQTRCD" Then
            ' Seeks on the typed text as the index key; a miss leaves Rs2 at EOF and only shows
            ' the message.
            Rs2.Seek(TxtNbr0.Text)
            If Rs2.EOF Then
                MsgBox("NOT FOUND !!")
            Else
                ' Replaces every Null field with "" for adVarWChar columns and 0 for all other
                ' types, so the assignments below never receive DBNull; for example, a Null RATE
                ' becomes 0.
                For I As Integer = 0 To Rs2.Fields.Count - 1
                    If IsDBNull(Rs2.Fields(I).Value) Then
                        If Rs2.Fields(I).Type = ADODB.DataTypeEnum.adVarWChar Then
                            Rs2.Fields(I).Value = ""
                        Else
                            Rs2.Fields(I).Value = 0
                        End If
                    End If
                Next
                ' The same PINUMBER is kept in PINO, OPINO and HeadPino.
                PINO = Rs2.Fields("PINUMBER").Value
                MCSODR = Rs2.Fields("CSODR").Value
                OPINO = Rs2.Fields("PINUMBER").Value
                HeadPino = Rs2.Fields("PINUMBER").Value
                MCSTM = Rs2.Fields("TLE").Value
                MCNTY = Rs2.Fields("COUNTRY").Value
                MQDLR = Rs2.Fields("QDLR").Value
                MRATE = Rs2.Fields("RATE").Value
                MQRAT = Rs2.Fields("QRAT").Value
                MPUMK = Rs2.Fields("PUMRK").Value
                MPTERM = Rs2.Fields("PTERM").Value
                MPFT = Rs2.Fields("QPFT").Value
                MDCI = Rs2.Fields("AM").Value
                MCAC = Rs2.Fields("QCAC").Value
                MFRT = Rs2.Fields("FREIGHT").Value
                MINS = Rs2.Fields("INSUR").Value
                ' A blank SHMK gets a default code, "2" when Version is "CN" and "1" otherwise,
                ' and FRTCAC is given the same code.
                If Trim(Rs2.Fields("SHMK").Value) = "" Then
                    If Version = "CN" Then
                        Rs2.Fields("SHMK").Value = "2"
                        FRTCAC = "2"
                    Else
                        Rs2.Fields("SHMK").Value = "1"
                        FRTCAC = "1"
                    End If

                Else
                    FRTCAC = Rs2.Fields("SHMK").Value
                End If
                ' Saves the Null replacements and the SHMK default back to the record.
                Rs2.Update()
                Text30.Text = Rs2.Fields("PINUMBER").Value
                Text31.Text = Rs2.Fields("TLE").Value
                ' MCSTM and MCNTY are set again from the text boxes, trimmed this time, replacing
                ' the untrimmed values taken earlier.
                MCSTM = Trim(Text31.Text)
                Text32.Text = Rs2.Fields("COUNTRY").Value
                MCNTY = Trim(Text32.Text)
                Text33.Text = Rs2.Fields("DATE").Value
                Text34.Text = Rs2.Fields("TERMS").Value
                Text35.Text = Rs2.Fields("PTERM").Value
                Text36.Text = Rs2.Fields("QDLR").Value     '外幣單位(半型)
                Text37.Text = Rs2.Fields("RATE").Value  '匯率
                Text38.Text = Rs2.Fields("QRAT").Value      '地區別
                Text39.Text = Rs2.Fields("FREIGHT").Value
                Text310.Text = Rs2.Fields("INSUR").Value
                Text311.Text = Rs2.Fields("AM").Value
                Text312.Text = Rs2.Fields("QPFT").Value
                Text313.Text = Rs2.Fields("QCAC").Value
                Text314.Text = Rs2.Fields("MAKER").Value
                Text315.Text = Rs2.Fields("KEYIN").Value
                Text316.Text = Rs2.Fields("CUSTOMER").Value   '客戶編號
                Text317.Text = Rs2.Fields("ADDRESS").Value '        客戶地址
                Text318.Text = Rs2.Fields("CITY").Value
                ' Applies the same default rule again, so Text319 and FRTCAC show the code that
                ' was stored.
                If Trim(Rs2.Fields("SHMK").Value) = "" Then
                    If Version = "CN" Then
                        Text319.Text = "2"
                        FRTCAC = "2"
                    Else
                        Text319.Text = "1"
                        FRTCAC = "1"
                    End If
                Else
                    Text319.Text = Rs2.Fields("SHMK").Value
                    FRTCAC = Rs2.Fields("SHMK").Value
                End If
                Text321.Text = Rs2.Fields("SHMK1").Value
                Text322.Text = Rs2.Fields("SHMK2").Value
                Text323.Text = Rs2.Fields("SHMK3").Value
                Text324.Text = Rs2.Fields("SHMK4").Value
                Text325.Text = Rs2.Fields("SHMK5").Value
                Text326.Text = Rs2.Fields("SHMK6").Value
                Text327.Text = Rs2.Fields("SHMK7").Value
                Text338.Text = Rs2.Fields("SHMK8").Value
                Text329.Text = Rs2.Fields("SHMK9").Value
                Text330.Text = Rs2.Fields("SHMK10").Value
                ' Runs only after every shared variable and text box has been filled from this
                ' record.
                PkBthChoose()

            End If
        End If
    End Sub

End Class
