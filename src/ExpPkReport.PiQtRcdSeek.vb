' Handles the paging and search buttons of a form that shows one of several record views, chosen
' by the text in TxtR1Show. Cmd11 moves forward a page by seeking the key that ended the current
' page in the recordset for the active view, then redraws that view. Cmd12 first clears the tutor
' prompt state, then runs the search routine for the active view. PiQtRcdSeek finds the number
' typed in TxtNbr0 in Rs2 and fills blank fields in that record. It then saves a default SHMK
' value, copies the record into module variables and text boxes, and hands off to PkBthChoose.
Imports ADODB

Partial Public Class ExpPkReport
    Inherits System.Windows.Forms.Form

    Private Sub Cmd11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd11.Click
        If TxtR1Show = "ODQTRCD" Then
            ' ADO Seek uses the recordset's current Index. If PageEndItem is found, the next page
            ' starts from that key; at EOF PageBeginItem keeps its value and the same page is
            ' redrawn. For example, a page ending at key F starts the next page at F.
            Rs2.Seek(PageEndItem, SeekEnum.adSeekFirstEQ)
            If Not Rs2.EOF Then
                PageBeginItem = PageEndItem
            Else
                PageBeginItem = PageBeginItem
            End If
            PiQtRcdShow()
        End If

        If TxtR1Show = "PKMEA" Then
            Rs15.Seek(PageEndItem, SeekEnum.adSeekFirstEQ)
            If Not Rs15.EOF Then
                PageBeginItem = PageEndItem
            Else
                PageBeginItem = PageBeginItem
            End If
            PkMeaItemChoose()
        End If

        ' PKAM and PKAD share Rs1 and PkItemChoose, so they page the same way.
        If TxtR1Show = "PKAM" Or TxtR1Show = "PKAD" Then
            Rs1.Seek(PageEndItem, SeekEnum.adSeekFirstEQ)
            If Not Rs1.EOF Then
                PageBeginItem = PageEndItem
            Else
                PageBeginItem = PageBeginItem
            End If
            PkItemChoose()
        End If

    End Sub

    Private Sub Cmd12_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd12.MouseEnter
        If TxtR1Show = "ODQTRCD" Then
            If ExpBrarorexA.TutorStatus = "Y" Or ExpBrarorexA.TutorStatus = "X" Then
                Exit Sub
            End If
        End If
    End Sub

    Private Sub Cmd12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd12.Click

        ' In tutor status Y or X, a click restores the button's cursor, colour and caption and
        ' stops Timer1 before the search runs.
        If ExpBrarorexA.TutorStatus = "Y" Or ExpBrarorexA.TutorStatus = "X" Then
            Me.Cursor = Cursors.Arrow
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
            ' An exact match on the typed text is needed. EOF means no match, so the user is told
            ' and nothing is changed.
            Rs2.Seek(TxtNbr0.Text, SeekEnum.adSeekFirstEQ)
            If Rs2.EOF Then
                MsgBox("NOT FOUND !!")
                Exit Sub
            Else
                ' Nulls are replaced in the record itself: adVarWChar fields get an empty string
                ' and every other type gets 0. This keeps the assignments below from receiving
                ' DBNull. Update later saves these values.
                For I As Integer = 0 To Rs2.Fields.Count - 1
                    If IsDBNull(Rs2.Fields(I).Value) Then
                        If Rs2.Fields(I).Type = ADODB.DataTypeEnum.adVarWChar Then
                            Rs2.Fields(I).Value = ""
                        Else
                            Rs2.Fields(I).Value = 0
                        End If
                    End If

                Next
                ' PINO, OPINO and HeadPino all start from the same PINUMBER.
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
                ' A blank SHMK gets a default from Version: "CN" gives "2" and any other value
                ' gives "1". The default is written to the record and to FRTCAC.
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

                ' Saves both the null replacements and any SHMK default to the data source.
                Rs2.Update()

                Text30.Text = Rs2.Fields("PINUMBER").Value
                Text31.Text = Rs2.Fields("TLE").Value
                ' MCSTM and MCNTY are set again from the trimmed text box values, replacing the
                ' untrimmed values read above.
                MCSTM = Trim(Text31.Text)
                Text32.Text = Rs2.Fields("COUNTRY").Value
                MCNTY = Trim(Text32.Text)
                Text33.Text = Rs2.Fields("DATE").Value
                Text34.Text = Rs2.Fields("TERMS").Value
                Text35.Text = Rs2.Fields("PTERM").Value
                Text36.Text = Rs2.Fields("QDLR").Value
                Text37.Text = Rs2.Fields("RATE").Value
                Text38.Text = Rs2.Fields("QRAT").Value
                Text39.Text = Rs2.Fields("FREIGHT").Value
                Text310.Text = Rs2.Fields("INSUR").Value
                Text311.Text = Rs2.Fields("AM").Value
                Text312.Text = Rs2.Fields("QPFT").Value
                Text313.Text = Rs2.Fields("QCAC").Value
                Text314.Text = Rs2.Fields("MAKER").Value
                Text315.Text = Rs2.Fields("KEYIN").Value
                Text316.Text = Rs2.Fields("CUSTOMER").Value
                Text317.Text = Rs2.Fields("ADDRESS").Value
                Text318.Text = Rs2.Fields("CITY").Value
                ' Uses the same default rule again, so Text319 and FRTCAC always agree with each
                ' other.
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

                ' Reached only after a match, once every module variable above has been set.
                PkBthChoose()
            End If
        End If
    End Sub

End Class
