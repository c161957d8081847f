' Builds a 30-line remark editor on the form: it hides other controls, then fills and lays out one
' label and one text box per remark line. When Para is "FALIST" it uses controls 130–159, and when
' Para is "CSLIST" it uses controls 140–169. Each path has two modes. If NewItem is "Y", Rs1 is
' requeried and sought to its "GENERAL" row, whose RMK01–RMK30 seed the lines. Otherwise the
' fields are read from whatever record Rs1 is already on, so the caller must position Rs1 first.
Partial Public Class CsFaAllAdAm
	Inherits System.Windows.Forms.Form

	Public Sub OdrRmkAdd()
		' Hide everything first so only the banner, button and remark grid set up below are left
		' visible; any other Para value ends with just this hide.
		ControlHide()
		' The two Para tests are separate Ifs, but Para cannot equal both strings, so at most one
		' block runs per call.
		If Para = "FALIST" Then
			For I As Integer = 30 To 59
				Me.Controls("Text1" & I).Font = New System.Drawing.Font("標楷體", FontRate * 8)
			Next I
			If NewItem = "Y" Then               '新增時將之前訂單所用的 REMARK 放至這張新訂單
				' Requery refreshes Rs1 before the lookup. Index is set before Seek because Seek
				' searches the current index, here "CODE", for the key "GENERAL". On no match ADO
				' leaves the recordset at EOF, which the next test relies on.
				Rs1.Requery()
				Rs1.Index = "CODE"
				Rs1.Seek("GENERAL", ADODB.SeekEnum.adSeekFirstEQ)
				If Not Rs1.EOF Then
					' RMK01..RMK30 map in order onto the boxes: RMK01 goes to Text130 and RMK30 to
					' Text159.
					Text130.Text = Rs1.Fields("RMK01").Value
					Text131.Text = Rs1.Fields("RMK02").Value
					Text132.Text = Rs1.Fields("RMK03").Value
					Text133.Text = Rs1.Fields("RMK04").Value
					Text134.Text = Rs1.Fields("RMK05").Value
					Text135.Text = Rs1.Fields("RMK06").Value
					Text136.Text = Rs1.Fields("RMK07").Value
					Text137.Text = Rs1.Fields("RMK08").Value
					Text138.Text = Rs1.Fields("RMK09").Value
					Text139.Text = Rs1.Fields("RMK10").Value
					Text140.Text = Rs1.Fields("RMK11").Value
					Text141.Text = Rs1.Fields("RMK12").Value
					Text142.Text = Rs1.Fields("RMK13").Value
					Text143.Text = Rs1.Fields("RMK14").Value
					Text144.Text = Rs1.Fields("RMK15").Value
					Text145.Text = Rs1.Fields("RMK16").Value
					Text146.Text = Rs1.Fields("RMK17").Value
					Text147.Text = Rs1.Fields("RMK18").Value
					Text148.Text = Rs1.Fields("RMK19").Value
					Text149.Text = Rs1.Fields("RMK20").Value
					Text150.Text = Rs1.Fields("RMK21").Value
					Text151.Text = Rs1.Fields("RMK22").Value
					Text152.Text = Rs1.Fields("RMK23").Value
					Text153.Text = Rs1.Fields("RMK24").Value
					Text154.Text = Rs1.Fields("RMK25").Value
					Text155.Text = Rs1.Fields("RMK26").Value
					Text156.Text = Rs1.Fields("RMK27").Value
					Text157.Text = Rs1.Fields("RMK28").Value
					Text158.Text = Rs1.Fields("RMK29").Value
					Text159.Text = Rs1.Fields("RMK30").Value
				Else
					' No "GENERAL" row was found, so all 30 boxes are blanked and no text from an
					' earlier use of this form carries into the new entry.
					For I As Integer = 30 To 59
						Me.Controls("Text1" & I).Text = ""
					Next I
					' Preset text is added only when TutorStatus is "Y" or "X" and FaA000 is "G".
					' In every other case the 30 lines stay empty.
					If TutorStatus = "Y" Or TutorStatus = "X" Then
						If FaA000 = "G" And Para = "FALIST" Then
							Text130.Text = "1.所有產品及包裝都要有 MADE IN TAIWAN 標示"
							Text131.Text = "2.請儘速寄包裝明細以便安排箱號"
							Text132.Text = "3.務請依指示準時交貨"
							Text133.Text = "4."
							Text134.Text = "5."
						End If
					End If
				End If
				
				' The banner spans the top strip of height ScrRate*300. That is exactly the offset
				' where the first remark row begins below, so banner and grid do not overlap
				' vertically.
				LblExp0.Visible = True
				LblExp0.Top = 0
				LblExp0.Left = Me.Left + 0
				LblExp0.Width = ScrRate2 * 8000
				LblExp0.Height = ScrRate * 300
				LblExp0.Text = "該工廠如有特別附註條款, 請於此輸. 輸完後按 PAGEDOWN 鍵存檔 !!"
				' Cmd20 shares the banner's top and height and starts 6800 units into the
				' 8000-wide banner, so it sits over the banner's right end.
				Cmd20.Visible = True
				Cmd20.Top = LblExp0.Top
				Cmd20.Left = Me.Left + ScrRate2 * 6800
				Cmd20.Height = ScrRate * 300
				Cmd20.Width = ScrRate2 * 2500
				Cmd20.ForeColor = System.Drawing.Color.Red
				Cmd20.Font = New System.Drawing.Font("細明體", CSng(FontRate * 9), System.Drawing.FontStyle.Bold)
				' Only the caption depends on Para2 here; "DL" labels the button for deleting and
				' any other value for saving. Nothing in this method saves or deletes.
				If Para2 = "DL" Then
					Cmd20.Text = "或點此按鈕刪除"
				Else
					Cmd20.Text = "或點此按鈕存檔"
				End If
				' Row k = I - 30 is placed at ScrRate*(300 + 225k). For example, with ScrRate = 1,
				' Text130 is at top 300 and Text159 at 300 + 225*29 = 6825, ending at 7050.
				For I As Integer = 30 To 59
					Me.Controls("Label1" & I).Visible = True
					Me.Controls("Label1" & I).Top = ScrRate * 300 + ScrRate * 225 * (I - 30)
					Me.Controls("Label1" & I).Left = Me.Left + ScrRate2 * 0
					Me.Controls("Label1" & I).Width = ScrRate2 * 800
					Me.Controls("Label1" & I).Height = ScrRate * 225
					' The box is placed after its label in the same pass because its Left is
					' computed from the label's Left and Width; reordering these lines would read
					' stale label values.
					Me.Controls("Text1" & I).Visible = True
					Me.Controls("Text1" & I).Top = ScrRate * 300 + ScrRate * 225 * (I - 30)
					' Example: with Me.Left = 0 and ScrRate2 = 1, the label covers 0..800, and the
					' box starts at 0 + 0 + 800 = 800 and runs 8800 wide.
					Me.Controls("Text1" & I).Left = Me.Left + Me.Controls("Label1" & I).Left + Me.Controls("Label1" & I).Width
					Me.Controls("Text1" & I).Width = ScrRate2 * 8800
					Me.Controls("Text1" & I).Height = ScrRate * 225
				Next I
				Label130.Text = "附註 1行"
				Label131.Text = "附註 2行"
				Label132.Text = "附註 3行"
				Label133.Text = "附註 4行"
				Label134.Text = "附註 5行"
				Label135.Text = "附註 6行"
				Label136.Text = "附註 7行"
				Label137.Text = "附註 8行"
				Label138.Text = "附註 9行"
				Label139.Text = "附註10行"
				Label140.Text = "附註11行"
				Label141.Text = "附註12行"
				Label142.Text = "附註13行"
				Label143.Text = "附註14行"
				Label144.Text = "附註15行"
				Label145.Text = "附註16行"
				Label146.Text = "附註17行"
				Label147.Text = "附註18行"
				Label148.Text = "附註19行"
				Label149.Text = "附註20行"
				Label150.Text = "附註21行"
				Label151.Text = "附註22行"
				Label152.Text = "附註23行"
				Label153.Text = "附註24行"
				Label154.Text = "附註25行"
				Label155.Text = "附註26行"
				Label156.Text = "附註27行"
				Label157.Text = "附註28行"
				Label158.Text = "附註29行"
				Label159.Text = "附註30行"
				' MaxLength 75 limits what the user can type per line. TextBox does not apply it
				' to text set in code, so a longer value loaded from Rs1 above is still shown in
				' full.
				Text130.MaxLength = 75
				Text131.MaxLength = 75
				Text132.MaxLength = 75
				Text133.MaxLength = 75
				Text134.MaxLength = 75
				Text135.MaxLength = 75
				Text136.MaxLength = 75
				Text137.MaxLength = 75
				Text138.MaxLength = 75
				Text139.MaxLength = 75
				Text140.MaxLength = 75
				Text141.MaxLength = 75
				Text142.MaxLength = 75
				Text143.MaxLength = 75
				Text144.MaxLength = 75
				Text145.MaxLength = 75
				Text146.MaxLength = 75
				Text147.MaxLength = 75
				Text148.MaxLength = 75
				Text149.MaxLength = 75
				Text150.MaxLength = 75
				Text151.MaxLength = 75
				Text152.MaxLength = 75
				Text153.MaxLength = 75
				Text154.MaxLength = 75
				Text155.MaxLength = 75
				Text156.MaxLength = 75
				Text157.MaxLength = 75
				Text158.MaxLength = 75
				Text159.MaxLength = 75
				' Focus goes to the first line so typing starts at the top of the grid.
				Text130.Focus()
			Else
				' Edit mode for an existing item: same banner and button, but the prompt uses 改
				' (change) instead of 輸 (enter).
				LblExp0.Visible = True
				LblExp0.Top = 0
				LblExp0.Left = Me.Left + 0
				LblExp0.Width = ScrRate2 * 8000
				LblExp0.Height = ScrRate * 300
				LblExp0.Text = "該工廠如有特別附註條款, 請於此改. 輸完後按 PAGEDOWN 鍵存檔 !!"
				Cmd20.Visible = True
				Cmd20.Top = LblExp0.Top
				Cmd20.Left = Me.Left + ScrRate2 * 6800
				Cmd20.Height = ScrRate * 300
				Cmd20.Width = ScrRate2 * 2500
				Cmd20.ForeColor = System.Drawing.Color.Red
				Cmd20.Font = New System.Drawing.Font("細明體", CSng(FontRate * 9), System.Drawing.FontStyle.Bold)
				If Para2 = "DL" Then
					Cmd20.Text = "或點此按鈕刪除"
				Else
					Cmd20.Text = "或點此按鈕存檔"
				End If
				' No Requery or Seek on this path, so these values come from the record Rs1 is
				' currently positioned on; the caller must have moved it there before calling.
				Text130.Text = Rs1.Fields("RMK01").Value
				Text131.Text = Rs1.Fields("RMK02").Value
				Text132.Text = Rs1.Fields("RMK03").Value
				Text133.Text = Rs1.Fields("RMK04").Value
				Text134.Text = Rs1.Fields("RMK05").Value
				Text135.Text = Rs1.Fields("RMK06").Value
				Text136.Text = Rs1.Fields("RMK07").Value
				Text137.Text = Rs1.Fields("RMK08").Value
				Text138.Text = Rs1.Fields("RMK09").Value
				Text139.Text = Rs1.Fields("RMK10").Value
				Text140.Text = Rs1.Fields("RMK11").Value
				Text141.Text = Rs1.Fields("RMK12").Value
				Text142.Text = Rs1.Fields("RMK13").Value
				Text143.Text = Rs1.Fields("RMK14").Value
				Text144.Text = Rs1.Fields("RMK15").Value
				Text145.Text = Rs1.Fields("RMK16").Value
				Text146.Text = Rs1.Fields("RMK17").Value
				Text147.Text = Rs1.Fields("RMK18").Value
				Text148.Text = Rs1.Fields("RMK19").Value
				Text149.Text = Rs1.Fields("RMK20").Value
				Text150.Text = Rs1.Fields("RMK21").Value
				Text151.Text = Rs1.Fields("RMK22").Value
				Text152.Text = Rs1.Fields("RMK23").Value
				Text153.Text = Rs1.Fields("RMK24").Value
				Text154.Text = Rs1.Fields("RMK25").Value
				Text155.Text = Rs1.Fields("RMK26").Value
				Text156.Text = Rs1.Fields("RMK27").Value
				Text157.Text = Rs1.Fields("RMK28").Value
				Text158.Text = Rs1.Fields("RMK29").Value
				Text159.Text = Rs1.Fields("RMK30").Value
				' Same row layout as the new-item path: row k = I - 30 at top ScrRate*(300 +
				' 225k), label width 800 and box width 8800 in ScrRate2 units.
				For I As Integer = 30 To 59
					Me.Controls("Label1" & I).Visible = True
					Me.Controls("Label1" & I).Top = ScrRate * 300 + ScrRate * 225 * (I - 30)
					Me.Controls("Label1" & I).Left = Me.Left + ScrRate2 * 0
					Me.Controls("Label1" & I).Width = ScrRate2 * 800
					Me.Controls("Label1" & I).Height = ScrRate * 225
					Me.Controls("Text1" & I).Visible = True
					Me.Controls("Text1" & I).Top = ScrRate * 300 + ScrRate * 225 * (I - 30)
					Me.Controls("Text1" & I).Left = Me.Left + Me.Controls("Label1" & I).Left + Me.Controls("Label1" & I).Width
					Me.Controls("Text1" & I).Width = ScrRate2 * 8800
					Me.Controls("Text1" & I).Height = ScrRate * 225
				Next I
				' Captions are reset on every call, so they read the same whichever mode last drew
				' the grid.
				Label130.Text = "附註 1行"
				Label131.Text = "附註 2行"
				Label132.Text = "附註 3行"
				Label133.Text = "附註 4行"
				Label134.Text = "附註 5行"
				Label135.Text = "附註 6行"
				Label136.Text = "附註 7行"
				Label137.Text = "附註 8行"
				Label138.Text = "附註 9行"
				Label139.Text = "附註10行"
				Label140.Text = "附註11行"
				Label141.Text = "附註12行"
				Label142.Text = "附註13行"
				Label143.Text = "附註14行"
				Label144.Text = "附註15行"
				Label145.Text = "附註16行"
				Label146.Text = "附註17行"
				Label147.Text = "附註18行"
				Label148.Text = "附註19行"
				Label149.Text = "附註20行"
				Label150.Text = "附註21行"
				Label151.Text = "附註22行"
				Label152.Text = "附註23行"
				Label153.Text = "附註24行"
				Label154.Text = "附註25行"
				Label155.Text = "附註26行"
				Label156.Text = "附註27行"
				Label157.Text = "附註28行"
				Label158.Text = "附註29行"
				Label159.Text = "附註30行"
				' The 75-character limit is applied again here because this branch sets up the
				' grid independently of the new-item branch.
				Text130.MaxLength = 75
				Text131.MaxLength = 75
				Text132.MaxLength = 75
				Text133.MaxLength = 75
				Text134.MaxLength = 75
				Text135.MaxLength = 75
				Text136.MaxLength = 75
				Text137.MaxLength = 75
				Text138.MaxLength = 75
				Text139.MaxLength = 75
				Text140.MaxLength = 75
				Text141.MaxLength = 75
				Text142.MaxLength = 75
				Text143.MaxLength = 75
				Text144.MaxLength = 75
				Text145.MaxLength = 75
				Text146.MaxLength = 75
				Text147.MaxLength = 75
				Text148.MaxLength = 75
				Text149.MaxLength = 75
				Text150.MaxLength = 75
				Text151.MaxLength = 75
				Text152.MaxLength = 75
				Text153.MaxLength = 75
				Text154.MaxLength = 75
				Text155.MaxLength = 75
				Text156.MaxLength = 75
				Text157.MaxLength = 75
				Text158.MaxLength = 75
				Text159.MaxLength = 75
				Text130.Focus()
			End If
		End If
		' Same flow for the customer list, shifted to controls 140–169. Controls 140–159 are also
		' used by the FALIST layout, so both paths reset their font, text and position here.
		If Para = "CSLIST" Then
			' I = 40..69 reaches Text140..Text169, which are the 30 boxes used only by this path.
			For I As Integer = 40 To 69
				Me.Controls("Text1" & I).Font = New System.Drawing.Font("標楷體", FontRate * 8)
			Next I
			If NewItem = "Y" Then               '新增時將之前訂單所用的 REMARK 放至這張新訂單
				Rs1.Requery()
				' This path seeks "GENERAL" on the "SNME" index rather than "CODE"; a missing row
				' again leaves Rs1 at EOF.
				Rs1.Index = "SNME"
				Rs1.Seek("GENERAL", ADODB.SeekEnum.adSeekFirstEQ)
				If Not Rs1.EOF Then
					' RMK01 goes to Text140 and RMK30 to Text169: the same 30 fields, shifted by
					' ten controls compared with the FALIST path.
					Text140.Text = Rs1.Fields("RMK01").Value
					Text141.Text = Rs1.Fields("RMK02").Value
					Text142.Text = Rs1.Fields("RMK03").Value
					Text143.Text = Rs1.Fields("RMK04").Value
					Text144.Text = Rs1.Fields("RMK05").Value
					Text145.Text = Rs1.Fields("RMK06").Value
					Text146.Text = Rs1.Fields("RMK07").Value
					Text147.Text = Rs1.Fields("RMK08").Value
					Text148.Text = Rs1.Fields("RMK09").Value
					Text149.Text = Rs1.Fields("RMK10").Value
					Text150.Text = Rs1.Fields("RMK11").Value
					Text151.Text = Rs1.Fields("RMK12").Value
					Text152.Text = Rs1.Fields("RMK13").Value
					Text153.Text = Rs1.Fields("RMK14").Value
					Text154.Text = Rs1.Fields("RMK15").Value
					Text155.Text = Rs1.Fields("RMK16").Value
					Text156.Text = Rs1.Fields("RMK17").Value
					Text157.Text = Rs1.Fields("RMK18").Value
					Text158.Text = Rs1.Fields("RMK19").Value
					Text159.Text = Rs1.Fields("RMK20").Value
					Text160.Text = Rs1.Fields("RMK21").Value
					Text161.Text = Rs1.Fields("RMK22").Value
					Text162.Text = Rs1.Fields("RMK23").Value
					Text163.Text = Rs1.Fields("RMK24").Value
					Text164.Text = Rs1.Fields("RMK25").Value
					Text165.Text = Rs1.Fields("RMK26").Value
					Text166.Text = Rs1.Fields("RMK27").Value
					Text167.Text = Rs1.Fields("RMK28").Value
					Text168.Text = Rs1.Fields("RMK29").Value
					Text169.Text = Rs1.Fields("RMK30").Value
				Else
					' Unlike the FALIST path, a missing "GENERAL" row here only clears the lines;
					' no preset text is added for any TutorStatus.
					For I As Integer = 40 To 69
						Me.Controls("Text1" & I).Text = ""
					Next I
				End If
				LblExp0.Visible = True
				LblExp0.Top = 0
				LblExp0.Left = Me.Left + 0
				LblExp0.Width = ScrRate2 * 8000
				LblExp0.Height = ScrRate * 300
				' The prompt names the customer (客戶) rather than the factory (工廠); the banner
				' geometry is the same as in the FALIST path.
				LblExp0.Text = "該客戶如有特別附註條款, 請於此輸. 輸完後按 PAGEDOWN 鍵存檔 !!"
				Cmd20.Visible = True
				Cmd20.Top = LblExp0.Top
				Cmd20.Left = Me.Left + ScrRate2 * 6800
				Cmd20.Height = ScrRate * 300
				Cmd20.Width = ScrRate2 * 2500
				Cmd20.ForeColor = System.Drawing.Color.Red
				Cmd20.Font = New System.Drawing.Font("細明體", CSng(FontRate * 9), System.Drawing.FontStyle.Bold)
				If Para2 = "DL" Then
					Cmd20.Text = "或點此按鈕刪除"
				Else
					Cmd20.Text = "或點此按鈕存檔"
				End If
				' The offset is I - 40 so that Text140 still lands on the first row at
				' ScrRate*300. For example, Text169 is at row 29, top ScrRate*6825.
				For I As Integer = 40 To 69
					Me.Controls("Label1" & I).Visible = True
					Me.Controls("Label1" & I).Top = ScrRate * 300 + ScrRate * 225 * (I - 40)
					Me.Controls("Label1" & I).Left = Me.Left + ScrRate2 * 0
					Me.Controls("Label1" & I).Width = ScrRate2 * 800
					Me.Controls("Label1" & I).Height = ScrRate * 225
					Me.Controls("Text1" & I).Visible = True
					Me.Controls("Text1" & I).Top = ScrRate * 300 + ScrRate * 225 * (I - 40)
					' As above, the box's Left reads the label's freshly set Left and Width, so
					' labels must be positioned first in each iteration.
					Me.Controls("Text1" & I).Left = Me.Left + Me.Controls("Label1" & I).Left + Me.Controls("Label1" & I).Width
					Me.Controls("Text1" & I).Width = ScrRate2 * 8800
					Me.Controls("Text1" & I).Height = ScrRate * 225
				Next I
				Label140.Text = "附註 1行"
				Label141.Text = "附註 2行"
				Label142.Text = "附註 3行"
				Label143.Text = "附註 4行"
				Label144.Text = "附註 5行"
				Label145.Text = "附註 6行"
				Label146.Text = "附註 7行"
				Label147.Text = "附註 8行"
				Label148.Text = "附註 9行"
				Label149.Text = "附註10行"
				Label150.Text = "附註11行"
				Label151.Text = "附註12行"
				Label152.Text = "附註13行"
				Label153.Text = "附註14行"
				Label154.Text = "附註15行"
				Label155.Text = "附註16行"
				Label156.Text = "附註17行"
				Label157.Text = "附註18行"
				Label158.Text = "附註19行"
				Label159.Text = "附註20行"
				Label160.Text = "附註21行"
				Label161.Text = "附註22行"
				Label162.Text = "附註23行"
				Label163.Text = "附註24行"
				Label164.Text = "附註25行"
				Label165.Text = "附註26行"
				Label166.Text = "附註27行"
				Label167.Text = "附註28行"
				Label168.Text = "附註29行"
				Label169.Text = "附註30行"
				' Every one of the 30 boxes gets the same 75-character typing limit.
				Text140.MaxLength = 75
				Text141.MaxLength = 75
				Text142.MaxLength = 75
				Text143.MaxLength = 75
				Text144.MaxLength = 75
				Text145.MaxLength = 75
				Text146.MaxLength = 75
				Text147.MaxLength = 75
				Text148.MaxLength = 75
				Text149.MaxLength = 75
				Text150.MaxLength = 75
				Text151.MaxLength = 75
				Text152.MaxLength = 75
				Text153.MaxLength = 75
				Text154.MaxLength = 75
				Text155.MaxLength = 75
				Text156.MaxLength = 75
				Text157.MaxLength = 75
				Text158.MaxLength = 75
				Text159.MaxLength = 75
				Text160.MaxLength = 75
				Text161.MaxLength = 75
				Text162.MaxLength = 75
				Text163.MaxLength = 75
				Text164.MaxLength = 75
				Text165.MaxLength = 75
				Text166.MaxLength = 75
				Text167.MaxLength = 75
				Text168.MaxLength = 75
				Text169.MaxLength = 75
				' Text140 is the first row in this layout.
				Text140.Focus()
			Else
				LblExp0.Visible = True
				LblExp0.Top = 0
				LblExp0.Left = Me.Left + 0
				LblExp0.Width = ScrRate2 * 8000
				LblExp0.Height = ScrRate * 300
				' Edit prompt for the customer list; the button caption again follows Para2.
				LblExp0.Text = "該客戶如有特別附註條款, 請於此改. 輸完後按 PAGEDOWN 鍵存檔 !!"
				Cmd20.Visible = True
				Cmd20.Top = LblExp0.Top
				Cmd20.Left = Me.Left + ScrRate2 * 6800
				Cmd20.Height = ScrRate * 300
				Cmd20.Width = ScrRate2 * 2500
				Cmd20.ForeColor = System.Drawing.Color.Red
				Cmd20.Font = New System.Drawing.Font("細明體", CSng(FontRate * 9), System.Drawing.FontStyle.Bold)
				If Para2 = "DL" Then
					Cmd20.Text = "或點此按鈕刪除"
				Else
					Cmd20.Text = "或點此按鈕存檔"
				End If
				' As in the FALIST edit path, Rs1 is read at its current position without any
				' lookup.
				Text140.Text = Rs1.Fields("RMK01").Value
				Text141.Text = Rs1.Fields("RMK02").Value
				Text142.Text = Rs1.Fields("RMK03").Value
				Text143.Text = Rs1.Fields("RMK04").Value
				Text144.Text = Rs1.Fields("RMK05").Value
				Text145.Text = Rs1.Fields("RMK06").Value
				Text146.Text = Rs1.Fields("RMK07").Value
				Text147.Text = Rs1.Fields("RMK08").Value
				Text148.Text = Rs1.Fields("RMK09").Value
				Text149.Text = Rs1.Fields("RMK10").Value
				Text150.Text = Rs1.Fields("RMK11").Value
				Text151.Text = Rs1.Fields("RMK12").Value
				Text152.Text = Rs1.Fields("RMK13").Value
				Text153.Text = Rs1.Fields("RMK14").Value
				Text154.Text = Rs1.Fields("RMK15").Value
				Text155.Text = Rs1.Fields("RMK16").Value
				Text156.Text = Rs1.Fields("RMK17").Value
				Text157.Text = Rs1.Fields("RMK18").Value
				Text158.Text = Rs1.Fields("RMK19").Value
				Text159.Text = Rs1.Fields("RMK20").Value
				Text160.Text = Rs1.Fields("RMK21").Value
				Text161.Text = Rs1.Fields("RMK22").Value
				Text162.Text = Rs1.Fields("RMK23").Value
				Text163.Text = Rs1.Fields("RMK24").Value
				Text164.Text = Rs1.Fields("RMK25").Value
				Text165.Text = Rs1.Fields("RMK26").Value
				Text166.Text = Rs1.Fields("RMK27").Value
				Text167.Text = Rs1.Fields("RMK28").Value
				Text168.Text = Rs1.Fields("RMK29").Value
				Text169.Text = Rs1.Fields("RMK30").Value
				For I As Integer = 40 To 69
					Me.Controls("Label1" & I).Visible = True
					' Same geometry as the new-item customer layout: row k = I - 40.
					Me.Controls("Label1" & I).Top = ScrRate * 300 + ScrRate * 225 * (I - 40)
					Me.Controls("Label1" & I).Left = Me.Left + ScrRate2 * 0
					Me.Controls("Label1" & I).Width = ScrRate2 * 800
					Me.Controls("Label1" & I).Height = ScrRate * 225
					Me.Controls("Text1" & I).Visible = True
					Me.Controls("Text1" & I).Top = ScrRate * 300 + ScrRate * 225 * (I - 40)
					Me.Controls("Text1" & I).Left = Me.Left + Me.Controls("Label1" & I).Left + Me.Controls("Label1" & I).Width
					Me.Controls("Text1" & I).Width = ScrRate2 * 8800
					Me.Controls("Text1" & I).Height = ScrRate * 225
				Next I
				Label140.Text = "附註 1行"
				Label141.Text = "附註 2行"
				Label142.Text = "附註 3行"
				Label143.Text = "附註 4行"
				Label144.Text = "附註 5行"
				Label145.Text = "附註 6行"
				Label146.Text = "附註 7行"
				Label147.Text = "附註 8行"
				Label148.Text = "附註 9行"
				Label149.Text = "附註10行"
				Label150.Text = "附註11行"
				Label151.Text = "附註12行"
				Label152.Text = "附註13行"
				Label153.Text = "附註14行"
				Label154.Text = "附註15行"
				Label155.Text = "附註16行"
				Label156.Text = "附註17行"
				Label157.Text = "附註18行"
				Label158.Text = "附註19行"
				Label159.Text = "附註20行"
				Label160.Text = "附註21行"
				Label161.Text = "附註22行"
				Label162.Text = "附註23行"
				Label163.Text = "附註24行"
				Label164.Text = "附註25行"
				Label165.Text = "附註26行"
				Label166.Text = "附註27行"
				Label167.Text = "附註28行"
				Label168.Text = "附註29行"
				Label169.Text = "附註30行"
				' Text160..Text169 are listed before Text140..Text159 here, but all 30 boxes end
				' with MaxLength 75, so the order has no effect.
				Text160.MaxLength = 75
				Text161.MaxLength = 75
				Text162.MaxLength = 75
				Text163.MaxLength = 75
				Text164.MaxLength = 75
				Text165.MaxLength = 75
				Text166.MaxLength = 75
				Text167.MaxLength = 75
				Text168.MaxLength = 75
				Text169.MaxLength = 75
				Text140.MaxLength = 75
				Text141.MaxLength = 75
				Text142.MaxLength = 75
				Text143.MaxLength = 75
				Text144.MaxLength = 75
				Text145.MaxLength = 75
				Text146.MaxLength = 75
				Text147.MaxLength = 75
				Text148.MaxLength = 75
				Text149.MaxLength = 75
				Text150.MaxLength = 75
				Text151.MaxLength = 75
				Text152.MaxLength = 75
				Text153.MaxLength = 75
				Text154.MaxLength = 75
				Text155.MaxLength = 75
				Text156.MaxLength = 75
				Text157.MaxLength = 75
				Text158.MaxLength = 75
				Text159.MaxLength = 75
				' Editing starts at the first customer remark line.
				Text140.Focus()
			End If
		End If
	End Sub
End Class
