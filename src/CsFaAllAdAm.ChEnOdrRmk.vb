' Shows the remark-entry screen on this form, as thirty numbered lines of up to 75 characters
' each, for one of three modes chosen by ProSinMdl01.Para. In modes "CHRMK" and "ENRMK" the method
' re-reads the shared recordset ProSinMdl01.Rs1, seeks the "GENERAL" or "ENGRMK" record by the
' "CODE" index, and copies fields RMK01..RMK30 into Text130..Text159. If no record is found it
' fills in Chinese or English default terms instead. In mode "CSLIST" it uses Text140..Text169
' instead. A new item (NewItem = "Y") is sought by the "SNME" index, and otherwise the record Rs1
' already points at is read. Every mode ends by laying out a prompt label, the Cmd20 button and
' the thirty label/box rows, then focusing the first box.
Partial Public Class CsFaAllAdAm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' ControlHide runs first, then only the branch matching ProSinMdl01.Para does anything. Any
    ''' other Para value leaves the form as ControlHide left it. Layout values are units scaled by
    ''' ProSinMdl01.ScrRate for vertical sizes and ProSinMdl01.ScrRate2 for horizontal ones.
    ''' </summary>
    Sub ChEnOdrRmk()
        ControlHide()
        ' The Chinese and English remark modes share one layout and differ only in the key sought,
        ' the default text and the prompt wording.
        If ProSinMdl01.Para = "CHRMK" Or ProSinMdl01.Para = "ENRMK" Then
            If ProSinMdl01.Para = "CHRMK" Then
                ' Requery re-runs the recordset's query so the Seek below sees rows saved since it
                ' was opened. Index is set every time because Seek matches against the current
                ' index, and the "CSLIST" branch switches it to "SNME".
                ProSinMdl01.Rs1.Requery()
                ProSinMdl01.Rs1.Index = "CODE"
                ProSinMdl01.Rs1.Seek("GENERAL", ADODB.SeekEnum.adSeekFirstEQ)
            End If
            ' "ENRMK" looks up the "ENGRMK" key in the same "CODE" index, so the Chinese and
            ' English remark sets are separate rows of one table.
            If ProSinMdl01.Para = "ENRMK" Then
                ProSinMdl01.Rs1.Requery()
                ProSinMdl01.Rs1.Index = "CODE"
                ProSinMdl01.Rs1.Seek("ENGRMK", ADODB.SeekEnum.adSeekFirstEQ)
            End If
            ' With adSeekFirstEQ, a failed Seek leaves the recordset at EOF, so EOF = False here
            ' means the key was found.
            If ProSinMdl01.Rs1.EOF = False Then
                ' Field RMKnn goes into box Text1(nn+29), so RMK01 goes to Text130 and RMK30 to
                ' Text159. Assigning Text from code is not limited by MaxLength, so stored lines
                ' longer than 75 characters appear in full.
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
                ' With no stored record, all thirty boxes are blanked before the defaults are
                ' written. The lookup by name ("Text1" & 30 gives "Text130") only finds controls
                ' placed directly on the form.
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
            ' LblExp0 is the prompt strip across the top, 300 units high. The rows below start at
            ' 300 units, directly under it.
            LblExp0.Visible = True
            LblExp0.Top = 0
            LblExp0.Left = Me.Left + 0
            LblExp0.Width = ProSinMdl01.ScrRate2 * 8000
            LblExp0.Height = ProSinMdl01.ScrRate * 300
            ' The prompt tells the user to type the Chinese (or, for "ENRMK", the English) order
            ' terms here and press PageDown to save.
            If ProSinMdl01.Para = "CHRMK" Then LblExp0.Text = "這是你要轉印訂單時的中文附註條款, 請於此輸. 輸完後按 PAGEDOWN 鍵存檔 !!"
            If ProSinMdl01.Para = "ENRMK" Then LblExp0.Text = "這是你要轉印英文訂單時的英文附註條款, 請於此輸. 輸完後按 PAGEDOWN 鍵存檔 !!"
            Cmd20.Visible = True
            Cmd20.Top = LblExp0.Top
            ' Cmd20 sits on the same top strip, starting 6800 units from the left and 2500 units
            ' wide. It offers a mouse alternative to the PageDown key.
            Cmd20.Left = Me.Left + ProSinMdl01.ScrRate2 * 6800
            Cmd20.Height = ProSinMdl01.ScrRate * 300
            Cmd20.Width = ProSinMdl01.ScrRate2 * 2500
            Cmd20.ForeColor = System.Drawing.Color.Red
            Cmd20.Font = New System.Drawing.Font("細明體", CSng(ProSinMdl01.FontRate * 9), System.Drawing.FontStyle.Bold)
            ' Para2 = "DL" captions the button "or click this button to delete". Any other value
            ' captions it "or click this button to save". Only the caption changes here.
            If ProSinMdl01.Para2 = "DL" Then Cmd20.Text = "或點此按鈕刪除" Else Cmd20.Text = "或點此按鈕存檔"
            ' Row I (30..59) has its label and box on the same line. Its top is ScrRate*300 +
            ' ScrRate*250*(I-30). With ScrRate = 1.2, row 32 sits at 360 + 600 = 960.
            For I As Integer = 30 To 59
                Me.Controls("Label1" & I).Visible = True
                Me.Controls("Label1" & I).Top = ProSinMdl01.ScrRate * 300 + ProSinMdl01.ScrRate * 250 * (I - 30)
                Me.Controls("Label1" & I).Left = ProSinMdl01.ScrRate2 * 0
                Me.Controls("Label1" & I).Width = ProSinMdl01.ScrRate2 * 800
                Me.Controls("Label1" & I).Height = ProSinMdl01.ScrRate * 250

                Me.Controls("Text1" & I).Visible = True
                Me.Controls("Text1" & I).Top = ProSinMdl01.ScrRate * 300 + ProSinMdl01.ScrRate * 250 * (I - 30)
                ' The box starts at 800 units, exactly where the 800-unit label ends, so each row
                ' is 9600 units wide in total.
                Me.Controls("Text1" & I).Left = ProSinMdl01.ScrRate2 * 800
                Me.Controls("Text1" & I).Width = ProSinMdl01.ScrRate2 * 8800
                Me.Controls("Text1" & I).Height = ProSinMdl01.ScrRate * 250
            Next
            ' Row captions read "note line N". Single-digit numbers carry a leading space so they
            ' line up with two-digit ones.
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
            ' MaxLength caps typing at 75 characters per line. That makes the thirty lines
            ' correspond one-to-one with RMK01..RMK30.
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
            ' T1 is set to 30, the same suffix as Text130, which receives focus on the next line.
            T1 = 30
            Text130.Focus()
        End If
        ' Customer mode uses boxes Text140..Text169 and labels Label140..Label169, so it does not
        ' overlap the row controls of the two modes above.
        If ProSinMdl01.Para = "CSLIST" Then
            For I As Integer = 40 To 69
                ' The box font is set in every customer-mode call, before loading, whether or not
                ' the item is new.
                Me.Controls("Text1" & I).Font = New System.Drawing.Font("標楷體", ProSinMdl01.FontRate * 8)
            Next
            ' For a new item, the "GENERAL" row found through the "SNME" index supplies the
            ' starting text. When NewItem is not "Y", the current row of Rs1 is read as it stands.
            If NewItem = "Y" Then
                ProSinMdl01.Rs1.Requery()
                ProSinMdl01.Rs1.Index = "SNME"
                ProSinMdl01.Rs1.Seek("GENERAL", ADODB.SeekEnum.adSeekFirstEQ)
                ' Same field-to-box mapping as above, shifted by ten: RMK01 goes to Text140 and
                ' RMK30 to Text169.
                If ProSinMdl01.Rs1.EOF = False Then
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
                    ' If no "GENERAL" row exists in the "SNME" index, the thirty boxes start
                    ' blank. Unlike the remark modes, no default terms are written.
                    For I As Integer = 40 To 69
                        Me.Controls("Text1" & I).Text = ""
                    Next
                End If
                ' The prompt here asks for the customer's special terms to be entered and saved
                ' with PageDown. The button caption follows the same Para2 = "DL" rule as above.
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
                Cmd20.ForeColor = System.Drawing.Color.Red
                Cmd20.Font = New System.Drawing.Font("細明體", CSng(ProSinMdl01.FontRate * 9), System.Drawing.FontStyle.Bold)
                If ProSinMdl01.Para2 = "DL" Then Cmd20.Text = "或點此按鈕刪除" Else Cmd20.Text = "或點此按鈕存檔"
                ' Customer rows are packed tighter, 225 units each, with top = ScrRate*300 +
                ' ScrRate*225*(I-40). With ScrRate = 1, row 45 is at 1425 and the last row, 69, at
                ' 6825.
                For I As Integer = 40 To 69
                    Me.Controls("Label1" & I).Visible = True
                    Me.Controls("Label1" & I).Top = ProSinMdl01.ScrRate * 300 + ProSinMdl01.ScrRate * 225 * (I - 40)
                    ' In this mode the label's left edge includes the form's own Left value,
                    ' unlike the remark modes, which place labels at 0.
                    Me.Controls("Label1" & I).Left = Me.Left + ProSinMdl01.ScrRate2 * 0
                    Me.Controls("Label1" & I).Width = ProSinMdl01.ScrRate2 * 800
                    Me.Controls("Label1" & I).Height = ProSinMdl01.ScrRate * 225

                    Me.Controls("Text1" & I).Visible = True
                    Me.Controls("Text1" & I).Top = ProSinMdl01.ScrRate * 300 + ProSinMdl01.ScrRate * 225 * (I - 40)
                    ' The box's left edge is computed from its label rather than from a constant,
                    ' so it stays flush against the label wherever the label lands.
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
                ' All thirty customer lines get the same 75-character limit as the remark lines.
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
                Text140.Focus()
            Else
                ' This path edits the customer row Rs1 is already positioned on, with no Requery,
                ' Seek or EOF test here. The caller must leave Rs1 on a valid record before
                ' calling, or the field reads fail.
                LblExp0.Visible = True
                LblExp0.Top = 0
                LblExp0.Left = Me.Left + 0
                LblExp0.Width = ProSinMdl01.ScrRate2 * 8000
                LblExp0.Height = ProSinMdl01.ScrRate * 300
                ' The wording differs from the new-item prompt only in asking the user to amend
                ' the terms rather than enter them.
                LblExp0.Text = "該客戶如有特別附註條款, 請於此改. 輸完後按 PAGEDOWN 鍵存檔 !!"
                Cmd20.Visible = True
                Cmd20.Top = LblExp0.Top
                Cmd20.Left = Me.Left + ProSinMdl01.ScrRate2 * 6800
                Cmd20.Height = ProSinMdl01.ScrRate * 300
                Cmd20.Width = ProSinMdl01.ScrRate2 * 2500
                Cmd20.ForeColor = System.Drawing.Color.Red
                Cmd20.Font = New System.Drawing.Font("細明體", CSng(ProSinMdl01.FontRate * 9), System.Drawing.FontStyle.Bold)
                If ProSinMdl01.Para2 = "DL" Then Cmd20.Text = "或點此按鈕刪除" Else Cmd20.Text = "或點此按鈕存檔"
                ' Fields load before the rows are laid out, which is the reverse of the new-item
                ' path. Order does not matter because layout does not touch the text.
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

                ' Same 225-unit row geometry as the new-item path, so the screen looks identical
                ' for new and existing customers.
                For I As Integer = 40 To 69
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
                Text140.Focus()
            End If
        End If
    End Sub
End Class
