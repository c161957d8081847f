' Handles the confirm step of the BOM screen, where the mode in TxtR1Show and the action code in
' Para2 decide what happens to the number typed in TxtNbr(0). In A000 mode the number is sought in
' Rs2, and its run of matching records is stamped with the sales grade. The Rs1 product row is
' then created or refreshed before the parts screen opens. In BOM mode the Rs1 product row is
' sought and then opened for parts entry, rechecked, deleted, copied or has its MEMK mark toggled.
' The fields below carry the mode, list position and grade between these calls, and
' BomCopyNewNbrAdd lays out the inputs for a copy.
Partial Public Class FrmExpBom01
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Mode of the screen: MatDesListItemSeek acts on A000 (supplier entry) and BOM (product list),
    ''' and switches it to PARTS when it opens the parts screen or back to BOM when it redraws the
    ''' list.
    ''' </summary>
    Dim TxtR1Show$
    ''' <summary>
    ''' PageBeginItem holds the PRONBR the product list starts from, and BeginShow is set to Y
    ''' before the parts screen opens and to N before the list is redrawn. A000Begin and BomBegin
    ''' keep the number last found in each mode.
    ''' </summary>
    Dim PageBeginItem$, BeginShow$, A000Begin$, BomBegin$
    ''' <summary>
    ''' MGrade is a single letter A to E that chooses which grade field of Rs2 gets stamped. IntoMrp
    ''' carries the MRP value into Rs1, and AlreadyToMrp keeps the trimmed MRP read in BOM mode.
    ''' </summary>
    Dim Mtrue As Object, MSGREPLY As Object, MGrade$, IntoMrp$, AlreadyToMrp$

    Sub MatDesListItemSeek()
        '
        '本副程式選擇 [A]輸入  [B]修改   [S]搜尋   [C]複製 的項目
        '底下是 輸入 -> [A] 的時候 
        '是否成功, 請根據 TxtR1Show 的字串 -> A000,BOM,PARTS                                
        '
        If Para = "BOM" Then
            '
            '底下是 [A]新增系統 -- 供應商[A000] 的新增系統    
            If TxtR1Show = "A000" Then                    '按下 [A] 新增系統 
                '
                '底下是要去檢查 TXTNBR[0]中所輸入的公司編號是否在 ARA.MDB 中 [ARA-A000(Nbr, Names)]
                '
                If Trim(TxtNbr(0).Text) = "" Then          '新增的筆數, 但沒有輸入任何資料
                    ' A blank number means the entry was left empty, and the first Rs2 record is
                    ' deleted when its company number is blank, as the message says.
                    Rs2.MoveFirst()
                    ' Only the first record in index order is checked, so a blank record elsewhere
                    ' stays, and nothing is deleted when that first record has a number.
                    If Trim(Rs2("OURNBR").Value) = "" Then Rs2.Delete()
                    MsgBox("公司編號空白者一律刪除 !!")
                    ControlHide2()
                    FormRenew()
                Else
                    ' The seek uses the typed number against Rs2's current index, and the found
                    ' record's OURNBR becomes MON for the loop below.
                    Rs2.Seek(TxtNbr(0).Text)
                    If Rs2.EOF Then
                        MsgBox("NOT FOUND !!")
                        FormRenew()
                    Else
                        '===底下要進入處理 BOM 的編號問題 ....
                        A000Begin = Rs2("OURNBR").Value
                        ' The found record's values are kept in module variables because Rs2 moves
                        ' on in the loop below, and the Rs1 product row is built from these
                        ' copies.
                        MNBR = Rs2("NBR").Value
                        MON = Rs2("OURNBR").Value
                        MPRN = Rs2("PRONBR").Value
                        MBND = Rs2("BRAND").Value
                        MDLA = Rs2("MODELA").Value
                        MDLB = Rs2("MODELB").Value
                        MYE = Rs2("YEA").Value
                        MDS1 = Rs2("DES1").Value
                        MDS2 = Rs2("DES2").Value
                        MPRMDL = Rs2("PROMDL").Value
                        MPROD = Rs2("PRODES").Value
                        IntoMrp = Rs2("MRP").Value
                        '==== 下面增加的程式 (1090513)  設定銷售等級 MGrade <- A,B,C,D,E 這個字串 ..... 這些字串是由 Rs1.Fields("GRDE").Value 組合而來...
                        If MGrade = "E" Then Rs2("GRDE").Value = "E"
                        If MGrade = "D" Then Rs2("GRDD").Value = "D"
                        If MGrade = "C" Then Rs2("GRDC").Value = "C"
                        If MGrade = "B" Then Rs2("GRDB").Value = "B"
                        If MGrade = "A" Then Rs2("GRDA").Value = "A"
                        '
                        Rs2("AORB").Value = "A" '======設定 AORB 的欄位值
                        Rs2.Update()
                        '
                        Mtrue = True
                        ' Walks forward from the found record through the consecutive records
                        ' whose OURNBR equals MON, stamping each the same way, and stops at the
                        ' first different OURNBR or at EOF; the found record is the first one
                        ' visited, so it is written a second time.
                        Do While Mtrue
                            If Rs2("OURNBR").Value = MON Then
                                '==== 下面增加的程式 (1090513)  設定銷售等級 MGrade <- A,B,C,D,E 這個字串 ..... 這些字串是由 Rs1.Fields("GRDE").Value 組合而來...
                                If MGrade = "E" Then Rs2("GRDE").Value = "E"
                                If MGrade = "D" Then Rs2("GRDD").Value = "D"
                                If MGrade = "C" Then Rs2("GRDC").Value = "C"
                                If MGrade = "B" Then Rs2("GRDB").Value = "B"
                                If MGrade = "A" Then Rs2("GRDA").Value = "A"
                                '
                                Rs2("AORB").Value = "A" '======設定 AORB 的欄位值
                                Rs2.Update()
                                Rs2.MoveNext()
                                If Rs2.EOF Then
                                    Mtrue = False
                                End If
                            Else
                                Mtrue = False
                            End If
                        Loop
                        '
                        AORM = "A"
                        ' Requery refreshes Rs1 before it is sought by the product number MPRN, so
                        ' rows changed since it was opened are seen.
                        Rs1.Requery()
                        Rs1.Seek(MPRN)
                        If Rs1.EOF Then
                            '
                            Rs1.AddNew()
                            ' A new row gets every field filled first, with an empty string for
                            ' fields of Type 202 and 0 for all others, so no field stays Null; the
                            ' row is saved once before the real values are written.
                            For DD% = 0 To Rs1.Fields.Count - 1
                                If Rs1.Fields(DD%).Type = 202 Then
                                    Rs1.Fields(DD%).Value = ""
                                Else
                                    Rs1.Fields(DD%).Value = 0
                                End If
                            Next DD%
                            Rs1.Update()
                            Rs1("NBR").Value = MNBR
                            Rs1("OURNBR").Value = MON
                            Rs1("PRONBR").Value = MPRN
                            Rs1("BRAND").Value = MBND
                            Rs1("YEA").Value = MYE
                            Rs1("PROMDL").Value = MPRMDL
                            ' PRODES falls back to DES1 when the Rs2 product description is blank,
                            ' so a PRODES of spaces with a DES1 of X gives X.
                            If Trim(MPROD) <> "" Then
                                Rs1("PRODES").Value = MPROD
                            Else
                                Rs1("PRODES").Value = MDS1
                            End If
                            Rs1("MRP").Value = IntoMrp
                            '
                            Rs1.Update()
                            '
                        Else
                            ' The existing row keeps its PRONBR, the key it was found by, while
                            ' the other fields are overwritten from the Rs2 values.
                            Rs1("NBR").Value = MNBR
                            Rs1("OURNBR").Value = MON
                            Rs1("BRAND").Value = MBND
                            Rs1("YEA").Value = MYE
                            Rs1("PROMDL").Value = MPRMDL
                            If Trim(MPROD) <> "" Then
                                Rs1("PRODES").Value = MPROD
                            Else
                                Rs1("PRODES").Value = MDS1
                            End If
                            Rs1("MRP").Value = IntoMrp
                            '
                            Rs1.Update()
                            '
                        End If
                        '
                        '
                        '【成品結構等級設定問題】 並啟動系統 BomListItemShow()
                        '底下處理 [物料明細等級設定]  並啟動系統 BomPartsItemShow()
                        If Trim(Rs1.Fields("P01NBR").Value) = "" Then
                            Call CallRs5()
                            Call Rs1ToRs5()
                            TxtR1Show = "PARTS"
                            BeginShow = "Y"
                            Call BomPartsItemShow()
                        Else
                            Call CallRs5()
                            Call Rs1ToRs5()
                            TxtR1Show = "PARTS"
                            BeginShow = "Y"
                            Call BomPartsItemShow()
                        End If
                        '
                    End If
                End If           '     If Trim(TxtNbr(0).Text) = "" Then  ......
            End If          '    If TxtR1Show = "A000" Then....
            '======================================================================================
            If TxtR1Show = "BOM" Then
                ' PR and EXCEL take the else branch, which only toggles the MEMK mark of the found
                ' row.
                If Para2 <> "PR" And Para2 <> "EXCEL" Then
                    If Trim(TxtNbr(0).Text) = "" Then          '新增的筆數, 但沒有輸入任何資料
                        ' Same rule as for A000: with a blank number the first Rs1 record is
                        ' deleted when its product number is blank.
                        Rs1.MoveFirst()
                        If Trim(Rs1("PRONBR").Value) = "" Then Rs1.Delete()
                        MsgBox("公司編號空白者一律刪除 !!")
                        ControlHide2()
                        FormRenew()
                    Else
                        Rs1.Seek(TxtNbr(0).Text)
                        If Rs1.EOF Then
                            MsgBox("NOT FOUND !!")
                            FormRenew()
                        Else
                            '===底下要進入處理 BOM 的編號問題 ....
                            BomBegin = Rs1("PRONBR").Value
                            MPRN = Rs1("PRONBR").Value
                            MON = Rs1("OURNBR").Value             '==== 增加的 //0829
                            ' Rs2 is sought by the product's OURNBR so its description and MRP
                            ' value can be carried into Rs1; when no match exists, Rs1 keeps its
                            ' own values and IntoMrp and AlreadyToMrp keep their earlier contents.
                            Rs2.Seek(MON)                          '==== 增加的 //0829
                            If Not Rs2.EOF Then
                                MPROD = Rs2("PRODES").Value
                                AlreadyToMrp = Trim(Rs2("MRP").Value)
                                IntoMrp = Trim(Rs2("MRP").Value)
                                Rs1("PRODES").Value = MPROD         '==== 建議增加 ... //0829
                                Rs1("MRP").Value = IntoMrp          '==== 建議增加 ... //0829
                                Rs1.Update()
                            End If
                            ' AM and CK both open the parts screen; the branches differ only in
                            ' that a product which already has parts (P01NBR not blank) also sets
                            ' Para3 to AM.
                            If Para2 = "AM" Or Para2 = "CK" Then   '====選取 A: 輸入時, 先檢察是否加入等級設定  《 材料分件等級設定 》
                                If Trim(Rs1.Fields("P01NBR").Value) = "" Then
                                    Call CallRs5()
                                    Call Rs1ToRs5()
                                    TxtR1Show = "PARTS"
                                    BeginShow = "Y"
                                    Call BomPartsItemShow()
                                Else
                                    Call CallRs5()
                                    Call Rs1ToRs5()
                                    TxtR1Show = "PARTS"
                                    BeginShow = "Y"
                                    Para3 = "AM"
                                    Call BomPartsItemShow()
                                End If
                            End If
                            '==這邊利用判斷模組撰寫是因為當複數人同時作業時不能去怠速BOM查詢畫面，所以需要判斷後，重送rs5資料回rs1=======================================
                            If Para2 = "RSET" Then                '==== 當使用者按下複查時，重新處理分件等級設定
                                ' With no parts yet only a message is shown; otherwise Rs5 is
                                ' reloaded from Rs1 without changing TxtR1Show or calling a screen
                                ' routine.
                                If Trim(Rs1.Fields("P01NBR").Value) = "" Then
                                    MsgBox("此成品目前尚未輸入任何物料[分件], 將直接進入輸入物料畫面 !! 請按任一鍵繼續 !!")
                                Else
                                    Call CallRs5()
                                    Call Rs1ToRs5()
                                End If
                            End If
                            If Para2 = "DL" Then
                                ' Only RightGrade 1 may delete, and the Rs10 row with the same
                                ' product number is removed before the Rs1 row.
                                If RightGrade = "1" Then
                                    MPRN = Rs1("PRONBR").Value
                                    MSGREPLY = MsgBox("你確定要刪除  " & MPRN & "  這個成品的產品結構資料 [BOM] !!", vbYesNo)
                                    If MSGREPLY = vbYes Then
                                        '
                                        Rs10.Requery()
                                        Rs10.Seek(MPRN)
                                        If Not Rs10.EOF Then
                                            '
                                            Rs10.Delete()
                                            Rs10.Update()
                                        End If
                                        '
                                        Rs1.Delete()
                                        Rs1.Update()
                                        ' After the delete the list restarts at the previous row;
                                        ' if the deleted row was the first, MovePrevious lands on
                                        ' BOF and the new first row is used instead.
                                        Rs1.MovePrevious()
                                        If Not Rs1.BOF Then
                                            PageBeginItem = Rs1("PRONBR").Value
                                        Else
                                            Rs1.MoveFirst()
                                            PageBeginItem = Rs1("PRONBR").Value
                                        End If
                                        TxtR1Show = "BOM"
                                        BeginShow = "N"
                                        Call BomListItemShow()
                                    Else
                                        ' On No the list is redrawn from the unchanged
                                        ' PageBeginItem, and the same happens below when the user
                                        ' lacks the right.
                                        TxtR1Show = "BOM"
                                        BeginShow = "N"
                                        PageBeginItem = PageBeginItem
                                        Call BomListItemShow()
                                    End If
                                Else
                                    MsgBox("你無權刪除這筆資料 !!!!")
                                    TxtR1Show = "BOM"
                                    BeginShow = "N"
                                    PageBeginItem = PageBeginItem
                                    Call BomListItemShow()
                                End If
                            End If
                            '
                            If Para2 = "CP" Then
                                ' For CaseType PETRA copying needs RightGrade 1, while for any
                                ' other CaseType any user may copy; MPRN is set first because the
                                ' copy prompt shows it.
                                If CaseType = "PETRA" Then
                                    If RightGrade = "1" Then
                                        MPRN = Rs1("PRONBR").Value
                                        TxtR1Show = "BOM"
                                        Call BomCopyNewNbrAdd()
                                    Else
                                        MsgBox("你無權複製這筆資料 !!!!")
                                    End If
                                Else
                                    MPRN = Rs1("PRONBR").Value
                                    TxtR1Show = "BOM"
                                    Call BomCopyNewNbrAdd()
                                End If
                            End If
                        End If
                    End If
                Else
                    ' A MEMK of * becomes empty and anything else becomes *; if the number is not
                    ' found nothing changes, but the list is still redrawn.
                    Rs1.Seek(TxtNbr(0).Text)
                    If Not Rs1.EOF Then
                        If Trim(Rs1.Fields("MEMK").Value) = "*" Then
                            Rs1.Fields("MEMK").Value = ""
                            Rs1.Update()
                        Else
                            Rs1.Fields("MEMK").Value = "*"
                            Rs1.Update()
                        End If
                    End If
                    TxtR1Show = "BOM"
                    BeginShow = "N"
                    Call BomListItemShow()
                End If               '    If Para2 <> "PR" Then ......
            End If            '    If TxtR1Show = "BOM" ......
        End If           '/////////////////////////////////////////////////////
    End Sub

    ''' <summary>
    ''' Shows the copy inputs on one row at a height of ScrRate times 300: the prompt label, a
    ''' one-letter grade box preset to A, then a label and a box of up to 22 characters for the
    ''' target number. Top and Height scale by ScrRate, and Left and Width scale by ScrRate2, so
    ''' with ScrRate2 at 1 the grade box sits at 5000 and the number box at 7300. No copying happens
    ''' in this method; it only shows the controls and focuses the grade box.
    ''' </summary>
    Sub BomCopyNewNbrAdd()                      '  Bom Copy...
        LblNbr(2).Visible = True
        LblNbr(2).AutoSize = True
        LblNbr(2).RightToLeft = Me.RightToLeft
        LblNbr(2).Top = ScrRate * 300
        LblNbr(2).Left = ScrRate2 * 0
        LblNbr(2).Height = ScrRate * 300
        LblNbr(2).Width = ScrRate2 * 5000
        ' The prompt names the product number MPRN, which the caller sets before calling this
        ' method.
        LblNbr(2).Text = Trim(MPRN) + "要從 A 級 COPY 到 A,B,C,D,E 那個等級 ! "
        '
        LblNbr(3).Visible = True
        LblNbr(3).AutoSize = True
        LblNbr(3).RightToLeft = Me.RightToLeft
        LblNbr(3).Top = ScrRate * 300
        LblNbr(3).Left = ScrRate2 * 5600
        LblNbr(3).Height = ScrRate * 300
        LblNbr(3).Width = ScrRate2 * 2400
        LblNbr(3).Text = "要COPY到那個編號:"
        '
        TxtBomCopy(0).Visible = True
        TxtBomCopy(0).Top = ScrRate * 300
        TxtBomCopy(0).Left = ScrRate2 * 5000
        TxtBomCopy(0).Height = ScrRate * 300
        TxtBomCopy(0).Width = ScrRate2 * 400
        ' The grade box starts at A, and MaxLength 1 limits it to one letter; the number box below
        ' starts empty.
        TxtBomCopy(0).Text = "A"
        TxtBomCopy(0).MaxLength = 1
        '
        TxtBomCopy(1).Visible = True
        TxtBomCopy(1).Top = ScrRate * 300
        TxtBomCopy(1).Left = ScrRate2 * 7300
        TxtBomCopy(1).Height = ScrRate * 300
        TxtBomCopy(1).Width = ScrRate2 * 2300
        TxtBomCopy(1).Text = ""
        TxtBomCopy(1).MaxLength = 22
        '
        TxtBomCopy(0).Focus()                  '設定輸入焦點在第一個 TextBox .....
        '
    End Sub


End Class
