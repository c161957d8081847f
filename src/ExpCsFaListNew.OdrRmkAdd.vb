' Sets up a remark-entry screen of thirty numbered label and text-box rows under a one-row header,
' then fills the rows from a template record or from the record ProSinMdl01.Rs1 already points to.
' ProSinMdl01.Para chooses the control block: Text130–Text159 for "FALIST" (factory wording) and
' Text140–Text169 for "CSLIST" (customer wording). The class field NewItem chooses the source: on
' "Y" the "GENERAL" record is found by an index Seek; on any other value the current record is
' shown for changes. Positions and heights scale by ProSinMdl01.ScrRate, left edges and widths by
' ScrRate2, and font sizes by FontRate, and ADODB supplies the SeekEnum used by the Seek calls.
Imports ADODB
Partial Public Class ExpCsFaListNew
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Only the "FALIST" and "CSLIST" values do anything after ControlHide; any other Para returns
    ''' with just that call made. The two mode tests are separate If blocks, so both are evaluated,
    ''' but one Para string can match only one of them. Each filled path ends by calling Focus on
    ''' its first remark box.
    ''' </summary>
    Public Sub OdrRmkAdd()
        Dim I As Integer
        ' ControlHide runs before any layout, and every control this screen needs is then
        ' explicitly given Visible = True below rather than relying on its earlier state.
        ControlHide()
        If ProSinMdl01.Para = "FALIST" Then
            For I = 30 To 59
                ' The Font constructor takes points, so the boxes' size is FontRate times 8
                ' points; FontRate = 1.25 gives 10 points.
                Me.Controls("Text1" & I).Font = New Font("標楷體", ProSinMdl01.FontRate * 8)
            Next
            ' New entry: the boxes start from the "GENERAL" template rather than from the caller's
            ' record, so Rs1 is requeried and repositioned here.
            If NewItem = "Y" Then
                ' Requery re-runs the recordset's query so the template reflects stored data; it
                ' also resets the cursor, so the Seek has to come after it, not before.
                ProSinMdl01.Rs1.Requery()
                ' ADO Seek searches on the recordset's current Index, so the index must be chosen
                ' before seeking; factory mode looks the key up in "CODE".
                ProSinMdl01.Rs1.Index = "CODE"
                ' adSeekFirstEQ stops on the first record whose key equals "GENERAL"; when none
                ' matches the recordset is left at EOF, which the next test checks.
                ProSinMdl01.Rs1.Seek("GENERAL", SeekEnum.adSeekFirstEQ)
                If ProSinMdl01.Rs1.EOF() = False Then
                    ' Template found: column RMKnn goes into box Text1(29+nn), so RMK01 fills
                    ' Text130 and RMK30 fills Text159, one column per row laid out below.
                    Text130.Text = ProSinMdl01.Rs1.Fields("RMK01").Value
                    Text131.Text = ProSinMdl01.Rs1.Fields("RMK02").Value
                    Text132.Text = ProSinMdl01.Rs1.Fields("RMK03").Value
                    Text133.Text = ProSinMdl01.Rs1.Fields("RMK04").Value
                    Text134.Text = ProSinMdl01.Rs1.Fields("RMK05").Value
                    Text135.Text = ProSinMdl01.Rs1.Fields("RMK06").Value
                    Text136.Text = ProSinMdl01.Rs1.Fields("RMK07").Value
                    Text137.Text = ProSinMdl01.Rs1.Fields("RMK08").Value
                    Text138.Text = ProSinMdl01.Rs1.Fields("RMK09").Value
                    Text139.Text = ProSinMdl01.Rs1.Fields("RMK10").Value
                    Text140.Text = ProSinMdl01.Rs1.Fields("RMK11").Value
                    Text141.Text = ProSinMdl01.Rs1.Fields("RMK12").Value
                    Text142.Text = ProSinMdl01.Rs1.Fields("RMK13").Value
                    Text143.Text = ProSinMdl01.Rs1.Fields("RMK14").Value
                    Text144.Text = ProSinMdl01.Rs1.Fields("RMK15").Value
                    Text145.Text = ProSinMdl01.Rs1.Fields("RMK16").Value
                    Text146.Text = ProSinMdl01.Rs1.Fields("RMK17").Value
                    Text147.Text = ProSinMdl01.Rs1.Fields("RMK18").Value
                    Text148.Text = ProSinMdl01.Rs1.Fields("RMK19").Value
                    Text149.Text = ProSinMdl01.Rs1.Fields("RMK20").Value
                    Text150.Text = ProSinMdl01.Rs1.Fields("RMK21").Value
                    Text151.Text = ProSinMdl01.Rs1.Fields("RMK22").Value
                    Text152.Text = ProSinMdl01.Rs1.Fields("RMK23").Value
                    Text153.Text = ProSinMdl01.Rs1.Fields("RMK24").Value
                    Text154.Text = ProSinMdl01.Rs1.Fields("RMK25").Value
                    Text155.Text = ProSinMdl01.Rs1.Fields("RMK26").Value
                    Text156.Text = ProSinMdl01.Rs1.Fields("RMK27").Value
                    Text157.Text = ProSinMdl01.Rs1.Fields("RMK28").Value
                    Text158.Text = ProSinMdl01.Rs1.Fields("RMK29").Value
                    Text159.Text = ProSinMdl01.Rs1.Fields("RMK30").Value
                Else
                    ' No template: all thirty boxes are blanked so text from an earlier use of the
                    ' form does not remain.
                    For I = 30 To 59
                        Me.Controls("Text1" & I).Text = ""
                    Next
                    ' Defaults are written after the clearing loop, so when the template is
                    ' missing they are the only content of the boxes.
                    If ExpBrarorexA.TutorStatus = "Y" Or ExpBrarorexA.TutorStatus = "X" Then '此兩行僅用於Tutor狀態
                        ' The Para test repeats a condition already true inside this block; the
                        ' defaults depend on FaA000 being "G" as well as on the tutor status.
                        If ExpBrarorexA.FaA000 = "G" And ProSinMdl01.Para = "FALIST" Then
                            Text130.Text = "1.所有產品及包裝都要有 MADE IN TAIWAN 標示"
                            Text131.Text = "2.請儘速寄包裝明細以便安排箱號"
                            Text132.Text = "3.務請依指示準時交貨"
                            Text133.Text = "4."
                            Text134.Text = "5."
                        End If
                    End If
                End If
                ' Header row: tells the user to enter the factory's special remark clauses and
                ' press PAGEDOWN to save. With ScrRate = 1 it covers 0 to 300 vertically, which is
                ' where the first remark row begins.
                LblExp0.Visible = True
                LblExp0.Top = 0
                LblExp0.Left = Me.Left + 0
                ' Width uses ScrRate2 and height uses ScrRate, so horizontal and vertical sizes
                ' can stretch by different factors.
                LblExp0.Width = ProSinMdl01.ScrRate2 * 8000
                LblExp0.Height = ProSinMdl01.ScrRate * 300
                LblExp0.Text = "該工廠如有特別附註條款, 請於此輸. 輸完後按 PAGEDOWN 鍵存檔 !!"
                ' Cmd20 shares the header's Top and Height and offers a clickable alternative to
                ' PAGEDOWN.
                Cmd20.Visible = True
                Cmd20.Top = LblExp0.Top
                ' With ScrRate2 = 1 the button spans 6800 to 9300 units right of the form's Left.
                Cmd20.Left = Me.Left + ProSinMdl01.ScrRate2 * 6800
                Cmd20.Height = ProSinMdl01.ScrRate * 300
                Cmd20.Width = ProSinMdl01.ScrRate2 * 2500
                Cmd20.ForeColor = Color.Red
                ' The button font is bold at FontRate times 9 points, one point above the boxes'
                ' base size; CSng converts the product for the Font constructor.
                Cmd20.Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9), FontStyle.Bold)
                ' "DL" switches the caption to a delete prompt; any other Para2 value, empty
                ' included, shows the save prompt.
                If ProSinMdl01.Para2 = "DL" Then
                    Cmd20.Text = "或點此按鈕刪除"
                Else
                    Cmd20.Text = "或點此按鈕存檔"
                End If
                ' Each pass places one label and its box on the same row, so row N of the screen
                ' is Label1(29+N) beside Text1(29+N).
                For I = 30 To 59
                    Me.Controls("Label1" & I).Visible = True
                    ' Rows stack with no gap: Top = ScrRate*300 + ScrRate*225*(I-30) and Height =
                    ' ScrRate*225. With ScrRate = 1, I = 30 gives 300, I = 31 gives 525 and I = 59
                    ' gives 300 + 225*29 = 6825, so the last row ends at 7050.
                    Me.Controls("Label1" & I).Top = ProSinMdl01.ScrRate * 300 + ProSinMdl01.ScrRate * 225 * (I - 30)
                    Me.Controls("Label1" & I).Left = Me.Left + ProSinMdl01.ScrRate2 * 0
                    Me.Controls("Label1" & I).Width = ProSinMdl01.ScrRate2 * 800
                    Me.Controls("Label1" & I).Height = ProSinMdl01.ScrRate * 225
                    Me.Controls("Text1" & I).Visible = True
                    Me.Controls("Text1" & I).Top = ProSinMdl01.ScrRate * 300 + ProSinMdl01.ScrRate * 225 * (I - 30)
                    ' The label's Left already contains Me.Left, so the box starts right after the
                    ' label: with ScrRate2 = 1, at Me.Left + 800.
                    Me.Controls("Text1" & I).Left = Me.Controls("Label1" & I).Left + Me.Controls("Label1" & I).Width
                    ' With ScrRate2 = 1 each box runs 8800 units from the label's right edge,
                    ' ending 9600 units past the label's start.
                    Me.Controls("Text1" & I).Width = ProSinMdl01.ScrRate2 * 8800
                    Me.Controls("Text1" & I).Height = ProSinMdl01.ScrRate * 225
                Next
                ' Caption N sits on the row whose box holds column RMK N, so label numbering and
                ' field numbering stay in step.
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
                ' Each line accepts at most 75 typed characters; a TextBox does not cut text
                ' assigned in code, so longer values loaded from the record above stay whole.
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
            Else
                ' Editing: the header says to change rather than enter the remarks, and the boxes
                ' read whatever record Rs1 is already on, with no Requery or Seek, so the caller
                ' must have positioned Rs1 on the record being edited.
                LblExp0.Visible = True
                LblExp0.Top = 0
                LblExp0.Left = Me.Left + 0
                LblExp0.Width = ProSinMdl01.ScrRate2 * 8000
                LblExp0.Height = ProSinMdl01.ScrRate * 300
                LblExp0.Text = "該工廠如有特別附註條款, 請於此改. 輸完後按 PAGEDOWN 鍵存檔 !!"
                Cmd20.Visible = True
                Cmd20.Top = LblExp0.Top
                Cmd20.Left = Me.Left + ProSinMdl01.ScrRate2 * 6800
                Cmd20.Height = ProSinMdl01.ScrRate * 300
                Cmd20.Width = ProSinMdl01.ScrRate2 * 2500
                Cmd20.ForeColor = Color.Red
                Cmd20.Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9), FontStyle.Bold)
                If ProSinMdl01.Para2 = "DL" Then
                    Cmd20.Text = "或點此按鈕刪除"
                Else
                    Cmd20.Text = "或點此按鈕存檔"
                End If
                ' Same RMK01–RMK30 to Text130–Text159 mapping as the template load, taken from the
                ' current record instead.
                Text130.Text = ProSinMdl01.Rs1.Fields("RMK01").Value
                Text131.Text = ProSinMdl01.Rs1.Fields("RMK02").Value
                Text132.Text = ProSinMdl01.Rs1.Fields("RMK03").Value
                Text133.Text = ProSinMdl01.Rs1.Fields("RMK04").Value
                Text134.Text = ProSinMdl01.Rs1.Fields("RMK05").Value
                Text135.Text = ProSinMdl01.Rs1.Fields("RMK06").Value
                Text136.Text = ProSinMdl01.Rs1.Fields("RMK07").Value
                Text137.Text = ProSinMdl01.Rs1.Fields("RMK08").Value
                Text138.Text = ProSinMdl01.Rs1.Fields("RMK09").Value
                Text139.Text = ProSinMdl01.Rs1.Fields("RMK10").Value
                Text140.Text = ProSinMdl01.Rs1.Fields("RMK11").Value
                Text141.Text = ProSinMdl01.Rs1.Fields("RMK12").Value
                Text142.Text = ProSinMdl01.Rs1.Fields("RMK13").Value
                Text143.Text = ProSinMdl01.Rs1.Fields("RMK14").Value
                Text144.Text = ProSinMdl01.Rs1.Fields("RMK15").Value
                Text145.Text = ProSinMdl01.Rs1.Fields("RMK16").Value
                Text146.Text = ProSinMdl01.Rs1.Fields("RMK17").Value
                Text147.Text = ProSinMdl01.Rs1.Fields("RMK18").Value
                Text148.Text = ProSinMdl01.Rs1.Fields("RMK19").Value
                Text149.Text = ProSinMdl01.Rs1.Fields("RMK20").Value
                Text150.Text = ProSinMdl01.Rs1.Fields("RMK21").Value
                Text151.Text = ProSinMdl01.Rs1.Fields("RMK22").Value
                Text152.Text = ProSinMdl01.Rs1.Fields("RMK23").Value
                Text153.Text = ProSinMdl01.Rs1.Fields("RMK24").Value
                Text154.Text = ProSinMdl01.Rs1.Fields("RMK25").Value
                Text155.Text = ProSinMdl01.Rs1.Fields("RMK26").Value
                Text156.Text = ProSinMdl01.Rs1.Fields("RMK27").Value
                Text157.Text = ProSinMdl01.Rs1.Fields("RMK28").Value
                Text158.Text = ProSinMdl01.Rs1.Fields("RMK29").Value
                Text159.Text = ProSinMdl01.Rs1.Fields("RMK30").Value
                ' Layout matches the new-entry path exactly; only the header wording and the data
                ' source differ between the two.
                For I = 30 To 59
                    Me.Controls("Label1" & I).Visible = True
                    Me.Controls("Label1" & I).Top = ProSinMdl01.ScrRate * 300 + ProSinMdl01.ScrRate * 225 * (I - 30)
                    Me.Controls("Label1" & I).Left = Me.Left + ProSinMdl01.ScrRate2 * 0
                    Me.Controls("Label1" & I).Width = ProSinMdl01.ScrRate2 * 800
                    Me.Controls("Label1" & I).Height = ProSinMdl01.ScrRate * 225
                    Me.Controls("Text1" & I).Visible = True
                    Me.Controls("Text1" & I).Top = ProSinMdl01.ScrRate * 300 + ProSinMdl01.ScrRate * 225 * (I - 30)
                    Me.Controls("Text1" & I).Left = Me.Controls("Label1" & I).Left + Me.Controls("Label1" & I).Width
                    Me.Controls("Text1" & I).Width = ProSinMdl01.ScrRate2 * 8800
                    Me.Controls("Text1" & I).Height = ProSinMdl01.ScrRate * 225
                Next
                ' Captions are rewritten on every call, so the row numbering does not depend on
                ' what the controls held before.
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
                ' Same 75-character limit as in the new-entry path.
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
        If ProSinMdl01.Para = "CSLIST" Then
            For I = 40 To 69
                Me.Controls("Text1" & I).Font = New Font("標楷體", ProSinMdl01.FontRate * 8)
            Next
            ' Same template load as factory mode, except that the "GENERAL" key is sought in the
            ' "SNME" index.
            If NewItem = "Y" Then
                ProSinMdl01.Rs1.Requery()
                ProSinMdl01.Rs1.Index = "SNME"
                ProSinMdl01.Rs1.Seek("GENERAL", SeekEnum.adSeekFirstEQ)
                ' Template found: RMK01 fills Text140 and RMK30 fills Text169, ten boxes later
                ' than in factory mode.
                If ProSinMdl01.Rs1.EOF() = False Then
                    Text140.Text = ProSinMdl01.Rs1.Fields("RMK01").Value
                    Text141.Text = ProSinMdl01.Rs1.Fields("RMK02").Value
                    Text142.Text = ProSinMdl01.Rs1.Fields("RMK03").Value
                    Text143.Text = ProSinMdl01.Rs1.Fields("RMK04").Value
                    Text144.Text = ProSinMdl01.Rs1.Fields("RMK05").Value
                    Text145.Text = ProSinMdl01.Rs1.Fields("RMK06").Value
                    Text146.Text = ProSinMdl01.Rs1.Fields("RMK07").Value
                    Text147.Text = ProSinMdl01.Rs1.Fields("RMK08").Value
                    Text148.Text = ProSinMdl01.Rs1.Fields("RMK09").Value
                    Text149.Text = ProSinMdl01.Rs1.Fields("RMK10").Value
                    Text150.Text = ProSinMdl01.Rs1.Fields("RMK11").Value
                    Text151.Text = ProSinMdl01.Rs1.Fields("RMK12").Value
                    Text152.Text = ProSinMdl01.Rs1.Fields("RMK13").Value
                    Text153.Text = ProSinMdl01.Rs1.Fields("RMK14").Value
                    Text154.Text = ProSinMdl01.Rs1.Fields("RMK15").Value
                    Text155.Text = ProSinMdl01.Rs1.Fields("RMK16").Value
                    Text156.Text = ProSinMdl01.Rs1.Fields("RMK17").Value
                    Text157.Text = ProSinMdl01.Rs1.Fields("RMK18").Value
                    Text158.Text = ProSinMdl01.Rs1.Fields("RMK19").Value
                    Text159.Text = ProSinMdl01.Rs1.Fields("RMK20").Value
                    Text160.Text = ProSinMdl01.Rs1.Fields("RMK21").Value
                    Text161.Text = ProSinMdl01.Rs1.Fields("RMK22").Value
                    Text162.Text = ProSinMdl01.Rs1.Fields("RMK23").Value
                    Text163.Text = ProSinMdl01.Rs1.Fields("RMK24").Value
                    Text164.Text = ProSinMdl01.Rs1.Fields("RMK25").Value
                    Text165.Text = ProSinMdl01.Rs1.Fields("RMK26").Value
                    Text166.Text = ProSinMdl01.Rs1.Fields("RMK27").Value
                    Text167.Text = ProSinMdl01.Rs1.Fields("RMK28").Value
                    Text168.Text = ProSinMdl01.Rs1.Fields("RMK29").Value
                    Text169.Text = ProSinMdl01.Rs1.Fields("RMK30").Value
                Else
                    ' No template: the customer boxes are only cleared; this mode writes no
                    ' default lines.
                    For I = 40 To 69
                        Me.Controls("Text1" & I).Text = ""
                    Next

                End If
                ' Header wording refers to the customer instead of the factory; size and placement
                ' match the factory header.
                LblExp0.Visible = True
                LblExp0.Top = 0
                LblExp0.Left = Me.Left + 0
                LblExp0.Width = ProSinMdl01.ScrRate2 * 8000
                LblExp0.Height = ProSinMdl01.ScrRate * 300
                LblExp0.Text = "該客戶如有特別附註條款, 請於此輸. 輸完後按 PAGEDOWN 鍵存檔 !!"
                Cmd20.Visible = True
                Cmd20.Top = LblExp0.Top
                Cmd20.Left = Me.Left + ProSinMdl01.ScrRate2 * 6800
                Cmd20.Height = ProSinMdl01.ScrRate * 300
                Cmd20.Width = ProSinMdl01.ScrRate2 * 2500
                Cmd20.ForeColor = Color.Red
                Cmd20.Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9), FontStyle.Bold)
                If ProSinMdl01.Para2 = "DL" Then
                    Cmd20.Text = "或點此按鈕刪除"
                Else
                    Cmd20.Text = "或點此按鈕存檔"
                End If
                ' One label and box per row, as in factory mode.
                For I = 40 To 69
                    Me.Controls("Label1" & I).Visible = True
                    ' The offset is I - 40, so Text140 takes the first row at ScrRate*300 and
                    ' Text169 the last at ScrRate*(300 + 225*29).
                    Me.Controls("Label1" & I).Top = ProSinMdl01.ScrRate * 300 + ProSinMdl01.ScrRate * 225 * (I - 40)
                    Me.Controls("Label1" & I).Left = Me.Left + ProSinMdl01.ScrRate2 * 0
                    Me.Controls("Label1" & I).Width = ProSinMdl01.ScrRate2 * 800
                    Me.Controls("Label1" & I).Height = ProSinMdl01.ScrRate * 225
                    Me.Controls("Text1" & I).Visible = True
                    Me.Controls("Text1" & I).Top = ProSinMdl01.ScrRate * 300 + ProSinMdl01.ScrRate * 225 * (I - 40)
                    Me.Controls("Text1" & I).Left = Me.Controls("Label1" & I).Left + Me.Controls("Label1" & I).Width
                    Me.Controls("Text1" & I).Width = ProSinMdl01.ScrRate2 * 8800
                    Me.Controls("Text1" & I).Height = ProSinMdl01.ScrRate * 225
                Next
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
                ' Each customer remark line accepts at most 75 typed characters.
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
                ' Focus goes to Text140, the first customer row.
                Text140.Focus()
            Else
                ' Editing an existing customer entry reads the current Rs1 record without
                ' repositioning, as in factory mode, with the header wording set to change rather
                ' than enter.
                LblExp0.Visible = True
                LblExp0.Top = 0
                LblExp0.Left = Me.Left + 0
                LblExp0.Width = ProSinMdl01.ScrRate2 * 8000
                LblExp0.Height = ProSinMdl01.ScrRate * 300
                LblExp0.Text = "該客戶如有特別附註條款, 請於此改. 輸完後按 PAGEDOWN 鍵存檔 !!"
                Cmd20.Visible = True
                Cmd20.Top = LblExp0.Top
                Cmd20.Left = Me.Left + ProSinMdl01.ScrRate2 * 6800
                Cmd20.Height = ProSinMdl01.ScrRate * 300
                Cmd20.Width = ProSinMdl01.ScrRate2 * 2500
                Cmd20.ForeColor = Color.Red
                Cmd20.Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9), FontStyle.Bold)
                If ProSinMdl01.Para2 = "DL" Then
                    Cmd20.Text = "或點此按鈕刪除"
                Else
                    Cmd20.Text = "或點此按鈕存檔"
                End If
                ' Current-record values fill Text140–Text169 with RMK01–RMK30 in order.
                Text140.Text = ProSinMdl01.Rs1.Fields("RMK01").Value
                Text141.Text = ProSinMdl01.Rs1.Fields("RMK02").Value
                Text142.Text = ProSinMdl01.Rs1.Fields("RMK03").Value
                Text143.Text = ProSinMdl01.Rs1.Fields("RMK04").Value
                Text144.Text = ProSinMdl01.Rs1.Fields("RMK05").Value
                Text145.Text = ProSinMdl01.Rs1.Fields("RMK06").Value
                Text146.Text = ProSinMdl01.Rs1.Fields("RMK07").Value
                Text147.Text = ProSinMdl01.Rs1.Fields("RMK08").Value
                Text148.Text = ProSinMdl01.Rs1.Fields("RMK09").Value
                Text149.Text = ProSinMdl01.Rs1.Fields("RMK10").Value
                Text150.Text = ProSinMdl01.Rs1.Fields("RMK11").Value
                Text151.Text = ProSinMdl01.Rs1.Fields("RMK12").Value
                Text152.Text = ProSinMdl01.Rs1.Fields("RMK13").Value
                Text153.Text = ProSinMdl01.Rs1.Fields("RMK14").Value
                Text154.Text = ProSinMdl01.Rs1.Fields("RMK15").Value
                Text155.Text = ProSinMdl01.Rs1.Fields("RMK16").Value
                Text156.Text = ProSinMdl01.Rs1.Fields("RMK17").Value
                Text157.Text = ProSinMdl01.Rs1.Fields("RMK18").Value
                Text158.Text = ProSinMdl01.Rs1.Fields("RMK19").Value
                Text159.Text = ProSinMdl01.Rs1.Fields("RMK20").Value
                Text160.Text = ProSinMdl01.Rs1.Fields("RMK21").Value
                Text161.Text = ProSinMdl01.Rs1.Fields("RMK22").Value
                Text162.Text = ProSinMdl01.Rs1.Fields("RMK23").Value
                Text163.Text = ProSinMdl01.Rs1.Fields("RMK24").Value
                Text164.Text = ProSinMdl01.Rs1.Fields("RMK25").Value
                Text165.Text = ProSinMdl01.Rs1.Fields("RMK26").Value
                Text166.Text = ProSinMdl01.Rs1.Fields("RMK27").Value
                Text167.Text = ProSinMdl01.Rs1.Fields("RMK28").Value
                Text168.Text = ProSinMdl01.Rs1.Fields("RMK29").Value
                Text169.Text = ProSinMdl01.Rs1.Fields("RMK30").Value
                ' Row layout matches the customer new-entry path, with the same I - 40 offset.
                For I = 40 To 69
                    Me.Controls("Label1" & I).Visible = True
                    Me.Controls("Label1" & I).Top = ProSinMdl01.ScrRate * 300 + ProSinMdl01.ScrRate * 225 * (I - 40)
                    Me.Controls("Label1" & I).Left = Me.Left + ProSinMdl01.ScrRate2 * 0
                    Me.Controls("Label1" & I).Width = ProSinMdl01.ScrRate2 * 800
                    Me.Controls("Label1" & I).Height = ProSinMdl01.ScrRate * 225
                    Me.Controls("Text1" & I).Visible = True
                    Me.Controls("Text1" & I).Top = ProSinMdl01.ScrRate * 300 + ProSinMdl01.ScrRate * 225 * (I - 40)
                    Me.Controls("Text1" & I).Left = Me.Controls("Label1" & I).Left + Me.Controls("Label1" & I).Width
                    Me.Controls("Text1" & I).Width = ProSinMdl01.ScrRate2 * 8800
                    Me.Controls("Text1" & I).Height = ProSinMdl01.ScrRate * 225
                Next


                ' Captions restart at 1 on Label140 and run to 30 on Label169.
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
                ' Limits are set on Text160–Text169 before Text140–Text159; the order has no
                ' effect, and all thirty customer boxes end with the same 75-character limit as in
                ' the new-entry path.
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
                ' Focus lands on the first customer row, matching the new-entry path.
                Text140.Focus()
            End If
        End If

    End Sub
End Class
