Imports System.Data.OleDb
Imports ADODB
Partial Public Class ExpStJalrinexInv
    Inherits System.Windows.Forms.Form
    Dim PageBeginItem As String
    Dim PageEndItem As String
    Dim BeginShow As String
    Dim PageBeginItem2 As String
    Dim PageEndItem2 As String
    Dim Message As Object
    Dim Title As Object
    Dim DefaultValue As Object
    Dim Myvalue As Object
    Dim CHK As Object
    Dim NewPkTrn As Object
    Dim OPKTRN As Object
    Dim ShowColum As Double
    Sub PkBthChoose()
        ' Only the NOCMB mode does any work here; the CMB branch below is empty, so in that mode
        ' PKTRN and PKNO stay as they were.
        If Para = "NOCMB" Then
            ' PKTRN is set to 1 and copied into OPKTRN, so OPKTRN is 1 for the rest of this method
            ' and the checks against it compare with 1.
            PKTRN = 1
            OPKTRN = CDbl(PKTRN)
            ' The loop finds the highest batch number N for which batch files 1 to N all exist.
            ' Files are named OPKDIR & Format(E, "##") & PINO & ".MDB", so batch 1 is "1" with no
            ' leading zero. With files 1, 2 and 3 present and 4 missing, NewPkTrn ends at 3. If
            ' batch 1 is missing, NewPkTrn is 0.
            Dim E As Integer
            E = 1
            While E <> 0
                PKNO = Format(E, "##") & PINO
                If Trim(Dir(OPKDIR & PKNO & ".MDB")) <> "" Then
                    NewPkTrn = E
                    E = E + 1
                Else
                    If E = 1 Then
                        NewPkTrn = 0
                    End If
                    E = 0
                End If
            End While
            ' With no batch file, this is the first packing list (PK1ST = "Y"). With one file,
            ' batch 1 is chosen. Otherwise the highest existing batch is chosen, because NewPkTrn
            ' is at least 2 and OPKTRN is 1.
            If OPKTRN = 1 And NewPkTrn = 0 Then
                PK1ST = "Y"
            Else
                If OPKTRN = 1 And NewPkTrn = 1 Then
                    PK1ST = "N"
                    PKTRN = "1"
                Else
                    PK1ST = "N"
                    If NewPkTrn >= OPKTRN Then
                        PKTRN = Format(NewPkTrn, "##")
                    Else
                        PKTRN = Format(OPKTRN, "##")
                    End If
                End If
            End If
            If PK1ST <> "Y" Then
                ' Any batch from 1 to OPKTRN whose file is missing gets the caption text set
                ' before AdoPkFile is called for it.
                For E = 1 To OPKTRN
                    PKNO = Format(E, "##") & PINO
                    If Trim(Dir(OPKDIR & PKNO & ".MDB")) = "" Then
                        Text = "系統轉換" & "  " & PINO & " 第" & "  " & E & " 批裝箱單 !!!!!!" & "   "
                        AdoPkFile()
                    End If
                Next
                ' In add mode (PKG = "AD"), a Yes answer moves on to the next batch and any other
                ' answer keeps the current one. PKG is cleared afterwards, so the next call shows
                ' the InputBox instead of this question.
                If PKG = "AD" Then
                    If Trim(Format(CDbl(PKTRN) + 1, "##")) <> "1" Then
                        CHK = MsgBox("您確定您第 " & PKTRN & " 批的 PACKING LIST 已經做完, 現在要做下一批的 PACKING LIST ! ", MsgBoxStyle.YesNo)
                        If CHK = MsgBoxResult.Yes Then
                            PKTRN = Format(CDbl(PKTRN) + 1, "##")
                        Else
                            PKTRN = Format(CDbl(PKTRN), "##")
                        End If
                    Else
                        PKTRN = Format(CDbl(PKTRN), "##")
                    End If
                    PKG = ""
                Else
                    Message = "系統內定是調第 " & PKTRN & " 批, 可於此改別批 !!"
                    DefaultValue = PKTRN
                    Title = "修改 PACKING LIST 資料表項目"
                    ' The InputBox is placed at a position scaled by ScrRate and ScrRate2. Cancel
                    ' or an empty entry gives "", and the check below then closes the form.
                    Myvalue = InputBox(Message, Title, DefaultValue, ScrRate * 2500, ScrRate2 * 2500)
                    PKTRN = Trim(Myvalue)
                End If
            Else
                PKTRN = "1"
            End If
            ' An empty batch number leaves the form and brings the main EXPALL form back, enabled.
            If Trim(PKTRN) = "" Then
                Close()
                EXPALL.Enabled = True
                EXPALL.Show()
            Else
                ' Batches cannot be skipped. With NewPkTrn = 3, entering 4 is accepted, but
                ' entering 5 falls back to 3. Non-numeric input also falls back to 3.
                If Not IsNumeric(PKTRN) OrElse CDbl(PKTRN) > CDbl(NewPkTrn) + 1 Or PKTRN = "" Then
                    MsgBox("做裝箱單必須一批一批的做, 不要跳過去 ! ")
                    PKTRN = Format(NewPkTrn, "##")
                End If
                ' PKNO is the batch number followed by PINO. It is the key used for the chosen
                ' batch's file.
                PKNO = PKTRN & PINO
            End If
        End If
        If Para = "CMB" Then


        End If
    End Sub
    ''' <summary>
    ''' Opens the PI record table directly so that Seek can page through it by PINUMBER. An empty
    ''' table sends the form back through FormReNew.
    ''' </summary>
    Sub PiQtRcChoose()
        ControlHide()
        Cmd0Trn = "1"
        AdoPiRcFile()
        ' Mdb2 ends in ";" so that the password key concatenated after it in the connection string
        ' becomes its own attribute.
        Mdb2 = OperDir & "PIRECORD.MDB;"
        SqlString2 = "PIRECORD"
        Conn2 = New ADODB.Connection
        Rs2 = New ADODB.Recordset
        With Conn2
            .Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb2 & "Jet OLEDB:Database Password=" & PSWD & ";")
            ' Seek works only with a server cursor, a set Index and adCmdTableDirect. That is why
            ' these three settings come together here.
            Rs2.CursorLocation = CursorLocationEnum.adUseServer
            Rs2.Index = "PINUMBER"
            Rs2.Open(SqlString2, Conn2, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
            ' RsOp2 records whether Rs2 is open. It is reset to "N" right after both objects are
            ' closed.
            RsOp2 = "Y"
            If Rs2.RecordCount = 0 Then
                MsgBox("目前系統中沒有一份 P/I, 無 P/I 可修改 !!!")
                Rs2.Close()
                Conn2.Close()
                RsOp2 = "N"
                FormReNew()
            Else
                TxtR1Show = "ODQTRCD"
                Para2 = "ODQTRCD"
                ShowColum = 6
                BeginShow = "Y"
                PiQtRcdShow()
            End If
        End With
    End Sub
    ''' <summary>
    ''' Works like PiQtRcChoose for the CMBRCRD table in PkDir, indexed on PINOBTH. An empty table
    ''' opens the add screen (Para2 = "CMBRCAD") instead of a list.
    ''' </summary>
    Sub CmbRcChoose()
        ControlHide()
        Cmd0Trn = "1"
        AdoCmbRcFile()
        Mdb7 = PkDir & "CMBRCRD.MDB;"
        SqlString7 = "CMBRCRD"
        Conn7 = New ADODB.Connection
        Rs7 = New ADODB.Recordset
        With Conn7
            .Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb7 & "Jet OLEDB:Database Password=" & PSWD & ";")
            Rs7.CursorLocation = CursorLocationEnum.adUseServer
            Rs7.Index = "PINOBTH"
            Rs7.Open(SqlString7, Conn7, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
            RsOp7 = "Y"
            If Rs7.RecordCount > 0 Then
                BeginShow = "Y"
                ShowColum = 11
                TxtR1Show = "CMBRCRD"
                CmbRcdShow()
            Else
                Para2 = "CMBRCAD"
                CmbRcrdAddAmd()
            End If
        End With
    End Sub
    ''' <summary>
    ''' This is the previous-page button. It seeks the first key of the current page, then steps
    ''' back up to 15 records and takes the record it stops on as the new page start. From record 20
    ''' it stops at record 5. From record 10, the tenth MovePrevious hits BOF, so it steps forward
    ''' again to record 1.
    ''' </summary>
    Private Sub Cmd40_Click(sender As System.Object, e As System.EventArgs) Handles Cmd40.Click
        If TxtR1Show = "ODQTRCD" Then
            Rs2.Seek(PageBeginItem, SeekEnum.adSeekFirstEQ)
            If Rs2.EOF = False Then
                DD = 1
                While DD <= 15
                    Rs2.MovePrevious()
                    If Rs2.BOF = False Then
                        PageBeginItem = Rs2.Fields("PINUMBER").Value
                        DD = DD + 1
                    Else
                        Rs2.MoveNext()
                        PageBeginItem = Rs2.Fields("PINUMBER").Value
                        DD = 16
                        Exit While
                    End If
                End While
            Else
                ' When the key is not found, the page start is left as it was and the same page is
                ' redrawn.
                MsgBox("NOT FOUND, NOT CHANGE !")
                PageBeginItem = PageBeginItem
            End If
            PiQtRcdShow()
        End If
        If TxtR1Show = "CMBRCRD" Then
            ' The CMBRCRD index has two key parts, so the seek and the page start both use the
            ' PI01/BTH01 pair.
            Rs7.Seek(New Object() {PageBeginItem, PageBeginItem2}, SeekEnum.adSeekFirstEQ)
            If Rs7.EOF = False Then
                DD = 1
                While DD <= 15
                    Rs7.MovePrevious()
                    If Rs7.BOF = False Then
                        PageBeginItem = Rs7.Fields("PI01").Value
                        PageBeginItem2 = Rs7.Fields("BTH01").Value
                        DD = DD + 1
                    Else
                        Rs7.MoveNext()
                        PageBeginItem = Rs7.Fields("PI01").Value
                        PageBeginItem2 = Rs7.Fields("BTH01").Value
                        DD = 16
                        Exit While
                    End If
                End While
            Else
                MsgBox("NOT FOUND, NOT CHANGE !")
                PageBeginItem = PageBeginItem
                PageBeginItem2 = PageBeginItem2
            End If
            CmbRcdShow()
        End If
    End Sub
    ''' <summary>
    ''' This is the next-page button. The new page starts at the last item shown, PageEndItem, if it
    ''' can still be found. Otherwise the current page is redrawn.
    ''' </summary>
    Private Sub Cmd41_Click(sender As System.Object, e As System.EventArgs) Handles Cmd41.Click
        If TxtR1Show = "ODQTRCD" Then
            Rs2.Seek(PageEndItem, SeekEnum.adSeekFirstEQ)
            If Rs2.EOF = False Then
                PageBeginItem = PageEndItem
            Else
                PageBeginItem = PageBeginItem
            End If
            PiQtRcdShow()
        End If
        If TxtR1Show = "CMBRCRD" Then
            ' Only the first key part, PageEndItem, is passed to Seek. PageBeginItem2 is then
            ' copied from PageEndItem2.
            Rs7.Seek(PageEndItem, SeekEnum.adSeekFirstEQ)
            If Rs7.EOF = False Then
                PageBeginItem = PageEndItem
                PageBeginItem2 = PageEndItem2
            Else
                PageBeginItem = PageBeginItem
                PageBeginItem2 = PageBeginItem2
            End If
            CmbRcdShow()
        End If
    End Sub
    ''' <summary>
    ''' Both list modes hand the search over to RcrdItemSeek.
    ''' </summary>
    Private Sub Cmd42_Click(sender As System.Object, e As System.EventArgs) Handles Cmd42.Click
        If TxtR1Show = "ODQTRCD" Then
            RcrdItemSeek()
        End If
        If TxtR1Show = "CMBRCRD" Then
            RcrdItemSeek()
        End If
    End Sub
End Class
