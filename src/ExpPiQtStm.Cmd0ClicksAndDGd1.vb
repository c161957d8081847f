' Handles the toolbar buttons and grid clicks on the item screen of the ExpPiQtStm form. Each
' command handler first clears CSDO and ALLDO, checks the shared Para value, and then sets the
' Para2, OperMode and BeginShow flags before it calls LodrQtItemShow. The print and Excel buttons
' instead set PIQT and PRTFORM, close this form and open a print form. Delete and insert first
' scan Rs1 for shipped quantities. Cmd07, Cmd08 and Cmd09 drive a worksheet flow that writes
' prices into Rs9 and the factory table Rs8.
Imports System.Data.OleDb
Imports ADODB
Imports Microsoft.Office.Interop
Imports JRO
Imports System.Drawing.Printing
Imports ADOX

Partial Public Class ExpPiQtStm
    Inherits System.Windows.Forms.Form

    Dim T2 As Integer
    ''' <summary>
    ''' Untyped flag that is reset to "" before each Rs1 scan and set to "NOTZERO" once a row with a
    ''' shipped quantity is found.
    ''' </summary>
    Dim VOTP1
    ''' <summary>
    ''' Set to "2" by Cmd08 before the worksheet item search runs.
    ''' </summary>
    Dim WkTrns As String

    Sub TxtRMouseMove()

        For ColIdx As Double = 0 To ShowColum
            If T2 = 1 Then

            End If
            If T2 = 2 Then

            End If
            If T2 = 3 Then

            End If
            If T2 = 4 Then

            End If
            If T2 = 5 Then

            End If
            If T2 = 6 Then

            End If
            If T2 = 7 Then

            End If
            If T2 = 8 Then

            End If
            If T2 = 9 Then

            End If
            If T2 = 10 Then

            End If
            If T2 = 11 Then

            End If
            If T2 = 12 Then

            End If
            If T2 = 13 Then

            End If
            If T2 = 14 Then

            End If
            If T2 = 15 Then
                Continue For
            End If
        Next

    End Sub

    Private Sub DGd1_MouseClickOLD(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)

        If TxtR1Show = "ODQTRCD" Then
            TxtNbr0.Text = DGd1.Item(0, DGd1.CurrentRow.Index).Value
            If Trim(TxtNbr0.Text) = "" Then
            Else
                DGd1.Rows.Clear()
                LodQtRcdSeek()
            End If
        Else
            If TxtR1Show = "ODAM" Or TxtR1Show = "QTAM" Then
                TxtNbr0.Text = DGd1.Item(0, DGd1.CurrentRow.Index).Value
                If Trim(TxtNbr0.Text) = "" Then
                Else
                    DGd1.Rows.Clear()
                    LodQtItemSeek()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Copies column 0 of the grid's current row into TxtNbr0. A blank value leaves the grid as it
    ''' is. Otherwise the grid is reloaded, through LodQtRcdSeek for "ODQTRCD" or through
    ''' LodQtItemSeek for "ODAM"/"QTAM". Any other TxtR1Show value does nothing.
    ''' </summary>
    Private Sub DGd1_CellMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DGd1.CellMouseClick


        If TxtR1Show = "ODQTRCD" Then
            TxtNbr0.Text = DGd1.Item(0, DGd1.CurrentRow.Index).Value
            If Trim(TxtNbr0.Text) = "" Then
            Else
                ' Rows are cleared first, so the grid then holds only what the seek routine loads.
                DGd1.Rows.Clear()
                LodQtRcdSeek()
            End If
        Else
            If TxtR1Show = "ODAM" Or TxtR1Show = "QTAM" Then
                TxtNbr0.Text = DGd1.Item(0, DGd1.CurrentRow.Index).Value
                If Trim(TxtNbr0.Text) = "" Then
                Else
                    DGd1.Rows.Clear()
                    LodQtItemSeek()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Add button (AD mode). Rs1 is requeried so that rows saved elsewhere are seen. It is then
    ''' positioned on the record that sorts last under the ITMREC index before LOdrQtNbrAdd runs.
    ''' </summary>
    Private Sub Cmd00_Click1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd00.Click
        CSDO = ""
        ALLDO = ""
        If Para = "ODAM" Or Para = "QTAM" Then
            Para2 = "AD"
            OperMode = "AD"
            ControlHide()

            Rs1.Requery() '按新增
            Rs1.Index = "ITMREC"
            Rs1.MoveLast()
            LOdrQtNbrAdd()

        End If

        Exit Sub
    End Sub

    ''' <summary>
    ''' Modify button. It is the only command here that sets BeginShow to "Y"; delete and insert set
    ''' it to "N".
    ''' </summary>
    Private Sub Cmd01_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd01.Click
        CSDO = ""
        ALLDO = ""
        If Para = "ODAM" Or Para = "QTAM" Then '按修改
            Para2 = "AM"
            OperMode = "AM"
            BeginShow = "Y"
            LodrQtItemShow()
        End If

        Exit Sub
    End Sub

    ''' <summary>
    ''' Delete button. In order modes (ODAD/ODAM), any Rs1 row with TSHQTY above zero blocks
    ''' deletion: the message says the order has already shipped, and the mode falls back to AM.
    ''' Quote modes go straight to DL. LodrQtItemShow runs in every case.
    ''' </summary>
    Private Sub Cmd02_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd02.Click
        CSDO = ""
        ALLDO = ""
        If Para = "ODAD" Or Para = "ODAM" Then '按刪除

            VOTP1 = ""
            ' When BOF and EOF are both true the recordset has no rows. The loop then ends at once
            ' and VOTP1 stays "", so deletion is allowed.
            If Not (Rs1.BOF And Rs1.EOF) Then Rs1.MoveFirst()
            While Rs1.EOF = False

                ' With TSHQTY values 0, 0, 5 the third row sets "NOTZERO" and the scan stops
                ' early.
                If Rs1.Fields("TSHQTY").Value > 0 Then
                    VOTP1 = "NOTZERO"
                    Exit While
                End If

                Rs1.MoveNext()
            End While

            If VOTP1 = "NOTZERO" Then
                MsgBox("此張訂單已經有出過貨了 !!  不能刪項了 !!")
                Para2 = "AM"
                OperMode = "AM"
                BeginShow = "N"
            Else
                Para2 = "DL"
                OperMode = "DL"
                BeginShow = "N"
            End If
        End If
        If Para = "QTAD" Or Para = "QTAM" Then '按刪除
            Para2 = "DL"
            OperMode = "DL"
            BeginShow = "N"
        End If

        LodrQtItemShow()
        Exit Sub
    End Sub

    ''' <summary>
    ''' Insert button, which acts only for ODAM or QTAM. For ODAM it runs the same shipped-quantity
    ''' scan as delete, and a blocked insert falls back to AM. For QTAM it goes to IN mode directly.
    ''' </summary>
    Private Sub Cmd03_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd03.Click
        CSDO = ""
        ALLDO = ""
        If Para = "ODAM" Or Para = "QTAM" Then
            If Para = "ODAD" Or Para = "ODAM" Then

                VOTP1 = ""
                Rs1.MoveFirst()
                While Rs1.EOF = False

                    If Rs1.Fields("TSHQTY").Value > 0 Then
                        VOTP1 = "NOTZERO"
                        Exit While
                    End If

                    Rs1.MoveNext()
                End While

                If VOTP1 = "NOTZERO" Then
                    MsgBox("此張訂單已經有出過貨了 !!  不能插項了 !!")
                    Para2 = "AM"
                    OperMode = "AM"
                    BeginShow = "N"

                Else
                    Para2 = "IN"
                    OperMode = "IN"
                    BeginShow = "N"
                End If
            End If

            If Para = "QTAD" Or Para = "QTAM" Then '按插項
                Para2 = "IN"
                OperMode = "IN"
                BeginShow = "N"
            End If
            LodrQtItemShow()
        End If

        Exit Sub
    End Sub

    ''' <summary>
    ''' Print button. It sets PR mode, sets ScreenTurns to "1" and picks the PI or QT layout through
    ''' PIQT and PRTFORM. This form closes before ExpPiQtPrt is shown, and those values are left in
    ''' shared state.
    ''' </summary>
    Private Sub Cmd04_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd04.Click
        CSDO = ""
        ALLDO = ""
        If Para = "ODAM" Or Para = "QTAM" Then '按印表
            Para2 = "PR"
            OperMode = "PR"
            ScreenTurns = "1"
            If Para = "ODAM" Then
                PIQT = "PI"
                PRTFORM = "PIPRNT"
                Close()
                ExpPiQtPrt.Show()
            End If
            If Para = "QTAM" Then
                PIQT = "QT"
                PRTFORM = "QTPRNT"
                Close()
                ExpPiQtPrt.Show()
            End If

        End If

        Exit Sub
    End Sub

    ''' <summary>
    ''' Excel output button. When MAUT is "1" a message says the feature needs the professional
    ''' edition or higher. Unlike Cmd04, it does not change Para2 or OperMode before it opens
    ''' ExpPiQtP.
    ''' </summary>
    Private Sub Cmd05_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd05.Click
        CSDO = ""
        ALLDO = ""
        If Para = "ODAM" Or Para = "QTAM" Then '按印表
            If MAUT = "1" Then
                MsgBox("此功能專業版以上才有")
            Else
                If Para = "ODAM" Then
                    PIQT = "PI"
                    PRTFORM = "PIEXCEL"
                    Close()
                    ExpPiQtP.Show()
                End If
                If Para = "QTAM" Then
                    PIQT = "QT"
                    PRTFORM = "QTEXCEL"
                    Close()
                    ExpPiQtP.Show()
                End If
            End If
        End If

        Exit Sub
    End Sub

    ''' <summary>
    ''' Shows the "from record / to record" inputs for a range deletion and a prompt to press
    ''' PageDown when done, then puts focus in the first box.
    ''' </summary>
    Private Sub Cmd07_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd07.Click
        Label30.Visible = True
        ' Horizontal values scale by ScrRate2 and vertical ones by ScrRate; with ScrRate2 = 1,
        ' Text80 starts at 2050, right after its label.
        Label30.Left = (ScrRate2 * 1250)
        Label30.Top = ScrRate * 100
        Label30.Height = ScrRate * 300
        Label30.Width = ScrRate2 * 800
        Label30.Text = "從哪一筆刪"

        Text80.Visible = True
        Text80.Top = ScrRate * 100
        Text80.Left = Label30.Left + Label30.Width
        Text80.Height = ScrRate * 300
        Text80.Width = ScrRate2 * 1000
        Text80.Text = ""

        Label31.Visible = True
        Label31.Left = (ScrRate2 * 4000)
        Label31.Top = ScrRate * 100
        Label31.Height = ScrRate * 300
        Label31.Width = ScrRate2 * 800
        Label31.Text = "到那一筆"

        Text81.Visible = True
        Text81.Top = ScrRate * 100
        ' With ScrRate2 = 1, Text81 starts at 4000 + 800 = 4800.
        Text81.Left = Label31.Left + Label31.Width
        Text81.Height = ScrRate * 300
        Text81.Width = ScrRate2 * 1000
        Text81.Text = ""

        Label32.Visible = True
        Label32.Left = (ScrRate2 * 7000)
        Label32.Top = ScrRate * 50
        Label32.Height = ScrRate * 500
        Label32.Width = ScrRate2 * 1800
        Label32.Text = "輸好後按 PageDown 鍵 !"

        Text80.Focus()

    End Sub

    ''' <summary>
    ''' Sets the worksheet markers (WkTrns "2", Para3 "WK") before WorkSheetItemFind runs.
    ''' </summary>
    Private Sub Cmd08_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd08.Click

        WkTrns = "2"
        Para3 = "WK"

        WorkSheetItemFind()


    End Sub


    ''' <summary>
    ''' Saves a price for one worksheet line. Rs9 is searched by MNBR plus the factory value in
    ''' Text80. A match only has its NOWPRC updated from Text83, when that is numeric. Without a
    ''' match a new row is built from the form's text boxes. The factory table record for MNBR then
    ''' gets Text82 as its price, and the worksheet view is refreshed.
    ''' </summary>
    Private Sub Cmd09_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd09.Click

        Rs9.Requery()
        Rs9.Index = "NBRFCTY"
        Rs9.Seek(New Object() {MNBR, Text80.Text}, ADODB.SeekEnum.adSeekFirstEQ)
        If Rs9.EOF = False Then
            If IsNumeric(Text83.Text) Then
                Rs9.Fields("NOWPRC").Value = Text83.Text
                Rs9.Update()
            End If
        Else
            Rs9.AddNew()
            ' Every column gets a default first: text columns ("adVarWChar") get "" and all others
            ' get 0. This leaves no column null before the named fields are filled.
            For I As Integer = 0 To Rs9.Fields.Count - 1
                If Rs9.Fields(I).Type = ADODB.DataTypeEnum.adVarWChar Then
                    Rs9.Fields(I).Value = ""
                Else
                    Rs9.Fields(I).Value = 0
                End If
            Next

            ' WksRec moves in step with the new ITMREC. For example, WksRec 7 gives ITMREC 8 and
            ' leaves WksRec at 8.
            Rs9.Fields("ITMREC").Value = WksRec + 1
            WksRec = WksRec + 1
            Rs9.Fields("NBR").Value = MNBR
            Rs9.Fields("OURNBR").Value = MON

            Rs9.Fields("PINBR").Value = Text12.Text
            Rs9.Fields("FCTYNBR").Value = Text13.Text
            Rs9.Fields("BRAND").Value = Text14.Text
            Rs9.Fields("MODELA").Value = Text15.Text
            Rs9.Fields("MODELB").Value = Text16.Text
            Rs9.Fields("YEA").Value = Text17.Text
            Rs9.Fields("UNIT").Value = Text86.Text
            Rs9.Fields("DES1").Value = Text121.Text
            Rs9.Fields("DES2").Value = Text122.Text
            Rs9.Fields("DES3").Value = Text123.Text
            Rs9.Fields("DES4").Value = Text124.Text
            Rs9.Fields("DES5").Value = Text125.Text
            Rs9.Fields("DES6").Value = Text126.Text
            Rs9.Fields("QNTY").Value = Text84.Text
            Rs9.Fields("PACK").Value = Text85.Text

            ' MEA is PACK divided by QNTY, so QNTY 4 and PACK 20 give 5. A zero or non-numeric
            ' quantity leaves MEA at its default of 0.
            If IsNumeric(Text84.Text) And IsNumeric(Text85.Text) Then
                If Text84.Text = 0 Then
                Else
                    Rs9.Fields("MEA").Value = CDbl(Text85.Text) / CDbl(Text84.Text)
                End If
            End If

            ' A new row takes its price from Text82, while the update path above uses Text83.
            If IsNumeric(Text82.Text) Then Rs9.Fields("NOWPRC").Value = Text82.Text
            Rs9.Update()

        End If

        ' MFA takes the trimmed factory value from Text80 before ConnFctyTbl is called.
        MFA = Trim(Text80.Text)
        ConnFctyTbl()
        Rs8.Requery()
        Rs8.Index = "NBR"
        Rs8.Seek(MNBR, ADODB.SeekEnum.adSeekFirstEQ)
        If Rs8.EOF = False Then
            If IsNumeric(Text82.Text) Then
                Rs8.Fields("NOWPRC").Value = Text82.Text
                Rs8.Update()
            End If
        End If

        ' Rs8 is always closed and RsOp8 is set to "N". Only when GoVer is neither "LOCAL" nor
        ' "AZURE" is Conn8 closed as well.
        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
            Rs8.Close()
            Conn8.Close()
            RsOp8 = "N"
        Else
            Rs8.Close()
            RsOp8 = "N"
        End If

        WorkSheetBaseShow()

    End Sub

End Class
