' Finds a packing-list item in Rs1 by its ITMREC number and acts on it according to
' ProSinMdl01.Para2: "AM"/"DL" load the item into the edit boxes or delete it, and "IN" picks the
' point after which a new item is inserted. PkAmItemSeek stores the found record number in PKREC
' and its NMK mark in InsertType, and keeps the loaded values in the O-prefixed fields below. It
' then hands control on to PkItemChoose, PkItemShow, PiNbrChs or PkItemInputForParts. The
' remaining subs lay out the number-entry prompts, setting T1 to 4 or 5 to say which prompt is
' open, and map the PkItemTrn code to the packing option buttons.
Imports System
Imports ADODB
Imports adox
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports office = Microsoft.Office.Core
Partial Public Class ExpPkTutor
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Counter for renumbering ITMREC after a delete: it starts at the record count and drops by
    ''' one per record as the loop walks back to the first.
    ''' </summary>
    Dim PKRECNO As Double
    ''' <summary>
    ''' RCN of the loaded item, or 0 when the item has no order number.
    ''' </summary>
    Dim PIRCN As Object
    ''' <summary>
    ''' OPK1 through OMEA hold the item's values as loaded; OTGW, OTMEA and OCTN1 hold line totals
    ''' derived from them in PkAmItemSeek.
    ''' </summary>
    Dim OPK1 As Object
    Dim OPK2 As Object
    Dim OCTN1 As Object
    Dim OPKSQ As Object
    Dim ONW As Object
    Dim OGW As Object
    Dim OTGW As Object
    Dim OMEA As Object
    Dim OTMEA As Object
    ''' <summary>
    ''' Last carton number of the item chosen in insert mode: its PK2 when nonzero, else its PK1.
    ''' </summary>
    Dim InsertAfterPkno As Double

    Public Sub PkAmItemSeek()
        If TxtR1Show = "PKAM" Or TxtR1Show = "PKAD" Then

            ' Requery first so the seek sees current data; Seek only works with Index set, and it
            ' stops on the first record whose ITMREC equals the typed number.
            Rs1.Requery()
            Rs1.Index = "ITMREC"
            Rs1.Seek(CDbl(TxtNbr0.Text), SeekEnum.adSeekFirstEQ)

            ' After a failed Seek the cursor is at EOF.
            If Rs1.EOF Then
                MsgBox("NOT FOUND !!")
            Else
                PKREC = Rs1.Fields("ITMREC").Value
                InsertType = Trim(Rs1.Fields("NMK").Value)

                If ProSinMdl01.Para2 = "AM" Or ProSinMdl01.Para2 = "DL" Then

                    ' An item with an order number but RCN 0 is not shown; it is deleted at once,
                    ' as the message says.
                    If Rs1.Fields("PIODNB").Value <> "" And Rs1.Fields("RCN").Value = 0 Then

                        MsgBox("此項有訂單號碼,  但確沒有筆號 !!  要刪除 !!!")

                        Rs1.Requery()
                        Rs1.Index = "ITMREC"
                        Rs1.Seek(CDbl(PKREC), SeekEnum.adSeekFirstEQ)
                        ' When the item to delete carries the "L" mark, the record before it takes
                        ' over "L" if it is marked "Y". If the deleted item is the first or only
                        ' record, the cursor stays on it, and its "L" is not "Y", so nothing
                        ' changes.
                        If Rs1.Fields("NMK").Value = "L" Then
                            Rs1.Requery()
                            Rs1.Index = "ITMREC"
                            Rs1.Seek(CDbl(PKREC), SeekEnum.adSeekFirstEQ)
                            If Rs1.RecordCount > 1 Then         ' <>there only one and blank item
                                Rs1.MovePrevious()
                                If Rs1.BOF = True Then Rs1.MoveNext()
                            End If
                            If Rs1.Fields("NMK").Value = "Y" Then
                                Rs1.Fields("NMK").Value = "L"
                                Rs1.Update()
                            End If
                        End If

                        ' Seek again because the steps above moved the cursor off the item.
                        Rs1.Requery()
                        Rs1.Index = "ITMREC"
                        Rs1.Seek(CDbl(PKREC), SeekEnum.adSeekFirstEQ)
                        Rs1.Delete(AffectEnum.adAffectCurrent)
                        Rs1.Update()

                        ' Renumber from the last record back so ITMREC runs 1 to n with no gap.
                        ' For example, with items 1 to 5 and item 3 deleted, the remaining 1, 2,
                        ' 4, 5 become 1, 2, 3, 4.
                        PKRECNO = Rs1.RecordCount
                        Rs1.MoveLast()
                        While Not Rs1.BOF
                            Rs1.Fields("ITMREC").Value = PKRECNO
                            PKRECNO -= 1
                            Rs1.MovePrevious()
                        End While
                        ControlHide()
                        ControlHide2()
                        PkItemChoose()
                    Else

                        PageBeginItem = Rs1.Fields("ITMREC").Value
                        ScreenTurns = "1"

                        'Default Dept
                        If Trim(Rs1.Fields("PIODNB").Value) <> "" And Not IsDBNull(Rs1.Fields("PIODNB")) Then

                            ' The department comes from OTR5 when set; a null or blank OTR5 falls
                            ' back to ProSinMdl01.DptChoose.
                            If IsDBNull(Rs1.Fields("OTR5").Value) OrElse Trim(Rs1.Fields("OTR5").Value) = "" Then
                                DEPTCODE = ProSinMdl01.DptChoose
                            Else
                                DEPTCODE = Trim(Rs1.Fields("OTR5").Value)
                            End If

                            ExpTableStru.PINO = Rs1.Fields("PIODNB").Value
                            PIRCN = Rs1.Fields("RCN").Value
                            RECN = Rs1.Fields("RCN").Value

                            ' The names are built by joining strings, so I1 from 8 to 17 gives
                            ' Text18, Text19 and Text110 to Text117: the same ten boxes the other
                            ' branch fills from DESP1 to DESP10.
                            For I1 As Integer = 8 To 8 + 9
                                Me.Controls("Text1" & I1).Text = ""
                            Next

                        Else
                            ExpTableStru.PINO = ""          ' 此項不是由訂單產生
                            PIRCN = 0
                            RECN = 0

                            Text18.Text = Rs1.Fields("DESP1").Value
                            Text19.Text = Rs1.Fields("DESP2").Value
                            Text110.Text = Rs1.Fields("DESP3").Value
                            Text111.Text = Rs1.Fields("DESP4").Value
                            Text112.Text = Rs1.Fields("DESP5").Value
                            Text113.Text = Rs1.Fields("DESP6").Value
                            Text114.Text = Rs1.Fields("DESP7").Value
                            Text115.Text = Rs1.Fields("DESP8").Value
                            Text116.Text = Rs1.Fields("DESP9").Value
                            Text117.Text = Rs1.Fields("DESP10").Value

                        End If

                        ' Each field is shown in its box and its loaded value kept in the matching
                        ' O-prefixed field.
                        Text10.Text = Rs1.Fields("PK1").Value
                        OPK1 = Rs1.Fields("PK1").Value
                        Text11.Text = Rs1.Fields("PK2").Value
                        OPK2 = Rs1.Fields("PK2").Value

                        Text12.Text = Rs1.Fields("SQ").Value
                        OPKSQ = Rs1.Fields("SQ").Value

                        Text13.Text = Rs1.Fields("NW").Value
                        ONW = Rs1.Fields("NW").Value
                        Text14.Text = Rs1.Fields("GW").Value
                        OGW = Rs1.Fields("GW").Value
                        Text15.Text = Rs1.Fields("MEA").Value
                        OMEA = Rs1.Fields("MEA").Value
                        Text16.Text = Rs1.Fields("PKTL").Value
                        ' This CTN1 value is replaced below by the carton count worked out from
                        ' PK1 and PK2.
                        OCTN1 = Rs1.Fields("CTN1").Value
                        Text17.Text = Rs1.Fields("HSCODE").Value

                        ' A PK2 of zero means the single carton PK1, or no carton when PK1 is zero
                        ' too. Otherwise the line covers cartons PK1 to PK2, and each total is the
                        ' per-carton value times that count. For example, PK1 3, PK2 7 and SQ 12
                        ' give 5 cartons and a total quantity of 60.
                        If OPK2 <> 0 Then
                            OPKTQ = OPKSQ * (OPK2 - OPK1 + 1)
                            OTGW = OGW * (OPK2 - OPK1 + 1)
                            OTMEA = OMEA * (OPK2 - OPK1 + 1)
                            OCTN1 = OPK2 - OPK1 + 1
                        Else
                            OPKTQ = OPKSQ * 1
                            OTGW = OGW * 1
                            OTMEA = OMEA * 1
                            ' With PK2 zero, PK1 5 gives one carton and PK1 0 gives none.
                            OCTN1 = If(OPK1 <> 0, 1, 0)
                        End If

                        ControlHide()
                        ControlHide2()
                        PkItemShow()

                    End If

                End If    ' PKAM PKDL

                ' The "AM"/"DL" branch leaves Para2 as it is, so at most one of these two blocks
                ' runs for a given call.
                If ProSinMdl01.Para2 = "IN" Then

                    If Trim(InsertType) = "" Then

                        ' Last Item, blank item Can not be inserted
                        '---------------------------------------------------------------------------------------------------
                        If Rs1.Fields("ITMREC").Value = Rs1.RecordCount Then
                            MsgBox("插在最後一項的後面請用新增模式加到最後一項 !!!")
                            ControlHide()
                            ControlHide2()
                            PkItemChoose()
                        Else

                            ' NEED TO BE INSERT AFTER THIS RECORD
                            '---------------------------------------------------------------------------------------------------
                            MSG = "你是否要在這一項後面插入資料 !!"
                            ' 4 asks for Yes and No buttons; 524288 right-aligns the message text.
                            STYLE = 4 + 524288
                            MSGREPLY = MsgBox(MSG, STYLE)

                            If MSGREPLY = MsgBoxResult.Yes Then

                                ' For a line covering cartons 3 to 7 the insert point is carton 7;
                                ' for a single carton 4 (PK2 0) it is 4.
                                If Rs1.Fields("PK2").Value <> 0 Then
                                    InsertAfterPkno = Rs1.Fields("PK2").Value
                                Else
                                    InsertAfterPkno = Rs1.Fields("PK1").Value
                                End If

                                PiNbrChs()

                            Else
                                ControlHide()
                                ControlHide2()
                                PkItemChoose()
                            End If

                        End If

                    Else

                        ' A non-blank NMK marks a parts-packing item, so the user must confirm the
                        ' new item is also a parts item.
                        II1 = MsgBox("這筆是零件分裝的項目 ! 你確定要插入的項目是零件分裝的項目嗎 !!", MsgBoxStyle.YesNo)
                        If II1 = MsgBoxResult.Yes Then
                            ' An "L" item about to get an item after it is remarked "Y", and the
                            ' change is saved before the parts input starts.
                            If InsertType = "L" Then
                                Rs1.Fields("NMK").Value = "Y"
                                Rs1.Update()
                                InsertType = "Y"
                            End If

                            ' Para2 is cleared so the insert mode now travels in Para3 to
                            ' PkItemInputForParts.
                            ProSinMdl01.Para3 = "IN"            ' SO, WE WILL Replace Original PARA3
                            ProSinMdl01.Para2 = ""
                            InsertType = "Y"
                            PkItemInputForParts()

                        Else        ' SHOW DATA AGAIN

                            ControlHide()
                            ControlHide2()
                            PkItemChoose()
                        End If
                    End If

                End If      'PARA2='IN'

                If ProSinMdl01.Para2 = "PR" Then
                End If

            End If
        End If

    End Sub

    Public Sub LodQtItemToMeText1()
    End Sub
    Public Sub LPkPrtKind()

    End Sub
    Public Sub RcrdItemSeek()
        ' Vertical sizes scale by ScrRate and horizontal ones by ScrRate2; the entry box sits
        ' right after the 6500-wide label on the same row.
        LblNbr1.Visible = True
        LblNbr1.AutoSize = True
        LblNbr1.Top = ScrRate * 300
        LblNbr1.Left = ScrRate2 * 0
        LblNbr1.Height = ScrRate * 300
        LblNbr1.Width = ScrRate2 * 6500
        TxtNbr4.Visible = True
        TxtNbr4.Top = ScrRate * 300
        TxtNbr4.Left = ScrRate2 * 6500
        TxtNbr4.Height = ScrRate * 300
        TxtNbr4.Width = ScrRate2 * 2000

        ' The box opens with a preset P/I number of up to 14 characters, which the user can
        ' overwrite.
        TxtNbr4.Text = "PIC-PITEST"
        TxtNbr4.MaxLength = 14
        TxtNbr4.Focus()

        ' FOR TEACHING SYSTEM

        T1 = 4               ' = 2 if Insert ITEM , = 4 if Seek Insert Point

        ' In tutor mode ("Y" or "X") a step label is placed relative to the form's own position,
        ' FlashObj names this step, and Timer1 runs every 200 ms with TextFlash reset to "0".
        If ExpBrarorexA.TutorStatus = "Y" Or ExpBrarorexA.TutorStatus = "X" Then   ' Y=Teaching Start
            LblExp20.Visible = True
            LblExp20.BorderStyle = BorderStyle.FixedSingle
            LblExp20.Top = Me.Top + ScrRate * 100
            LblExp20.Left = Me.Left + ScrRate2 * 4500
            LblExp20.Height = ScrRate * 300
            LblExp20.Text = "步驟 2 : 輸入你要找的那張 P/I 號碼, 按 ENTER"

            ExpBrarorexA.FlashObj = "RCRDITEMSEEK2"
            TextFlash.Text = "0"
            Timer1.Enabled = True
            Timer1.Interval = 200
            Timer1.Start()

        End If
    End Sub
    Public Sub LodrQtItmrecSeek()
        ' Shows the prompt for a packing-list serial number; the label text differs only in insert
        ' mode, where it asks which record to insert after.
        LblNbr1.Visible = True
        LblNbr1.AutoSize = True
        LblNbr1.Top = ScrRate * 300
        LblNbr1.Left = ScrRate2 * 0
        LblNbr1.Height = ScrRate * 300
        LblNbr1.Width = ScrRate2 * 6500

        If Para2 = "IN" Then
            LblNbr1.Text = "你要在那一筆資料後面插一筆, 請輸入裝箱單序號後, 按 ENTER 鍵 !  "
        Else
            LblNbr1.Text = "請輸入裝箱單序號後, 按 ENTER 鍵 !  "
        End If

        TxtNbr5.Visible = True
        TxtNbr5.Top = ScrRate * 300
        TxtNbr5.Left = ScrRate2 * 6500
        TxtNbr5.Height = ScrRate * 300
        TxtNbr5.Width = ScrRate2 * 2000
        TxtNbr5.Text = ""
        ' Cleared each time, with at most five characters allowed; T1 = 5 records that this box is
        ' the open prompt.
        TxtNbr5.MaxLength = 5
        TxtNbr5.Focus()
        T1 = 5               ' = 2 if Insert ITEM , = 4 if Seek Insert Point , 5=裝箱單號
    End Sub
    Public Sub PkgMethodFocus()
        '---------------------------------------------------
        'Setting for PICKING Method and TRANSPORTATION
        '---------------------------------------------------
        If PkItemTrn = 1 Or PkItemTrn = 5 Or PkItemTrn = 6 Then
            OptItem4.Focus()
        End If
        If PkItemTrn = 2 Or PkItemTrn = 7 Then
            OptItem1.Focus()
        End If
        If PkItemTrn = 3 Then
            OptItem2.Focus()
        End If
        If PkItemTrn = 4 Or PkItemTrn = 8 Then
            OptItem3.Focus()
        End If
        If PkItemTrn = 9 Then
            OptItem5.Focus()
        End If
        If PkItemTrn = 10 Then
            OptItem7.Focus()
        End If
        If PkItemTrn = 12 Then
            OptItem8.Focus()
        End If
        If PkItemTrn = 16 Then
            OptItem0.Focus()
        End If
    End Sub
    Public Sub PkgMethodChecked()
        '---------------------------------------------------
        'Setting for PICKING Method and TRANSPORTATION
        '---------------------------------------------------
        If PkItemTrn = 1 Or PkItemTrn = 5 Or PkItemTrn = 6 Then
            OptItem4.Checked = True
        End If
        If PkItemTrn = 2 Or PkItemTrn = 7 Then
            OptItem1.Checked = True
        End If
        If PkItemTrn = 3 Then
            OptItem2.Checked = True
        End If
        If PkItemTrn = 4 Or PkItemTrn = 8 Then
            OptItem3.Checked = True
        End If
        If PkItemTrn = 9 Then
            OptItem5.Checked = True
        End If
        If PkItemTrn = 10 Then
            OptItem7.Checked = True
        End If
        If PkItemTrn = 12 Then
            OptItem8.Checked = True
        End If
        If PkItemTrn = 16 Then
            OptItem0.Checked = True
        End If
    End Sub
End Class
