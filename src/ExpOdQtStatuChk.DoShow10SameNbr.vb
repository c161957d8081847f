' Handles keys and a back-paging button for a form whose behavior depends on the mode strings
' ProSinMdl01.Para and Para2. It also fills a five-row label panel from the shared ADODB
' recordsets Rs1 and RsAuto. The key handler moves focus among text boxes named "Text1" plus an
' index kept in T1 and limits the length of some of them; in CK or DL mode it redraws or deletes
' records through QtOdStaItemShow. DoShow10SameNbr reads the current Rs1 record and, when
' ExpTableStru.MON is set, the run of RsAuto records sharing that OURNBR value. Cmd10_Click steps
' the page start, held in PageBeginItem and BeginRecNo, back by up to 15 records before redrawing.
Option Strict Off
Option Explicit On
Imports ADODB
Partial Public Class ExpOdQtStatuChk
    Inherits System.Windows.Forms.Form

    Friend WithEvents Label214 As System.Windows.Forms.Label
    Friend WithEvents Label213 As System.Windows.Forms.Label
    Friend WithEvents Label212 As System.Windows.Forms.Label
    Friend WithEvents Label211 As System.Windows.Forms.Label
    Friend WithEvents Label210 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label

    ''' <summary>
    ''' Key value of the first record on the current page. With BeginRecNo (that record's ITMREC),
    ''' Cmd10_Click can find the exact starting record even when several records share the key.
    ''' </summary>
    Dim PageBeginItem As String
    Dim BeginRecNo As Double
    ''' <summary>
    ''' Index of the text box that has focus, kept only by the key handler. The box name is "Text1"
    ''' followed by this number, so 0 means Text10 and 16 means Text116.
    ''' </summary>
    Dim T1 As Integer
    ''' <summary>
    ''' Slot counter, from 1 to 10, for the same-number loop in DoShow10SameNbr.
    ''' </summary>
    Dim Mtrn As Double
    ''' <summary>
    ''' Up to ten numbers from RsAuto's NBR field, shown in Label20 to Label29. Only MON01 to MON08
    ''' are ever filled or cleared, so MON09 and MON10 keep whatever value they already had.
    ''' </summary>
    Dim MON01 As String
    Dim MON02 As String
    Dim MON03 As String
    Dim MON04 As String
    Dim MON05 As String
    Dim MON06 As String
    Dim MON07 As String
    Dim MON08 As String
    Dim MON09 As String
    Dim MON10 As String
    ''' <summary>
    ''' Text pieces of the detail panel. They start from the current Rs1 record and are overwritten
    ''' from RsAuto when a match is found.
    ''' </summary>
    Dim MBND As String
    Dim MDLA As String
    Dim MDLB As String
    Dim MYE As String
    Dim MDS1 As String
    Dim MDS2 As String
    ''' <summary>
    ''' Quantity, pack and gross weight, already formatted as text or empty when the field is not
    ''' numeric, so the detail line can join them directly.
    ''' </summary>
    Dim CPQ As String
    Dim MU As String
    Dim CCFT As String
    Dim CGW As String
    ''' <summary>
    ''' Set to "Y" whenever DoShow10SameNbr runs.
    ''' </summary>
    Dim HaveClick As String
    ''' <summary>
    ''' Shared KeyDown handler for Text10 to Text16. It does nothing unless Para is ODSTATU or
    ''' QTSTATU; it then acts by Para2: AM and AD check length and navigate, CK redraws, and DL
    ''' deletes.
    ''' </summary>
    Private Sub Text10_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Text16.KeyDown, Text15.KeyDown, Text14.KeyDown, Text13.KeyDown, Text12.KeyDown, Text11.KeyDown, Text10.KeyDown
        If ProSinMdl01.Para = "ODSTATU" Or ProSinMdl01.Para = "QTSTATU" Then
            If ProSinMdl01.Para2 = "AM" Or ProSinMdl01.Para2 = "AD" Then
                ' Only boxes 2, 3 and 4 are length-checked, and the check runs on every key press
                ' in them, before any navigation.
                If T1 = 2 Or T1 = 3 Or T1 = 4 Then
                    ExpOdrToHistory.CHRTYPE = Trim(Me.Controls("Text1" & T1).Text)
                    ExpOdrToHistory.ChrChk()
                    ' ChrChk counts the content into CCHI and CENG, and the text is cut when their
                    ' sum passes 30. The kept length is 30 - CCHI / 2 - 1, clamped at 0: with CCHI
                    ' = 20 the first 19 characters stay, and Math.Max keeps a negative length from
                    ' reaching Mid.
                    If ExpOdrToHistory.CCHI + ExpOdrToHistory.CENG > 30 Then
                        MsgBox("你的內容超過 30 個字元, 中文字是 2 個字元 !")
                        Me.Controls("Text1" & T1).Text = Mid(ExpOdrToHistory.CHRTYPE, 1, Math.Max(0, 30 - ExpOdrToHistory.CCHI / 2 - 1))
                        Me.Controls("Text1" & T1).Refresh()
                    End If
                End If
                ' Because & binds more loosely than -, "Text1" & T1 - 1 builds the name of the
                ' previous index, so from T1 = 3 the focus goes to Text12.
                If e.KeyCode = Keys.Up Then
                    ' At index 0 the focus stays on Text10.
                    If T1 > 0 Then
                        Me.Controls("Text1" & T1 - 1).Focus()
                        T1 = T1 - 1
                    Else
                        Text10.Focus()
                        T1 = 0
                    End If
                End If
                ' Down and Enter both move to the next index. The names are plain concatenation,
                ' so from T1 = 6 the target is "Text17" and from T1 = 15 it is "Text116".
                If e.KeyCode = Keys.Down Then
                    If T1 < 16 Then
                        Me.Controls("Text1" & T1 + 1).Focus()
                        T1 = T1 + 1
                    Else
                        Text116.Focus()
                        T1 = 16
                    End If
                End If
                ' Enter wraps from the last index 16 back to Text10 and index 0, while Down stops
                ' at Text116.
                If e.KeyCode = Keys.Enter Then
                    If T1 < 16 Then
                        Me.Controls("Text1" & T1 + 1).Focus()
                        T1 = T1 + 1
                    Else
                        If T1 = 16 Then
                            Text10.Focus()
                            T1 = 0
                        End If
                    End If
                End If
            End If
            If ProSinMdl01.Para2 = "AM" Or ProSinMdl01.Para2 = "AD" Then
                If e.KeyCode = Keys.PageDown Then
                End If
            End If
            ' In CK mode, PageDown only redraws the list.
            If ProSinMdl01.Para2 = "CK" Then
                If e.KeyCode = Keys.PageDown Then
                    Call QtOdStaItemShow()
                End If
            End If
            ' In DL mode, PageDown seeks the record whose key equals TxtNbr0 under Rs1's current
            ' index. It deletes that record only if the seek found one, then redraws; F4 redraws
            ' without deleting.
            If ProSinMdl01.Para2 = "DL" Then
                If e.KeyCode = Keys.PageDown Then
                    ProSinMdl01.Rs1.Seek(TxtNbr0.Text, ADODB.SeekEnum.adSeekFirstEQ)
                    If Not ProSinMdl01.Rs1.EOF Then ProSinMdl01.Rs1.Delete(ADODB.AffectEnum.adAffectCurrent)
                    Call QtOdStaItemShow()
                End If
                If e.KeyCode = Keys.F4 Then
                    Call QtOdStaItemShow()
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Shows the "same product number" panel: five rows of labels in five columns. The panel is
    ''' drawn only when ProSinMdl01.TtlRecQty is above 15 and ExpTableStru.MON is not blank.
    ''' </summary>
    Sub DoShow10SameNbr()
        HaveClick = "Y"
        ' These four labels are hidden in every case, even when the panel is not drawn.
        LblExp0.Visible = False
        LblExp1.Visible = False
        LblExp2.Visible = False
        LblExp3.Visible = False
        If ProSinMdl01.TtlRecQty > 15 Then
            ' Format examples: QNTY 100 gives "100", PACK 3 gives "3.0", PACK 2.5 gives "2.5" and
            ' GW 12.345 gives "12.35".
            If IsNumeric(ProSinMdl01.Rs1.Fields("QNTY").Value) Then CPQ = Format(ProSinMdl01.Rs1.Fields("QNTY").Value, "#####0") Else CPQ = ""
            If IsNumeric(ProSinMdl01.Rs1.Fields("PACK").Value) Then CCFT = Format(ProSinMdl01.Rs1.Fields("PACK").Value, "###0.0##") Else CCFT = ""
            If IsNumeric(ProSinMdl01.Rs1.Fields("GW").Value) Then CGW = Format(ProSinMdl01.Rs1.Fields("GW").Value, "###0.0#") Else CGW = ""

            ' Defaults come from Rs1's current record, so Rs1 must already sit on the record to
            ' describe before this runs.
            MBND = ProSinMdl01.Rs1.Fields("BRAND").Value
            MDLA = ProSinMdl01.Rs1.Fields("MODELA").Value
            MDLB = ProSinMdl01.Rs1.Fields("MODELB").Value
            MYE = ProSinMdl01.Rs1.Fields("YEA").Value
            MDS1 = ProSinMdl01.Rs1.Fields("DES1").Value
            MDS2 = ProSinMdl01.Rs1.Fields("DES2").Value
            MU = ProSinMdl01.Rs1.Fields("UNIT").Value

            ' With a blank MON the panel stays undrawn, and the values read above go unused here.
            If Trim(ExpTableStru.MON) <> "" Then
                ' Requery refreshes RsAuto before the index is set and the seek runs.
                ProSinMdl01.RsAuto.Requery()
                ProSinMdl01.RsAuto.Index = "OURNBR"
                ProSinMdl01.RsAuto.Seek(ExpTableStru.MON, ADODB.SeekEnum.adSeekFirstEQ)
                If Not ProSinMdl01.RsAuto.EOF Then
                    MBND = ProSinMdl01.RsAuto.Fields("BRAND").Value
                    MDLA = ProSinMdl01.RsAuto.Fields("MODELA").Value
                    MDLB = ProSinMdl01.RsAuto.Fields("MODELB").Value
                    MYE = ProSinMdl01.RsAuto.Fields("YEA").Value
                    MDS1 = ProSinMdl01.RsAuto.Fields("DES1").Value
                    MDS2 = ProSinMdl01.RsAuto.Fields("DES2").Value
                    MU = ProSinMdl01.RsAuto.Fields("UNIT").Value
                    Mtrn = 1
                    ' The seek lands on the first record with OURNBR = MON. Each pass takes NBR
                    ' from the current record while OURNBR still matches, then moves on, so up to
                    ' eight consecutive matching records fill MON01 to MON08 and any slot past the
                    ' last match becomes "". For example, three matches fill MON01 to MON03 and
                    ' leave MON04 to MON08 empty.
                    Do While Mtrn <= 10
                        If Mtrn = 1 Then If Not ProSinMdl01.RsAuto.EOF AndAlso ProSinMdl01.RsAuto.Fields("OURNBR").Value = ExpTableStru.MON Then MON01 = ProSinMdl01.RsAuto.Fields("NBR").Value Else MON01 = ""
                        If Mtrn = 2 Then If Not ProSinMdl01.RsAuto.EOF AndAlso ProSinMdl01.RsAuto.Fields("OURNBR").Value = ExpTableStru.MON Then MON02 = ProSinMdl01.RsAuto.Fields("NBR").Value Else MON02 = ""
                        If Mtrn = 3 Then If Not ProSinMdl01.RsAuto.EOF AndAlso ProSinMdl01.RsAuto.Fields("OURNBR").Value = ExpTableStru.MON Then MON03 = ProSinMdl01.RsAuto.Fields("NBR").Value Else MON03 = ""
                        If Mtrn = 4 Then If Not ProSinMdl01.RsAuto.EOF AndAlso ProSinMdl01.RsAuto.Fields("OURNBR").Value = ExpTableStru.MON Then MON04 = ProSinMdl01.RsAuto.Fields("NBR").Value Else MON04 = ""
                        If Mtrn = 5 Then If Not ProSinMdl01.RsAuto.EOF AndAlso ProSinMdl01.RsAuto.Fields("OURNBR").Value = ExpTableStru.MON Then MON05 = ProSinMdl01.RsAuto.Fields("NBR").Value Else MON05 = ""
                        If Mtrn = 6 Then If Not ProSinMdl01.RsAuto.EOF AndAlso ProSinMdl01.RsAuto.Fields("OURNBR").Value = ExpTableStru.MON Then MON06 = ProSinMdl01.RsAuto.Fields("NBR").Value Else MON06 = ""
                        If Mtrn = 7 Then If Not ProSinMdl01.RsAuto.EOF AndAlso ProSinMdl01.RsAuto.Fields("OURNBR").Value = ExpTableStru.MON Then MON07 = ProSinMdl01.RsAuto.Fields("NBR").Value Else MON07 = ""
                        If Mtrn = 8 Then If Not ProSinMdl01.RsAuto.EOF AndAlso ProSinMdl01.RsAuto.Fields("OURNBR").Value = ExpTableStru.MON Then MON08 = ProSinMdl01.RsAuto.Fields("NBR").Value Else MON08 = ""
                        ' Slots 9 and 10 take no value, yet the cursor still advances for them.
                        If Mtrn = 9 Then
                        End If
                        If Mtrn = 10 Then
                        End If
                        ' MoveNext is skipped at EOF, so the loop can run all ten passes without
                        ' an error.
                        If Not ProSinMdl01.RsAuto.EOF Then ProSinMdl01.RsAuto.MoveNext()
                        Mtrn = Mtrn + 1
                    Loop
                Else
                    ' No RsAuto record has this OURNBR, so the first eight slots are cleared.
                    MON01 = ""
                    MON02 = ""
                    MON03 = ""
                    MON04 = ""
                    MON05 = ""
                    MON06 = ""
                    MON07 = ""
                    MON08 = ""
                End If
                ' Every column uses the same rows: Top = ScrRate * 5450 + ScrRate * row * 250,
                ' each 250 high. With ScrRate = 1 the rows fall at 5450, 5700, 5950, 6200 and
                ' 6450. The column lefts, times ScrRate2, are 50, 350, 2350, 4450 and 5000.
                For dt = 0 To 4
                    Me.Controls("Label1" & dt).Visible = True
                    Me.Controls("Label1" & dt).ForeColor = Color.Blue
                    Me.Controls("Label1" & dt).Top = ProSinMdl01.ScrRate * 5450 + ProSinMdl01.ScrRate * dt * 250
                    Me.Controls("Label1" & dt).Left = ProSinMdl01.ScrRate2 * 50
                    Me.Controls("Label1" & dt).Height = ProSinMdl01.ScrRate * 250
                    Me.Controls("Label1" & dt).Width = ProSinMdl01.ScrRate2 * 300
                Next
                ' The first column spells one character per row down the side.
                Label10.Text = "相"
                Label11.Text = "同"
                Label12.Text = "產"
                Label13.Text = "品"
                Label14.Text = "號"
                ' "Label2" & du gives Label20 to Label24, which hold the first five numbers.
                For du = 0 To 4
                    Me.Controls("Label2" & du).Visible = True
                    Me.Controls("Label2" & du).ForeColor = Color.Blue
                    Me.Controls("Label2" & du).Top = ProSinMdl01.ScrRate * 5450 + ProSinMdl01.ScrRate * du * 250
                    Me.Controls("Label2" & du).Left = ProSinMdl01.ScrRate2 * 350
                    Me.Controls("Label2" & du).Height = ProSinMdl01.ScrRate * 250
                    Me.Controls("Label2" & du).Width = ProSinMdl01.ScrRate2 * 2000
                Next
                Label20.Text = MON01
                Label21.Text = MON02
                Label22.Text = MON03
                Label23.Text = MON04
                Label24.Text = MON05
                ' "Label2" & dv + 5 evaluates dv + 5 first, giving Label25 to Label29 for the next
                ' five numbers.
                For dv = 0 To 4
                    Me.Controls("Label2" & dv + 5).Visible = True
                    Me.Controls("Label2" & dv + 5).ForeColor = Color.Blue
                    Me.Controls("Label2" & dv + 5).Top = ProSinMdl01.ScrRate * 5450 + ProSinMdl01.ScrRate * dv * 250
                    Me.Controls("Label2" & dv + 5).Left = ProSinMdl01.ScrRate2 * 2350
                    Me.Controls("Label2" & dv + 5).Height = ProSinMdl01.ScrRate * 250
                    Me.Controls("Label2" & dv + 5).Width = ProSinMdl01.ScrRate2 * 2000
                Next
                Label25.Text = MON06
                Label26.Text = MON07
                Label27.Text = MON08
                Label28.Text = MON09
                Label29.Text = MON10
                ' "Label1" & dw + 5 gives Label15 to Label19, the captions for the detail column.
                For dw = 0 To 4
                    Me.Controls("Label1" & dw + 5).Visible = True
                    Me.Controls("Label1" & dw + 5).ForeColor = Color.Blue
                    Me.Controls("Label1" & dw + 5).Top = ProSinMdl01.ScrRate * 5450 + ProSinMdl01.ScrRate * dw * 250
                    Me.Controls("Label1" & dw + 5).Left = ProSinMdl01.ScrRate2 * 4450
                    Me.Controls("Label1" & dw + 5).Height = ProSinMdl01.ScrRate * 250
                    Me.Controls("Label1" & dw + 5).Width = ProSinMdl01.ScrRate2 * 500
                Next
                Label15.Text = "廠牌"
                Label16.Text = "型年"
                Label17.Text = "品名"
                Label18.Text = ""
                Label19.Text = "材積"
                ' "Label2" & dx + 10 gives Label210 to Label214, which hold the detail values
                ' beside those captions.
                For dx = 0 To 4
                    Me.Controls("Label2" & dx + 10).Visible = True
                    Me.Controls("Label2" & dx + 10).ForeColor = Color.Blue
                    Me.Controls("Label2" & dx + 10).Top = ProSinMdl01.ScrRate * 5450 + ProSinMdl01.ScrRate * dx * 250
                    Me.Controls("Label2" & dx + 10).Left = ProSinMdl01.ScrRate2 * 5000
                    Me.Controls("Label2" & dx + 10).Height = ProSinMdl01.ScrRate * 250
                    Me.Controls("Label2" & dx + 10).Width = ProSinMdl01.ScrRate2 * 3000
                Next
                Label210.Text = Trim(MBND) & " " & MDLA
                Label211.Text = Trim(MDLB) & " " & MYE
                Label212.Text = Trim(MDS1)
                Label213.Text = Trim(MDS2)
                ' Example: CPQ "100", MU "PCS", CCFT "2.5" and CGW "12.35" give "100PCS/2.5材 GW:
                ' 12.35".
                Label214.Text = CPQ & Trim(MU) & "/" & CCFT & "材 GW: " & CGW
            Else
            End If
        End If
    End Sub
    ''' <summary>
    ''' Moves the page start back by up to 15 records, then redraws. It uses QtOdStaItemShowRt when
    ''' CaseType is "RT" and QtOdStaItemShow otherwise.
    ''' </summary>
    Private Sub Cmd10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd10.Click
        If ProSinMdl01.Para = "ODSTATU" Or ProSinMdl01.Para = "QTSTATU" Then
            ' Requery runs before the index is set and the seek runs, so the seek works on fresh
            ' data under the index named in IndexName.
            ProSinMdl01.Rs1.Requery()
            ProSinMdl01.Rs1.Index = ProSinMdl01.IndexName
            ProSinMdl01.Rs1.Seek(PageBeginItem, ADODB.SeekEnum.adSeekFirstEQ)
            ' The seek finds the first record with the key. The loop then walks forward through
            ' records with that key to find the one whose ITMREC equals BeginRecNo.
            If Not ProSinMdl01.Rs1.EOF Then
                YBY1 = True
                Do While YBY1
                    If Not ProSinMdl01.Rs1.EOF AndAlso (ProSinMdl01.Rs1.Fields(ProSinMdl01.IndexField).Value = PageBeginItem And ProSinMdl01.Rs1.Fields("ITMREC").Value = BeginRecNo) Then
                        ProSinMdl01.DD = 1
                        ' Steps back one record per pass, at most 15 times. At BOF it moves
                        ' forward again to the first record and stops, so a page starting at
                        ' position 8 moves to position 1, and one at position 20 moves to 5.
                        Do While ProSinMdl01.DD <= 15
                            ProSinMdl01.Rs1.MovePrevious()
                            If Not ProSinMdl01.Rs1.BOF Then
                                PageBeginItem = ProSinMdl01.Rs1.Fields(ProSinMdl01.IndexField).Value
                                ProSinMdl01.DD = ProSinMdl01.DD + 1
                            Else
                                ProSinMdl01.Rs1.MoveNext()
                                PageBeginItem = ProSinMdl01.Rs1.Fields(ProSinMdl01.IndexField).Value
                                ProSinMdl01.DD = 16
                                Exit Do
                            End If
                        Loop
                        ' The landing record becomes the new page start.
                        PageBeginItem = ProSinMdl01.Rs1.Fields(ProSinMdl01.IndexField).Value
                        BeginRecNo = ProSinMdl01.Rs1.Fields("ITMREC").Value
                        YBY1 = False
                        Exit Do
                    Else
                        ' The run of records with this key ended without matching BeginRecNo. The
                        ' code seeks back to the first record with the key and steps back from
                        ' there instead.
                        If ProSinMdl01.Rs1.EOF OrElse ProSinMdl01.Rs1.Fields(ProSinMdl01.IndexField).Value <> PageBeginItem Then
                            ProSinMdl01.Rs1.Seek(PageBeginItem, ADODB.SeekEnum.adSeekFirstEQ)
                            ProSinMdl01.DD = 1
                            Do While ProSinMdl01.DD <= 15
                                ProSinMdl01.Rs1.MovePrevious()
                                If Not ProSinMdl01.Rs1.BOF Then
                                    PageBeginItem = ProSinMdl01.Rs1.Fields(ProSinMdl01.IndexField).Value
                                    ProSinMdl01.DD = ProSinMdl01.DD + 1
                                Else
                                    ProSinMdl01.Rs1.MoveNext()
                                    PageBeginItem = ProSinMdl01.Rs1.Fields(ProSinMdl01.IndexField).Value
                                    ProSinMdl01.DD = 16
                                    Exit Do
                                End If
                            Loop
                            PageBeginItem = ProSinMdl01.Rs1.Fields(ProSinMdl01.IndexField).Value
                            BeginRecNo = ProSinMdl01.Rs1.Fields("ITMREC").Value
                            YBY1 = False
                            Exit Do
                        End If
                    End If
                    ' Same key but a different ITMREC, so scanning goes on to the next record.
                    ProSinMdl01.Rs1.MoveNext()
                Loop
            Else
                ' The key was not found at all, so the page restarts at the first record of the
                ' index.
                ProSinMdl01.Rs1.MoveFirst()
                PageBeginItem = ProSinMdl01.Rs1.Fields(ProSinMdl01.IndexField).Value
                BeginRecNo = ProSinMdl01.Rs1.Fields("ITMREC").Value
            End If
            If ProSinMdl01.CaseType = "RT" Then Call QtOdStaItemShowRt() Else Call QtOdStaItemShow()
        End If
    End Sub
End Class
