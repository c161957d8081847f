' Builds the seventeen entry boxes Txt0 to Txt16 and fills them from the current record of Rs2 or
' Rs27, depending on which view TxtR1Show names. Before filling, null fields in that record are
' replaced with an empty string or 0 and saved back. The click handlers share form state:
' TxtR1Show picks the recordset, OperMode and Para2 hold the mode chosen by a Cmd0 button, and
' PageBeginItem/PageEndItem (plus the "2" pair for two-part keys) mark the page that Cmd1 moves
' back or forward before calling the matching show routine.
Option Strict Off
Option Explicit On
Imports ADODB
Partial Public Class ExpAcntToExcel
	Inherits System.Windows.Forms.Form
	''' <summary>
	''' Each call creates new TextBox objects and replaces the earlier references, so any text or
	''' handlers on the old boxes do not carry over.
	''' </summary>
	Sub FieldValueAdd()
		Txt0 = New TextBox
		' Font size scales with ScrRate2 and height with ScrRate; with ScrRate2 = 1.25 the font is
		' 15 points.
		Txt0.Font = New Font("細明體", ScrRate2 * 12)
		Txt0.Height = ScrRate * 400
		Txt1 = New TextBox
		Txt1.Font = New Font("細明體", ScrRate2 * 12)
		Txt1.Height = ScrRate * 400
		Txt2 = New TextBox
		Txt2.Font = New Font("細明體", ScrRate2 * 12)
		Txt2.Height = ScrRate * 400
		Txt3 = New TextBox
		Txt3.Font = New Font("細明體", ScrRate2 * 12)
		Txt3.Height = ScrRate * 400
		Txt4 = New TextBox
		Txt4.Font = New Font("細明體", ScrRate2 * 12)
		Txt4.Height = ScrRate * 400
		Txt5 = New TextBox
		Txt5.Font = New Font("細明體", ScrRate2 * 12)
		Txt5.Height = ScrRate * 400
		Txt6 = New TextBox
		Txt6.Font = New Font("細明體", ScrRate2 * 12)
		Txt6.Height = ScrRate * 400
		Txt7 = New TextBox
		Txt7.Font = New Font("細明體", ScrRate2 * 12)
		Txt7.Height = ScrRate * 400
		Txt8 = New TextBox
		Txt8.Font = New Font("細明體", ScrRate2 * 12)
		Txt8.Height = ScrRate * 400
		Txt9 = New TextBox
		Txt9.Font = New Font("細明體", ScrRate2 * 12)
		Txt9.Height = ScrRate * 400
		Txt10 = New TextBox
		Txt10.Font = New Font("細明體", ScrRate2 * 12)
		Txt10.Height = ScrRate * 400
		Txt11 = New TextBox
		Txt11.Font = New Font("細明體", ScrRate2 * 12)
		Txt11.Height = ScrRate * 400
		Txt12 = New TextBox
		Txt12.Font = New Font("細明體", ScrRate2 * 12)
		Txt12.Height = ScrRate * 400
		Txt13 = New TextBox
		Txt13.Font = New Font("細明體", ScrRate2 * 12)
		Txt13.Height = ScrRate * 400
		Txt14 = New TextBox
		Txt14.Font = New Font("細明體", ScrRate2 * 12)
		Txt14.Height = ScrRate * 400
		Txt15 = New TextBox
		Txt15.Font = New Font("細明體", ScrRate2 * 12)
		Txt15.Height = ScrRate * 400
		Txt16 = New TextBox
		Txt16.Font = New Font("細明體", ScrRate2 * 12)
		Txt16.Height = ScrRate * 400
		If TxtR1Show = "ODQTRCD" Then
			' Only the current record is touched: adVarWChar fields that are null become "", and
			' null fields of any other type get 0.
			For Lti = 0 To (Rs2.Fields.Count - 1)
				If (IsDBNull(Rs2.Fields(Lti).Value)) Then
					If (Rs2.Fields(Lti).Type = DataTypeEnum.adVarWChar) Then
						Rs2.Fields(Lti).Value = ""
					Else
						Rs2.Fields(Lti).Value = 0
					End If
				End If
			Next Lti
			' Update writes the replaced nulls back to the database, so the change outlives this
			' display.
			Rs2.Update()
            ' A new TextBox starts empty, so any value of GG other than "1" leaves every box
            ' blank.
            If GG = "1" Then
                If Not IsDBNull(Rs2.Fields("PINUMBER")) Then 'PINUMBER
                    Txt0.Text = Rs2.Fields("PINUMBER").Value
                Else
                    Txt0.Text = ""
                End If

                If Not IsDBNull(Rs2.Fields("ODRNBR")) Then
                    Txt1.Text = Rs2.Fields("ODRNBR").Value
                Else
                    Txt1.Text = ""
                End If
                ' These fields are read without a null check; after the fill above, a null numeric
                ' field shows as "0".
                Txt2.Text = Rs2.Fields("DATE").Value
                Txt3.Text = Rs2.Fields("TLE").Value
                Txt4.Text = Rs2.Fields("COUNTRY").Value
                Txt5.Text = Rs2.Fields("TERMS").Value
                Txt6.Text = Rs2.Fields("QDLR").Value
                Txt7.Text = Rs2.Fields("QRAT").Value
                Txt8.Text = Rs2.Fields("QCAC").Value
                Txt9.Text = Rs2.Fields("AM").Value
                Txt10.Text = Rs2.Fields("PUMRK").Value
                Txt11.Text = Rs2.Fields("CUSTOMER").Value
                Txt12.Text = Rs2.Fields("ADDRESS").Value
                Txt13.Text = Rs2.Fields("CITY").Value
                Txt14.Text = Rs2.Fields("ODRDTE").Value
                ' The quote view fills only Txt0 to Txt14, so the last two boxes are cleared.
                Txt15.Text = ""
                Txt16.Text = ""
            End If
            If GG = "0" Then
                Txt0.Text = ""
                Txt1.Text = ""
                Txt2.Text = ""
                Txt3.Text = ""
                Txt4.Text = ""
                Txt5.Text = ""
                Txt6.Text = ""
                Txt7.Text = ""
                Txt8.Text = ""
                Txt9.Text = ""
                Txt10.Text = ""
                Txt11.Text = ""
                Txt12.Text = ""
                Txt13.Text = ""
                Txt14.Text = ""
                Txt15.Text = ""
                Txt16.Text = ""
            End If
            
		End If
		' Same null fill and save as for Rs2, on the current record of Rs27.
		If TxtR1Show = "CMBRCRD" Then
			For Lti = 0 To (Rs27.Fields.Count - 1)
				If (IsDBNull(Rs27.Fields(Lti).Value)) Then
					If (Rs27.Fields(Lti).Type = DataTypeEnum.adVarWChar) Then
						Rs27.Fields(Lti).Value = ""
					Else
						Rs27.Fields(Lti).Value = 0
					End If
				End If
			Next Lti
			Rs27.Update()
            If GG = "1" Then
                ' Four groups of PI, BTH and DPT fields go three to a box run: group 1 to
                ' Txt0–Txt2, group 2 to Txt3–Txt5, and so on up to Txt11.
                Txt0.Text = Rs27.Fields("PI01").Value
                Txt1.Text = Rs27.Fields("BTH01").Value
                Txt2.Text = Rs27.Fields("DPT01").Value
                Txt3.Text = Rs27.Fields("PI02").Value
                Txt4.Text = Rs27.Fields("BTH02").Value
                Txt5.Text = Rs27.Fields("DPT02").Value
                Txt6.Text = Rs27.Fields("PI03").Value
                Txt7.Text = Rs27.Fields("BTH03").Value
                Txt8.Text = Rs27.Fields("DPT03").Value
                Txt9.Text = Rs27.Fields("PI04").Value
                Txt10.Text = Rs27.Fields("BTH04").Value
                Txt11.Text = Rs27.Fields("DPT04").Value
                Txt12.Text = ""
                Txt13.Text = ""
                Txt14.Text = ""
                Txt15.Text = ""
                Txt16.Text = ""
            End If
            If GG = "0" Then
                Txt0.Text = ""
                Txt1.Text = ""
                Txt2.Text = ""
                Txt3.Text = ""
                Txt4.Text = ""
                Txt5.Text = ""
                Txt6.Text = ""
                Txt7.Text = ""
                Txt8.Text = ""
                Txt9.Text = ""
                Txt10.Text = ""
                Txt11.Text = ""
                Txt12.Text = ""
                Txt13.Text = ""
                Txt14.Text = ""
                Txt15.Text = ""
                Txt16.Text = ""
            End If
		End If
	End Sub
	''' <summary>
	''' Only rows 0 to 6 react. Each copies the text of TxtR1(0) into TxtNbr(0); the CMBRCRD view
	''' also copies TxtR1(1), because its key has two parts.
	''' </summary>
	Private Sub TxtR1_Click(ByVal Index As Integer)
		If TxtR1Show = "ODQTRCD" Or TxtR1Show = "CMBRCRD" Then
			If Index = 0 Or Index = 1 Or Index = 2 Or Index = 3 Or Index = 4 Or Index = 5 Or Index = 6 Then
                TxtNbr(0).Text = TxtR1(0).Text
				If TxtR1Show = "CMBRCRD" Then
                    TxtNbr(1).Text = TxtR1(1).Text
				End If
				' The seek runs only for ODQTRCD and CMBRCRD; the PKAM/PKAD branch below copies
				' the number and stops.
				LodQtRcdSeek()
			End If
		Else
			If TxtR1Show = "PKAM" Or TxtR1Show = "PKAD" Then
				If Index = 0 Or Index = 1 Or Index = 2 Or Index = 3 Or Index = 4 Or Index = 5 Or Index = 6 Then
                    TxtNbr(0).Text = TxtR1(0).Text
				End If
			End If
		End If
	End Sub
	Private Sub Cmd0_Click(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)
		Dim Index As Object
		Dim ii As Integer
		' TabIndex is reset to 0–5 on every click, so the sender's TabIndex tells which of the six
		' buttons was pressed. With Option Strict Off, the late-bound Index.TabIndex below can
		' read it.
		For ii = 0 To 5
			Cmd0(ii).TabIndex = ii
		Next ii
		Index = sender
		' Only the CAC and PAY print forms respond; any other PRTFORM value makes the click do
		' nothing.
		If PRTFORM = "CAC" Or PRTFORM = "PAY" Then
			If Index.TabIndex = 0 Then
				Para2 = "AD"
				OperMode = "AD"
				ControlHide()
				ControlHide2()
				' Requery reloads Rs1 before the ITMREC index is set. MoveLast then leaves the
				' cursor on the highest ITMREC key, ready for adding.
				Rs1.Requery()
				Rs1.Index = "ITMREC"
				Rs1.MoveLast()
			End If
			If Index.TabIndex = 1 Then
				Para2 = "AM"
				OperMode = "AM"
				' Amend, delete and inquire set BeginShow to "Y"; delete and inquire also clear
				' VOTP1.
				BeginShow = "Y"
			End If
			If Index.TabIndex = 2 Then
				VOTP1 = ""
				Para2 = "DL"
				OperMode = "DL"
				BeginShow = "Y"
			End If
			If Index.TabIndex = 3 Then
				VOTP1 = ""
				Para2 = "IN"
				OperMode = "IN"
				BeginShow = "Y"
			End If
			' Print and XLS only record the mode.
			If Index.TabIndex = 4 Then
				Para2 = "PR"
				OperMode = "PR"

			End If
            If Index.TabIndex = 5 Then
                Para2 = "XLS"
                OperMode = "XLS"

            End If
		End If
	End Sub
    Private Sub Cmd1_Click(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim Index As Object
        Dim ii As Integer
        For ii = 0 To 5
            Cmd1(ii).TabIndex = ii
        Next ii
        Index = sender
        If TxtR1Show = "ODQTRCD" Then
            If Index.TabIndex = 0 Then
                ' Stepping back moves to the first record equal to PageBeginItem, then back up to
                ' 15 records in index order. From record 40 the page now starts at record 25. From
                ' record 10, the tenth MovePrevious hits BOF, MoveNext returns to record 1, and
                ' the page starts there.
                Rs2.Seek(PageBeginItem, SeekEnum.adSeekFirstEQ)
                If Not Rs2.EOF Then
                    DD = 1
                    Do While DD <= 15
                        Rs2.MovePrevious()
                        If Not Rs2.BOF Then
                            PageBeginItem = Rs2.Fields("PINUMBER").Value 'PINUMBER
                            DD = DD + 1
                        Else
                            Rs2.MoveNext()
                            PageBeginItem = Rs2.Fields("PINUMBER").Value
                            DD = 16
                            Exit Do
                        End If
                    Loop
                Else
                    ' When the key is missing, the page start stays as it was and the same page is
                    ' shown again.
                    MsgBox("NOT FOUND, NOT CHANGE ! ")
                    PageBeginItem = PageBeginItem
                End If
                PiQtRcdShow()
            End If

            ' Stepping forward makes PageEndItem the new page start, but only when a record with
            ' that key exists.
            If Index.TabIndex = 1 Then
                Rs2.Seek(PageEndItem, SeekEnum.adSeekFirstEQ)
                If Not Rs2.EOF Then
                    PageBeginItem = PageEndItem
                Else
                    PageBeginItem = PageBeginItem
                End If
                PiQtRcdShow()
            End If
            If Index.TabIndex = 2 Then
                ' Button 2 hands off to RcrdItemSeek instead of paging.
                RcrdItemSeek()
            End If
        End If
        If TxtR1Show = "CMBRCRD" Then
            If Index.TabIndex = 0 Then
                ' Seek uses PI01 and BTH01. BTH01 is read from the record reached and kept beside it.
                Rs27.Seek(New Object() {PageBeginItem, PageBeginItem2}, SeekEnum.adSeekFirstEQ)
                If Not Rs27.EOF Then
                    DD = 1
                    Do While DD <= 15
                        Rs27.MovePrevious()
                        If Not Rs27.BOF Then
                            ' Both key parts are taken from the same record, so the pair stays
                            ' consistent for the next seek.
                            PageBeginItem = Rs27.Fields("PI01").Value
                            PageBeginItem2 = Rs27.Fields("BTH01").Value
                            DD = DD + 1
                        Else
                            Rs27.MoveNext()
                            PageBeginItem = Rs27.Fields("PI01").Value
                            PageBeginItem2 = Rs27.Fields("BTH01").Value
                            DD = 16
                            Exit Do
                        End If
                    Loop
                Else
                    MsgBox("NOT FOUND, NOT CHANGE ! ")
                    PageBeginItem = PageBeginItem
                    PageBeginItem2 = PageBeginItem2
                End If
                CmbRcdShow()

            End If

            If Index.TabIndex = 1 Then
                Rs27.Seek(PageEndItem, SeekEnum.adSeekFirstEQ)
                If Not Rs27.EOF Then
                    ' On success, both begin keys take the end values together.
                    PageBeginItem = PageEndItem
                    PageBeginItem2 = PageEndItem2
                Else
                    PageBeginItem = PageBeginItem
                    PageBeginItem2 = PageBeginItem2

                End If
                CmbRcdShow()

            End If
            If Index.TabIndex = 2 Then
                RcrdItemSeek()
            End If
        End If
        ' Same back-and-forward stepping on Rs1 by ITMREC, but no show routine is called here, so
        ' only the page keys change.
        If TxtR1Show = "PKAM" Or TxtR1Show = "PKAD" Then
            If Index.TabIndex = 0 Then
                Rs1.Seek(PageBeginItem, SeekEnum.adSeekFirstEQ) '用itmrec去找MchtMaster
                If Not Rs1.EOF Then
                    DD = 1
                    Do While DD <= 15
                        Rs1.MovePrevious()
                        If Not Rs1.BOF Then
                            PageBeginItem = Rs1.Fields("ITMREC").Value
                            DD = DD + 1
                        Else
                            Rs1.MoveNext()
                            PageBeginItem = Rs1.Fields("ITMREC").Value
                            DD = 16
                            Exit Do
                        End If
                    Loop
                Else
                    MsgBox("NOT FOUND, NOT CHANGE ! ")
                    PageBeginItem = PageBeginItem
                End If
            End If
            If Index.TabIndex = 1 Then
                Rs1.Seek(PageEndItem, SeekEnum.adSeekFirstEQ) '用itmrec去找MchtMaster
                If Not Rs1.EOF Then
                    PageBeginItem = PageEndItem
                Else
                    PageBeginItem = PageBeginItem
                End If
            End If
            ' Button 2 does nothing in this view.
            If Index.TabIndex = 2 Then
            End If
        End If
    End Sub
End Class
