' Looks up one record in the Rs1 recordset by the number typed in TxtNbr(0), using ADODB Seek on
' the recordset's current index, and acts on it according to the Para mode string and the Para2
' action string. Depending on the mode, it hands the found record to amend, list, copy or check
' routines, toggles its CHO1 mark, or lays out Label1/Text4 boxes for quantity entry, sized by
' ScrRate and ScrRate2. A blank number makes several modes delete a blank-numbered record instead.
' Rs1 must already be open on a seekable index before this is called, and OPENMODE also reads Rs2.
Imports System.Windows.Forms.Form
Imports Microsoft.Office.Interop
Imports System.Data.OleDb

Partial Public Class FrmMegaMaStm
    Inherits System.Windows.Forms.Form

    '品名規格檔
    Public Sub MatDesListItemSeek()

        ' Seek with adSeekFirstEQ moves to the first record whose key equals the typed number;
        ' when nothing matches, the recordset ends at EOF, which is the not-found test below.
        If Para = "MATDES" Then
            Rs1.Seek(TxtNbr(0).Text, ADODB.SeekEnum.adSeekFirstEQ)
            If Rs1.EOF Then
                MsgBox("NOT FOUND !!")
                FormRenew()
            Else
                ' For amend or delete, a record whose CHOK is "*" may only be amended by a user
                ' whose RightGrade is 1; anyone else gets the message and the list is shown again.
                ' Records without the mark go straight to amending.
                If Para2 = "AM" Or Para2 = "DL" Then
                    If Rs1.Fields("CHOK").Value = "*" Then
                        If RightGrade = 1 Then
                            MatDesItemAmd()
                        Else
                            MsgBox("此品名代碼已經審查 OK ! 你無權修改或刪除 !!")
                            PageBeginItem = PageBeginItem
                            MatDesItemShow()
                        End If
                    Else
                        MatDesItemAmd()
                    End If
                End If

                ' The CK action opens the amend routine without looking at CHOK or RightGrade.
                If Para2 = "CK" Then MatDesItemAmd()

                If Para2 = "PR" Then
                    ' Toggles the CHO1 mark, for example " " becomes "*" and "*" becomes " ". Trim
                    ' makes a space and an empty value both count as unmarked. Update saves the
                    ' change before the list is redrawn, so the new mark shows.
                    If Trim(Rs1.Fields("CHO1").Value) = "" Then
                        Rs1.Fields("CHO1").Value = "*"
                    Else
                        Rs1.Fields("CHO1").Value = " "
                    End If
                    Rs1.Update()
                    PageBeginItem = PageBeginItem
                    MatDesItemShow()
                End If

                If Para2 = "CP" Then
                    ' Copies fields 1 through 22 of the record, by position and skipping field 0,
                    ' into Text1(0) through Text1(21). The table's field order therefore has to
                    ' match the order of the text boxes.
                    For I As Integer = 0 To 21
                        Text1(I).Text = Rs1.Fields(I + 1).Value
                    Next I
                    MatDesCopyTo()
                End If
            End If
        End If

        If Para = "MATLIST" Then
            If Trim(TxtNbr(0).Text) = "" Then
                ' With a blank number, the record at the start of the current index order is
                ' removed only when its own number is blank.
                Rs1.MoveFirst()
                ' Appending "" turns a Null MATNBR into an empty string before Trim, so Null also
                ' counts as blank. The message below appears whether or not a record was deleted.
                If Trim(Rs1.Fields("MATNBR").Value & "") = "" Then
                    Rs1.Delete()
                    Rs1.Update()
                End If
                MsgBox("分件編號空白者一律刪除 !!")
                ControlHide2()
                FormRenew()
            Else
                ' With a second number given, the recordset is requeried and switched to the
                ' MATGMKNO index, then sought on a two-part key (number, TxtGmkNbr). This method
                ' never switches the index back, so later single-key seeks run against MATGMKNO.
                If Trim(TxtGmkNbr) <> "" Then
                    Rs1.Requery()
                    Rs1.Index = "MATGMKNO"
                    Rs1.Seek(New Object() {TxtNbr(0).Text, TxtGmkNbr}, ADODB.SeekEnum.adSeekFirstEQ)
                Else
                    Rs1.Seek(TxtNbr(0).Text, ADODB.SeekEnum.adSeekFirstEQ)
                End If

                If Rs1.EOF Then
                    MsgBox("NOT FOUND !!")
                    FormRenew()
                Else
                    ' The AM, DL and CK actions all take the same path: ScreenTurns is set to "1"
                    ' and then MatListAdd1 is called.
                    If Para2 = "AM" Or Para2 = "DL" Then
                        ScreenTurns = "1"
                        MatListAdd1()
                    End If
                    If Para2 = "CK" Then
                        ScreenTurns = "1"
                        MatListAdd1()
                    End If
                    ' Uses the same CHO1 toggle as MATDES, but the list is redrawn through
                    ' MatListItemShow.
                    If Para2 = "PR" Then
                        If Trim(Rs1.Fields("CHO1").Value) = "" Then
                            Rs1.Fields("CHO1").Value = "*"
                        Else
                            Rs1.Fields("CHO1").Value = " "
                        End If
                        Rs1.Update()
                        PageBeginItem = PageBeginItem
                        MatListItemShow()
                    End If
                End If
            End If
        End If

        ' CHKMASTK does not seek at all; it only redraws the list.
        If Para = "CHKMASTK" Then
            PageBeginItem = PageBeginItem
            MatListItemShow()
        End If

        'MFG
        If Para = "SFLPQSET" Then
            ' The blank-number path matches MATLIST's, except that BeginShow is set to "Y" and the
            ' list is shown again instead of the form being renewed.
            If Trim(TxtNbr(0).Text) = "" Then
                Rs1.MoveFirst()
                If Trim(Rs1.Fields("MATNBR").Value & "") = "" Then
                    Rs1.Delete()
                    Rs1.Update()
                End If
                MsgBox("分件編號空白者一律刪除 !!")
                BeginShow = "Y"
                MatListItemShow()
            Else
                Rs1.Seek(TxtNbr(0).Text, ADODB.SeekEnum.adSeekFirstEQ)
                If Rs1.EOF Then
                    MsgBox("NOT FOUND !!")
                Else
                    ' Fills the three entry boxes with the record's LSTKQ, LPHQ and STEP values.
                    Text4(0).Text = Rs1.Fields("LSTKQ").Value
                    Text4(1).Text = Rs1.Fields("LPHQ").Value : Text4(2).Text = Rs1.Fields("STEP").Value

                    ' Each label/box pair sits side by side. Top only grows by ScrRate per index,
                    ' while Left steps by 3000 scaled units. For example, with ScrRate2 = 1 and J
                    ' = 1, the label is at Left 3000 with Width 2000, and its box is at Left 5000
                    ' with Width 800.
                    For J As Integer = 0 To 2
                        Label1(J).Visible = True : Label1(J).Top = ScrRate * 50 + ScrRate * J : Label1(J).Left = ScrRate2 * J * 3000
                        Label1(J).Height = ScrRate * 280 : Label1(J).Width = ScrRate2 * 2000
                        Text4(J).Visible = True : Text4(J).Top = Label1(J).Top : Text4(J).Left = Label1(J).Left + Label1(J).Width
                        Text4(J).Height = Label1(J).Height : Text4(J).Width = ScrRate2 * 800
                    Next J
                    Label1(0).Text = "安庫量" : Label1(1).Text = "低訂量" : Label1(2).Text = "經常性*"
                    Text4(0).Focus()
                End If
            End If
        End If


        'MFG
        If Para = "STKSCRAP" Then
            If Trim(TxtNbr(0).Text) = "" Then
                Rs1.MoveFirst()
                If Trim(Rs1.Fields("MATNBR").Value & "") = "" Then
                    Rs1.Delete()
                    Rs1.Update()
                End If
                MsgBox("分件編號空白者一律刪除 !!")
                BeginShow = "Y"
                MatListItemShow()
            Else
                Rs1.Seek(TxtNbr(0).Text, ADODB.SeekEnum.adSeekFirstEQ)
                If Rs1.EOF Then
                    MsgBox("NOT FOUND !!")
                Else
                    ' Every Null field is replaced before display: type 202 (ADO adVarWChar) gets
                    ' "" and any other type gets 0. Each replacement is saved at once. This gives
                    ' STKQ and SCRAP values for Format and CDbl below.
                    For NPR As Integer = 0 To Rs1.Fields.Count - 1
                        If IsDBNull(Rs1.Fields(NPR).Value) Then
                            If Rs1.Fields(NPR).Type = 202 Then
                                Rs1.Fields(NPR).Value = ""
                            Else
                                Rs1.Fields(NPR).Value = 0
                            End If
                            Rs1.Update()
                        End If
                    Next NPR
                    ' Format with "####0.####" keeps at most four decimals, and CDbl drops
                    ' trailing zeros, so 12.345678 shows as 12.3457. The second box is cleared for
                    ' the quantity to enter.
                    Text4(0).Text = CDbl(Format(Rs1.Fields("STKQ").Value, "####0.####")) : Text4(1).Text = ""
                    For J As Integer = 0 To 1
                        Label1(J).Visible = True : Label1(J).Top = ScrRate * 50 + ScrRate * J : Label1(J).Left = ScrRate2 * J * 3500
                        Label1(J).Height = ScrRate * 280 : Label1(J).Width = ScrRate2 * 2000
                        Text4(J).Visible = True : Text4(J).Top = Label1(J).Top : Text4(J).Left = Label1(J).Left + Label1(J).Width
                        Text4(J).Height = Label1(J).Height : Text4(J).Width = ScrRate2 * 1000
                    Next J
                    ' Label1(3) goes on the same row as Label1(1), 50 scaled units right of
                    ' Text4(1), and shows the record's SCRAP total.
                    Label1(3).Visible = True : Label1(3).Top = Label1(1).Top : Label1(3).Left = Text4(1).Left + Text4(1).Width + ScrRate2 * 50
                    Label1(3).Height = ScrRate * 280 : Label1(3).Width = ScrRate2 * 2000 : Label1(3).Text = "已銷廢料總量:" & CDbl(Format(Rs1.Fields("SCRAP").Value, "####0.####"))

                    ' The current-stock box is display only; focus goes to the box where the
                    ' quantity is entered.
                    Text4(0).Enabled = False : Label1(0).Text = "目前庫存" : Label1(1).Text = "要銷廢料"
                    Text4(1).Focus()
                End If
            End If
        End If


        'MFG
        If Para = "REALSTK" Then
            If Trim(TxtNbr(0).Text) = "" Then
                Rs1.MoveFirst()
                If Trim(Rs1.Fields("MATNBR").Value & "") = "" Then
                    Rs1.Delete()
                    Rs1.Update()
                End If
                MsgBox("分件編號空白者一律刪除 !!")
                BeginShow = "Y"
                MatListItemShow()
            Else
                Rs1.Seek(TxtNbr(0).Text, ADODB.SeekEnum.adSeekFirstEQ)
                If Rs1.EOF Then
                    MsgBox("NOT FOUND !!")
                Else
                    ' Both boxes start at the current STKQ. The first is disabled, and the second
                    ' is the editable new value.
                    Text4(0).Text = Rs1.Fields("STKQ").Value
                    Text4(1).Text = Rs1.Fields("STKQ").Value
                    For J As Integer = 0 To 1
                        Label1(J).Visible = True : Label1(J).Top = ScrRate * 50 + ScrRate * J : Label1(J).Left = ScrRate2 * J * 3500
                        Label1(J).Height = ScrRate * 280 : Label1(J).Width = ScrRate2 * 2000
                        Text4(J).Visible = True : Text4(J).Top = Label1(J).Top : Text4(J).Left = Label1(J).Left + Label1(J).Width
                        Text4(J).Height = Label1(J).Height : Text4(J).Width = ScrRate2 * 1000
                    Next J
                    Text4(0).Enabled = False : Label1(0).Text = "目前庫存" : Label1(1).Text = "要修改成"
                    Text4(1).Focus()
                End If
            End If
        End If

        If Para = "LPHQCHK" Then
            Rs1.Seek(TxtNbr(0).Text, ADODB.SeekEnum.adSeekFirstEQ)
            If Rs1.EOF Then
                MsgBox("NOT FOUND !!")
            Else
                ' The record's MATNBR, LPHQ, ODRQ and ACQ are kept in MatN, OLPHQ, OODRQ and OACQ
                ' before the three CHK counters are zeroed and saved, and ChkNoMrpMrpMatodrChkq
                ' then runs.
                MatN = Rs1.Fields("MATNBR").Value
                OLPHQ = Rs1.Fields("LPHQ").Value
                OODRQ = Rs1.Fields("ODRQ").Value
                OACQ = Rs1.Fields("ACQ").Value
                'MFG
                Rs1.Fields("CHKACQ").Value = 0 : Rs1.Fields("CHKODRQ").Value = 0 : Rs1.Fields("CHKSTKQ").Value = 0 : Rs1.Update()
                'MFG
                Call ChkNoMrpMrpMatodrChkq()
            End If
        End If

        If Para = "OPENMODE" Then
            ' In this mode a blank number is only reported; no record is deleted.
            If Trim(TxtNbr(0).Text) = "" Then
                MsgBox("分件編號空白 !! 有問題了 !!")
                ControlHide2()
                BeginShow = "Y"
            Else
                Rs1.Seek(TxtNbr(0).Text, ADODB.SeekEnum.adSeekFirstEQ)
                If Rs1.EOF Then
                    MsgBox("NOT FOUND !!")
                    BeginShow = "Y"
                Else
                    MON = Rs1.Fields("OURNBR").Value
                    ' An empty Rs2 is never sought. When Rs2 is empty or has no record for the
                    ' number, ChooseModelDepartMent runs; when it has a match, SetOpenModel runs,
                    ' with the OURNBR value kept in MON.
                    If Rs2.RecordCount > 0 Then
                        Rs2.Seek(TxtNbr(0).Text, ADODB.SeekEnum.adSeekFirstEQ)
                        If Rs2.EOF Then
                            Call ChooseModelDepartMent()
                        Else
                            Call SetOpenModel()
                        End If
                    Else
                        Call ChooseModelDepartMent()
                    End If
                End If
            End If
        End If

    End Sub

End Class
