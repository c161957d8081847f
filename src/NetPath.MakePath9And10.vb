' Turns a folder the user picked (CHOFILE) into a stored path for the 9 or 10 variant, one method
' each. The value of ProSinMdl01.Para selects the kind of path: a data folder for SETPATH and
' SETAZUREPATH, or a picture folder for SETPICPATH. Each branch appends a fixed subfolder unless
' the pick already contains it. It then asks before replacing a different path shown in
' ExpModule1.Text1(0), creates the subfolder if it is missing, and writes the path into the first
' record of ProSinMdl01.Rs101. CHODIR, MKDIR1 and MkDirOrNo are shared variables, set at the start
' of each branch and read by its later steps. Declining the prompt calls CloseDistFile, closes
' this form and shows EXPALL without storing anything.
Partial Public Class NetPath
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Handles the 9 variant. The two branches test Para separately, and Para holds one value at a
    ''' time, so at most one branch runs; any other Para value leaves the method without effect.
    ''' </summary>
    Public Sub MakePath9()

        If ProSinMdl01.Para = "SETPATH" Or ProSinMdl01.Para = "SETAZUREPATH" Then '檔案路徑
            ' A blank pick stops here: nothing is created or stored, and CmdEnd is turned into a
            ' wide prompt button instead.
            If Trim(CHOFILE) = "" Then
                CmdEnd.Visible = True
                ' Position and size scale with ScrRate vertically and ScrRate2 horizontally; for
                ' example, ScrRate 1.2 gives Top 3000 and Height 600.
                CmdEnd.Top = ProSinMdl01.ScrRate * 2500
                CmdEnd.Left = ProSinMdl01.ScrRate2 * 2500
                CmdEnd.Height = ProSinMdl01.ScrRate * 500
                CmdEnd.Width = ProSinMdl01.ScrRate2 * 4600
                CmdEnd.Text = "你沒有選任何路徑資料夾 !!  請於此點一下 !!"
            Else
                ALLLEN = InStr(LCase(CHOFILE), "topexp09")
                ' The match ignores case and may fall anywhere in the path. "D:\Data" gives CHODIR
                ' "D:\Data\Topexp09\", MKDIR1 "D:\Data\Topexp09" and a folder to create.
                ' "D:\Topexp09" is kept as is, giving "D:\Topexp09\" with MkDirOrNo "N".
                If InStr(LCase(CHOFILE), "topexp09") = 0 Then
                    MkDirOrNo = "Y"
                    CHODIR = CHOFILE + "\Topexp09\"
                    MKDIR1 = CHOFILE + "\Topexp09"
                Else
                    MkDirOrNo = "N"
                    CHODIR = CHOFILE + "\"
                    MKDIR1 = CHOFILE
                End If
                If Trim(CHODIR) <> "" Then
                    If Trim(ExpModule1.Text1(0).Text) <> "" Then
                        ' The comparison is against CHODIR with its trailing backslash, so a box
                        ' holding "D:\Data\Topexp09" without one still counts as different and
                        ' raises the prompt.
                        If Trim(ExpModule1.Text1(0).Text) <> Trim(CHODIR) Then
                            ' Only the wording differs between cloud and server modes; the buttons
                            ' and the handling of the reply are the same.
                            If ProSinMdl01.Para = "SETAZUREPATH" Then
                                ProSinMdl01.MSG = "你所選的雲端資料夾和存檔中的不是同一資料夾你確定要以現在的取代嗎 ?"
                            Else
                                ProSinMdl01.MSG = "你所選的伺服器資料夾和存檔中的不是同一資料夾你確定要以現在的取代嗎 ?"
                            End If
                            ' Yes/No buttons with right-aligned text; the reply is kept in
                            ' MSGREPLY for the test below.
                            ProSinMdl01.STYLE = MsgBoxStyle.YesNo + MsgBoxStyle.MsgBoxRight
                            ProSinMdl01.MSGREPLY = MsgBox(ProSinMdl01.MSG, ProSinMdl01.STYLE)
                            If ProSinMdl01.MSGREPLY = vbYes Then
                                CHODIR = CHODIR
                                ' The box shows MKDIR1, without the trailing backslash, only until
                                ' the record is saved; after that it is overwritten with CHODIR.
                                ExpModule1.Text1(0).Text = MKDIR1
                                ExpModule1.Text1(0).Refresh()
                            Else
                                ' A No reply abandons the pick: Exit Sub skips folder creation and
                                ' the database write, and control passes to the EXPALL form.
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

                    If MkDirOrNo = "Y" Then '需要建立資料夾確定他不存在才執行,不存在回傳空白
                        If Trim(MKDIR1) <> "" Then
                            ' Dir$ with the Directory attribute returns an empty string when
                            ' nothing by that name exists, so MkDir runs only for a missing
                            ' folder.
                            If Dir$(MKDIR1, FileAttribute.Directory) = "" Then
                                MkDir(MKDIR1)  ' 必須小路徑先建
                            End If
                        End If
                    End If

                    ' The path always goes to the first record of Rs101, and Update saves the two
                    ' fields together. Cloud mode writes NOTDIR9 and NOTPT9, server mode writes
                    ' NTDIR9 and NTDPT9, and the second field of each pair takes the trimmed text
                    ' of Text1(1).
                    ProSinMdl01.Rs101.MoveFirst()
                    If ProSinMdl01.Para = "SETAZUREPATH" Then
                        ProSinMdl01.Rs101.Fields("NOTDIR9").Value = CHODIR
                        ProSinMdl01.Rs101.Fields("NOTPT9").Value = Trim(ExpModule1.Text1(1).Text)
                    Else
                        ProSinMdl01.Rs101.Fields("NTDIR9").Value = CHODIR
                        ProSinMdl01.Rs101.Fields("NTDPT9").Value = Trim(ExpModule1.Text1(1).Text)
                    End If
                    ProSinMdl01.Rs101.Update()
                    ' After saving, the box shows the stored value with its trailing backslash.
                    ExpModule1.Text1(0).Text = CHODIR
                    ExpModule1.Text1(0).Refresh()
                Else
                    ExpModule1.Text1(0).Text = CHODIR
                    ExpModule1.Text1(0).Refresh()
                    CloseDistFile()
                    Me.Close()
                    EXPALL.Show()
                End If
            End If
        End If
        ' Picture-folder mode for the 9 variant. It follows the data-folder steps but uses the
        ' PICTURE9 subfolder, a single prompt text and a single stored field.
        If ProSinMdl01.Para = "SETPICPATH" Then '圖片路徑
            If Trim(CHOFILE) = "" Then
                CmdEnd.Visible = True
                CmdEnd.Top = ProSinMdl01.ScrRate * 2500
                CmdEnd.Left = ProSinMdl01.ScrRate2 * 2500
                CmdEnd.Height = ProSinMdl01.ScrRate * 500
                CmdEnd.Width = ProSinMdl01.ScrRate2 * 4600
                CmdEnd.Text = "你沒有選任何路徑資料夾 !!  請於此點一下 !!"
            Else
                ALLLEN = InStr(LCase(CHOFILE), LCase("PICTURE9"))
                ' Same rule as the data folder: "D:\Img" gives "D:\Img\PICTURE9\", while a path
                ' already containing "picture9" in any case is kept and only gains a trailing
                ' backslash.
                If InStr(LCase(CHOFILE), LCase("PICTURE9")) = 0 Then
                    MkDirOrNo = "Y"
                    CHODIR = CHOFILE + "\PICTURE9\"
                    MKDIR1 = CHOFILE + "\PICTURE9"
                Else
                    MkDirOrNo = "N"
                    CHODIR = CHOFILE + "\"
                    MKDIR1 = CHOFILE
                End If
                If Trim(CHODIR) <> "" Then
                    If Trim(ExpModule1.Text1(0).Text) <> "" Then
                        If Trim(ExpModule1.Text1(0).Text) <> Trim(CHODIR) Then
                            ProSinMdl01.MSG = "你所選的圖片資料夾和存檔中的不是同一資料夾你確定要以現在的取代嗎 ?"
                            ProSinMdl01.STYLE = MsgBoxStyle.YesNo + MsgBoxStyle.MsgBoxRight
                            ' The reply is handled exactly as in the data-folder branch: Yes
                            ' continues, and anything else leaves without saving.
                            ProSinMdl01.MSGREPLY = MsgBox(ProSinMdl01.MSG, ProSinMdl01.STYLE)
                            If ProSinMdl01.MSGREPLY = vbYes Then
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

                    ' Here, folder creation and the save sit inside a check that MKDIR1 is not
                    ' blank, while the text box below is refreshed either way.
                    If Trim(MKDIR1) <> "" Then
                        If MkDirOrNo = "Y" Then '需要建立資料夾確定他不存在才執行,不存在回傳空白
                            If Trim(MKDIR1) <> "" Then
                                If Dir$(MKDIR1, FileAttribute.Directory) = "" Then
                                    MkDir(MKDIR1)   ' 必須小路徑先建
                                End If
                            End If
                        End If
                        ProSinMdl01.Rs101.MoveFirst()
                        ' Only PICDIR9 is written; unlike the data-folder branch, Text1(1) is not
                        ' stored for pictures.
                        ProSinMdl01.Rs101.Fields("PICDIR9").Value = CHODIR
                        ProSinMdl01.Rs101.Update()
                    End If
                    ExpModule1.Text1(0).Text = CHODIR
                    ExpModule1.Text1(0).Refresh()
                Else
                    ExpModule1.Text1(0).Text = CHODIR
                    ExpModule1.Text1(0).Refresh()
                    CloseDistFile()
                    Me.Close()
                    EXPALL.Show()
                End If
            End If
        End If

    End Sub
    ''' <summary>
    ''' Same steps as MakePath9 for the 10 variant, using the Topexp10 and PICTURE10 subfolders and
    ''' the NOTDIR10/NOTPT10, NTDIR10/NTDPT10 and PICDIR10 fields. A change to one method usually
    ''' belongs in both.
    ''' </summary>
    Public Sub MakePath10()

        If ProSinMdl01.Para = "SETPATH" Or ProSinMdl01.Para = "SETAZUREPATH" Then '檔案路徑
            If Trim(CHOFILE) = "" Then
                CmdEnd.Visible = True
                CmdEnd.Top = ProSinMdl01.ScrRate * 2500
                CmdEnd.Left = ProSinMdl01.ScrRate2 * 2500
                CmdEnd.Height = ProSinMdl01.ScrRate * 500
                CmdEnd.Width = ProSinMdl01.ScrRate2 * 4600
                CmdEnd.Text = "你沒有選任何路徑資料夾 !!  請於此點一下 !!"
            Else
                ALLLEN = InStr(LCase(CHOFILE), "topexp10")
                ' A path containing only "topexp09" does not match here, so picking "D:\Topexp09"
                ' yields "D:\Topexp09\Topexp10\" and marks that subfolder for creation.
                If InStr(LCase(CHOFILE), "topexp10") = 0 Then
                    MkDirOrNo = "Y"
                    CHODIR = CHOFILE + "\Topexp10\"
                    MKDIR1 = CHOFILE + "\Topexp10"
                Else
                    MkDirOrNo = "N"
                    CHODIR = CHOFILE + "\"
                    MKDIR1 = CHOFILE
                End If
                If Trim(CHODIR) <> "" Then
                    If Trim(ExpModule1.Text1(0).Text) <> "" Then
                        ' Same comparison as in MakePath9, including the trailing backslash on
                        ' CHODIR.
                        If Trim(ExpModule1.Text1(0).Text) <> Trim(CHODIR) Then
                            If ProSinMdl01.Para = "SETAZUREPATH" Then
                                ProSinMdl01.MSG = "你所選的雲端資料夾和存檔中的不是同一資料夾你確定要以現在的取代嗎 ?"
                            Else
                                ProSinMdl01.MSG = "你所選的伺服器資料夾和存檔中的不是同一資料夾你確定要以現在的取代嗎 ?"
                            End If
                            ProSinMdl01.STYLE = MsgBoxStyle.YesNo + MsgBoxStyle.MsgBoxRight
                            ProSinMdl01.MSGREPLY = MsgBox(ProSinMdl01.MSG, ProSinMdl01.STYLE)
                            If ProSinMdl01.MSGREPLY = vbYes Then
                                CHODIR = CHODIR
                                ExpModule1.Text1(0).Text = MKDIR1
                                ExpModule1.Text1(0).Refresh()
                            Else
                                ' Declining leaves before any folder is made or any field of Rs101
                                ' is changed.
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

                    If MkDirOrNo = "Y" Then '需要建立資料夾確定他不存在才執行,不存在回傳空白
                        If Trim(MKDIR1) <> "" Then
                            ' The folder is created only when Dir$ finds nothing by that name.
                            If Dir$(MKDIR1, FileAttribute.Directory) = "" Then
                                MkDir(MKDIR1)  ' 必須小路徑先建
                            End If
                        End If
                    End If
                    ' Cloud and server modes store to separate field pairs, so setting one mode
                    ' does not change the path kept for the other.
                    ProSinMdl01.Rs101.MoveFirst()
                    If ProSinMdl01.Para = "SETAZUREPATH" Then
                        ProSinMdl01.Rs101.Fields("NOTDIR10").Value = CHODIR
                        ProSinMdl01.Rs101.Fields("NOTPT10").Value = Trim(ExpModule1.Text1(1).Text)
                    Else
                        ProSinMdl01.Rs101.Fields("NTDIR10").Value = CHODIR
                        ProSinMdl01.Rs101.Fields("NTDPT10").Value = Trim(ExpModule1.Text1(1).Text)
                    End If
                    ProSinMdl01.Rs101.Update()
                    ExpModule1.Text1(0).Text = CHODIR
                    ExpModule1.Text1(0).Refresh()
                Else
                    ExpModule1.Text1(0).Text = CHODIR
                    ExpModule1.Text1(0).Refresh()
                    CloseDistFile()
                    Me.Close()
                    EXPALL.Show()
                End If
            End If
        End If
        If ProSinMdl01.Para = "SETPICPATH" Then '圖片路徑
            If Trim(CHOFILE) = "" Then
                CmdEnd.Visible = True
                CmdEnd.Top = ProSinMdl01.ScrRate * 2500
                CmdEnd.Left = ProSinMdl01.ScrRate2 * 2500
                CmdEnd.Height = ProSinMdl01.ScrRate * 500
                CmdEnd.Width = ProSinMdl01.ScrRate2 * 4600
                CmdEnd.Text = "你沒有選任何路徑資料夾 !!  請於此點一下 !!"
            Else
                ALLLEN = InStr(LCase(CHOFILE), LCase("PICTURE10"))
                ' For example, "E:\Pics\Picture10" matches after lower-casing and is stored as
                ' "E:\Pics\Picture10\" with MkDirOrNo "N".
                If InStr(LCase(CHOFILE), LCase("PICTURE10")) = 0 Then
                    MkDirOrNo = "Y"
                    CHODIR = CHOFILE + "\PICTURE10\"
                    MKDIR1 = CHOFILE + "\PICTURE10"
                Else
                    MkDirOrNo = "N"
                    CHODIR = CHOFILE + "\"
                    MKDIR1 = CHOFILE
                End If
                If Trim(CHODIR) <> "" Then
                    If Trim(ExpModule1.Text1(0).Text) <> "" Then
                        If Trim(ExpModule1.Text1(0).Text) <> Trim(CHODIR) Then
                            ProSinMdl01.MSG = "你所選的圖片資料夾和存檔中的不是同一資料夾你確定要以現在的取代嗎 ?"
                            ProSinMdl01.STYLE = MsgBoxStyle.YesNo + MsgBoxStyle.MsgBoxRight
                            ProSinMdl01.MSGREPLY = MsgBox(ProSinMdl01.MSG, ProSinMdl01.STYLE)
                            If ProSinMdl01.MSGREPLY = vbYes Then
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

                    ' As in MakePath9, creation and the save to PICDIR10 depend on MKDIR1 being
                    ' non-blank.
                    If Trim(MKDIR1) <> "" Then
                        If MkDirOrNo = "Y" Then '需要建立資料夾確定他不存在才執行,不存在回傳空白
                            If Trim(MKDIR1) <> "" Then
                                If Dir$(MKDIR1, FileAttribute.Directory) = "" Then MkDir(MKDIR1)  ' 必須小路徑先建
                            End If
                        End If
                        ProSinMdl01.Rs101.MoveFirst()
                        ' The stored value keeps its trailing backslash, matching what the text
                        ' box shows afterwards.
                        ProSinMdl01.Rs101.Fields("PICDIR10").Value = CHODIR
                        ProSinMdl01.Rs101.Update()
                    End If
                    ExpModule1.Text1(0).Text = CHODIR
                    ExpModule1.Text1(0).Refresh()
                Else
                    ExpModule1.Text1(0).Text = CHODIR
                    ExpModule1.Text1(0).Refresh()
                    CloseDistFile()
                    Me.Close()
                    EXPALL.Show()
                End If
            End If
        End If

    End Sub

End Class
