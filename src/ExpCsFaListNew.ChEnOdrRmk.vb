' Loads thirty remark lines from the shared recordset ProSinMdl01.Rs1 into a column of text boxes
' and lays them out for editing. The record and the boxes depend on the mode string in
' ProSinMdl01.Para. Modes CHRMK and ENRMK seek a fixed key in the CODE index and fill
' Text130–Text159, putting in built-in default remarks when no record matches. Mode CSLIST fills
' Text140–Text169, either from the GENERAL record in the SNME index when NewItem is "Y" or from
' whatever row Rs1 is already on. Each mode then shows an instruction label and the Cmd20 button,
' numbers the rows, caps each box at 75 characters and focuses the first box.
Imports ADODB
Imports ADOX
Imports VB = Microsoft.VisualBasic
Imports System.Runtime.InteropServices
Imports Microsoft.VisualBasic.ApplicationServices
Imports System.Deployment.Application
Imports Microsoft.Win32
Imports Microsoft.VisualBasic.FileIO

Partial Public Class ExpCsFaListNew
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Callers must set ProSinMdl01.Para, ProSinMdl01.Para2, NewItem (for CSLIST) and the scale
    ''' factors ScrRate, ScrRate2 and FontRate first. Rs1 must be open with the CODE and SNME
    ''' indexes that its Seek calls use. Heights and tops scale by ScrRate and lefts and widths by
    ''' ScrRate2, so the two factors can differ.
    ''' </summary>
    Public Sub ChEnOdrRmk()
        ' Runs before any mode test, so it is the only effect when Para matches none of CHRMK,
        ' ENRMK or CSLIST.
        ControlHide()
        If ProSinMdl01.Para = "CHRMK" Or ProSinMdl01.Para = "ENRMK" Then
            If ProSinMdl01.Para = "CHRMK" Then
                ' Requery re-reads the table so rows saved since the last read are seen. Index
                ' must be set before Seek because ADO's Seek searches the current index. GENERAL
                ' is the key for the Chinese remarks.
                ProSinMdl01.Rs1.Requery()
                ProSinMdl01.Rs1.Index = "CODE"
                ProSinMdl01.Rs1.Seek("GENERAL")
            End If
            ' Same lookup as the Chinese case but keyed on ENGRMK; only one of the two blocks runs
            ' because Para holds a single value.
            If ProSinMdl01.Para = "ENRMK" Then
                ProSinMdl01.Rs1.Requery()
                ProSinMdl01.Rs1.Index = "CODE"
                ProSinMdl01.Rs1.Seek("ENGRMK")
            End If
            ' When Seek finds no match, ADO leaves the recordset at EOF, so a missing record falls
            ' through to the defaults below.
            If Not ProSinMdl01.Rs1.EOF Then
                ' Field RMKnn goes to box Text1(29+nn), so RMK01 fills Text130, RMK05 fills
                ' Text134 and RMK30 fills Text159.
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
                ' Clears all thirty boxes before writing the defaults, so rows 6 to 30 don't keep
                ' text from an earlier call. The name is built as "Text1" & I, so I = 30 gives
                ' Text130, and every name from Text130 to Text159 must exist on the form.
                For I As Integer = 30 To 59
                    Me.Controls("Text1" & I).Text = ""
                Next
                If ProSinMdl01.Para = "CHRMK" Then
                    Text130.Text = "1.所有產品及包裝都要有 MADE IN TAIWAN 標示"
                    Text131.Text = "2.請儘速寄包裝明細以便安排箱號, 包裝名細請註明本公司訂單序號."
                    Text132.Text = "3.務請依指示準時交貨"
                    Text133.Text = "4."
                    Text134.Text = "5."
                End If
                If ProSinMdl01.Para = "ENRMK" Then
                    Text130.Text = "1. ALL PRODUCTS AND PACKING BOX MUST MARK MADE IN TAIWAN"
                    Text131.Text = "2. EACH ITEM IN PACKING LIST PLEASE MARK ORDER'S REC. NO. "
                    Text132.Text = "3. PLEASE SEND PACKING DETAIL AS SOON AS POSSIBLE."
                    Text133.Text = "4. PLEASE DELIVER GOODS BEFORE ORDER'S DLEIVERY DATE."
                    Text134.Text = "5."
                End If
            End If
            ' Instruction label across the top strip: 300 units tall scaled by ScrRate, 8000 wide
            ' scaled by ScrRate2. The rows below start at 300 × ScrRate so they begin just under
            ' it.
            LblExp0.Visible = True
            LblExp0.Top = 0
            LblExp0.Left = Me.Left + 0
            LblExp0.Width = 8000 * ProSinMdl01.ScrRate2
            LblExp0.Height = 300 * ProSinMdl01.ScrRate
            If ProSinMdl01.Para = "CHRMK" Then
                ' Tells the user these are the Chinese remark terms for printing orders, to be
                ' typed here and saved with PageDown.
                LblExp0.Text = "這是你要轉印訂單時的中文附註條款, 請於此輸. 輸完後按 PAGEDOWN 鍵存檔 !!"
            End If
            If ProSinMdl01.Para = "ENRMK" Then
                LblExp0.Text = "這是你要轉印英文訂單時的英文附註條款, 請於此輸. 輸完後按 PAGEDOWN 鍵存檔 !!"
            End If

            ' The button shares the label's top. With ScrRate2 = 1 it spans 6800 to 9300 to the
            ' right of Me.Left.
            Cmd20.Visible = True
            Cmd20.Top = LblExp0.Top
            Cmd20.Left = Me.Left + 6800 * ProSinMdl01.ScrRate2
            Cmd20.Height = 300 * ProSinMdl01.ScrRate
            Cmd20.Width = 2500 * ProSinMdl01.ScrRate2
            Cmd20.ForeColor = Color.Red
            Cmd20.Font = New System.Drawing.Font("細明體", CSng(9 * ProSinMdl01.FontRate), FontStyle.Bold)
            ' Only the caption changes with Para2: "DL" shows the delete wording, and any other
            ' value shows the save wording.
            If ProSinMdl01.Para2 = "DL" Then
                Cmd20.Text = "或點此按鈕刪除"
            Else
                Cmd20.Text = "或點此按鈕存檔"
            End If
            For I As Integer = 30 To 59
                Me.Controls("Label1" & I).Visible = True
                Me.Controls("Label1" & I).Top = 300 * ProSinMdl01.ScrRate + 250 * ProSinMdl01.ScrRate * (I - 30)
                Me.Controls("Label1" & I).Left = 0 * ProSinMdl01.ScrRate2
                Me.Controls("Label1" & I).Width = 800 * ProSinMdl01.ScrRate2
                Me.Controls("Label1" & I).Height = 250 * ProSinMdl01.ScrRate

                Me.Controls("Text1" & I).Visible = True
                Me.Controls("Text1" & I).Top = 300 * ProSinMdl01.ScrRate + 250 * ProSinMdl01.ScrRate * (I - 30)
                Me.Controls("Text1" & I).Left = 800 * ProSinMdl01.ScrRate2
                Me.Controls("Text1" & I).Width = 8800 * ProSinMdl01.ScrRate2
                Me.Controls("Text1" & I).Height = 250 * ProSinMdl01.ScrRate
            Next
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
            ' Caps typed input at 75 characters per line. A TextBox's MaxLength does not trim text
            ' set from code, so longer stored values still load whole.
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
            ' T1 receives 30, the same number as the suffix of Text130, which gets focus next.
            T1 = 30
            ' Focus goes to the first remark line so typing can start at once.
            Text130.Focus()
        End If
        ' A separate If, not ElseIf; since Para can't equal two modes, at most one of the two
        ' blocks runs.
        If ProSinMdl01.Para = "CSLIST" Then
            ' The font is set on all thirty boxes before either branch below, so new and existing
            ' entries look the same.
            For I As Integer = 40 To 69
                Me.Controls("Text1" & I).Font = New Font("標楷體", 8 * ProSinMdl01.FontRate)
            Next
            ' With NewItem = "Y", the record keyed GENERAL in the SNME index is loaded as the
            ' starting text; otherwise the Else branch shows the row Rs1 is already on.
            If NewItem = "Y" Then
                ProSinMdl01.Rs1.Requery()
                ProSinMdl01.Rs1.Index = "SNME"
                ProSinMdl01.Rs1.Seek("GENERAL")
                ' Field RMKnn goes to Text1(39+nn), so RMK01 fills Text140 and RMK30 fills
                ' Text169. On no match, all thirty boxes are cleared and no defaults are written,
                ' unlike the CHRMK and ENRMK modes.
                If Not ProSinMdl01.Rs1.EOF Then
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
                    For I As Integer = 40 To 69
                        Me.Controls("Text1" & I).Text = ""
                    Next
                End If
                ' Same label and button layout as the other two modes; only the instruction
                ' wording differs.
                LblExp0.Visible = True
                LblExp0.Top = 0
                LblExp0.Left = Me.Left + 0
                LblExp0.Width = 8000 * ProSinMdl01.ScrRate2
                LblExp0.Height = 300 * ProSinMdl01.ScrRate
                ' Asks the user to type this customer's special remark terms and save with
                ' PageDown.
                LblExp0.Text = "該客戶如有特別附註條款, 請於此輸. 輸完後按 PAGEDOWN 鍵存檔 !!"
                Cmd20.Visible = True
                Cmd20.Top = LblExp0.Top
                Cmd20.Left = Me.Left + 6800 * ProSinMdl01.ScrRate2
                Cmd20.Height = 300 * ProSinMdl01.ScrRate
                Cmd20.Width = 2500 * ProSinMdl01.ScrRate2
                Cmd20.ForeColor = Color.Red
                Cmd20.Font = New System.Drawing.Font("細明體", CSng(9 * ProSinMdl01.FontRate), FontStyle.Bold)
                ' As before, "DL" in Para2 gives the delete caption and any other value the save
                ' caption.
                If ProSinMdl01.Para2 = "DL" Then
                    Cmd20.Text = "或點此按鈕刪除"
                Else
                    Cmd20.Text = "或點此按鈕存檔"
                End If
                ' Rows here are 225 units tall instead of 250. With ScrRate = 1, Top = 300 + 225 ×
                ' (I − 40), so I = 40 sits at 300 and I = 69 at 6825, ending at 7050.
                For I As Integer = 40 To 69
                    Me.Controls("Label1" & I).Visible = True
                    Me.Controls("Label1" & I).Top = 300 * ProSinMdl01.ScrRate + 225 * ProSinMdl01.ScrRate * (I - 40)
                    Me.Controls("Label1" & I).Left = Me.Left + 0 * ProSinMdl01.ScrRate2
                    Me.Controls("Label1" & I).Width = 800 * ProSinMdl01.ScrRate2
                    Me.Controls("Label1" & I).Height = 225 * ProSinMdl01.ScrRate

                    Me.Controls("Text1" & I).Visible = True
                    Me.Controls("Text1" & I).Top = 300 * ProSinMdl01.ScrRate + 225 * ProSinMdl01.ScrRate * (I - 40)
                    ' The text box's left comes from its label's Left plus Width, plus Me.Left
                    ' again. With Me.Left = 100 and ScrRate2 = 1, the label's Left is 100 and the
                    ' box's Left is 100 + 100 + 800 = 1000.
                    Me.Controls("Text1" & I).Left = Me.Left + Me.Controls("Label1" & I).Left + Me.Controls("Label1" & I).Width
                    Me.Controls("Text1" & I).Width = 8800 * ProSinMdl01.ScrRate2
                    Me.Controls("Text1" & I).Height = 225 * ProSinMdl01.ScrRate
                Next
                ' Captions number the rows 1 to 30, with N = I − 39.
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
                ' Each of the thirty lines, Text140 through Text169, is capped at 75 typed
                ' characters.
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
                ' Focus goes to the first line of the loaded or cleared remarks.
                Text140.Focus()
            Else
                ' The existing-entry path does no Requery and no Seek, so Rs1 must already be
                ' positioned on the record to edit. ADO raises an error when fields are read at
                ' EOF or BOF.
                LblExp0.Visible = True
                LblExp0.Top = 0
                LblExp0.Left = Me.Left + 0
                LblExp0.Width = 8000 * ProSinMdl01.ScrRate2
                LblExp0.Height = 300 * ProSinMdl01.ScrRate
                ' Same instruction as the new-entry path, but it asks the user to amend rather
                ' than enter the terms.
                LblExp0.Text = "該客戶如有特別附註條款, 請於此改. 輸完後按 PAGEDOWN 鍵存檔 !!"
                Cmd20.Visible = True
                Cmd20.Top = LblExp0.Top
                Cmd20.Left = Me.Left + 6800 * ProSinMdl01.ScrRate2
                Cmd20.Height = 300 * ProSinMdl01.ScrRate
                Cmd20.Width = 2500 * ProSinMdl01.ScrRate2
                Cmd20.ForeColor = Color.Red
                Cmd20.Font = New System.Drawing.Font("細明體", CSng(9 * ProSinMdl01.FontRate), FontStyle.Bold)
                If ProSinMdl01.Para2 = "DL" Then
                    Cmd20.Text = "或點此按鈕刪除"
                Else
                    Cmd20.Text = "或點此按鈕存檔"
                End If
                ' Uses the same RMKnn to Text1(39+nn) mapping as the new-entry path, read from the
                ' current row of Rs1.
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
                ' Layout matches the new-entry path, with 225-unit rows and text boxes placed
                ' right after their labels.
                For I As Integer = 40 To 69
                    Me.Controls("Label1" & I).Visible = True
                    Me.Controls("Label1" & I).Top = 300 * ProSinMdl01.ScrRate + 225 * ProSinMdl01.ScrRate * (I - 40)
                    Me.Controls("Label1" & I).Left = Me.Left + 0 * ProSinMdl01.ScrRate2
                    Me.Controls("Label1" & I).Width = 800 * ProSinMdl01.ScrRate2
                    Me.Controls("Label1" & I).Height = 225 * ProSinMdl01.ScrRate

                    Me.Controls("Text1" & I).Visible = True
                    Me.Controls("Text1" & I).Top = 300 * ProSinMdl01.ScrRate + 225 * ProSinMdl01.ScrRate * (I - 40)
                    Me.Controls("Text1" & I).Left = Me.Left + Me.Controls("Label1" & I).Left + Me.Controls("Label1" & I).Width
                    Me.Controls("Text1" & I).Width = 8800 * ProSinMdl01.ScrRate2
                    Me.Controls("Text1" & I).Height = 225 * ProSinMdl01.ScrRate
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
                ' Rows 21 to 30 are capped before rows 1 to 20, but the result is the same: all
                ' thirty boxes allow 75 typed characters.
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
                ' Focus goes to the first remark line for editing.
                Text140.Focus()
            End If
        End If
    End Sub
End Class
