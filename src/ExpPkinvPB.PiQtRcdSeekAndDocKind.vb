' Lets the user page through and search two ADO recordsets, load one quote/order record, pick a
' document to produce, and leave the form. PiQtRcdSeek finds a record in Rs2 by the number typed
' in TxtNbr0. It copies its header fields into the shared ExpTableStru and its shipping marks into
' the Text8x boxes, then calls PrtDocKind. PrtDocKind sets the FALST/FADATA defaults and lays out
' the option frame with its buttons. CmdSameNo0/1 flip those two flags, and CmdDocKind acts on the
' chosen option. CmdEnd drops the Excel references, closes the recordset connection and returns to
' EXPALL. PkBthChoose probes numbered .MDB files to choose a packing-list transaction number.
Imports System.Reflection.Missing
Imports System.Runtime.InteropServices.Marshal
Imports System.Data.SqlClient
Imports System.IO.StringWriter
Imports ADODB
Imports Microsoft.Office.Interop.Excel
Partial Public Class ExpPkinvPB
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Second seek key, used with PageEndItem when Rs1 is on the composite FCTY index. It is copied
    ''' into PageBgnRec when a page advance finds its record.
    ''' </summary>
    Private PageEndRec As Double
    ''' <summary>
    ''' Starting transaction number. PkBthChoose sets it to 1 and compares it with NewPkTrn.
    ''' </summary>
    Private OPKTRN As Integer
    ''' <summary>
    ''' Highest N for which the file N &amp; PINO &amp; ".MDB" exists in OPKDIR, or 0 when the first
    ''' one is missing.
    ''' </summary>
    Private NewPkTrn As Integer
    ''' <summary>
    ''' "Y" means the Excel objects below are held, so CmdEnd clears them.
    ''' </summary>
    Private XlsOpen As String

    ''' <summary>
    ''' Excel automation objects. CmdEnd sets them to Nothing only when XlsOpen is "Y".
    ''' </summary>
    Private oXL As Microsoft.Office.Interop.Excel.Application
    Private oBook As Microsoft.Office.Interop.Excel.Workbook
    Private oSheet As Microsoft.Office.Interop.Excel.Worksheet

#Disable Warning IDE1006 ' Naming Styles
#Enable Warning IDE1006 ' Naming Styles
    ''' <summary>
    ''' Untyped (Object) field that receives the ODRNBR value of the found Rs2 record.
    ''' </summary>
    Private MODR

#Disable Warning IDE1006 ' Naming Styles
    ''' <summary>
    ''' Next-page handler for both views. It seeks the key saved as the page end. If the seek finds
    ''' it, that key becomes the new page start, otherwise the old start is kept. The quote-record
    ''' view then redraws through PiQtRcdShow, while the item view only clears the grid.
    ''' </summary>
    Private Sub Cmd11_Click(sender As Object, e As EventArgs) Handles Cmd11.Click
#Enable Warning IDE1006 ' Naming Styles
        If TxtR1Show = "ODQTRCD" Then
            ' On a miss, the recordset ends at EOF, which the check below relies on.
            Rs2.Seek(PageEndItem, SeekEnum.adSeekFirstEQ)
            If Rs2.EOF = False Then
                PageBeginItem = PageEndItem
            Else
                PageBeginItem = PageBeginItem
            End If
            DGd1.Rows.Clear()
            PiQtRcdShow()
        End If
        If TxtR1Show = "ODITEM" Then
            If Rs1.Index = "FCTY" Then
                ' FCTY is a two-column index, so Seek takes both key values as an array in index
                ' column order.
                Rs1.Seek(New Object() {PageEndItem, PageEndRec}, SeekEnum.adSeekFirstEQ)
            Else
                Rs1.Seek(PageEndItem, SeekEnum.adSeekFirstEQ)
            End If
            If Rs1.EOF = False Then
                If Rs1.Index = "FCTY" Then
                    PageBeginItem = PageEndItem
                    PageBgnRec = PageEndRec
                Else
                    PageBeginItem = PageEndItem
                End If
            Else
                If Rs1.Index = "FCTY" Then
                    PageBeginItem = PageBeginItem
                    PageBgnRec = PageBgnRec
                Else
                    PageBeginItem = PageBeginItem
                End If
            End If
            DGd1.Rows.Clear()
        End If
    End Sub

#Disable Warning IDE1006 ' Naming Styles
    ''' <summary>
    ''' In the quote-record view this hands the search to RcrdItemSeek. The item view does nothing
    ''' here.
    ''' </summary>
    Private Sub Cmd12_Click(sender As Object, e As EventArgs) Handles Cmd12.Click
#Enable Warning IDE1006 ' Naming Styles
        If TxtR1Show = "ODQTRCD" Then
            RcrdItemSeek()
        End If
        If TxtR1Show = "ODITEM" Then
        End If
    End Sub

#Disable Warning IDE1006 ' Naming Styles
    ''' <summary>
    ''' Switches Rs1 between the FCTY (factory) and ITMREC (serial) indexes. It relabels Cmd12 and
    ''' Cmd14 to match and records the choice in NowIndex. It then sets BeginShow to "Y" and clears
    ''' the grid so the listing starts again under the new order.
    ''' </summary>
    Private Sub Cmd13_Click(sender As Object, e As EventArgs) Handles Cmd13.Click
#Enable Warning IDE1006 ' Naming Styles
        If TxtR1Show = "ODITEM" Then
            If Rs1.Index = "FCTY" Then
                Rs1.Index = "ITMREC"
                Cmd12.Text = "序號搜尋 "
                Cmd14.Text = "改工廠順序"
                NowIndex = "ITMREC"
            Else
                Rs1.Index = "FCTY"
                Cmd12.Text = "工廠搜尋 "
                Cmd14.Text = "改序號順序"
                NowIndex = "FCTY"
            End If
            BeginShow = "Y"
            DGd1.Rows.Clear()
        End If
    End Sub

    ''' <summary>
    ''' Entry point after a number is typed. It seeks Rs2 on the text of TxtNbr0 and reports a miss
    ''' with a message box. On a hit it fills ExpTableStru and the form, then opens the document
    ''' choice.
    ''' </summary>
    Public Sub PiQtRcdSeek()
        If TxtR1Show = "ODQTRCD" Then
            Rs2.Seek(TxtNbr0.Text, SeekEnum.adSeekFirstEQ)
            If Rs2.EOF Then
                MsgBox("NOT FOUND !!")
            Else
                ' Every null field in the current record is replaced by a typed default and saved
                ' by Update: ADO type 202 (adVarWChar) gets an empty string, type 7 (adDate) gets
                ' today, and every other type gets 0. The values below are copied after this step,
                ' so they are no longer null.
                For I = 0 To Rs2.Fields.Count - 1
                    If IsDBNull(Rs2(I).Value) Then
                        If Rs2(I).Type = 202 Then
                            Rs2(I).Value = ""
                        Else
                            If Rs2(I).Type = 7 Then
                                Rs2(I).Value = Today
                            Else
                                Rs2(I).Value = 0
                            End If
                        End If
                    End If
                Next
                Rs2.Update()
#Disable Warning BC42016 ' Implicit conversion from 'Object' to 'String'.
                ExpTableStru.PINO = Rs2("PINUMBER").Value
#Enable Warning BC42016 ' Implicit conversion from 'Object' to 'String'.
#Disable Warning BC42016 ' Implicit conversion from 'Object' to 'String'.
                ExpTableStru.MCSODR = Rs2("CSODR").Value
#Enable Warning BC42016 ' Implicit conversion from 'Object' to 'String'.
                MODR = Rs2("ODRNBR").Value
#Disable Warning BC42016 ' Implicit conversion from 'Object' to 'String'.
                ExpTableStru.MCSTM = Rs2("TLE").Value
#Enable Warning BC42016 ' Implicit conversion from 'Object' to 'String'.
#Disable Warning BC42016 ' Implicit conversion from 'Object' to 'String'.
                ExpTableStru.MCNTY = Rs2("COUNTRY").Value
#Enable Warning BC42016 ' Implicit conversion from 'Object' to 'String'.
                ExpTableStru.MQDLR = Rs2("QDLR").Value
                ExpTableStru.MQRAT = Rs2("RATE").Value
                ExpTableStru.MQRAT = Rs2("QRAT").Value
#Disable Warning BC42016 ' Implicit conversion from 'Object' to 'String'.
                ExpTableStru.MPUMK = Rs2("PUMRK").Value
#Enable Warning BC42016 ' Implicit conversion from 'Object' to 'String'.
                ExpTableStru.MPTERM = Rs2("PTERM").Value
                ExpTableStru.MPFT = Rs2("QPFT").Value
                ExpTableStru.MDCI = Rs2("AM").Value 'ORD DEICAL
                ExpTableStru.MCAC = Rs2("QCAC").Value
                ExpTableStru.MFRT = Rs2("FREIGHT").Value
                If IsDBNull(Rs2.Fields("PUMRK").Value) = False Then
                    ExpTableStru.MPUMK = Rs2("PUMRK").Value
                Else : ExpTableStru.MPUMK = ""
                End If

                ' A date equal to 12/30/1899, the OLE Automation zero date, counts as missing, so
                ' the box shows today instead.
                If IsDBNull(Rs2("ODRDTE").Value) = False And Rs2("ODRDTE").Value <> #12/30/1899# Then
#Disable Warning BC42016 ' Implicit conversion from 'Object' to 'String'.
                    Text80.Text = Rs2("ODRDTE").Value
#Enable Warning BC42016 ' Implicit conversion from 'Object' to 'String'.
                Else
                    Text80.Text = Today
                End If
                If IsDBNull(Rs2("DELDTE").Value) = False And Rs2("DELDTE").Value <> #12/30/1899# Then
#Disable Warning BC42016 ' Implicit conversion from 'Object' to 'String'.
                    Text81.Text = Rs2("DELDTE").Value
#Enable Warning BC42016 ' Implicit conversion from 'Object' to 'String'.
                Else
                    ' A missing delivery date defaults to 30 days ahead, computed on OA date
                    ' numbers. For example, if today is OA 45000, the result is FromOADate(45030).
                    Text81.Text = (Date.FromOADate(Today.ToOADate + 30))
                End If
                ' Shipping marks fill ten pairs of boxes. When PUMRK is blank and Rs21 has a
                ' record keyed by PINO on index SNME, the SHMK marks come from Rs21; otherwise
                ' they come from Rs2. The SDMK marks always come from Rs2.
                If Trim(ExpTableStru.MPUMK) = "" Then
                    ' Requery refreshes Rs21 before the index change and seek, so the lookup sees
                    ' current rows.
                    Rs21.Requery()
                    Rs21.Index = "SNME"
                    Rs21.Seek(ExpTableStru.PINO, SeekEnum.adSeekFirstEQ)
                    If Rs21.EOF = False Then
                        ' dl runs 2..11 for mark numbers 1..10, because Format(dl - 1, "##") gives
                        ' "1".."10" with no leading zero. Since + binds before &, dl = 2 puts
                        ' SHMK1 in Text82 and SDMK1 in Text812, and dl = 11 puts SHMK10 in Text811
                        ' and SDMK10 in Text821.
                        For dl = 2 To 11
                            ExpTableStru.SHMRK = "SHMK" & Format(dl - 1, "##")
                            ExpTableStru.SDMRK = "SDMK" & Format(dl - 1, "##")
                            If Not IsDBNull(Rs21(ExpTableStru.SHMRK).Value) Then
                                Me.Controls("Text8" & dl).Text = Rs21(ExpTableStru.SHMRK).Value
                            Else
                                Me.Controls("Text8" & dl).Text = ""
                            End If
                            If Not IsDBNull(Rs2(ExpTableStru.SDMRK).Value) Then
#Disable Warning BC42016 ' Implicit conversion from 'Object' to 'String'.
                                Me.Controls("Text8" & dl + 10).Text = Rs2(ExpTableStru.SDMRK).Value
#Enable Warning BC42016 ' Implicit conversion from 'Object' to 'String'.
                            Else
                                Me.Controls("Text8" & dl + 10).Text = ""
                            End If
                        Next
                    Else
                        For dl = 2 To 11
                            ExpTableStru.SHMRK = "SHMK" & Format(dl - 1, "##")
                            ExpTableStru.SDMRK = "SDMK" & Format(dl - 1, "##")
                            If Not IsDBNull(Rs2(ExpTableStru.SHMRK).Value) Then
#Disable Warning BC42016 ' Implicit conversion from 'Object' to 'String'.
                                Me.Controls("Text8" & dl).Text = Rs2(ExpTableStru.SHMRK).Value
#Enable Warning BC42016 ' Implicit conversion from 'Object' to 'String'.
                            Else
                                Me.Controls("Text8" & dl).Text = ""
                            End If
                            If Not IsDBNull(Rs2(ExpTableStru.SDMRK).Value) Then
#Disable Warning BC42016 ' Implicit conversion from 'Object' to 'String'.
                                Me.Controls("Text8" & dl + 10).Text = Rs2(ExpTableStru.SDMRK).Value
#Enable Warning BC42016 ' Implicit conversion from 'Object' to 'String'.
                            Else
                                Me.Controls("Text8" & dl + 10).Text = ""
                            End If
                        Next
                    End If
                Else
                    For dl = 2 To 11
                        ExpTableStru.SHMRK = "SHMK" & Format(dl - 1, "##")
                        ExpTableStru.SDMRK = "SDMK" & Format(dl - 1, "##")
                        If Not IsDBNull(Rs2(ExpTableStru.SHMRK).Value) Then
#Disable Warning BC42016 ' Implicit conversion from 'Object' to 'String'.
                            Me.Controls("Text8" & dl).Text = Rs2(ExpTableStru.SHMRK).Value
#Enable Warning BC42016 ' Implicit conversion from 'Object' to 'String'.
                        Else
                            Me.Controls("Text8" & dl).Text = ""
                        End If
                        If Not IsDBNull(Rs2(ExpTableStru.SDMRK).Value) Then
#Disable Warning BC42016 ' Implicit conversion from 'Object' to 'String'.
                            Me.Controls("Text8" & dl + 10).Text = Rs2(ExpTableStru.SDMRK).Value
#Enable Warning BC42016 ' Implicit conversion from 'Object' to 'String'.
                        Else
                            Me.Controls("Text8" & dl + 10).Text = ""
                        End If
                    Next
                End If
                ' The record is fully loaded before the document frame is shown.
                PrtDocKind()
            End If
        End If
    End Sub

#Disable Warning IDE1006 ' Naming Styles
    ''' <summary>
    ''' Sets the default reorganize flags and lays out the document-choice frame, its ten options
    ''' and the four buttons beneath it.
    ''' </summary>
    Public Sub PrtDocKind()
#Enable Warning IDE1006 ' Naming Styles
        ' Cmd0Trn "1" forces both flags to "Y". Otherwise FALST is "N" when the file ExpInvDir &
        ' PINO & ".MDB" already exists and "Y" when it does not, and FADATA keeps its current
        ' value.
        If ExpTableStru.Cmd0Trn = "1" Then
            ExpTableStru.FALST = "Y"
            ExpTableStru.FADATA = "Y"
        Else
            If Dir(Trim(ExpInvDir + ExpTableStru.PINO + ".MDB")) <> "" Then
                ExpTableStru.FALST = "N"
            Else
                ExpTableStru.FALST = "Y"
            End If
        End If
        FramDocKind.Visible = True
        ' Positions are base units scaled by ScrRate vertically and ScrRate2 horizontally.
        FramDocKind.Top = 100 * ScrRate
        FramDocKind.Left = 100 * ScrRate2
        FramDocKind.Width = 8800 * ScrRate2
        FramDocKind.Height = 5000 * ScrRate
        FramDocKind.Text = "請選擇您要列印的文件"
        For I = 0 To 9
            FramDocKind.Controls("OptDocKind" & I).Visible = True
            FramDocKind.Controls("OptDocKind" & I).Top = 100 * ScrRate + 300 * (I + 1) * ScrRate
            FramDocKind.Controls("OptDocKind" & I).Left = 100 * ScrRate2
            FramDocKind.Controls("OptDocKind" & I).Width = 4000 * ScrRate2
            FramDocKind.Controls("OptDocKind" & I).Height = 300 * ScrRate
        Next
        ' Each CaseType branch sets the same caption. Option 2 is left blank, and option 5
        ' (invoice to dual-name Excel) is the one with a distinct caption.
        If CaseType = "HKS" Then
            OptDocKind0.Text = "目前無用途"
            OptDocKind1.Text = "目前無用途"
        Else
            OptDocKind0.Text = "目前無用途"
            OptDocKind1.Text = "目前無用途"
        End If
        OptDocKind2.Text = ""
        If CaseType = "RT" Then
            OptDocKind3.Text = "目前無用途"
        Else
            OptDocKind3.Text = "目前無用途"
        End If
        OptDocKind4.Text = "目前無用途"
        OptDocKind5.Text = "INVOICE 轉(雙品名) EXCEL"
        OptDocKind6.Text = "目前無用途"
        OptDocKind7.Text = "目前無用途"
        If CaseType = "SAYO" Then
            OptDocKind8.Text = "目前無用途"
        ElseIf CaseType = "HKS" Then
            OptDocKind8.Text = "目前無用途"
        ElseIf CaseType = "NTU" Then
            OptDocKind8.Text = "目前無用途"
        ElseIf CaseType = "RT" Then
            OptDocKind8.Text = "目前無用途"
        Else
            OptDocKind8.Text = "目前無用途"
        End If
        If CaseType = "HKS" Then
            OptDocKind9.Text = "目前無用途"
        ElseIf CaseType = "RT" Then
            OptDocKind9.Text = "目前無用途"
        Else
            OptDocKind9.Text = "目前無用途"
        End If
        ' Option 5 is preselected, so CmdDocKind has a choice without any click.
        OptDocKind5.Checked = True
        CmdSameNo0.Visible = True
        CmdSameNo0.Left = FramDocKind.Left
        ' Buttons stack under the frame: CmdSameNo0 50 units below it, CmdSameNo1 under that, then
        ' CmdDocKind and CmdEnd side by side at half the frame width each.
        CmdSameNo0.Top = FramDocKind.Top + FramDocKind.Height + 50 * ScrRate
        CmdSameNo0.Height = 400 * ScrRate
        CmdSameNo0.Width = FramDocKind.Width
        CmdSameNo0.Text = "如果裝箱單的附註條件與 INVOICE [不一樣] 時, 請點此一下 !!"
        CmdSameNo1.Visible = True
        CmdSameNo1.Left = FramDocKind.Left
        CmdSameNo1.Top = FramDocKind.Top + FramDocKind.Height + CmdSameNo0.Height + 50 * ScrRate
        CmdSameNo1.Height = 400 * ScrRate
        CmdSameNo1.Width = FramDocKind.Width
        ' The caption is picked from the current FALST. CmdSameNo1_Click swaps flag and caption
        ' together, so both must change as a pair.
        If ExpTableStru.FALST = "Y" Then
            CmdSameNo1.Text = "如果裝箱單, INVOICE 數量, 單價, 品名... [不要重整] !  請點此一下 !!"
        Else
            CmdSameNo1.Text = "如果裝箱單, INVOICE 數量, 單價, 品名... [ 要重整 ] !  請點此一下 !!"
        End If
        CmdDocKind.Visible = True
        CmdDocKind.Left = FramDocKind.Left
        CmdDocKind.Top = FramDocKind.Top + FramDocKind.Height + CmdSameNo1.Height + CmdSameNo0.Height + 100 * ScrRate
        CmdDocKind.Height = 400 * ScrRate
        CmdDocKind.Width = FramDocKind.Width / 2
        CmdDocKind.Text = "選好後請點此一下繼續"
        CmdEnd.Visible = True
        CmdEnd.Left = FramDocKind.Left + FramDocKind.Width / 2
        CmdEnd.Top = FramDocKind.Top + FramDocKind.Height + CmdSameNo1.Height + CmdSameNo0.Height + 100 * ScrRate
        CmdEnd.Height = 400 * ScrRate
        CmdEnd.Width = FramDocKind.Width / 2
        CmdEnd.Text = "如要結束, 請點此一下"
    End Sub

#Disable Warning IDE1006 ' Naming Styles
    ''' <summary>
    ''' Toggles FADATA between "Y" and "N" and swaps the caption to match. Any value other than "Y",
    ''' including one never set, becomes "Y".
    ''' </summary>
    Private Sub CmdSameNo0_Click(sender As Object, e As EventArgs) Handles CmdSameNo0.Click
#Enable Warning IDE1006 ' Naming Styles
        If ExpTableStru.FADATA = "Y" Then
            ExpTableStru.FADATA = "N"
            CmdSameNo0.Text = "如果裝箱單的附註條件與 INVOICE 要 [一樣] 時, 請點此一下 !!"
        Else
            ExpTableStru.FADATA = "Y"
            CmdSameNo0.Text = "如果裝箱單的附註條件與 INVOICE [不一樣] 時, 請點此一下 !!"
        End If
    End Sub

#Disable Warning IDE1006 ' Naming Styles
    ''' <summary>
    ''' Toggles FALST in the same way, keeping the caption in step with PrtDocKind's choice.
    ''' </summary>
    Private Sub CmdSameNo1_Click(sender As Object, e As EventArgs) Handles CmdSameNo1.Click
#Enable Warning IDE1006 ' Naming Styles
        If ExpTableStru.FALST = "Y" Then
            ExpTableStru.FALST = "N"
            CmdSameNo1.Text = "如果裝箱單, INVOICE 數量, 單價, 品名... [ 要重整 ] !  請點此一下 !!"
        Else
            ExpTableStru.FALST = "Y"
            CmdSameNo1.Text = "如果裝箱單, INVOICE 數量, 單價, 品名... [不要重整] !  請點此一下 !!"
        End If
    End Sub

#Disable Warning IDE1006 ' Naming Styles
    ''' <summary>
    ''' Acts on the selected option. Option 5 sets the print form and calls PkInPiRcChk. Options 8
    ''' and 9 show a message when CaseType is none of the values listed for them. When no option is
    ''' checked, a message asks for a choice.
    ''' </summary>
    Private Sub CmdDocKind_Click(sender As Object, e As EventArgs) Handles CmdDocKind.Click
#Enable Warning IDE1006 ' Naming Styles
        If OptDocKind0.Checked = True Then

        ElseIf OptDocKind1.Checked = True Then

        ElseIf OptDocKind2.Checked = True Then

        ElseIf OptDocKind3.Checked = True Then

        ElseIf OptDocKind4.Checked = True Then

        ElseIf OptDocKind5.Checked = True Then
            ' PRTFORM is stored before the call, so ExpTableStru already holds it when PkInPiRcChk
            ' runs.
            ExpTableStru.PRTFORM = "INEXCEL"
            PkInPiRcChk()
        ElseIf OptDocKind6.Checked = True Then

        ElseIf OptDocKind7.Checked = True Then

        ElseIf OptDocKind8.Checked = True Then
            If CaseType = "SAYO" Then
            ElseIf CaseType = "HKS" Then
            ElseIf CaseType = "NTU" Then
            ElseIf CaseType = "RT" Then
            Else
                MsgBox("YOU DIDN'T CHOOSE ANY ITEM ! PLEASE CHOOSE AN ITEM !!!")
            End If
        ElseIf OptDocKind9.Checked = True Then
            If CaseType = "HKS" Then
            ElseIf CaseType = "RT" Then
            Else
                MsgBox("YOU DIDN'T CHOOSE ANY ITEM ! PLEASE CHOOSE AN ITEM !!")
            End If
        Else
            MsgBox("YOU DIDN'T CHOOSE ANY ITEM ! PLEASE CHOOSE AN ITEM !!!")
        End If
    End Sub

#Disable Warning IDE1006 ' Naming Styles
    ''' <summary>
    ''' Leaves the form. It clears the Excel references only when XlsOpen is "Y", closes the
    ''' recordset connection before the form closes, and then shows EXPALL.
    ''' </summary>
    Private Sub CmdEnd_Click1(sender As Object, e As EventArgs) Handles CmdEnd.Click
#Enable Warning IDE1006 ' Naming Styles
        If XlsOpen = "Y" Then
            oSheet = Nothing
            oBook = Nothing
            oXL = Nothing
        End If
        CloseRsConn()
        If ExpTableStru.PIQT = "CMB" Then
            Me.Close()
            EXPALL.Show()
        Else
            Me.Close()
            EXPALL.Show()
        End If
    End Sub

#Disable Warning IDE1006 ' Naming Styles
    ''' <summary>
    ''' Finds how many packing lists exist for PINO. It first saves the current PKNO into TblName,
    ''' then probes OPKDIR for J &amp; PINO &amp; ".MDB" with J = 1, 2, … until a file is missing.
    ''' For example, if files for 1 and 2 exist and 3 does not, NewPkTrn ends at 2 and PKNO is left
    ''' holding the name for 3.
    ''' </summary>
    Public Sub PkBthChoose()
#Enable Warning IDE1006 ' Naming Styles
        ExpTableStru.TblName = ExpTableStru.PKNO
        OPKTRN = 1
        Dim J As Integer
        J = 1
        Do While J <> 0
            ExpTableStru.PKNO = Format(J, "##") & ExpTableStru.PINO
            ' Dir returns an empty string when no normal file matches, which ends the probe.
            If Trim(Dir(OPKDIR & ExpTableStru.PKNO & ".MDB", FileAttribute.Normal)) <> "" Then
                NewPkTrn = J
                J = J + 1
            Else
                ' A miss at J = 1 means no packing list exists, so NewPkTrn is reset to 0. Setting
                ' J to 0 stops the loop.
                If J = 1 Then NewPkTrn = 0
                J = 0
            End If
        Loop
        ' With no packing list the form closes, Cmd0Trn is set to "2", and EXPALL is shown again.
        If OPKTRN = 1 And NewPkTrn = 0 Then
            MsgBox("此份訂單尚未做過裝箱單 !!!!!!")
            CloseRsConn()
            Me.Close()
            ExpTableStru.Cmd0Trn = "2"
            EXPALL.Show()
        Else
            ' Exactly one file marks the first packing list. Otherwise PKTRN takes the larger of
            ' NewPkTrn and OPKTRN; with OPKTRN at 1 that is NewPkTrn, for example "2".
            If OPKTRN = 1 And NewPkTrn = 1 Then
                ExpTableStru.PK1ST = "Y"
            Else
                ExpTableStru.PK1ST = "N"
                If NewPkTrn >= OPKTRN Then
                    ExpTableStru.PKTRN = Format(NewPkTrn, "##")
                Else
                    ExpTableStru.PKTRN = Format(OPKTRN, "##")
                End If
            End If
        End If
    End Sub

End Class
