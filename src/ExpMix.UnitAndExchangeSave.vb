' Edits rows in Rs1 from this form: field captions, units and currency exchange rates. For units
' and rates, the AmdAdd routines fill and lay out the shared Label1x/Text1x controls, either blank
' when Para2 is "AD" or from the current Rs1 row otherwise. The matching Save routine hides those
' controls, seeks the key typed in Text10, adds or updates the row, and redisplays through the
' Show routine. OLDCODE carries the preferred-currency choice from Cmd016 to ExchangeSave, which
' then rewrites LOCDLR on every rate row and in the DISTLIST table.
Imports ADODB

Partial Public Class ExpMix
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Preferred-currency flag: "" means not chosen and "*" means the edited currency becomes the
    ''' preferred one. ExchangeAmdAdd clears it and Cmd016 toggles it.
    ''' </summary>
    Dim OLDCODE As String

    Public Sub FldsNameSave()
        ' Seek matches TxtNbr0.Text on the ITMREC index and leaves EOF True when no row has that
        ' key, so a missing key saves nothing but the list is still redisplayed.
        Rs1.Requery()
        Rs1.Index = "ITMREC"
        Rs1.Seek(TxtNbr0.Text)
        With Rs1
            If .EOF = False Then
                .Fields("CHTCHS").Value = Text10.Text
                .Fields("ENG").Value = Text11.Text
                .Update()
            End If
        End With

        BeginShow = "Y"
        TxtR1Show = "FLDSNAME"
        FldsNameShow()
    End Sub

    Public Sub UnitAmdAdd()
        ' Any Para2 other than "AD" loads UNIT and CUNIT from the row Rs1 currently points at, so
        ' Rs1 must already be positioned on the row being amended.
        If Para2 = "AD" Then
            Text10.Text = ""
            Text11.Text = ""
        Else
            With Rs1
                Text10.Text = .Fields("UNIT").Value
                Text11.Text = .Fields("CUNIT").Value
            End With
        End If
        ' Finds Label10/Text10 and Label11/Text11 by name. Rows start at 2500 and are 300 scaled
        ' units apart, so with ScrRate 1, K = 1 gives Top 2800. Each box starts 1500 scaled units
        ' right of its label, which is the label's width.
        For K As Integer = 0 To 1
            Controls("Label1" & K).Visible = True
            Controls("Label1" & K).Top = ScrRate * 2500 + ScrRate * K * 300
            Controls("Label1" & K).Left = Me.Left + ScrRate2 * 6000
            Controls("Label1" & K).Height = ScrRate * 300
            Controls("Label1" & K).Width = ScrRate2 * 1500
            Controls("Text1" & K).Visible = True
            Controls("Text1" & K).Top = Controls("Label1" & K).Top
            Controls("Text1" & K).Left = Me.Left + ScrRate2 * 7500
            Controls("Text1" & K).Height = ScrRate * 300
            Controls("Text1" & K).Width = ScrRate2 * 1200
        Next
        Label10.Text = "產品單位"
        Label11.Text = "報關單位"
        Text10.MaxLength = 5
        Text11.MaxLength = 5
        Text10.Focus()
    End Sub

    Public Sub UnitSave()
        Label10.Visible = False
        Label11.Visible = False
        Text10.Visible = False
        Text11.Visible = False
        If Para2 = "AD" Then
            ' A blank unit code adds nothing; Para2 still becomes "AM", so the amend block below
            ' runs and only redisplays.
            If Trim(Text10.Text) <> "" Then
                With Rs1
                    .Requery()
                    .Index = "UNIT"
                    .Seek(Text10.Text)
                    ' EOF after Seek means the code is new. An existing code is not added again
                    ' and falls through to the amend block.
                    If .EOF = True Then
                        .AddNew()
                        ' The new row is first saved with every field filled: type 202 (ADO
                        ' adVarWChar, a Unicode text column) gets an empty string and any other
                        ' type gets 0.
                        For I As Integer = 0 To .Fields.Count - 1
                            If .Fields(I).Type = 202 Then
                                .Fields(I).Value = ""
                            Else
                                .Fields(I).Value = 0
                            End If
                        Next I
                        .Update()
                        ' ITMREC is taken from the record count after the blank row is saved, so
                        ' with four rows already present the new row gets 5.
                        .Fields("ITMREC").Value = .RecordCount
                        .Fields("UNIT").Value = Text10.Text
                        .Fields("CUNIT").Value = Text11.Text
                        .Update()
                        ' Switching to "AM" here means the amend block after this one also runs:
                        ' it seeks the same unit, writes the same values and calls UnitShow a
                        ' second time.
                        Para2 = "AM"
                        .Requery()
                        .Index = "UNIT"
                        .Seek(Text10.Text)
                        PageBeginItem = .Fields("UNIT").Value
                        UnitShow()
                    Else
                        Para2 = "AM"
                        UnitShow()
                    End If
                End With
            Else
                Para2 = "AM"
                UnitShow()
            End If
        End If
        If Para2 = "AM" Then
            If Trim(Text10.Text) <> "" Then
                With Rs1
                    .Requery()
                    .Index = "UNIT"
                    .Seek(Text10.Text)
                    ' Only an existing code is changed. Because UNIT is the seek key, the write to
                    ' UNIT stores the value that was just looked up.
                    If .EOF = False Then
                        .Fields("UNIT").Value = Text10.Text
                        .Fields("CUNIT").Value = Text11.Text
                        .Update()
                        .Requery()
                        .Index = "UNIT"
                        .Seek(Text10.Text)
                        PageBeginItem = .Fields("UNIT").Value
                        UnitShow()
                    Else
                        UnitShow()
                    End If
                End With
            Else
                UnitShow()
            End If
        End If
    End Sub

    Sub ExchangeAmdAdd()
        ' Cleared on every open so that a preferred-currency choice does not carry over from an
        ' earlier edit.
        OLDCODE = ""
        If Para2 = "AD" Then
            Text10.Text = ""
            Text11.Text = ""
            Text12.Text = ""
        Else
            With Rs1
                Text10.Text = .Fields("DLR").Value
                Text11.Text = .Fields("RATE").Value
                Text12.Text = .Fields("DLRTITLE").Value
            End With
        End If
        For K As Integer = 0 To 2
            Controls("Label1" & K).Visible = True
            Controls("Label1" & K).Top = ScrRate * 2500 + ScrRate * K * 300
            Controls("Label1" & K).Left = Me.Left + ScrRate2 * 6000
            Controls("Label1" & K).Height = ScrRate * 300
            Controls("Label1" & K).Width = ScrRate2 * 1500
            Controls("Text1" & K).Visible = True
            Controls("Text1" & K).Top = Controls("Label1" & K).Top
            Controls("Text1" & K).Left = Me.Left + ScrRate2 * 7500
            Controls("Text1" & K).Height = ScrRate * 300
            Controls("Text1" & K).Width = ScrRate2 * 1200
        Next
        Label10.Text = "幣別代碼"
        ' The rate label embeds the current preferred currency code held in LocUseDolr.
        Label11.Text = "= " & LocUseDolr & " 多少"
        Label12.Text = "貨幣大寫"
        ' The code is limited to 3 characters, the rate to 7 and the title to 30.
        Text10.MaxLength = 3
        Text11.MaxLength = 7
        Text12.MaxLength = 30
        Cmd015.Visible = True
        ' Cmd015 sits 450 scaled units above the first label and Cmd016 sits 400 below the third.
        ' Both start at the label column.
        Cmd015.Top = Label10.Top - ScrRate * 450
        Cmd015.Left = Label11.Left
        Cmd015.Width = ScrRate2 * 3500
        Cmd015.Height = ScrRate * 400
        Cmd015.Text = "設好後請按 PageDown 鍵 或點此按鈕存檔"
        '設定為慣用幣別之按鈕(EXCHANGE OF AMEND)
        Cmd016.Visible = True
        Cmd016.ForeColor = Color.Blue
        Cmd016.Top = Label12.Top + ScrRate * 400
        Cmd016.Left = Label12.Left
        Cmd016.Width = ScrRate2 * 3500
        Cmd016.Height = ScrRate * 400
        Cmd016.Text = "要將此幣別設為慣用貨幣者, 請點此按鈕"
        Text10.Focus()
    End Sub

    Private Sub Cmd016_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cmd016.Click
        ' Toggles OLDCODE between "" and "*". The caption and colour follow the state, blue for
        ' off and red for on, and focus returns to Text10 in both cases.
        If OLDCODE = "" Then
            OLDCODE = "*"
            Cmd016.ForeColor = Color.Red
            Cmd016.Text = "已設為慣用貨幣, 要取消者, 請點此按鈕"
            Text10.Focus()
            Exit Sub
        End If
        OLDCODE = ""
        Cmd016.ForeColor = Color.Blue
        Cmd016.Text = "要將此幣別設為慣用貨幣者, 請點此按鈕"
        Text10.Focus()
    End Sub

    Private Sub Cmd015_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cmd015.Click
        ExchangeSave()
    End Sub

    Sub ExchangeSave()
        Label10.Visible = False
        Label11.Visible = False
        Label12.Visible = False
        Text10.Visible = False
        Text11.Visible = False
        Text12.Visible = False
        If Para2 = "AD" Then
            If Trim(Text10.Text) <> "" Then
                With Rs1
                    .Requery()
                    .Index = "DLR"
                    .Seek(Text10.Text)
                    ' A rate row is added only when the code is absent and Text11 is numeric. For
                    ' example, code "USD" with rate "abc" saves nothing and the editor just
                    ' switches to amend mode.
                    If .EOF = True AndAlso IsNumeric(Text11.Text) Then
                        .AddNew()
                        For I As Integer = 0 To .Fields.Count - 1
                            If .Fields(I).Type = 202 Then
                                .Fields(I).Value = ""
                            Else
                                .Fields(I).Value = 0
                            End If
                        Next I
                        .Update()
                        .Fields("ITMREC").Value = .RecordCount
                        .Fields("DLR").Value = Text10.Text
                        .Fields("RATE").Value = CDbl(Text11.Text)
                        ' LOCDLR first gets the current preferred currency; the preferred-currency
                        ' pass below overwrites it when OLDCODE is "*".
                        .Fields("SETDATE").Value = Today
                        .Fields("LOCDLR").Value = LocUseDolr
                        .Fields("DLRTITLE").Value = Text12.Text
                        .Update()
                        '以下為設定為慣用幣
                        If OLDCODE = "*" Then
                            .MoveFirst()
                            Do While .EOF <> True
                                .Fields("LOCDLR").Value = Text10.Text
                                .Update()
                                If .Fields("DLR").Value = Text10.Text Then
                                    .Fields("RATE").Value = 1
                                    .Update()
                                End If
                                .MoveNext()
                            Loop
                            Call AmdDistLocUseDlr()
                        End If
                        ' As in UnitSave, the amend block then runs for this code too. It rewrites
                        ' the row and, if OLDCODE is still "*", repeats the preferred-currency
                        ' pass.
                        Para2 = "AM"
                        .Requery()
                        .Index = "DLR"
                        .Seek(Text10.Text)
                        PageBeginItem = .Fields("DLR").Value
                        ExchangeShow()
                    Else
                        Para2 = "AM"
                        ExchangeShow()
                    End If
                End With
            Else
                Para2 = "AM"
                ExchangeShow()
            End If
        End If
        If Para2 = "AM" Then
            If Trim(Text10.Text) <> "" Then
                With Rs1
                    .Requery()
                    .Index = "DLR"
                    .Seek(Text10.Text)
                    If .EOF = False AndAlso IsNumeric(Text11.Text) Then
                        ' Each field that is null is set to "" for type 202 or to 0 otherwise.
                        ' Update runs after every field, changed or not.
                        For I As Integer = 0 To .Fields.Count - 1
                            If IsDBNull(.Fields(I).Value) = True Then
                                If .Fields(I).Type = 202 Then
                                    .Fields(I).Value = ""
                                Else
                                    .Fields(I).Value = 0
                                End If
                            End If
                            .Update()
                        Next I
                        .Update()
                        .Fields("DLR").Value = Text10.Text
                        .Fields("RATE").Value = CDbl(Text11.Text)
                        .Fields("SETDATE").Value = Today
                        .Fields("LOCDLR").Value = LocUseDolr
                        .Fields("DLRTITLE").Value = Text12.Text
                        .Update()
                        '以下為設定為慣用幣
                        If OLDCODE = "*" Then
                            .MoveFirst()
                            Do While .EOF <> True
                                .Fields("LOCDLR").Value = Text10.Text
                                .Update()
                                If .Fields("DLR").Value = Text10.Text Then
                                    .Fields("RATE").Value = 1
                                    .Update()
                                End If
                                .MoveNext()
                            Loop
                            Call AmdDistLocUseDlr()
                        End If
                        .Requery()
                        .Index = "DLR"
                        .Seek(Text10.Text)
                        PageBeginItem = .Fields("DLR").Value
                        ExchangeShow()
                    Else
                        ExchangeShow()
                    End If
                End With
            Else
                ExchangeShow()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens the Jet database in a new connection with a server-side, keyset, optimistic cursor
    ''' placed directly on the DISTLIST table, and changes only its first row. Null fields are
    ''' filled as elsewhere, LOCDLR is set from Text10, and the stored value is read back into
    ''' LocUseDolr. The shared Conn, Rs, Mdb and SqlString variables are replaced, and both the
    ''' recordset and the connection are closed at the end.
    ''' </summary>
    Sub AmdDistLocUseDlr()
        Conn = New ADODB.Connection
        Rs = New ADODB.Recordset
        Mdb = "C:\TOPEXP\DISTSIN.MDB;"
        Conn.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb _
            & "Jet OLEDB:Database Password=" & PSWD & ";")
        Rs.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        SqlString = "DISTLIST"
        Rs.Open(SqlString, Conn, _
            ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, _
            ADODB.CommandTypeEnum.adCmdTableDirect)
        With Rs
            .MoveFirst()
            For I As Integer = 0 To .Fields.Count - 1
                If IsDBNull(.Fields(I).Value) = True Then
                    If .Fields(I).Type = 202 Then
                        .Fields(I).Value = ""
                    Else
                        .Fields(I).Value = 0
                    End If
                End If
            Next I
            .Update()
            .Fields("LOCDLR").Value = Text10.Text
            .Update()
            ' Reading the value back means the rate label built in ExchangeAmdAdd shows the new
            ' preferred code on the next edit.
            LocUseDolr = .Fields("LOCDLR").Value
            .Close()
        End With
        Conn.Close()
    End Sub
End Class
