' Records a chosen folder as the directory for data set 7 or 8, with the behaviour picked by Para:
' the server and cloud modes store the folder plus the Text1(1) value, and the picture mode stores
' only the folder. Each method makes CHOFILE end in a Topexp0n or PICTUREn subfolder and creates
' that subfolder when it had to be appended. It asks before replacing a different folder already
' shown in Text1(0), then writes the first record of Rs101 and shows the saved path. CHOFILE must
' be set on this form before MakePath7 or MakePath8 runs, and Rs101 must be open and updatable.
Imports ADODB
Partial Public Class NetPath
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Form-level state shared by both methods: CHOFILE is the folder picked by the user, MKDIR1 is
    ''' the folder to create without a trailing backslash, and MkDirOrNo is "Y" only when the
    ''' subfolder name had to be appended.
    ''' </summary>
    Dim CHOFILE$, MKDIR1, MkDirOrNo$
    Public Sub MakePath7()
        ' The two Para values share one flow and differ only in the prompt wording and the pair of
        ' Rs101 fields written.
        If Para = "SETPATH" Or Para = "SETAZUREPATH" Then
            ' With no folder picked nothing is saved; the CmdEnd button is instead shown as a
            ' large prompt telling the user to click it.
            If Trim(CHOFILE) = "" Then
                CmdEnd.Visible = True
                ' Position and size scale with ScrRate vertically and ScrRate2 horizontally; with
                ' both at 1 the button sits at 2500,2500 and measures 4600 wide by 500 high.
                CmdEnd.Top = ScrRate * 2500
                CmdEnd.Left = ScrRate2 * 2500
                CmdEnd.Height = ScrRate * 500
                CmdEnd.Width = ScrRate2 * 4600
                CmdEnd.Text = "你沒有選任何路徑資料夾 !!  請於此點一下 !!"
            Else
                ALLLEN = InStr(LCase(CHOFILE), "topexp07")
                ' The match ignores case and can fall anywhere in the path: "D:\Data" becomes
                ' "D:\Data\Topexp07\" with MKDIR1 "D:\Data\Topexp07", while "D:\TOPEXP07" or
                ' "D:\x\topexp07_old" is used as is, gets only a trailing backslash, and nothing
                ' is created.
                If 0 = InStr(LCase(CHOFILE), "topexp07") Then
                    MkDirOrNo = "Y"
                    CHODIR = CHOFILE & "\" & "Topexp07" & "\"
                    MKDIR1 = CHOFILE & "\" & "Topexp07"
                Else
                    MkDirOrNo = "N"
                    CHODIR = CHOFILE & "\"
                    MKDIR1 = CHOFILE
                End If
                If Trim(CHODIR) <> "" Then
                    '確定路徑動作
                    If Trim(Text1(0).Text) <> "" Then
                        ' Text1(0) holds the previously saved path, which ends in a backslash
                        ' because CHODIR is written back to it after a save, so choosing the same
                        ' folder again matches and skips the prompt.
                        If Trim(Text1(0).Text) <> Trim(CHODIR) Then
                            If Para = "SETAZUREPATH" Then
                                Msg = "你所選的雲端資料夾和存檔中的不是同一資料夾你確定要以現在的取代嗎 ?" : Style = vbYesNo + vbMsgBoxRight : MsgReply = MsgBox(Msg, Style)
                            Else
                                Msg = "你所選的伺服器資料夾和存檔中的不是同一資料夾你確定要以現在的取代嗎 ?" : Style = vbYesNo + vbMsgBoxRight : MsgReply = MsgBox(Msg, Style)
                            End If
                            ' Declining abandons the change: nothing is written to Rs101, the form
                            ' closes and EXPALL is shown again.
                            If MsgReply = vbYes Then
                                CHODIR = CHODIR
                                Text1(0).Text = MKDIR1
                                Text1(0).Refresh()
                            Else
                                CloseDistFile()
                                Me.Close()
                                EXPALL.Show()
                                Exit Sub
                            End If
                        Else
                            CHODIR = CHODIR
                        End If
                    Else
                        CHODIR = CHODIR
                    End If
                    If MkDirOrNo = "Y" Then
                        If Trim(MKDIR1) <> "" Then
                            ' Dir returns an empty string when the folder does not exist, so MkDir
                            ' runs only when the folder is missing and a rerun on an existing
                            ' folder skips it.
                            If Dir(MKDIR1, vbDirectory) = "" Then MkDir(MKDIR1)
                        End If
                    End If
                    ' Only the first record of Rs101 is written, so the recordset needs at least
                    ' one row; MoveFirst on an empty ADO recordset raises an error.
                    Rs101.MoveFirst()
                    If Para = "SETAZUREPATH" Then
                        ' The cloud mode writes the NOTDIR7/NOTPT7 pair and the server mode writes
                        ' NTDIR7/NTDPT7, each storing the folder with its trailing backslash and
                        ' the trimmed Text1(1) value.
                        Rs101.Fields("NOTDIR7").Value = CHODIR
                        Rs101.Fields("NOTPT7").Value = Trim(Text1(1).Text)
                    Else
                        Rs101.Fields("NTDIR7").Value = CHODIR
                        Rs101.Fields("NTDPT7").Value = Trim(Text1(1).Text)
                    End If
                    ' Update commits the edited fields of the current record before the saved path
                    ' is shown.
                    Rs101.Update()
                    Text1(0).Text = CHODIR
                    Text1(0).Refresh()
                Else
                    Text1(0).Text = CHODIR
                    Text1(0).Refresh()
                    CloseDistFile()
                    Me.Close()
                    EXPALL.Show()
                End If

            End If
        End If
        ' This block is independent of the one above; since Para holds one value, at most one of
        ' the two blocks runs per call.
        If Para = "SETPICPATH" Then
            If Trim(CHOFILE) = "" Then
                CmdEnd.Visible = True
                CmdEnd.Top = ScrRate * 2500
                CmdEnd.Left = ScrRate2 * 2500
                CmdEnd.Height = ScrRate * 500
                CmdEnd.Width = ScrRate2 * 4600
                CmdEnd.Text = "你沒有選任何路徑資料夾 !!  請於此點一下 !!"
            Else
                ALLLEN = InStr(LCase(CHOFILE), "picture7")
                ' Same handling as the server path but with the PICTURE7 subfolder, e.g. "E:\Img"
                ' becomes "E:\Img\PICTURE7\" and that folder is created if absent.
                If 0 = InStr(LCase(CHOFILE), "picture7") Then
                    MkDirOrNo = "Y"
                    CHODIR = CHOFILE & "\" & "PICTURE7" & "\"
                    MKDIR1 = CHOFILE & "\" & "PICTURE7"
                Else
                    MkDirOrNo = "N"
                    CHODIR = CHOFILE & "\"
                    MKDIR1 = CHOFILE
                End If
                If Trim(CHODIR) <> "" Then
                    '確定路徑動作
                    If Trim(Text1(0).Text) <> "" Then
                        If Trim(Text1(0).Text) <> Trim(CHODIR) Then
                            ' Picture mode uses one prompt wording whether the folder is local or
                            ' in the cloud.
                            Msg = "你所選的圖片資料夾和存檔中的不是同一資料夾你確定要以現在的取代嗎 ?" : Style = vbYesNo + vbMsgBoxRight : MsgReply = MsgBox(Msg, Style)
                            If MsgReply = vbYes Then
                                CHODIR = CHODIR
                                Text1(0).Text = MKDIR1
                                Text1(0).Refresh()
                            Else
                                CloseDistFile()
                                Me.Close()
                                EXPALL.Show()
                                Exit Sub
                            End If
                        Else
                            CHODIR = CHODIR
                        End If
                    Else
                        CHODIR = CHODIR
                    End If
                    If Trim(MKDIR1) <> "" Then
                        If MkDirOrNo = "Y" Then
                            If Trim(MKDIR1) <> "" Then
                                If Dir(MKDIR1, vbDirectory) = "" Then MkDir(MKDIR1)
                            End If
                        End If
                        Rs101.MoveFirst()
                        ' Picture mode stores only the folder in PICDIR7; Text1(1) is not saved
                        ' here.
                        Rs101.Fields("PICDIR7").Value = CHODIR
                        Rs101.Update()
                    End If
                    Text1(0).Text = CHODIR
                    Text1(0).Refresh()
                Else
                    Text1(0).Text = CHODIR
                    Text1(0).Refresh()
                    CloseDistFile()
                    Me.Close()
                    EXPALL.Show()
                End If

            End If
        End If
    End Sub
    ''' <summary>
    ''' Same steps as MakePath7, but matching and creating Topexp08 or PICTURE8 and writing fields
    ''' with the suffix 8, so both data sets keep separate folders in the same Rs101 record.
    ''' </summary>
    Public Sub MakePath8()
        If Para = "SETPATH" Or Para = "SETAZUREPATH" Then
            If Trim(CHOFILE) = "" Then
                CmdEnd.Visible = True
                CmdEnd.Top = ScrRate * 2500
                CmdEnd.Left = ScrRate2 * 2500
                CmdEnd.Height = ScrRate * 500
                CmdEnd.Width = ScrRate2 * 4600
                CmdEnd.Text = "你沒有選任何路徑資料夾 !!  請於此點一下 !!"
            Else
                ALLLEN = InStr(LCase(CHOFILE), "topexp08")
                ' Only "topexp08" is searched for, so "D:\Data" and also "D:\Topexp07" both get
                ' Topexp08 appended, giving "D:\Data\Topexp08\" and "D:\Topexp07\Topexp08\".
                If 0 = InStr(LCase(CHOFILE), "topexp08") Then
                    MkDirOrNo = "Y"
                    CHODIR = CHOFILE & "\" & "Topexp08" & "\"
                    MKDIR1 = CHOFILE & "\" & "Topexp08"
                Else
                    MkDirOrNo = "N"
                    CHODIR = CHOFILE & "\"
                    MKDIR1 = CHOFILE
                End If
                If Trim(CHODIR) <> "" Then
                    '確定路徑動作
                    If Trim(Text1(0).Text) <> "" Then
                        If Trim(Text1(0).Text) <> Trim(CHODIR) Then
                            If Para = "SETAZUREPATH" Then
                                Msg = "你所選的雲端資料夾和存檔中的不是同一資料夾你確定要以現在的取代嗎 ?" : Style = vbYesNo + vbMsgBoxRight : MsgReply = MsgBox(Msg, Style)
                            Else
                                Msg = "你所選的伺服器資料夾和存檔中的不是同一資料夾你確定要以現在的取代嗎 ?" : Style = vbYesNo + vbMsgBoxRight : MsgReply = MsgBox(Msg, Style)
                            End If
                            If MsgReply = vbYes Then
                                CHODIR = CHODIR
                                ' On acceptance Text1(0) shows MKDIR1 without its backslash only
                                ' until the save below replaces it with CHODIR.
                                Text1(0).Text = MKDIR1
                                Text1(0).Refresh()
                            Else
                                CloseDistFile()
                                Me.Close()
                                EXPALL.Show()
                                Exit Sub
                            End If
                        Else
                            CHODIR = CHODIR
                        End If
                    Else
                        CHODIR = CHODIR
                    End If
                    If MkDirOrNo = "Y" Then
                        If Trim(MKDIR1) <> "" Then
                            ' A MkDir that fails raises an error here, before Rs101 is changed, so
                            ' no half-saved setting is left.
                            If Dir(MKDIR1, vbDirectory) = "" Then MkDir(MKDIR1)
                        End If
                    End If
                    Rs101.MoveFirst()
                    If Para = "SETAZUREPATH" Then
                        ' Cloud and server settings for set 8 go to NOTDIR8/NOTPT8 and
                        ' NTDIR8/NTDPT8, so saving in one mode leaves the other pair unchanged.
                        Rs101.Fields("NOTDIR8").Value = CHODIR
                        Rs101.Fields("NOTPT8").Value = Trim(Text1(1).Text)
                    Else
                        Rs101.Fields("NTDIR8").Value = CHODIR
                        Rs101.Fields("NTDPT8").Value = Trim(Text1(1).Text)
                    End If
                    Rs101.Update()
                    Text1(0).Text = CHODIR
                    Text1(0).Refresh()
                Else
                    Text1(0).Text = CHODIR
                    Text1(0).Refresh()
                    CloseDistFile()
                    Me.Close()
                    EXPALL.Show()
                End If

            End If
        End If
        If Para = "SETPICPATH" Then
            If Trim(CHOFILE) = "" Then
                CmdEnd.Visible = True
                CmdEnd.Top = ScrRate * 2500
                CmdEnd.Left = ScrRate2 * 2500
                CmdEnd.Height = ScrRate * 500
                CmdEnd.Width = ScrRate2 * 4600
                CmdEnd.Text = "你沒有選任何路徑資料夾 !!  請於此點一下 !!"
            Else
                ALLLEN = InStr(LCase(CHOFILE), "picture8")
                ' For example "E:\Img\Picture8" already matches and is stored as
                ' "E:\Img\Picture8\", while "E:\Img" becomes "E:\Img\PICTURE8\".
                If 0 = InStr(LCase(CHOFILE), "picture8") Then
                    MkDirOrNo = "Y"
                    CHODIR = CHOFILE & "\" & "PICTURE8" & "\"
                    MKDIR1 = CHOFILE & "\" & "PICTURE8"
                Else
                    MkDirOrNo = "N"
                    CHODIR = CHOFILE & "\"
                    MKDIR1 = CHOFILE
                End If
                If Trim(CHODIR) <> "" Then
                    '確定路徑動作
                    If Trim(Text1(0).Text) <> "" Then
                        If Trim(Text1(0).Text) <> Trim(CHODIR) Then
                            Msg = "你所選的圖片資料夾和存檔中的不是同一資料夾你確定要以現在的取代嗎 ?" : Style = vbYesNo + vbMsgBoxRight : MsgReply = MsgBox(Msg, Style)
                            If MsgReply = vbYes Then
                                CHODIR = CHODIR
                                Text1(0).Text = MKDIR1
                                Text1(0).Refresh()
                            Else
                                CloseDistFile()
                                Me.Close()
                                EXPALL.Show()
                                Exit Sub
                            End If
                        Else
                            CHODIR = CHODIR
                        End If
                    Else
                        CHODIR = CHODIR
                    End If
                    If Trim(MKDIR1) <> "" Then
                        If MkDirOrNo = "Y" Then
                            If Trim(MKDIR1) <> "" Then
                                If Dir(MKDIR1, vbDirectory) = "" Then MkDir(MKDIR1)
                            End If
                        End If
                        Rs101.MoveFirst()
                        ' Only the picture folder for set 8 is written; the server and cloud
                        ' fields of the record stay as they were.
                        Rs101.Fields("PICDIR8").Value = CHODIR
                        Rs101.Update()
                    End If
                    Text1(0).Text = CHODIR
                    Text1(0).Refresh()
                Else
                    Text1(0).Text = CHODIR
                    Text1(0).Refresh()
                    CloseDistFile()
                    Me.Close()
                    EXPALL.Show()
                End If

            End If
        End If
    End Sub

End Class
