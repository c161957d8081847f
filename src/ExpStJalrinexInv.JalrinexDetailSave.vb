' Holds part of a Windows form that edits and copies shipping records kept in ADO recordsets and
' module-level variables. JalrinexDetailSave writes the edited detail boxes to the current Rs1
' row. If the user agrees, it also writes them to the matching row of the per-PI recordset Rs11
' and to the AUTODATA table, then repositions Rs1 and redraws the list. LodrQtItmrecSeek lays out
' a one-line lookup prompt whose caption and input length depend on PRTFORM and ItmOrCsRec.
' ShippingDocRemarkCopy lays out four boxes (source PI and batch, target PI and batch). The click
' and key handlers keep T1 pointing at the active box, and CmdSave hands the four values to
' DoShpDocCopy through globals.
Partial Public Class ExpStJalrinexInv
    Inherits System.Windows.Forms.Form

    Public Sub JalrinexDetailSave()
        Rs1.Fields("CCDE").Value = Text10.Text
        Rs1.Fields("FBND").Value = Text11.Text
        Rs1.Fields("CBCNBR").Value = Text12.Text
        ' UPCBC is written only when the box parses as a number, so "12.5" stores 12.5 while "abc"
        ' or a blank leaves the field's old value in place.
        If IsNumeric(Text13.Text) = True Then
            Rs1.Fields("UPCBC").Value = CDbl(Text13.Text)
        End If
        Rs1.Fields("CUNIT").Value = Text14.Text
        Rs1.Fields("DESC1").Value = Text15.Text
        Rs1.Fields("DESC2").Value = Text16.Text
        Rs1.Update()
        ' These values are copied right after saving because Rs1 is requeried and moved to another
        ' row further down. MNBR, MDS1 and MDS2 are still needed afterwards for the AUTODATA
        ' update.
        MNBR = Rs1.Fields("NBR").Value
        MON = Rs1.Fields("OURNBR").Value
        MDS1 = Rs1.Fields("DESC1").Value
        MDS2 = Rs1.Fields("DESC2").Value
        ' The answer in HH1 controls all three DES1/DES2 writes in this method: on Rs1, on Rs11,
        ' and on AUTODATA.
        HH1 = MsgBox("JALRINEX 品名如要要灌進總檔時, 請輸入 Y ", MsgBoxStyle.YesNo)
        If HH1 = vbYes Then
            Rs1.Fields("DES1").Value = Text15.Text
            Rs1.Fields("DES2").Value = Text16.Text
            Rs1.Update()
        End If

        ' Outside the DOCA mode, the same edits are mirrored into the recordset that OpenInvEachPi
        ' opens. PINO, OTR5 and SRCN are placed in globals before that call, and SRCN becomes the
        ' Seek key MPIN.
        If PIQT <> "DOCA" Then
            OCMPI = Trim(Rs1.Fields("PINO").Value)
            CMPI = Trim(Rs1.Fields("PINO").Value)
            DEPTCODE = Trim(Rs1.Fields("OTR5").Value)
            MPIN = Rs1.Fields("SRCN").Value
            ' A blank PINO skips the whole mirror, including the close below. A zero MPIN opens
            ' and then closes the file without writing anything.
            If Trim(OCMPI) <> "" Then
                OpenInvEachPi()
                If MPIN <> 0 Then
                    Rs11.Seek(MPIN)
                    If Not Rs11.EOF Then
                        Rs11.Fields("CCDE").Value = Text10.Text
                        Rs11.Fields("FBND").Value = Text11.Text
                        Rs11.Fields("CBCNBR").Value = Text12.Text
                        If IsNumeric(Text13.Text) = True Then
                            Rs11.Fields("UPCBC").Value = CDbl(Text13.Text)
                        End If
                        Rs11.Fields("CUNIT").Value = Text14.Text
                        Rs11.Fields("DESC1").Value = Text15.Text
                        Rs11.Fields("DESC2").Value = Text16.Text
                        Rs11.Update()

                        If HH1 = vbYes Then
                            Rs11.Fields("DES1").Value = Text15.Text
                            Rs11.Fields("DES2").Value = Text16.Text
                            Rs11.Update()
                        End If
                    End If
                End If
                ' Rs11 and Conn11 are closed every time they were opened here, and RsOp11 is set
                ' to "N" to record that.
                Rs11.Close()
                Conn11.Close()
                RsOp11 = "N"
            End If
        End If

        ' Rs1 is requeried so the saved changes are visible, and then an index is chosen by mode.
        ' Both factory modes seek the pair (TxtNbr0, REC) and keep REC as BeginRecNo. Any other
        ' mode seeks on TxtNbr0 alone and leaves BeginRecNo unchanged.
        If ItmOrCsRec = "FCTYITMREC" Then
            Rs1.Requery()
            Rs1.Index = "FCTYITMREC"
            Rs1.Seek(New Object() {TxtNbr0.Text, REC})
            PageBeginItem = TxtNbr0.Text
            BeginRecNo = REC
        Else
            If ItmOrCsRec = "FCTY" Then
                Rs1.Requery()
                Rs1.Index = "FCTY"
                Rs1.Seek(New Object() {TxtNbr0.Text, REC})
                PageBeginItem = TxtNbr0.Text
                BeginRecNo = REC
            Else
                Rs1.Requery()
                Rs1.Index = "ITMREC"
                Rs1.Seek(TxtNbr0.Text)
                PageBeginItem = TxtNbr0.Text
            End If
        End If

        If HH1 = vbYes Then
            ' The AUTODATA connection is opened only once. RsOpAuto = "Y" keeps it open, so later
            ' saves reuse it.
            If RsOpAuto <> "Y" Then
                AdoAllFile()
                MdbAuto = OperDir & "ALLGROUP.MDB;"
                ConnAuto = New ADODB.Connection
                RsAuto = New ADODB.Recordset
                ' MdbAuto already ends with ";", so the password property is joined as a separate
                ' part of the connection string.
                ConnAuto.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" &
                 MdbAuto & "Jet OLEDB:Database Password=" & PSWD & ";")
                RsAuto.CursorLocation = 2
                SqlAuto = "AUTODATA"
                RsAuto.Index = "NBR"
                RsAuto.Open(SqlAuto, ConnAuto, 1, 3, ADODB.CommandTypeEnum.adCmdTable)
                RsOpAuto = "Y"
            End If
            ' A requery is done and the index is set again before seeking MNBR. If no AUTODATA row
            ' matches, the table is left untouched.
            RsAuto.Requery()
            RsAuto.Index = "NBR"
            RsAuto.Seek(MNBR)
            If Not RsAuto.EOF Then
                RsAuto.Fields("DES1").Value = MDS1
                RsAuto.Fields("DES2").Value = MDS2
                RsAuto.Update()
            End If
        End If
        Call LodrQtItemShowJALRINEX()
    End Sub
    ''' <summary>
    ''' The label sits at scaled row 300 and the input box sits to its right at column 6500. The
    ''' prompt text and MaxLength are set by PRTFORM and ItmOrCsRec: 8 characters for a factory
    ''' code, 5 for the other numbers. A PRTFORM value not listed here leaves the previous text and
    ''' length in place.
    ''' </summary>
    Public Sub LodrQtItmrecSeek()
        LblNbr1.Visible = True
        LblNbr1.AutoSize = True
        LblNbr1.Top = ScrRate * 300
        LblNbr1.Left = ScrRate2 * 0
        LblNbr1.Height = ScrRate * 300
        LblNbr1.Width = ScrRate2 * 6500
        If PRTFORM = "INV" Then
            If ItmOrCsRec = "BRCN" Then
                LblNbr1.Text = "請輸入索引號後, 按 ENTER 鍵 !  "
            Else
                LblNbr1.Text = "請輸入INVOICE 序號後, 按 ENTER 鍵 !  "
            End If
        End If
        If PRTFORM = "JALRINEX" Then
            If ItmOrCsRec = "FCTY" Or ItmOrCsRec = "FCTYITMREC" Then
                LblNbr1.Text = "請輸入工廠代碼後, 按 ENTER 鍵 !  "
            Else
                LblNbr1.Text = "請輸入 PI 序號後, 按 ENTER 鍵 !  "
            End If
        End If
        If PRTFORM = "PKAM" Then
            LblNbr1.Text = "請輸入 裝箱單 序號後, 按 ENTER 鍵 !  "
        End If
        TxtNbr5.Visible = True
        TxtNbr5.Top = ScrRate * 300
        TxtNbr5.Left = ScrRate2 * 6500
        TxtNbr5.Height = ScrRate * 300
        TxtNbr5.Width = ScrRate2 * 2000
        TxtNbr5.Text = ""
        If PRTFORM = "INV" Then
            TxtNbr5.MaxLength = 5
        End If
        If PRTFORM = "JALRINEX" Then
            If ItmOrCsRec = "FCTY" Or ItmOrCsRec = "FCTYITMREC" Then
                TxtNbr5.MaxLength = 8
            Else
                TxtNbr5.MaxLength = 5
            End If
        End If
        If PRTFORM = "PKAM" Then
            TxtNbr5.MaxLength = 5
        End If
        TxtNbr5.Focus()
    End Sub

    Private Sub TxtNbr0_Click(sender As System.Object, e As System.EventArgs) Handles TxtNbr0.Click

    End Sub

    Public Sub ShippingDocRemarkCopy()
        Call ControlHide()
        ' The window title shows whether the copy runs in combined (CMB) or single-batch mode.
        If PIQT = "CMB" Then
            Me.Text = " 裝船附註條件 COPY [ 合  併 ] ! "
        Else
            Me.Text = " 裝船附註條件 COPY [ 單  批 ] ! "
        End If

        Label10.Visible = True
        Label10.Top = ScrRate * 500
        Label10.Left = ScrRate2 * 500
        Label10.Height = ScrRate * 300
        Label10.Width = ScrRate2 * 5000
        Label10.Text = "你要將那批的裝船條件資料COPY道別批, 請輸入P/I 號及批次 !"
        Text30.Visible = True
        Text30.Top = Label10.Top
        ' Each box is placed from its neighbour. With a label at 500 and width 5000, Text30 starts
        ' at 5500 and Text31 starts at 5500 + 1500 + 50 = 7050, all scaled by ScrRate2.
        Text30.Left = Label10.Left + Label10.Width
        Text30.Height = Label10.Height
        Text30.Width = ScrRate2 * 1500
        Text30.Text = ""
        Text30.MaxLength = 14
        Text31.Visible = True
        Text31.Top = Label10.Top
        Text31.Left = Text30.Left + Text30.Width + ScrRate2 * 50
        Text31.Height = Label10.Height
        Text31.Width = ScrRate2 * 300
        Text31.Text = ""
        Text31.MaxLength = 2

        Label11.Visible = True
        Label11.Top = ScrRate * 1000
        Label11.Left = ScrRate2 * 500
        Label11.Height = ScrRate * 300
        Label11.Width = ScrRate2 * 5000
        Label11.Text = "要COPY到那批去, 請輸入P/I 號及批次 !"
        Text32.Visible = True
        Text32.Top = Label11.Top
        Text32.Left = Label11.Left + Label10.Width
        Text32.Height = Label11.Height
        Text32.Width = ScrRate2 * 1500
        Text32.Text = ""
        Text32.MaxLength = 14
        Text33.Visible = True
        Text33.Top = Label11.Top
        Text33.Left = Text31.Left + Text31.Width + ScrRate2 * 50
        Text33.Height = Label11.Height
        Text33.Width = ScrRate2 * 300
        Text33.Text = ""
        Text33.MaxLength = 2

        CmdSave.Visible = True
        CmdSave.Top = Label11.Top + ScrRate * 1000
        CmdSave.Left = ScrRate2 * 500
        CmdSave.Height = ScrRate * 400
        CmdSave.Width = ScrRate2 * 8600
        CmdSave.Text = "輸好後請點此按鈕開始做 !!"

        Text30.Focus()
    End Sub

    Private Sub Text30_Click(sender As System.Object, e As System.EventArgs) Handles Text30.Click
        ' Each click stores the index of its box in T1, so the shared key handler knows where
        ' focus currently is.
        T1 = 0
    End Sub
    Private Sub Text31_Click(sender As System.Object, e As System.EventArgs) Handles Text31.Click
        T1 = 1
    End Sub
    Private Sub Text32_Click(sender As System.Object, e As System.EventArgs) Handles Text32.Click
        T1 = 2
    End Sub
    Private Sub Text33_Click(sender As System.Object, e As System.EventArgs) Handles Text33.Click
        T1 = 3
    End Sub
    ''' <summary>
    ''' Enter or Down moves focus to the box named "Text3" plus T1 + 1, wrapping from Text33 back to
    ''' Text30. Up moves back one box and stops at Text30. For example, T1 = 3 followed by Enter
    ''' gives Text30 with T1 = 0.
    ''' </summary>
    Private Sub Text30_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles Text33.KeyDown, Text32.KeyDown, Text31.KeyDown, Text30.KeyDown
        T1 = T1
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If T1 < 3 Then
                Me.Controls("Text3" & CStr(T1 + 1)).Focus()
                T1 = T1 + 1
            Else
                Text30.Focus()
                T1 = 0
            End If
        End If
        If e.KeyCode = Keys.Up Then
            If T1 > 0 Then

                Me.Controls("Text3" & CStr(T1 - 1)).Focus()
                T1 = T1 - 1
            Else
                Text30.Focus()
                T1 = 0
            End If
        End If

    End Sub

    ''' <summary>
    ''' The copy runs only when all four trimmed boxes are non-blank. The source (Text30 and Text31)
    ''' goes to OPINO and OPKTRN, and the target (Text32 and Text33) goes to PINO and PKTRN, before
    ''' DoShpDocCopy is called. Otherwise a message is shown and FormReNew is called.
    ''' </summary>
    Private Sub CmdSave_Click1(sender As System.Object, e As System.EventArgs) Handles CmdSave.Click
        If Trim(Text30.Text) <> "" And Trim(Text31.Text) <> "" And Trim(Text32.Text) <> "" And Trim(Text33.Text) <> "" Then
            PKTRN = Trim(Text33.Text)
            OPKTRN = Trim(Text31.Text)
            PINO = Trim(Text32.Text)
            OPINO = Trim(Text30.Text)
            DoShpDocCopy()
        Else
            MsgBox("4 個欄位都必須填 !!! 資料不全 !! 沒做 !!")
            FormReNew()
        End If
    End Sub

End Class
