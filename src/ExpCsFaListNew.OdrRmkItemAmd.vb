' Fills thirty remark text boxes on the form from the current Rs1 record and lays them out for
' editing, in one of two layouts chosen by Para. When the record's first remark line is blank, the
' user may load the record keyed "GENERAL" instead, which is reached by Requery and then Seek on
' an index. Null fields of whichever record is used are rewritten as empty strings or zeros and
' saved back before their values reach the text boxes. The routine relies on Rs1 being open and
' positioned on a record, and on Para, Para2, ScrRate, ScrRate2 and FontRate being set beforehand.
Imports Microsoft.Office.Interop
Imports Microsoft.VisualBasic.PowerPacks
Imports System.Drawing.Printing
Imports System.Data.SqlClient
Imports ADODB
Partial Public Class ExpCsFaListNew
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Para "FALIST" uses rows 30 to 59 and Para "CSLIST" uses rows 40 to 69. Each row N is the
    ''' pair Label1N and Text1N, and field RMKnn feeds row base+nn-1, so RMK01 goes to Text130 in
    ''' FALIST and to Text140 in CSLIST. The two If blocks are independent, so any other Para value
    ''' runs only ControlHide.
    ''' </summary>
    Sub OdrRmkItemAmd()
        ' ControlHide runs before either layout, and each branch then sets Visible to True on
        ' every label and text box it places.
        ControlHide() : Dim K As Integer
        If Para = "FALIST" Then
            ' Rows are found by name through Me.Controls, so "Text1" & 30 resolves to Text130. The
            ' font size scales with FontRate, so FontRate 1.5 gives 12 points.
            For I = 30 To 59
                Me.Controls("Text1" & I).Font = New Font("標楷體", FontRate * 8)
            Next I
            ' OrElse matters here: when RMK01 is DBNull, Trim is never called, because converting
            ' DBNull to a string throws. A value of only spaces also counts as blank and raises
            ' the prompt.
            If IsDBNull(Rs1.Fields("RMK01").Value) OrElse Trim(Rs1.Fields("RMK01").Value) = "" Then
                MSGREPLY = MsgBox("此工廠 " & TxtNbr0.Text & " 的附註條款是空白的. 是否要調一般條款 !!!", vbYesNo)
                If MSGREPLY = vbYes Then
                    ' Requery re-runs the recordset and leaves it on its first row, so the record
                    ' that was current is lost and Seek must reposition onto "GENERAL".
                    Rs1.Requery()
                    ' Index must be assigned before Seek. Seek finds the first entry equal to
                    ' "GENERAL" in that index, and on no match it leaves the recordset at EOF,
                    ' which sends control to the clearing branch below.
                    Rs1.Index = "CODE" : Rs1.Seek("GENERAL", SeekEnum.adSeekFirstEQ)
                    If Not Rs1.EOF Then
                        ' Each DBNull field of the found row is replaced: adVarWChar fields get ""
                        ' and every other type gets 0. This keeps the Text assignments below from
                        ' receiving DBNull, which would throw when converted to a string.
                        For K = 0 To Rs1.Fields.Count - 1
                            If IsDBNull(Rs1.Fields(K).Value) Then
                                If Rs1.Fields(K).Type = DataTypeEnum.adVarWChar Then
                                    Rs1.Fields(K).Value = ""
                                Else
                                    Rs1.Fields(K).Value = 0
                                End If
                                ' Update runs inside the loop once per null field, so a row with
                                ' three null fields is written three times, and the GENERAL row
                                ' keeps the replaced values in the data source.
                                Rs1.Update()
                            End If
                        Next K
                        ' The loaded text lands first in Text430 to Text459 and is then copied to
                        ' Text130 to Text159, so the 4xx boxes keep a copy of what was loaded.
                        Text430.Text = Rs1.Fields("RMK01").Value : Text431.Text = Rs1.Fields("RMK02").Value
                        Text432.Text = Rs1.Fields("RMK03").Value : Text433.Text = Rs1.Fields("RMK04").Value
                        Text434.Text = Rs1.Fields("RMK05").Value : Text435.Text = Rs1.Fields("RMK06").Value
                        Text436.Text = Rs1.Fields("RMK07").Value : Text437.Text = Rs1.Fields("RMK08").Value
                        Text438.Text = Rs1.Fields("RMK09").Value : Text439.Text = Rs1.Fields("RMK10").Value
                        Text440.Text = Rs1.Fields("RMK11").Value : Text441.Text = Rs1.Fields("RMK12").Value
                        Text442.Text = Rs1.Fields("RMK13").Value : Text443.Text = Rs1.Fields("RMK14").Value
                        Text444.Text = Rs1.Fields("RMK15").Value : Text445.Text = Rs1.Fields("RMK16").Value
                        Text446.Text = Rs1.Fields("RMK17").Value : Text447.Text = Rs1.Fields("RMK18").Value
                        Text448.Text = Rs1.Fields("RMK19").Value : Text449.Text = Rs1.Fields("RMK20").Value
                        Text450.Text = Rs1.Fields("RMK21").Value : Text451.Text = Rs1.Fields("RMK22").Value
                        Text452.Text = Rs1.Fields("RMK23").Value : Text453.Text = Rs1.Fields("RMK24").Value
                        Text454.Text = Rs1.Fields("RMK25").Value : Text455.Text = Rs1.Fields("RMK26").Value
                        Text456.Text = Rs1.Fields("RMK27").Value : Text457.Text = Rs1.Fields("RMK28").Value
                        Text458.Text = Rs1.Fields("RMK29").Value : Text459.Text = Rs1.Fields("RMK30").Value
                    Else
                        ' No GENERAL row was found, so the 4xx copies are cleared, and the copy
                        ' step below then blanks the visible rows as well.
                        Text430.Text = "" : Text431.Text = "" : Text432.Text = "" : Text433.Text = ""
                        Text434.Text = "" : Text435.Text = "" : Text436.Text = "" : Text437.Text = ""
                        Text438.Text = "" : Text439.Text = "" : Text440.Text = "" : Text441.Text = ""
                        Text442.Text = "" : Text443.Text = "" : Text444.Text = "" : Text445.Text = ""
                        Text446.Text = "" : Text447.Text = "" : Text448.Text = "" : Text449.Text = ""
                        Text450.Text = "" : Text451.Text = "" : Text452.Text = "" : Text453.Text = ""
                        Text454.Text = "" : Text455.Text = "" : Text456.Text = "" : Text457.Text = ""
                        Text458.Text = "" : Text459.Text = ""
                    End If
                    ' This copy runs whether or not the row was found, so on the Yes path the
                    ' visible rows end up equal to Text430 to Text459.
                    Text130.Text = Text430.Text : Text131.Text = Text431.Text : Text132.Text = Text432.Text : Text133.Text = Text433.Text
                    Text134.Text = Text434.Text : Text135.Text = Text435.Text : Text136.Text = Text436.Text : Text137.Text = Text437.Text
                    Text138.Text = Text438.Text : Text139.Text = Text439.Text : Text140.Text = Text440.Text : Text141.Text = Text441.Text
                    Text142.Text = Text442.Text : Text143.Text = Text443.Text : Text144.Text = Text444.Text : Text145.Text = Text445.Text
                    Text146.Text = Text446.Text : Text147.Text = Text447.Text : Text148.Text = Text448.Text : Text149.Text = Text449.Text
                    Text150.Text = Text450.Text : Text151.Text = Text451.Text : Text152.Text = Text452.Text : Text153.Text = Text453.Text
                    Text154.Text = Text454.Text : Text155.Text = Text455.Text : Text156.Text = Text456.Text : Text157.Text = Text457.Text
                    Text158.Text = Text458.Text : Text159.Text = Text459.Text
                Else
                    ' The user declined, so only the visible rows are blanked; Text430 to Text459
                    ' keep their earlier contents and Rs1 stays on the original record.
                    Text130.Text = "" : Text131.Text = "" : Text132.Text = "" : Text133.Text = ""
                    Text134.Text = "" : Text135.Text = "" : Text136.Text = "" : Text137.Text = ""
                    Text138.Text = "" : Text139.Text = "" : Text140.Text = "" : Text141.Text = ""
                    Text142.Text = "" : Text143.Text = "" : Text144.Text = "" : Text145.Text = ""
                    Text146.Text = "" : Text147.Text = "" : Text148.Text = "" : Text149.Text = ""
                    Text150.Text = "" : Text151.Text = "" : Text152.Text = "" : Text153.Text = ""
                    Text154.Text = "" : Text155.Text = "" : Text156.Text = "" : Text157.Text = ""
                    Text158.Text = "" : Text159.Text = ""
                End If
            Else
                ' RMK01 has text, so the current record is used as it is. Its null fields are
                ' replaced the same way as above but written with a single Update after the loop.
                For K = 0 To Rs1.Fields.Count - 1
                    If IsDBNull(Rs1.Fields(K).Value) Then
                        If Rs1.Fields(K).Type = DataTypeEnum.adVarWChar Then
                            Rs1.Fields(K).Value = ""
                        Else
                            Rs1.Fields(K).Value = 0
                        End If
                    End If
                Next K
                Rs1.Update()
                ' Values come straight from the current record on this path, so Text430 to Text459
                ' are left untouched.
                Text130.Text = Rs1.Fields("RMK01").Value : Text131.Text = Rs1.Fields("RMK02").Value
                Text132.Text = Rs1.Fields("RMK03").Value : Text133.Text = Rs1.Fields("RMK04").Value
                Text134.Text = Rs1.Fields("RMK05").Value : Text135.Text = Rs1.Fields("RMK06").Value
                Text136.Text = Rs1.Fields("RMK07").Value : Text137.Text = Rs1.Fields("RMK08").Value
                Text138.Text = Rs1.Fields("RMK09").Value : Text139.Text = Rs1.Fields("RMK10").Value
                Text140.Text = Rs1.Fields("RMK11").Value : Text141.Text = Rs1.Fields("RMK12").Value
                Text142.Text = Rs1.Fields("RMK13").Value : Text143.Text = Rs1.Fields("RMK14").Value
                Text144.Text = Rs1.Fields("RMK15").Value : Text145.Text = Rs1.Fields("RMK16").Value
                Text146.Text = Rs1.Fields("RMK17").Value : Text147.Text = Rs1.Fields("RMK18").Value
                Text148.Text = Rs1.Fields("RMK19").Value : Text149.Text = Rs1.Fields("RMK20").Value
                Text150.Text = Rs1.Fields("RMK21").Value : Text151.Text = Rs1.Fields("RMK22").Value
                Text152.Text = Rs1.Fields("RMK23").Value : Text153.Text = Rs1.Fields("RMK24").Value
                Text154.Text = Rs1.Fields("RMK25").Value : Text155.Text = Rs1.Fields("RMK26").Value
                Text156.Text = Rs1.Fields("RMK27").Value : Text157.Text = Rs1.Fields("RMK28").Value
                Text158.Text = Rs1.Fields("RMK29").Value : Text159.Text = Rs1.Fields("RMK30").Value
            End If
            ' LblExp0 and Cmd20 share a top strip of height ScrRate*300, and the rows below start
            ' at that same offset. Positions add Me.Left: with Me.Left 100 and ScrRate2 1, the
            ' label spans x 100 to 8100 and the button spans 6900 to 9400, so the two share 6900
            ' to 8100.
            LblExp0.Visible = True : LblExp0.Top = 0
            LblExp0.Left = Me.Left + 0 : LblExp0.Width = ScrRate2 * 8000
            LblExp0.Height = ScrRate * 300
            LblExp0.Text = "該工廠如有特別附註條款, 請於此改. 輸完後按 PAGEDOWN 鍵存檔 !!"
            Cmd20.Visible = True : Cmd20.Top = LblExp0.Top
            Cmd20.Left = Me.Left + (ScrRate2 * 6800) : Cmd20.Height = ScrRate * 300
            Cmd20.Width = ScrRate2 * 2500 : Cmd20.ForeColor = Color.Red
            Cmd20.Font = New System.Drawing.Font("細明體", CSng(FontRate * 9), FontStyle.Bold)
            ' Para2 "DL" gives the button its delete caption, and any other Para2 value gives the
            ' save caption; only the caption changes here.
            If Para2 = "DL" Then
                Cmd20.Text = "或點此按鈕刪除"
            Else
                Cmd20.Text = "或點此按鈕存檔"
            End If
            ' Rows are stacked 225*ScrRate apart, counted from row 30. Labels start at
            ' ScrRate*300, just under the top strip, and text boxes start 100*ScrRate lower. With
            ' ScrRate 1, row 32 has its label top at 300+450 = 750 and its text box top at 850.
            For I = 30 To 59
                Me.Controls("Label1" & I).Visible = True
                Me.Controls("Label1" & I).Top = ScrRate * 300 + ScrRate * 225 * (I - 30)
                Me.Controls("Label1" & I).Left = Me.Left + ScrRate2 * 0
                Me.Controls("Label1" & I).Width = ScrRate2 * 800 : Me.Controls("Label1" & I).Height = ScrRate * 225
                Me.Controls("Text1" & I).Visible = True : Me.Controls("Text1" & I).Top = ScrRate * 400 + ScrRate * 225 * (I - 30)
                ' Label.Left already includes Me.Left, so the text box starts where its label ends.
                ' Example with Me.Left 100 and ScrRate2 1: label left 100, width 800, text left 900.
                Me.Controls("Text1" & I).Left = Me.Controls("Label1" & I).Left + Me.Controls("Label1" & I).Width
                ' With ScrRate2 1, each row spans 800 for the label plus 8800 for the text, so the
                ' text box's right edge sits at Me.Left + 9600.
                Me.Controls("Text1" & I).Width = ScrRate2 * 8800 : Me.Controls("Text1" & I).Height = ScrRate * 225
            Next I
            Label130.Text = "附註 1行" : Label131.Text = "附註 2行" : Label132.Text = "附註 3行" : Label133.Text = "附註 4行"
            Label134.Text = "附註 5行" : Label135.Text = "附註 6行" : Label136.Text = "附註 7行" : Label137.Text = "附註 8行"
            Label138.Text = "附註 9行" : Label139.Text = "附註10行" : Label140.Text = "附註11行" : Label141.Text = "附註12行"
            Label142.Text = "附註13行" : Label143.Text = "附註14行" : Label144.Text = "附註15行" : Label145.Text = "附註16行"
            Label146.Text = "附註17行" : Label147.Text = "附註18行" : Label148.Text = "附註19行" : Label149.Text = "附註20行"
            Label150.Text = "附註21行" : Label151.Text = "附註22行" : Label152.Text = "附註23行" : Label153.Text = "附註24行"
            Label154.Text = "附註25行" : Label155.Text = "附註26行" : Label156.Text = "附註27行" : Label157.Text = "附註28行"
            Label158.Text = "附註29行" : Label159.Text = "附註30行"
            ' MaxLength 75 caps typing in each line, but it does not shorten text already loaded
            ' from the record.
            Text130.MaxLength = 75 : Text131.MaxLength = 75 : Text132.MaxLength = 75 : Text133.MaxLength = 75 : Text134.MaxLength = 75
            Text135.MaxLength = 75 : Text136.MaxLength = 75 : Text137.MaxLength = 75 : Text138.MaxLength = 75 : Text139.MaxLength = 75
            Text140.MaxLength = 75 : Text141.MaxLength = 75 : Text142.MaxLength = 75 : Text143.MaxLength = 75 : Text144.MaxLength = 75
            Text145.MaxLength = 75 : Text146.MaxLength = 75 : Text147.MaxLength = 75 : Text148.MaxLength = 75 : Text149.MaxLength = 75
            Text150.MaxLength = 75 : Text151.MaxLength = 75 : Text152.MaxLength = 75 : Text153.MaxLength = 75 : Text154.MaxLength = 75
            Text155.MaxLength = 75 : Text156.MaxLength = 75 : Text157.MaxLength = 75 : Text158.MaxLength = 75 : Text159.MaxLength = 75
            Text130.Focus()
        End If
        ' Follows the same flow as the FALIST block, but uses rows 40 to 69 and seeks "GENERAL" on
        ' the SNME index instead of CODE.
        If Para = "CSLIST" Then
            ' Rows 40 to 69 get the same FontRate-scaled font as the FALIST rows.
            For I = 40 To 69
                Me.Controls("Text1" & I).Font = New Font("標楷體", FontRate * 8)
            Next I
            ' As above, OrElse keeps Trim away from DBNull. A blank or all-space RMK01 raises the
            ' prompt, which names TxtNbr0.Text.
            If IsDBNull(Rs1.Fields("RMK01").Value) OrElse Trim(Rs1.Fields("RMK01").Value) = "" Then
                MSGREPLY = MsgBox("此客戶 " & TxtNbr0.Text & " 的附註條款是空白的. 是否要調一般條款 !!!", vbYesNo)
                If MSGREPLY = vbYes Then
                    Rs1.Requery()
                    ' Seek searches SNME for "GENERAL"; if there is no match, EOF is set and the
                    ' Else branch clears the rows.
                    Rs1.Index = "SNME" : Rs1.Seek("GENERAL", SeekEnum.adSeekFirstEQ)
                    If Not Rs1.EOF Then
                        ' Null fields of the found row are replaced and saved with one Update per
                        ' field, just as in the FALIST branch.
                        For K = 0 To Rs1.Fields.Count - 1
                            If IsDBNull(Rs1.Fields(K).Value) Then
                                If Rs1.Fields(K).Type = DataTypeEnum.adVarWChar Then
                                    Rs1.Fields(K).Value = ""
                                Else
                                    Rs1.Fields(K).Value = 0
                                End If
                                Rs1.Update()
                            End If
                        Next K
                        ' RMK01 to RMK30 map to Text440 to Text469 here, so RMK21 goes to Text460.
                        ' Text440 to Text459 are the same controls the FALIST branch fills with
                        ' RMK11 to RMK30.
                        Text440.Text = Rs1.Fields("RMK01").Value : Text441.Text = Rs1.Fields("RMK02").Value
                        Text442.Text = Rs1.Fields("RMK03").Value : Text443.Text = Rs1.Fields("RMK04").Value
                        Text444.Text = Rs1.Fields("RMK05").Value : Text445.Text = Rs1.Fields("RMK06").Value
                        Text446.Text = Rs1.Fields("RMK07").Value : Text447.Text = Rs1.Fields("RMK08").Value
                        Text448.Text = Rs1.Fields("RMK09").Value : Text449.Text = Rs1.Fields("RMK10").Value
                        Text450.Text = Rs1.Fields("RMK11").Value : Text451.Text = Rs1.Fields("RMK12").Value
                        Text452.Text = Rs1.Fields("RMK13").Value : Text453.Text = Rs1.Fields("RMK14").Value
                        Text454.Text = Rs1.Fields("RMK15").Value : Text455.Text = Rs1.Fields("RMK16").Value
                        Text456.Text = Rs1.Fields("RMK17").Value : Text457.Text = Rs1.Fields("RMK18").Value
                        Text458.Text = Rs1.Fields("RMK19").Value : Text459.Text = Rs1.Fields("RMK20").Value
                        Text460.Text = Rs1.Fields("RMK21").Value : Text461.Text = Rs1.Fields("RMK22").Value
                        Text462.Text = Rs1.Fields("RMK23").Value : Text463.Text = Rs1.Fields("RMK24").Value
                        Text464.Text = Rs1.Fields("RMK25").Value : Text465.Text = Rs1.Fields("RMK26").Value
                        Text466.Text = Rs1.Fields("RMK27").Value : Text467.Text = Rs1.Fields("RMK28").Value
                        Text468.Text = Rs1.Fields("RMK29").Value : Text469.Text = Rs1.Fields("RMK30").Value
                    Else
                        ' No GENERAL row was found: Text440 to Text469 are cleared, and the copy
                        ' below then blanks the visible rows.
                        Text440.Text = "" : Text441.Text = "" : Text442.Text = "" : Text443.Text = ""
                        Text444.Text = "" : Text445.Text = "" : Text446.Text = "" : Text447.Text = ""
                        Text448.Text = "" : Text449.Text = "" : Text450.Text = "" : Text451.Text = ""
                        Text452.Text = "" : Text453.Text = "" : Text454.Text = "" : Text455.Text = ""
                        Text456.Text = "" : Text457.Text = "" : Text458.Text = "" : Text459.Text = ""
                        Text460.Text = "" : Text461.Text = "" : Text462.Text = "" : Text463.Text = ""
                        Text464.Text = "" : Text465.Text = "" : Text466.Text = "" : Text467.Text = ""
                        Text468.Text = "" : Text469.Text = ""
                    End If
                    ' This copy runs whether or not the row was found, so on the Yes path the
                    ' visible rows equal Text440 to Text469.
                    Text140.Text = Text440.Text : Text141.Text = Text441.Text : Text142.Text = Text442.Text : Text143.Text = Text443.Text
                    Text144.Text = Text444.Text : Text145.Text = Text445.Text : Text146.Text = Text446.Text : Text147.Text = Text447.Text
                    Text148.Text = Text448.Text : Text149.Text = Text449.Text : Text150.Text = Text450.Text : Text151.Text = Text451.Text
                    Text152.Text = Text452.Text : Text153.Text = Text453.Text : Text154.Text = Text454.Text : Text155.Text = Text455.Text
                    Text156.Text = Text456.Text : Text157.Text = Text457.Text : Text158.Text = Text458.Text : Text159.Text = Text459.Text
                    Text160.Text = Text460.Text : Text161.Text = Text461.Text : Text162.Text = Text462.Text : Text163.Text = Text463.Text
                    Text164.Text = Text464.Text : Text165.Text = Text465.Text : Text166.Text = Text466.Text : Text167.Text = Text467.Text
                    Text168.Text = Text468.Text : Text169.Text = Text469.Text
                Else
                    ' The user declined, so only the visible rows are cleared; the 4xx boxes keep
                    ' their contents and Rs1 stays on the original record.
                    Text140.Text = "" : Text141.Text = "" : Text142.Text = "" : Text143.Text = ""
                    Text144.Text = "" : Text145.Text = "" : Text146.Text = "" : Text147.Text = ""
                    Text148.Text = "" : Text149.Text = "" : Text150.Text = "" : Text151.Text = ""
                    Text152.Text = "" : Text153.Text = "" : Text154.Text = "" : Text155.Text = ""
                    Text156.Text = "" : Text157.Text = "" : Text158.Text = "" : Text159.Text = ""
                    Text160.Text = "" : Text161.Text = "" : Text162.Text = "" : Text163.Text = ""
                    Text164.Text = "" : Text165.Text = "" : Text166.Text = "" : Text167.Text = ""
                    Text168.Text = "" : Text169.Text = ""
                End If
            Else
                ' The current record is used as it is, with its null fields replaced and then
                ' written once by the Update after the loop.
                For K = 0 To Rs1.Fields.Count - 1
                    If IsDBNull(Rs1.Fields(K).Value) Then
                        If Rs1.Fields(K).Type = DataTypeEnum.adVarWChar Then
                            Rs1.Fields(K).Value = ""
                        Else
                            Rs1.Fields(K).Value = 0
                        End If
                    End If
                Next K
                Rs1.Update()
                ' Values come directly from the current record, so Text440 to Text469 are not
                ' touched on this path.
                Text140.Text = Rs1.Fields("RMK01").Value : Text141.Text = Rs1.Fields("RMK02").Value
                Text142.Text = Rs1.Fields("RMK03").Value : Text143.Text = Rs1.Fields("RMK04").Value
                Text144.Text = Rs1.Fields("RMK05").Value : Text145.Text = Rs1.Fields("RMK06").Value
                Text146.Text = Rs1.Fields("RMK07").Value : Text147.Text = Rs1.Fields("RMK08").Value
                Text148.Text = Rs1.Fields("RMK09").Value : Text149.Text = Rs1.Fields("RMK10").Value
                Text150.Text = Rs1.Fields("RMK11").Value : Text151.Text = Rs1.Fields("RMK12").Value
                Text152.Text = Rs1.Fields("RMK13").Value : Text153.Text = Rs1.Fields("RMK14").Value
                Text154.Text = Rs1.Fields("RMK15").Value : Text155.Text = Rs1.Fields("RMK16").Value
                Text156.Text = Rs1.Fields("RMK17").Value : Text157.Text = Rs1.Fields("RMK18").Value
                Text158.Text = Rs1.Fields("RMK19").Value : Text159.Text = Rs1.Fields("RMK20").Value
                Text160.Text = Rs1.Fields("RMK21").Value : Text161.Text = Rs1.Fields("RMK22").Value
                Text162.Text = Rs1.Fields("RMK23").Value : Text163.Text = Rs1.Fields("RMK24").Value
                Text164.Text = Rs1.Fields("RMK25").Value : Text165.Text = Rs1.Fields("RMK26").Value
                Text166.Text = Rs1.Fields("RMK27").Value : Text167.Text = Rs1.Fields("RMK28").Value
                Text168.Text = Rs1.Fields("RMK29").Value : Text169.Text = Rs1.Fields("RMK30").Value
            End If
            ' The top strip has the same size and position as in FALIST; only the prompt wording
            ' differs.
            LblExp0.Visible = True : LblExp0.Top = 0
            LblExp0.Left = Me.Left + 0 : LblExp0.Width = ScrRate2 * 8000
            LblExp0.Height = ScrRate * 300
            LblExp0.Text = "該客戶如有特別附註條款, 請於此改. 輸完後按 PAGEDOWN 鍵存檔 !!"
            Cmd20.Visible = True : Cmd20.Top = LblExp0.Top
            Cmd20.Left = Me.Left + (ScrRate2 * 6800) : Cmd20.Height = ScrRate * 300
            Cmd20.Width = ScrRate2 * 2500 : Cmd20.ForeColor = Color.Red
            Cmd20.Font = New System.Drawing.Font("細明體", CSng(FontRate * 9), FontStyle.Bold)
            ' The same Para2 rule as in FALIST picks the delete or save caption.
            If Para2 = "DL" Then
                Cmd20.Text = "或點此按鈕刪除"
            Else
                Cmd20.Text = "或點此按鈕存檔"
            End If
            ' Offsets count from row 40 here. With ScrRate 1, row 45 has its label top at 300+1125
            ' = 1425 and its text box top at 1525.
            For I = 40 To 69
                Me.Controls("Label1" & I).Visible = True
                Me.Controls("Label1" & I).Top = ScrRate * 300 + ScrRate * 225 * (I - 40)
                Me.Controls("Label1" & I).Left = Me.Left + ScrRate2 * 0
                Me.Controls("Label1" & I).Width = ScrRate2 * 800 : Me.Controls("Label1" & I).Height = ScrRate * 225
                ' Text boxes sit 100*ScrRate below their labels, as in the FALIST layout.
                Me.Controls("Text1" & I).Visible = True : Me.Controls("Text1" & I).Top = ScrRate * 400 + ScrRate * 225 * (I - 40)
                ' The text box starts where its label ends, as in the FALIST layout.
                Me.Controls("Text1" & I).Left = Me.Controls("Label1" & I).Left + Me.Controls("Label1" & I).Width
                Me.Controls("Text1" & I).Width = ScrRate2 * 8800 : Me.Controls("Text1" & I).Height = ScrRate * 225
            Next I
            Label140.Text = "附註 1行" : Label141.Text = "附註 2行" : Label142.Text = "附註 3行" : Label143.Text = "附註 4行"
            Label144.Text = "附註 5行" : Label145.Text = "附註 6行" : Label146.Text = "附註 7行" : Label147.Text = "附註 8行"
            Label148.Text = "附註 9行" : Label149.Text = "附註10行" : Label150.Text = "附註11行" : Label151.Text = "附註12行"
            Label152.Text = "附註13行" : Label153.Text = "附註14行" : Label154.Text = "附註15行" : Label155.Text = "附註16行"
            Label156.Text = "附註17行" : Label157.Text = "附註18行" : Label158.Text = "附註19行" : Label159.Text = "附註20行"
            Label160.Text = "附註21行" : Label161.Text = "附註22行" : Label162.Text = "附註23行" : Label163.Text = "附註24行"
            Label164.Text = "附註25行" : Label165.Text = "附註26行" : Label166.Text = "附註27行" : Label167.Text = "附註28行"
            Label168.Text = "附註29行" : Label169.Text = "附註30行"
            ' Each of the thirty lines accepts at most 75 typed characters.
            Text140.MaxLength = 75 : Text141.MaxLength = 75 : Text142.MaxLength = 75 : Text143.MaxLength = 75 : Text144.MaxLength = 75
            Text145.MaxLength = 75 : Text146.MaxLength = 75 : Text147.MaxLength = 75 : Text148.MaxLength = 75 : Text149.MaxLength = 75
            Text150.MaxLength = 75 : Text151.MaxLength = 75 : Text152.MaxLength = 75 : Text153.MaxLength = 75 : Text154.MaxLength = 75
            Text155.MaxLength = 75 : Text156.MaxLength = 75 : Text157.MaxLength = 75 : Text158.MaxLength = 75 : Text159.MaxLength = 75
            Text160.MaxLength = 75 : Text161.MaxLength = 75 : Text162.MaxLength = 75 : Text163.MaxLength = 75 : Text164.MaxLength = 75
            Text165.MaxLength = 75 : Text166.MaxLength = 75 : Text167.MaxLength = 75 : Text168.MaxLength = 75 : Text169.MaxLength = 75
            Text140.Focus()
        End If
    End Sub

End Class
