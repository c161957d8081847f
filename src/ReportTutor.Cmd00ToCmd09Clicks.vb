' Handles the command buttons and grid clicks of a quotation and order item editor. Cmd00 through
' Cmd05 read the mode in Para (ODAM, QTAM and related codes), set the matching operation code in
' both Para2 and OperMode, then call a loader or close this form and open a print or Excel form.
' Delete and insert in order modes first scan Rs1 for shipped quantities. Cmd07 lays out a from/to
' entry row, and Cmd09 saves the worksheet entry to Rs9, copies its price into Rs8 and then closes
' Rs8.
Imports ADODB
Partial Public Class ReportTutor
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Compared against 1 through 15 in TxtRMouseMove.
    ''' </summary>
    Dim T2 As Integer
    ''' <summary>
    ''' Holds "" or "NOTZERO", the result of the shipped-quantity scan in Cmd02 and Cmd03.
    ''' </summary>
    Dim VOTP1 As Object
    ''' <summary>
    ''' Set to "2" by Cmd08 just before WorkSheetItemFind runs.
    ''' </summary>
    Dim WkTrns As String

    Public Sub TxtRMouseMove()
        ' J9 runs from 0 to ShowColum inclusive, so ShowColum = 3 gives four passes, each testing
        ' T2 against 1 through 15 in turn.
        For J9 As Double = 0 To ShowColum
            If T2 = 1 Then
            Else
            End If
            If T2 = 2 Then
            Else
            End If
            If T2 = 3 Then
            Else
            End If
            If T2 = 4 Then
            Else
            End If
            If T2 = 5 Then
            Else
            End If
            If T2 = 6 Then
            Else
            End If
            If T2 = 7 Then
            Else
            End If
            If T2 = 8 Then
            Else
            End If
            If T2 = 9 Then
            Else
            End If
            If T2 = 10 Then
            Else
            End If
            If T2 = 11 Then
            Else
            End If
            If T2 = 12 Then
            Else
            End If
            If T2 = 13 Then
            Else
            End If
            If T2 = 14 Then
            Else
            End If
            If T2 = 15 Then
            End If
        Next
    End Sub

    Private Sub DGd1_MouseClick(sender As Object, e As MouseEventArgs) Handles DGd1.MouseClick
        ' The key comes from column 0 of the current row and goes into TxtNbr0 before the grid is
        ' cleared. ODQTRCD reloads through LodQtRcdSeek, and ODAM or QTAM reload through
        ' LodQtItemSeek. A blank key leaves the grid untouched.
        If TxtR1Show = "ODQTRCD" Then
            TxtNbr0.Text = DGd1.Item(0, DGd1.CurrentRow.Index).Value
            If Trim(TxtNbr0.Text) <> "" Then
                DGd1.Rows.Clear()
                LodQtRcdSeek()
            End If
        ElseIf TxtR1Show = "ODAM" Or TxtR1Show = "QTAM" Then
            TxtNbr0.Text = DGd1.Item(0, DGd1.CurrentRow.Index).Value
            If Trim(TxtNbr0.Text) <> "" Then
                DGd1.Rows.Clear()
                LodQtItemSeek()
            End If
        End If
    End Sub

    Private Sub DGd1_GotFocusOLD(sender As Object, e As EventArgs)
        If TutorStatus = "Y" Or TutorStatus = "X" Then
            If TxtR1Show = "ODQTRCD" Then
            End If

            If TxtR1Show = "ODAM" Or TxtR1Show = "QTAM" Then
                If ReportTurn = 2 Then
                End If
            End If

        End If
    End Sub

    Private Sub Cmd00_Click1(sender As Object, e As EventArgs) Handles Cmd00.Click
        ' CSDO and ALLDO are cleared at the start of each of the Cmd00 to Cmd05 handlers.
        CSDO = ""
        ALLDO = ""
        If Para = "ODAM" Or Para = "QTAM" Then
            Para2 = "AD"
            OperMode = "AD"
            ControlHide()
            ' Rs1 is requeried before the index is set, so MoveLast lands on the last row in
            ' ITMREC order before LOdrQtNbrAdd runs.
            Rs1.Requery()
            Rs1.Index = "ITMREC"
            Rs1.MoveLast()
            LOdrQtNbrAdd()
        End If
    End Sub

    Private Sub Cmd01_Click(sender As Object, e As EventArgs) Handles Cmd01.Click
        CSDO = ""
        ALLDO = ""

        If Para = "ODAM" Or Para = "QTAM" Then
            Para2 = "AM"
            OperMode = "AM"
            ' Only the modify command sets BeginShow to "Y"; delete and insert set it to "N".
            BeginShow = "Y"
            LodrQtItemShow()
        End If
    End Sub

    Private Sub Cmd02_Click(sender As Object, e As EventArgs) Handles Cmd02.Click
        CSDO = ""
        ALLDO = ""
        ' For order modes, Rs1 is scanned from its first row and the scan stops at the first
        ' TSHQTY above zero. With rows 0, 0, 5, the third row sets NOTZERO, so delete is refused
        ' and the mode falls back to AM with a warning.
        If Para = "ODAD" Or Para = "ODAM" Then
            VOTP1 = ""

            Rs1.MoveFirst()
            Do Until Rs1.EOF
                If Rs1("TSHQTY").Value > 0 Then
                    VOTP1 = "NOTZERO"
                    Exit Do
                End If
                Rs1.MoveNext()
            Loop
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

        ' Quotation modes skip the shipped check and go straight to DL.
        If Para = "QTAD" Or Para = "QTAM" Then
            Para2 = "DL"
            OperMode = "DL"
            BeginShow = "N"
        End If

        ' This call runs for every Para value. When Para matches neither group, Para2 and OperMode
        ' keep their earlier values.
        LodrQtItemShow()

    End Sub

    Private Sub Cmd03_Click(sender As Object, e As EventArgs) Handles Cmd03.Click
        CSDO = ""
        ALLDO = ""

        ' The outer test admits only ODAM and QTAM, so the inner order branch runs only for ODAM
        ' and the quotation branch only for QTAM.
        If Para = "ODAM" Or Para = "QTAM" Then
            If Para = "ODAD" Or Para = "ODAM" Then
                VOTP1 = ""

                Rs1.MoveFirst()
                Do Until Rs1.EOF
                    If Rs1("TSHQTY").Value > 0 Then
                        VOTP1 = "NOTZERO"
                        Exit Do
                    End If
                    Rs1.MoveNext()
                Loop
                ' The rule matches delete: any shipped row turns insert back into AM with a
                ' warning.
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

            If Para = "QTAD" Or Para = "QTAM" Then
                Para2 = "IN"
                OperMode = "IN"
                BeginShow = "N"
            End If

            LodrQtItemShow()

        End If
    End Sub

    Private Sub Cmd04_Click(sender As Object, e As EventArgs) Handles Cmd04.Click
        CSDO = ""
        ALLDO = ""
        If Para = "ODAM" Or Para = "QTAM" Then
            Para2 = "PR"
            OperMode = "PR"
            ' PIQT and PRTFORM are chosen by mode, PI/PIPRNT for orders and QT/QTPRNT for
            ' quotations. This form closes before ExpPiQtPrt is shown.
            ScreenTurns = "1"

            If Para = "ODAM" Then
                PIQT = "PI"
                PRTFORM = "PIPRNT"
                Me.Close()
                ExpPiQtPrt.Show()
            End If

            If Para = "QTAM" Then
                PIQT = "QT"
                PRTFORM = "QTPRNT"
                Me.Close()
                ExpPiQtPrt.Show()
            End If

        End If
    End Sub

    Private Sub Cmd05_Click(sender As Object, e As EventArgs) Handles Cmd05.Click
        CSDO = ""
        ALLDO = ""

        If Para = "ODAM" Or Para = "QTAM" Then
            ' MAUT = "1" blocks Excel export with a message. Any other value picks PIEXCEL or
            ' QTEXCEL and opens ExpPiQtP.
            If MAUT = "1" Then
                MsgBox("此功能專業版以上才有")
            Else
                If Para = "ODAM" Then
                    PIQT = "PI"
                    PRTFORM = "PIEXCEL"
                    Me.Close()
                    ExpPiQtP.Show()
                End If
                If Para = "QTAM" Then
                    PIQT = "QT"
                    PRTFORM = "QTEXCEL"
                    Me.Close()
                    ExpPiQtP.Show()
                End If
            End If
        End If

    End Sub

    Private Sub Cmd07_Click(sender As Object, e As EventArgs) Handles Cmd07.Click

        Label30.Visible = True
        ' Horizontal sizes scale by ScrRate2 and vertical ones by ScrRate, and each text box
        ' starts where its label ends. Label30 sits 1250 units right of the form with a width of
        ' 800, so Text80 begins at Me.Left + 2050·ScrRate2.
        Label30.Left = Me.Left + ScrRate2 * 1250
        Label30.Top = ScrRate * 100
        Label30.Height = ScrRate * 300
        Label30.Width = ScrRate2 * 800
        Label30.Text = "從哪一筆刪"
        Text80.Visible = True
        Text80.Top = ScrRate * 100
        Text80.Left = Label30.Left + Label30.Width
        Text80.Height = ScrRate * 300
        Text80.Width = ScrRate2 * 1000
        ' Both range boxes start empty, and focus goes to Text80, the "from" entry.
        Text80.Text = ""

        Label31.Visible = True
        Label31.Left = Me.Left + ScrRate2 * 4000
        Label31.Top = ScrRate * 100
        Label31.Height = ScrRate * 300
        Label31.Width = ScrRate2 * 800
        Label31.Text = "到那一筆"
        Text81.Visible = True
        Text81.Top = ScrRate * 100
        Text81.Left = Label31.Left + Label31.Width
        Text81.Height = ScrRate * 300
        Text81.Width = ScrRate2 * 1000
        Text81.Text = ""

        Label32.Visible = True
        Label32.Left = Me.Left + ScrRate2 * 7000
        Label32.Top = ScrRate * 50
        Label32.Height = ScrRate * 500
        Label32.Width = ScrRate2 * 1800
        Label32.Text = "輸好後按 PageDown 鍵 !"

        Text80.Focus()


    End Sub

    Private Sub Cmd08_Click(sender As Object, e As EventArgs) Handles Cmd08.Click
        WkTrns = "2"
        ' Para3 = "WK" and WkTrns = "2" are set before the lookup runs.
        Para3 = "WK"
        WorkSheetItemFind()
    End Sub

    Private Sub Cmd09_Click(sender As Object, e As EventArgs) Handles Cmd09.Click
        'SAVE
        Rs9.Requery()
        ' Seek uses a composite key: MNBR plus the raw text of Text80.
        Rs9.Index = "NBRFCTY"
        Rs9.Seek(New Object() {MNBR, Text80.Text})

        ' An existing row only has NOWPRC changed, taken from Text82; its other fields are kept.
        If Rs9.EOF = False Then
            If IsNumeric(Text82.Text) Then
                Rs9.Fields("NOWPRC").Value = Text82.Text
                Rs9.Update()
            End If
        Else
            Rs9.AddNew()
            ' A new row first gets every field prefilled by ADO type. Type 202 (adVarWChar) gets
            ' "" and every other type gets 0, so fields not assigned below are not left null.
            For i As Integer = 0 To Rs9.Fields.Count - 1
                If Rs9.Fields(i).Type = 202 Then
                    Rs9.Fields(i).Value = ""
                Else
                    Rs9.Fields(i).Value = 0
                End If
            Next i
            ' The row takes the next counter value, and WksRec then advances to it. With WksRec =
            ' 7, the row gets ITMREC 8 and WksRec becomes 8.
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
            ' MEA is PACK divided by QNTY only when both are numeric and QNTY is not zero. For
            ' example, QNTY 12 and PACK 120 give MEA 10; otherwise MEA keeps its prefilled 0.
            If IsNumeric(Text84.Text) And IsNumeric(Text85.Text) Then
                If Text84.Text <> 0 Then
                    Rs9.Fields("MEA").Value = Text85.Text / Text84.Text
                End If
            End If
            If IsNumeric(Text82.Text) Then
                Rs9.Fields("NOWPRC").Value = Text82.Text
            End If
            Rs9.Update()
        End If

        ' MFA takes the trimmed Text80 before ConnFctyTbl is called. Rs8 is then requeried and
        ' sought on NBR = MNBR, and NOWPRC is updated only when Text82 is numeric.
        MFA = Trim(Text80.Text)
        ConnFctyTbl()

        Rs8.Requery()  'Reflacts Changes
        Rs8.Index = "NBR"
        Rs8.Seek(MNBR)

        If Rs8.EOF = False Then
            If IsNumeric(Text82.Text) Then
                Rs8.Fields("NOWPRC").Value = Text82.Text
                Rs8.Update()
            End If
        End If

        ' Both paths close Rs8 and set RsOp8 to "N", but Conn8 is closed only when GoVer is
        ' neither LOCAL nor AZURE.
        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
            Rs8.Close()
            Conn8.Close()
            RsOp8 = "N"
        Else
            Rs8.Close()
            RsOp8 = "N"
        End If


        ' The worksheet view is redrawn after both recordsets are written.
        WorkSheetBaseShow()
    End Sub


End Class
