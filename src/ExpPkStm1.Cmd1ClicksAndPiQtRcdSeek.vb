' Page navigation and record lookup for a form that shows one of several ADO recordsets, chosen by
' the mode string TxtR1Show. ODQTRCD uses Rs2 keyed on PINUMBER, PKMEA uses Rs15 keyed on FCTY,
' and PKAM or PKAD use Rs1 keyed on ITMREC. The paging buttons move the shared PageBeginItem key
' and then call that mode's display routine, which redraws from PageBeginItem. PiQtRcdSeek finds
' the record typed into TxtNbr0 and fills nulls and a shipping-mark default. It copies the fields
' into module variables and text boxes, then calls PkBthChoose.
Imports System.Data.OleDb
Imports VB = Microsoft.VisualBasic
Imports ADODB

Partial Public Class ExpPkStm1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Moves the page start back by up to 15 records in the active mode's recordset, then redraws
    ''' the page from the new PageBeginItem.
    ''' </summary>
    Private Sub Cmd10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd10.Click
        If TxtR1Show = "ODQTRCD" Then
            ' Seek positions the cursor on the current page start; EOF afterwards means the key
            ' was not found, so the page start is left as it was.
            Rs2.Seek(PageBeginItem, SeekEnum.adSeekFirstEQ)
            If Not Rs2.EOF Then
                ' DD counts steps back. If PageBeginItem is the 20th record, 15 MovePrevious calls
                ' make the 5th record the new start. If it is the 4th, the fourth step hits BOF,
                ' MoveNext returns to the first record, and that record becomes the start.
                DD = 1
                Do While DD <= 15
                    Rs2.MovePrevious()
                    If Rs2.BOF = False Then
                        PageBeginItem = Rs2.Fields("PINUMBER").Value
                        DD = DD + 1
                    Else
                        Rs2.MoveNext()
                        PageBeginItem = Rs2.Fields("PINUMBER").Value
                        ' Setting DD past 15 together with Exit Do guarantees the loop ends once
                        ' the beginning of the recordset is reached.
                        DD = 16
                        Exit Do
                    End If
                Loop
            Else
                MsgBox("NOT FOUND, NOT CHANGE !")
                PageBeginItem = PageBeginItem
            End If
            ' The grid is emptied before PiQtRcdShow refills it, so rows from the previous page do
            ' not remain.
            DGd1.Rows.Clear()
            PiQtRcdShow()
        End If
        If TxtR1Show = "PKMEA" Then
            ' Same backward paging as the ODQTRCD branch, but it walks Rs15 and reads the FCTY
            ' column as the key.
            Rs15.Seek(PageBeginItem, SeekEnum.adSeekFirstEQ)
            If Not Rs15.EOF Then
                DD = 1
                Do While DD <= 15
                    Rs15.MovePrevious()
                    If Rs15.BOF = False Then
                        PageBeginItem = Rs15.Fields("FCTY").Value
                        DD = DD + 1
                    Else
                        Rs15.MoveNext()
                        PageBeginItem = Rs15.Fields("FCTY").Value
                        DD = 16
                        Exit Do
                    End If
                Loop
            Else
                MsgBox("NOT FOUND, NOT CHANGE !")
                PageBeginItem = PageBeginItem
            End If
            PkMeaItemChoose()
        End If
        If TxtR1Show = "PKAM" Or TxtR1Show = "PKAD" Then
            ' Same backward paging again, on Rs1 using ITMREC, shared by the PKAM and PKAD modes.
            Rs1.Seek(PageBeginItem, SeekEnum.adSeekFirstEQ)
            If Not Rs1.EOF Then
                DD = 1
                Do While DD <= 15
                    Rs1.MovePrevious()
                    If Rs1.BOF = False Then
                        PageBeginItem = Rs1.Fields("ITMREC").Value
                        DD = DD + 1
                    Else
                        Rs1.MoveNext()
                        PageBeginItem = Rs1.Fields("ITMREC").Value
                        DD = 16
                        Exit Do
                    End If
                Loop
            Else
                MsgBox("NOT FOUND, NOT CHANGE !")
                PageBeginItem = PageBeginItem
            End If
            PkItemChoose()
        End If

    End Sub

    ''' <summary>
    ''' Advances one page by making PageEndItem the new first key, but only when Seek finds that key
    ''' in the active recordset. Each branch then redraws from PageBeginItem.
    ''' </summary>
    Private Sub Cmd11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd11.Click
        If TxtR1Show = "ODQTRCD" Then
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

    Private Sub Cmd12_MouseEnterOLD(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If TxtR1Show = "ODQTRCD" Then
            If ExpBrarorexA.TutorStatus = "Y" Or ExpBrarorexA.TutorStatus = "X" Then
            End If
        End If
    End Sub
    Private Sub Cmd12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd12.Click
        If ExpBrarorexA.TutorStatus = "Y" Or ExpBrarorexA.TutorStatus = "X" Then
        End If
        ' Each mode hands the lookup to its own seek routine. ODQTRCD uses RcrdItemSeek and the
        ' PKAM or PKAD modes use LodrQtItmrecSeek.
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
            ' The lookup key is the raw text of TxtNbr0. Seek with adSeekFirstEQ leaves Rs2 at EOF
            ' when no record has that key.
            Rs2.Seek(TxtNbr0.Text, SeekEnum.adSeekFirstEQ)

            If Rs2.EOF Then
                MsgBox("NOT FOUND !!")
            Else
                ' Null fields are replaced in the current record so the later assignments to
                ' variables and text boxes do not receive DBNull. Type 202 is ADO's adVarWChar
                ' string type and gets an empty string; every other type gets 0.
                For i As Integer = 0 To Rs2.Fields.Count - 1
                    If IsDBNull(Rs2.Fields(i).Value) Then
                        If Rs2.Fields(i).Type = 202 Then
                            Rs2.Fields(i).Value = ""
                        Else
                            Rs2.Fields(i).Value = 0
                        End If

                    End If
                Next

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
                ' A blank SHMK gets a default of "2" in the CN version and "1" otherwise. FRTCAC
                ' always ends up holding the same value that SHMK now carries.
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
                ' Update writes the null replacements and any SHMK default back to the database,
                ' so this lookup changes the stored row.
                Rs2.Update()

                Text30.Text = Rs2.Fields("PINUMBER").Value
                Text31.Text = Rs2.Fields("TLE").Value
                ' The module variables set above are overwritten with trimmed copies taken from
                ' the text boxes.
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
                ' Repeats the SHMK default rule so that Text319 and FRTCAC show the same value
                ' that was written to the record.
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
                ' PkBthChoose runs last, after every header variable and text box has been loaded
                ' from the found record.
                PkBthChoose()
            End If
        End If
    End Sub
End Class
