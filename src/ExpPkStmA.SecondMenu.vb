' Lays out the form's second-level command bar and hands control to other forms, depending on the
' shared values Para, PIQT and CaseType. For editing modes, SecondMenu sizes the form, arranges
' the Cmd1x button array in two rows, sets their captions and then calls CallFile. For the XLSCBC,
' SO and INSU modes, it instead copies PINUMBER from the open Rs2 row into PINO, sets PRTFORM,
' closes Rs2 and Conn2, and switches to ExpOrigin. CmdEnd_Click leaves the form, either back to
' EXPALL or through FormReNew.
Option Explicit On
Option Strict On

Imports ADODB

Partial Public Class ExpPkStmA
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Everything is driven by values set elsewhere (Para, PIQT, CaseType, ScrRate, ScrRate2,
    ''' FontRate), and the method takes no arguments and returns nothing. Each branch only sets
    ''' layout, captions and shared state, then delegates the real work to CallFile or to ExpOrigin.
    ''' </summary>
    Sub SecondMenu()

        ' Both hide routines run before any branch. Each branch then sets Visible = True only on
        ' the buttons it lays out, so those loops decide which of those buttons end up shown.
        ControlHide()
        ControlHide2()

        ' ScrRate scales vertical sizes and ScrRate2 scales horizontal ones, against a base of
        ' 9600 by 7200. With ScrRate2 = 0.1, for example, Width becomes 960. The Top and Left
        ' products are 0 whatever the rates are.
        Font = New System.Drawing.Font("細明體", CSng(FontRate * 9))
        Top = CInt(ScrRate * 0)
        Left = CInt(ScrRate2 * 0)
        Height = CInt(ScrRate * 7200)
        Width = CInt(ScrRate2 * 9600)

        ' Only "NOCMB" and "CMB" are handled here. Any other Para value leaves the form resized,
        ' with no buttons set up by this method.
        If Para = "NOCMB" Then

            If PIQT = "DOCA" Then

                Cmd1Trn = "1"

                ' This is the first row of ten equal columns. With ScrRate2 = 1, i = 3 gives Left
                ' = 3 * 960 = 2880 and Width = 960, so the buttons sit edge to edge across 9600.
                For i = 0 To 9
                    Controls("Cmd1" + CStr(i)).Font = New System.Drawing.Font("細明體", CSng(FontRate * 9))
                    Controls("Cmd1" + CStr(i)).Visible = True
                    Controls("Cmd1" + CStr(i)).Top = CInt(ScrRate * 0)
                    Controls("Cmd1" + CStr(i)).Left = CInt(ScrRate2 * i * 9600 / 10)
                    Controls("Cmd1" + CStr(i)).Height = CInt(ScrRate * 300)
                    Controls("Cmd1" + CStr(i)).Width = CInt(ScrRate2 * 9600 / 10)
                Next


                Cmd10.Text = "修改編號"
                Cmd11.Text = "修改單價"
                Cmd12.Text = "改押匯品名"
                Cmd13.Text = "改CBC品名"
                Cmd14.Text = "改PI品名"
                Cmd15.Text = "改訂單品名"
                Cmd16.Text = "%算押匯價"
                Cmd17.Text = "%算CBC價"
                Cmd18.Text = "押匯照PI品名"
                Cmd19.Text = "CBC照PI品名"

                ' The control name is "Cmd1" plus the index, so i = 10 looks up "Cmd110" and i =
                ' 19 looks up "Cmd119". These match the Cmd110 to Cmd119 captions set below. The
                ' row sits at Top 310, leaving a 10-unit gap under the first row's height of 300.
                For i = 10 To 19
                    Controls("Cmd1" + CStr(i)).Font = New System.Drawing.Font("細明體", CSng(FontRate * 9))
                    Controls("Cmd1" + CStr(i)).Visible = True
                    Controls("Cmd1" + CStr(i)).Top = CInt(ScrRate * 310)
                    Controls("Cmd1" + CStr(i)).Left = CInt(ScrRate2 * (i - 10) * 9600 / 10)
                    Controls("Cmd1" + CStr(i)).Height = CInt(ScrRate * 300)
                    Controls("Cmd1" + CStr(i)).Width = CInt(ScrRate2 * 9600 / 10)
                Next

                Cmd110.Text = "輸CCC CODE"
                ' For other case types, Cmd111 keeps whatever caption it already had, yet the loop
                ' above still makes it visible.
                If CaseType = "STA" Or CaseType = "STB" Or CaseType = "STM" Then
                    Cmd111.Text = "稅則,索引"
                End If
                Cmd112.Text = "CBC照訂單品名"
                Cmd113.Text = "押匯照訂單品名"
                ' Buttons with blank captions stay visible, because the loop already set Visible =
                ' True.
                Cmd114.Text = ""
                Cmd115.Text = ""
                Cmd116.Text = ""
                Cmd117.Text = ""
                Cmd118.Text = ""
                Cmd119.Text = "結   束"

                ' CallFile runs only after every caption and position is in place.
                CallFile()
            End If


            If PIQT = "XLSCBC" Then


                ' Only these three case types hand off. Any other CaseType falls through with the
                ' form still open and nothing changed.
                If CaseType = "STA" Or CaseType = "STB" Or CaseType = "STM" Then
                    ' PINUMBER must be read before Rs2.Close, because an ADODB field can't be read
                    ' from a closed recordset.
                    PINO = CStr(Rs2.Fields("PINUMBER").Value)
                    PRTFORM = "XLSCBC"

                    Rs2.Close()
                    Conn2.Close()
                    RsOp2 = "N"

                    ' PINO and PRTFORM are the only values this branch sets for ExpOrigin before
                    ' it is shown.
                    Me.Close()

                    ExpOrigin.Show()

                End If

            End If

            If PIQT = "SO" Then

                ' The SO and INSU branches repeat the XLSCBC hand-off, but only for CaseType "RT".
                ' They differ only in the PRTFORM value they set.
                If CaseType = "RT" Then
                    PINO = CStr(Rs2.Fields("PINUMBER").Value)
                    PRTFORM = "SO"

                    Rs2.Close()
                    Conn2.Close()
                    RsOp2 = "N"

                    Me.Close()

                    ExpOrigin.Show()

                End If

            End If


            If PIQT = "INSU" Then

                If CaseType = "RT" Then
                    PINO = CStr(Rs2.Fields("PINUMBER").Value)
                    PRTFORM = "INSU"

                    Rs2.Close()
                    Conn2.Close()
                    RsOp2 = "N"

                    Me.Close()

                    ExpOrigin.Show()

                End If

            End If

            If PIQT = "PKGA" Then

            End If

            If PIQT = "SASOMARK" Then

                ' In the NOCMB mode, SASOMARK runs PkBthChoose, copies OPIDIR into AA, calls
                ' ChkPkgSasoNbrDes and then CloseRsConn, all before the layout. The CMB SASOMARK
                ' branch skips all four of these steps.
                PkBthChoose()

                AA = OPIDIR

                Cmd1Trn = "1"

                ChkPkgSasoNbrDes()

                CloseRsConn()

                ' This is a three-column layout. With ScrRate2 = 1, each button is 3200 wide, at
                ' Left 0, 3200 and 6400.
                For i = 0 To 2
                    Controls("Cmd1" + CStr(i)).Font = New System.Drawing.Font("細明體", CSng(FontRate * 9))
                    Controls("Cmd1" + CStr(i)).Visible = True
                    Controls("Cmd1" + CStr(i)).Top = CInt(ScrRate * 0)
                    Controls("Cmd1" + CStr(i)).Left = CInt(ScrRate2 * i * 9600 / 3)
                    Controls("Cmd1" + CStr(i)).Height = CInt(ScrRate * 300)
                    Controls("Cmd1" + CStr(i)).Width = CInt(ScrRate2 * 9600 / 3)
                Next

                Cmd10.Text = "儲存一筆"
                Cmd11.Text = "以 % 算SASO價"
                Cmd12.Text = ""

                For i = 3 To 5
                    Controls("Cmd1" + CStr(i)).Font = New System.Drawing.Font("細明體", CSng(FontRate * 9))
                    Controls("Cmd1" + CStr(i)).Visible = True
                    Controls("Cmd1" + CStr(i)).Top = CInt(ScrRate * 310)
                    Controls("Cmd1" + CStr(i)).Left = CInt(ScrRate2 * (i - 3) * 9600 / 3)
                    Controls("Cmd1" + CStr(i)).Height = CInt(ScrRate * 300)
                    Controls("Cmd1" + CStr(i)).Width = CInt(ScrRate2 * 9600 / 3)
                Next

                If CaseType = "RT" Then
                    Cmd13.Text = ""
                    Cmd14.Text = ""
                Else
                    Cmd13.Text = ""
                    Cmd14.Text = ""
                End If

                ' Cmd15 is index 5 in the second row, so its Left is (5 - 3) * 3200 = 6400 at
                ' ScrRate2 = 1, the right-hand column.
                Cmd15.Text = "結    束"

                CallFile()

            End If

            If PIQT = "INVEDIT" Then

                ' INVEDIT builds the same two ten-button rows as DOCA. The only difference is that
                ' PkBthChoose is called first.
                PkBthChoose()

                Cmd1Trn = "1"

                For i = 0 To 9
                    Controls("Cmd1" + CStr(i)).Font = New System.Drawing.Font("細明體", CSng(FontRate * 9))
                    Controls("Cmd1" + CStr(i)).Visible = True
                    Controls("Cmd1" + CStr(i)).Top = CInt(ScrRate * 0)
                    Controls("Cmd1" + CStr(i)).Left = CInt(ScrRate2 * i * 9600 / 10)
                    Controls("Cmd1" + CStr(i)).Height = CInt(ScrRate * 300)
                    Controls("Cmd1" + CStr(i)).Width = CInt(ScrRate2 * 9600 / 10)
                Next

                Cmd10.Text = "修改編號"
                Cmd11.Text = "修改單價"
                Cmd12.Text = "改押匯品名"
                Cmd13.Text = "改CBC品名"
                Cmd14.Text = "改PI品名"
                Cmd15.Text = "改訂單品名"
                Cmd16.Text = "%算押匯價"
                Cmd17.Text = "%算CBC價"
                Cmd18.Text = "押匯照PI品名"
                Cmd19.Text = "CBC照PI品名"

                For i = 10 To 19
                    Controls("Cmd1" + CStr(i)).Font = New System.Drawing.Font("細明體", CSng(FontRate * 9))
                    Controls("Cmd1" + CStr(i)).Visible = True
                    Controls("Cmd1" + CStr(i)).Top = CInt(ScrRate * 310)
                    Controls("Cmd1" + CStr(i)).Left = CInt(ScrRate2 * (i - 10) * 9600 / 10)
                    Controls("Cmd1" + CStr(i)).Height = CInt(ScrRate * 300)
                    Controls("Cmd1" + CStr(i)).Width = CInt(ScrRate2 * 9600 / 10)
                Next

                Cmd110.Text = "輸CCC CODE"
                If CaseType = "STA" Or CaseType = "STB" Or CaseType = "STM" Then
                    Cmd111.Text = "稅則,索引"
                End If
                Cmd112.Text = "CBC照訂單品名"
                Cmd113.Text = "押匯照訂單品名"
                Cmd114.Text = ""
                Cmd115.Text = ""
                Cmd116.Text = ""
                Cmd117.Text = ""
                Cmd118.Text = ""
                Cmd119.Text = "結   束"

                CallFile()

            End If

        End If
        ' This is a separate If rather than an ElseIf, but Para can't equal both values, so at
        ' most one of the two blocks runs.
        If Para = "CMB" Then
            ' CMBINV repeats the DOCA layout and captions without any preliminary calls.
            If PIQT = "CMBINV" Then


                Cmd1Trn = "1"

                For i = 0 To 9
                    Controls("Cmd1" + CStr(i)).Font = New System.Drawing.Font("細明體", CSng(FontRate * 9))
                    Controls("Cmd1" + CStr(i)).Visible = True
                    Controls("Cmd1" + CStr(i)).Top = CInt(ScrRate * 0)
                    Controls("Cmd1" + CStr(i)).Left = CInt(ScrRate2 * i * 9600 / 10)
                    Controls("Cmd1" + CStr(i)).Height = CInt(ScrRate * 300)
                    Controls("Cmd1" + CStr(i)).Width = CInt(ScrRate2 * 9600 / 10)
                Next


                Cmd10.Text = "修改編號"
                Cmd11.Text = "修改單價"
                Cmd12.Text = "改押匯品名"
                Cmd13.Text = "改CBC品名"
                Cmd14.Text = "改PI品名"
                Cmd15.Text = "改訂單品名"
                Cmd16.Text = "%算押匯價"
                Cmd17.Text = "%算CBC價"
                Cmd18.Text = "押匯照PI品名"
                Cmd19.Text = "CBC照PI品名"

                For i = 10 To 19
                    Controls("Cmd1" + CStr(i)).Font = New System.Drawing.Font("細明體", CSng(FontRate * 9))
                    Controls("Cmd1" + CStr(i)).Visible = True
                    Controls("Cmd1" + CStr(i)).Top = CInt(ScrRate * 310)
                    Controls("Cmd1" + CStr(i)).Left = CInt(ScrRate2 * (i - 10) * 9600 / 10)
                    Controls("Cmd1" + CStr(i)).Height = CInt(ScrRate * 300)
                    Controls("Cmd1" + CStr(i)).Width = CInt(ScrRate2 * 9600 / 10)
                Next

                Cmd110.Text = "輸CCC CODE"
                If CaseType = "STA" Or CaseType = "STB" Or CaseType = "STM" Then
                    Cmd111.Text = "稅則,索引"
                End If
                Cmd112.Text = "CBC照訂單品名"
                Cmd113.Text = "押匯照訂單品名"
                Cmd114.Text = ""
                Cmd115.Text = ""
                Cmd116.Text = ""
                Cmd117.Text = ""
                Cmd118.Text = ""
                Cmd119.Text = "結   束"

                CallFile()


            End If

            ' Here the CMB SASOMARK layout matches the NOCMB one, minus its preliminary record and
            ' connection calls.
            If PIQT = "SASOMARK" Then


                Cmd1Trn = "1"

                For i = 0 To 2
                    Controls("Cmd1" + CStr(i)).Font = New System.Drawing.Font("細明體", CSng(FontRate * 9))
                    Controls("Cmd1" + CStr(i)).Visible = True
                    Controls("Cmd1" + CStr(i)).Top = CInt(ScrRate * 0)
                    Controls("Cmd1" + CStr(i)).Left = CInt(ScrRate2 * i * 9600 / 3)
                    Controls("Cmd1" + CStr(i)).Height = CInt(ScrRate * 300)
                    Controls("Cmd1" + CStr(i)).Width = CInt(ScrRate2 * 9600 / 3)
                Next

                Cmd10.Text = "儲存一筆"
                Cmd11.Text = "以 % 算SASO價"
                Cmd12.Text = ""

                For i = 3 To 5
                    Controls("Cmd1" + CStr(i)).Font = New System.Drawing.Font("細明體", CSng(FontRate * 9))
                    Controls("Cmd1" + CStr(i)).Visible = True
                    Controls("Cmd1" + CStr(i)).Top = CInt(ScrRate * 310)
                    Controls("Cmd1" + CStr(i)).Left = CInt(ScrRate2 * (i - 3) * 9600 / 3)
                    Controls("Cmd1" + CStr(i)).Height = CInt(ScrRate * 300)
                    Controls("Cmd1" + CStr(i)).Width = CInt(ScrRate2 * 9600 / 3)
                Next

                If CaseType = "RT" Then
                    Cmd13.Text = ""
                    Cmd14.Text = ""
                Else
                    Cmd13.Text = ""
                    Cmd14.Text = ""
                End If

                Cmd15.Text = "結    束"

                CallFile()

            End If
        End If

    End Sub

    ''' <summary>
    ''' When Para is "PKBTHMEA", the form closes, EXPALL is shown, and the Rs18/Conn18 pair is
    ''' closed only if its flag says it is open. For every other Para value, FormReNew handles the
    ''' exit instead.
    ''' </summary>
    Private Sub CmdEnd_Click(sender As System.Object, e As System.EventArgs) Handles CmdEnd.Click

        If Para = "PKBTHMEA" Then
            Me.Close()
            EXPALL.Show()
            ' RsOp18 is checked for "Y" before closing and then reset to "N", the same Y/N pattern
            ' used for RsOp2 above. This stops a second exit from closing the recordset again.
            If RsOp18 = "Y" Then
                Rs18.Close()
                Conn18.Close()
                RsOp18 = "N"
            End If
        Else
            FormReNew()
        End If
    End Sub

    Public Sub Rs1AddNew()
    End Sub
    Public Sub Rs1DeleteItem()
    End Sub
    Public Sub Rs1InsertItem()
    End Sub

End Class
