' Puts a large, fixed set of the form's controls into one hidden baseline. Each control ends
' invisible, at TabIndex 0, with its font rebuilt at 9 points times FontRate. A single loop from 0
' to 110 reaches numbered control families by building names such as "Text2" & e, and each family
' is gated by its own upper bound. The statements after the loop give the same treatment to singly
' named buttons, frames, options, grids and the spinner. FormBgn decides whether captions and
' entered text are also blanked, and every control this method touches has to be made visible
' again afterwards if it is meant to be seen.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports ADODB
Partial Public Class ExpPiQtStm2
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Lookups use ControlCollection's string indexer, which only matches direct children of that
	''' collection, so controls inside Panel4 or a frame are reached through that container and not
	''' through Me.Controls. The indexer returns Nothing for an unknown name, so every composed name
	''' in each family's range must exist. Otherwise the next property access throws a
	''' NullReferenceException and the rest of the reset is skipped.
	''' </summary>
	Public Sub ControlHide()
		Dim e As Integer
		' The limit 110 is the largest family bound, and the If blocks below filter out the
		' smaller families. Names are the prefix plus the index without padding, so e = 7 gives
		' "Cmd07" and e = 10 gives "Cmd010". Designer names must follow exactly that pattern.
		For e = 0 To 110
			If e <= 10 Then
				' With Option Strict Off, the product 9 * FontRate is narrowed without a cast to
				' the Single the Font constructor expects; for example, FontRate 1.25 yields an
				' 11.25-point font. A new Font object is created for every control on every call.
				Me.Controls("Cmd0" & e).Font = New System.Drawing.Font("細明體", 9 * FontRate)
				Me.Controls("Cmd0" & e).Visible = False
				Me.Controls("Cmd0" & e).TabIndex = 0
				' TabStop is cleared only for the Cmd0, Label1, Text1 and Text4 families. The
				' other families just get TabIndex 0 and keep whatever TabStop setting they
				' already had.
				Me.Controls("Cmd0" & e).TabStop = False
				' Text is wiped only when FormBgn is exactly "Y". On any other value the captions
				' from the previous use survive and reappear once the control is shown again.
				If FormBgn = "Y" Then Me.Controls("Cmd0" & e).Text = ""
			End If
			
			If e <= 20 Then
				Me.Controls("Cmd1" & e).Font = New System.Drawing.Font("細明體", 9 * FontRate)
				Me.Controls("Cmd1" & e).Visible = False
				Me.Controls("Cmd1" & e).TabIndex = 0
				' Colors go back to the system defaults only for this family, so any highlight
				' applied to a Cmd1 button is removed here while other buttons keep their colors.
				Me.Controls("Cmd1" & e).BackColor = System.Drawing.SystemColors.Control
				Me.Controls("Cmd1" & e).ForeColor = System.Drawing.SystemColors.ControlText
				If FormBgn = "Y" Then Me.Controls("Cmd1" & e).Text = ""
			End If
			If e <= 5 Then
				Me.Controls("Cmd2" & e).Font = New System.Drawing.Font("細明體", 9 * FontRate)
				Me.Controls("Cmd2" & e).Visible = False
				Me.Controls("Cmd2" & e).TabIndex = 0
				If FormBgn = "Y" Then Me.Controls("Cmd2" & e).Text = ""
				
				' LblNbr shares the 0 to 5 range with Cmd2, so both families are reset in one
				' block.
				Me.Controls("LblNbr" & e).Font = New System.Drawing.Font("細明體", 9 * FontRate)
				Me.Controls("LblNbr" & e).Visible = False
				Me.Controls("LblNbr" & e).TabIndex = 0
				If FormBgn = "Y" Then Me.Controls("LblNbr" & e).Text = ""
			End If
			If e <= 5 Then
				Me.Controls("TxtNbr" & e).Font = New System.Drawing.Font("細明體", 9 * FontRate)
				Me.Controls("TxtNbr" & e).Visible = False
				Me.Controls("TxtNbr" & e).TabIndex = 0
				If FormBgn = "Y" Then Me.Controls("TxtNbr" & e).Text = ""
			End If
			
			If e <= 20 Then
				Me.Controls("LblExp" & e).Font = New System.Drawing.Font("細明體", 9 * FontRate)
				Me.Controls("LblExp" & e).Visible = False
				Me.Controls("LblExp" & e).TabIndex = 0
				' LblExp is the only label family forced to blue text here, and the color is
				' applied on every call whatever FormBgn holds.
				Me.Controls("LblExp" & e).ForeColor = System.Drawing.Color.Blue
				If FormBgn = "Y" Then Me.Controls("LblExp" & e).Text = ""
			End If
			
			' CmdOdQtSt only spans indexes 0 to 3, the smallest command-button family in the loop.
			If e <= 3 Then
				Me.Controls("CmdOdQtSt" & e).Font = New System.Drawing.Font("細明體", 9 * FontRate)
				Me.Controls("CmdOdQtSt" & e).Visible = False
				Me.Controls("CmdOdQtSt" & e).TabIndex = 0
				If FormBgn = "Y" Then Me.Controls("CmdOdQtSt" & e).Text = ""
			End If
			
			' These numbered CmdReturn0 to CmdReturn5 buttons are separate controls from the
			' singly named CmdReturn reset after the loop.
			If e <= 5 Then
				Me.Controls("CmdReturn" & e).Font = New System.Drawing.Font("細明體", 9 * FontRate)
				Me.Controls("CmdReturn" & e).Visible = False
				Me.Controls("CmdReturn" & e).TabIndex = 0
				If FormBgn = "Y" Then Me.Controls("CmdReturn" & e).Text = ""
			End If
			
			' Inside the loop e never exceeds 110, so this test and the matching ones for
			' Text1/Text4, Label4 and Text8 are always true. Those families span all 111 indexes,
			' 0 to 110.
			If e <= 110 Then 
				Me.Controls("Label1" & e).Font = New System.Drawing.Font("細明體", 9 * FontRate)
				Me.Controls("Label1" & e).Visible = False
				Me.Controls("Label1" & e).TabIndex = 0
				Me.Controls("Label1" & e).TabStop = False
				If FormBgn = "Y" Then Me.Controls("Label1" & e).Text = ""
			End If
			
			If e <= 40 Then
				Me.Controls("Label3" & e).Font = New System.Drawing.Font("細明體", 9 * FontRate)
				Me.Controls("Label3" & e).Visible = False
				Me.Controls("Label3" & e).TabIndex = 0
				If FormBgn = "Y" Then Me.Controls("Label3" & e).Text = ""
			End If
			
			If e <= 110 Then 
				Me.Controls("Text1" & e).Font = New System.Drawing.Font("細明體", 9 * FontRate)
				Me.Controls("Text1" & e).Visible = False
				Me.Controls("Text1" & e).TabIndex = 0
				Me.Controls("Text1" & e).TabStop = False
				' Text4 and Label4 live inside Panel4, so they are looked up in Panel4.Controls.
				' They use the same index e as Text1, which keeps the two sets of 111 boxes
				' paired.
				Panel4.Controls("Text4" & e).Font = New System.Drawing.Font("細明體", 9 * FontRate)
				Panel4.Controls("Text4" & e).Visible = False
				Panel4.Controls("Text4" & e).TabIndex = 0
				Panel4.Controls("Text4" & e).TabStop = False
				If FormBgn = "Y" Then
					Me.Controls("Text1" & e).Text = ""
					Panel4.Controls("Text4" & e).Text = ""
				End If
			End If
			
			If e <= 110 Then 
				Panel4.Controls("Label4" & e).Font = New System.Drawing.Font("細明體", 9 * FontRate)
				Panel4.Controls("Label4" & e).Visible = False
				Panel4.Controls("Label4" & e).TabIndex = 0
				If FormBgn = "Y" Then Panel4.Controls("Label4" & e).Text = ""
			End If
			
			If e <= 10 Then
				Me.Controls("Label5" & e).Font = New System.Drawing.Font("細明體", 9 * FontRate)
				Me.Controls("Label5" & e).Visible = False
				Me.Controls("Label5" & e).TabIndex = 0
				If FormBgn = "Y" Then Me.Controls("Label5" & e).Text = ""
			End If

            ' Label2 and Text2 share the 0 to 50 range and are reset together.
            If e <= 50 Then
                Me.Controls("Label2" & e).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                Me.Controls("Label2" & e).Visible = False
                Me.Controls("Label2" & e).TabIndex = 0
                If FormBgn = "Y" Then Me.Controls("Label2" & e).Text = ""

                Me.Controls("Text2" & e).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                Me.Controls("Text2" & e).Visible = False
                Me.Controls("Text2" & e).TabIndex = 0
                If FormBgn = "Y" Then Me.Controls("Text2" & e).Text = ""
            End If

            If e <= 40 Then
                Me.Controls("Text3" & e).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                Me.Controls("Text3" & e).Visible = False
                Me.Controls("Text3" & e).TabIndex = 0
                If FormBgn = "Y" Then Me.Controls("Text3" & e).Text = ""
            End If

            ' Text5, Text6 and Text7 stop at 20, 25 and 30 respectively, so for e = 26 only Text7
            ' among these three is touched.
            If e <= 20 Then
                Me.Controls("Text5" & e).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                Me.Controls("Text5" & e).Visible = False
                Me.Controls("Text5" & e).TabIndex = 0
                If FormBgn = "Y" Then Me.Controls("Text5" & e).Text = ""
            End If

            If e <= 25 Then
                Me.Controls("Text6" & e).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                Me.Controls("Text6" & e).Visible = False
                Me.Controls("Text6" & e).TabIndex = 0
                If FormBgn = "Y" Then Me.Controls("Text6" & e).Text = ""
            End If

            If e <= 30 Then
                Me.Controls("Text7" & e).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                Me.Controls("Text7" & e).Visible = False
                Me.Controls("Text7" & e).TabIndex = 0
                If FormBgn = "Y" Then Me.Controls("Text7" & e).Text = ""
            End If

            If e <= 110 Then
                Me.Controls("Text8" & e).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                Me.Controls("Text8" & e).Visible = False
                Me.Controls("Text8" & e).TabIndex = 0
                If FormBgn = "Y" Then Me.Controls("Text8" & e).Text = ""
            End If

            If e <= 5 Then
                ' Option buttons in frames are looked up through their frame. OptWord gets only
                ' font and visibility, so its TabIndex is left as it was. No option family has its
                ' Text cleared, even when FormBgn is "Y".
                FramWord.Controls("OptWord" & e).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                FramWord.Controls("OptWord" & e).Visible = False
            End If

            If e <= 4 Then

                ' OptDocKind 0 to 4 is handled here and again in the 0 to 20 block further down,
                ' so those first five indexes receive identical settings twice. The later block
                ' alone covers 5 to 20.
                FramDocKind.Controls("OptDocKind" & e).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                FramDocKind.Controls("OptDocKind" & e).Visible = False
                FramDocKind.Controls("OptDocKind" & e).TabIndex = 0


                FramDci.Controls("OptDci" & e).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                FramDci.Controls("OptDci" & e).Visible = False
                FramDci.Controls("OptDci" & e).TabIndex = 0

                FramIndex.Controls("OptIndex" & e).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                FramIndex.Controls("OptIndex" & e).Visible = False
                FramIndex.Controls("OptIndex" & e).TabIndex = 0

            End If

            ' OptDes runs from 0 to 3, one fewer than the OptDci and OptIndex families above.
            If e <= 3 Then

                FramDes.Controls("OptDes" & e).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                FramDes.Controls("OptDes" & e).Visible = False
                FramDes.Controls("OptDes" & e).TabIndex = 0

            End If

            If e <= 2 Then

                FramPage.Controls("OptPage" & e).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                FramPage.Controls("OptPage" & e).Visible = False
                FramPage.Controls("OptPage" & e).TabIndex = 0

                FramPrtKind.Controls("OptPrtKind" & e).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                FramPrtKind.Controls("OptPrtKind" & e).Visible = False
                FramPrtKind.Controls("OptPrtKind" & e).TabIndex = 0

                FramPiCsRec.Controls("OptPSRec" & e).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                FramPiCsRec.Controls("OptPSRec" & e).Visible = False
                FramPiCsRec.Controls("OptPSRec" & e).TabIndex = 0

            End If

            ' These four families are numbered from 1, so e = 0 is excluded. Only e = 1 and e = 2
            ' are looked up, for example "OptBnd1" and "OptBnd2".
            If e > 0 And e <= 2 Then

                FramBnd.Controls("OptBnd" & e).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                FramBnd.Controls("OptBnd" & e).Visible = False
                FramBnd.Controls("OptBnd" & e).TabIndex = 0


                FramOmk.Controls("OptOmk" & e).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                FramOmk.Controls("OptOmk" & e).Visible = False
                FramOmk.Controls("OptOmk" & e).TabIndex = 0

                FrameAcnt.Controls("OptAcnt" & e).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                FrameAcnt.Controls("OptAcnt" & e).Visible = False
                FrameAcnt.Controls("OptAcnt" & e).TabIndex = 0
                FrameStk.Controls("OptStk" & e).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                FrameStk.Controls("OptStk" & e).Visible = False
                FrameStk.Controls("OptStk" & e).TabIndex = 0

            End If

            ' These families only have indexes 0 and 1. CmdMea is a top-level button, so it is
            ' looked up in Me.Controls, unlike the option buttons beside it.
            If e <= 1 Then
                FramPaper.Controls("OptPaper" & e).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                FramPaper.Controls("OptPaper" & e).Visible = False
                FramPaper.Controls("OptPaper" & e).TabIndex = 0

                FramSign.Controls("OptSign" & e).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                FramSign.Controls("OptSign" & e).Visible = False
                FramSign.Controls("OptSign" & e).TabIndex = 0

                FramVer.Controls("OptVer" & e).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                FramVer.Controls("OptVer" & e).Visible = False
                FramVer.Controls("OptVer" & e).TabIndex = 0

                Me.Controls("CmdMea" & e).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                Me.Controls("CmdMea" & e).Visible = False
                Me.Controls("CmdMea" & e).TabIndex = 0
            End If

            If e <= 10 Then
                FramDept.Controls("OptDpt" & e).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                FramDept.Controls("OptDpt" & e).Visible = False
                FramDept.Controls("OptDpt" & e).TabIndex = 0
                ' The nested test narrows OptItem to 0 to 8, while OptDpt in the same block runs 0
                ' to 10.
                If e <= 8 Then
                    FrameItemType.Controls("OptItem" & e).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                    FrameItemType.Controls("OptItem" & e).Visible = False
                    FrameItemType.Controls("OptItem" & e).TabIndex = 0
                End If
            End If
            If e <= 20 Then

                FramNbr.Controls("OptNbr" & e).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                FramNbr.Controls("OptNbr" & e).Visible = False
                FramNbr.Controls("OptNbr" & e).TabIndex = 0


                FramDocKind.Controls("OptDocKind" & e).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                FramDocKind.Controls("OptDocKind" & e).Visible = False
                FramDocKind.Controls("OptDocKind" & e).TabIndex = 0

            End If

        Next e

        ' Panel4 itself is hidden only after its children were hidden one by one in the loop.
        ' Showing Panel4 again later therefore does not reveal any Text4 or Label4 box until that
        ' box is shown too.
        Panel4.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        Panel4.Visible = False

        ' Singly named controls follow the same font, visibility and tab-index pattern, but none
        ' of them has its Text cleared, whatever FormBgn holds.
        CmdPrt.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        CmdPrt.Visible = False
        CmdPrt.TabIndex = 0

        CmdPrtA.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        CmdPrtA.Visible = False
        CmdPrtA.TabIndex = 0

        CmdDocKind.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        CmdDocKind.Visible = False
        CmdDocKind.TabIndex = 0

        CmdSave.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        CmdSave.Visible = False
        CmdSave.TabIndex = 0

        CmdDo.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        CmdDo.Visible = False
        CmdDo.TabIndex = 0

        CmdEnd.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        CmdEnd.Visible = False
        CmdEnd.TabIndex = 0

        CmdEsc.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        CmdEsc.Visible = False
        CmdEsc.TabIndex = 0

        CmdHiLowRtn.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        CmdHiLowRtn.Visible = False
        CmdHiLowRtn.TabIndex = 0

        CmdJalrinex.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        CmdJalrinex.Visible = False
        CmdJalrinex.TabIndex = 0

        CmdPiOdr.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        CmdPiOdr.Visible = False
        CmdPiOdr.TabIndex = 0

        CmdToWord.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        CmdToWord.Visible = False
        CmdToWord.TabIndex = 0

        ChkToDbs.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        ChkToDbs.Visible = False
        ChkToDbs.TabIndex = 0

        ChkToDes.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        ChkToDes.Visible = False
        ChkToDes.TabIndex = 0

        CmdPict.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        CmdPict.Visible = False
        CmdPict.TabIndex = 0

        CmdItmCsRec.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        CmdItmCsRec.Visible = False
        CmdItmCsRec.TabIndex = 0

        CmdPrtSend.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        CmdPrtSend.Visible = False
        CmdPrtSend.TabIndex = 0

        CmdPrtMore.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        CmdPrtMore.Visible = False
        CmdPrtMore.TabIndex = 0

        CmdReturn.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        CmdReturn.Visible = False
        CmdReturn.TabIndex = 0

        ' CmdSameNo0 and CmdSameNo1 are hidden before and after their font is set; the end state
        ' is the same as a single assignment.
        CmdSameNo0.Visible = False

        CmdSameNo0.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        CmdSameNo0.Visible = False
        CmdSameNo0.TabIndex = 0

        CmdSameNo1.Visible = False
        CmdSameNo1.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        CmdSameNo1.Visible = False
        CmdSameNo1.TabIndex = 0

        CmdAray0.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        CmdAray0.Visible = False
        CmdAray0.TabIndex = 0

        CmdAray1.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        CmdAray1.Visible = False
        CmdAray1.TabIndex = 0

        CmdAray2.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        CmdAray2.Visible = False
        CmdAray2.TabIndex = 0

        ' Frames are hidden after their option buttons were already hidden in the loop, so making
        ' a frame visible later does not bring its options back on its own.
        FramBnd.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        FramBnd.Visible = False
        FramBnd.TabIndex = 0

        FramDci.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        FramDci.Visible = False
        FramDci.TabIndex = 0

        FramDes.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        FramDes.Visible = False
        FramDes.TabIndex = 0

        FramKind.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        FramKind.Visible = False
        FramKind.TabIndex = 0

        FramNbr.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        FramNbr.Visible = False
        FramNbr.TabIndex = 0

        FramIndex.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        FramIndex.Visible = False
        FramIndex.TabIndex = 0

        FramOmk.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        FramOmk.Visible = False
        FramOmk.TabIndex = 0

        FramPage.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        FramPage.Visible = False
        FramPage.TabIndex = 0

        FramPaper.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        FramPaper.Visible = False
        FramPaper.TabIndex = 0

        FramDocKind.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        FramDocKind.Visible = False
        FramDocKind.TabIndex = 0

        FramSign.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        FramSign.Visible = False
        FramSign.TabIndex = 0

        FrameAcnt.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        FrameAcnt.Visible = False
        FrameAcnt.TabIndex = 0

        FrameStk.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        FrameStk.Visible = False
        FrameStk.TabIndex = 0

        FramVer.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        FramVer.Visible = False
        FramVer.TabIndex = 0

        FramWord.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        FramWord.Visible = False
        FramWord.TabIndex = 0

        FramPrtKind.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        FramPrtKind.Visible = False
        FramPrtKind.TabIndex = 0

        FramPiCsRec.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        FramPiCsRec.Visible = False
        FramPiCsRec.TabIndex = 0

        FramDept.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        FramDept.Visible = False
        FramDept.TabIndex = 0

        FrameStdPk.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        FrameStdPk.Visible = False
        FrameStdPk.TabIndex = 0

        ' OptStdPk and OptNoStd have their own Visible cleared, separately from FrameStdPk, so
        ' each must be shown explicitly when the frame is used again.
        OptStdPk.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        OptStdPk.Visible = False
        OptStdPk.TabIndex = 0

        OptNoStd.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        OptNoStd.Visible = False
        OptNoStd.TabIndex = 0

        FrameDelivery.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        FrameDelivery.Visible = False
        FrameDelivery.TabIndex = 0

        OptFcty.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        OptFcty.Visible = False
        OptFcty.TabIndex = 0

        OptWhouse.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        OptWhouse.Visible = False
        OptWhouse.TabIndex = 0

        FrameItemType.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        FrameItemType.Visible = False
        FrameItemType.TabIndex = 0

        CmdItmCsRec.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        CmdItmCsRec.Visible = False
        CmdItmCsRec.TabIndex = 0

        CmdItemType.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        CmdItemType.Visible = False
        CmdItemType.TabIndex = 0

        ' DGd1 and DGd9 get TabIndex 0, but DGd3 only gets visibility and font, so its tab order
        ' is left unchanged.
        DGd1.Visible = False
        DGd1.TabIndex = 0
        DGd1.Font = New System.Drawing.Font("細明體", 9 * FontRate)

        DGd9.Visible = False
        DGd9.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        DGd9.TabIndex = 0

        DGd3.Visible = False
        DGd3.Font = New System.Drawing.Font("細明體", 9 * FontRate)

        ' CmdHelp is styled unlike everything else, with red text on yellow in bold 標楷體. Here the
        ' size is converted with CSng explicitly instead of relying on implicit narrowing.
        CmdHelp.Visible = False
        CmdHelp.ForeColor = System.Drawing.Color.Red
        CmdHelp.BackColor = System.Drawing.Color.Yellow
        CmdHelp.Font = New System.Drawing.Font("標楷體", CSng(9 * FontRate), FontStyle.Bold)

        ' NumericUpDown1 is hidden and given the scaled font, but its TabIndex is left as it was.
        NumericUpDown1.Visible = False
        NumericUpDown1.Font = New System.Drawing.Font("細明體", 9 * FontRate)

    End Sub

End Class
