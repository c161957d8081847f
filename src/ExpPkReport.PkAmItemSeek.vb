' Looks up packing-list item records in Rs1 for the ExpPkReport form, with the mode flags
' TxtR1Show and Para2 deciding what happens. PkAmItemSeek seeks an item by its ITMREC number. It
' then does one of three things: deletes an order-linked item that has no RCN and renumbers the
' rest, loads the item into the edit text boxes, or prepares an insertion after it. It then hands
' control to PkItemChoose, PkItemShow, PiNbrChs or PkItemInputForParts. RcrdItemSeek and
' LodrQtItmrecSeek lay out the prompt label and number box the user types into, and set T1 to mark
' which box is active. The fields carry the loaded item's original values and the insertion point
' between these calls.
Option Strict Off
Option Explicit On

Partial Public Class ExpPkReport
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Running ITMREC value used to renumber records after a delete; it counts down from the record
    ''' count.
    ''' </summary>
    Dim PKRECNO As Double
    Dim PIRCN As Object
    ''' <summary>
    ''' Values of the item last loaded by PkAmItemSeek, kept at form level so they outlive the call;
    ''' OCTN1, OTGW and OTMEA are then derived from them.
    ''' </summary>
    Dim OPK1 As Object
    Dim OPK2 As Object
    Dim OCTN1 As Object
    Dim OPKSQ As Object
    Dim ONW, OGW, OTGW, OMEA, OTMEA As Object

    ''' <summary>
    ''' Carton number after which a new item is to be inserted: the item's PK2, or PK1 when PK2 is
    ''' 0.
    ''' </summary>
    Dim InsertAfterPkno As Double

    Public Sub PkAmItemSeek()
        ' Does nothing unless TxtR1Show is PKAM or PKAD; the number typed in TxtNbr0 is the ITMREC
        ' to find.
        If (TxtR1Show = "PKAM" Or TxtR1Show = "PKAD") Then
            ' Rs1 is requeried and its index set again before every Seek, because Seek looks up by
            ' the current index; a failed seek leaves Rs1 at EOF.
            Rs1.Requery()
            Rs1.Index = "ITMREC"
            Rs1.Seek(CDbl(TxtNbr0.Text))
            If Rs1.EOF Then
                MsgBox("NOT FOUND !!")
            Else
                ' PKREC keeps the found number so the same record can be sought again after each
                ' Requery below.
                PKREC = Rs1.Fields("ITMREC").Value
                InsertType = Trim(Rs1.Fields("NMK").Value)

                If Para2 = "AM" Or Para2 = "DL" Then
                    ' An item that has an order number but an RCN of 0 is removed outright instead
                    ' of being edited.
                    If Rs1.Fields("PIODNB").Value <> "" And Rs1.Fields("RCN").Value = 0 Then
                        MsgBox("此項有訂單號碼,  但確沒有筆號 !!  要刪除 !!!")
                        Rs1.Requery()
                        Rs1.Index = "ITMREC"
                        Rs1.Seek(CDbl(PKREC))
                        ' When the item being deleted carries NMK L, the record before it in
                        ' ITMREC order takes over the L mark if it has Y. With one record, or at
                        ' the first record, the cursor stays on the item itself, so nothing
                        ' changes.
                        If Rs1.Fields("NMK").Value = "L" Then
                            Rs1.Requery()
                            Rs1.Index = "ITMREC"
                            Rs1.Seek(CDbl(PKREC))
                            If Rs1.RecordCount > 1 Then
                                Rs1.MovePrevious()
                                If Rs1.BOF Then
                                    Rs1.MoveNext()
                                End If
                            End If
                            If Rs1.Fields("NMK").Value = "Y" Then
                                Rs1.Fields("NMK").Value = "L"
                                Rs1.Update()
                            End If
                        End If
                        Rs1.Requery()
                        Rs1.Index = "ITMREC"
                        Rs1.Seek(CDbl(PKREC))
                        Rs1.Delete()
                        Rs1.Update()
                        ' After the delete, ITMREC is rewritten from the last record back to the
                        ' first so the numbers run 1 to N again; deleting item 3 of 5 leaves four
                        ' records numbered 4, 3, 2, 1 from the end.
                        PKRECNO = Rs1.RecordCount
                        Rs1.MoveLast()
                        Do Until Rs1.BOF
                            Rs1.Fields("ITMREC").Value = PKRECNO
                            PKRECNO = PKRECNO - 1
                            Rs1.MovePrevious()
                        Loop
                        ControlHide()
                        ControlHide2()
                        PkItemChoose()
                    Else

                        ' The found item becomes the first one on screen.
                        PageBeginItem = Rs1.Fields("ITMREC").Value
                        ScreenTurns = "1"
                        ' An item tied to an order takes its department from OTR5, falling back to
                        ' DptChoose when OTR5 is null or blank, and its description boxes are
                        ' cleared; otherwise the ten DESP fields fill them.
                        If Not IsDBNull(Rs1.Fields("PIODNB").Value) AndAlso Trim(Rs1.Fields("PIODNB").Value) <> "" Then
                            If IsDBNull(Rs1.Fields("OTR5").Value) OrElse Trim(Rs1.Fields("OTR5").Value) = "" Then
                                DEPTCODE = DptChoose
                            Else
                                DEPTCODE = Trim(Rs1.Fields("OTR5").Value)
                            End If

                            ExpTableStru.PINO = Rs1.Fields("PIODNB").Value
                            PIRCN = Rs1.Fields("RCN").Value
                            RECN = Rs1.Fields("RCN").Value
                            Dim E As Integer
                            ' Control names are built by appending E to Text1, so E = 8 gives
                            ' Text18 and E = 10 gives Text110, the same ten boxes filled from
                            ' DESP1 to DESP10 below.
                            For E = 8 To 17
                                Me.Controls("Text1" & E).Text = ""
                            Next E
                        Else
                            ExpTableStru.PINO = ""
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
                        ' Each field is shown in its text box, and the carton range, quantity,
                        ' weights and measure are also copied to the O fields.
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
                        OCTN1 = Rs1.Fields("CTN1").Value
                        Text17.Text = Rs1.Fields("HSCODE").Value
                        ' Totals cover the carton range PK1..PK2. Example: PK1 3, PK2 7, SQ 10, GW
                        ' 12.5 gives 5 cartons, total quantity 50 and total GW 62.5. A PK2 of 0
                        ' means a single carton, or no carton when PK1 is 0 too.
                        If OPK2 <> 0 Then
                            OPKTQ = OPKSQ * (OPK2 - OPK1 + 1)
                            OTGW = OGW * (OPK2 - OPK1 + 1)
                            OTMEA = OMEA * (OPK2 - OPK1 + 1)
                            OCTN1 = OPK2 - OPK1 + 1
                        Else
                            OPKTQ = OPKSQ * 1
                            OTGW = OGW * 1
                            OTMEA = OMEA * 1
                            OCTN1 = If(OPK1 <> 0, 1, 0)
                        End If
                        ControlHide()
                        ControlHide2()
                        PkItemShow()
                    End If
                End If
                ' Insert mode: a record with a blank NMK gets a plain insertion, and any other NMK
                ' leads to a parts-packing insertion.
                If Para2 = "IN" Then
                    If Trim(InsertType) = "" Then
                        ' Since ITMREC runs 1 to N, an ITMREC equal to the record count marks the
                        ' last item; inserting after it is refused here and left to add mode.
                        If (Rs1.Fields("ITMREC").Value) = Rs1.RecordCount Then
                            MsgBox("插在最後一項的後面請用新增模式加到最後一項 !!!")
                            ControlHide()
                            ControlHide2()
                            PkItemChoose()
                        Else
                            MSG = "你是否要在這一項後面插入資料 !!"
                            STYLE = MsgBoxStyle.YesNo + MsgBoxStyle.MsgBoxSetForeground
                            MSGREPLY = MsgBox(MSG, STYLE)
                            If MSGREPLY = MsgBoxResult.Yes Then
                                ' Example: an item covering cartons 3 to 7 sets the insertion
                                ' point to 7; a single carton 3 with PK2 0 sets it to 3.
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
                        ' On confirmation, an L mark on the found record is changed to Y and
                        ' saved. Para3 then carries the insert mode on, with Para2 cleared, before
                        ' parts input starts.
                        II1 = MsgBox("這筆是零件分裝的項目 ! 你確定要插入的項目是零件分裝的項目嗎 !!", MsgBoxStyle.YesNo)
                        If II1 = MsgBoxResult.Yes Then
                            If InsertType = "L" Then
                                Rs1.Fields("NMK").Value = "Y"
                                Rs1.Update()
                                InsertType = "Y"
                            End If
                            Para3 = "IN"
                            Para2 = ""
                            InsertType = "Y"
                            PkItemInputForParts()
                        Else
                            ControlHide()
                            ControlHide2()
                            PkItemChoose()
                        End If
                    End If
                End If
                If Para2 = "PR" Then

                End If

            End If
        End If
    End Sub

    Public Sub LodQtItemToMeText1()

    End Sub

    Public Sub LPkPrtKind()

    End Sub

    ''' <summary>
    ''' Shows a prompt and a 14-character box for an order number; T1 = 4 records that TxtNbr4 is
    ''' the active input.
    ''' </summary>
    Public Sub RcrdItemSeek()
        LblNbr1.Visible = True
        LblNbr1.AutoSize = True
        ' Sizes and positions are scaled by ScrRate vertically and ScrRate2 horizontally; the
        ' label spans 6500 units and the box starts where it ends.
        LblNbr1.Top = ScrRate * 300
        LblNbr1.Left = Me.Left + ScrRate2 * 0
        LblNbr1.Height = ScrRate * 300
        LblNbr1.Width = ScrRate2 * 6500
        LblNbr1.Text = "請先輸入一個訂單號碼後, 按 ENTER 鍵 !  "

        TxtNbr4.Visible = True
        TxtNbr4.Top = ScrRate * 300
        TxtNbr4.Left = Me.Left + ScrRate2 * 6500
        TxtNbr4.Height = ScrRate * 300
        TxtNbr4.Width = ScrRate2 * 2000

        ' When TutorStatus is Y or X, the box is prefilled with a sample number matching Para. A
        ' step hint is also shown, and Timer1 is started at a 200 ms interval with FlashObj set
        ' and TextFlash reset to 0.
        If ExpBrarorexA.TutorStatus = "Y" Or ExpBrarorexA.TutorStatus = "X" Then
            If Para = "QTAM" Then TxtNbr4.Text = "PIC-QTTEST"
            If Para = "ODAM" Then TxtNbr4.Text = "PIC-PITEST"
            If Para = "PKAD" Then TxtNbr4.Text = "PIC-PITEST"
        Else
            TxtNbr4.Text = ""
        End If

        TxtNbr4.MaxLength = 14
        TxtNbr4.Focus()
        T1 = 4
        If ExpBrarorexA.TutorStatus = "Y" Or ExpBrarorexA.TutorStatus = "X" Then
            LblExp20.Visible = True
            LblExp20.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
            LblExp20.Top = Me.Top + ScrRate * 100
            LblExp20.Left = Me.Left + ScrRate2 * 4500
            LblExp20.Height = ScrRate * 300
            If Para = "QTAM" Then LblExp20.Text = "步驟 2 : 輸入你要找的那張 報價單 號碼 !"
            If Para = "ODAM" Or Para = "PKAD" Then LblExp20.Text = "步驟 2 : 輸入你要找的那張 P/I 號碼, 按 ENTER"
            ExpBrarorexA.FlashObj = "RCRDITEMSEEK2"
            TextFlash.Text = "0"
            Timer1.Enabled = True
            Timer1.Interval = 200
            Timer1.Start()
        End If

    End Sub

    ''' <summary>
    ''' Asks for an item sequence number in a 5-character box, with a different prompt in insert
    ''' mode; T1 = 5 marks TxtNbr5 as the active input.
    ''' </summary>
    Public Sub LodrQtItmrecSeek()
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
        TxtNbr5.MaxLength = 5
        TxtNbr5.Focus()
        T1 = 5
    End Sub

    Public Sub PkgMethodFocus()
        If PkItemTrn = 1 Or PkItemTrn = 5 Or PkItemTrn = 6 Then

        End If

        If PkItemTrn = 2 Or PkItemTrn = 7 Then

        End If

        If PkItemTrn = 3 Then

        End If

        If PkItemTrn = 4 Or PkItemTrn = 8 Then

        End If

        If PkItemTrn = 9 Then

        End If

        If PkItemTrn = 10 Then

        End If

        If PkItemTrn = 12 Then

        End If

        If PkItemTrn = 16 Then

        End If
    End Sub

    Public Sub PkgMethodChecked()
        If PkItemTrn = 1 Or PkItemTrn = 5 Or PkItemTrn = 6 Then
        End If

        If PkItemTrn = 2 Or PkItemTrn = 7 Then
        End If

        If PkItemTrn = 3 Then
        End If

        If PkItemTrn = 4 Or PkItemTrn = 8 Then
        End If

        If PkItemTrn = 9 Then
        End If

        If PkItemTrn = 10 Then
        End If

        If PkItemTrn = 12 Then
        End If

        If PkItemTrn = 16 Then
        End If

    End Sub

End Class
