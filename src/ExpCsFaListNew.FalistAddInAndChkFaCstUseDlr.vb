' Imports factory records from a second Access database into the factory table held open in Rs1,
' and sets up the screen where a factory's quote currency, volume unit and short name are entered.
' FalistAddInAO and FctyEmailAddIn both open a source table through Conn11 and Rs11, walk it row
' by row, look each CODE up in Rs1 through its CODE index and write changes. Each then closes both
' connections, reports completion, closes the form and shows EXPALL. Pressing Enter or Page Down
' in TextMfaCode stores the code in MFA and OMFA, calls CallRs1File and then ChkFaCstUseDlr. That
' last call lays out the prompts, and the private fields pick the prompt wording and the starting
' values.
Partial Public Class ExpCsFaListNew
    Inherits System.Windows.Forms.Form

    Private OMFA As String
    Private FalistHaveMfa As String
    Private FaSnme As String
    Private OldMfaDlr As String
    Private OldMfaMea As String
    Private DlrSet As String
    Private MeaSet As String

    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label

    ''' <summary>
    ''' Adds only those source factories whose CODE is not yet in Rs1; existing rows are left
    ''' unchanged. Rs1 and Conn1 must already be open on a table with a CODE index, because both are
    ''' used and then closed here.
    ''' </summary>
    Public Sub FalistAddInAO()
        Mdb11 = "C:\AO\FCTYLIST1.MDB;"
        SqlString11 = "FCTYLIST"
        Conn11 = New ADODB.Connection
        Rs11 = New ADODB.Recordset
        Conn11.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb11 & "Jet OLEDB:Database Password=" & ";")
        Rs11.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        Rs11.Open(SqlString11, Conn11, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
        RsOp11 = "Y"
        Rs11.MoveFirst()
        Do While Not Rs11.EOF
            If Not IsDBNull(Rs11.Fields("CODE").Value) Then
                MNBR = Trim(Rs11.Fields("CODE").Value)
                If Trim(MNBR) <> "" Then
                    ' Rs1 is refreshed before every lookup. Because a newly added row is saved
                    ' before the next source row is read, a CODE that appears twice in the source
                    ' is added only once.
                    Rs1.Requery()
                    ' ADO Seek works only after Index is set, so the index is assigned again
                    ' before each Seek.
                    Rs1.Index = "CODE"
                    Rs1.Seek(MNBR, ADODB.SeekEnum.adSeekFirstEQ)
                    If Rs1.EOF Then
                        Rs1.AddNew()
                        ' The new row is first filled with "" for wide-text columns and 0 for all
                        ' other columns, then saved. The real values are copied over it
                        ' afterwards, so any column the source lacks keeps a blank or zero.
                        For I As Integer = 0 To Rs1.Fields.Count - 1
                            If Rs1.Fields(I).Type = ADODB.DataTypeEnum.adVarWChar Then
                                Rs1.Fields(I).Value = ""
                            Else
                                Rs1.Fields(I).Value = 0
                            End If
                        Next I
                        Rs1.Update()
                        If Not IsDBNull(Rs11.Fields("CODE").Value) Then
                            Rs1.Fields("CODE").Value = Trim(Rs11.Fields("CODE").Value)
                        End If
                        If Not IsDBNull(Rs11.Fields("NAME").Value) Then
                            Rs1.Fields("NAME").Value = Trim(Rs11.Fields("NAME").Value)
                            ' The short name is the first two characters of the trimmed name. For
                            ' example, "ABCDEF" gives "AB".
                            Rs1.Fields("SNME").Value = Mid(Trim(Rs11.Fields("NAME").Value), 1, 2)
                        End If
                        Me.Text40.Text = ""
                        Me.Text41.Text = ""
                        If Not IsDBNull(Rs11.Fields("TEL1").Value) Then
                            Rs1.Fields("TEL1").Value = Trim(Rs11.Fields("TEL1").Value)
                        End If
                        If Not IsDBNull(Rs11.Fields("TEL2").Value) Then
                            Rs1.Fields("TEL2").Value = Trim(Rs11.Fields("TEL2").Value)
                        End If
                        If Not IsDBNull(Rs11.Fields("FAX1").Value) Then
                            Rs1.Fields("FAX1").Value = Trim(Rs11.Fields("FAX1").Value)
                        End If
                        If Not IsDBNull(Rs11.Fields("EMAIL1").Value) Then
                            Rs1.Fields("EMAIL1").Value = Trim(Rs11.Fields("EMAIL1").Value)
                        End If

                        Rs1.Update()
                        Me.Text40.Text = ""
                        Me.Text41.Text = ""
                    End If
                End If
                ' Both branches advance the cursor, so a row with a null CODE is skipped instead
                ' of looping forever.
                Rs11.MoveNext()
            Else
                Rs11.MoveNext()
            End If
        Loop
        Rs1.Close()
        Conn1.Close()
        RsOp1 = "N"
        Rs11.Close()
        Conn11.Close()
        RsOp11 = "N"
        MsgBox("finished !!!!!", MsgBoxStyle.OkOnly)
        Me.Close()
        EXPALL.Show()
    End Sub


    ''' <summary>
    ''' Fills EMAIL1 for factories that already exist in Rs1. It reads the Sheet1 table of DB2.MDB
    ''' under OFctyDir, opened with PSWD.
    ''' </summary>
    Public Sub FctyEmailAddIn()
        Mdb11 = OFctyDir & "DB2.MDB;"
        SqlString11 = "Sheet1"
        Conn11 = New ADODB.Connection
        Rs11 = New ADODB.Recordset
        Conn11.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb11 & "Jet OLEDB:Database Password=" & PSWD & ";")
        Rs11.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        Rs11.Open(SqlString11, Conn11, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
        RsOp11 = "Y"
        ' The guard keeps MoveFirst from running on an empty table, and the loop then ends at
        ' once.
        If Not Rs11.EOF Then Rs11.MoveFirst()
        Do While Not Rs11.EOF
            ' A source row is used only when both CODE and EMAIL1 are non-null. Any other row is
            ' passed over.
            If Not IsDBNull(Rs11.Fields("CODE").Value) And Not IsDBNull(Rs11.Fields("EMAIL1").Value) Then
                MNBR = Trim(Rs11.Fields("CODE").Value)
                If Trim(MNBR) <> "" Then
                    Rs1.Requery()
                    Rs1.Index = "CODE"
                    Rs1.Seek(MNBR, ADODB.SeekEnum.adSeekFirstEQ)
                    If Not Rs1.EOF Then
                        ' Only a null or blank EMAIL1 is filled. An existing address is never
                        ' overwritten.
                        If IsDBNull(Rs1.Fields("EMAIL1").Value) OrElse Trim(Rs1.Fields("EMAIL1").Value) = "" Then
                            Rs1.Fields("EMAIL1").Value = Trim(Rs11.Fields("EMAIL1").Value)
                            Rs1.Update()
                        End If
                    End If
                End If
                Rs11.MoveNext()
            Else
                Rs11.MoveNext()
            End If
        Loop
        Rs1.Close()
        Conn1.Close()
        RsOp1 = "N"
        Rs11.Close()
        Conn11.Close()
        RsOp11 = "N"
        MsgBox("finished !!!!!", MsgBoxStyle.OkOnly)
        Me.Close()
        EXPALL.Show()
    End Sub

    Private Sub TextMfaCode_KeyDown1(sender As Object, e As KeyEventArgs) Handles TextMfaCode.KeyDown
        ' Keys.Next is the Page Down key, so either Enter or Page Down confirms the code.
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Next Then
            If Trim(Me.TextMfaCode.Text) <> "" Then
                WCStr = Trim(Me.TextMfaCode.Text)
                WildChrChk()
                ' When WildChrChk leaves WCChk as "R", the box takes NewStr before the code is
                ' stored, so MFA and OMFA hold the replaced text.
                If WCChk = "R" Then
                    MsgBox("你在編 工廠代碼 時使用了 ~!@#$%^&*...等通用符號, 已經被改成 - 了 !!", MsgBoxStyle.OkOnly)
                    Me.TextMfaCode.Text = NewStr
                End If
                MFA = Trim(Me.TextMfaCode.Text)
                OMFA = Trim(Me.TextMfaCode.Text)
                CallRs1File()
                ChkFaCstUseDlr()
            Else
                ' An empty code ends the entry: the form closes and EXPALL is shown again.
                MsgBox("你沒有輸入工廠代碼 !!!", MsgBoxStyle.OkOnly)
                Me.Close()
                EXPALL.Show()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Lays out three explanation lines and three label and input-box pairs. Heights and vertical
    ''' positions scale by ScrRate, and widths by ScrRate2.
    ''' </summary>
    Public Sub ChkFaCstUseDlr()
        Call ControlHide()
        Me.CmdDo.Visible = False
        For I As Integer = 0 To 2
            Me.Controls("LblExp" & I).Visible = True
            ' Lines are spaced 300 units apart. With ScrRate 1, LblExp2 sits at 100 + 600 = 700.
            Me.Controls("LblExp" & I).Top = CDbl(ScrRate * 100) + (ScrRate * 300 * I)
            Me.Controls("LblExp" & I).Left = Me.Left + (ScrRate2 * 500)
            Me.Controls("LblExp" & I).Height = CDbl(ScrRate * 300)
            Me.Controls("LblExp" & I).Width = CDbl(ScrRate2 * 8500)
        Next I
        Me.LblExp0.Text = "1. 你可能向國外的工廠採購產品, 而這些工廠報給你的價錢不是用你本國的貨幣報的 !"
        Me.LblExp1.Text = "  那你就需要先設定這家工廠的報價貨幣 ! 以及他報給你的材積是用 CFT 的 或 CBM 的 !"
        Me.LblExp2.Text = "2. 至於貨幣及兌換率, 請先到主畫面 [系統] 中的 [多幣別...設定] 中去設定 !!"
        Me.Cmd015.Visible = True
        Me.Cmd015.Top = ScrRate * 6000
        Me.Cmd015.Left = Me.Left + (0)
        Me.Cmd015.Height = ScrRate * 600
        Me.Cmd015.Width = CDbl(ScrRate2 * 9600)
        Me.Cmd015.Text = "輸入完成後點此一下開始"
        ' In tutorial mode the pointer is moved onto Cmd015, and Timer1 is stopped with TimerClose
        ' set to "Y".
        If TutorStatus = "Y" Or TutorStatus = "X" Then
            Me.Cmd015.Text = "教學模式下看完後請點此一下開始"
            Me.Cmd015.Cursor = Cursors.Hand
            pt01 = New Point(Cmd015.Left + 200, Cmd015.Top + 10)
            pts1 = Me.PointToScreen(pt01)
            Screen1 = System.Windows.Forms.Screen.GetBounds(pts1)
            ' Absolute mouse_event coordinates run from 0 to 65535 across the screen. For example,
            ' X 960 on a 1920-wide screen gives 32767.5.
            x1 = pts1.X * 65535 / Screen1.Width
            y1 = pts1.Y * 65535 / Screen1.Height
            mouse_event(MOUSEEVENTF_MOVE Or MOUSEEVENTF_ABSOLUTE, x1, y1, 0, 0)
            Timer1.Stop()
            Timer1.Enabled = False
            TimerClose = "Y"
        End If

        Me.Label20.Visible = True
        Me.Label20.Top = Me.TextMfaCode.Top + (ScrRate * 1000)
        Me.Label20.Left = Me.Left + (ScrRate2 * 500)
        Me.Label20.Height = CDbl(ScrRate * 300)
        Me.Label20.Width = CDbl(ScrRate2 * 6000)
        ' DlrSet "N" and "NOTSAME" each choose their own text, and the NOTSAME text includes
        ' OldMfaDlr. Any other value gives the default wording. MeaSet and OldMfaMea work the same
        ' way for Label21.
        If DlrSet = "N" Then
            Me.Label20.Text = "此工廠尚未設定貨幣, 內定如右, 如果是用其他貨幣時, 可於此修改 !!"
        Else
            If DlrSet = "NOTSAME" Then
                Me.Label20.Text = "此工廠貨幣用 " & OldMfaDlr & ", 如果要用其他貨幣時, 可於此修改 !!!!"
            Else
                Me.Label20.Text = "此工廠內定貨幣如右, 如果是用其他貨幣時, 可於此修改 !!!!"
            End If
        End If

        Me.Label21.Visible = True
        Me.Label21.Top = Me.TextMfaCode.Top + (ScrRate * 1500)
        Me.Label21.Left = Me.Left + (ScrRate2 * 500)
        Me.Label21.Height = CDbl(ScrRate * 300)
        Me.Label21.Width = CDbl(ScrRate2 * 6000)
        If MeaSet = "N" Then
            Me.Label21.Text = "此工廠尚未設定材積, 內定如右, 1 是 CFT  2 是 CBM, 可於此修改 !!"
        Else
            If MeaSet = "NOTSAME" Then
                Me.Label21.Text = "此工廠材積用第 " & OldMfaMea & "種,  1 是 CFT  2 是 CBM, 可於此修改 !!"
            Else
                Me.Label21.Text = "此工廠材積計算方式右, 1 是 CFT  2 是 CBM, 可於此修改 !"
            End If
        End If

        Me.Text60.Visible = True
        ' Each input box sits just right of its label, with the same top and height. The rows are
        ' at TextMfaCode.Top plus 1000, 1500 and 2000 ScrRate units.
        Me.Text60.Left = Me.Label20.Left + Me.Label20.Width
        Me.Text60.Top = Me.Label20.Top
        Me.Text60.Height = Me.Label20.Height
        Me.Text60.Width = CDbl(ScrRate2 * 500)
        Me.Text60.Text = MfaDlr

        Me.Text61.Visible = True
        Me.Text61.Left = Me.Label21.Left + Me.Label21.Width
        Me.Text61.Top = Me.Label21.Top
        Me.Text61.Height = Me.Label21.Height
        Me.Text61.Width = CDbl(ScrRate2 * 500)
        Me.Text61.Text = MfaMea

        Me.Label22.Visible = True
        Me.Label22.Top = Me.TextMfaCode.Top + (ScrRate * 2000)
        Me.Label22.Left = Me.Left + (ScrRate2 * 500)
        Me.Label22.Height = CDbl(ScrRate * 300)
        Me.Label22.Width = CDbl(ScrRate2 * 6000)
        If FalistHaveMfa = "N" Then
            Me.Label22.Text = "此工廠還沒登記到工廠名錄中, 請輸入這工廠的簡名方便你記憶 !"
        Else
            Me.Label22.Text = "如果右邊是空白的話, 請輸入這工廠的簡名方便你記憶 !"
        End If
        Me.Text62.Visible = True
        Me.Text62.Left = Me.Label22.Left + Me.Label22.Width
        Me.Text62.Top = Me.Label22.Top
        Me.Text62.Height = Me.Label22.Height
        Me.Text62.Width = CDbl(ScrRate2 * 500)
        Me.Text62.Text = FaSnme
        ' The lengths are capped at 3 characters for the currency, 1 for the volume unit (1 for
        ' CFT, 2 for CBM) and 8 for the short name. Focus starts on the currency box.
        Me.Text60.MaxLength = 3
        Me.Text61.MaxLength = 1
        Me.Text62.MaxLength = 8
        Me.Text60.Focus()
    End Sub

End Class
