' Finds an order record by the numbers typed into TxtNbr0 and TxtNbr1, and handles the delivery
' advice list. Both routines share the recordsets and flags in ProSinMdl01 and the ExpTableStru
' fields. LodQtRcdSeek picks a recordset and key layout from TxtR1Show, and for the combined case
' also from Para and PIQT. On a match it copies the record into ExpTableStru and the form's text
' boxes, then hands control to CmbRcrdAddAmd or SecondMenu. DeliveryListDoKinds acts on Para2: it
' either deletes the current advice record after confirmation and redraws the list, or lays out an
' entry prompt for P/I numbers to export or print.
Partial Public Class ExpPkStm2
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
#End Region
    Sub LodQtRcdSeek()
        If TxtR1Show = "CMBRCRD" Then
            ' These CMB blocks are not exclusive. When Para is CMB and PIQT is CMBINV, CMBSO or
            ' CMBINSU, this block runs first and then the matching block below runs its own seek.
            ' A found record therefore reaches both CmbRcrdAddAmd and SecondMenu, and a miss shows
            ' NOT FOUND twice.
            If ProSinMdl01.Para = "CMB" Then
                ' Requery refreshes Rs7 before the seek, and the index is set afterwards because
                ' Seek uses whatever index is current. The key array must follow the PINOBTH
                ' column order. adSeekFirstEQ moves to the first exact match, or leaves EOF True
                ' when there is none.
                ProSinMdl01.Rs7.Requery()
                ProSinMdl01.Rs7.Index = "PINOBTH"
                ProSinMdl01.Rs7.Seek(New Object() {TxtNbr0.Text, TxtNbr1.Text}, ADODB.SeekEnum.adSeekFirstEQ)
                If ProSinMdl01.Rs7.EOF = False Then
                    ProSinMdl01.Para2 = "CMBRCAM"
                    CmbRcrdAddAmd()
                Else : MsgBox("NOT FOUND")
                End If
            End If

            If ProSinMdl01.Para = "CMB" And ExpTableStru.PIQT = "CMBINV" Then
                ProSinMdl01.Rs7.Requery()
                ProSinMdl01.Rs7.Index = "PINOBTH"
                ProSinMdl01.Rs7.Seek(New Object() {TxtNbr0.Text, TxtNbr1.Text}, ADODB.SeekEnum.adSeekFirstEQ)
                If ProSinMdl01.Rs7.EOF = False Then
                    ExpTableStru.PINO = ProSinMdl01.Rs7.Fields("PI01").Value
                    ' The pack number is the trimmed batch value followed by the P/I number. For
                    ' example, BTH01 "B1  " and PI01 "P123" give "B1P123".
                    ExpTableStru.PKNO = Trim(ProSinMdl01.Rs7.Fields("BTH01").Value) & ExpTableStru.PINO
                    SecondMenu()
                Else : MsgBox("NOT FOUND")
                End If
            End If

            If ProSinMdl01.Para = "CMB" And ExpTableStru.PIQT = "CMBSO" Then
                ProSinMdl01.Rs7.Requery()
                ProSinMdl01.Rs7.Index = "PINOBTH"
                ProSinMdl01.Rs7.Seek(New Object() {TxtNbr0.Text, TxtNbr1.Text}, ADODB.SeekEnum.adSeekFirstEQ)
                If ProSinMdl01.Rs7.EOF = False Then
                    ExpTableStru.PINO = ProSinMdl01.Rs7.Fields("PI01").Value
                    ExpTableStru.PKNO = Trim(ProSinMdl01.Rs7.Fields("BTH01").Value) & ExpTableStru.PINO
                    SecondMenu()
                Else : MsgBox("NOT FOUND")
                End If
            End If

            If ProSinMdl01.Para = "CMB" And ExpTableStru.PIQT = "CMBINSU" Then
                ProSinMdl01.Rs7.Requery()
                ProSinMdl01.Rs7.Index = "PINOBTH"
                ProSinMdl01.Rs7.Seek(New Object() {TxtNbr0.Text, TxtNbr1.Text}, ADODB.SeekEnum.adSeekFirstEQ)
                If ProSinMdl01.Rs7.EOF = False Then
                    ExpTableStru.PINO = ProSinMdl01.Rs7.Fields("PI01").Value
                    ExpTableStru.PKNO = Trim(ProSinMdl01.Rs7.Fields("BTH01").Value) & ExpTableStru.PINO
                    SecondMenu()
                Else : MsgBox("NOT FOUND")
                End If
            End If

        End If

        If TxtR1Show = "ADVISE" Then
            ' When Rs1 is already on the PINUMBER index, the seek uses only the first box. Any
            ' other current index is replaced by FCTY, which takes both boxes as a composite key.
            If ProSinMdl01.Rs1.Index = "PINUMBER" Then
                ProSinMdl01.Rs1.Requery()
                ProSinMdl01.Rs1.Index = "PINUMBER"
                ProSinMdl01.Rs1.Seek(TxtNbr0.Text, ADODB.SeekEnum.adSeekFirstEQ)
            Else
                ProSinMdl01.Rs1.Requery()
                ProSinMdl01.Rs1.Index = "FCTY"
                ProSinMdl01.Rs1.Seek(New Object() {TxtNbr0.Text, TxtNbr1.Text}, ADODB.SeekEnum.adSeekFirstEQ)
            End If
            If ProSinMdl01.Rs1.EOF = False Then
                MsgBox("ARRIVE HERE !!!")
            Else : MsgBox("出貨通知檔沒有這張 P/I, 有問題 !!!")
            End If
        End If

        If TxtR1Show = "ODQTRCD" Then
            ' Unlike the other branches, Rs2 is neither requeried nor given an index here, so the
            ' seek depends on an index already set on Rs2 that takes a single key.
            ProSinMdl01.Rs2.Seek(TxtNbr0.Text, ADODB.SeekEnum.adSeekFirstEQ)
            If ProSinMdl01.Rs2.EOF Then
                MsgBox("NOT FOUND !!")
            Else
                ' Null fields in the found record are blanked before anything reads them. Fields
                ' with ADO type 202 (adVarWChar, a Unicode string) get an empty string and every
                ' other type gets 0. The assignments below then never receive DBNull, and the
                ' Update call later saves these replacements to the record.
                For K As Integer = 0 To ProSinMdl01.Rs2.Fields.Count() - 1
                    If IsDBNull(ProSinMdl01.Rs2.Fields(K).Value) = True Then
                        If ProSinMdl01.Rs2.Fields(K).Type = 202 Then
                            ProSinMdl01.Rs2.Fields(K).Value = ""
                        Else
                            ProSinMdl01.Rs2.Fields(K).Value = 0
                        End If
                    End If
                Next K
                ExpTableStru.PINO = ProSinMdl01.Rs2.Fields("PINUMBER").Value
                ExpTableStru.MCSODR = ProSinMdl01.Rs2.Fields("CSODR").Value
                ExpTableStru.MCSTM = ProSinMdl01.Rs2.Fields("TLE").Value
                ExpTableStru.MCNTY = ProSinMdl01.Rs2.Fields("COUNTRY").Value
                ExpTableStru.MQDLR = ProSinMdl01.Rs2.Fields("QDLR").Value
                ExpTableStru.MRATE = ProSinMdl01.Rs2.Fields("RATE").Value
                ExpTableStru.MQRAT = ProSinMdl01.Rs2.Fields("QRAT").Value
                ExpTableStru.MPUMK = ProSinMdl01.Rs2.Fields("PUMRK").Value
                ExpTableStru.MPTERM = ProSinMdl01.Rs2.Fields("PTERM").Value
                ExpTableStru.MPFT = ProSinMdl01.Rs2.Fields("QPFT").Value
                ExpTableStru.MDCI = ProSinMdl01.Rs2.Fields("AM").Value
                ExpTableStru.MCAC = ProSinMdl01.Rs2.Fields("QCAC").Value
                ExpTableStru.MFRT = ProSinMdl01.Rs2.Fields("FREIGHT").Value
                ExpTableStru.MINS = ProSinMdl01.Rs2.Fields("INSUR").Value
                ' An empty SHMK gets a default of "2" when Version is CN and "1" otherwise. The
                ' same value goes into both the record and FRTCAC. A non-empty SHMK is copied into
                ' FRTCAC unchanged.
                If Trim(ProSinMdl01.Rs2.Fields("SHMK").Value) = "" Then
                    If ProSinMdl01.Version = "CN" Then
                        ProSinMdl01.Rs2.Fields("SHMK").Value = "2"
                        ExpTableStru.FRTCAC = "2"
                    Else
                        ProSinMdl01.Rs2.Fields("SHMK").Value = "1"
                        ExpTableStru.FRTCAC = "1"
                    End If
                Else
                    ExpTableStru.FRTCAC = ProSinMdl01.Rs2.Fields("SHMK").Value
                End If
                ' Update saves the null replacements and any SHMK default to the record before the
                ' values are shown.
                ProSinMdl01.Rs2.Update()
                Text30.Text = ProSinMdl01.Rs2.Fields("PINUMBER").Value
                Text31.Text = ProSinMdl01.Rs2.Fields("TLE").Value
                ' MCSTM and MCNTY are set again here from the trimmed text-box values, replacing
                ' the untrimmed copies taken earlier.
                ExpTableStru.MCSTM = Trim(Text31.Text)
                Text32.Text = ProSinMdl01.Rs2.Fields("COUNTRY").Value
                ExpTableStru.MCNTY = Trim(Text32.Text)
                Text33.Text = ProSinMdl01.Rs2.Fields("DATE").Value
                Text34.Text = ProSinMdl01.Rs2.Fields("TERMS").Value
                Text35.Text = ProSinMdl01.Rs2.Fields("PTERM").Value
                Text36.Text = ProSinMdl01.Rs2.Fields("QDLR").Value
                Text37.Text = ProSinMdl01.Rs2.Fields("RATE").Value
                Text38.Text = ProSinMdl01.Rs2.Fields("QRAT").Value
                Text39.Text = ProSinMdl01.Rs2.Fields("FREIGHT").Value
                Text310.Text = ProSinMdl01.Rs2.Fields("INSUR").Value
                Text311.Text = ProSinMdl01.Rs2.Fields("AM").Value
                Text312.Text = ProSinMdl01.Rs2.Fields("QPFT").Value
                Text313.Text = ProSinMdl01.Rs2.Fields("QCAC").Value
                Text314.Text = ProSinMdl01.Rs2.Fields("MAKER").Value
                Text315.Text = ProSinMdl01.Rs2.Fields("KEYIN").Value
                Text316.Text = ProSinMdl01.Rs2.Fields("CUSTOMER").Value
                Text317.Text = ProSinMdl01.Rs2.Fields("ADDRESS").Value
                Text318.Text = ProSinMdl01.Rs2.Fields("CITY").Value
                Text319.Text = ProSinMdl01.Rs2.Fields("SHMK").Value
                Text321.Text = ProSinMdl01.Rs2.Fields("SHMK1").Value
                Text322.Text = ProSinMdl01.Rs2.Fields("SHMK2").Value
                Text323.Text = ProSinMdl01.Rs2.Fields("SHMK3").Value
                Text324.Text = ProSinMdl01.Rs2.Fields("SHMK4").Value
                Text325.Text = ProSinMdl01.Rs2.Fields("SHMK5").Value
                Text326.Text = ProSinMdl01.Rs2.Fields("SHMK6").Value
                Text327.Text = ProSinMdl01.Rs2.Fields("SHMK7").Value
                Text338.Text = ProSinMdl01.Rs2.Fields("SHMK8").Value
                Text329.Text = ProSinMdl01.Rs2.Fields("SHMK9").Value
                Text330.Text = ProSinMdl01.Rs2.Fields("SHMK10").Value
                ExpTableStru.MODDT = ProSinMdl01.Rs2.Fields("ODRDTE").Value
                ExpTableStru.MDLDT = ProSinMdl01.Rs2.Fields("DELDTE").Value
                ' SecondMenu is reached only after every field, including the order and delivery
                ' dates, has been copied.
                SecondMenu()
            End If
        End If
    End Sub
    Sub DeliveryListDoKinds()
        If ProSinMdl01.Para2 = "ADVISEAMD" Then

        End If
        If ProSinMdl01.Para2 = "ADVISEDEL" Then
            ' The answer is kept in ProSinMdl01.MsgResponse, and only Yes removes the current Rs1
            ' record.
            ProSinMdl01.MsgResponse = MsgBox("你確定要刪除這筆資料 [Y] 要刪, [N] 不要刪  !!", MsgBoxStyle.YesNo)
            If ProSinMdl01.MsgResponse = MsgBoxResult.Yes Then
                ProSinMdl01.Rs1.Delete(ADODB.AffectEnum.adAffectCurrent)
                ProSinMdl01.Rs1.Update()
            End If
            ' This runs whether or not the delete was confirmed. The list is redrawn starting from
            ' the record before the current one, or from the first record when none is before it.
            ProSinMdl01.Rs1.MovePrevious()
            If ProSinMdl01.Rs1.BOF Then
                ProSinMdl01.Rs1.MoveFirst()
            End If
            ' The PINUMBER and FCTY of the record now current become the page start. BeginShow is
            ' set to N before DeliveryListShow redraws the list.
            PageBeginItem = ProSinMdl01.Rs1.Fields("PINUMBER").Value
            PageBeginItem2 = ProSinMdl01.Rs1.Fields("FCTY").Value
            BeginShow = "N"
            DeliveryListShow()
        End If
        If ProSinMdl01.Para2 = "ADVISEXLS" Or ProSinMdl01.Para2 = "ADVISEPRT" Then
            ' Dir with the Directory attribute returns an empty string when the folder does not
            ' exist, so the folder is created only on first use.
            If Dir(Trim("C:\ADVFILE"), FileAttribute.Directory) = "" Then
                MkDir("C:\ADVFILE")
            End If
            ' The print and end buttons are hidden while the P/I entry prompt is on screen.
            CmdPrt.Visible = False
            CmdEnd.Visible = False

            Label20.Visible = True
            ' Design positions are scaled by ScrRate for vertical values and ScrRate2 for
            ' horizontal ones. With ScrRate 0.25, a top of 4000 becomes 1000. The label spans 0 to
            ' 6000, so the input box placed at 6000 sits on the same row just to its right.
            Label20.Top = 4000 * ProSinMdl01.ScrRate
            Label20.Left = 0 * ProSinMdl01.ScrRate2
            Label20.Height = 300 * ProSinMdl01.ScrRate
            Label20.Width = 6000 * ProSinMdl01.ScrRate2
            Label20.RightToLeft = RightToLeft.Yes
            Label20.Text = "請將要寄或轉出貨通知的 P/I 輸入, 按 ENTER 鍵 !"

            Text20.Visible = True
            Text20.Top = 4000 * ProSinMdl01.ScrRate
            Text20.Left = 6000 * ProSinMdl01.ScrRate2
            Text20.Height = 300 * ProSinMdl01.ScrRate
            Text20.Width = 2500 * ProSinMdl01.ScrRate2
            ' The entry box takes at most 14 characters and is cleared and focused so typing can
            ' start at once.
            Text20.MaxLength = 14
            Text20.Text = ""
            Text20.Focus()

            ' The two instruction labels sit 300 units apart at 4500 and 4800, below the prompt
            ' row, and run across 9600 units of width.
            LblExp0.Visible = True
            LblExp0.Top = 4500 * ProSinMdl01.ScrRate
            LblExp0.Left = 0 * ProSinMdl01.ScrRate2
            LblExp0.Height = 300 * ProSinMdl01.ScrRate
            LblExp0.Width = 9600 * ProSinMdl01.ScrRate2
            LblExp0.Text = "你可以輸入多張要摧貨的訂單 ! 每輸入一張 P/I, 系統就會暫存起來 ! 然後將輸入欄變成空白 ! 等妳"

            LblExp1.Visible = True
            LblExp1.Top = 4800 * ProSinMdl01.ScrRate
            LblExp1.Left = 0 * ProSinMdl01.ScrRate2
            LblExp1.Height = 300 * ProSinMdl01.ScrRate
            LblExp1.Width = 9600 * ProSinMdl01.ScrRate2
            LblExp1.Text = "輸入下一張要摧貨的訂單 ! 要開始作業時, 讓輸入攔空白, 按 ENTER 鍵, 系統就會開始處理 !! "

        End If
    End Sub

End Class
