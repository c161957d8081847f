' Lets the user choose a folder for slot 2 of a set of numbered path settings and passes the
' choice to a routine for that slot. CmdSet2_Click records the slot in SetTrn and hides the slot
' buttons. It then calls CallDistFile, reads the current value from the Rs101 field that matches
' the mode in Para, and lays out the label, text box and the CmdSetNet and CmdEnd buttons.
' CmdSetNet_Click reads Para and SetTrn again to title a FolderBrowserDialog, stores the chosen
' path in CHOFILE, and either calls the MakePath routine numbered by SetTrn or shows a reminder
' when nothing was chosen. The two handlers share state only through SetTrn, Para, CHOFILE and
' Rs101, which are declared outside these methods, so CmdSet2_Click must run first; in this file
' it is the only place that makes CmdSetNet visible.
Imports ADODB

Partial Public Class NetPath
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The value "2" stored in SetTrn here is what later steers every branch of CmdSetNet_Click to
    ''' the slot-2 folder names and to MakePath2.
    ''' </summary>
    Private Sub CmdSet2_Click(sender As Object, e As EventArgs) Handles CmdSet2.Click
        SetTrn = "2"
        ' Hides Label2(0) through Label2(6), seven labels in all; the loop's upper bound must stay
        ' within the control array or indexing fails.
        For I = 0 To 6
            Label2(I).Visible = False  '轉檔設定不使用
        Next
        ' All ten slot buttons are hidden, so once a slot is chosen the form shows only that
        ' slot's fields plus the CmdSetNet and CmdEnd buttons laid out at the end of this method.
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
        ' By the time the fields below are read, Rs101 must be open and on a current record; ADO
        ' raises an error when a field value is read while the recordset is at BOF or EOF.
        CallDistFile()

        ' Para selects one of three modes, and each mode reads its own slot-2 fields: NTDIR2 and
        ' NTDPT2 here, PICDIR2 and NOTDIR2 below. A Para value matching none of the three leaves
        ' the rows hidden but still shows the two buttons.
        If Para = "SETPATH" Then '網路路徑設定
            ' IsDBNull is tested first and AndAlso short-circuits, so Trim never receives a
            ' database null. A null, empty or all-space value puts an empty string in the box; any
            ' other value goes in with outer spaces removed, so "  D:\X  " shows as "D:\X".
            If Not IsDBNull(Rs101.Fields("NTDIR2").Value) AndAlso Trim(Rs101.Fields("NTDIR2").Value) <> "" Then  '有讀到資料
                Text1(0).Text = Trim(Rs101.Fields("NTDIR2").Value)
            Else
                Text1(0).Text = ""
            End If
            If Not IsDBNull(Rs101.Fields("NTDPT2").Value) AndAlso Trim(Rs101.Fields("NTDPT2").Value) <> "" Then  '有讀到資料
                Text1(1).Text = Trim(Rs101.Fields("NTDPT2").Value)  '部門
            Else
                Text1(1).Text = ""
            End If

            '顯示欄位設定
            Label1(0).Visible = True  '路徑選項 
            ' Vertical positions and heights scale by ScrRate, while left edges scale by ScrRate2.
            ' For example, with ScrRate 0.5 this label sits at Top 500 with Height 150, and the
            ' text box on the same row also gets Top 500, so the two stay aligned.
            Label1(0).Top = ScrRate * 1000
            Label1(0).Left = ScrRate2 * 200
            Label1(0).Height = ScrRate * 300
            Label1(0).Width = ScrRate * 2800
            Label1(0).Text = "網路伺服器路徑如右:"
            Text1(0).Visible = True  '路徑選項內容 
            Text1(0).Top = ScrRate * 1000
            Text1(0).Left = ScrRate2 * 3000
            Text1(0).Height = ScrRate * 300
            ' The text box width uses ScrRate2, like its Left, whereas the label width uses
            ' ScrRate, so the box follows the horizontal factor and the label follows the vertical
            ' one.
            Text1(0).Width = ScrRate2 * 6000

            '部門名稱
            Label1(1).Visible = True
            ' The department row sits 800 scaled units below the path row (1800 against 1000) and
            ' reuses the same Left, Height and Width values, so the two rows form one column.
            Label1(1).Top = ScrRate * 1800
            Label1(1).Left = ScrRate2 * 200
            Label1(1).Height = ScrRate * 300
            Label1(1).Width = ScrRate * 2800
            Label1(1).Text = "何部門要使用請輸在右邊:"
            Text1(1).Visible = True
            Text1(1).Top = ScrRate * 1800
            ' This left edge uses ScrRate2, the same factor as Text1(0) above, so the two boxes
            ' line up.
            Text1(1).Left = ScrRate2 * 3000
            Text1(1).Height = ScrRate * 300
            Text1(1).Width = ScrRate2 * 6000
        End If

        ' Picture mode shows a single row; Label1(1) and Text1(1) are not touched in this branch,
        ' so they keep whatever visibility and text they already had.
        If Para = "SETPICPATH" Then  '圖片路徑設定
            If Not IsDBNull(Rs101.Fields("PICDIR2").Value) AndAlso Trim(Rs101.Fields("PICDIR2").Value) <> "" Then  '有讀到資料
                Text1(0).Text = Trim(Rs101.Fields("PICDIR2").Value)
            Else
                Text1(0).Text = ""
            End If
            '顯示欄位設定
            Label1(0).Visible = True  '路徑選項 
            Label1(0).Top = ScrRate * 1000
            Label1(0).Left = ScrRate2 * 200
            Label1(0).Height = ScrRate * 300
            Label1(0).Width = ScrRate * 2800
            Label1(0).Text = "網路圖片路徑如右:"
            Text1(0).Visible = True  '路徑選項內容 
            Text1(0).Top = ScrRate * 1000
            Text1(0).Left = ScrRate2 * 3000
            Text1(0).Height = ScrRate * 300
            Text1(0).Width = ScrRate2 * 6000
        End If

        ' Cloud mode reuses row 0 with exactly the same geometry as the other two modes; only the
        ' source field NOTDIR2 and the label text differ.
        If Para = "SETAZUREPATH" Then '雲端設定
            If Not IsDBNull(Rs101.Fields("NOTDIR2").Value) AndAlso Trim(Rs101.Fields("NOTDIR2").Value) <> "" Then  '有讀到資料
                Text1(0).Text = Trim(Rs101.Fields("NOTDIR2").Value)
            Else
                Text1(0).Text = ""
            End If
            '****顯示欄位設定
            Label1(0).Visible = True  '路徑選項 
            Label1(0).Top = ScrRate * 1000
            Label1(0).Left = ScrRate2 * 200
            Label1(0).Height = ScrRate * 300
            Label1(0).Width = ScrRate * 2800
            Label1(0).Text = "雲端資料夾路徑如右:"
            Text1(0).Visible = True  '路徑選項內容 
            Text1(0).Top = ScrRate * 1000
            Text1(0).Left = ScrRate2 * 3000
            Text1(0).Height = ScrRate * 300
            Text1(0).Width = ScrRate2 * 6000
        End If

        '設定或修改路徑
        CmdSetNet.Visible = True  '路徑選項 
        ' Both buttons share Top 6200*ScrRate and Width 4800*ScrRate, and CmdEnd starts where
        ' CmdSetNet ends, so they sit edge to edge; with ScrRate 0.1 that gives two 480-wide
        ' buttons at Left 0 and 480. Unlike the rows above, their Left values scale by ScrRate.
        CmdSetNet.Top = ScrRate * 6200
        CmdSetNet.Left = ScrRate * 0
        CmdSetNet.Height = ScrRate * 500
        CmdSetNet.Width = ScrRate * 4800
        CmdSetNet.Text = "點此處設定或修改路徑"
        '離開本次執行作業
        CmdEnd.Visible = True
        CmdEnd.Top = ScrRate * 6200
        CmdEnd.Left = ScrRate * 4800
        CmdEnd.Height = ScrRate * 500
        CmdEnd.Width = ScrRate * 4800
        CmdEnd.Text = "點此處離開"
    End Sub

    ''' <summary>
    ''' This handler has no body, so a click here leaves SetTrn, the buttons and the rows unchanged.
    ''' </summary>
    Private Sub CmdSet3_Click(sender As Object, e As EventArgs) Handles CmdSet3.Click

    End Sub

    Private Sub CmdSet4_Click(sender As Object, e As EventArgs) Handles CmdSet4.Click

    End Sub

    Private Sub CmdSet5_Click(sender As Object, e As EventArgs) Handles CmdSet5.Click

    End Sub

    Private Sub CmdSet6_Click(sender As Object, e As EventArgs) Handles CmdSet6.Click

    End Sub

    Private Sub CmdSet7_Click(sender As Object, e As EventArgs) Handles CmdSet7.Click

    End Sub

    Private Sub CmdSet8_Click(sender As Object, e As EventArgs) Handles CmdSet8.Click

    End Sub

    Private Sub CmdSet9_Click(sender As Object, e As EventArgs) Handles CmdSet9.Click

    End Sub

    Private Sub CmdSet10_Click(sender As Object, e As EventArgs) Handles CmdSet10.Click

    End Sub

    ''' <summary>
    ''' Runs the folder pick for the slot held in SetTrn. Para chooses between two near-identical
    ''' branches that differ only in the folder name used for the dialog description and the
    ''' reminder message; SETPATH and SETAZUREPATH share the first branch, and any other Para makes
    ''' the click do nothing.
    ''' </summary>
    Private Sub CmdSetNet_Click(sender As Object, e As EventArgs) Handles CmdSetNet.Click
        '網路Topexp路徑
        If Para = "SETPATH" Or Para = "SETAZUREPATH" Then '網路路徑設定
            ' Only this branch sets this property; the picture branch below leaves
            ' ShowNewFolderButton at whatever value the dialog already holds.
            FolderBrowserDialog1.ShowNewFolderButton = False '可以不可以建立資料夾
            ' Slots "2" to "10" map to Topexp02 through Topexp10 with two-digit padding. Any other
            ' SetTrn value, "1" included, falls through to Topexp01 in the last Else.
            If SetTrn = "2" Then
                FolderBrowserDialog1.Description = "Topexp02" '資料夾說明
            Else
                If SetTrn = "3" Then
                    FolderBrowserDialog1.Description = "Topexp03" '資料夾說明
                Else
                    If SetTrn = "4" Then
                        FolderBrowserDialog1.Description = "Topexp04" '資料夾說明
                    Else
                        If SetTrn = "5" Then
                            FolderBrowserDialog1.Description = "Topexp05" '資料夾說明
                        Else
                            If SetTrn = "6" Then
                                FolderBrowserDialog1.Description = "Topexp06" '資料夾說明
                            Else
                                If SetTrn = "7" Then
                                    FolderBrowserDialog1.Description = "Topexp07" '資料夾說明
                                Else
                                    If SetTrn = "8" Then
                                        FolderBrowserDialog1.Description = "Topexp08" '資料夾說明
                                    Else
                                        If SetTrn = "9" Then
                                            FolderBrowserDialog1.Description = "Topexp09" '資料夾說明
                                        Else
                                            If SetTrn = "10" Then
                                                FolderBrowserDialog1.Description = "Topexp10" '資料夾說明
                                            Else
                                                FolderBrowserDialog1.Description = "Topexp01" '資料夾說明
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If
            ' A dialog closed without OK leaves CHOFILE blank, which counts as no choice below.
            If FolderBrowserDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then  '呼叫選擇資料夾的對話方塊
                ' CHOFILE is written before the MakePath call below, so it holds the chosen path
                ' while that routine runs.
                CHOFILE = FolderBrowserDialog1.SelectedPath
            Else
                CHOFILE = ""
            End If

            ' Because of Trim, an all-space path is treated like a cancel. No MakePath routine
            ' runs in that case; the message repeats the folder name given as the dialog
            ' description, with the same fallback to 01.
            If Trim(CHOFILE) = "" Then
                If SetTrn = "2" Then
                    MsgBox("資料夾名稱處請保留 Topexp02 不要更改 !!!")
                Else
                    If SetTrn = "3" Then
                        MsgBox("資料夾名稱處請保留 Topexp03 不要更改 !!!")
                    Else
                        If SetTrn = "4" Then
                            MsgBox("資料夾名稱處請保留 Topexp04 不要更改 !!!")
                        Else
                            If SetTrn = "5" Then
                                MsgBox("資料夾名稱處請保留 Topexp05 不要更改 !!!")
                            Else
                                If SetTrn = "6" Then
                                    MsgBox("資料夾名稱處請保留 Topexp06 不要更改 !!!")
                                Else
                                    If SetTrn = "7" Then
                                        MsgBox("資料夾名稱處請保留 Topexp07 不要更改 !!!")
                                    Else
                                        If SetTrn = "8" Then
                                            MsgBox("資料夾名稱處請保留 Topexp08 不要更改 !!!")
                                        Else
                                            If SetTrn = "9" Then
                                                MsgBox("資料夾名稱處請保留 Topexp09 不要更改 !!!")
                                            Else
                                                If SetTrn = "10" Then
                                                    MsgBox("資料夾名稱處請保留 Topexp10 不要更改 !!!")
                                                Else
                                                    MsgBox("資料夾名稱處請保留 Topexp01 不要更改 !!!")
                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            Else
                ' The MakePath routine is chosen by SetTrn alone, so the same routine is called
                ' whether Para is SETPATH or SETAZUREPATH. Any SetTrn outside "2" to "10" calls
                ' MakePath1.
                If SetTrn = "2" Then
                    MakePath2()
                Else
                    If SetTrn = "3" Then
                        MakePath3()
                    Else
                        If SetTrn = "4" Then
                            MakePath4()
                        Else
                            If SetTrn = "5" Then
                                MakePath5()
                            Else
                                If SetTrn = "6" Then
                                    MakePath6()
                                Else
                                    If SetTrn = "7" Then
                                        MakePath7()
                                    Else
                                        If SetTrn = "8" Then
                                            MakePath8()
                                        Else
                                            If SetTrn = "9" Then
                                                MakePath9()
                                            Else
                                                If SetTrn = "10" Then
                                                    MakePath10()
                                                Else
                                                    MakePath1()
                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        End If
        ' This is a separate If rather than ElseIf, but Para cannot equal both values, so at most
        ' one branch runs per click.
        If Para = "SETPICPATH" Then
            '圖片 Topexp路徑
            If SetTrn = "2" Then
                ' Picture folder names are not zero-padded: slot 2 gives PICTURE2 and slot 10
                ' gives PICTURE10, against Topexp02 and Topexp10 in the branch above.
                FolderBrowserDialog1.Description = "PICTURE2" '資料夾說明
            Else
                If SetTrn = "3" Then
                    FolderBrowserDialog1.Description = "PICTURE3" '資料夾說明
                Else
                    If SetTrn = "4" Then
                        FolderBrowserDialog1.Description = "PICTURE4" '資料夾說明
                    Else
                        If SetTrn = "5" Then
                            FolderBrowserDialog1.Description = "PICTURE5" '資料夾說明
                        Else
                            If SetTrn = "6" Then
                                FolderBrowserDialog1.Description = "PICTURE6" '資料夾說明
                            Else
                                If SetTrn = "7" Then
                                    FolderBrowserDialog1.Description = "PICTURE7" '資料夾說明
                                Else
                                    If SetTrn = "8" Then
                                        FolderBrowserDialog1.Description = "PICTURE8" '資料夾說明
                                    Else
                                        If SetTrn = "9" Then
                                            FolderBrowserDialog1.Description = "PICTURE9" '資料夾說明
                                        Else
                                            If SetTrn = "10" Then
                                                FolderBrowserDialog1.Description = "PICTURE10" '資料夾說明
                                            Else
                                                FolderBrowserDialog1.Description = "PICTURE1" '資料夾說明
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If
            ' The result is handled as in the branch above: any result other than OK clears
            ' CHOFILE.
            If FolderBrowserDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then  '呼叫選擇資料夾的對話方塊
                CHOFILE = FolderBrowserDialog1.SelectedPath
            Else
                CHOFILE = ""
            End If
            ' An empty or all-space choice shows the reminder with the same PICTURE name used as
            ' the dialog description and skips the MakePath call.
            If Trim(CHOFILE) = "" Then
                If SetTrn = "2" Then
                    MsgBox("資料夾名稱處請保留 PICTURE2 不要更改 !!!")
                Else
                    If SetTrn = "3" Then
                        MsgBox("資料夾名稱處請保留 PICTURE3 不要更改 !!!")
                    Else
                        If SetTrn = "4" Then
                            MsgBox("資料夾名稱處請保留 PICTURE4 不要更改 !!!")
                        Else
                            If SetTrn = "5" Then
                                MsgBox("資料夾名稱處請保留 PICTURE5 不要更改 !!!")
                            Else
                                If SetTrn = "6" Then
                                    MsgBox("資料夾名稱處請保留 PICTURE6 不要更改 !!!")
                                Else
                                    If SetTrn = "7" Then
                                        MsgBox("資料夾名稱處請保留 PICTURE7 不要更改 !!!")
                                    Else
                                        If SetTrn = "8" Then
                                            MsgBox("資料夾名稱處請保留 PICTURE8 不要更改 !!!")
                                        Else
                                            If SetTrn = "9" Then
                                                MsgBox("資料夾名稱處請保留 PICTURE9 不要更改 !!!")
                                            Else
                                                If SetTrn = "10" Then
                                                    MsgBox("資料夾名稱處請保留 PICTURE10 不要更改 !!!")
                                                Else
                                                    MsgBox("資料夾名稱處請保留 PICTURE1 不要更改 !!!")
                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            Else
                ' Each slot calls the same MakePath routine as in the path branch, so picture,
                ' network and cloud choices for a slot all go through one routine, with CHOFILE
                ' holding the path and Para still holding the mode.
                If SetTrn = "2" Then
                    MakePath2()
                Else
                    If SetTrn = "3" Then
                        MakePath3()
                    Else
                        If SetTrn = "4" Then
                            MakePath4()
                        Else
                            If SetTrn = "5" Then
                                MakePath5()
                            Else
                                If SetTrn = "6" Then
                                    MakePath6()
                                Else
                                    If SetTrn = "7" Then
                                        MakePath7()
                                    Else
                                        If SetTrn = "8" Then
                                            MakePath8()
                                        Else
                                            If SetTrn = "9" Then
                                                MakePath9()
                                            Else
                                                If SetTrn = "10" Then
                                                    MakePath10()
                                                Else
                                                    MakePath1()
                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        End If

    End Sub

End Class
