' Builds, scales and hides this form's controls, imports a package database for an order number,
' and drives keyboard entry and saving for the factory list held in the recordset Rs1. ControlHide
' creates the control arrays and single buttons only when FormBgn is "Y", attaching handlers to
' most of them. On every call it resets each control's font to 9 points times FontRate and hides
' it, so callers show just what a screen needs. Text1_KeyDown reads the shared mode flags Para and
' Para2 to choose between saving remarks, saving a factory, returning to the list or deleting the
' current record. FctyListSaveItem writes the first thirty Text1 boxes into Rs1 and then hands
' control back to the list or to entry of the next code.
Partial Public Class FrmSfaLcsList
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
#End Region

    ''' <summary>
    ''' Must run with FormBgn = "Y" at least once before any other call, because later calls only
    ''' restyle the array elements and an element never created would throw. Each control ends
    ''' hidden, and most get TabIndex 0; with FontRate 1.5, for example, every font becomes 13.5
    ''' points.
    ''' </summary>
    Public Sub ControlHide()

        ' Frames hold their option buttons as children; the frame is hidden here and its options
        ' are restyled by name inside the loop below.
        FramBnd.Font = New Font("細明體", 9 * FontRate)
        FramBnd.Visible = False
        FramBnd.TabIndex = 0

        FramDci.Font = New Font("細明體", 9 * FontRate)
        FramDci.Visible = False
        FramDci.TabIndex = 0

        FramDes.Font = New Font("細明體", 9 * FontRate)
        FramDes.Visible = False
        FramDes.TabIndex = 0

        FramKind.Font = New Font("細明體", 9 * FontRate)
        FramKind.Visible = False
        FramKind.TabIndex = 0

        FramNbr.Font = New Font("細明體", 9 * FontRate)
        FramNbr.Visible = False
        FramNbr.TabIndex = 0

        FramIndex.Font = New Font("細明體", 9 * FontRate)
        FramIndex.Visible = False
        FramIndex.TabIndex = 0

        FramOmk.Font = New Font("細明體", 9 * FontRate)
        FramOmk.Visible = False
        FramOmk.TabIndex = 0

        FramPage.Font = New Font("細明體", 9 * FontRate)
        FramPage.Visible = False
        FramPage.TabIndex = 0
        FramPaper.Font = New Font("細明體", 9 * FontRate)
        FramPaper.Visible = False
        FramPaper.TabIndex = 0

        FramSign.Font = New Font("細明體", 9 * FontRate)
        FramSign.Visible = False
        FramSign.TabIndex = 0

        FrameAcnt.Font = New Font("細明體", 9 * FontRate)
        FrameAcnt.Visible = False
        FrameAcnt.TabIndex = 0

        FramWord.Font = New Font("細明體", 9 * FontRate)
        FramWord.Visible = False
        FramWord.TabIndex = 0

        ' One loop serves all arrays, each block guarded by its own upper bound: X2 from 0 to 150
        ' covers Text1 and Text4 in full, while Cmd0 stops at 12, Label1 at 130 and Label5 and
        ' Text5 to Text8 at 40.
        For X2 As Integer = 0 To 150

            If X2 <= 12 Then
                If FormBgn = "Y" Then
                    ' Created once and added to Me.Controls so the form owns the button; keeping
                    ' AddHandler inside the FormBgn test stops a later call from attaching
                    ' Cmd0_Click a second time, which would make one click run the handler twice.
                    Cmd0(X2) = New System.Windows.Forms.Button
                    Me.Controls.Add(Cmd0(X2))
                    Cmd0(X2).Text = ""
                    AddHandler Cmd0(X2).Click, AddressOf Cmd0_Click
                End If
                Cmd0(X2).Font = New Font("細明體", 9 * FontRate)
                Cmd0(X2).Font = New Font("細明體", 9 * FontRate)
                Cmd0(X2).Visible = False
                Cmd0(X2).TabIndex = 0
            End If

            If X2 <= 15 Then
                If FormBgn = "Y" Then
                    Cmd1(X2) = New System.Windows.Forms.Button
                    Me.Controls.Add(Cmd1(X2))
                    Cmd1(X2).Text = ""
                    AddHandler Cmd1(X2).Click, AddressOf Cmd1_Click
                End If
                Cmd1(X2).Font = New Font("細明體", 9 * FontRate)
                Cmd1(X2).Font = New Font("細明體", 9 * FontRate)
                Cmd1(X2).Visible = False
                Cmd1(X2).TabIndex = 0
            End If
            If X2 <= 10 Then
            End If
            If X2 <= 7 Then
                If FormBgn = "Y" Then
                    LblNbr(X2) = New System.Windows.Forms.Label
                    Me.Controls.Add(LblNbr(X2))
                    LblNbr(X2).Text = ""
                End If
                LblNbr(X2).Font = New Font("細明體", 9 * FontRate)
                LblNbr(X2).Font = New Font("細明體", 9 * FontRate)
                LblNbr(X2).Visible = False

                If FormBgn = "Y" Then
                    ' The eight TxtNbr boxes share TxtNbr_KeyDown, wired only when the box is
                    ' created.
                    TxtNbr(X2) = New System.Windows.Forms.TextBox
                    Me.Controls.Add(TxtNbr(X2))
                    TxtNbr(X2).Text = ""
                    AddHandler TxtNbr(X2).KeyDown, AddressOf TxtNbr_KeyDown
                End If
                TxtNbr(X2).Font = New Font("細明體", 9 * FontRate)
                TxtNbr(X2).Font = New Font("細明體", 9 * FontRate)
                TxtNbr(X2).Visible = False
                TxtNbr(X2).TabIndex = 0
            End If

            If X2 <= 15 Then
                If FormBgn = "Y" Then
                    LblExp(X2) = New System.Windows.Forms.Label
                    Me.Controls.Add(LblExp(X2))
                    LblExp(X2).Text = ""
                End If
                LblExp(X2).ForeColor = System.Drawing.Color.Blue
                LblExp(X2).Font = New Font("細明體", 9 * FontRate)
                LblExp(X2).Font = New Font("細明體", 9 * FontRate)

                LblExp(X2).Visible = False
            End If

            If X2 <= 5 Then
                If FormBgn = "Y" Then
                    CmdReturn(X2) = New System.Windows.Forms.Button
                    Me.Controls.Add(CmdReturn(X2))
                    CmdReturn(X2).Text = ""
                    AddHandler CmdReturn(X2).Click, AddressOf CmdReturn_Click
                End If
                CmdReturn(X2).Font = New Font("細明體", 9 * FontRate)
                CmdReturn(X2).Font = New Font("細明體", 9 * FontRate)
                CmdReturn(X2).Visible = False
            End If
            If X2 <= 130 Then
                If FormBgn = "Y" Then
                    Label1(X2) = New System.Windows.Forms.Label
                    Me.Controls.Add(Label1(X2))
                    Label1(X2).Text = ""
                End If
                Label1(X2).Font = New Font("細明體", 9 * FontRate)
                Label1(X2).Font = New Font("細明體", 9 * FontRate)
                Label1(X2).Visible = False
            End If
            If X2 <= 150 Then
                If FormBgn = "Y" Then
                    ' All 151 Text1 boxes share Text1_KeyDown, which tells them apart by their
                    ' position in the array.
                    Text1(X2) = New System.Windows.Forms.TextBox
                    Me.Controls.Add(Text1(X2))
                    Text1(X2).Text = ""
                    AddHandler Text1(X2).KeyDown, AddressOf Text1_KeyDown
                End If
                Text1(X2).Font = New Font("細明體", 9 * FontRate)
                Text1(X2).Font = New Font("細明體", 9 * FontRate)
                Text1(X2).Visible = False
                Text1(X2).TabIndex = 0
                If FormBgn = "Y" Then
                    ' Text4 boxes are created and hidden alongside Text1 but get no handler here.
                    Text4(X2) = New System.Windows.Forms.TextBox
                    Me.Controls.Add(Text4(X2))
                    Text4(X2).Text = ""
                End If
                Text4(X2).Font = New Font("細明體", 9 * FontRate)
                Text4(X2).Font = New Font("細明體", 9 * FontRate)
                Text4(X2).Visible = False
                Text4(X2).TabIndex = 0
            End If
            If X2 <= 40 Then
                If FormBgn = "Y" Then
                    Label5(X2) = New System.Windows.Forms.Label
                    Me.Controls.Add(Label5(X2))
                    Label5(X2).Text = ""
                End If
                Label5(X2).Font = New Font("細明體", 9 * FontRate)
                Label5(X2).Visible = False
                If FormBgn = "Y" Then
                    Text5(X2) = New System.Windows.Forms.TextBox
                    Me.Controls.Add(Text5(X2))
                    Text5(X2).Text = ""
                End If
                Text5(X2).Font = New Font("細明體", 9 * FontRate)
                Text5(X2).Visible = False
                If FormBgn = "Y" Then
                    Text6(X2) = New System.Windows.Forms.TextBox
                    Me.Controls.Add(Text6(X2))
                    Text6(X2).Text = ""
                End If
                Text6(X2).Font = New Font("細明體", 9 * FontRate)
                Text6(X2).Font = New Font("細明體", 9 * FontRate)
                Text6(X2).Visible = False
                Text6(X2).TabIndex = 0
                If FormBgn = "Y" Then
                    Text8(X2) = New System.Windows.Forms.TextBox
                    Me.Controls.Add(Text8(X2))
                    Text8(X2).Text = ""
                End If
                Text8(X2).Font = New Font("細明體", 9 * FontRate)
                Text8(X2).Font = New Font("細明體", 9 * FontRate)
                Text8(X2).Visible = False
                Text8(X2).TabIndex = 0
                If FormBgn = "Y" Then
                    Text7(X2) = New System.Windows.Forms.TextBox
                    Me.Controls.Add(Text7(X2))
                    Text7(X2).Text = ""
                End If
                Text7(X2).Font = New Font("細明體", 9 * FontRate)
                Text7(X2).Font = New Font("細明體", 9 * FontRate)
                Text7(X2).Visible = False
                Text7(X2).TabIndex = 0
            End If

            If X2 <= 5 Then
                ' Option buttons are looked up by name, OptWord0 to OptWord5 here; the frame must
                ' hold a control of each name, since the ControlCollection string indexer returns
                ' Nothing for an unknown key and the next member access would throw.
                FramWord.Controls("OptWord" + CStr(X2)).Font = New Font("細明體", 9 * FontRate)
                FramWord.Controls("OptWord" + CStr(X2)).Visible = False
            End If

            If X2 <= 4 Then
                FramDci.Controls("OptDci" + CStr(X2)).Font = New Font("細明體", 9 * FontRate)
                FramDci.Controls("OptDci" + CStr(X2)).Visible = False
                FramDci.Controls("OptDci" + CStr(X2)).TabIndex = 0

                FramIndex.Controls("OptIndex" + CStr(X2)).Font = New Font("細明體", 9 * FontRate)
                FramIndex.Controls("OptIndex" + CStr(X2)).Visible = False
                FramIndex.Controls("OptIndex" + CStr(X2)).TabIndex = 0
            End If
            If X2 <= 3 Then
                FramDes.Controls("OptDes" + CStr(X2)).Font = New Font("細明體", 9 * FontRate)
                FramDes.Controls("OptDes" + CStr(X2)).Visible = False
                FramDes.Controls("OptDes" + CStr(X2)).TabIndex = 0
            End If
            If X2 <= 2 Then
                FramPage.Controls("OptPage" + CStr(X2)).Font = New Font("細明體", 9 * FontRate)
                FramPage.Controls("OptPage" + CStr(X2)).Visible = False
                FramPage.Controls("OptPage" + CStr(X2)).TabIndex = 0

                ' FramPiCsRec options OptPSRec0 to OptPSRec2 are restyled and hidden here, though
                ' the frame itself is not among those set above.
                FramPiCsRec.Controls("OptPSRec" + CStr(X2)).Font = New Font("細明體", 9 * FontRate)
                FramPiCsRec.Controls("OptPSRec" + CStr(X2)).Visible = False
                FramPiCsRec.Controls("OptPSRec" + CStr(X2)).TabIndex = 0
            End If

            ' These options are numbered from 1, so X2 = 0 is skipped and only OptBnd1, OptBnd2,
            ' OptOmk1, OptOmk2, OptAcnt1 and OptAcnt2 are touched.
            If X2 > 0 And X2 <= 2 Then
                FramBnd.Controls("OptBnd" + CStr(X2)).Font = New Font("細明體", 9 * FontRate)
                FramBnd.Controls("OptBnd" + CStr(X2)).Visible = False
                FramBnd.Controls("OptBnd" + CStr(X2)).TabIndex = 0

                FramOmk.Controls("OptOmk" + CStr(X2)).Font = New Font("細明體", 9 * FontRate)
                FramOmk.Controls("OptOmk" + CStr(X2)).Visible = False
                FramOmk.Controls("OptOmk" + CStr(X2)).TabIndex = 0

                FrameAcnt.Controls("OptAcnt" + CStr(X2)).Font = New Font("細明體", 9 * FontRate)
                FrameAcnt.Controls("OptAcnt" + CStr(X2)).Visible = False
                FrameAcnt.Controls("OptAcnt" + CStr(X2)).TabIndex = 0
            End If

            If X2 <= 1 Then
                FramPaper.Controls("OptPaper" + CStr(X2)).Font = New Font("細明體", 9 * FontRate)
                FramPaper.Controls("OptPaper" + CStr(X2)).Visible = False
                FramPaper.Controls("OptPaper" + CStr(X2)).TabIndex = 0

                FramSign.Controls("OptSign" + CStr(X2)).Font = New Font("細明體", 9 * FontRate)
                FramSign.Controls("OptSign" + CStr(X2)).Visible = False
                FramSign.Controls("OptSign" + CStr(X2)).TabIndex = 0
            End If
            If X2 <= 20 Then
                ' Twenty-one buttons, OptNbr0 to OptNbr20.
                FramNbr.Controls("OptNbr" + CStr(X2)).Font = New Font("細明體", 9 * FontRate)
                FramNbr.Controls("OptNbr" + CStr(X2)).Visible = False
                FramNbr.Controls("OptNbr" + CStr(X2)).TabIndex = 0
            End If
        Next X2
        ' The single buttons follow the same create-once pattern; CmdSave, CmdPrtSend and
        ' CmdToWord get no click handler here.
        If FormBgn = "Y" Then
            CmdPrt = New System.Windows.Forms.Button
            Me.Controls.Add(CmdPrt)
            CmdPrt.Text = ""
            AddHandler CmdPrt.Click, AddressOf CmdPrt_Click
        End If
        CmdPrt.Font = New Font("細明體", 9 * FontRate)
        CmdPrt.Font = New Font("細明體", 9 * FontRate)
        CmdPrt.Visible = False
        If FormBgn = "Y" Then
            CmdPrtA = New System.Windows.Forms.Button
            Me.Controls.Add(CmdPrtA)
            CmdPrtA.Text = ""
            AddHandler CmdPrtA.Click, AddressOf CmdPrtA_Click
        End If
        CmdPrtA.Font = New Font("細明體", 9 * FontRate)
        CmdPrtA.Font = New Font("細明體", 9 * FontRate)
        CmdPrtA.Visible = False
        If FormBgn = "Y" Then
            CmdSave = New System.Windows.Forms.Button
            Me.Controls.Add(CmdSave)
            CmdSave.Text = ""
        End If
        CmdSave.Font = New Font("細明體", 9 * FontRate)
        CmdSave.Visible = False
        If FormBgn = "Y" Then
            CmdEnd = New System.Windows.Forms.Button
            Me.Controls.Add(CmdEnd)
            CmdEnd.Text = ""
            AddHandler CmdEnd.Click, AddressOf CmdEnd_Click
        End If
        CmdEnd.Font = New Font("細明體", 9 * FontRate)
        CmdEnd.Visible = False

        If FormBgn = "Y" Then
            CmdPrtSend = New System.Windows.Forms.Button
            Me.Controls.Add(CmdPrtSend)
            CmdPrtSend.Text = ""
        End If
        CmdPrtSend.Font = New Font("細明體", 9 * FontRate)
        CmdPrtSend.Font = New Font("細明體", 9 * FontRate)
        CmdPrtSend.Visible = False

        If FormBgn = "Y" Then
            CmdToWord = New System.Windows.Forms.Button
            Me.Controls.Add(CmdToWord)
            CmdToWord.Text = ""
        End If
        CmdToWord.Font = New Font("細明體", 9 * FontRate)
        CmdToWord.Visible = False

        If FormBgn = "Y" Then
            CmdDo = New System.Windows.Forms.Button
            Me.Controls.Add(CmdDo)
            CmdDo.Text = ""
            AddHandler CmdDo.Click, AddressOf CmdDo_Click
        End If
        CmdDo.Font = New Font("細明體", 9 * FontRate)
        CmdDo.Visible = False

        ' The grids come from the designer, so they are only restyled and hidden, never created.
        DGd1.Font = New Font("細明體", 9 * FontRate)
        DGd1.Visible = False
        DGd3.Font = New Font("細明體", 9 * FontRate)
        DGd3.Visible = False
    End Sub

    Public Sub ControlHide2()

    End Sub

    ''' <summary>
    ''' Starts the import for the order number typed into Text1(0). A blank entry or a missing
    ''' package file closes this screen and reopens CMBALL without importing anything.
    ''' </summary>
    Private Sub CmdDo_Click()
        If Trim(Text1(0).Text) = "" Then
            Me.Close()
            CMBALL.Show()
            Exit Sub
        Else
            MAODR = Trim(Text1(0).Text)
            ' Example: an entry of MA12345678 gives PLODR PL12345678, PMODR PM12345678, PMBOM
            ' BOM12345678 and DbsName C:\MAILTOTAIWAN\MA12345678.MDB. Mid from position 3 drops
            ' the first two characters whatever they are and keeps at most twelve after them.
            PLODR = "PL" + Trim(Mid(MAODR, 3, 12))
            PMODR = "PM" + Trim(Mid(MAODR, 3, 12))
            PMBOM = "BOM" + Trim(Mid(MAODR, 3, 12))
            DbsName = "C:\MAILTOTAIWAN\" + MAODR + ".MDB"
            ' Dir returns an empty string when no file matches, which is how a missing package is
            ' caught before any import starts.
            If Trim(Dir(DbsName)) = "" Then
                MsgBox("目錄 C:\MAILTOTAIWAN 中沒有 " & MAODR & " 這個封包 !! 請將大陸來的封包 COPY 到 C:\MAILTOTAIWAN 這個目錄 !!")
                Me.Close()
                CMBALL.Show()
                Exit Sub
            End If
        End If
        ' Reached only after the order-derived names above are set and the package file has been
        ' found.
        Call DoChEmailToSystem()
    End Sub

    ''' <summary>
    ''' Same exit path as a blank order number in CmdDo_Click.
    ''' </summary>
    Private Sub CmdEnd_Click()
        Me.Close()
        CMBALL.Show()
    End Sub
    ''' <summary>
    ''' Keys in the entry boxes Text1: Up goes to the box before, Down and Enter to the next shown
    ''' box. PageDown saves the factory (add or modify), returns to the list after a look (CK) or
    ''' deletes the factory shown (DL), as the screen's instruction line says; F4 leaves a delete
    ''' undone. For the order remark codes PageDown saves the remarks.
    ''' </summary>
    Private Sub Text1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        ' Tells which Text1 box raised the event, since one handler serves every box in the array.
        Dim Idx As Integer = Array.IndexOf(Text1, sender)
        If e.KeyCode = Keys.Up And Idx > 0 Then Text1(Idx - 1).Focus()
        If (e.KeyCode = Keys.Down Or e.KeyCode = Keys.Enter) And Idx < UBound(Text1) Then
            ' Focus moves only when the very next box is shown; a hidden next box leaves focus
            ' where it is instead of skipping ahead.
            If Text1(Idx + 1) IsNot Nothing AndAlso Text1(Idx + 1).Visible Then Text1(Idx + 1).Focus()
        End If
        If e.KeyCode = Keys.PageDown Then
            ' Para picks the screen: the two remark modes save remarks, and any other value is
            ' handled as the factory list.
            If Para = "CHODRMK" Or Para = "TWODRMK" Then
                If Para2 = "AD" Or Para2 = "AM" Then OdrRmkSaveItem()
            Else
                If Para2 = "AD" Or Para2 = "AM" Then FctyListSaveItem()
                If Para2 = "CK" Then FctyListItemShow()
                If Para2 = "DL" Then
                    ' Deletes the current Rs1 record, commits it and requeries so RecordCount
                    ' reflects the deletion. With nothing left the form is reset; otherwise
                    ' BeginShow is set to "Y" before the list is shown again.
                    Rs1.Delete()
                    Rs1.Update()
                    Rs1.Requery()
                    If Rs1.RecordCount = 0 Then
                        MsgBox("已經沒有資料了")
                        FormRenew()
                    Else
                        BeginShow = "Y"
                        FctyListItemShow()
                    End If
                End If
            End If
        End If
        ' In delete mode F4 shows the list again without touching the record.
        If e.KeyCode = Keys.F4 And Para2 = "DL" Then FctyListItemShow()
    End Sub

    ''' <summary>
    ''' Saves Text1(0) to Text1(29) into the factory record keyed by CODE (Text1(0)), in the order
    ''' FctyListAdd and FctyListItemAmd fill them, adding the record when the code is new. Then it
    ''' asks for the next code (AD) or shows the list again (AM).
    ''' </summary>
    Public Sub FctyListSaveItem()
        ' FldNme(I) names the field that receives Text1(I), thirty names for indices 0 to 29;
        ' inserting or removing a name shifts every later field onto the wrong box.
        Dim FldNme() As String = {"CODE", "SNME", "NAME", "ADD1", "ADD2", "MAILCODE", "TEL1", "TEL2", "FAX1", "FAX2", _
            "EMAIL1", "EMAIL2", "REGISNBR", "UNINBR", "PROD", "BOSS", "OPER", "ASIT", "SHIP", "SUBNAME", _
            "SUBADD1", "SUBADD2", "SUBTEL1", "SUBTEL2", "SUBFAX1", "SUBFAX2", "SUBEMAIL1", "SUBEMAIL2", "SUBOPER", "SCSTDLR"}
        ' The current index is kept so it can be restored after seeking on CODE, leaving the
        ' ordering the caller relies on unchanged.
        Dim OldIndex As String = Rs1.Index
        ' Checked before the recordset is touched, so a blank code changes nothing.
        If Trim(Text1(0).Text) = "" Then
            MsgBox("工廠代碼欄不得空白 !!!")
            Exit Sub
        End If
        ' Requery picks up earlier changes before the seek, and Seek works on the recordset's
        ' Index, which is switched to CODE for the lookup.
        Rs1.Requery()
        Rs1.Index = "CODE"
        Rs1.Seek(Trim(Text1(0).Text), ADODB.SeekEnum.adSeekFirstEQ)
        ' EOF after the seek means no record has this code, so a new one is added.
        If Rs1.EOF Then
            Rs1.AddNew()
            ' Each field of the new record first gets an empty string if it is adVarWChar and 0
            ' otherwise, so fields outside the thirty written below are not left Null.
            For I As Integer = 0 To Rs1.Fields.Count - 1
                If Rs1.Fields(I).Type = ADODB.DataTypeEnum.adVarWChar Then
                    Rs1.Fields(I).Value = ""
                Else
                    Rs1.Fields(I).Value = 0
                End If
            Next
        End If
        ' Values are trimmed before saving; an entry of " F001 " is stored as "F001". This runs
        ' for both new and found records, overwriting all thirty fields.
        For I As Integer = 0 To 29
            Rs1.Fields(FldNme(I)).Value = Trim(Text1(I).Text)
        Next
        ' Update commits the row, the requery refreshes the set, and only then is the caller's
        ' index put back.
        Rs1.Update()
        Rs1.Requery()
        Rs1.Index = OldIndex
        ' AM returns to the list; any other mode, such as AD, goes on to ask for the next factory
        ' code.
        If Para2 = "AM" Then
            FctyListItemShow()
        Else
            FctyCodeAdd()
        End If
    End Sub
End Class
