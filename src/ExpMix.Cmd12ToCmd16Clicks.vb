' Five button handlers in this form each switch the form to one menu group, numbered 2 to 6. Each
' handler first records the group number in T2. When ProSinMdl01.Para2 is "SET", it then lays out
' fifteen label and text box pairs in a column beside Cmd10. It fills the labels with that group's
' captions and loads each text box from a field in ProSinMdl01.Rs1. The field names are "R0", then
' the group digit, then the row index, so T2 and the field prefix must stay in step. Cmd12 and
' Cmd13 may first hand control to another routine, depending on ProSinMdl01.Para.
Partial Public Class ExpMix
    Inherits System.Windows.Forms.Form

#Region "事件函數"

    ''' <summary>
    ''' Shows menu group 2. The Para check runs before the SET layout, so CsSnmeSeek runs even when
    ''' the layout is skipped.
    ''' </summary>
    Private Sub Cmd12_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cmd12.Click

        ' T2 holds the current group number and matches the middle digit of the Rs1 field names
        ' read below (R02x).
        T2 = 2

        ' Only the SETUNIT and EXCHANGE modes trigger the search call. Any other Para value goes
        ' straight to the SET test.
        If ProSinMdl01.Para = "SETUNIT" Or ProSinMdl01.Para = "EXCHANGE" Then
            CsSnmeSeek()
        End If

        ' The layout and the field loading happen only in SET mode. Otherwise only T2 changes.
        If ProSinMdl01.Para2 = "SET" Then

            ' Rows 0 to 14 map to Label10 to Label114 and Text80 to Text814. The string indexer on
            ' Me.Controls searches only the form's direct children, so a missing or re-parented
            ' control returns Nothing here.
            For I As Integer = 0 To 14
                Me.Controls("Label1" & CStr(I)).Visible = True
                Me.Controls("Label1" & CStr(I)).AutoSize = False
                ' Each row steps down by ScrRate*300, which equals the row height set below, so
                ' rows sit edge to edge. If ScrRate were 0.05, row 3 would start at Cmd10.Top + 45
                ' and be 15 high.
                Me.Controls("Label1" & CStr(I)).Top = Cmd10.Top + ProSinMdl01.ScrRate * I * 300
                ' All labels share one left edge, a small gap of ScrRate2*30 to the right of
                ' Cmd10.
                Me.Controls("Label1" & CStr(I)).Left = Cmd10.Left + Cmd10.Width + ProSinMdl01.ScrRate2 * 30
                Me.Controls("Label1" & CStr(I)).Height = ProSinMdl01.ScrRate * 300
                Me.Controls("Label1" & CStr(I)).Width = ProSinMdl01.ScrRate2 * 2000

                ' Each text box is placed after its label's geometry has been set in this same
                ' pass, so it reads the label's final Top, Left and Width.
                Me.Controls("Text8" & CStr(I)).Visible = True
                Me.Controls("Text8" & CStr(I)).Top = Me.Controls("Label1" & CStr(I)).Top
                ' The text box starts exactly where the label ends, at label Left + ScrRate2*2000.
                Me.Controls("Text8" & CStr(I)).Left = Me.Controls("Label1" & CStr(I)).Left + Me.Controls("Label1" & CStr(I)).Width
                Me.Controls("Text8" & CStr(I)).Height = ProSinMdl01.ScrRate * 300
                ' Text boxes are one tenth as wide as labels (200 against 2000 scaled units).
                Me.Controls("Text8" & CStr(I)).Width = ProSinMdl01.ScrRate2 * 200
            Next I

            ' Captions for rows 0 to 9 of the factory group. Some captions carry a leading
            ' asterisk and others do not, and this text is shown as-is.
            Label10.Text = "*工廠名錄資料添加" 'INSERTFAC
            Label11.Text = "*工廠名錄資料修改" 'UPDATEFAC
            Label12.Text = "*工廠名錄資料刪項" 'DELETFAC
            Label13.Text = "*工廠名錄資料印表" 'PRINTFAC
            Label14.Text = "*工廠產品資料添加" 'INFOINSERT
            Label15.Text = "*工廠產品資料修改" 'INFOUPDATE
            Label16.Text = "*工廠產品資料刪項" 'INFODELETE
            Label17.Text = "工廠產品資料印表" 'INFOPRINT
            Label18.Text = "*工廠產品資料查詢" 'INFOSEEK
            ' Row 9's caption appears only for these three CaseType values. For any other value,
            ' the row keeps its text box but shows a blank label.
            If ProSinMdl01.CaseType = "VELNETRO" Or ProSinMdl01.CaseType = "RT" Or ProSinMdl01.CaseType = "ST" Then
                Label19.Text = "*工廠 EXCEL 表轉入" 'INFO2EXCEL
            Else
                Label19.Text = ""

            End If
            ' Rows 10 to 14 get blank labels. Their text boxes are still shown and filled below.
            Label110.Text = ""
            Label111.Text = ""
            Label112.Text = ""
            Label113.Text = ""
            Label114.Text = ""

            ' Rs1 must be positioned on a row that holds every field from R020 to R0214, or the
            ' lookup fails.
            Text80.Text = ProSinMdl01.Rs1.Fields("R020").Value
            Text81.Text = ProSinMdl01.Rs1.Fields("R021").Value
            Text82.Text = ProSinMdl01.Rs1.Fields("R022").Value
            Text83.Text = ProSinMdl01.Rs1.Fields("R023").Value
            Text84.Text = ProSinMdl01.Rs1.Fields("R024").Value
            Text85.Text = ProSinMdl01.Rs1.Fields("R025").Value
            Text86.Text = ProSinMdl01.Rs1.Fields("R026").Value
            Text87.Text = ProSinMdl01.Rs1.Fields("R027").Value
            Text88.Text = ProSinMdl01.Rs1.Fields("R028").Value
            Text89.Text = ProSinMdl01.Rs1.Fields("R029").Value
            ' Indices 10 to 14 are appended without padding, which gives R0210 rather than R02010.
            Text810.Text = ProSinMdl01.Rs1.Fields("R0210").Value
            Text811.Text = ProSinMdl01.Rs1.Fields("R0211").Value
            Text812.Text = ProSinMdl01.Rs1.Fields("R0212").Value
            Text813.Text = ProSinMdl01.Rs1.Fields("R0213").Value
            Text814.Text = ProSinMdl01.Rs1.Fields("R0214").Value

        End If

    End Sub

    ''' <summary>
    ''' Shows menu group 3. In SETUNIT or EXCHANGE mode, it starts an add operation before the SET
    ''' test.
    ''' </summary>
    Private Sub Cmd13_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cmd13.Click

        T2 = 3

        ' Para2 is overwritten with "AD" before the SET test at the end of this handler. That test
        ' therefore sees whatever Para2 holds after UnitAmdAdd returns.
        If ProSinMdl01.Para = "SETUNIT" Then
            ProSinMdl01.Para2 = "AD"
            UnitAmdAdd()
        End If

        ' This uses the same pattern as the SETUNIT branch. Because these are separate If blocks,
        ' not ElseIf, both would be checked, but Para can match only one value.
        If ProSinMdl01.Para = "EXCHANGE" Then
            ProSinMdl01.Para2 = "AD"
            ExchangeAmdAdd()
        End If

        ' In this handler the SET test follows the Para branches, so those branches can change
        ' whether the layout runs.
        If ProSinMdl01.Para2 = "SET" Then

            ' This is the same fifteen-row layout as in Cmd12_Click. A change to row geometry must
            ' be repeated in all five handlers.
            For I As Integer = 0 To 14
                Me.Controls("Label1" & CStr(I)).Visible = True
                Me.Controls("Label1" & CStr(I)).AutoSize = False
                Me.Controls("Label1" & CStr(I)).Top = Cmd10.Top + ProSinMdl01.ScrRate * I * 300
                Me.Controls("Label1" & CStr(I)).Left = Cmd10.Left + Cmd10.Width + ProSinMdl01.ScrRate2 * 30
                Me.Controls("Label1" & CStr(I)).Height = ProSinMdl01.ScrRate * 300
                Me.Controls("Label1" & CStr(I)).Width = ProSinMdl01.ScrRate2 * 2000

                Me.Controls("Text8" & CStr(I)).Visible = True
                Me.Controls("Text8" & CStr(I)).Top = Me.Controls("Label1" & CStr(I)).Top
                Me.Controls("Text8" & CStr(I)).Left = Me.Controls("Label1" & CStr(I)).Left + Me.Controls("Label1" & CStr(I)).Width
                Me.Controls("Text8" & CStr(I)).Height = ProSinMdl01.ScrRate * 300
                Me.Controls("Text8" & CStr(I)).Width = ProSinMdl01.ScrRate2 * 200
            Next I

            ' The order group uses rows 0, 1, 3 and 5. The rows between them keep blank labels,
            ' but every text box is still visible and filled.
            Label10.Text = "*訂單資料印表" 'PRINTODER
            Label11.Text = "*訂單資料轉 EXCEL 檔" 'ODERTOEXCEL
            Label12.Text = ""
            Label13.Text = "*訂單工廠名錄印表" 'PRINTFACTO
            Label14.Text = ""
            Label15.Text = "*訂單出貨狀況查詢" 'ODERINFO
            Label16.Text = ""
            Label17.Text = ""
            Label18.Text = ""
            Label19.Text = ""
            Label110.Text = ""
            Label111.Text = ""
            Label112.Text = ""
            Label113.Text = ""
            Label114.Text = ""

            ' Fields R030 to R0314 feed rows 0 to 14, following the R0 + group + index pattern.
            Text80.Text = ProSinMdl01.Rs1.Fields("R030").Value
            Text81.Text = ProSinMdl01.Rs1.Fields("R031").Value
            Text82.Text = ProSinMdl01.Rs1.Fields("R032").Value
            Text83.Text = ProSinMdl01.Rs1.Fields("R033").Value
            Text84.Text = ProSinMdl01.Rs1.Fields("R034").Value
            Text85.Text = ProSinMdl01.Rs1.Fields("R035").Value
            Text86.Text = ProSinMdl01.Rs1.Fields("R036").Value
            Text87.Text = ProSinMdl01.Rs1.Fields("R037").Value
            Text88.Text = ProSinMdl01.Rs1.Fields("R038").Value
            Text89.Text = ProSinMdl01.Rs1.Fields("R039").Value
            Text810.Text = ProSinMdl01.Rs1.Fields("R0310").Value
            Text811.Text = ProSinMdl01.Rs1.Fields("R0311").Value
            Text812.Text = ProSinMdl01.Rs1.Fields("R0312").Value
            Text813.Text = ProSinMdl01.Rs1.Fields("R0313").Value
            Text814.Text = ProSinMdl01.Rs1.Fields("R0314").Value

        End If

    End Sub

    ''' <summary>
    ''' Shows menu group 4. It has no Para-dependent call, so only T2 and the SET layout apply.
    ''' </summary>
    Private Sub Cmd14_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cmd14.Click

        T2 = 4

        ' The layout and fields are applied only in SET mode.
        If ProSinMdl01.Para2 = "SET" Then

            ' This is the same row layout as the other handlers: step and height ScrRate*300,
            ' label width ScrRate2*2000, and text box width ScrRate2*200.
            For I As Integer = 0 To 14
                Me.Controls("Label1" & CStr(I)).Visible = True
                Me.Controls("Label1" & CStr(I)).AutoSize = False
                Me.Controls("Label1" & CStr(I)).Top = Cmd10.Top + ProSinMdl01.ScrRate * I * 300
                Me.Controls("Label1" & CStr(I)).Left = Cmd10.Left + Cmd10.Width + ProSinMdl01.ScrRate2 * 30
                Me.Controls("Label1" & CStr(I)).Height = ProSinMdl01.ScrRate * 300
                Me.Controls("Label1" & CStr(I)).Width = ProSinMdl01.ScrRate2 * 2000

                Me.Controls("Text8" & CStr(I)).Visible = True
                Me.Controls("Text8" & CStr(I)).Top = Me.Controls("Label1" & CStr(I)).Top
                Me.Controls("Text8" & CStr(I)).Left = Me.Controls("Label1" & CStr(I)).Left + Me.Controls("Label1" & CStr(I)).Width
                Me.Controls("Text8" & CStr(I)).Height = ProSinMdl01.ScrRate * 300
                Me.Controls("Text8" & CStr(I)).Width = ProSinMdl01.ScrRate2 * 200
            Next I

            Label10.Text = "*客戶名錄資料添加" 'INSERTCLIE
            Label11.Text = "*客戶名錄資料修改" 'UPDATECLIE
            Label12.Text = "*客戶名錄資料刪項" 'DELETCLIE
            Label13.Text = "*客戶名錄資料印表" 'PRINTCLIE
            Label14.Text = "客戶報價資料查詢" 'QUOTSEEK
            Label15.Text = "客戶報價資料修改" 'QUOTPDAT
            Label16.Text = "客戶報價資料刪項" 'QUOTDELE
            Label17.Text = "客戶報價資料印表" 'QUOTPRINT
            Label18.Text = "客戶報價成交記錄" 'QUOTSUCC
            ' Row 9's caption depends on CaseType here as well, but only "ST" enables it, unlike
            ' the three values checked in Cmd12_Click.
            If ProSinMdl01.CaseType = "ST" Then
                Label19.Text = "客戶資料轉 EXCEL" 'CLIE2EXCE
            Else
                Label19.Text = ""
            End If
            Label110.Text = ""
            Label111.Text = ""
            Label112.Text = ""
            Label113.Text = ""
            Label114.Text = ""


            ' The customer group reads fields R040 to R0414 for the fifteen text boxes.
            Text80.Text = ProSinMdl01.Rs1.Fields("R040").Value
            Text81.Text = ProSinMdl01.Rs1.Fields("R041").Value
            Text82.Text = ProSinMdl01.Rs1.Fields("R042").Value
            Text83.Text = ProSinMdl01.Rs1.Fields("R043").Value
            Text84.Text = ProSinMdl01.Rs1.Fields("R044").Value
            Text85.Text = ProSinMdl01.Rs1.Fields("R045").Value
            Text86.Text = ProSinMdl01.Rs1.Fields("R046").Value
            Text87.Text = ProSinMdl01.Rs1.Fields("R047").Value
            Text88.Text = ProSinMdl01.Rs1.Fields("R048").Value
            Text89.Text = ProSinMdl01.Rs1.Fields("R049").Value
            Text810.Text = ProSinMdl01.Rs1.Fields("R0410").Value
            Text811.Text = ProSinMdl01.Rs1.Fields("R0411").Value
            Text812.Text = ProSinMdl01.Rs1.Fields("R0412").Value
            Text813.Text = ProSinMdl01.Rs1.Fields("R0413").Value
            Text814.Text = ProSinMdl01.Rs1.Fields("R0414").Value

        End If

    End Sub

    ''' <summary>
    ''' Shows menu group 5. There is no Para check, so this handler only sets T2 and, in SET mode,
    ''' rebuilds the panel.
    ''' </summary>
    Private Sub Cmd15_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cmd15.Click

        T2 = 5

        If ProSinMdl01.Para2 = "SET" Then

            ' Each handler rebuilds every row instead of relying on an earlier layout, so the
            ' panel looks the same whichever button was clicked first.
            For I As Integer = 0 To 14
                Me.Controls("Label1" & CStr(I)).Visible = True
                Me.Controls("Label1" & CStr(I)).AutoSize = False
                Me.Controls("Label1" & CStr(I)).Top = Cmd10.Top + ProSinMdl01.ScrRate * I * 300
                Me.Controls("Label1" & CStr(I)).Left = Cmd10.Left + Cmd10.Width + ProSinMdl01.ScrRate2 * 30
                Me.Controls("Label1" & CStr(I)).Height = ProSinMdl01.ScrRate * 300
                Me.Controls("Label1" & CStr(I)).Width = ProSinMdl01.ScrRate2 * 2000

                Me.Controls("Text8" & CStr(I)).Visible = True
                Me.Controls("Text8" & CStr(I)).Top = Me.Controls("Label1" & CStr(I)).Top
                Me.Controls("Text8" & CStr(I)).Left = Me.Controls("Label1" & CStr(I)).Left + Me.Controls("Label1" & CStr(I)).Width
                Me.Controls("Text8" & CStr(I)).Height = ProSinMdl01.ScrRate * 300
                Me.Controls("Text8" & CStr(I)).Width = ProSinMdl01.ScrRate2 * 200
            Next I

            ' The country group fills only rows 0 to 4. Rows 5 to 14 are cleared so that captions
            ' left by a previously shown group do not remain.
            Label10.Text = "國家報價資料查詢" 'QUCOSEEK
            Label11.Text = "國家報價資料修改" 'QUCOPDAT
            Label12.Text = "國家報價資料刪項" 'QUCODELE
            Label13.Text = "國家報價資料印表" 'QUCOPRINT
            Label14.Text = "國家報價成交記錄" 'QUCOSUCC
            Label15.Text = ""
            Label16.Text = ""
            Label17.Text = ""
            Label18.Text = ""
            Label19.Text = ""
            Label110.Text = ""
            Label111.Text = ""
            Label112.Text = ""
            Label113.Text = ""
            Label114.Text = ""

            ' Fields R050 to R0514 are loaded. The group digit 5 matches T2 set at the top of this
            ' handler.
            Text80.Text = ProSinMdl01.Rs1.Fields("R050").Value
            Text81.Text = ProSinMdl01.Rs1.Fields("R051").Value
            Text82.Text = ProSinMdl01.Rs1.Fields("R052").Value
            Text83.Text = ProSinMdl01.Rs1.Fields("R053").Value
            Text84.Text = ProSinMdl01.Rs1.Fields("R054").Value
            Text85.Text = ProSinMdl01.Rs1.Fields("R055").Value
            Text86.Text = ProSinMdl01.Rs1.Fields("R056").Value
            Text87.Text = ProSinMdl01.Rs1.Fields("R057").Value
            Text88.Text = ProSinMdl01.Rs1.Fields("R058").Value
            Text89.Text = ProSinMdl01.Rs1.Fields("R059").Value
            Text810.Text = ProSinMdl01.Rs1.Fields("R0510").Value
            Text811.Text = ProSinMdl01.Rs1.Fields("R0511").Value
            Text812.Text = ProSinMdl01.Rs1.Fields("R0512").Value
            Text813.Text = ProSinMdl01.Rs1.Fields("R0513").Value
            Text814.Text = ProSinMdl01.Rs1.Fields("R0514").Value

        End If

    End Sub

    ''' <summary>
    ''' Shows menu group 6. It has the same structure as Cmd14_Click and Cmd15_Click.
    ''' </summary>
    Private Sub Cmd16_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cmd16.Click

        T2 = 6

        If ProSinMdl01.Para2 = "SET" Then

            ' This uses the same fifteen-row layout. The labels and text boxes must exist as
            ' direct children named Label10 to Label114 and Text80 to Text814.
            For I As Integer = 0 To 14
                Me.Controls("Label1" & CStr(I)).Visible = True
                Me.Controls("Label1" & CStr(I)).AutoSize = False
                Me.Controls("Label1" & CStr(I)).Top = Cmd10.Top + ProSinMdl01.ScrRate * I * 300
                Me.Controls("Label1" & CStr(I)).Left = Cmd10.Left + Cmd10.Width + ProSinMdl01.ScrRate2 * 30
                Me.Controls("Label1" & CStr(I)).Height = ProSinMdl01.ScrRate * 300
                Me.Controls("Label1" & CStr(I)).Width = ProSinMdl01.ScrRate2 * 2000

                Me.Controls("Text8" & CStr(I)).Visible = True
                Me.Controls("Text8" & CStr(I)).Top = Me.Controls("Label1" & CStr(I)).Top
                Me.Controls("Text8" & CStr(I)).Left = Me.Controls("Label1" & CStr(I)).Left + Me.Controls("Label1" & CStr(I)).Width
                Me.Controls("Text8" & CStr(I)).Height = ProSinMdl01.ScrRate * 300
                Me.Controls("Text8" & CStr(I)).Width = ProSinMdl01.ScrRate2 * 200
            Next I

            ' The summary group uses rows 0 to 6. Rows 7 to 14 are blanked below.
            Label10.Text = "*總資料表資料添加" 'INSERTSUM
            Label11.Text = "*總資料表資料修改" 'UPDATESUM
            Label12.Text = "*總資料表資料刪項" 'DELETSUM
            Label13.Text = "總資料表資料印表" 'PRINTSUM
            Label14.Text = "*產品報價記錄總覽" 'QUOTINFO
            Label15.Text = "*產品成交記錄總覽" 'DEALINFO
            Label16.Text = "*客戶國家工廠高低價查詢" 'CLIECOFAHISE
            Label17.Text = ""
            Label18.Text = ""
            Label19.Text = ""
            Label110.Text = ""
            Label111.Text = ""
            Label112.Text = ""
            Label113.Text = ""
            Label114.Text = ""

            ' Fields R060 to R0614 supply the text boxes. Each assignment reads the current row of
            ' Rs1 without moving the recordset.
            Text80.Text = ProSinMdl01.Rs1.Fields("R060").Value
            Text81.Text = ProSinMdl01.Rs1.Fields("R061").Value
            Text82.Text = ProSinMdl01.Rs1.Fields("R062").Value
            Text83.Text = ProSinMdl01.Rs1.Fields("R063").Value
            Text84.Text = ProSinMdl01.Rs1.Fields("R064").Value
            Text85.Text = ProSinMdl01.Rs1.Fields("R065").Value
            Text86.Text = ProSinMdl01.Rs1.Fields("R066").Value
            Text87.Text = ProSinMdl01.Rs1.Fields("R067").Value
            Text88.Text = ProSinMdl01.Rs1.Fields("R068").Value
            Text89.Text = ProSinMdl01.Rs1.Fields("R069").Value
            Text810.Text = ProSinMdl01.Rs1.Fields("R0610").Value
            Text811.Text = ProSinMdl01.Rs1.Fields("R0611").Value
            Text812.Text = ProSinMdl01.Rs1.Fields("R0612").Value
            Text813.Text = ProSinMdl01.Rs1.Fields("R0613").Value
            ' The last row uses the unpadded index 14, which gives field R0614.
            Text814.Text = ProSinMdl01.Rs1.Fields("R0614").Value

        End If

    End Sub

#End Region

End Class
