' Lets the user view and change three folder settings (a server path, a picture path and a cloud
' folder path) kept in the first row of the DISTLIST table of a password-protected Jet database.
' The shared Para value picks which setting each routine works on. Rs101, Conn101 and the RsOp101
' flag hold the open table between calls. CmdSet1_Click opens the table through CallDistFile,
' shows the stored value in Text1(0) and lays out the edit controls, while CmdSet1OLD_Click lets
' the user pick a folder, normalises it and writes it back. CloseDistFile releases the table and
' resets the flag so the next CallDistFile reopens it.
Partial Public Class NetPath
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Asks for a folder for whichever setting Para names and makes it end in a backslash. It
    ''' stores the result in NTDIR1, PICDIR1 or NOTDIR1 of the first DISTLIST row and mirrors it in
    ''' Text1(0). Rs101 must already be open, as CallDistFile leaves it.
    ''' </summary>
    Private Sub CmdSet1OLD_Click(sender As System.Object, e As System.EventArgs)
        ' ----------------SET NET PATH 1 --------------------
        If Para = "SETPATH" Then
            FolderBrowserDialog1.ShowDialog()
            CHOFILE = FolderBrowserDialog1.SelectedPath
            ' A blank selection, such as when no folder was chosen, only shows a message and saves
            ' nothing.
            If Trim(CHOFILE) = "" Then
                MsgBox("你沒有選路徑的資料夾 !!!!")
            Else
                ' The lower-case check means any chosen path that already contains "jalmetro01" in
                ' any case is used as is. Otherwise an Jalmetro01 subfolder is added and created
                ' when Dir finds no such folder. For example, "D:\Share" becomes
                ' "D:\Share\Jalmetro01\".
                If InStr(LCase(CHOFILE), "jalmetro01") = 0 Then
                    CHODIR = CHOFILE & "\Jalmetro01"
                    ' Dir with the Directory attribute returns an empty string when the folder is
                    ' missing, so MkDir runs only for a folder that does not exist yet.
                    If Dir(Trim(CHODIR), FileAttribute.Directory) = "" Then
                        MkDir(CHODIR)
                    End If
                    CHODIR = Trim(CHODIR & "\")
                Else
                    CHODIR = CHOFILE & "\"
                End If
                ' Text1(0) holds the value shown from the table. When it is blank the new path is
                ' saved without asking, when it matches it is saved again unchanged, and when it
                ' differs the user must confirm.
                If Trim(Text1(0).Text) <> "" Then
                    If Trim(Text1(0).Text) <> Trim(CHODIR) Then
                        MSG = "你所選的伺服器資料夾和存檔中的不是同一資料夾你確定要以現在的取代嗎 ?"
                        STYLE = MsgBoxStyle.YesNo + MsgBoxStyle.MsgBoxRight
                        MSGREPLY = MsgBox(MSG, STYLE)
                        If MSGREPLY = MsgBoxResult.Yes Then
                            CHODIR = CHODIR
                            Rs101.MoveFirst()
                            Rs101.Fields("NTDIR1").Value = CHODIR
                            Rs101.Update()
                            Text1(0).Text = CHODIR
                            Text1(0).Refresh()
                        Else
                            ' Answering No leaves both the stored path and the text box as they
                            ' were.
                            Exit Sub
                        End If
                    Else
                        CHODIR = CHODIR
                    End If
                    ' MoveFirst means every write goes to the first row of DISTLIST, so the table
                    ' needs at least one row for the update to land.
                    Rs101.MoveFirst()
                    Rs101.Fields("NTDIR1").Value = CHODIR
                    Rs101.Update()
                    Text1(0).Text = CHODIR
                    Text1(0).Refresh()
                Else
                    CHODIR = CHODIR
                    Rs101.MoveFirst()
                    Rs101.Fields("NTDIR1").Value = CHODIR
                    Rs101.Update()
                    Text1(0).Text = CHODIR
                    Text1(0).Refresh()
                End If
            End If
        End If
        ' -----------SET PICTURE---------------------------
        If Para = "SETPICPATH" Then
            FolderBrowserDialog1.ShowDialog()
            CHOFILE = FolderBrowserDialog1.SelectedPath
            If Trim(CHOFILE) = "" Then
                MsgBox("你沒有選存放圖片路徑的資料夾 !!!!")
            Else
                ' The picture folder follows the same rule with a PICTURE subfolder. For example,
                ' "E:\Img" becomes "E:\Img\PICTURE\", while "E:\MyPictures" already contains
                ' "picture" in lower case and is kept as "E:\MyPictures\".
                If InStr(LCase(CHOFILE), "picture") = 0 Then
                    CHODIR = CHOFILE & "\PICTURE"
                    If Dir(Trim(CHODIR), FileAttribute.Directory) = "" Then
                        MkDir(CHODIR)
                    End If
                    CHODIR = Trim(CHODIR & "\")
                Else
                    CHODIR = CHOFILE & "\"
                End If
                If Trim(Text1(0).Text) <> "" Then
                    If Trim(Text1(0).Text) <> Trim(CHODIR) Then
                        MSG = "你所選的存放圖片的資料夾和存檔中的不是同一資料夾你確定要以現在的取代嗎 ?"
                        STYLE = MsgBoxStyle.YesNo + MsgBoxStyle.MsgBoxRight
                        MSGREPLY = MsgBox(MSG, STYLE)
                        If MSGREPLY = MsgBoxResult.Yes Then
                            CHODIR = CHODIR
                            Rs101.MoveFirst()
                            Rs101.Fields("PICDIR1").Value = CHODIR
                            Rs101.Update()
                            Text1(0).Text = CHODIR
                            Text1(0).Refresh()
                        Else
                            Exit Sub
                        End If
                    Else
                        CHODIR = CHODIR
                    End If
                    Rs101.MoveFirst()
                    Rs101.Fields("PICDIR1").Value = CHODIR
                    Rs101.Update()
                    Text1(0).Text = CHODIR
                    Text1(0).Refresh()
                Else
                    CHODIR = CHODIR
                    Rs101.MoveFirst()
                    Rs101.Fields("PICDIR1").Value = CHODIR
                    Rs101.Update()
                    Text1(0).Text = CHODIR
                    Text1(0).Refresh()
                End If
            End If
        End If
        '---------------SET AZURE PATH ----------------------------------
        If Para = "SETAZUREPATH" Then
            FolderBrowserDialog1.ShowDialog()
            CHOFILE = FolderBrowserDialog1.SelectedPath
            If Trim(CHOFILE) = "" Then
                MsgBox("你沒有選路徑的資料夾 !!!!")
            Else
                ' The cloud folder uses the same Jalmetro01 rule as the server path, but the result
                ' is stored in NOTDIR1.
                If InStr(LCase(CHOFILE), "jalmetro01") = 0 Then
                    CHODIR = CHOFILE & "\Jalmetro01"
                    If Dir(Trim(CHODIR), FileAttribute.Directory) = "" Then
                        MkDir(CHODIR)
                    End If
                    CHODIR = Trim(CHODIR & "\")
                Else
                    CHODIR = CHOFILE & "\"
                End If
                If Trim(Text1(0).Text) <> "" Then
                    If Trim(Text1(0).Text) <> Trim(CHODIR) Then
                        MSG = "你所選的AZURE 雲端資料夾和存檔中的不是同一資料夾你確定要以現在的取代嗎 ?"
                        STYLE = MsgBoxStyle.YesNo + MsgBoxStyle.MsgBoxRight
                        MSGREPLY = MsgBox(MSG, STYLE)
                        If MSGREPLY = MsgBoxResult.Yes Then
                            CHODIR = CHODIR
                            Rs101.MoveFirst()
                            Rs101.Fields("NOTDIR1").Value = CHODIR
                            Rs101.Update()
                            Text1(0).Text = CHODIR
                            Text1(0).Refresh()
                        Else
                            Exit Sub
                        End If
                    Else
                        CHODIR = CHODIR
                    End If
                    Rs101.MoveFirst()
                    Rs101.Fields("NOTDIR1").Value = CHODIR
                    Rs101.Update()
                    Text1(0).Text = CHODIR
                    Text1(0).Refresh()
                Else
                    CHODIR = CHODIR
                    Rs101.MoveFirst()
                    Rs101.Fields("NOTDIR1").Value = CHODIR
                    Rs101.Update()
                    Text1(0).Text = CHODIR
                    Text1(0).Refresh()
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Opens DISTLIST only when RsOp101 is not "Y". Setting the flag afterwards makes repeated
    ''' calls reuse the same Rs101 and Conn101 instead of opening a second connection. DistFile runs
    ''' before the connection is opened.
    ''' </summary>
    Public Sub CallDistFile()
        If RsOp101 <> "Y" Then
            PSWD = "YOUR_DB_PASSWORD"
            DistFile()
            Conn101 = New ADODB.Connection() '開啟資料庫
            Rs101 = New ADODB.Recordset() '開啟
            Mdb101 = "C:\TOPEXP\DISTSIN.MDB;"
            SqlString101 = "DISTLIST"
            ' Mdb101 ends with a semicolon, so the concatenation yields "Data
            ' Source=C:\TOPEXP\DISTSIN.MDB;Jet OLEDB:Database Password=..." with the password as
            ' its own property.
            Conn101.Open("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Mdb101 & "Jet OLEDB:Database Password=" & PSWD & ";")
            Rs101.CursorLocation = ADODB.CursorLocationEnum.adUseServer
            ' adCmdTableDirect opens the whole table by name. The keyset cursor with optimistic
            ' locking lets the setter change fields and call Update on the current row.
            Rs101.Open(SqlString101, Conn101, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
            RsOp101 = "Y"
        End If
    End Sub
    ''' <summary>
    ''' Closes the recordset before its connection and clears RsOp101 so the next CallDistFile opens
    ''' both again. When the table is not open, nothing happens.
    ''' </summary>
    Public Sub CloseDistFile()
        If RsOp101 = "Y" Then
            Rs101.Close()
            Rs101 = Nothing
            ' ---------------------
            Conn101.Close()
            Conn101 = Nothing
            RsOp101 = ""
        End If
    End Sub
    ''' <summary>
    ''' Switches the form from its menu to the edit view for the setting in Para. It hides the seven
    ''' Label2 labels and the ten CmdSet buttons, opens the table, shows the stored value and places
    ''' the buttons for changing it or leaving.
    ''' </summary>
    Private Sub CmdSet1_Click(sender As System.Object, e As System.EventArgs) Handles CmdSet1.Click
        ' ----------------SET NET PATH 1 --------------------
        SetTrn = "1"
        Dim I As Integer
        For I = 0 To 6
            Label2(I).Visible = False
        Next
        CmdSet1.Visible = False
        CmdSet2.Visible = False
        CmdSet3.Visible = False
        CmdSet4.Visible = False
        CmdSet5.Visible = False
        CmdSet6.Visible = False
        CmdSet7.Visible = False
        CmdSet8.Visible = False
        CmdSet9.Visible = False
        CmdSet10.Visible = False
        CallDistFile()
        If Para = "SETPATH" Then
            ' DBNull and blank values both show as an empty box. Otherwise the trimmed value is
            ' shown, and that is the text CmdSet1OLD_Click compares the new folder against.
            If Not IsDBNull(Rs101.Fields("NTDIR1").Value) AndAlso Trim(Rs101.Fields("NTDIR1").Value) <> "" Then
                Text1(0).Text = Trim(Rs101.Fields("NTDIR1").Value)
            Else
                Text1(0).Text = ""
            End If
            ' Only the server setting has a second field, NTDPT1, shown in Text1(1) with its own
            ' label one row lower.
            If Not IsDBNull(Rs101.Fields("NTDPT1").Value) AndAlso Trim(Rs101.Fields("NTDPT1").Value) <> "" Then
                Text1(1).Text = Trim(Rs101.Fields("NTDPT1").Value)
            Else
                Text1(1).Text = ""
            End If
            Label1(0).Visible = True
            ' ScrRate scales tops, heights and label widths, while ScrRate2 scales left positions
            ' and text box widths. With ScrRate 0.5 and ScrRate2 0.6, Text1(0) sits at top 500 and
            ' left 1800 and is 3600 wide.
            Label1(0).Top = ScrRate * 1000
            Label1(0).Left = ScrRate2 * 200
            Label1(0).Height = ScrRate * 300
            Label1(0).Width = ScrRate * 2800
            Label1(0).Text = "網路伺服器路徑如右:"
            Text1(0).Visible = True
            Text1(0).Top = ScrRate * 1000
            Text1(0).Left = ScrRate2 * 3000
            Text1(0).Height = ScrRate * 300
            Text1(0).Width = ScrRate2 * 6000
            Label1(1).Visible = True
            Label1(1).Top = ScrRate * 1800
            Label1(1).Left = ScrRate2 * 200
            Label1(1).Height = ScrRate * 300
            Label1(1).Width = ScrRate * 2800
            Label1(1).Text = "何部門要使用請輸在右邊:"
            Text1(1).Visible = True
            Text1(1).Top = ScrRate * 1800
            Text1(1).Left = ScrRate2 * 3000
            Text1(1).Height = ScrRate * 300
            Text1(1).Width = ScrRate2 * 6000
        End If
        ' -----------SET PICTURE---------------------------
        If Para = "SETPICPATH" Then
            ' The picture setting shows only one field, so Text1(1) and Label1(1) keep whatever
            ' visibility they already had.
            If Not IsDBNull(Rs101.Fields("PICDIR1").Value) AndAlso Trim(Rs101.Fields("PICDIR1").Value) <> "" Then
                Text1(0).Text = Trim(Rs101.Fields("PICDIR1").Value)
            Else
                Text1(0).Text = ""
            End If
            Label1(0).Visible = True
            Label1(0).Top = ScrRate * 1000
            Label1(0).Left = ScrRate2 * 200
            Label1(0).Height = ScrRate * 300
            Label1(0).Width = ScrRate * 2800
            Label1(0).Text = "網路圖片路徑如右:"
            Text1(0).Visible = True
            Text1(0).Top = ScrRate * 1000
            Text1(0).Left = ScrRate2 * 3000
            Text1(0).Height = ScrRate * 300
            Text1(0).Width = ScrRate2 * 6000
        End If
        ' -----------SET AZURE----------------------------
        If Para = "SETAZUREPATH" Then
            'NOTDIR1
            If Not IsDBNull(Rs101.Fields("NOTDIR1").Value) AndAlso Trim(Rs101.Fields("NOTDIR1").Value) <> "" Then
                Text1(0).Text = Trim(Rs101.Fields("NOTDIR1").Value)
            Else
                Text1(0).Text = ""
            End If
            Label1(0).Visible = True
            Label1(0).Top = ScrRate * 1000
            Label1(0).Left = ScrRate2 * 200
            Label1(0).Height = ScrRate * 300
            Label1(0).Width = ScrRate * 2800
            Label1(0).Text = "雲端資料夾路徑如右:"
            Text1(0).Visible = True
            Text1(0).Top = ScrRate * 1000
            Text1(0).Left = ScrRate2 * 3000
            Text1(0).Height = ScrRate * 300
            Text1(0).Width = ScrRate2 * 6000
        End If
        ' Both buttons share the same top and width, and CmdEnd's left equals CmdSetNet's width,
        ' so they sit edge to edge. With ScrRate 0.2, each button is 960 wide and CmdEnd starts at
        ' 960.
        CmdSetNet.Visible = True
        CmdSetNet.Top = ScrRate * 6200
        CmdSetNet.Left = ScrRate * 0
        CmdSetNet.Height = ScrRate * 500
        CmdSetNet.Width = ScrRate * 4800
        CmdSetNet.Text = "點此處設定或修改路徑"
        CmdEnd.Visible = True
        CmdEnd.Top = ScrRate * 6200
        CmdEnd.Left = ScrRate * 4800
        CmdEnd.Height = ScrRate * 500
        CmdEnd.Width = ScrRate * 4800
        CmdEnd.Text = "點此處離開"
    End Sub

End Class
