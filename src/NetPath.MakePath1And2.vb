' Turns the folder the user picked, held in CHOFILE, into a stored path in the first record of
' Rs101. MakePath1 fills the first set of path fields and MakePath2 the second, and each one
' branches on Para: SETPATH and SETAZUREPATH add a Topexp01 or Topexp02 subfolder, and SETPICPATH
' adds a PICTURE1 or PICTURE2 subfolder. If ExpModule1.Text1(0) already holds a different path,
' the user must confirm the change. Declining closes this form and shows EXPALL, and nothing is
' saved. CHOFILE and Para must be set before either method is called, because both methods read
' them and share CHODIR, MKDIR1 and MkDirOrNo.
Imports System.Math  ''恆等於 Math.
Imports System.Runtime.InteropServices  '' DllImport 要用的
Imports ADODB
Imports JRO
Partial Public Class NetPath
    Inherits System.Windows.Forms.Form

#Region "製作成一大段路徑"
    ''' <summary>
    ''' Saves the first server or cloud folder, or the first picture folder, depending on Para. When
    ''' no folder is chosen it only shows CmdEnd as a prompt and writes nothing.
    ''' </summary>
    Public Sub MakePath1()
        ' Para is matched exactly, so any other value skips this whole block.
        If Para = "SETPATH" Or Para = "SETAZUREPATH" Then
            If Trim(CHOFILE) = "" Then
                CmdEnd.Visible = True
                ' The position and size are scaled by ScrRate for vertical values and ScrRate2 for
                ' horizontal values. For example, with ScrRate 0.1 the Top becomes 250.
                CmdEnd.Top = ScrRate * 2500
                CmdEnd.Left = ScrRate2 * 2500
                CmdEnd.Height = ScrRate * 500
                CmdEnd.Width = ScrRate2 * 4600
                CmdEnd.Text = "你沒有選任何路徑資料夾 !!  請於此點一下 !!"
            Else

                ' ALLLEN gets the 1-based position of "topexp01" in the lowercased path, or 0 when
                ' it is not found.
                ALLLEN = InStr(LCase(CHOFILE), "topexp01")
                ' The match is case-insensitive and anywhere in the path. "D:\Data" has no match
                ' and becomes CHODIR "D:\Data\Topexp01\" with MKDIR1 "D:\Data\Topexp01".
                ' "D:\TOPEXP01" matches and becomes "D:\TOPEXP01\" with MkDirOrNo "N".
                If InStr(LCase(CHOFILE), "topexp01") = 0 Then
                    MkDirOrNo = "Y"
                    ' CHODIR keeps a trailing backslash and is what gets stored. MKDIR1 has none
                    ' and is the form passed to Dir and MkDir.
                    CHODIR = (CHOFILE & "\Topexp01\")
                    MKDIR1 = (CHOFILE & "\Topexp01") ''重要
                Else
                    MkDirOrNo = "N"
                    CHODIR = CHOFILE & "\"
                    MKDIR1 = CHOFILE ''重要
                End If

                If Trim(CHODIR) <> "" Then
                    If Trim(ExpModule1.Text1(0).Text) <> "" Then
                        ' The saved path is compared with CHODIR, trailing backslash included,
                        ' after trimming both sides.
                        If Trim(ExpModule1.Text1(0).Text) <> Trim(CHODIR) Then
                            If Para = "SETAZUREPATH" Then
                                MSG = "你所選的雲端資料夾和存檔中的不是同一資料夾你確定要以現在的取代嗎 ?"
                            Else
                                MSG = "你所選的伺服器資料夾和存檔中的不是同一資料夾你確定要以現在的取代嗎 ?"
                            End If
                            ' MsgBoxSetForeground brings the confirmation box in front so the user
                            ' sees it before the code continues.
                            STYLE = MsgBoxStyle.YesNo + MsgBoxStyle.MsgBoxSetForeground
                            MSGREPLY = MsgBox(MSG, STYLE)
                            If MSGREPLY = MsgBoxResult.Yes Then
                                CHODIR = CHODIR
                                ' This value is replaced by CHODIR further down, once the record
                                ' has been saved.
                                ExpModule1.Text1(0).Text = MKDIR1
                                ExpModule1.Text1(0).Refresh()
                            Else
                                ' Declining leaves before any folder is created or any field is
                                ' written, so the stored paths stay as they were.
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

                    ' A folder is only created when Topexp01 was appended. Dir returns an empty
                    ' string when no such directory exists, and only then is MkDir called.
                    If MkDirOrNo = "Y" Then
                        If Trim(MKDIR1 & "") <> "" Then
                            If Dir(MKDIR1, FileAttribute.Directory) = "" Then MkDir(MKDIR1)
                        End If 'IF TRIM(MKDIR1&"")<>"" THEN
                    End If
                    ' The path is always written to the first record, so Rs101 must be open and
                    ' hold at least one row, or ADODB raises an error on MoveFirst.
                    Rs101.MoveFirst()

                    ' The cloud path and its companion value from Text1(1) go to the NOT* fields.
                    ' The server path goes to the NTD* fields.
                    If Para = "SETAZUREPATH" Then
                        Rs101.Fields("NOTDIR1").Value = CHODIR
                        Rs101.Fields("NOTPT1").Value = Trim(ExpModule1.Text1(1).Text)
                    Else
                        Rs101.Fields("NTDIR1").Value = CHODIR
                        Rs101.Fields("NTDPT1").Value = Trim(ExpModule1.Text1(1).Text)
                    End If
                    ' Update commits the edited fields of the current row back to the data source.
                    Rs101.Update()

                    ' Text1(0) ends with the trailing-backslash form, which is the form the next
                    ' run compares against.
                    ExpModule1.Text1(0).Text = CHODIR ''''C:\TEXP\  of TESS.MDB 的路徑
                    ExpModule1.Text1(0).Refresh()
                Else
                    ExpModule1.Text1(0).Text = CHODIR '''''C:\TEXP\  of TESS.MDB 的路徑
                    ExpModule1.Text1(0).Refresh()
                    CloseDistFile()
                    Me.Close()
                    EXPALL.Show()
                End If

            End If
        End If

        ' This is a separate If rather than ElseIf, but Para cannot equal both values, so at most
        ' one block runs per call.
        If Para = "SETPICPATH" Then
            If Trim(CHOFILE) = "" Then
                CmdEnd.Visible = True
                CmdEnd.Top = ScrRate * 2500
                CmdEnd.Left = ScrRate2 * 2500
                CmdEnd.Height = ScrRate * 500
                CmdEnd.Width = ScrRate2 * 4600
                CmdEnd.Text = "你沒有選任何路徑資料夾 !!  請於此點一下 !!"
            Else

                ' The same rule as above applies for the picture folder. "D:\Img" becomes
                ' "D:\Img\PICTURE1\", while "D:\img\picture1" is kept as "D:\img\picture1\".
                ALLLEN = InStr(LCase(CHOFILE), "picture1")
                If InStr(LCase(CHOFILE), "picture1") = 0 Then
                    MkDirOrNo = "Y"
                    CHODIR = (CHOFILE & "\PICTURE1\")
                    MKDIR1 = (CHOFILE & "\PICTURE1") ''重要
                Else
                    MkDirOrNo = "N"
                    CHODIR = CHOFILE & "\"
                    MKDIR1 = CHOFILE ''重要
                End If

                If Trim(CHODIR) <> "" Then
                    If Trim(ExpModule1.Text1(0).Text) <> "" Then
                        If Trim(ExpModule1.Text1(0).Text) <> Trim(CHODIR) Then
                            MSG = "你所選的圖片資料夾和存檔中的不是同一資料夾你確定要以現在的取代嗎 ?"
                            STYLE = MsgBoxStyle.YesNo + MsgBoxStyle.MsgBoxSetForeground
                            MSGREPLY = MsgBox(MSG, STYLE)
                            If MSGREPLY = MsgBoxResult.Yes Then
                                CHODIR = CHODIR
                                ExpModule1.Text1(0).Text = MKDIR1
                                ExpModule1.Text1(0).Refresh()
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
                    ' The record is only written when MKDIR1 is non-blank, and this branch never
                    ' reads Text1(1).
                    If Trim(MKDIR1 & "") <> "" Then
                        If MkDirOrNo = "Y" Then
                            If Trim(MKDIR1 & "") <> "" Then
                                If Dir(MKDIR1, FileAttribute.Directory) = "" Then MkDir(MKDIR1)
                            End If 'IF TRIM(MKDIR1&"")<>"" THEN
                        End If
                        Rs101.MoveFirst()
                        ' Only PICDIR1 is stored for pictures, so the server and cloud fields are
                        ' left untouched.
                        Rs101.Fields("PICDIR1").Value = CHODIR
                        Rs101.Update()
                    End If 'IF TRIM(MKDIR1&"")<>"" THEN
                    ExpModule1.Text1(0).Text = CHODIR '''''C:\TEXP\  of TESS.MDB 的路徑
                    ExpModule1.Text1(0).Refresh()
                Else
                    ExpModule1.Text1(0).Text = CHODIR '''''C:\TEXP\  of TESS.MDB 的路徑
                    ExpModule1.Text1(0).Refresh()
                    CloseDistFile()
                    Me.Close()
                    EXPALL.Show()
                End If
            End If
        End If

    End Sub
#End Region

#Region "製作成一大段路徑 TOPEXP02"
    ''' <summary>
    ''' Follows the same steps as MakePath1, but for the second folder set. It matches and appends
    ''' Topexp02 or PICTURE2, and writes the fields ending in 2.
    ''' </summary>
    Public Sub MakePath2()
        If Para = "SETPATH" Or Para = "SETAZUREPATH" Then
            If Trim(CHOFILE) = "" Then
                CmdEnd.Visible = True
                CmdEnd.Top = ScrRate * 2500
                CmdEnd.Left = ScrRate2 * 2500
                CmdEnd.Height = ScrRate * 500
                CmdEnd.Width = ScrRate2 * 4600
                CmdEnd.Text = "你沒有選任何路徑資料夾 !!  請於此點一下 !!"
            Else

                ' For example, "E:\Share" becomes "E:\Share\Topexp02\" with the folder created. A
                ' path already containing "topexp02" in any case is kept as is.
                ALLLEN = InStr(LCase(CHOFILE), "topexp02")
                If InStr(LCase(CHOFILE), "topexp02") = 0 Then
                    MkDirOrNo = "Y"
                    CHODIR = (CHOFILE & "\Topexp02\")
                    MKDIR1 = (CHOFILE & "\Topexp02") ''重要
                Else
                    MkDirOrNo = "N"
                    CHODIR = CHOFILE & "\"
                    MKDIR1 = CHOFILE ''重要
                End If

                If Trim(CHODIR) <> "" Then
                    If Trim(ExpModule1.Text1(0).Text) <> "" Then
                        If Trim(ExpModule1.Text1(0).Text) <> Trim(CHODIR) Then
                            If Para = "SETAZUREPATH" Then
                                MSG = "你所選的雲端資料夾和存檔中的不是同一資料夾你確定要以現在的取代嗎 ?"
                            Else
                                MSG = "你所選的伺服器資料夾和存檔中的不是同一資料夾你確定要以現在的取代嗎 ?"
                            End If
                            STYLE = MsgBoxStyle.YesNo + MsgBoxStyle.MsgBoxSetForeground
                            MSGREPLY = MsgBox(MSG, STYLE)
                            If MSGREPLY = MsgBoxResult.Yes Then
                                CHODIR = CHODIR
                                ExpModule1.Text1(0).Text = MKDIR1
                                ExpModule1.Text1(0).Refresh()
                            Else
                                ' Cancelling here also leaves before folder creation and the
                                ' database write.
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
                        If Trim(MKDIR1 & "") <> "" Then
                            If Dir(MKDIR1, FileAttribute.Directory) = "" Then MkDir(MKDIR1)
                        End If 'IF TRIM(MKDIR1&"")<>"" THEN
                    End If
                    ' The values go into the first record, the same row MakePath1 updates, but
                    ' into the second set of fields.
                    Rs101.MoveFirst()

                    ' NOTDIR2/NOTPT2 hold the cloud path and Text1(1). NTDIR2/NTDPT2 hold the
                    ' server path and Text1(1).
                    If Para = "SETAZUREPATH" Then
                        Rs101.Fields("NOTDIR2").Value = CHODIR
                        Rs101.Fields("NOTPT2").Value = Trim(ExpModule1.Text1(1).Text)
                    Else
                        Rs101.Fields("NTDIR2").Value = CHODIR
                        Rs101.Fields("NTDPT2").Value = Trim(ExpModule1.Text1(1).Text)
                    End If

                    Rs101.Update()

                    ExpModule1.Text1(0).Text = CHODIR ''''C:\TEXP\  of TESS.MDB 的路徑
                    ExpModule1.Text1(0).Refresh()
                Else
                    ExpModule1.Text1(0).Text = CHODIR  ''''C:\TEXP\  of TESS.MDB 的路徑
                    ExpModule1.Text1(0).Refresh()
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

                ' "picture2" is matched case-insensitively anywhere in the chosen path.
                ALLLEN = InStr(LCase(CHOFILE), "picture2")
                If InStr(LCase(CHOFILE), "picture2") = 0 Then
                    MkDirOrNo = "Y"
                    CHODIR = (CHOFILE & "\PICTURE2\")
                    MKDIR1 = (CHOFILE & "\PICTURE2") ''重要
                Else
                    MkDirOrNo = "N"
                    CHODIR = CHOFILE & "\"
                    MKDIR1 = CHOFILE ''重要
                End If

                If Trim(CHODIR) <> "" Then
                    If Trim(ExpModule1.Text1(0).Text) <> "" Then
                        If Trim(ExpModule1.Text1(0).Text) <> Trim(CHODIR) Then
                            MSG = "你所選的圖片資料夾和存檔中的不是同一資料夾你確定要以現在的取代嗎 ?"
                            STYLE = MsgBoxStyle.YesNo + MsgBoxStyle.MsgBoxSetForeground
                            MSGREPLY = MsgBox(MSG, STYLE)
                            If MSGREPLY = MsgBoxResult.Yes Then
                                CHODIR = CHODIR
                                ExpModule1.Text1(0).Text = MKDIR1
                                ExpModule1.Text1(0).Refresh()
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

                    If Trim(MKDIR1 & "") <> "" Then
                        If MkDirOrNo = "Y" Then
                            If Trim(MKDIR1 & "") <> "" Then
                                ' The PICTURE2 folder is created only when it was appended and
                                ' does not already exist.
                                If Dir(MKDIR1, FileAttribute.Directory) = "" Then MkDir(MKDIR1)
                            End If 'IF TRIM(MKDIR1&"")<>"" THEN
                        End If
                        Rs101.MoveFirst()
                        ' Only PICDIR2 receives the picture path, and Text1(1) is not stored in
                        ' this mode.
                        Rs101.Fields("PICDIR2").Value = CHODIR
                        Rs101.Update()
                    End If
                    ExpModule1.Text1(0).Text = CHODIR '''''C:\TEXP\  of TESS.MDB 的路徑
                    ExpModule1.Text1(0).Refresh()
                Else
                    ExpModule1.Text1(0).Text = CHODIR '''''C:\TEXP\  of TESS.MDB 的路徑
                    ExpModule1.Text1(0).Refresh()
                    CloseDistFile()
                    Me.Close()
                    EXPALL.Show()
                End If
            End If
        End If

    End Sub
#End Region


End Class
