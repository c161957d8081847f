' Builds a packing list in a new Excel workbook from the records of Rs1. AustraliaPkP runs the
' setup steps, sets the sheet's column widths from the field lengths and walks Rs1 in ITMREC
' order, writing each kept record through AustraliaPkFldKind, which passes the work to
' AustraliaPkFldKindA. The writers share form-level state: MTIT selects the row kind, PAGTRN marks
' a page turn, PAGEREST and SignHeight track page space, and RowTrn is the current sheet row.
' AustraliaTitle and AustraliaClmTle run once, before the first record is written.
Imports Microsoft.Office.Interop
Partial Public Class ExpPkInvP
    Inherits System.Windows.Forms.Form

    Dim OMK As Object
    Dim Rect As Integer
    ''' <summary>
    ''' Column widths for sheet columns A to N, computed in AustraliaPkP from FldLen1 to FldLen14.
    ''' </summary>
    Dim FldChr1, FldChr2, FldChr3, FldChr4, FldChr5 As Object
    Dim FldChr6, FldChr7, FldChr8, FldChr9, FldChr10 As Object
    Dim FldChr11, FldChr12, FldChr13, FldChr14 As Object
    ''' <summary>
    ''' Set to "Y" only while the row that starts a new page is written, then reset to "N".
    ''' </summary>
    Dim PAGTRN As Object
    Dim TOPRINT As String
    Dim HAVEPRT As String
    ''' <summary>
    ''' Running sum of field Q over every written record, put below the table at the end.
    ''' </summary>
    Dim AustraliaQty As Object

    Public Sub AustraliaPkP()
        Dim i As Integer
        '澳洲的PACKING
        For i = 0 To 30
            ' Hides the controls Label10 to Label130 and Text10 to Text130, built by joining "1"
            ' and i.
            Me.Controls("Label1" & CStr(i)).Visible = False
            Me.Controls("Text1" & CStr(i)).Visible = False
        Next

        '前置處理 各欄位的大小
        Call AustraliaPkFldLen()
        ' Stops here when AUTOOPEN is "X", before any workbook is created.
        If ExpTableStru.AUTOOPEN = "X" Then Exit Sub

        ' When TOOLONG is "Y", closes the recordset connection and hands control back before any
        ' output is made.
        If TOOLONG = "Y" Then
            Call CloseRsConn()
            Call CallPiRcReturnToPkstm()
            Exit Sub
        End If
        '前置處理 結束

        Call ControlHide()

        ' Each width is the field length plus EaMLen, divided by the same constant. For example, a
        ' sum of 1291.7118 gives a column width of 10.
        FldChr1 = (FldLen1 + EaMLen) / 129.17118
        FldChr2 = (FldLen2 + EaMLen) / 129.17118
        FldChr3 = (FldLen3 + EaMLen) / 129.17118
        FldChr4 = (FldLen4 + EaMLen) / 129.17118
        FldChr5 = (FldLen5 + EaMLen) / 129.17118
        FldChr6 = (FldLen6 + EaMLen) / 129.17118
        FldChr7 = (FldLen7 + EaMLen) / 129.17118
        FldChr8 = (FldLen8 + EaMLen) / 129.17118
        FldChr9 = (FldLen9 + EaMLen) / 129.17118
        FldChr10 = (FldLen10 + EaMLen) / 129.17118
        FldChr11 = (FldLen11 + EaMLen) / 129.17118
        FldChr12 = (FldLen12 + EaMLen) / 129.17118
        FldChr13 = (FldLen13 + EaMLen) / 129.17118
        FldChr14 = (FldLen14 + EaMLen) / 129.17118

        HAVEPRT = "Y"
        TOPRINT = "Y"

        '1" => 91   13Line  段數食 13
        PAGEHIGH = 805
        LINH = 16

        SignHeight = 0
        PAGEREST = PAGEHIGH

        oXL = New Excel.Application
        oBook = oXL.Workbooks.Add()
        oSheet = oBook.Worksheets(1)

        oXL.Windows.Application.ActiveWindow.DisplayGridlines = False
        oSheet.Range("A1").ColumnWidth = FldChr1
        oSheet.Range("B1").ColumnWidth = FldChr2
        oSheet.Range("C1").ColumnWidth = FldChr3
        oSheet.Range("D1").ColumnWidth = FldChr4
        oSheet.Range("E1").ColumnWidth = FldChr5
        oSheet.Range("F1").ColumnWidth = FldChr6
        oSheet.Range("G1").ColumnWidth = FldChr7
        oSheet.Range("H1").ColumnWidth = FldChr8
        oSheet.Range("I1").ColumnWidth = FldChr9
        oSheet.Range("J1").ColumnWidth = FldChr10
        oSheet.Range("K1").ColumnWidth = FldChr11
        oSheet.Range("L1").ColumnWidth = FldChr12
        oSheet.Range("M1").ColumnWidth = FldChr13
        oSheet.Range("N1").ColumnWidth = FldChr14

        Call ShowProgressBar()
        Text57.Text = 1
        OptPage1.Checked = True
        RowTrn = 0
        ' Rect is 1 only until the first kept record is written, so the title and column headings
        ' are written once.
        Rect = 1
        Pag = 1

        AustraliaQty = 0
        i = 1
        Rs1.Requery()
        Rs1.Index = "ITMREC"
        Rs1.MoveFirst()
        NowRec = 1
        ' Every branch of the loop calls MoveNext exactly once, so each record is visited one
        ' time. The progress is NowRec / (Trec + 1) * 100; for example, Trec = 99 and NowRec = 50
        ' give 50%.
        Do While Rs1.EOF = False
            ProgressBar1.Value = NowRec / (Trec + 1) * 100
            LabelBar.Text = "步驟 (4) 資料庫共有 " & CStr(Trec) &
                " 筆資料, " + vbCrLf + "做到 第 " & CStr(NowRec) &
                " 筆. 完成 " & CStr(ProgressBar1.Value) & "%"

            ' Skips records whose OTR1 is "*". Otherwise it keeps records with a nonzero Q or a
            ' non-blank PKTYPE.
            If Rs1.Fields("OTR1").Value <> "*" Then
                If (Rs1.Fields("Q").Value <> 0) Or
                 (Trim(Rs1.Fields("PKTYPE").Value) <> "") Then
                    AustraliaQty += Rs1.Fields("Q").Value

                    ' TtlLin is fixed at 1 here, so the inner For loop runs once for each record.
                    TtlLin = 1 '這一行有 TtlLin 行
                    XFont = New Drawing.Font("Tahoma", 10)

                    Select Case Rect
                        Case 1
                            PAGTRN = "N"
                            Call AustraliaTitle()
                            Call AustraliaClmTle()
                            MTIT = "1"

                            i = 1
                            xxi = i
                            Call AustraliaPkFldKind()

                            Rect += 1

                            Rs1.MoveNext()
                            NowRec += 1
                        Case Else
                            For i = 1 To TtlLin 'TtlLin行
                                xxi = i
                                ' A row needs at least 1.2 lines of space, which is 19.2 with LINH
                                ' = 16. If there is less, the row is written as a page turn
                                ' instead.
                                If PAGEREST >= LINH * 1.2 Then
                                    'LINH*1.2 是為了 "OT" 多印一行
                                    '1.2 的意思可能是 1.2 行的意思
                                    '因為最下面多加一行小THE WAY
                                    MTIT = "2"
                                    Call AustraliaPkFldKind()
                                    If TtlLin = xxi And OMK <> 0 Then
                                    End If
                                Else
                                    PAGTRN = "Y"
                                    ' Clamps a negative remainder to 0. SignHeight then grows by
                                    ' one page height for each turn.
                                    If PAGEREST < 0 Then PAGEREST = 0
                                    SignHeight += PAGEHIGH
                                    XFont = New Drawing.Font("Tahoma", 10)
                                    MTIT = "2"
                                    Call AustraliaPkFldKind()

                                    PAGTRN = "N"
                                    PAGEREST = PAGEHIGH
                                End If
                            Next   'TtlLin行
                            Rs1.MoveNext()
                            NowRec += 1
                    End Select
                Else 'PKTYPE = ""
                    Rs1.MoveNext()
                    NowRec += 1
                End If 'PKTYPE <> ""
            Else
                Rs1.MoveNext()
                NowRec += 1
            End If 'OTR1 <> "*"
        Loop

        ' Draws a bottom border across columns A to N of the last written row.
        Range1 = "A" & CStr(RowTrn)
        Range2 = "N" & CStr(RowTrn)
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9

        ' Writes the quantity total in bold in column K, one row below the table.
        RowTrn += 1
        Range1 = "K" & CStr(RowTrn)
        oXL.Range(Range1).Font.Name = "Tahoma"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = True
        oXL.Range(Range1).Value = AustraliaQty

        oSheet.PageSetup.PaperSize = Excel.XlPaperSize.xlPaperA4
        oSheet.DisplayPageBreaks = True
        oSheet.PageSetup.LeftMargin = 15
        oSheet.PageSetup.RightMargin = 1
        oSheet.PageSetup.TopMargin = 28.8
        oSheet.PageSetup.BottomMargin = 23.2

        ' Hands the visible workbook to the user, then shows CmdEnd with a message that depends on
        ' whether PIQT is "CMB".
        XlsOpen = "Y"
        oXL.UserControl = True
        oXL.Visible = True
        CmdEnd.Visible = True
        If ExpTableStru.PIQT <> "CMB" Then
            CmdEnd.Text = "澳洲的PACKING LIST 轉好了, 請點一下這裏 !!"
        Else
            CmdEnd.Text = "澳洲的合併PACKING LIST 轉好了, 請點一下這裏 !!"
        End If

        ' Places and sizes CmdEnd using the form's screen scale factors ScrRate and ScrRate2.
        CmdEnd.Top = ScrRate * 3750
        CmdEnd.Left = ScrRate2 * 1500
        CmdEnd.Height = ScrRate * 500
        CmdEnd.Width = ScrRate2 * 2000

    End Sub
    ''' <summary>
    ''' With MTIT "1", writes TtlLin rows through AustraliaPkFldKindA, using xxi as the row counter.
    ''' With MTIT "2", writes one row with the current xxi. MTIT "3" writes nothing.
    ''' </summary>
    Public Sub AustraliaPkFldKind()
        If MTIT = "1" Then
            XFont = New Drawing.Font("Tahoma", 10)
            For xxi = 1 To TtlLin
                AustraliaPkFldKindA()
                If TtlLin = xxi And OMK <> 0 Then
                End If
            Next
        End If

        If MTIT = "2" Then
            AustraliaPkFldKindA()
        End If

        If MTIT = "3" Then
        End If

    End Sub

End Class
