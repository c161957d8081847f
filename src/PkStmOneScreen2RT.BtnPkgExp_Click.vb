' Handles a packing-list screen's merge toggle, keyboard movement across seven text boxes, loading
' and totalling packing records, and a help panel. ShowNowPkPi calls CallRs1Pk and CallRs5PiFile
' unless their flags are already "Y". It then walks the Rs1 records to fill nulls, sum weight,
' measure and carton counts, and number each record, and finally refreshes the display. The
' Rs5Text1x click handlers store the clicked box's position in T1, which the shared KeyDown
' handler reads to move focus. BtnPkgExp_Click lays out and shows the explanation panel at sizes
' scaled by ScrRate, ScrRate2 and FontRate, and BtnExp5 hides it again.
Imports System.IO.File
Imports System.Drawing.Color
Imports Microsoft.VisualBasic.PowerPacks
Imports System.Math
Imports Microsoft.Office.Interop

Partial Public Class PkStmOneScreen2RT
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Toggles BeginEndMerge between "Y" and "N"; any value other than "Y", including an empty one,
    ''' switches it on. Both branches re-enable BtnChRs5Size and reset NowOPerType to "PI", so the
    ''' caption and its red or black colour are the only visible difference between the two modes.
    ''' </summary>
    Private Sub BtnMerge_Click(sender As Object, e As EventArgs) Handles BtnMerge.Click
        If BeginEndMerge <> "Y" Then
            BeginEndMerge = "Y"
            BtnChRs5Size.Enabled = True
            BtnMerge.ForeColor = Color.Red
            BtnMerge.Text = "併箱模式"
            NowOPerType = "PI"
        Else
            BeginEndMerge = "N"
            BtnChRs5Size.Enabled = True
            BtnMerge.ForeColor = Color.Black
            BtnMerge.Text = "非併箱"
            NowOPerType = "PI"
        End If
    End Sub


    ''' <summary>
    ''' Each click handler stores its box's position in T1, from Rs5Text10 as 0 through Rs5Text16 as
    ''' 6, so the KeyDown handler knows where focus starts.
    ''' </summary>
    Private Sub Rs5Text10_Click(sender As Object, e As EventArgs) Handles Rs5Text10.Click
        T1 = 0
    End Sub

    Private Sub Rs5Text11_Click(sender As Object, e As EventArgs) Handles Rs5Text11.Click
        T1 = 1
    End Sub

    Private Sub Rs5Text12_Click(sender As Object, e As EventArgs) Handles Rs5Text12.Click
        T1 = 2
    End Sub

    Private Sub Rs5Text13_Click(sender As Object, e As EventArgs) Handles Rs5Text13.Click
        T1 = 3
    End Sub

    Private Sub Rs5Text14_Click(sender As Object, e As EventArgs) Handles Rs5Text14.Click
        T1 = 4
    End Sub

    Private Sub Rs5Text15_Click(sender As Object, e As EventArgs) Handles Rs5Text15.Click
        T1 = 5
    End Sub

    Private Sub Rs5Text16_Click(sender As Object, e As EventArgs) Handles Rs5Text16.Click
        T1 = 6
    End Sub


    ''' <summary>
    ''' One handler serves all seven boxes. The target box is found by name, "Rs5Text1" plus the
    ''' index, so the boxes must be children of PanelRs5Pi and keep that naming. Only one of the
    ''' three key branches below can match a given key.
    ''' </summary>
    Private Sub Rs5Text10_KeyDown(sender As Object, e As KeyEventArgs) Handles Rs5Text10.KeyDown, Rs5Text16.KeyDown, Rs5Text15.KeyDown, Rs5Text14.KeyDown, Rs5Text13.KeyDown, Rs5Text12.KeyDown, Rs5Text11.KeyDown
        T1 = T1
        ' Enter advances and wraps: from T1 = 2 it focuses Rs5Text13 and sets T1 to 3, and from 6
        ' it returns to Rs5Text10 and 0.
        If e.KeyCode = Keys.Enter Then
            If T1 < 6 Then
                PanelRs5Pi.Controls("Rs5Text1" & (T1 + 1)).Focus()
                T1 = T1 + 1
            Else
                Rs5Text10.Focus()
                T1 = 0
            End If
        End If

        ' Up stops at the first box instead of wrapping.
        If e.KeyCode = Keys.Up Then
            If T1 > 0 Then
                PanelRs5Pi.Controls("Rs5Text1" & (T1 - 1)).Focus()
                T1 = T1 - 1
            Else
                Rs5Text10.Focus()
                T1 = 0
            End If
        End If

        ' Down behaves like Enter except at the last box, where it stays on Rs5Text16 rather than
        ' wrapping.
        If e.KeyCode = Keys.Down Then
            If T1 < 6 Then
                PanelRs5Pi.Controls("Rs5Text1" & (T1 + 1)).Focus()
                T1 = T1 + 1
            Else
                Rs5Text16.Focus()
                T1 = 6
            End If
        End If
    End Sub

    Public Sub ShowNowPkPi()
        Dim I As Integer
        For I = 0 To 10
            LblExp(I).Visible = False
        Next I
        BtnRtnToChoPi.Visible = False
        LblPkStatu.Visible = False

        ' PKNO is built by appending HeadPino to PKTRN.
        ExpTableStru.PKNO = ExpTableStru.PKTRN & HeadPino
        ' Each loader is skipped when its flag already holds "Y".
        If RsOp1 <> "Y" Then CallRs1Pk()
        If RsOp5 <> "Y" Then CallRs5PiFile()
        ' When WrongQty is "Y" after loading, the connection is closed, this form is closed and
        ' EXPALL is shown, so none of the totals below are computed.
        If WrongQty = "Y" Then
            CloseRsConn()
            Me.Close()
            EXPALL.Show()
            Exit Sub
        End If

        ' Totals restart at zero and record numbering restarts at 1 on every call.
        PKRCN = 1
        TTNW = 0
        TTGW = 0
        TTMEA = 0
        TTPKG = 0
        LASTPKG = 0

        ' An empty recordset skips the loop entirely and leaves all totals at zero.
        If Rs1.EOF = False And Rs1.BOF = False Then
            Rs1.MoveFirst()
            Do While Rs1.EOF = False
                Dim Ss As Integer, Y As Integer
                Ss = Rs1.Fields.Count - 1
                For Y = 0 To Ss
                    ' Null fields are replaced before any arithmetic. Type 202 (ADO adVarWChar)
                    ' becomes an empty string and any other type becomes 0, and each replacement
                    ' is saved at once.
                    If IsDBNull(Rs1.Fields(Y).Value) = True Then
                        If Rs1.Fields(Y).Type = 202 Then
                            Rs1.Fields(Y).Value = ""
                        Else
                            Rs1.Fields(Y).Value = 0
                        End If
                        Rs1.Update()
                    End If
                Next
                Me.Text = "統計材積重量...."
                PkTailChr = Rs1.Fields("PKTL").Value
                If Rs1.Fields("TNW").Value <> 0 Then TTNW = TTNW + Rs1.Fields("TNW").Value
                If Rs1.Fields("TGW").Value <> 0 Then TTGW = TTGW + Rs1.Fields("TGW").Value
                If Rs1.Fields("TMEA").Value <> 0 Then TTMEA = TTMEA + Rs1.Fields("TMEA").Value
                ' Carton count for the row: with PK1 = 3 and PK2 = 7, TTPKG gains 5, CTN1 is set
                ' to 5 and LASTPKG becomes 7. With only PK1 set, the row counts as one carton.
                ' With PK1 zero, nothing is counted and CTN1 is left unchanged.
                If Rs1.Fields("PK2").Value <> 0 And Rs1.Fields("PK1").Value <> 0 Then
                    TTPKG = TTPKG + Rs1.Fields("PK2").Value - Rs1.Fields("PK1").Value + 1
                    'CTN1 為流水號包裝用
                    Rs1.Fields("CTN1").Value = Rs1.Fields("PK2").Value - Rs1.Fields("PK1").Value + 1
                    LASTPKG = Rs1.Fields("PK2").Value
                Else
                    If Rs1.Fields("PK1").Value <> 0 Then
                        TTPKG = TTPKG + 1
                        Rs1.Fields("CTN1").Value = 1
                        LASTPKG = Rs1.Fields("PK1").Value
                    End If
                End If
                ' ITMREC receives the running record number: 1 for the first record, 2 for the
                ' second, and so on.
                Rs1.Fields("ITMREC").Value = PKRCN
                Rs1.Update()
                JudgeEachPkgType()
                ' Requery reloads the recordset and returns to the first record. The seek on the
                ' ITMREC index to PKRCN restores the current position before MoveNext, which is
                ' why ITMREC must be written and saved first. If the seek finds nothing, the loop
                ' ends.
                Rs1.Requery()
                Rs1.Index = "ITMREC"
                Rs1.Seek(PKRCN, ADODB.SeekEnum.adSeekFirstEQ)
                If Rs1.EOF = False Then
                    Rs1.MoveNext()
                Else
                    Exit Do
                End If
                PKRCN = PKRCN + 1
            Loop
        End If
        ShowMain()
        Dim CC As Integer
        For CC = 0 To 10
            LblExp(CC).Visible = False
        Next
        BtnShowPi.Enabled = True
        BtnChRs1Size.Enabled = True
        ' PkItemChoose runs while TxtR1Show holds "PKAM"; the value changes to "ODAM" only after
        ' that call returns.
        TxtR1Show = "PKAM"
        BeginShowRs1 = "Y"
        PkItemChoose()
        TxtR1Show = "ODAM"
        BeginShowRs5 = "Y"
        ' BtnChRs5Size stays enabled unless NowOPerType is "PK"; BtnMerge_Click always sets it to
        ' "PI".
        If NowOPerType = "PK" Then
            BtnChRs5Size.Enabled = False
        Else
            BtnChRs5Size.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the help panel on every click, using units scaled by ScrRate vertically, ScrRate2
    ''' horizontally and FontRate for fonts. Controls are looked up in PanelExplain by name, so
    ''' LblExplain0 to 18, TxtExplain0 to 18 and BtnExp0 to 5 must exist there.
    ''' </summary>
    Private Sub BtnPkgExp_Click(sender As Object, e As EventArgs) Handles BtnPkgExp.Click
        Dim S1 As Integer

        PanelExplain.Visible = True
        PanelExplain.BackColor = Azure
        ' The panel sits 300 scaled units below PanelText2 and shares its left edge.
        PanelExplain.Top = PanelText2.Top + PanelText2.Height + ScrRate * 300
        PanelExplain.Left = PanelText2.Left
        PanelExplain.Width = ScrRate2 * 9600
        PanelExplain.Height = ScrRate * 3000


        LblExplain20.Visible = True
        LblExplain20.AutoSize = False
        LblExplain20.BackColor = White
        LblExplain20.ForeColor = Red
        LblExplain20.BorderStyle = BorderStyle.FixedSingle
        LblExplain20.Top = ScrRate * 100
        LblExplain20.Left = PanelExplain.Left
        LblExplain20.Height = ScrRate * 1000
        LblExplain20.Width = PanelExplain.Width
        LblExplain20.Text = "1. 上面這個輸入畫面分成兩個部分. 左邊畫面是 當你點選 [加項] 或 [插項] 時才會用到, [修改]或[刪項]是不會用到的 !" & vbCr & "2. 右邊這個畫面則是都會用到的畫面. 當選[加項]或[插項]時, 有下列五種裝箱方式可告訴你如何輸入. 請點進去看 ! " & vbCr & "3. 如果你選的是[系統加箱號], 當你輸入[裝幾箱]時, 系統會幫你填從哪一箱到哪箱的箱號, 也會幫你填上標準包裝[材積重量 !" & vbCr & "   如果選[手動加箱號]就不會幫你自動加箱號以及材積重量. 要由你自己輸入 ! " & vbCr & "裝箱單五種輸入方式一定要遵守規則, 不然印表及轉EXCEL時可能會出現看不懂的狀況 !!"

        ' Three columns of label-and-box pairs: items 0 to 3, 4 to 7 and 8 to 10 each restart at
        ' row 0, with rows 250 units apart starting at 1200. For S1 = 6, row 2 gives Top = ScrRate
        ' * 1700.
        For S1 = 0 To 3
            PanelExplain.Controls("LblExplain" & S1).Visible = True
            PanelExplain.Controls("LblExplain" & S1).Font = New Font("細明體", FontRate * 8)
            PanelExplain.Controls("LblExplain" & S1).Top = ScrRate * 1200 + ScrRate * 250 * S1
            PanelExplain.Controls("LblExplain" & S1).Left = PanelExplain.Left
            PanelExplain.Controls("LblExplain" & S1).Height = ScrRate * 200
            PanelExplain.Controls("LblExplain" & S1).Width = ScrRate2 * 550

            PanelExplain.Controls("TxtExplain" & S1).Visible = True
            PanelExplain.Controls("TxtExplain" & S1).Font = New Font("細明體", FontRate * 8)
            PanelExplain.Controls("TxtExplain" & S1).Top = PanelExplain.Controls("LblExplain" & S1).Top
            PanelExplain.Controls("TxtExplain" & S1).Left = PanelExplain.Left + ScrRate2 * 550
            PanelExplain.Controls("TxtExplain" & S1).Width = ScrRate2 * 1300
            PanelExplain.Controls("TxtExplain" & S1).Height = ScrRate * 200
        Next

        For S1 = 4 To 7
            PanelExplain.Controls("LblExplain" & S1).Visible = True
            PanelExplain.Controls("LblExplain" & S1).Font = New Font("細明體", FontRate * 8)
            PanelExplain.Controls("LblExplain" & S1).Top = ScrRate * 1200 + ScrRate * 250 * (S1 - 4)
            PanelExplain.Controls("LblExplain" & S1).Left = PanelExplain.Left + ScrRate2 * 1900
            PanelExplain.Controls("LblExplain" & S1).Height = ScrRate * 200
            PanelExplain.Controls("LblExplain" & S1).Width = ScrRate2 * 600

            PanelExplain.Controls("TxtExplain" & S1).Visible = True
            PanelExplain.Controls("TxtExplain" & S1).Font = New Font("細明體", FontRate * 8)
            PanelExplain.Controls("TxtExplain" & S1).Top = ScrRate * 1200 + ScrRate * 250 * (S1 - 4)
            PanelExplain.Controls("TxtExplain" & S1).Left = PanelExplain.Left + ScrRate2 * 2500
            PanelExplain.Controls("TxtExplain" & S1).Width = ScrRate2 * 1300
            PanelExplain.Controls("TxtExplain" & S1).Height = ScrRate * 200
        Next

        For S1 = 8 To 10
            PanelExplain.Controls("LblExplain" & S1).Visible = True
            PanelExplain.Controls("LblExplain" & S1).Font = New Font("細明體", FontRate * 8)
            PanelExplain.Controls("LblExplain" & S1).Top = ScrRate * 1200 + ScrRate * 250 * (S1 - 8)
            PanelExplain.Controls("LblExplain" & S1).Left = PanelExplain.Left + ScrRate2 * 3900
            PanelExplain.Controls("LblExplain" & S1).Height = ScrRate * 200
            PanelExplain.Controls("LblExplain" & S1).Width = ScrRate2 * 600

            PanelExplain.Controls("TxtExplain" & S1).Visible = True
            PanelExplain.Controls("TxtExplain" & S1).Font = New Font("細明體", FontRate * 8)
            PanelExplain.Controls("TxtExplain" & S1).Top = ScrRate * 1200 + ScrRate * 250 * (S1 - 8)
            PanelExplain.Controls("TxtExplain" & S1).Left = PanelExplain.Left + ScrRate2 * 4500
            PanelExplain.Controls("TxtExplain" & S1).Width = ScrRate2 * 600
            PanelExplain.Controls("TxtExplain" & S1).Height = ScrRate * 200
        Next

        LblExplain0.ForeColor = Color.Blue
        LblExplain1.ForeColor = Color.Blue
        LblExplain2.ForeColor = Color.Blue
        LblExplain3.ForeColor = Color.Blue
        LblExplain4.ForeColor = Color.Blue
        LblExplain5.ForeColor = Color.Blue
        LblExplain6.ForeColor = Color.Blue
        LblExplain7.ForeColor = Color.Blue

        LblExplain0.Text = "訂單號碼"
        LblExplain1.Text = "第幾筆"
        LblExplain2.Text = "原廠編號"
        LblExplain3.Text = "公司編號"
        LblExplain4.Text = "客戶編號"
        LblExplain5.Text = "工廠編號"
        LblExplain6.Text = "有幾箱貨"
        LblExplain7.Text = "1 箱數量"
        LblExplain8.Text = "訂購數量"
        LblExplain9.Text = "已出數量"
        LblExplain10.Text = "未出數量"

        TxtExplain0.Text = "必須要輸"
        TxtExplain1.Text = "筆號"
        TxtExplain2.Text = "到"
        TxtExplain3.Text = "工廠編號"
        TxtExplain4.Text = "只要輸 1"
        TxtExplain5.Text = "個就好  "
        TxtExplain6.Text = "選系統加箱號"
        TxtExplain7.Text = "才有作用"
        TxtExplain8.Text = "參考用"
        TxtExplain9.Text = "參考用"
        TxtExplain10.Text = "參考用"


        TxtExplain0.BackColor = Yellow
        TxtExplain1.BackColor = Yellow
        TxtExplain2.BackColor = Yellow
        TxtExplain3.BackColor = Yellow
        TxtExplain4.BackColor = Yellow
        TxtExplain5.BackColor = Yellow
        TxtExplain6.BackColor = LightGreen
        TxtExplain7.BackColor = LightGreen

        ' Items 11 to 14 and 15 to 18 form two more columns at fixed lefts of 5200 and 7000, not
        ' offset by the panel's Left; for example, S1 = 16 lands in row 1 of the second column.
        For S1 = 11 To 18
            PanelExplain.Controls("LblExplain" & S1).Font = New Font("細明體", FontRate * 8)
            PanelExplain.Controls("LblExplain" & S1).Visible = True
            If S1 <= 14 Then
                PanelExplain.Controls("LblExplain" & S1).Top = ScrRate * 1200 + ScrRate * 250 * (S1 - 11)
                PanelExplain.Controls("LblExplain" & S1).Left = ScrRate2 * 5200
                PanelExplain.Controls("LblExplain" & S1).Height = ScrRate * 250
                PanelExplain.Controls("LblExplain" & S1).Width = ScrRate2 * 750

                PanelExplain.Controls("TxtExplain" & S1).Visible = True
                PanelExplain.Controls("TxtExplain" & S1).Font = New Font("細明體", FontRate * 8)
                PanelExplain.Controls("TxtExplain" & S1).Top = ScrRate * 1200 + ScrRate * 250 * (S1 - 11)
                PanelExplain.Controls("TxtExplain" & S1).Left = ScrRate2 * 6000
                PanelExplain.Controls("TxtExplain" & S1).Width = ScrRate2 * 800
                PanelExplain.Controls("TxtExplain" & S1).Height = ScrRate * 200
            Else
                PanelExplain.Controls("LblExplain" & S1).Top = ScrRate * 1200 + ScrRate * 250 * (S1 - 15)
                PanelExplain.Controls("LblExplain" & S1).Left = ScrRate2 * 7000
                PanelExplain.Controls("LblExplain" & S1).Width = ScrRate2 * 750
                PanelExplain.Controls("LblExplain" & S1).Height = ScrRate * 200
                PanelExplain.Controls("TxtExplain" & S1).Visible = True
                PanelExplain.Controls("TxtExplain" & S1).Font = New Font("細明體", FontRate * 8)
                PanelExplain.Controls("TxtExplain" & S1).Top = ScrRate * 1200 + ScrRate * 250 * (S1 - 15)
                PanelExplain.Controls("TxtExplain" & S1).Left = ScrRate2 * 7800
                PanelExplain.Controls("TxtExplain" & S1).Width = ScrRate2 * 800
                PanelExplain.Controls("TxtExplain" & S1).Height = ScrRate * 200
            End If
        Next

        LblExplain11.TextAlign = ContentAlignment.MiddleRight
        LblExplain12.TextAlign = ContentAlignment.MiddleRight
        LblExplain13.TextAlign = ContentAlignment.MiddleRight
        LblExplain14.TextAlign = ContentAlignment.MiddleRight
        LblExplain15.TextAlign = ContentAlignment.MiddleRight
        LblExplain16.TextAlign = ContentAlignment.MiddleRight
        LblExplain17.TextAlign = ContentAlignment.MiddleRight
        LblExplain18.TextAlign = ContentAlignment.MiddleRight

        LblExplain11.Text = "從哪一箱"
        LblExplain12.Text = "到哪一箱"
        LblExplain13.Text = "1 箱數量"
        LblExplain14.Text = "一箱淨重"
        LblExplain15.Text = "一箱毛重"
        LblExplain16.Text = "一箱材積"
        LblExplain17.Text = "附加字母"
        LblExplain18.Text = "無用途"

        ' Six buttons sit side by side, each 1000 units wide, so BtnExp3 starts 3000 units right
        ' of the panel's left edge.
        For S1 = 0 To 5
            PanelExplain.Controls("BtnExp" & S1).Visible = True
            PanelExplain.Controls("BtnExp" & S1).Top = ScrRate * 2500
            PanelExplain.Controls("BtnExp" & S1).Left = PanelExplain.Left + ScrRate2 * 1000 * S1
            PanelExplain.Controls("BtnExp" & S1).Height = ScrRate * 300
            PanelExplain.Controls("BtnExp" & S1).Width = ScrRate2 * 1000
        Next

        ' BtnExp5 is highlighted because it is the button that closes the panel.
        BtnExp5.BackColor = Color.Yellow
        BtnExp5.ForeColor = Color.Red

        BtnExp0.Text = "1 樣1 箱"
        BtnExp1.Text = "多樣1箱[頭]"
        BtnExp2.Text = "多樣1箱[中]"
        BtnExp3.Text = "多樣1箱[尾]"
        BtnExp4.Text = "1 樣多箱"
        BtnExp5.Text = "回輸入畫面"
    End Sub

    ''' <summary>
    ''' Only hides the panel; the layout and texts are rebuilt on the next BtnPkgExp click.
    ''' </summary>
    Private Sub BtnExp5_Click(sender As Object, e As EventArgs) Handles BtnExp5.Click
        PanelExplain.Visible = False
    End Sub
End Class
