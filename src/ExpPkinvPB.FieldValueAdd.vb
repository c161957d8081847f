' Fills a form's seventeen text boxes from the current row of one of three ADO recordsets, and
' moves the start of a grid listing through those recordsets. FieldValueAdd picks the source by
' the mode string TxtR1Show and the flag ProSinMdl01.GG: "1" copies fields and "0" blanks them.
' The search box TxtNbr4, shown by RcrdItemSeek, seeks Rs2 on its PINUMBER index when Enter is
' pressed, and Cmd10 steps the start back fifteen records. Both store the new start in
' PageBeginItem, with PageBgnRec added for the two-part FCTY key, before the grid is cleared and,
' for Rs2, redrawn by PiQtRcdShow. T1 holds which search box was clicked last and gates the Enter
' search.
Imports ADODB
Partial Public Class ExpPkinvPB
    Inherits System.Windows.Forms.Form

	''' <summary>
	''' Index of the last search box clicked, 0 to 4 from the click handlers below, or 4 after
	''' RcrdItemSeek; the Enter handler runs a search only when it is 4.
	''' </summary>
	Private T1 As Integer
	''' <summary>
	''' Second part of the page start when Rs1 uses the FCTY index, holding the ITMREC of the first
	''' row so Seek can target one row among several with the same FCTY value.
	''' </summary>
	Private PageBgnRec As Double

	''' <summary>
	''' Builds the seventeen boxes afresh on each call, so earlier boxes and their text are
	''' replaced. Font size is 12 scaled by ScrRate2 and height is 400 scaled by ScrRate, so at a
	''' ScrRate of 0.02 a box is 8 units tall. When GG is neither "1" nor "0", or TxtR1Show matches
	''' no mode, every box keeps the empty text of a new TextBox.
	''' </summary>
	Sub FieldValueAdd()
		Txt0 = New TextBox
 		Txt0.Font = New Font("細明體", ProSinMdl01.ScrRate2 * 12)
		Txt0.Height = ProSinMdl01.ScrRate * 400
		Txt1 = New TextBox 
 		Txt1.Font = New Font("細明體", ProSinMdl01.ScrRate2 * 12)
		Txt1.Height = ProSinMdl01.ScrRate * 400
		Txt2 = New TextBox 
 		Txt2.Font = New Font("細明體", ProSinMdl01.ScrRate2 * 12)
		Txt2.Height = ProSinMdl01.ScrRate * 400
		Txt3 = New TextBox 
 		Txt3.Font = New Font("細明體", ProSinMdl01.ScrRate2 * 12)
		Txt3.Height = ProSinMdl01.ScrRate * 400
		Txt4 = New TextBox 
 		Txt4.Font = New Font("細明體", ProSinMdl01.ScrRate2 * 12)
		Txt4.Height = ProSinMdl01.ScrRate * 400
		Txt5 = New TextBox 
 		Txt5.Font = New Font("細明體", ProSinMdl01.ScrRate2 * 12)
		Txt5.Height = ProSinMdl01.ScrRate * 400
		Txt6 = New TextBox 
 		Txt6.Font = New Font("細明體", ProSinMdl01.ScrRate2 * 12)
		Txt6.Height = ProSinMdl01.ScrRate * 400
		Txt7 = New TextBox 
 		Txt7.Font = New Font("細明體", ProSinMdl01.ScrRate2 * 12)
		Txt7.Height = ProSinMdl01.ScrRate * 400
		Txt8 = New TextBox 
 		Txt8.Font = New Font("細明體", ProSinMdl01.ScrRate2 * 12)
		Txt8.Height = ProSinMdl01.ScrRate * 400
		Txt9 = New TextBox 
 		Txt9.Font = New Font("細明體", ProSinMdl01.ScrRate2 * 12)
		Txt9.Height = ProSinMdl01.ScrRate * 400
		Txt10 = New TextBox 
 		Txt10.Font = New Font("細明體", ProSinMdl01.ScrRate2 * 12)
		Txt10.Height = ProSinMdl01.ScrRate * 400
		Txt11 = New TextBox 
 		Txt11.Font = New Font("細明體", ProSinMdl01.ScrRate2 * 12)
		Txt11.Height = ProSinMdl01.ScrRate * 400
		Txt12 = New TextBox 
 		Txt12.Font = New Font("細明體", ProSinMdl01.ScrRate2 * 12)
		Txt12.Height = ProSinMdl01.ScrRate * 400
		Txt13 = New TextBox 
 		Txt13.Font = New Font("細明體", ProSinMdl01.ScrRate2 * 12)
		Txt13.Height = ProSinMdl01.ScrRate * 400
		Txt14 = New TextBox 
 		Txt14.Font = New Font("細明體", ProSinMdl01.ScrRate2 * 12)
		Txt14.Height = ProSinMdl01.ScrRate * 400
		Txt15 = New TextBox 
 		Txt15.Font = New Font("細明體", ProSinMdl01.ScrRate2 * 12)
		Txt15.Height = ProSinMdl01.ScrRate * 400
		Txt16 = New TextBox 
 		Txt16.Font = New Font("細明體", ProSinMdl01.ScrRate2 * 12)
		Txt16.Height = ProSinMdl01.ScrRate * 400
		
        ' Order-quote history mode reads the current row of Rs2. Only PINUMBER and ODRNBR are
        ' tested for DBNull and turned into an empty string; the other fields are assigned as they
        ' are.
        If TxtR1Show = "ODQTRCD" Then      ''     客戶歷史 , by 訂單編號 .
          If ProSinMdl01.GG = "1" Then 
        If Not IsDBNull(Rs2.Fields("PINUMBER").Value) Then 
            Txt0.Text = Rs2.Fields("PINUMBER").Value
	    Else
		    Txt0.Text = ""
        End If
        If Not IsDBNull(Rs2.Fields("ODRNBR").Value) Then 
		    Txt1.Text = Rs2.Fields("ODRNBR").Value
	    Else
		    Txt1.Text = ""
        End If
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
        Txt15.Text = ""
        Txt16.Text = ""
      End If
      ' GG "0" clears every box, giving a blank form for the same mode.
      If ProSinMdl01.GG = "0" Then 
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
        ' Both ODAM and QTAM read the current row of Rs1 into Txt0 to Txt10 and leave Txt11 to
        ' Txt16 empty.
        If TxtR1Show = "ODAM" Or TxtR1Show = "QTAM" Then      ''     客戶歷史 
          If ProSinMdl01.GG = "1" Then 
        If Not IsDBNull(Rs1.Fields("ITMREC").Value) Then 
            Txt0.Text = Rs1.Fields("ITMREC").Value 
	    Else
		    Txt0.Text = ""
        End If
        If Not IsDBNull(Rs1.Fields("CSREC").Value) Then 
            Txt1.Text = Rs1.Fields("CSREC").Value 
	    Else
		    Txt1.Text = ""
        End If
		Txt2.Text = Rs1.Fields("NBR").Value
        ' The description column differs by case type: "ST" rows hold it in DESP1, and all other
        ' types hold it in DES1.
        If ProSinMdl01.CaseType = "ST" Then
            Txt3.Text = Rs1.Fields("DESP1").Value
        Else      ''   CE, HS, ZT .
            Txt3.Text = Rs1.Fields("DES1").Value
        End If
		Txt4.Text = Rs1.Fields("QTY").Value
		Txt5.Text = Rs1.Fields("UNIT").Value
		Txt6.Text = Rs1.Fields("QUP").Value
		Txt7.Text = Rs1.Fields("FCTY").Value
        Txt8.Text = Rs1.Fields("PICST").Value   ' "BOM COST PRICE"
		' Txt9 comes from ExpTableStru.OPFT rather than from the record, so it shows the same
		' value for every row.
		Txt9.Text = ExpTableStru.OPFT    '"OPTION ADD"
		Txt10.Text = Rs1.Fields("CST").Value   ' "MAX PERMIT COST"
		Txt11.Text = ""
		Txt12.Text = ""
		Txt13.Text = ""
		Txt14.Text = ""
		Txt15.Text = ""
		Txt16.Text = ""
      End If
      If ProSinMdl01.GG = "0" Then 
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

  	' Quote-status mode fills Txt0 to Txt13 from RsQtst with no DBNull checks and leaves the last
  	' three boxes empty.
  	If TxtR1Show = "QTSTATU" Then      ''     報價修改  
        If ProSinMdl01.GG = "1" Then 
            Txt0.Text = RsQtst.Fields("OURNBR").Value
            Txt1.Text = RsQtst.Fields("NBR").Value
            Txt2.Text = RsQtst.Fields("PINUMBER").Value
            Txt3.Text = RsQtst.Fields("ORCN").Value
            Txt4.Text = RsQtst.Fields("NODRDTE").Value
            Txt5.Text = RsQtst.Fields("QTY").Value
            Txt6.Text = RsQtst.Fields("QUP").Value
            Txt7.Text = RsQtst.Fields("CSTM").Value
            Txt8.Text = RsQtst.Fields("QRAT").Value
            Txt9.Text = RsQtst.Fields("COUNTRY").Value
            Txt10.Text = RsQtst.Fields("FCTY").Value 
            Txt11.Text = RsQtst.Fields("CST").Value 
            Txt12.Text = RsQtst.Fields("DES1").Value
            Txt13.Text = RsQtst.Fields("PICST").Value
            Txt14.Text = ""
            Txt15.Text = ""
            Txt16.Text = ""
        End If
		If ProSinMdl01.GG = "0" Then 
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
  ''' Takes the column 0 cell of the current row as the number. In ODQTRCD mode a non-blank number
  ''' clears the grid and calls PiQtRcdSeek; in ODITEM mode the grid is only cleared.
  ''' </summary>
  Private Sub DGd1_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) 
    If TxtR1Show = "ODQTRCD" Then
        TxtNbr0.Text = DGd1.Item(0, DGd1.CurrentRow.Index).Value
        If Trim(TxtNbr0.Text) <> "" Then
            DGd1.Rows.Clear()
            PiQtRcdSeek()
        End If
    Else
        If TxtR1Show = "ODITEM" Then
            TxtNbr0.Text = DGd1.Item(0, DGd1.CurrentRow.Index).Value
            If Trim(TxtNbr0.Text) <> "" Then
                DGd1.Rows.Clear()
            End If
        End If
    End If

  End Sub

    ''' <summary>
    ''' Each click handler records its box number in T1, so the shared KeyDown handler knows which
    ''' box holds the input.
    ''' </summary>
    Private Sub TxtNbr0_Click(sender As System.Object, e As System.EventArgs) Handles TxtNbr0.Click
  	T1 = 0
  End Sub
    Private Sub TxtNbr1_Click(sender As System.Object, e As System.EventArgs) Handles TxtNbr1.Click
  	T1 = 1
  End Sub
    Private Sub TxtNbr2_Click(sender As System.Object, e As System.EventArgs) Handles TxtNbr2.Click
  	T1 = 2
  End Sub
    Private Sub TxtNbr3_Click(sender As System.Object, e As System.EventArgs) Handles TxtNbr3.Click
  	T1 = 3
  End Sub
    Private Sub TxtNbr4_Click(sender As System.Object, e As System.EventArgs) Handles TxtNbr4.Click
  	T1 = 4
  End Sub 
    ''' <summary>
    ''' Shared by all six search boxes, but only TxtNbr4 runs a search on Enter. T1 changes on
    ''' a click, so Enter searches only if TxtNbr4 was the last box clicked. Focus given by
    ''' RcrdItemSeek also sets T1 to 4.
    ''' </summary>
    Private Sub TxtNbr0_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles TxtNbr5.KeyDown, TxtNbr4.KeyDown, TxtNbr3.KeyDown, TxtNbr2.KeyDown, TxtNbr1.KeyDown, TxtNbr0.KeyDown
        T1 = T1
        ' The three seeks look for a page start in turn: an exact match first, then the key after
        ' the nearest lower key, then the record before the nearest higher key. Each Requery
        ' resets the recordset, and Index is set again because Seek works on the current index.
        If e.KeyCode = Keys.Return Then
            If T1 = 4 Then
                If Trim(TxtNbr4.Text) <> "" Then
                    Rs2.Requery()
                    Rs2.Index = "PINUMBER"
                    Rs2.Seek(Trim(TxtNbr4.Text), SeekEnum.adSeekFirstEQ)
                    If Rs2.EOF = False Then
                        PageBeginItem = Rs2.Fields("PINUMBER").Value
                    Else
                        Rs2.Requery()
                        Rs2.Index = "PINUMBER"
                        ' With no exact match, adSeekBeforeEQ lands on the nearest lower key and
                        ' MoveNext steps to the first key above the typed text. For keys "A090"
                        ' and "A110" and the input "A100", the page starts at "A110".
                        Rs2.Seek(Trim(TxtNbr4.Text), SeekEnum.adSeekBeforeEQ)
                        If Rs2.EOF = False Then
                            Rs2.MoveNext()
                            If Rs2.EOF = False Then
                                PageBeginItem = Rs2.Fields("PINUMBER").Value
                            Else
                                MsgBox("找不到此種系列的編號 [2] ! 請再試別的 !! ")
                                PageBeginItem = PageBeginItem
                            End If
                        Else
                            ' Reached when no key lies below the input. adSeekAfterEQ finds the
                            ' nearest higher key, and MovePrevious tries the record before it,
                            ' moving forward again if that passes the start.
                            Rs2.Requery()
                            Rs2.Index = "PINUMBER"
                            Rs2.Seek(Trim(TxtNbr4.Text), SeekEnum.adSeekAfterEQ)
                            If Rs2.EOF = False Then
                                Rs2.MovePrevious()
                                If Rs2.BOF = True Then
                                    Rs2.MoveNext()
                                End If
                                If Rs2.BOF = False Then
                                    PageBeginItem = Rs2.Fields("PINUMBER").Value
                                Else
                                    MsgBox("找不到此種系列的編號 [3] ! 請再試別的 !! ")
                                    PageBeginItem = PageBeginItem
                                End If
                            Else
                                ' No key lies below or above the input, so PageBeginItem keeps its
                                ' old value and the grid below is redrawn from it.
                                MsgBox("找不到此種系列的編號 [1] ! 請再試別的 !! ")
                            End If
                        End If
                    End If
                    ' The grid is cleared and redrawn from PageBeginItem after every branch,
                    ' including the not-found ones.
                    DGd1.Rows.Clear()
                    PiQtRcdShow()
                End If
            End If
        End If
    End Sub
    Sub RcrdItemSeek()
 		' The label and the box share a top of 300, and the box starts at 6500, where the
 		' 6500-wide label ends, so they sit side by side on one line.
 		LblNbr1.Visible = True
		LblNbr1.AutoSize = True
 		LblNbr1.Top = ProSinMdl01.ScrRate * 300
		LblNbr1.Left = ProSinMdl01.ScrRate2 * 0
		LblNbr1.Height = ProSinMdl01.ScrRate * 300
		LblNbr1.Width = ProSinMdl01.ScrRate2 * 6500
		LblNbr1.Text = "請先輸入一個訂單號碼後, 按 ENTER 鍵 !  "
		TxtNbr4.Visible = True
 		TxtNbr4.Top = ProSinMdl01.ScrRate * 300
		TxtNbr4.Left = ProSinMdl01.ScrRate2 * 6500
		TxtNbr4.Height = ProSinMdl01.ScrRate * 300
		TxtNbr4.Width = ProSinMdl01.ScrRate2 * 2000
		TxtNbr4.Text = ""
		' Caps the typed number at 14 characters.
		TxtNbr4.MaxLength = 14
		TxtNbr4.Focus()
		T1 = 4
    End Sub
''' <summary>
''' Moves the page start back by up to fifteen records. Seek uses whatever index is already set on
''' the recordset, so for Rs2 the value in PageBeginItem must match that index, as it does after the
''' Enter handler sets PINUMBER.
''' </summary>
Private Sub Cmd10_Click(sender As System.Object, e As System.EventArgs) Handles Cmd10.Click
            If TxtR1Show = "ODQTRCD" Then
                Rs2.Seek(PageBeginItem , SeekEnum.adSeekFirstEQ)
                If Rs2.EOF = False Then  
                    DD = 1
                    ' DD runs from 1 to 15, with one MovePrevious per pass. A start at the 20th
                    ' record becomes the 5th. A start at the 3rd reaches the 1st, the next move
                    ' hits BOF, MoveNext returns to the 1st and the loop ends.
                    Do While DD <= 15
                        Rs2.MovePrevious()
                        If Rs2.BOF = False Then
                            PageBeginItem = Rs2.Fields("PINUMBER").Value
                            DD = DD + 1
                        Else
                            Rs2.MoveNext()
                            PageBeginItem = Rs2.Fields("PINUMBER").Value
                            DD = 16
                            Exit Do
                        End If
                    Loop   
                Else
                     ' A start that is no longer found leaves PageBeginItem unchanged, and the
                     ' grid is still redrawn from it.
                     MsgBox("NOT FOUND, NOT CHANGE !")   
                    PageBeginItem = PageBeginItem
                End If
                DGd1.Rows.Clear()
                PiQtRcdShow()
            End If
            If TxtR1Show = "ODITEM" Then
                ' The FCTY index takes a two-part key, so Seek gets an array of the FCTY value and
                ' the ITMREC held in PageBgnRec. Any other index is sought by ITMREC alone.
                If Rs1.Index = "FCTY" Then
                    Rs1.Seek(New Object() {PageBeginItem, PageBgnRec}, SeekEnum.adSeekFirstEQ)
                Else
                    Rs1.Seek(PageBeginItem , SeekEnum.adSeekFirstEQ)
                End If
                If Rs1.EOF = False Then  
                    DD = 1
                    Do While DD <= 15
                        Rs1.MovePrevious()
                        If Rs1.BOF = False Then
                            ' Under FCTY both key parts are kept, so the next Seek can find this
                            ' exact row.
                            If Rs1.Index = "FCTY" Then
                                PageBeginItem = Rs1.Fields("FCTY").Value
                                PageBgnRec = Rs1.Fields("ITMREC").Value
                            Else
                                PageBeginItem = Rs1.Fields("ITMREC").Value
                            End If
                            DD = DD + 1
                        Else
                            Rs1.MoveNext()
                            If Rs1.Index = "FCTY" Then
                                PageBeginItem = Rs1.Fields("FCTY").Value
                                PageBgnRec = Rs1.Fields("ITMREC").Value
                            Else
                                PageBeginItem = Rs1.Fields("ITMREC").Value
                            End If
                            DD = 16
                            Exit Do
                        End If
                    Loop   
                Else
                     MsgBox("NOT FOUND, NOT CHANGE !")   
                     If Rs1.Index = "FCTY" Then
                         PageBeginItem = PageBeginItem
                         PageBgnRec = PageBgnRec
                     Else
                         PageBeginItem = PageBeginItem
                     End If
                End If

                ' In ODITEM mode the grid is only cleared here, and no redraw call follows.
                DGd1.Rows.Clear()
            End If
End Sub
End Class
