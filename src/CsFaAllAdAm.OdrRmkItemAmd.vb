' Lays out and fills a 30-line remarks editor for the record that Rs1 currently points at, in one
' of two modes chosen by Para: "FALIST" uses boxes Text130–Text159 and "CSLIST" uses
' Text140–Text169, each paired with the label of the same number. Rs1 must already be positioned
' on the record being edited. When that record's RMK01 field is null or blank, the user is asked
' whether to load the row keyed "GENERAL" instead; its values pass through a second set of boxes
' (Text430 upward or Text440 upward) before being copied into the editable ones. Otherwise the
' current record's null fields are replaced with empty strings or zeros, written back with Update,
' and RMK01–RMK30 are shown directly. Each mode then places a hint label, the Cmd20 button and the
' 30 label/box rows, caps each line at 75 characters and focuses the first line.
Partial Public Class CsFaAllAdAm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads the module-level state Para, Para2, Rs1, TxtNbr0, FontRate, ScrRate and ScrRate2; when
    ''' Para is neither "FALIST" nor "CSLIST", nothing after ControlHide runs.
    ''' </summary>
    Public Sub OdrRmkItemAmd()
        ' ControlHide is called first, before any of the controls below are placed or made
        ' visible.
        ControlHide()
        Dim I As Integer
        If Para = "FALIST" Then
            ' Builds each control name from the counter, so I = 30 gives "Text1" & 30 = "Text130".
            ' A missing name makes the lookup return Nothing, and setting Font then fails. Font
            ' size scales with FontRate: a FontRate of 1.25 gives 10 points.
            For I = 30 To 59
                Me.Controls("Text1" & I).Font = New Font("標楷體", FontRate * 8)
            Next
            ' OrElse short-circuits, so CStr is never applied to a DBNull, which would throw. A
            ' value of only spaces also counts as blank once Trim removes them.
            If IsDBNull(Rs1.Fields("RMK01").Value) OrElse Trim(CStr(Rs1.Fields("RMK01").Value)) = "" Then
                ' The prompt includes the number shown in TxtNbr0. MSGREPLY keeps the Yes/No
                ' answer for the test below.
                MSGREPLY = MsgBox("此工廠 " & TxtNbr0.Text & " 的附註條款是空白的. 是否要調一般條款 !!!", MsgBoxStyle.YesNo)
                If MSGREPLY = vbYes Then
                    ' Requery reloads Rs1. The index is set before Seek because Seek searches
                    ' whichever index is active; here it looks up the key GENERAL through "CODE".
                    ' If no row matches, Rs1 ends at EOF and the Else branch blanks the staging
                    ' boxes.
                    Rs1.Requery()
                    Rs1.Index = "CODE"
                    Rs1.Seek("GENERAL", ADODB.SeekEnum.adSeekFirstEQ)
                    If Rs1.EOF = False Then
                        ' Walks every field of the GENERAL row. Each DBNull becomes "" for type
                        ' 202 (ADO's variable-length Unicode string) and 0 for any other type, so
                        ' the CStr calls below read real values. Each replacement is saved into
                        ' the GENERAL row itself with Update, not just shown on screen.
                        For I = 0 To Rs1.Fields.Count - 1
                            If IsDBNull(Rs1.Fields(I).Value) = True Then
                                If Rs1.Fields(I).Type = 202 Then Rs1.Fields(I).Value = "" Else Rs1.Fields(I).Value = 0
                                Rs1.Update()
                            End If
                        Next
                        ' RMK01–RMK30 go in order into the staging boxes Text430–Text459: field
                        ' RMKnn lands in Text4(29+nn), so RMK12 goes into Text441.
                        Text430.Text = CStr(Rs1.Fields("RMK01").Value)
                        Text431.Text = CStr(Rs1.Fields("RMK02").Value)
                        Text432.Text = CStr(Rs1.Fields("RMK03").Value)
                        Text433.Text = CStr(Rs1.Fields("RMK04").Value)
                        Text434.Text = CStr(Rs1.Fields("RMK05").Value)
                        Text435.Text = CStr(Rs1.Fields("RMK06").Value)
                        Text436.Text = CStr(Rs1.Fields("RMK07").Value)
                        Text437.Text = CStr(Rs1.Fields("RMK08").Value)
                        Text438.Text = CStr(Rs1.Fields("RMK09").Value)
                        Text439.Text = CStr(Rs1.Fields("RMK10").Value)
                        Text440.Text = CStr(Rs1.Fields("RMK11").Value)
                        Text441.Text = CStr(Rs1.Fields("RMK12").Value)
                        Text442.Text = CStr(Rs1.Fields("RMK13").Value)
                        Text443.Text = CStr(Rs1.Fields("RMK14").Value)
                        Text444.Text = CStr(Rs1.Fields("RMK15").Value)
                        Text445.Text = CStr(Rs1.Fields("RMK16").Value)
                        Text446.Text = CStr(Rs1.Fields("RMK17").Value)
                        Text447.Text = CStr(Rs1.Fields("RMK18").Value)
                        Text448.Text = CStr(Rs1.Fields("RMK19").Value)
                        Text449.Text = CStr(Rs1.Fields("RMK20").Value)
                        Text450.Text = CStr(Rs1.Fields("RMK21").Value)
                        Text451.Text = CStr(Rs1.Fields("RMK22").Value)
                        Text452.Text = CStr(Rs1.Fields("RMK23").Value)
                        Text453.Text = CStr(Rs1.Fields("RMK24").Value)
                        Text454.Text = CStr(Rs1.Fields("RMK25").Value)
                        Text455.Text = CStr(Rs1.Fields("RMK26").Value)
                        Text456.Text = CStr(Rs1.Fields("RMK27").Value)
                        Text457.Text = CStr(Rs1.Fields("RMK28").Value)
                        Text458.Text = CStr(Rs1.Fields("RMK29").Value)
                        Text459.Text = CStr(Rs1.Fields("RMK30").Value)
                    Else
                        ' With no GENERAL row, the staging boxes are cleared so the copy below
                        ' yields 30 empty lines rather than leftover text.
                        Text430.Text = "" : Text431.Text = "" : Text432.Text = "" : Text433.Text = "" : Text434.Text = "" : Text435.Text = "" : Text436.Text = "" : Text437.Text = "" : Text438.Text = ""
                        Text439.Text = "" : Text440.Text = "" : Text441.Text = "" : Text442.Text = "" : Text443.Text = "" : Text444.Text = "" : Text445.Text = "" : Text446.Text = "" : Text447.Text = ""
                        Text448.Text = "" : Text449.Text = "" : Text450.Text = "" : Text451.Text = "" : Text452.Text = "" : Text453.Text = "" : Text454.Text = "" : Text455.Text = "" : Text456.Text = ""
                        Text457.Text = "" : Text458.Text = "" : Text459.Text = ""
                    End If
                    ' Copies each staging box into its editable partner, Text4nn into Text1nn, on
                    ' both the found and not-found paths. This method shows only the Text1 boxes,
                    ' so this copy is what the user sees.
                    Text130.Text = Text430.Text : Text131.Text = Text431.Text : Text132.Text = Text432.Text : Text133.Text = Text433.Text : Text134.Text = Text434.Text : Text135.Text = Text435.Text
                    Text136.Text = Text436.Text : Text137.Text = Text437.Text : Text138.Text = Text438.Text : Text139.Text = Text439.Text : Text140.Text = Text440.Text : Text141.Text = Text441.Text
                    Text142.Text = Text442.Text : Text143.Text = Text443.Text : Text144.Text = Text444.Text : Text145.Text = Text445.Text : Text146.Text = Text446.Text : Text147.Text = Text447.Text
                    Text148.Text = Text448.Text : Text149.Text = Text449.Text : Text150.Text = Text450.Text : Text151.Text = Text451.Text : Text152.Text = Text452.Text : Text153.Text = Text453.Text
                    Text154.Text = Text454.Text : Text155.Text = Text455.Text : Text156.Text = Text456.Text : Text157.Text = Text457.Text : Text158.Text = Text458.Text : Text159.Text = Text459.Text
                Else
                    ' On a No answer the editable lines start empty, Rs1 stays on the blank
                    ' record, and no field is rewritten.
                    Text130.Text = "" : Text131.Text = "" : Text132.Text = "" : Text133.Text = "" : Text134.Text = "" : Text135.Text = "" : Text136.Text = "" : Text137.Text = "" : Text138.Text = ""
                    Text139.Text = "" : Text140.Text = "" : Text141.Text = "" : Text142.Text = "" : Text143.Text = "" : Text144.Text = "" : Text145.Text = "" : Text146.Text = "" : Text147.Text = ""
                    Text148.Text = "" : Text149.Text = "" : Text150.Text = "" : Text151.Text = "" : Text152.Text = "" : Text153.Text = "" : Text154.Text = "" : Text155.Text = "" : Text156.Text = ""
                    Text157.Text = "" : Text158.Text = "" : Text159.Text = ""

                End If
            Else
                ' Record already has remarks: the same null-to-default replacement as above, but a
                ' single Update after the loop saves the defaults into the current record before
                ' RMK01–RMK30 are read.
                For I = 0 To Rs1.Fields.Count - 1
                    If IsDBNull(Rs1.Fields(I).Value) = True Then
                        If Rs1.Fields(I).Type = 202 Then Rs1.Fields(I).Value = "" Else Rs1.Fields(I).Value = 0
                    End If
                Next
                Rs1.Update()
                ' Field RMKnn lands in Text1(29+nn): RMK01 in Text130, RMK30 in Text159.
                Text130.Text = CStr(Rs1.Fields("RMK01").Value)
                Text131.Text = CStr(Rs1.Fields("RMK02").Value)
                Text132.Text = CStr(Rs1.Fields("RMK03").Value)
                Text133.Text = CStr(Rs1.Fields("RMK04").Value)
                Text134.Text = CStr(Rs1.Fields("RMK05").Value)
                Text135.Text = CStr(Rs1.Fields("RMK06").Value)
                Text136.Text = CStr(Rs1.Fields("RMK07").Value)
                Text137.Text = CStr(Rs1.Fields("RMK08").Value)
                Text138.Text = CStr(Rs1.Fields("RMK09").Value)
                Text139.Text = CStr(Rs1.Fields("RMK10").Value)
                Text140.Text = CStr(Rs1.Fields("RMK11").Value)
                Text141.Text = CStr(Rs1.Fields("RMK12").Value)
                Text142.Text = CStr(Rs1.Fields("RMK13").Value)
                Text143.Text = CStr(Rs1.Fields("RMK14").Value)
                Text144.Text = CStr(Rs1.Fields("RMK15").Value)
                Text145.Text = CStr(Rs1.Fields("RMK16").Value)
                Text146.Text = CStr(Rs1.Fields("RMK17").Value)
                Text147.Text = CStr(Rs1.Fields("RMK18").Value)
                Text148.Text = CStr(Rs1.Fields("RMK19").Value)
                Text149.Text = CStr(Rs1.Fields("RMK20").Value)
                Text150.Text = CStr(Rs1.Fields("RMK21").Value)
                Text151.Text = CStr(Rs1.Fields("RMK22").Value)
                Text152.Text = CStr(Rs1.Fields("RMK23").Value)
                Text153.Text = CStr(Rs1.Fields("RMK24").Value)
                Text154.Text = CStr(Rs1.Fields("RMK25").Value)
                Text155.Text = CStr(Rs1.Fields("RMK26").Value)
                Text156.Text = CStr(Rs1.Fields("RMK27").Value)
                Text157.Text = CStr(Rs1.Fields("RMK28").Value)
                Text158.Text = CStr(Rs1.Fields("RMK29").Value)
                Text159.Text = CStr(Rs1.Fields("RMK30").Value)
            End If
            ' The hint label sits on the top row at 0. Its width is 8000 × ScrRate2 and its height
            ' 300 × ScrRate, so ScrRate2 = 1.2 gives a width of 9600.
            LblExp0.Visible = True : LblExp0.Top = 0 : LblExp0.Left = Me.Left + 0
            LblExp0.Width = ScrRate2 * 8000 : LblExp0.Height = ScrRate * 300
            LblExp0.Text = "該工廠如有特別附註條款, 請於此改. 輸完後按 PAGEDOWN 鍵存檔 !!"
            ' Cmd20 shares the hint's top and starts 6800 × ScrRate2 from the form's Left, giving
            ' a clickable alternative to the PAGEDOWN key named in the hint.
            Cmd20.Visible = True : Cmd20.Top = LblExp0.Top : Cmd20.Left = Me.Left + ScrRate2 * 6800
            Cmd20.Height = ScrRate * 300 : Cmd20.Width = ScrRate2 * 2500
            Cmd20.ForeColor = Color.Red : Cmd20.Font = New Font("細明體", CSng(FontRate * 9), FontStyle.Bold)
            ' Para2 = "DL" switches the caption to delete wording instead of save wording. This
            ' line sets only the text, not what a click does.
            If Para2 = "DL" Then Cmd20.Text = "或點此按鈕刪除" Else Cmd20.Text = "或點此按鈕存檔"
            ' For row k = I − 30, the label top is (300 + 225k) × ScrRate and the box top is (400
            ' + 225k) × ScrRate, so each box sits 100 × ScrRate below its label's top. With
            ' ScrRate = 1, row 5 (Text135) has its label at 1425 and its box at 1525. Each row is
            ' 225 × ScrRate tall.
            For I = 30 To 59
                Me.Controls("Label1" & I).Visible = True
                Me.Controls("Label1" & I).Top = ScrRate * 300 + ScrRate * 225 * (I - 30)
                Me.Controls("Label1" & I).Left = Me.Left + ScrRate2 * 0
                Me.Controls("Label1" & I).Width = ScrRate2 * 800
                Me.Controls("Label1" & I).Height = ScrRate * 225
                Me.Controls("Text1" & I).Visible = True
                Me.Controls("Text1" & I).Top = ScrRate * 400 + ScrRate * 225 * (I - 30)
                ' The box starts where its label ends, at the label's left plus 800 × ScrRate2,
                ' and then runs 8800 × ScrRate2 wide.
                Me.Controls("Text1" & I).Left = Me.Controls("Label1" & I).Left + Me.Controls("Label1" & I).Width
                Me.Controls("Text1" & I).Width = ScrRate2 * 8800
                Me.Controls("Text1" & I).Height = ScrRate * 225
            Next
            Label130.Text = "附註 1行" : Label131.Text = "附註 2行" : Label132.Text = "附註 3行" : Label133.Text = "附註 4行"
            Label134.Text = "附註 5行" : Label135.Text = "附註 6行" : Label136.Text = "附註 7行" : Label137.Text = "附註 8行"
            Label138.Text = "附註 9行" : Label139.Text = "附註10行" : Label140.Text = "附註11行" : Label141.Text = "附註12行"
            Label142.Text = "附註13行" : Label143.Text = "附註14行" : Label144.Text = "附註15行" : Label145.Text = "附註16行"
            Label146.Text = "附註17行" : Label147.Text = "附註18行" : Label148.Text = "附註19行" : Label149.Text = "附註20行"
            Label150.Text = "附註21行" : Label151.Text = "附註22行" : Label152.Text = "附註23行" : Label153.Text = "附註24行"
            Label154.Text = "附註25行" : Label155.Text = "附註26行" : Label156.Text = "附註27行" : Label157.Text = "附註28行"
            Label158.Text = "附註29行" : Label159.Text = "附註30行"
            ' Limits typed input to 75 characters per line. MaxLength does not trim text already
            ' loaded from the record.
            Text130.MaxLength = 75 : Text131.MaxLength = 75 : Text132.MaxLength = 75 : Text133.MaxLength = 75
            Text134.MaxLength = 75 : Text135.MaxLength = 75 : Text136.MaxLength = 75 : Text137.MaxLength = 75
            Text138.MaxLength = 75 : Text139.MaxLength = 75 : Text140.MaxLength = 75 : Text141.MaxLength = 75
            Text142.MaxLength = 75 : Text143.MaxLength = 75 : Text144.MaxLength = 75 : Text145.MaxLength = 75
            Text146.MaxLength = 75 : Text147.MaxLength = 75 : Text148.MaxLength = 75 : Text149.MaxLength = 75
            Text150.MaxLength = 75 : Text151.MaxLength = 75 : Text152.MaxLength = 75 : Text153.MaxLength = 75
            Text154.MaxLength = 75 : Text155.MaxLength = 75 : Text156.MaxLength = 75 : Text157.MaxLength = 75
            Text158.MaxLength = 75 : Text159.MaxLength = 75
            Text130.Focus()
        End If
        ' Mirrors the FALIST block with every control number shifted up by ten: rows use
        ' Text140–Text169 and Label140–Label169, and staging uses Text440–Text469. The GENERAL row
        ' is sought through the "SNME" index instead of "CODE", and the prompt and hint wording
        ' differ. Both modes use Text140–Text159, but Para can match only one of the two tests per
        ' call.
        If Para = "CSLIST" Then
            ' Applies the same FontRate scaling as the first mode to Text140–Text169.
            For I = 40 To 69
                Me.Controls("Text1" & I).Font = New Font("標楷體", FontRate * 8)
            Next
            ' Same blank test on RMK01: DBNull, or only whitespace after Trim.
            If IsDBNull(Rs1.Fields("RMK01").Value) OrElse Trim(CStr(Rs1.Fields("RMK01").Value)) = "" Then
                MSGREPLY = MsgBox("此客戶 " & TxtNbr0.Text & " 的附註條款是空白的. 是否要調一般條款 !!!", MsgBoxStyle.YesNo)
                If MSGREPLY = vbYes Then
                    ' Selects index "SNME" before Seek. The key is still GENERAL, and EOF after
                    ' the Seek means no row matched.
                    Rs1.Requery()
                    Rs1.Index = "SNME"
                    Rs1.Seek("GENERAL", ADODB.SeekEnum.adSeekFirstEQ)
                    If Rs1.EOF = False Then
                        ' Same null-to-default rewrite on the GENERAL row, saved one field at a
                        ' time.
                        For I = 0 To Rs1.Fields.Count - 1
                            If IsDBNull(Rs1.Fields(I).Value) = True Then
                                If Rs1.Fields(I).Type = 202 Then Rs1.Fields(I).Value = "" Else Rs1.Fields(I).Value = 0
                                Rs1.Update()
                            End If
                        Next
                        ' Field RMKnn lands in Text4(39+nn): RMK01 in Text440, RMK30 in Text469.
                        Text440.Text = CStr(Rs1.Fields("RMK01").Value)
                        Text441.Text = CStr(Rs1.Fields("RMK02").Value)
                        Text442.Text = CStr(Rs1.Fields("RMK03").Value)
                        Text443.Text = CStr(Rs1.Fields("RMK04").Value)
                        Text444.Text = CStr(Rs1.Fields("RMK05").Value)
                        Text445.Text = CStr(Rs1.Fields("RMK06").Value)
                        Text446.Text = CStr(Rs1.Fields("RMK07").Value)
                        Text447.Text = CStr(Rs1.Fields("RMK08").Value)
                        Text448.Text = CStr(Rs1.Fields("RMK09").Value)
                        Text449.Text = CStr(Rs1.Fields("RMK10").Value)
                        Text450.Text = CStr(Rs1.Fields("RMK11").Value)
                        Text451.Text = CStr(Rs1.Fields("RMK12").Value)
                        Text452.Text = CStr(Rs1.Fields("RMK13").Value)
                        Text453.Text = CStr(Rs1.Fields("RMK14").Value)
                        Text454.Text = CStr(Rs1.Fields("RMK15").Value)
                        Text455.Text = CStr(Rs1.Fields("RMK16").Value)
                        Text456.Text = CStr(Rs1.Fields("RMK17").Value)
                        Text457.Text = CStr(Rs1.Fields("RMK18").Value)
                        Text458.Text = CStr(Rs1.Fields("RMK19").Value)
                        Text459.Text = CStr(Rs1.Fields("RMK20").Value)
                        Text460.Text = CStr(Rs1.Fields("RMK21").Value)
                        Text461.Text = CStr(Rs1.Fields("RMK22").Value)
                        Text462.Text = CStr(Rs1.Fields("RMK23").Value)
                        Text463.Text = CStr(Rs1.Fields("RMK24").Value)
                        Text464.Text = CStr(Rs1.Fields("RMK25").Value)
                        Text465.Text = CStr(Rs1.Fields("RMK26").Value)
                        Text466.Text = CStr(Rs1.Fields("RMK27").Value)
                        Text467.Text = CStr(Rs1.Fields("RMK28").Value)
                        Text468.Text = CStr(Rs1.Fields("RMK29").Value)
                        Text469.Text = CStr(Rs1.Fields("RMK30").Value)
                    Else
                        ' Clears the 30 staging boxes when no GENERAL row exists.
                        Text440.Text = "" : Text441.Text = "" : Text442.Text = "" : Text443.Text = "" : Text444.Text = "" : Text445.Text = "" : Text446.Text = "" : Text447.Text = "" : Text448.Text = ""
                        Text449.Text = "" : Text450.Text = "" : Text451.Text = "" : Text452.Text = "" : Text453.Text = "" : Text454.Text = "" : Text455.Text = "" : Text456.Text = "" : Text457.Text = ""
                        Text458.Text = "" : Text459.Text = "" : Text460.Text = "" : Text461.Text = "" : Text462.Text = "" : Text463.Text = "" : Text464.Text = "" : Text465.Text = "" : Text466.Text = ""
                        Text467.Text = "" : Text468.Text = "" : Text469.Text = ""
                    End If

                    ' Copies staging into the editable boxes, Text4nn into Text1nn, for nn from 40
                    ' to 69.
                    Text140.Text = Text440.Text : Text141.Text = Text441.Text : Text142.Text = Text442.Text : Text143.Text = Text443.Text : Text144.Text = Text444.Text : Text145.Text = Text445.Text
                    Text146.Text = Text446.Text : Text147.Text = Text447.Text : Text148.Text = Text448.Text : Text149.Text = Text449.Text : Text150.Text = Text450.Text : Text151.Text = Text451.Text
                    Text152.Text = Text452.Text : Text153.Text = Text453.Text : Text154.Text = Text454.Text : Text155.Text = Text455.Text : Text156.Text = Text456.Text : Text157.Text = Text457.Text
                    Text158.Text = Text458.Text : Text159.Text = Text459.Text : Text160.Text = Text460.Text : Text161.Text = Text461.Text : Text162.Text = Text462.Text : Text163.Text = Text463.Text
                    Text164.Text = Text464.Text : Text165.Text = Text465.Text : Text166.Text = Text466.Text : Text167.Text = Text467.Text : Text168.Text = Text468.Text : Text169.Text = Text469.Text
                Else
                    ' A No answer leaves all 30 lines empty without touching Rs1.
                    Text140.Text = "" : Text141.Text = "" : Text142.Text = "" : Text143.Text = "" : Text144.Text = "" : Text145.Text = "" : Text146.Text = "" : Text147.Text = "" : Text148.Text = ""
                    Text149.Text = "" : Text150.Text = "" : Text151.Text = "" : Text152.Text = "" : Text153.Text = "" : Text154.Text = "" : Text155.Text = "" : Text156.Text = "" : Text157.Text = ""
                    Text158.Text = "" : Text159.Text = "" : Text160.Text = "" : Text161.Text = "" : Text162.Text = "" : Text163.Text = "" : Text164.Text = "" : Text165.Text = "" : Text166.Text = ""
                    Text167.Text = "" : Text168.Text = "" : Text169.Text = ""

                End If
            Else
                ' Sets defaults for null fields, then one Update saves them before the current
                ' record's remarks are read.
                For I = 0 To Rs1.Fields.Count - 1
                    If IsDBNull(Rs1.Fields(I).Value) = True Then
                        If Rs1.Fields(I).Type = 202 Then Rs1.Fields(I).Value = "" Else Rs1.Fields(I).Value = 0
                    End If
                Next
                Rs1.Update()
                ' RMK01 goes to Text140, and so on through RMK30 to Text169.
                Text140.Text = CStr(Rs1.Fields("RMK01").Value)
                Text141.Text = CStr(Rs1.Fields("RMK02").Value)
                Text142.Text = CStr(Rs1.Fields("RMK03").Value)
                Text143.Text = CStr(Rs1.Fields("RMK04").Value)
                Text144.Text = CStr(Rs1.Fields("RMK05").Value)
                Text145.Text = CStr(Rs1.Fields("RMK06").Value)
                Text146.Text = CStr(Rs1.Fields("RMK07").Value)
                Text147.Text = CStr(Rs1.Fields("RMK08").Value)
                Text148.Text = CStr(Rs1.Fields("RMK09").Value)
                Text149.Text = CStr(Rs1.Fields("RMK10").Value)
                Text150.Text = CStr(Rs1.Fields("RMK11").Value)
                Text151.Text = CStr(Rs1.Fields("RMK12").Value)
                Text152.Text = CStr(Rs1.Fields("RMK13").Value)
                Text153.Text = CStr(Rs1.Fields("RMK14").Value)
                Text154.Text = CStr(Rs1.Fields("RMK15").Value)
                Text155.Text = CStr(Rs1.Fields("RMK16").Value)
                Text156.Text = CStr(Rs1.Fields("RMK17").Value)
                Text157.Text = CStr(Rs1.Fields("RMK18").Value)
                Text158.Text = CStr(Rs1.Fields("RMK19").Value)
                Text159.Text = CStr(Rs1.Fields("RMK20").Value)
                Text160.Text = CStr(Rs1.Fields("RMK21").Value)
                Text161.Text = CStr(Rs1.Fields("RMK22").Value)
                Text162.Text = CStr(Rs1.Fields("RMK23").Value)
                Text163.Text = CStr(Rs1.Fields("RMK24").Value)
                Text164.Text = CStr(Rs1.Fields("RMK25").Value)
                Text165.Text = CStr(Rs1.Fields("RMK26").Value)
                Text166.Text = CStr(Rs1.Fields("RMK27").Value)
                Text167.Text = CStr(Rs1.Fields("RMK28").Value)
                Text168.Text = CStr(Rs1.Fields("RMK29").Value)
                Text169.Text = CStr(Rs1.Fields("RMK30").Value)
            End If
            ' Places the hint label and button exactly as in the first mode.
            LblExp0.Visible = True : LblExp0.Top = 0 : LblExp0.Left = Me.Left + 0
            LblExp0.Width = ScrRate2 * 8000 : LblExp0.Height = ScrRate * 300
            LblExp0.Text = "該客戶如有特別附註條款, 請於此改. 輸完後按 PAGEDOWN 鍵存檔 !!"
            Cmd20.Visible = True : Cmd20.Top = LblExp0.Top : Cmd20.Left = Me.Left + ScrRate2 * 6800
            Cmd20.Height = ScrRate * 300 : Cmd20.Width = ScrRate2 * 2500
            Cmd20.ForeColor = Color.Red : Cmd20.Font = New Font("細明體", CSng(FontRate * 9), FontStyle.Bold)
            ' Applies the same DL switch between delete and save captions.
            If Para2 = "DL" Then Cmd20.Text = "或點此按鈕刪除" Else Cmd20.Text = "或點此按鈕存檔"
            ' The row offset here is I − 40, so Text140 is row 0 with its top at 400 × ScrRate,
            ' and Text169 is row 29 with its top at (400 + 6525) × ScrRate.
            For I = 40 To 69
                Me.Controls("Label1" & I).Visible = True
                Me.Controls("Label1" & I).Top = ScrRate * 300 + ScrRate * 225 * (I - 40)
                Me.Controls("Label1" & I).Left = Me.Left + ScrRate2 * 0
                Me.Controls("Label1" & I).Width = ScrRate2 * 800
                Me.Controls("Label1" & I).Height = ScrRate * 225
                Me.Controls("Text1" & I).Visible = True
                Me.Controls("Text1" & I).Top = ScrRate * 400 + ScrRate * 225 * (I - 40)
                Me.Controls("Text1" & I).Left = Me.Controls("Label1" & I).Left + Me.Controls("Label1" & I).Width
                Me.Controls("Text1" & I).Width = ScrRate2 * 8800
                Me.Controls("Text1" & I).Height = ScrRate * 225
            Next
            ' Captions again count 1 to 30, even though the control numbers start at 40.
            Label140.Text = "附註 1行" : Label141.Text = "附註 2行" : Label142.Text = "附註 3行" : Label143.Text = "附註 4行"
            Label144.Text = "附註 5行" : Label145.Text = "附註 6行" : Label146.Text = "附註 7行" : Label147.Text = "附註 8行"
            Label148.Text = "附註 9行" : Label149.Text = "附註10行" : Label150.Text = "附註11行" : Label151.Text = "附註12行"
            Label152.Text = "附註13行" : Label153.Text = "附註14行" : Label154.Text = "附註15行" : Label155.Text = "附註16行"
            Label156.Text = "附註17行" : Label157.Text = "附註18行" : Label158.Text = "附註19行" : Label159.Text = "附註20行"
            Label160.Text = "附註21行" : Label161.Text = "附註22行" : Label162.Text = "附註23行" : Label163.Text = "附註24行"
            Label164.Text = "附註25行" : Label165.Text = "附註26行" : Label166.Text = "附註27行" : Label167.Text = "附註28行"
            Label168.Text = "附註29行" : Label169.Text = "附註30行"
            ' Applies the same 75-character typing limit to each of the 30 lines.
            Text140.MaxLength = 75 : Text141.MaxLength = 75 : Text142.MaxLength = 75 : Text143.MaxLength = 75 : Text144.MaxLength = 75 : Text145.MaxLength = 75
            Text146.MaxLength = 75 : Text147.MaxLength = 75 : Text148.MaxLength = 75 : Text149.MaxLength = 75 : Text150.MaxLength = 75 : Text151.MaxLength = 75
            Text152.MaxLength = 75 : Text153.MaxLength = 75 : Text154.MaxLength = 75 : Text155.MaxLength = 75 : Text156.MaxLength = 75 : Text157.MaxLength = 75
            Text158.MaxLength = 75 : Text159.MaxLength = 75 : Text160.MaxLength = 75 : Text161.MaxLength = 75 : Text162.MaxLength = 75 : Text163.MaxLength = 75
            Text164.MaxLength = 75 : Text165.MaxLength = 75 : Text166.MaxLength = 75 : Text167.MaxLength = 75 : Text168.MaxLength = 75 : Text169.MaxLength = 75
            Text140.Focus()
        End If
    End Sub
End Class
