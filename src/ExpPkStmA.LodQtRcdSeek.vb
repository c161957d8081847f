' Finds one record for the current screen mode, named by TxtR1Show, by seeking a shared ADODB
' recordset on a keyed index. It then loads the matching record into the shared ExpTableStru
' fields and hands off to the next step: a packing, mark or print routine, a measurement record
' editor, or a form refresh. The recordsets, connection, Para and Para2 flags all live in
' QuareTecMdl01, so they must already be open and set before this runs. In each Seek, the key
' values come from the TxtNbr text boxes.
Imports ADODB '資料庫要使用
Imports VB = Microsoft.VisualBasic

Partial Public Class ExpPkStmA
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Declared without a type, so it holds an Object. Only the ODQTRCD branch below assigns it,
    ''' storing the P/I number.
    ''' </summary>
    Dim OPINO2

    ''' <summary>
    ''' The mode blocks are separate If statements, not ElseIf. Each one tests TxtR1Show, and the
    ''' combined-record blocks also test Para and PIQT, at the moment that block is reached.
    ''' </summary>
    Public Sub LodQtRcdSeek()
        '挑出要印裝箱整理之合併報表
        If TxtR1Show = "CMBRCRD" Then
            ' Every combined-record branch calls Requery before Seek, so rows added since the open
            ' are found. It sets the index before Seek, which needs it. The key is TxtNbr0 plus
            ' TxtNbr1 on PINOBTH.
            If QuareTecMdl01.Para = "CMB" And ExpTableStru.PIQT = "SASOPKINV" Then
                QuareTecMdl01.Rs7.Requery()
                QuareTecMdl01.Rs7.Index = "PINOBTH"
                QuareTecMdl01.Rs7.Seek(New Object() {TxtNbr0.Text, TxtNbr1.Text}, SeekEnum.adSeekFirstEQ)
                ' A miss in this branch does nothing and shows no message. In this branch PINO is
                ' not trimmed, but the batch part of PKNO is.
                If QuareTecMdl01.Rs7.EOF = False Then
                    ExpTableStru.PINO = QuareTecMdl01.Rs7.Fields("PI01").Value
                    ' PKNO is the trimmed batch number followed by the P/I number. For example,
                    ' BTH01 "A1 " and PI01 "P123" give "A1P123".
                    ExpTableStru.PKNO = Trim(QuareTecMdl01.Rs7.Fields("BTH01").Value) & ExpTableStru.PINO
                    DoPkgForSaso()
                End If
            End If
            If QuareTecMdl01.Para = "CMB" And ExpTableStru.PIQT = "SASOMARK" Then
                QuareTecMdl01.Rs7.Requery()
                QuareTecMdl01.Rs7.Index = "PINOBTH"
                QuareTecMdl01.Rs7.Seek(New Object() {TxtNbr0.Text, TxtNbr1.Text}, SeekEnum.adSeekFirstEQ)
                If QuareTecMdl01.Rs7.EOF = False Then
                    ExpTableStru.PINO = QuareTecMdl01.Rs7.Fields("PI01").Value
                    ExpTableStru.PKNO = Trim(QuareTecMdl01.Rs7.Fields("BTH01").Value) & ExpTableStru.PINO
                    SecondMenu()

                Else
                    MsgBox("NOT FOUND")
                End If

            End If

            ' PIQT is switched to "CMB" before the refresh. After that, the SAINVXLS test below
            ' cannot also match in the same call.
            If QuareTecMdl01.Para = "CMB" And ExpTableStru.PIQT = "SAPKXLS" Then
                QuareTecMdl01.Rs7.Requery()
                QuareTecMdl01.Rs7.Index = "PINOBTH"
                QuareTecMdl01.Rs7.Seek(New Object() {TxtNbr0.Text, TxtNbr1.Text}, SeekEnum.adSeekFirstEQ)
                If QuareTecMdl01.Rs7.EOF = False Then
                    ExpTableStru.PINO = Trim(QuareTecMdl01.Rs7.Fields("PI01").Value)
                    ' Both parts are trimmed here. With BTH01 "A1 " and PI01 "P123 ", PKNO becomes
                    ' "A1P123" and PKTRN becomes "A1".
                    ExpTableStru.PKNO = Trim(QuareTecMdl01.Rs7.Fields("BTH01").Value) & Trim(QuareTecMdl01.Rs7.Fields("PI01").Value)
                    ExpTableStru.PKTRN = Trim(QuareTecMdl01.Rs7.Fields("BTH01").Value)
                    ExpTableStru.PIQT = "CMB"
                    ExpTableStru.PRTFORM = "PKPRNT"
                    ' The recordset is closed before its connection. RsOp7 "N" records that set 7
                    ' is no longer open, before FormReNew rebuilds the form for the PKPRNT print
                    ' form.
                    QuareTecMdl01.Rs7.Close()
                    QuareTecMdl01.Conn7.Close()
                    QuareTecMdl01.RsOp7 = "N"
                    FormReNew()
                Else
                    ' Whether the key is found or not, this branch closes recordset 7 and its
                    ' connection. On a miss it then leaves this form for EXPALL.
                    MsgBox("合併記錄檔沒有任何一筆資料, 請先加一筆合併清單 !!")
                    QuareTecMdl01.Rs7.Close()
                    QuareTecMdl01.Conn7.Close()
                    QuareTecMdl01.RsOp7 = "N"
                    Me.Close()
                    EXPALL.Show()
                End If

            End If

            ' This branch works the same as the SAPKXLS one, but selects the INPRNT print form.
            If QuareTecMdl01.Para = "CMB" And ExpTableStru.PIQT = "SAINVXLS" Then
                QuareTecMdl01.Rs7.Requery()
                QuareTecMdl01.Rs7.Index = "PINOBTH"
                QuareTecMdl01.Rs7.Seek(New Object() {TxtNbr0.Text, TxtNbr1.Text}, SeekEnum.adSeekFirstEQ)
                If QuareTecMdl01.Rs7.EOF = False Then
                    ExpTableStru.PINO = Trim(QuareTecMdl01.Rs7.Fields("PI01").Value)
                    ExpTableStru.PKNO = Trim(QuareTecMdl01.Rs7.Fields("BTH01").Value) & Trim(QuareTecMdl01.Rs7.Fields("PI01").Value)
                    ExpTableStru.PKTRN = Trim(QuareTecMdl01.Rs7.Fields("BTH01").Value)
                    ExpTableStru.PIQT = "CMB"
                    ExpTableStru.PRTFORM = "INPRNT"
                    QuareTecMdl01.Rs7.Close()
                    QuareTecMdl01.Conn7.Close()
                    QuareTecMdl01.RsOp7 = "N"
                    FormReNew()
                Else
                    MsgBox("合併記錄檔沒有任何一筆資料, 請先加一筆合併清單 !!")
                    QuareTecMdl01.Rs7.Close()
                    QuareTecMdl01.Conn7.Close()
                    QuareTecMdl01.RsOp7 = "N"
                    Me.Close()
                    EXPALL.Show()
                End If

            End If
        End If

        ' The shipment notice lookup uses Rs1 on the PINUMBER index. Its second key part comes
        ' from TxtNbr2, not TxtNbr1.
        If TxtR1Show = "ADVISE" Then

            QuareTecMdl01.Rs1.Requery()
            QuareTecMdl01.Rs1.Index = "PINUMBER"
            QuareTecMdl01.Rs1.Seek(New Object() {TxtNbr0.Text, TxtNbr2.Text}, SeekEnum.adSeekFirstEQ)

            If QuareTecMdl01.Rs1.EOF = False Then
                DeliveryListDoKinds()
            Else
                MsgBox("出貨通知檔沒有這張 P/I, 有問題 !!!")

            End If

        End If

        ' Only the P/I number is passed to Seek here, as a single value rather than an array, on
        ' the PINO index.
        If TxtR1Show = "MEA" Then
            QuareTecMdl01.Rs12.Requery()
            QuareTecMdl01.Rs12.Index = ("PINO")
            QuareTecMdl01.Rs12.Seek(TxtNbr0.Text, SeekEnum.adSeekFirstEQ)
            If QuareTecMdl01.Rs12.EOF = False Then
                ' Para2 is set before the call, so MeaRcrdAddAmd receives the mode through the
                ' shared module.
                QuareTecMdl01.Para2 = "MEARCAM"
                MeaRcrdAddAmd()
            Else
                MsgBox("出貨通知檔沒有這張 P/I, 有問題 !!!")
            End If

        End If

        If TxtR1Show = "BTHMEA" Then
            QuareTecMdl01.Rs12.Requery()
            QuareTecMdl01.Rs12.Index = "PINOBTH"
            QuareTecMdl01.Rs12.Seek(New Object() {TxtNbr0.Text, TxtNbr1.Text}, SeekEnum.adSeekFirstEQ)
            ' When the record is found, Para2 selects the action. If it is neither value, the
            ' found record is left alone.
            If QuareTecMdl01.Rs12.EOF = False Then
                If QuareTecMdl01.Para2 = "BTHMEARCAM" Then
                    BthMeaRcrdAddAmd()
                End If

                If QuareTecMdl01.Para2 = "BTHMEARCDEL" Then
                    ' The current row is deleted and then saved with Update. The display state is
                    ' then set so that BthMeaRcdShow redraws the list in BTHMEA delete mode with
                    ' column 7.
                    QuareTecMdl01.Rs12.Delete(AffectEnum.adAffectCurrent)
                    QuareTecMdl01.Rs12.Update()
                    BeginShow = "Y"
                    ShowColum = 7
                    TxtR1Show = "BTHMEA"
                    QuareTecMdl01.Para2 = "BTHMEARCDEL"

                    BthMeaRcdShow()
                End If
            Else
                MsgBox("出貨通知檔沒有這張 P/I, 有問題 !!!")
            End If

        End If

        If TxtR1Show = "ODQTRCD" Then
            ' There is no Requery and no Index assignment, so this Seek uses whatever index Rs2
            ' already has and its current data.
            QuareTecMdl01.Rs2.Seek(TxtNbr0.Text, SeekEnum.adSeekFirstEQ)
            If QuareTecMdl01.Rs2.EOF = True Then
                MsgBox("NOT FOUND !!")
            Else
                ' Every DBNull field is replaced in the record itself: with an empty string for
                ' type code 202, or with 0 for any other type. This lets the assignments below to
                ' strings and text boxes avoid DBNull. The Update further down saves these
                ' replacements.
                For i = 0 To QuareTecMdl01.Rs2.Fields.Count - 1
                    If VB.IsDBNull(QuareTecMdl01.Rs2.Fields(i).Value) Then
                        If QuareTecMdl01.Rs2.Fields(i).Type = 202 Then
                            QuareTecMdl01.Rs2.Fields(i).Value = ""
                        Else
                            QuareTecMdl01.Rs2.Fields(i).Value = 0
                        End If
                    End If
                Next i
                ' The same P/I number is copied into PINO, PINO2, OPINO, OPINO2 and PPINO.
                ExpTableStru.PINO = QuareTecMdl01.Rs2.Fields("PINUMBER").Value
                ExpTableStru.PINO2 = ExpTableStru.PINO
                ExpTableStru.OPINO = ExpTableStru.PINO
                OPINO2 = ExpTableStru.PINO
                PPINO = ExpTableStru.PINO
                ExpTableStru.MCSODR = QuareTecMdl01.Rs2.Fields("CSODR").Value
                ExpTableStru.MCSTM = QuareTecMdl01.Rs2.Fields("TLE").Value
                ExpTableStru.MCNTY = QuareTecMdl01.Rs2.Fields("COUNTRY").Value
                ExpTableStru.MQDLR = QuareTecMdl01.Rs2.Fields("QDLR").Value
                ExpTableStru.MRATE = QuareTecMdl01.Rs2.Fields("RATE").Value
                ExpTableStru.MQRAT = QuareTecMdl01.Rs2.Fields("QRAT").Value
                ExpTableStru.MPUMK = QuareTecMdl01.Rs2.Fields("PUMRK").Value
                ExpTableStru.MPTERM = QuareTecMdl01.Rs2.Fields("PTERM").Value
                ExpTableStru.MPFT = QuareTecMdl01.Rs2.Fields("QPFT").Value
                ExpTableStru.MDCI = QuareTecMdl01.Rs2.Fields("AM").Value
                ExpTableStru.MCAC = QuareTecMdl01.Rs2.Fields("QCAC").Value
                ExpTableStru.MFRT = QuareTecMdl01.Rs2.Fields("FREIGHT").Value
                ExpTableStru.MINS = QuareTecMdl01.Rs2.Fields("INSUR").Value
                ' A blank shipping mark defaults to "2" when Version is "CN" and to "1" otherwise.
                ' FRTCAC always receives the same value that SHMK ends up holding.
                If Trim(QuareTecMdl01.Rs2.Fields("SHMK").Value) = "" Then
                    If QuareTecMdl01.Version = "CN" Then
                        QuareTecMdl01.Rs2.Fields("SHMK").Value = "2"
                        ExpTableStru.FRTCAC = "2"
                    Else
                        QuareTecMdl01.Rs2.Fields("SHMK").Value = "1"
                        ExpTableStru.FRTCAC = "1"
                    End If

                Else
                    ExpTableStru.FRTCAC = QuareTecMdl01.Rs2.Fields("SHMK").Value
                End If
                ' This writes both the null replacements and any SHMK default back to the
                ' database.
                QuareTecMdl01.Rs2.Update()
                Text30.Text = QuareTecMdl01.Rs2.Fields("PINUMBER").Value
                Text31.Text = QuareTecMdl01.Rs2.Fields("TLE").Value
                ' MCSTM and MCNTY are overwritten with trimmed copies, so these two end up trimmed
                ' while the other ExpTableStru fields keep the raw values.
                ExpTableStru.MCSTM = Trim(Text31.Text)
                Text32.Text = QuareTecMdl01.Rs2.Fields("COUNTRY").Value
                ExpTableStru.MCNTY = Trim(Text32.Text)
                Text33.Text = QuareTecMdl01.Rs2.Fields("DATE").Value
                Text34.Text = QuareTecMdl01.Rs2.Fields("TERMS").Value
                Text35.Text = QuareTecMdl01.Rs2.Fields("PTERM").Value
                Text36.Text = QuareTecMdl01.Rs2.Fields("QDLR").Value
                Text37.Text = QuareTecMdl01.Rs2.Fields("RATE").Value
                Text38.Text = QuareTecMdl01.Rs2.Fields("QRAT").Value
                Text39.Text = QuareTecMdl01.Rs2.Fields("FREIGHT").Value
                Text310.Text = QuareTecMdl01.Rs2.Fields("INSUR").Value
                Text311.Text = QuareTecMdl01.Rs2.Fields("AM").Value
                Text312.Text = QuareTecMdl01.Rs2.Fields("QPFT").Value
                Text313.Text = QuareTecMdl01.Rs2.Fields("QCAC").Value
                Text314.Text = QuareTecMdl01.Rs2.Fields("MAKER").Value
                Text315.Text = QuareTecMdl01.Rs2.Fields("KEYIN").Value
                Text316.Text = QuareTecMdl01.Rs2.Fields("CUSTOMER").Value
                Text317.Text = QuareTecMdl01.Rs2.Fields("ADDRESS").Value
                Text318.Text = QuareTecMdl01.Rs2.Fields("CITY").Value
                Text319.Text = QuareTecMdl01.Rs2.Fields("SHMK").Value
                Text321.Text = QuareTecMdl01.Rs2.Fields("SHMK1").Value
                Text322.Text = QuareTecMdl01.Rs2.Fields("SHMK2").Value
                Text323.Text = QuareTecMdl01.Rs2.Fields("SHMK3").Value
                Text324.Text = QuareTecMdl01.Rs2.Fields("SHMK4").Value
                Text325.Text = QuareTecMdl01.Rs2.Fields("SHMK5").Value
                Text326.Text = QuareTecMdl01.Rs2.Fields("SHMK6").Value
                Text327.Text = QuareTecMdl01.Rs2.Fields("SHMK7").Value
                Text328.Text = QuareTecMdl01.Rs2.Fields("SHMK8").Value
                Text329.Text = QuareTecMdl01.Rs2.Fields("SHMK9").Value
                Text330.Text = QuareTecMdl01.Rs2.Fields("SHMK10").Value
                ExpTableStru.MODDT = QuareTecMdl01.Rs2.Fields("ODRDTE").Value
                ExpTableStru.MDLDT = QuareTecMdl01.Rs2.Fields("DELDTE").Value

                ' PIQT chooses the next screen. Any other value shows a message, closes this form
                ' and returns to EXPALL.
                If ExpTableStru.PIQT = "SASOMARK" Then
                    SecondMenu()
                ElseIf ExpTableStru.PIQT = "SASOPKINV" Then
                    DoPkgForSaso()
                Else
                    MsgBox("YOU DID NOT CHOOSE COORECTLY !!")
                    Me.Close()
                    EXPALL.Show()
                End If
            End If


        End If

    End Sub


End Class
