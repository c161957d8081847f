' Lets the user choose which printout to produce for the current record, whose kind
' ExpTableStru.PIQT gives as "PI" or "QT", and passes that choice on. Load resets the print-state
' fields and calls PrtDocKind. PrtDocKind lays out a frame of ten option buttons, captions them by
' PIQT and CaseType, and disables some of them by MAUT. The continue button turns the checked
' option into a PRTFORM code and calls PrtKind or SppPrtKind, so PrtDocKind must run first to set
' the captions and the default. The end button closes open recordsets through CloseRsConn, closes
' the form and shows ExpPiQtStm.
Imports ADODB
Partial Public Class ExpPiQtPrt
    Inherits System.Windows.Forms.Form

    Dim CSTPON As String
    ''' <summary>
    ''' Load starts these counters at 1, 25 and 1.
    ''' </summary>
    Dim PircFst, PircShowRec, PircBgnRec As Integer
    ''' <summary>
    ''' These are declared as Object, but Load stores the strings "N" and "1" in them.
    ''' </summary>
    Dim PAGTRN, ListChg, PQChg As Object
    Dim NoTitleHigh As Double
    Dim NoItem, PiPict2 As Object
    Dim FSTPRT, PSETRTN As String
    ''' <summary>
    ''' Holds the index of the Text3x box that currently has focus in Text30_KeyDown: 0 for Text30
    ''' and 1 for Text31. Load and clicks on those boxes reset it.
    ''' </summary>
    Dim T1 As Double
    ''' <summary>
    ''' Load creates this drawing surface from Pic1.
    ''' </summary>
    Dim g As Graphics

    Public Sub TEXTX()
    End Sub

    ''' <summary>
    ''' Closes each of the twenty shared recordset slots whose RsOp flag is "Y", then clears that
    ''' flag to "". A second call therefore closes nothing. When GoVer is neither "LOCAL" nor
    ''' "AZURE", the slot's connection is closed too. In those two modes only the recordsets are
    ''' closed.
    ''' </summary>
    Sub CloseRsConn()
        If Not GoVer = "LOCAL" And Not GoVer = "AZURE" Then
            If RsOp1 = "Y" Then
                Rs1.Close()
                Conn1.Close()
                ' Clearing the flag after Close keeps a later call from closing an already closed
                ' recordset, which ADO reports as an error.
                RsOp1 = ""
            End If
            If RsOp2 = "Y" Then
                Rs2.Close()
                Conn2.Close()
                RsOp2 = ""
            End If
            If RsOp3 = "Y" Then
                Rs3.Close()
                Conn3.Close()
                RsOp3 = ""
            End If
            If RsOp4 = "Y" Then
                Rs4.Close()
                Conn4.Close()
                RsOp4 = ""
            End If
            If RsOp5 = "Y" Then
                Rs5.Close()
                Conn5.Close()
                RsOp5 = ""
            End If
            If RsOp6 = "Y" Then
                Rs6.Close()
                Conn6.Close()
                RsOp6 = ""
            End If
            If RsOp7 = "Y" Then
                Rs7.Close()
                Conn7.Close()
                RsOp7 = ""
            End If
            If RsOp8 = "Y" Then
                Rs8.Close()
                Conn8.Close()
                RsOp8 = ""
            End If
            If RsOp9 = "Y" Then
                Rs9.Close()
                Conn9.Close()
                RsOp9 = ""
            End If
            If RsOp10 = "Y" Then
                Rs10.Close()
                Conn10.Close()
                RsOp10 = ""
            End If
            If RsOp11 = "Y" Then
                Rs11.Close()
                Conn11.Close()
                RsOp11 = ""
            End If
            If RsOp12 = "Y" Then
                Rs12.Close()
                Conn12.Close()
                RsOp12 = ""
            End If
            If RsOp13 = "Y" Then
                Rs13.Close()
                Conn13.Close()
                RsOp13 = ""
            End If
            If RsOp14 = "Y" Then
                Rs14.Close()
                Conn14.Close()
                RsOp14 = ""
            End If
            If RsOp15 = "Y" Then
                Rs15.Close()
                Conn15.Close()
                RsOp15 = ""
            End If
            If RsOp16 = "Y" Then
                Rs16.Close()
                Conn16.Close()
                RsOp16 = ""
            End If
            If RsOp17 = "Y" Then
                Rs17.Close()
                Conn17.Close()
                RsOp17 = ""
            End If
            If RsOp18 = "Y" Then
                Rs18.Close()
                Conn18.Close()
                RsOp18 = ""
            End If
            If RsOp19 = "Y" Then
                Rs19.Close()
                Conn19.Close()
                RsOp19 = ""
            End If
            If RsOp20 = "Y" Then
                Rs20.Close()
                Conn20.Close()
                RsOp20 = ""
            End If
        Else
            ' In this branch the connections stay open; only the recordsets and their flags are
            ' reset.
            If RsOp1 = "Y" Then
                Rs1.Close()
                RsOp1 = ""
            End If
            If RsOp2 = "Y" Then
                Rs2.Close()
                RsOp2 = ""
            End If
            If RsOp3 = "Y" Then
                Rs3.Close()
                RsOp3 = ""
            End If
            If RsOp4 = "Y" Then
                Rs4.Close()
                RsOp4 = ""
            End If
            If RsOp5 = "Y" Then
                Rs5.Close()
                RsOp5 = ""
            End If
            If RsOp6 = "Y" Then
                Rs6.Close()
                RsOp6 = ""
            End If
            If RsOp7 = "Y" Then
                Rs7.Close()
                RsOp7 = ""
            End If
            If RsOp8 = "Y" Then
                Rs8.Close()
                RsOp8 = ""
            End If
            If RsOp9 = "Y" Then
                Rs9.Close()
                RsOp9 = ""
            End If
            If RsOp10 = "Y" Then
                Rs10.Close()
                RsOp10 = ""
            End If
            If RsOp11 = "Y" Then
                Rs11.Close()
                RsOp11 = ""
            End If
            If RsOp12 = "Y" Then
                Rs12.Close()
                RsOp12 = ""
            End If
            If RsOp13 = "Y" Then
                Rs13.Close()
                RsOp13 = ""
            End If
            If RsOp14 = "Y" Then
                Rs14.Close()
                RsOp14 = ""
            End If
            If RsOp15 = "Y" Then
                Rs15.Close()
                RsOp15 = ""
            End If
            If RsOp16 = "Y" Then
                Rs16.Close()
                RsOp16 = ""
            End If
            If RsOp17 = "Y" Then
                Rs17.Close()
                RsOp17 = ""
            End If
            If RsOp18 = "Y" Then
                Rs18.Close()
                RsOp18 = ""
            End If
            If RsOp19 = "Y" Then
                Rs19.Close()
                RsOp19 = ""
            End If
            If RsOp20 = "Y" Then
                Rs20.Close()
                RsOp20 = ""
            End If
        End If

    End Sub

    ''' <summary>
    ''' Resets the form's print state each time the form loads, then shows the document chooser.
    ''' </summary>
    Private Sub ExpPiQtPrt_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.g = Me.Pic1.CreateGraphics()
        Me.T1 = 0
        FormBgn = "Y"
        ControlHide()
        CHANGETEXTBOXSTYLE()
        FormBgn = "N"
        Me.ImeMode = ImeMode.Alpha
        ' These defaults are written on every load, so values left by an earlier use of the form
        ' are overwritten.
        CSTPON = "Y"
        PQChg = "1"
        ListChg = "1"
        NoItem = "N"
        PiPict2 = "N"
        AUTOOPEN = "N"
        PAGTRN = "N"
        FSTPRT = "Y"
        PSETRTN = ""
        PircFst = 1
        PircShowRec = 25
        PircBgnRec = 1
        NoTitleHigh = 0

        Me.Visible = True
        Me.Top = 0
        Me.Left = ScrRate2 * 0
        ' The size is scaled by the shared ScrRate factors. With both set to 1 the form is 7200
        ' high and 9600 wide. PrtDocKind repeats this sizing.
        Me.Height = ScrRate * 7200
        Me.Width = ScrRate2 * 9600
        MTN = "N"

        ' The title follows the PRTFORM value left by the caller. If PRTFORM matches none of these
        ' codes, the title keeps its previous text. PrtDocKind runs either way.
        If PRTFORM = "PIPRNT" Then Me.Text = "官式發票資料印表"
        If PRTFORM = "QTPRNT" Then Me.Text = "報 價 單資料印表"
        If PRTFORM = "PIPFT" Or PRTFORM = "QTPFT" Then Me.Text = "印利潤分析表"
        If PRTFORM = "PIENQ" Or PRTFORM = "QTENQ" Then Me.Text = "印工廠詢價單"
        If PRTFORM = "PIFBND" Then Me.Text = "官式發票資料印表[有工廠廠牌]"
        If PRTFORM = "CNPIPRT" Then Me.Text = "傳大陸訂單官式發票資料印表"
        If PRTFORM = "PICPI" Then Me.Text = "官式發票資料印表[附圖片]"
        PrtDocKind()

    End Sub

    Sub PrtDocKind()
        Dim I As Integer

        Me.Visible = True
        Me.Top = 0
        Me.Left = 0
        Me.Height = ScrRate * 7200
        Me.Width = ScrRate2 * 9600

        FramDocKind.Visible = True
        FramDocKind.Top = ScrRate * 100
        FramDocKind.Left = ScrRate2 * 100
        FramDocKind.Width = ScrRate2 * 8800
        FramDocKind.Height = ScrRate * 6000
        FramDocKind.Text = "請選擇您要列印的文件"

        ' Stacks OptDocKind0 to OptDocKind9 in one column by looking each up by name, 300 units
        ' apart. With ScrRate 1, OptDocKind0 sits at 100 + 300 = 400 and OptDocKind9 at 100 + 3000
        ' = 3100.
        For I = 0 To 9
            FramDocKind.Controls("OptDocKind" & CStr(I)).Visible = True
            FramDocKind.Controls("OptDocKind" & CStr(I)).Top = 100 * ScrRate + ((300 * (I + 1)) * ScrRate)
            FramDocKind.Controls("OptDocKind" & CStr(I)).Left = 100 * ScrRate2
            FramDocKind.Controls("OptDocKind" & CStr(I)).Width = 4000 * ScrRate2
            FramDocKind.Controls("OptDocKind" & CStr(I)).Height = 300 * ScrRate
        Next

        If ExpTableStru.PIQT = "PI" Then
            OptDocKind0.Text = "印官式發票[P/I]"
            OptDocKind1.Text = "印工廠詢價單"
            OptDocKind2.Text = "印毛利分析表"

            ' Option 3 gets a caption only for CaseType "RT". Otherwise it shows blank but stays
            ' enabled unless MAUT disables it below, and the continue handler does nothing for it.
            If CaseType = "RT" Then
                OptDocKind3.Text = "印 FOR,FOB,CIF 官票"
            Else
                OptDocKind3.Text = ""
            End If

            OptDocKind4.Text = "印 UNDER VALUE 官票[P/I]"

            If CaseType = "ELBEFEN" Then
                OptDocKind5.Text = "印有工廠廠牌的[P/I]"
            Else
                OptDocKind5.Text = "目前無用途"
            End If

            OptDocKind6.Text = "目前無用途"
            OptDocKind7.Text = "目前無用途"
            OptDocKind8.Text = "目前無用途"
            OptDocKind9.Text = "目前無用途"

            ' For MAUT "0" or "1" in PI mode, options 1 to 5 are disabled. Option 0 and the unused
            ' options 6 to 9 stay selectable.
            If MAUT = "0" Or MAUT = "1" Then
                OptDocKind1.Enabled = False
                OptDocKind2.Enabled = False
                OptDocKind3.Enabled = False
                OptDocKind4.Enabled = False
                OptDocKind5.Enabled = False
            End If
        End If

        If ExpTableStru.PIQT = "QT" Then
            OptDocKind0.Text = "印報價單QUOTATION"
            OptDocKind1.Text = "印工廠詢價單"
            OptDocKind2.Text = "印毛利分析表"

            If CaseType = "RT" Then
                OptDocKind3.Text = "印 FOR,FOB,CIF 報價單"
            Else
                OptDocKind3.Text = ""
            End If

            OptDocKind4.Text = "目前無用途"
            OptDocKind5.Text = "目前無用途"
            OptDocKind6.Text = "目前無用途"
            OptDocKind7.Text = "目前無用途"
            OptDocKind8.Text = "目前無用途"
            OptDocKind9.Text = "目前無用途"

            ' Only QT mode disables option 0, and only for MAUT "0". The Checked assignment below
            ' still selects it, so the continue button acts on option 0 unless the user picks
            ' another enabled option.
            If MAUT = "0" Then
                OptDocKind0.Enabled = False
            End If

            If MAUT = "0" Or MAUT = "1" Then
                OptDocKind1.Enabled = False
                OptDocKind2.Enabled = False
                OptDocKind3.Enabled = False
                OptDocKind4.Enabled = False
                OptDocKind5.Enabled = False
            End If
        End If

        ' Option 0 is the default choice each time the chooser is laid out.
        OptDocKind0.Checked = True

        CmdDocKind.Visible = True
        ' The two buttons split the frame's width side by side, 50 units below it. With ScrRate 1
        ' the frame spans 100 to 8900, so continue covers 100 to 4500 and end covers 4500 to 8900,
        ' both at top 100 + 6000 + 50 = 6150.
        CmdDocKind.Left = FramDocKind.Left
        CmdDocKind.Top = FramDocKind.Top + FramDocKind.Height + 50 * ScrRate
        CmdDocKind.Height = 400 * ScrRate
        CmdDocKind.Width = FramDocKind.Width / 2
        CmdDocKind.Text = "選好後請點此一下繼續"

        CmdEnd.Visible = True
        CmdEnd.Left = FramDocKind.Left + (FramDocKind.Width / 2)
        CmdEnd.Top = FramDocKind.Top + FramDocKind.Height + 50 * ScrRate
        CmdEnd.Height = 400 * ScrRate
        CmdEnd.Width = FramDocKind.Width / 2
        CmdEnd.Text = "如要結束, 請點此一下"

    End Sub

    ''' <summary>
    ''' Maps the checked option to a PRTFORM code and calls PrtKind, or calls SppPrtKind for option
    ''' 3. MAUT "1" blocks options 2 and 4 in PI mode, and option 2 in QT mode. It shows a message
    ''' and moves the check back to option 0 instead of printing.
    ''' </summary>
    Private Sub CmdDocKind_Click1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdDocKind.Click

        If ExpTableStru.PIQT = "PI" Then

            If OptDocKind0.Checked = True Then
                PRTFORM = "PIPRNT"
                PrtKind()
            Else
                If OptDocKind1.Checked = True Then
                    PRTFORM = "PIENQ"
                    PrtKind()
                Else
                    If OptDocKind2.Checked = True Then
                        If MAUT = "1" Then
                            MsgBox("此功能專業版以上才有")
                            OptDocKind0.Checked = True
                        Else
                            PRTFORM = "PIPFT"
                            PrtKind()
                        End If
                    Else
                        If OptDocKind3.Checked = True Then
                            ' For any other CaseType, option 3 has a blank caption and the click
                            ' does nothing.
                            If CaseType = "RT" Then
                                PRTFORM = "PISPP"
                                SppPrtKind()
                            Else
                            End If
                        Else
                            If OptDocKind4.Checked = True Then
                                If MAUT = "1" Then
                                    MsgBox("此功能專業版以上才有")
                                    OptDocKind0.Checked = True
                                Else
                                    ' Uses the same code "PIPRNT" as option 0.
                                    PRTFORM = "PIPRNT"
                                    PrtKind()
                                End If
                            Else
                                ' Option 5 acts only for CaseType "ELBEFEN". For any other case it
                                ' falls through to the "didn't choose" message like options 6 to
                                ' 9.
                                If CaseType = "ELBEFEN" Then
                                    If OptDocKind5.Checked = True Then
                                        PRTFORM = "PIFBND"
                                        PrtKind()
                                    Else
                                        MsgBox("YOU DIDN'T CHOOSE ANY ITEM !")
                                    End If

                                Else
                                    MsgBox("YOU DIDN'T CHOOSE ANY ITEM !")
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        End If

        ' A separate If rather than ElseIf. Only one block can match, because PIQT holds a single
        ' value.
        If ExpTableStru.PIQT = "QT" Then
            If OptDocKind0.Checked = True Then
                PRTFORM = "QTPRNT"
                PrtKind()
            Else
                If OptDocKind1.Checked = True Then
                    PRTFORM = "QTENQ"
                    PrtKind()
                Else
                    If OptDocKind2.Checked = True Then
                        If MAUT = "1" Then
                            MsgBox("此功能專業版以上才有")
                            OptDocKind0.Checked = True
                        Else
                            PRTFORM = "QTPFT"
                            PrtKind()
                        End If
                    Else
                        If OptDocKind3.Checked = True Then
                            If CaseType = "RT" Then
                                PRTFORM = "QTSPP"
                                SppPrtKind()
                            Else
                            End If
                        Else
                            ' In QT mode option 4 gets its own message. Options 5 to 9 fall
                            ' through to the "didn't choose" message.
                            If OptDocKind4.Checked = True Then
                                MsgBox("報價單沒有 UNDER VALUE !!")
                            Else
                                MsgBox("YOU DIDN'T CHOOSE ANY ITEM !")
                            End If
                        End If
                    End If
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Clicking Text30 or Text31 sets T1 to that box's index, so the Enter and arrow handling
    ''' starts from the clicked box.
    ''' </summary>
    Private Sub Text30_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text30.Click
        Me.T1 = 0
    End Sub

    Private Sub Text31_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text31.Click
        Me.T1 = 1
    End Sub

    ''' <summary>
    ''' Moves focus between Text30 and Text31 by T1, but only while option 5 is checked and only for
    ''' keys pressed in Text30. Enter (13) and Down (40) step from index 0 to 1. At index 1, Enter
    ''' wraps to Text30 and Down stays on Text31. Up (38) steps from 1 to 0 and stays on Text30 at
    ''' 0. Example: with T1 = 0, Enter focuses "Text3" &amp; 1, which is Text31, and sets T1 to 1.
    ''' </summary>
    Private Sub Text30_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Text30.KeyDown
        Me.T1 = Me.T1
        If OptDocKind5.Checked = True Then
            If e.KeyCode = 13 Then
                If Me.T1 < 1 Then
                    ' Looks the box up by name in the form's own Controls collection, so both
                    ' boxes must be direct children of the form.
                    Me.Controls("Text3" & CStr(Me.T1 + 1)).Focus()
                    Me.T1 = Me.T1 + 1
                Else
                    Me.Text30.Focus()
                    Me.T1 = 0
                End If
            End If

            If e.KeyCode = 38 Then
                If (Me.T1 > 0) Then
                    Me.Controls("Text3" & CStr(Me.T1 - 1)).Focus()
                    Me.T1 = Me.T1 - 1
                Else
                    Me.Text30.Focus()
                    Me.T1 = 0
                End If
            End If

            If e.KeyCode = 40 Then
                If Me.T1 < 1 Then
                    Me.Controls("Text3" & CStr(Me.T1 + 1)).Focus()
                    Me.T1 = Me.T1 + 1
                Else
                    Me.Text31.Focus()
                    Me.T1 = 1
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Releases open recordsets and closes the form, then returns to ExpPiQtStm. Para tells it
    ''' which record kind to resume: "ODAM" for PI or "QTAM" for QT. For PIQT "OCOUT" the handler
    ''' jumps to the end without showing ExpPiQtStm.
    ''' </summary>
    Private Sub CmdEnd_Click1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdEnd.Click
        CloseRsConn()
        Close()
        ' Cmd0Trn is set to "2" before the OCOUT check, so every path out of this handler leaves
        ' it at "2".
        Cmd0Trn = "2"
        If ExpTableStru.PIQT = "OCOUT" Then
            GoTo 59999
        End If

        Cmd0Trn = "2"
        If ExpTableStru.PIQT = "PI" Then
            Para = "ODAM"
        End If
        If ExpTableStru.PIQT = "QT" Then
            Para = "QTAM"
        End If
        ' For a PIQT value other than PI, QT or OCOUT, Para keeps its previous value when
        ' ExpPiQtStm is shown.
        ExpPiQtStm.Show()

59999:
    End Sub

End Class
