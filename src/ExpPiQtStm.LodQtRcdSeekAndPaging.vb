' Handles record navigation on the form: changing the sort index of the status lists, paging,
' searching, and loading one record for editing. Cmd13 steps RsQtst or RsOdst through three
' indexes. PageUpSub and PageDownSub move the shared PageBeginItem key and then redraw the view.
' SeekItemSub and LodQtRcdSeek choose a search routine from TxtR1Show. LodQtRcdSeek finds the
' record typed in TxtNbr0 and copies it into ExpTableStru and the Text3xx boxes. It then branches
' on Para into packing, file or amendment work.
Partial Public Class ExpPiQtStm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Key of the first row on the current page: a PINUMBER in the ODQTRCD view or an ITMREC in the
    ''' ODAM/QTAM views. PageUpSub moves it back and PageDownSub moves it forward.
    ''' </summary>
    Dim PageBeginItem As Object
    ''' <summary>
    ''' Key that PageDownSub seeks and, when found, uses as the next page's starting key.
    ''' </summary>
    Dim PageEndItem As Object
    ''' <summary>
    ''' Chooses which status recordset Cmd13 rotates: "QTSTATU" or "ODSTATU". Any other value makes
    ''' the click do nothing.
    ''' </summary>
    Dim TxtROrTextC As String
    ''' <summary>
    ''' Holds the QPFT value of the record last loaded by LodQtRcdSeek.
    ''' </summary>
    Dim FPFT As Double
    ''' <summary>
    ''' Holds the trimmed PUMRK value of the record last loaded by LodQtRcdSeek.
    ''' </summary>
    Dim PlaceOrder As String

    ''' <summary>
    ''' Each click moves one step round the cycle OURNB2CSTM to OURNB2CNTY to OURNB2DATE and back to
    ''' OURNB2CSTM. The nested Else chain makes sure only one step happens per click. An index
    ''' outside these three is left unchanged. NowIndex gets the label of the new order, and
    ''' IndexName mirrors the new index.
    ''' </summary>
    Private Sub Cmd13_Click1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd13.Click
        'QTSTATU
        If TxtROrTextC = "QTSTATU" Then
            ' Example: if the index is OURNB2CSTM, one click requeries, switches to OURNB2CNTY and
            ' redraws. A second click then lands in the branch below and switches to OURNB2DATE.
            If RsQtst.Index = "OURNB2CSTM" Then
                NowIndex = "編號-國家-日期"
                IndexField = "OURNB2"
                RsQtst.Requery()
                RsQtst.Index = "OURNB2CNTY"
                IndexName = "OURNB2CNTY"
                LQtStatuItemShow()
            Else
                If RsQtst.Index = "OURNB2CNTY" Then
                    NowIndex = "編號-日期"
                    IndexField = "OURNB2"
                    RsQtst.Requery()
                    RsQtst.Index = "OURNB2DATE"
                    IndexName = "OURNB2DATE"
                    LQtStatuItemShow()
                Else
                    If RsQtst.Index = "OURNB2DATE" Then
                        NowIndex = "編號-客戶-日期"
                        IndexField = "OURNB2"
                        IndexName = "OURNB2CSTM"
                        RsQtst.Requery()
                        RsQtst.Index = "OURNB2CSTM"

                        LQtStatuItemShow()
                    End If
                End If
            End If
        End If

        'ODSTATU
        If TxtROrTextC = "ODSTATU" Then
            ' Same three-step rotation as above, applied to RsOdst and redrawn with
            ' LOdStatuItemShow.
            If RsOdst.Index = "OURNB2CSTM" Then
                NowIndex = "編號-國家-日期"
                IndexField = "OURNB2"
                RsOdst.Requery()
                RsOdst.Index = "OURNB2CNTY"
                IndexName = "OURNB2CNTY"
                LOdStatuItemShow()
            Else
                If RsOdst.Index = "OURNB2CNTY" Then
                    NowIndex = "編號-日期"
                    IndexField = "OURNB2"
                    RsOdst.Requery()
                    RsOdst.Index = "OURNB2DATE"
                    IndexName = "OURNB2DATE"
                    LOdStatuItemShow()
                Else
                    If RsOdst.Index = "OURNB2DATE" Then
                        NowIndex = "編號-客戶-日期"
                        IndexField = "OURNB2"
                        IndexName = "OURNB2CSTM"
                        RsOdst.Requery()
                        RsOdst.Index = "OURNB2CSTM"
                        LOdStatuItemShow()
                    End If
                End If
            End If
        End If
    End Sub


    ''' <summary>
    ''' Moves the page start back by up to 15 rows and stops early at the first row. For example,
    ''' starting at row 20, fifteen MovePrevious calls end on row 5, so PageBeginItem becomes row
    ''' 5's key. Starting at row 8, the eighth step hits BOF, and the start becomes row 1.
    ''' </summary>
    Public Sub PageUpSub()

        '****************************** 畫面上一頁的處理副程式 ****************************

        'PiQtRcd
        If TxtR1Show = "ODQTRCD" Then
            ' Positions on the current start key. EOF after the Seek means the key was not found,
            ' so paging is skipped.
            Rs2.Seek(Me.PageBeginItem, 1)
            If Rs2.EOF = False Then
                DD = 1
                Do While DD <= 15
                    ' Each successful step back records that row's key, so the loop always leaves
                    ' PageBeginItem on the last valid row it reached.
                    Rs2.MovePrevious()
                    If Rs2.BOF = False Then
                        Me.PageBeginItem = Rs2.Fields("PINUMBER").Value
                        DD = DD + 1
                    Else
                        ' Steps back off BOF so the Fields read happens on a real row. Setting DD
                        ' past 15 together with Exit Do ends the walk.
                        Rs2.MoveNext()
                        Me.PageBeginItem = Rs2.Fields("PINUMBER").Value
                        DD = 16
                        Exit Do
                    End If
                Loop
            Else
                ' When the key is missing, the start is kept and the same page is redrawn below.
                MsgBox("NOT FOUND, NOT CHANGE !")
                Me.PageBeginItem = Me.PageBeginItem
            End If
            PiQtRcdShow()
        End If

        'QtItem
        If TxtR1Show = "ODAM" Or TxtR1Show = "QTAM" Then
            ' Same backward walk for the item views, using the ITMREC key of Rs1.
            Rs1.Seek(Me.PageBeginItem, 1)
            If Rs1.EOF = False Then
                DD = 1
                Do While DD <= 15
                    Rs1.MovePrevious()
                    If Rs1.BOF = False Then
                        Me.PageBeginItem = Rs1.Fields("ITMREC").Value
                        DD = DD + 1
                    Else
                        Rs1.MoveNext()
                        Me.PageBeginItem = Rs1.Fields("ITMREC").Value
                        DD = 16
                        Exit Do
                    End If
                Loop
            Else
                MsgBox("NOT FOUND, NOT CHANGE !")
                Me.PageBeginItem = Me.PageBeginItem
            End If

            LodrQtItemShow()
        End If
    End Sub

    ''' <summary>
    ''' Pages forward by making the current end key the new start key, but only when Seek finds that
    ''' key. Otherwise the start stays put and the same page is redrawn.
    ''' </summary>
    Public Sub PageDownSub()

        '********************************** 畫面下一頁的處理副程式 ****************************

        'PiQtRcd
        If TxtR1Show = "ODQTRCD" Then
            Rs2.Seek(Me.PageEndItem, 1)
            If Rs2.EOF = False Then
                Me.PageBeginItem = Me.PageEndItem
            Else
                Me.PageBeginItem = Me.PageBeginItem
            End If

            PiQtRcdShow()
        End If

        'QtItem
        If TxtR1Show = "ODAM" Or TxtR1Show = "QTAM" Then
            Rs1.Seek(Me.PageEndItem, 1)
            If Rs1.EOF = False Then
                Me.PageBeginItem = Me.PageEndItem
            Else
                Me.PageBeginItem = Me.PageBeginItem
            End If

            LodrQtItemShow()
        End If
    End Sub

    ''' <summary>
    ''' Sends the search to the routine matching the current view. Any TxtR1Show value other than
    ''' the three handled here does nothing.
    ''' </summary>
    Public Sub SeekItemSub()

        '******************************************* 查詢副程式 ****************************************

        'PiQtRcd
        If TxtR1Show = "ODQTRCD" Then
            RcrdItemSeek()
        End If


        'QtItem
        If TxtR1Show = "ODAM" Or TxtR1Show = "QTAM" Then
            LodrQtItmrecSeek()
        End If
    End Sub

    ''' <summary>
    ''' Reloads Rs2, orders it by PINUMBER and seeks the number typed in TxtNbr0. When the number is
    ''' not found, it shows a message and returns before anything is copied.
    ''' </summary>
    Public Sub LodQtRcdSeek()
        'PiQtRcd
        If TxtR1Show = "ODQTRCD" Then
            Rs2.Requery()
            Rs2.Index = "PINUMBER"
            Rs2.Seek(Me.TxtNbr0.Text, 1)
            If Rs2.EOF Then
                MsgBox("NOT FOUND !!")
                Exit Sub
            Else

                ' Replaces nulls in the found row with an empty string when the field Type is 202,
                ' and with 0 otherwise. This lets the later string assignments and Trim calls work
                ' on every field. The replacements are saved by the Update below.
                For i As Integer = 0 To Rs2.Fields.Count - 1
                    If IsDBNull(Rs2.Fields(i).Value) = True Then
                        If Rs2.Fields(i).Type = 202 Then
                            Rs2.Fields(i).Value = ""
                        Else
                            Rs2.Fields(i).Value = 0
                        End If
                    End If
                Next i

                ' Customer and country go into both the M and O members. The M members are
                ' overwritten further down with the trimmed text-box values.
                ExpTableStru.PINO = Rs2.Fields("PINUMBER").Value
                ExpTableStru.MCSODR = Rs2.Fields("CSODR").Value
                ExpTableStru.MCSTM = Rs2.Fields("TLE").Value
                ExpTableStru.OCSTM = Rs2.Fields("TLE").Value
                ExpTableStru.MCNTY = Rs2.Fields("COUNTRY").Value
                ExpTableStru.OCNTY = Rs2.Fields("COUNTRY").Value
                ExpTableStru.MQDLR = Rs2.Fields("QDLR").Value
                ExpTableStru.MRATE = Rs2.Fields("RATE").Value
                ExpTableStru.MQRAT = Rs2.Fields("QRAT").Value
                ExpTableStru.MPUMK = Rs2.Fields("PUMRK").Value
                PlaceOrder = Trim(Rs2.Fields("PUMRK").Value)
                ExpTableStru.MPTERM = Rs2.Fields("PTERM").Value
                ExpTableStru.MPFT = Rs2.Fields("QPFT").Value
                FPFT = Rs2.Fields("QPFT").Value
                ExpTableStru.MDCI = Rs2.Fields("AM").Value
                ExpTableStru.MCAC = Rs2.Fields("QCAC").Value
                ExpTableStru.MFRT = Rs2.Fields("FREIGHT").Value
                ExpTableStru.MINS = Rs2.Fields("INSUR").Value
                ' A blank SHMK defaults to "2" when Version is "CN" and to "1" otherwise. The
                ' default is written both to the record and to FRTCAC.
                If Trim(Rs2.Fields("SHMK").Value) = "" Then
                    If Version = "CN" Then
                        Rs2.Fields("SHMK").Value = "2"
                        ExpTableStru.FRTCAC = "2"
                    Else
                        Rs2.Fields("SHMK").Value = "1"
                        ExpTableStru.FRTCAC = "1"
                    End If
                Else
                    ExpTableStru.FRTCAC = Rs2.Fields("SHMK").Value
                End If
                ' Saves the null replacements and any SHMK default back to the record.
                Rs2.Update()

                ExpTableStru.OPINO = Rs2.Fields("PINUMBER").Value

                Text30.Text = Rs2.Fields("PINUMBER").Value
                Text31.Text = Rs2.Fields("TLE").Value
                ExpTableStru.MCSTM = Trim(Text31.Text)
                Text32.Text = Rs2.Fields("COUNTRY").Value
                ExpTableStru.MCNTY = Trim(Text32.Text)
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
                Text319.Text = Rs2.Fields("SHMK").Value
                ' For CaseType "ST", Text320 shows ODRNBR. Every other case type shows CSODR.
                If CaseType = "ST" Then
                    Text320.Text = Rs2.Fields("ODRNBR").Value
                Else
                    Text320.Text = Rs2.Fields("CSODR").Value
                End If
                Text321.Text = Rs2.Fields("SHMK1").Value
                Text322.Text = Rs2.Fields("SHMK2").Value
                Text323.Text = Rs2.Fields("SHMK3").Value
                Text324.Text = Rs2.Fields("SHMK4").Value
                Text325.Text = Rs2.Fields("SHMK5").Value
                Text326.Text = Rs2.Fields("SHMK6").Value
                Text327.Text = Rs2.Fields("SHMK7").Value
                Text328.Text = Rs2.Fields("SHMK8").Value
                Text329.Text = Rs2.Fields("SHMK9").Value
                Text330.Text = Rs2.Fields("SHMK10").Value
                Text331.Text = Rs2.Fields("OTMKA").Value
                MINTGE = Rs2.Fields("OTMKA").Value

                TxtCstm.Text = Trim(Rs2.Fields("TLE").Value)
                TxtCnty.Text = Trim(Rs2.Fields("COUNTRY").Value)

                If Rs2.Fields("ODRDTE").Value <> #12/30/1899# Then
                    ExpTableStru.MODDT = Rs2.Fields("ODRDTE").Value
                Else
                    ExpTableStru.MODDT = Rs2.Fields("ODRDTE").Value
                End If
                ExpTableStru.MDLDT = Rs2.Fields("DELDTE").Value

                ' Runs the shipping-mark check whenever either of the first two shipping-mark
                ' lines is blank.
                If Trim(Text321.Text) = "" Or Trim(Text322.Text) = "" Then
                    ShippingMarkReChk()
                End If

                If Para = "PIPKGS" Then


                    ' Dir returns an empty string when the folder is missing, so C:\PIPKGS is
                    ' created before DoPiPkgs runs.
                    If Trim(Dir("C:\PIPKGS", vbDirectory)) = "" Then
                        MkDir("C:\PIPKGS")
                    End If

                    ' The packing number reuses the P/I number of the loaded record.
                    ExpTableStru.PKNO = ExpTableStru.PINO

                    DoPiPkgs()
                End If

                ' These four Para values all continue into CallPiQtFile with ExpTableStru already
                ' filled.
                If Para = "ODAM" Or Para = "QTAM" Or Para = "QTPRC" Or Para = "PIPRC" Then
                    Call CallPiQtFile()
                End If

                ' For PIR, ChkPiShipQty runs first. When FF comes back "NO", a message warns that
                ' this P/I already has shipments and its number cannot be changed. PiQtRcAmdOne
                ' then runs in every branch. QTR goes straight to PiQtRcAmdOne.
                If Para = "PIR" Or Para = "QTR" Then

                    If Para = "PIR" Then
                        ChkPiShipQty()
                        If FF = "NO" Then
                            MsgBox("此張 P/I 已有出貨記錄了 !!  不能修改 P/I 編號 !!!!")
                            PiQtRcAmdOne()
                        Else
                            PiQtRcAmdOne()
                        End If
                    Else
                        PiQtRcAmdOne()
                    End If

                End If

            End If

        End If

    End Sub

End Class
