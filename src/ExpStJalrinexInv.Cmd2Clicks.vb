' Button handlers for an invoice and packing-list form that branch on the mode in PIQT: "DOCA" and
' "INVEDIT" behave alike, while "PKGA" works on packing-list batch files. In the first two modes,
' Cmd21 and Cmd25 record which percentage is wanted in VOTP1, call CallFile, and show a label and
' a TextPcnt box asking for a plain number without a % sign. In PKGA mode, Cmd21 moves unshipped
' items to another batch through PkToPk. Cmd22 forces PKTRN and PKNO to batch 1 and then calls
' PkNoShipItemAllChange, which flips every record's OTR1 ship mark in that batch's Access file.
' Most finishing paths end with CloseRsConn and FormReNew, which reset the form.
Partial Public Class ExpStJalrinexInv
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set to "CBCPCNT" by Cmd21 or "INVPCNT" by Cmd25 just before CallFile; none of these handlers
    ''' reads it back.
    ''' </summary>
    Dim VOTP1 As Object
    Private Sub Cmd21_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cmd21.Click
        If PIQT = "DOCA" Then
            VOTP1 = "CBCPCNT"
            CallFile()
            Label10.Visible = True
            ' Vertical sizes scale by ScrRate and horizontal ones by ScrRate2. The label spans 0
            ' to 6000 units and the box starts at 6100, so both sit on one row at the same top.
            Label10.Top = ScrRate * 1000
            Label10.Left = 0
            Label10.Height = ScrRate * 400
            Label10.Width = ScrRate2 * 6000
            Label10.Text = "請輸入要以百分之多少來算報關價 ! 請輸數字, 不要 % 號 !"
            TextPcnt.Visible = True
            TextPcnt.Top = ScrRate * 1000
            TextPcnt.Left = ScrRate2 * 6100
            TextPcnt.Height = ScrRate * 400
            TextPcnt.Width = ScrRate2 * 1000
            ' The box is emptied so an earlier entry is not reused, and it gets focus so the user
            ' can type straight away.
            TextPcnt.Text = ""
            TextPcnt.Focus()
        End If

        If PIQT = "INVEDIT" Then
            VOTP1 = "CBCPCNT"
            CallFile()
            Label10.Visible = True
            Label10.Top = ScrRate * 1000
            Label10.Left = 0
            Label10.Height = ScrRate * 400
            Label10.Width = ScrRate2 * 6000
            Label10.Text = "請輸入要以百分之多少來算報關價 ! 請輸數字, 不要 % 號 !"
            TextPcnt.Visible = True
            TextPcnt.Top = ScrRate * 1000
            TextPcnt.Left = ScrRate2 * 6100
            TextPcnt.Height = ScrRate * 400
            TextPcnt.Width = ScrRate2 * 1000
            TextPcnt.Text = ""
            TextPcnt.Focus()
        End If

        If PIQT = "PKGA" Then
            PkBthChoose()
            PRTFORM = "PKBTH"
            ' The default target is one past OPKTRN. For example, OPKTRN 2 gives Str(3) = " 3"
            ' with a leading space, which the Trim on the input later removes.
            NewPkTrn = Str(OPKTRN + 1)
            Message = "您目前是做第 " & PKTRN & " 批,  系統內定將不出貨移到第 " & NewPkTrn & " 批, 您可於此改移到別批 !!"
            DefaultValue = NewPkTrn
            Title = "修改 PACKING LIST 資料表項目"
            Myvalue = InputBox(Message, Title, DefaultValue, ScrRate * 2500, ScrRate2 * 2500)
            NewPkTrn = Trim(Myvalue)
            ' An empty reply, which includes pressing Cancel on InputBox, changes nothing.
            If NewPkTrn <> "" Then
                If Trim(NewPkTrn) = PKTRN Then
                    MsgBox("您不能將不出貨移到您正在使用的這一批 !!!")
                Else
                    ' OrElse skips CDbl when the text is not numeric. With OPKTRN 2, "3" reaches
                    ' PkToPk but "4" is refused.
                    If Not IsNumeric(NewPkTrn) OrElse CDbl(NewPkTrn) > OPKTRN + 1 Then
                        MsgBox("最多只能移到第 " & OPKTRN + 1 & " 批 !!!")
                    Else
                        PkToPk()
                    End If
                End If
            End If
        End If

    End Sub
    Private Sub Cmd22_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cmd22.Click

        If PIQT = "DOCA" Then


        End If

        If PIQT = "INVEDIT" Then

        End If

        If PIQT = "PKGA" Then
            ' Batch 2 is checked only so the user can be warned that it exists; the flip itself is
            ' limited to batch 1.
            PKTRN = "2"
            PKNO = PKTRN & PINO
            If Trim(Dir(OPKDIR & PKNO & ".MDB")) <> "" Then
                MsgBox("此張 PACKING LIST 的目錄中有 " & PKNO & " 這張 PACKING !!! 也就是說有第二批 !! 出貨不出貨反向操作[限定第一批] !! 請注意 !!")
            End If
            ' PKNO is the batch number placed in front of PINO, so it is rebuilt here for batch 1
            ' before PkNoShipItemAllChange opens that file.
            PKTRN = "1"
            PKNO = PKTRN & PINO
            PkNoShipItemAllChange()
        End If

    End Sub

    Private Sub Cmd23_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cmd23.Click
        If PIQT = "DOCA" Then
        End If

        If PIQT = "INVEDIT" Then
        End If

        If PIQT = "PKGA" Then
        End If
    End Sub
    Private Sub Cmd24_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cmd24.Click

        If PIQT = "DOCA" Then
            ' In both document modes, Cmd24 sets PRTFORM to "INV" before calling CallFile.
            PRTFORM = "INV"
            CallFile()
        End If

        If PIQT = "INVEDIT" Then
            PRTFORM = "INV"
            CallFile()
        End If

        If PIQT = "PKGA" Then
        End If
    End Sub
    Private Sub Cmd25_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cmd25.Click

        If PIQT = "DOCA" Then
            ' Same prompt flow as Cmd21, but it asks for the percentage used for the negotiation
            ' price.
            VOTP1 = "INVPCNT"
            CallFile()
            Label10.Visible = True
            Label10.Top = ScrRate * 1000
            Label10.Left = 0
            Label10.Height = ScrRate * 400
            Label10.Width = ScrRate2 * 6000
            Label10.Text = "請輸入要以百分之多少來算押匯價 ! 請輸數字, 不要 % 號 !"
            TextPcnt.Visible = True
            TextPcnt.Top = ScrRate * 1000
            TextPcnt.Left = ScrRate2 * 6100
            TextPcnt.Height = ScrRate * 400
            TextPcnt.Width = ScrRate2 * 1000
            TextPcnt.Text = ""
            TextPcnt.Focus()
        End If

        If PIQT = "INVEDIT" Then
            VOTP1 = "INVPCNT"
            CallFile()
            Label10.Visible = True
            Label10.Top = ScrRate * 1000
            Label10.Left = 0
            Label10.Height = ScrRate * 400
            Label10.Width = ScrRate2 * 6000
            Label10.Text = "請輸入要以百分之多少來算押匯價 ! 請輸數字, 不要 % 號 !"
            TextPcnt.Visible = True
            TextPcnt.Top = ScrRate * 1000
            TextPcnt.Left = ScrRate2 * 6100
            TextPcnt.Height = ScrRate * 400
            TextPcnt.Width = ScrRate2 * 1000
            TextPcnt.Text = ""
            TextPcnt.Focus()
        End If

        If PIQT = "PKGA" Then
            ' In PKGA mode, Cmd25 closes the recordsets and resets the form instead of prompting.
            CloseRsConn()
            FormReNew()
        End If
    End Sub
    Private Sub Cmd29_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cmd29.Click
        If PIQT = "DOCA" Then
            CloseRsConn()
            FormReNew()
        End If

        If PIQT = "INVEDIT" Then
            CloseRsConn()
            FormReNew()
        End If

        If PIQT = "PKGA" Then
        End If

    End Sub

    ''' <summary>
    ''' Has no Handles clause. Only INVEDIT index 9 and PKGA index 5 do anything, closing and
    ''' resetting the form.
    ''' </summary>
    Private Sub Cmd2_Click(ByVal Index As Integer)
        If PIQT = "DOCA" Then
            If Index = 0 Then

            End If
            If Index = 1 Then

            End If
            If Index = 4 Then

            End If

            If Index = 5 Then
            End If

            If Index = 9 Then

            End If
        End If

        If PIQT = "INVEDIT" Then
            If Index = 0 Then

            End If
            If Index = 1 Then

            End If
            If Index = 4 Then

            End If

            If Index = 5 Then
            End If

            If Index = 9 Then
                CloseRsConn()
                FormReNew()
            End If
        End If

        If PIQT = "PKGA" Then
            If Index = 0 Then

            End If
            If Index = 1 Then

            End If
            If Index = 2 Then

            End If

            If Index = 5 Then
                CloseRsConn()
                FormReNew()
            End If
        End If

    End Sub
    Sub PkNoShipItemAllChange()
        ' Dir returns an empty string when the batch file is absent. In that case Rs2 and Conn2
        ' are closed, RsOp2 is set to "N", and the form is reset.
        If Trim(Dir(OPKDIR & PKNO & ".MDB")) = "" Then
            MsgBox("目前 PACKING LIST 的目錄中沒有 " & PKNO & " 這張 PACKING !!!")
            Rs2.Close()
            Conn2.Close()
            RsOp2 = "N"
            FormReNew()
            Exit Sub
        End If

        ' The trailing semicolon on Mdb1 separates the data source from the password part in the
        ' connection string that follows.
        Mdb1 = OPKDIR & PKNO & ".MDB;"
        SqlString1 = "TABLE1"

        Conn1 = New ADODB.Connection
        Rs1 = New ADODB.Recordset

        Conn1.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb1 & "Jet OLEDB:Database Password=" & PSWD & ";")

        ' ADO allows the Index property only with a server-side cursor on a table opened with
        ' adCmdTableDirect, so records are visited in ITMREC index order.
        Rs1.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        Rs1.Index = "ITMREC"
        Rs1.Open(SqlString1, Conn1, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
        RsOp1 = "Y"
        ' An empty table gives a message, then the routine closes everything and resets without
        ' prompting.
        If Rs1.RecordCount = 0 Then
            MsgBox("此張 PACKING LIST 沒有任何一筆資料 !!!!!!")
            CloseRsConn()
            FormReNew()
            Exit Sub
        End If                         'Rs1.RecordCount = 0


        HH1 = MsgBox("你確定要將 " & PKNO & " 的不出貨變成要出貨, 要出貨變成不出貨嗎 ?", vbYesNo)

        If HH1 = vbYes Then
            Rs1.MoveFirst()
            Do Until Rs1.EOF
                ' Trim makes a padded "*" count as marked. Any other value, including an empty
                ' one, becomes "*".
                If Trim(Rs1.Fields("OTR1").Value) = "*" Then
                    Rs1.Fields("OTR1").Value = ""
                Else
                    Rs1.Fields("OTR1").Value = "*"
                End If
                ' Each record is written before MoveNext. For example, marks "*", "", "*" become
                ' "", "*", "".
                Rs1.Update()
                Rs1.MoveNext()
            Loop
            MsgBox("已經反向操作完成了 !!")

            CloseRsConn()
            FormReNew()
            Exit Sub

        Else
            ' Choosing No leaves the data untouched, but the routine still closes the connection
            ' and resets the form.
            MsgBox("你選了 NO  沒動 !!!")
            CloseRsConn()
            FormReNew()
            Exit Sub
        End If

    End Sub
End Class
