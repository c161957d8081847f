' Saves a picked folder as one of the numbered data or picture folders, slots 3 to 6, in the first
' row of the Rs101 settings recordset, and creates the matching subfolder on disk when needed.
' Each MakePathN reads the shared CHOFILE and Para, builds CHODIR and MKDIR1 from them, and asks
' before replacing a different folder shown in Text1(0). It then creates the folder, writes the
' fields for its slot and shows the result in Text1(0). CHODIR, MKDIR1, MkDirOrNo and the form's
' text boxes serve as shared scratch state, so each call overwrites the values left by the one
' before. Declining the question closes the form through CloseDistFile and Close and shows EXPALL,
' with nothing saved and no folder made; a Para other than the three handled values makes a
' routine do nothing.
Partial Public Class NetPath
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' CHOFILE is read as the picked folder and never set by these routines, so it must be filled
    ''' in before MakePath5 or MakePath6 is called.
    ''' </summary>

    ''' <summary>
    ''' Saves the picked folder into the "5" fields of the settings row. Para chooses the server or
    ''' cloud pair (NTDIR5/NTDPT5 or NOTDIR5/NOTPT5) or the picture field PICDIR5.
    ''' </summary>
    Sub MakePath5()
        If Para = "SETPATH" Or Para = "SETAZUREPATH" Then
            If Trim(CHOFILE) = "" Then
                CmdEnd.Visible = True
                ' With no folder picked, nothing is saved. CmdEnd is turned into a prompt button,
                ' and its size and position are scaled by ScrRate and ScrRate2.
                CmdEnd.Top = ScrRate * 2500
                CmdEnd.Left = ScrRate2 * 2500
                CmdEnd.Height = ScrRate * 500
                CmdEnd.Width = ScrRate2 * 4600
                CmdEnd.Text = "你沒有選任何路徑資料夾 !!  請於此點一下 !!"
            Else
                ALLLEN = InStr(LCase(CHOFILE), "topexp05")
                ' LCase makes the match case-insensitive. It matches anywhere in the path, so a
                ' parent folder named topexp05 also counts. "D:\Data" gives CHODIR
                ' "D:\Data\Topexp05\" and MKDIR1 "D:\Data\Topexp05". "D:\TOPEXP05" gives
                ' "D:\TOPEXP05\" and no new folder.
                If InStr(LCase(CHOFILE), "topexp05") = 0 Then
                    MkDirOrNo = "Y"
                    CHODIR = CHOFILE & "\Topexp05\"
                    MKDIR1 = CHOFILE & "\Topexp05"
                Else
                    MkDirOrNo = "N"
                    CHODIR = CHOFILE & "\"
                    MKDIR1 = CHOFILE
                End If

                If Trim(CHODIR) <> "" Then
                    ' Text1(0) and CHODIR are compared as whole strings after trimming, so a box
                    ' showing "D:\Data\Topexp05" without the trailing backslash differs from
                    ' "D:\Data\Topexp05\" and still brings up the question.
                    If Trim(Text1(0).Text) <> "" Then
                        ' The user is asked only when a path is already shown and differs from the
                        ' new one. An empty box saves without asking.
                        If Trim(Text1(0).Text) <> Trim(CHODIR) Then
                            If Para = "SETAZUREPATH" Then
                                MSG = "你所選的雲端資料夾和存檔中的不是同一資料夾你確定要以現在的取代嗎 ?"
                            Else
                                MSG = "你所選的伺服器資料夾和存檔中的不是同一資料夾你確定要以現在的取代嗎 ?"
                            End If
                            ' vbMsgBoxRight right-aligns the message text.
                            STYLE = vbYesNo + vbMsgBoxRight
                            MSGREPLY = MsgBox(MSG, STYLE)
                            ' On Yes the box briefly shows MKDIR1, the path without its trailing
                            ' backslash; the save below then runs and sets the box to CHODIR at
                            ' the end.
                            If MSGREPLY = vbYes Then
                                CHODIR = CHODIR
                                Text1(0).Text = MKDIR1
                                Text1(0).Refresh()
                            Else
                                ' Any answer other than Yes leaves the routine before MkDir and
                                ' before Rs101 is touched, so the folder on disk and the stored
                                ' fields stay as they were. CloseDistFile runs before the form
                                ' closes, and then EXPALL is shown again.
                                CloseDistFile()
                                Close()
                                EXPALL.Show()
                                Exit Sub
                            End If
                        Else
                            CHODIR = CHODIR
                        End If
                    Else
                        CHODIR = CHODIR
                    End If
                    ' The folder is created only after the question, so a declined replacement
                    ' never leaves a new empty folder behind.
                    If MkDirOrNo = "Y" Then
                        If Trim(MKDIR1) <> "" Then
                            ' Dir with the Directory attribute returns "" when the folder is
                            ' missing. MkDir runs only then, because it raises an error on a
                            ' folder that already exists. It creates just one level, so CHOFILE
                            ' itself must exist.
                            If Dir(MKDIR1, FileAttribute.Directory) = "" Then
                                MkDir(MKDIR1)
                            End If
                        End If
                    End If

                    ' The settings live in the first record of Rs101, so the cursor is moved there
                    ' before the fields are written. Update then writes that row back.
                    Rs101.MoveFirst()
                    ' Para decides which pair of fields receives the folder: SETAZUREPATH writes
                    ' the NOT pair and SETPATH the NT pair. The other pair keeps its earlier
                    ' value.
                    If Para = "SETAZUREPATH" Then
                        Rs101.Fields("NOTDIR5").Value = CHODIR
                        ' Text1(1) is stored trimmed next to the folder, in the field paired with
                        ' it for the same target.
                        Rs101.Fields("NOTPT5").Value = Trim(Text1(1).Text)
                    Else
                        Rs101.Fields("NTDIR5").Value = CHODIR
                        Rs101.Fields("NTDPT5").Value = Trim(Text1(1).Text)
                    End If
                    ' ADO puts the record into edit mode when a field value is assigned, and
                    ' Update writes the changed fields of this row.
                    Rs101.Update()

                    ' The box ends up showing the stored form, with a trailing backslash.
                    Text1(0).Text = CHODIR
                    Text1(0).Refresh()
                Else
                    Text1(0).Text = CHODIR
                    Text1(0).Refresh()
                    CloseDistFile()
                    Close()
                    EXPALL.Show()
                End If
            End If
        End If
        ' This is a separate If, not an ElseIf. Para holds one value, so at most one of the two
        ' blocks runs.
        If Para = "SETPICPATH" Then
            If Trim(CHOFILE) = "" Then
                CmdEnd.Visible = True
                CmdEnd.Top = ScrRate * 2500
                CmdEnd.Left = ScrRate2 * 2500
                CmdEnd.Height = ScrRate * 500
                CmdEnd.Width = ScrRate2 * 4600
                CmdEnd.Text = "你沒有選任何路徑資料夾 !!  請於此點一下 !!"
            Else
                ' This follows the same rule as topexp05. A path containing picture5 is used as
                ' is, and otherwise a PICTURE5 subfolder is appended and created.
                ALLLEN = InStr(LCase(CHOFILE), "picture5")
                ' The match is a substring test, so "D:\picture50" also contains "picture5" and
                ' gives CHODIR "D:\picture50\" with no new folder.
                If InStr(LCase(CHOFILE), "picture5") = 0 Then
                    MkDirOrNo = "Y"
                    CHODIR = CHOFILE & "\PICTURE5\"
                    MKDIR1 = CHOFILE & "\PICTURE5"
                Else
                    MkDirOrNo = "N"
                    CHODIR = CHOFILE & "\"
                    MKDIR1 = CHOFILE
                End If

                If Trim(CHODIR) <> "" Then
                    If Trim(Text1(0).Text) <> "" Then
                        If Trim(Text1(0).Text) <> Trim(CHODIR) Then
                            MSG = "你所選的圖片資料夾和存檔中的不是同一資料夾你確定要以現在的取代嗎 ?"
                            STYLE = vbYesNo + vbMsgBoxRight
                            MSGREPLY = MsgBox(MSG, STYLE)
                            If MSGREPLY = vbYes Then
                                CHODIR = CHODIR
                                Text1(0).Text = MKDIR1
                                Text1(0).Refresh()
                            Else
                                CloseDistFile()
                                Close()
                                EXPALL.Show()
                                Exit Sub
                            End If
                        Else
                            CHODIR = CHODIR
                        End If
                    Else
                        CHODIR = CHODIR
                    End If
                    ' The picture target stores only the folder in PICDIR5. Text1(1) is not saved
                    ' here.
                    If Trim(MKDIR1) <> "" Then
                        If MkDirOrNo = "Y" Then
                            If Trim(MKDIR1) <> "" Then
                                If Dir(MKDIR1, FileAttribute.Directory) = "" Then
                                    MkDir(MKDIR1)
                                End If
                            End If
                        End If

                        Rs101.MoveFirst()
                        Rs101.Fields("PICDIR5").Value = CHODIR
                        Rs101.Update()
                    End If

                    Text1(0).Text = CHODIR
                    Text1(0).Refresh()
                Else
                    Text1(0).Text = CHODIR
                    Text1(0).Refresh()
                    CloseDistFile()
                    Close()
                    EXPALL.Show()
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Mirrors MakePath5 for the "6" fields (NTDIR6/NTDPT6, NOTDIR6/NOTPT6, PICDIR6) and the
    ''' topexp06/picture6 folders. A change to one routine should be matched in the other.
    ''' </summary>
    Sub MakePath6()
        If Para = "SETPATH" Or Para = "SETAZUREPATH" Then
            ' A blank or all-space CHOFILE counts as no choice: CmdEnd becomes the prompt and
            ' nothing is written.
            If Trim(CHOFILE) = "" Then
                CmdEnd.Visible = True
                CmdEnd.Top = ScrRate * 2500
                CmdEnd.Left = ScrRate2 * 2500
                CmdEnd.Height = ScrRate * 500
                CmdEnd.Width = ScrRate2 * 4600
                CmdEnd.Text = "你沒有選任何路徑資料夾 !!  請於此點一下 !!"
            Else
                ' The match is case-insensitive and anywhere in the path. "D:\Data" gives CHODIR
                ' "D:\Data\Topexp06\" and MKDIR1 "D:\Data\Topexp06".
                ALLLEN = InStr(LCase(CHOFILE), "topexp06")
                ' A path that already names topexp06 anywhere, for example "D:\Topexp06\Old", is
                ' stored as "D:\Topexp06\Old\" with MkDirOrNo "N", so no folder is created.
                If InStr(LCase(CHOFILE), "topexp06") = 0 Then
                    MkDirOrNo = "Y"
                    CHODIR = CHOFILE & "\Topexp06\"
                    MKDIR1 = CHOFILE & "\Topexp06"
                Else
                    MkDirOrNo = "N"
                    CHODIR = CHOFILE & "\"
                    MKDIR1 = CHOFILE
                End If

                If Trim(CHODIR) <> "" Then
                    If Trim(Text1(0).Text) <> "" Then
                        If Trim(Text1(0).Text) <> Trim(CHODIR) Then
                            ' Only the message text depends on Para, naming a cloud folder for
                            ' SETAZUREPATH and a server folder otherwise. Both cases then go
                            ' through the same Yes/No handling.
                            If Para = "SETAZUREPATH" Then
                                MSG = "你所選的雲端資料夾和存檔中的不是同一資料夾你確定要以現在的取代嗎 ?"
                            Else
                                MSG = "你所選的伺服器資料夾和存檔中的不是同一資料夾你確定要以現在的取代嗎 ?"
                            End If
                            STYLE = vbYesNo + vbMsgBoxRight
                            MSGREPLY = MsgBox(MSG, STYLE)
                            If MSGREPLY = vbYes Then
                                CHODIR = CHODIR
                                ' MKDIR1 is shown here only until the final assignment of CHODIR
                                ' below replaces it.
                                Text1(0).Text = MKDIR1
                                Text1(0).Refresh()
                            Else
                                CloseDistFile()
                                Close()
                                EXPALL.Show()
                                ' Exit Sub is needed after Close because the code below would
                                ' otherwise still create the folder and write NTDIR6 or NOTDIR6
                                ' while the form is closing.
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
                            ' For "D:\Data" this checks for "D:\Data\Topexp06". If that folder
                            ' already exists, it is reused and only the record is updated.
                            If Dir(MKDIR1, FileAttribute.Directory) = "" Then
                                MkDir(MKDIR1)
                            End If
                        End If
                    End If

                    ' MoveFirst is called again in each routine rather than relying on where an
                    ' earlier call left the cursor, so the slot fields go into the first row.
                    Rs101.MoveFirst()
                    If Para = "SETAZUREPATH" Then
                        Rs101.Fields("NOTDIR6").Value = CHODIR
                        Rs101.Fields("NOTPT6").Value = Trim(Text1(1).Text)
                    Else
                        Rs101.Fields("NTDIR6").Value = CHODIR
                        ' NTDPT6 receives the trimmed Text1(1) text even when that box is empty,
                        ' so an empty box replaces the stored value with an empty string.
                        Rs101.Fields("NTDPT6").Value = Trim(Text1(1).Text)
                    End If
                    Rs101.Update()

                    ' After a save, Text1(0) equals CHODIR, so choosing the same folder again
                    ' makes the comparison above equal and skips the question.
                    Text1(0).Text = CHODIR
                    Text1(0).Refresh()
                Else
                    Text1(0).Text = CHODIR
                    Text1(0).Refresh()
                    CloseDistFile()
                    Close()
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
                ' This follows the same rule for picture6. "E:\Pics" gives CHODIR
                ' "E:\Pics\PICTURE6\" and MKDIR1 "E:\Pics\PICTURE6".
                ALLLEN = InStr(LCase(CHOFILE), "picture6")
                If InStr(LCase(CHOFILE), "picture6") = 0 Then
                    MkDirOrNo = "Y"
                    CHODIR = CHOFILE & "\PICTURE6\"
                    MKDIR1 = CHOFILE & "\PICTURE6"
                Else
                    MkDirOrNo = "N"
                    CHODIR = CHOFILE & "\"
                    MKDIR1 = CHOFILE
                End If

                If Trim(CHODIR) <> "" Then
                    If Trim(Text1(0).Text) <> "" Then
                        ' This block is reached only for SETPICPATH, so a single picture-folder
                        ' message is enough here.
                        If Trim(Text1(0).Text) <> Trim(CHODIR) Then
                            MSG = "你所選的圖片資料夾和存檔中的不是同一資料夾你確定要以現在的取代嗎 ?"
                            STYLE = vbYesNo + vbMsgBoxRight
                            MSGREPLY = MsgBox(MSG, STYLE)
                            If MSGREPLY = vbYes Then
                                CHODIR = CHODIR
                                Text1(0).Text = MKDIR1
                                Text1(0).Refresh()
                            Else
                                CloseDistFile()
                                Close()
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
                                If Dir(MKDIR1, FileAttribute.Directory) = "" Then
                                    MkDir(MKDIR1)
                                End If
                            End If
                        End If

                        ' PICDIR6 gets CHODIR, including the trailing backslash, whether the
                        ' PICTURE6 folder was just created or already existed.
                        Rs101.MoveFirst()
                        Rs101.Fields("PICDIR6").Value = CHODIR
                        Rs101.Update()
                    End If

                    Text1(0).Text = CHODIR
                    Text1(0).Refresh()
                Else
                    Text1(0).Text = CHODIR
                    Text1(0).Refresh()
                    CloseDistFile()
                    Close()
                    EXPALL.Show()
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Mirrors MakePath5 for the "3" fields (NTDIR3/NTDPT3, NOTDIR3/NOTPT3, PICDIR3) and the
    ''' topexp03/picture3 folders.
    ''' </summary>
    Sub MakePath3()
        If Para = "SETPATH" Or Para = "SETAZUREPATH" Then
            ' CHOFILE is trimmed only for this test. The paths below are built from it untrimmed,
            ' so leading or trailing spaces stay in CHODIR and MKDIR1.
            If Trim(CHOFILE) = "" Then
                CmdEnd.Visible = True
                CmdEnd.Top = ScrRate * 2500
                CmdEnd.Left = ScrRate2 * 2500
                CmdEnd.Height = ScrRate * 500
                CmdEnd.Width = ScrRate2 * 4600
                CmdEnd.Text = "你沒有選任何路徑資料夾 !!  請於此點一下 !!"
            Else
                ALLLEN = InStr(LCase(CHOFILE), "topexp03")
                ' "\Topexp03\" is appended without looking at the last character, so a CHOFILE
                ' ending in a backslash, such as "D:\", gives "D:\\Topexp03\".
                If InStr(LCase(CHOFILE), "topexp03") = 0 Then
                    MkDirOrNo = "Y"
                    CHODIR = CHOFILE & "\Topexp03\"
                    MKDIR1 = CHOFILE & "\Topexp03"
                Else
                    MkDirOrNo = "N"
                    CHODIR = CHOFILE & "\"
                    MKDIR1 = CHOFILE
                End If

                If Trim(CHODIR) <> "" Then
                    If Trim(Text1(0).Text) <> "" Then
                        If Trim(Text1(0).Text) <> Trim(CHODIR) Then
                            If Para = "SETAZUREPATH" Then
                                MSG = "你所選的雲端資料夾和存檔中的不是同一資料夾你確定要以現在的取代嗎 ?"
                            Else
                                MSG = "你所選的伺服器資料夾和存檔中的不是同一資料夾你確定要以現在的取代嗎 ?"
                            End If
                            STYLE = vbYesNo + vbMsgBoxRight
                            ' MsgBox waits for the user's answer, and only vbYes continues with
                            ' the save.
                            MSGREPLY = MsgBox(MSG, STYLE)
                            If MSGREPLY = vbYes Then
                                CHODIR = CHODIR
                                Text1(0).Text = MKDIR1
                                Text1(0).Refresh()
                            Else
                                CloseDistFile()
                                Close()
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
                            If Dir(MKDIR1, FileAttribute.Directory) = "" Then
                                MkDir(MKDIR1)
                            End If
                        End If
                    End If

                    ' NTDIR3 and NTDPT3, or NOTDIR3 and NOTPT3, are written in the same Update, so
                    ' the folder and the Text1(1) value change together.
                    Rs101.MoveFirst()
                    If Para = "SETAZUREPATH" Then
                        Rs101.Fields("NOTDIR3").Value = CHODIR
                        Rs101.Fields("NOTPT3").Value = Trim(Text1(1).Text)
                    Else
                        Rs101.Fields("NTDIR3").Value = CHODIR
                        Rs101.Fields("NTDPT3").Value = Trim(Text1(1).Text)
                    End If
                    Rs101.Update()

                    Text1(0).Text = CHODIR
                    Text1(0).Refresh()
                Else
                    Text1(0).Text = CHODIR
                    Text1(0).Refresh()
                    CloseDistFile()
                    Close()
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
                ALLLEN = InStr(LCase(CHOFILE), "picture3")
                ' A path such as "C:\Shots\picture3" matches and gives CHODIR "C:\Shots\picture3\"
                ' and MKDIR1 "C:\Shots\picture3". MkDirOrNo is then "N", so no folder is made.
                If InStr(LCase(CHOFILE), "picture3") = 0 Then
                    MkDirOrNo = "Y"
                    CHODIR = CHOFILE & "\PICTURE3\"
                    MKDIR1 = CHOFILE & "\PICTURE3"
                Else
                    MkDirOrNo = "N"
                    CHODIR = CHOFILE & "\"
                    MKDIR1 = CHOFILE
                End If

                If Trim(CHODIR) <> "" Then
                    If Trim(Text1(0).Text) <> "" Then
                        If Trim(Text1(0).Text) <> Trim(CHODIR) Then
                            MSG = "你所選的圖片資料夾和存檔中的不是同一資料夾你確定要以現在的取代嗎 ?"
                            STYLE = vbYesNo + vbMsgBoxRight
                            MSGREPLY = MsgBox(MSG, STYLE)
                            If MSGREPLY = vbYes Then
                                CHODIR = CHODIR
                                Text1(0).Text = MKDIR1
                                Text1(0).Refresh()
                            Else
                                CloseDistFile()
                                Close()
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
                                ' MkDir creates one level only, so for "C:\Shots" the parent must
                                ' already exist and only PICTURE3 is added under it.
                                If Dir(MKDIR1, FileAttribute.Directory) = "" Then
                                    MkDir(MKDIR1)
                                End If
                            End If
                        End If

                        Rs101.MoveFirst()
                        Rs101.Fields("PICDIR3").Value = CHODIR
                        Rs101.Update()
                    End If

                    Text1(0).Text = CHODIR
                    Text1(0).Refresh()
                Else
                    Text1(0).Text = CHODIR
                    Text1(0).Refresh()
                    CloseDistFile()
                    Close()
                    EXPALL.Show()
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Mirrors MakePath6 for the "4" fields (NTDIR4/NTDPT4, NOTDIR4/NOTPT4, PICDIR4) and the
    ''' topexp04/picture4 folders.
    ''' </summary>
    Sub MakePath4()
        If Para = "SETPATH" Or Para = "SETAZUREPATH" Then
            If Trim(CHOFILE) = "" Then
                CmdEnd.Visible = True
                ' Every routine places CmdEnd the same way. With ScrRate and ScrRate2 both 1, the
                ' button sits 2500 down and 2500 across and is 4600 wide and 500 high.
                CmdEnd.Top = ScrRate * 2500
                CmdEnd.Left = ScrRate2 * 2500
                CmdEnd.Height = ScrRate * 500
                CmdEnd.Width = ScrRate2 * 4600
                CmdEnd.Text = "你沒有選任何路徑資料夾 !!  請於此點一下 !!"
            Else
                ALLLEN = InStr(LCase(CHOFILE), "topexp04")
                ' The test repeats the InStr call whose result ALLLEN keeps, namely the position
                ' of the first match, for example 4 for "D:\topexp04".
                If InStr(LCase(CHOFILE), "topexp04") = 0 Then
                    MkDirOrNo = "Y"
                    CHODIR = CHOFILE & "\Topexp04\"
                    MKDIR1 = CHOFILE & "\Topexp04"
                Else
                    MkDirOrNo = "N"
                    CHODIR = CHOFILE & "\"
                    MKDIR1 = CHOFILE
                End If

                If Trim(CHODIR) <> "" Then
                    If Trim(Text1(0).Text) <> "" Then
                        If Trim(Text1(0).Text) <> Trim(CHODIR) Then
                            If Para = "SETAZUREPATH" Then
                                MSG = "你所選的雲端資料夾和存檔中的不是同一資料夾你確定要以現在的取代嗎 ?"
                            Else
                                MSG = "你所選的伺服器資料夾和存檔中的不是同一資料夾你確定要以現在的取代嗎 ?"
                            End If
                            STYLE = vbYesNo + vbMsgBoxRight
                            MSGREPLY = MsgBox(MSG, STYLE)
                            If MSGREPLY = vbYes Then
                                CHODIR = CHODIR
                                Text1(0).Text = MKDIR1
                                Text1(0).Refresh()
                            Else
                                ' Declining here leaves NTDIR4 and NOTDIR4 untouched, because Exit
                                ' Sub comes before MoveFirst.
                                CloseDistFile()
                                Close()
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
                            If Dir(MKDIR1, FileAttribute.Directory) = "" Then
                                MkDir(MKDIR1)
                            End If
                        End If
                    End If

                    Rs101.MoveFirst()
                    ' Cloud and server folders for slot 4 live in separate fields, so saving one
                    ' kind does not disturb the other.
                    If Para = "SETAZUREPATH" Then
                        Rs101.Fields("NOTDIR4").Value = CHODIR
                        Rs101.Fields("NOTPT4").Value = Trim(Text1(1).Text)
                    Else
                        Rs101.Fields("NTDIR4").Value = CHODIR
                        Rs101.Fields("NTDPT4").Value = Trim(Text1(1).Text)
                    End If
                    Rs101.Update()

                    Text1(0).Text = CHODIR
                    Text1(0).Refresh()
                Else
                    Text1(0).Text = CHODIR
                    Text1(0).Refresh()
                    CloseDistFile()
                    Close()
                    EXPALL.Show()
                End If
            End If
        End If
        ' Only a Para of SETPICPATH reaches this block, and for that value the server and cloud
        ' block above was skipped.
        If Para = "SETPICPATH" Then
            If Trim(CHOFILE) = "" Then
                CmdEnd.Visible = True
                CmdEnd.Top = ScrRate * 2500
                CmdEnd.Left = ScrRate2 * 2500
                CmdEnd.Height = ScrRate * 500
                CmdEnd.Width = ScrRate2 * 4600
                CmdEnd.Text = "你沒有選任何路徑資料夾 !!  請於此點一下 !!"
            Else
                ALLLEN = InStr(LCase(CHOFILE), "picture4")
                ' "E:\Img" becomes CHODIR "E:\Img\PICTURE4\" and MKDIR1 "E:\Img\PICTURE4", while
                ' "E:\Img\picture40" is used as it is because it contains "picture4".
                If InStr(LCase(CHOFILE), "picture4") = 0 Then
                    MkDirOrNo = "Y"
                    CHODIR = CHOFILE & "\PICTURE4\"
                    MKDIR1 = CHOFILE & "\PICTURE4"
                Else
                    MkDirOrNo = "N"
                    CHODIR = CHOFILE & "\"
                    MKDIR1 = CHOFILE
                End If

                If Trim(CHODIR) <> "" Then
                    If Trim(Text1(0).Text) <> "" Then
                        If Trim(Text1(0).Text) <> Trim(CHODIR) Then
                            MSG = "你所選的圖片資料夾和存檔中的不是同一資料夾你確定要以現在的取代嗎 ?"
                            STYLE = vbYesNo + vbMsgBoxRight
                            MSGREPLY = MsgBox(MSG, STYLE)
                            If MSGREPLY = vbYes Then
                                CHODIR = CHODIR
                                Text1(0).Text = MKDIR1
                                Text1(0).Refresh()
                            Else
                                CloseDistFile()
                                Close()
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
                                If Dir(MKDIR1, FileAttribute.Directory) = "" Then
                                    MkDir(MKDIR1)
                                End If
                            End If
                        End If

                        Rs101.MoveFirst()
                        ' PICDIR4 is set from CHODIR, so it ends in a backslash, for example
                        ' "E:\Img\PICTURE4\".
                        Rs101.Fields("PICDIR4").Value = CHODIR
                        Rs101.Update()
                    End If

                    ' The box is refreshed right away, so the new path shows even while the
                    ' routine is still running.
                    Text1(0).Text = CHODIR
                    Text1(0).Refresh()
                Else
                    Text1(0).Text = CHODIR
                    Text1(0).Refresh()
                    CloseDistFile()
                    Close()
                    EXPALL.Show()
                End If
            End If
        End If

    End Sub
End Class
