' Runs one of three conversions, chosen by PIQT, between quotation and proforma-invoice databases:
' QTTOPI, PITOQT, and QTCOPY/PICOPY, which copy within one kind. Each branch first rebuilds the
' header record in a keyed table (Rs3 for conversions, Rs5 for copies), optionally deleting an
' existing one first when DelePi is "Y". It then opens the target item database file named after
' the document number as Rs1 and appends one row per Rs4 source row through QtDataToPiData. At the
' end, every connection the branch used is closed, its RsOp flag is set to "N", and CmdEnd is
' shown as a full-width exit button that reports the row count.
Option Strict Off
Option Explicit On

Imports ADODB
Partial Public Class ExpMix
    Inherits System.Windows.Forms.Form

    Public Sub QtToPi()
        ' ControlHide runs before any branch, so it also runs when PIQT matches none of the three
        ' modes.
        ControlHide()
        If PIQT = "QTTOPI" Then
            If DelePi = "Y" Then
                Text = "*************************  刪  除  PROFORMA INVOICE  記 錄 資 料 ***********************"
                ' Requery refreshes Rs3 before Seek. Seek only works on an index-positioned,
                ' server-side table cursor, so the index is set just before it. If no match is
                ' found, EOF is True and nothing is deleted.
                Rs3.Requery()
                Rs3.Index = "PINUMBER"
                Rs3.Seek(TextPiNo.Text)
                If Rs3.EOF = False Then
                    Rs3.Delete(AffectEnum.adAffectCurrent)
                    Rs3.Update()
                End If
            End If
            Text = "*************************  轉 換  PROFORMA INVOICE  記 錄 資 料 ***********************"
            ' Every field of the new header row is prefilled: type 202 (adVarWChar text) gets "",
            ' and every other type gets 0. This ensures no column is left Null before PINUMBER and
            ' the copied values are written.
            Rs3.AddNew()
            Dim I As Integer
            For I = 0 To Rs3.Fields.Count - 1
                If Rs3.Fields(I).Type = 202 Then
                    Rs3.Fields(I).Value = ""
                Else
                    Rs3.Fields(I).Value = 0
                End If
            Next I
            ' PINUMBER is written trimmed here, while Seek above used the untrimmed text box
            ' value.
            Rs3.Fields("PINUMBER").Value = Trim(TextPiNo.Text)
            ' The blank row is saved before QtrcToPircForQtToPi runs. The second Update then saves
            ' whatever that routine changed on the current Rs3 row.
            Rs3.Update()
            QtrcToPircForQtToPi()
            Rs3.Update()
            Rs3.Close()
            Conn3.Close()
            RsOp3 = "N"
            Rs5.Close()
            Conn5.Close()
            RsOp5 = "N"
            PINO = Trim(TextPiNo.Text)
            AdoPiFile()
            ' Mdb1 keeps a trailing ";" so that appending "Jet OLEDB:Database Password=" forms a
            ' valid connection string. For example, PINO "A1" gives "...Data
            ' Source=<dir>A1.MDB;Jet OLEDB:Database Password=...".
            Mdb1 = OPIDIR & PINO & ".MDB;"
            SqlString1 = "TABLE1"
            Conn1 = CreateObject("ADODB.Connection")
            Rs1 = CreateObject("ADODB.Recordset")
            Conn1.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb1 & "Jet OLEDB:Database Password=" & PSWD & ";")
            Rs1.CursorLocation = CursorLocationEnum.adUseServer
            ' The ITMREC index is set before Open, and the table is opened with adCmdTableDirect
            ' on a server cursor with a keyset and optimistic locks.
            Rs1.Index = "ITMREC"
            Rs1.Open(SqlString1, Conn1, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
            RsOp1 = "Y"
            ' With DelePi "Y", every existing item row in the target file is removed before the
            ' source rows are appended.
            If DelePi = "Y" Then
                Text = "*************************  刪  除  PROFORMA INVOICE  資 料 ***********************"
                If Rs1.RecordCount > 0 Then
                    Rs1.MoveFirst()
                    Do While Rs1.EOF = False
                        Rs1.Delete(AffectEnum.adAffectCurrent)
                        Rs1.MoveNext()
                    Loop
                End If
            End If
            Rs4.MoveFirst()
            Do While Rs4.EOF = False
                ' The caption shows Rs4's total and Rs1's current RecordCount as a running
                ' progress figure.
                Text = "*********  開始轉換 QUOTATION 的資料到 PROFORMA INVOICE 共有 " & Rs4.RecordCount & " 筆 !! 目前轉了 " & Rs1.RecordCount & " 筆 !!"
                Rs1.AddNew()
                For I = 0 To Rs1.Fields.Count - 1
                    If Rs1.Fields(I).Type = 202 Then
                        Rs1.Fields(I).Value = ""
                    Else
                        Rs1.Fields(I).Value = 0
                    End If
                Next I
                ' As with the header, the zero/empty-filled row is saved first, and QtDataToPiData
                ' fills it before the second Update.
                Rs1.Update()
                QtDataToPiData()
                Rs1.Update()
                Rs4.MoveNext()
            Loop
            ' AA records the number of source rows for the closing message. It is read before Rs4
            ' is closed.
            AA = Rs4.RecordCount
            Rs1.Close()
            Conn1.Close()
            RsOp1 = "N"
            Rs4.Close()
            Conn4.Close()
            RsOp4 = "N"
            ' CmdEnd is scaled by ScrRate, ScrRate2 and FontRate. For example, with ScrRate 0.1 it
            ' is placed 300 units down and is 50 tall.
            CmdEnd.Font = New System.Drawing.Font("細明體", 11 * FontRate)
            CmdEnd.Visible = True
            CmdEnd.Top = 3000 * ScrRate
            CmdEnd.Left = 0 * ScrRate2
            CmdEnd.Height = 500 * ScrRate
            CmdEnd.Width = 9600 * ScrRate2
            CmdEnd.Text = "這張報價單的 " & AA & " 筆資料已經轉到 P/I " & Trim(TextPiNo.Text) & " 中了 , 請點此處離開"
        End If
        ' This branch mirrors QTTOPI with Rs3 and TextQtNo. Here PircToQtrcForPiToQt fills the
        ' prefilled header row, with no separate PINUMBER assignment or intermediate Update.
        If PIQT = "PITOQT" Then
            If DelePi = "Y" Then
                Text = "*************************  刪  除  報  價  記 錄 資 料 ***********************"
                Rs3.Requery()
                Rs3.Index = "PINUMBER"
                Rs3.Seek(TextQtNo.Text)
                If Rs3.EOF = False Then
                    Rs3.Delete(AffectEnum.adAffectCurrent)
                    Rs3.Update()
                End If
            End If
            Text = "*************************  轉 換   報  價   記 錄 資 料 ***********************"
            Rs3.AddNew()
            Dim I As Integer
            For I = 0 To Rs3.Fields.Count - 1
                If Rs3.Fields(I).Type = 202 Then
                    Rs3.Fields(I).Value = ""
                Else
                    Rs3.Fields(I).Value = 0
                End If
            Next I
            PircToQtrcForPiToQt()
            Rs3.Update()
            Rs3.Close()
            Conn3.Close()
            RsOp3 = "N"
            Rs5.Close()
            Conn5.Close()
            RsOp5 = "N"
            ' PINO now holds the quotation number, so AdoQtFile and the Mdb1 path under OQtDir
            ' refer to the quotation file.
            PINO = Trim(TextQtNo.Text)
            AdoQtFile()
            Mdb1 = OQtDir & PINO & ".MDB;"
            SqlString1 = "TABLE1"
            Conn1 = CreateObject("ADODB.Connection")
            Rs1 = CreateObject("ADODB.Recordset")
            Conn1.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb1 & "Jet OLEDB:Database Password=" & PSWD & ";")
            Rs1.CursorLocation = CursorLocationEnum.adUseServer
            Rs1.Index = "ITMREC"
            Rs1.Open(SqlString1, Conn1, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
            RsOp1 = "Y"
            If DelePi = "Y" Then
                Text = "*************************  刪  除    報  價 單   資 料 ***********************"
                If Rs1.RecordCount > 0 Then
                    Rs1.MoveFirst()
                    Do While Rs1.EOF = False
                        Rs1.Delete(AffectEnum.adAffectCurrent)
                        ' In this branch each deletion is followed by Update before moving to the
                        ' next row.
                        Rs1.Update()
                        Rs1.MoveNext()
                    Loop
                End If
            End If
            Rs4.MoveFirst()
            Do While Rs4.EOF = False
                Text = "*********  開始轉換 PROFORMA INVOICE  的資料到  共有  " & Rs4.RecordCount & " 筆 !! 目前轉了 " & Rs1.RecordCount & " 筆 !!"
                Rs1.AddNew()
                For I = 0 To Rs1.Fields.Count - 1
                    If Rs1.Fields(I).Type = 202 Then
                        Rs1.Fields(I).Value = ""
                    Else
                        Rs1.Fields(I).Value = 0
                    End If
                Next I
                Rs1.Update()
                ' Item rows are filled by the same QtDataToPiData routine used in the QTTOPI
                ' branch.
                QtDataToPiData()
                Rs1.Update()
                Rs4.MoveNext()
            Loop
            AA = Rs4.RecordCount
            Rs1.Close()
            Conn1.Close()
            RsOp1 = "N"
            Rs4.Close()
            Conn4.Close()
            RsOp4 = "N"
            CmdEnd.Font = New System.Drawing.Font("細明體", 11 * FontRate)
            CmdEnd.Visible = True
            CmdEnd.Top = 3000 * ScrRate
            CmdEnd.Left = 0 * ScrRate2
            CmdEnd.Height = 500 * ScrRate
            CmdEnd.Width = 9600 * ScrRate2
            CmdEnd.Text = "這張 P/I 的 " & AA & " 筆資料已經轉到報價單 " & Trim(TextQtNo.Text) & " 中了 , 請點此處離開"
        End If

        ' Both copy modes share the same path. They differ only in captions, the directory (OQtDir
        ' or OPIDIR), the Ado*File routine called, and the final message.
        If PIQT = "QTCOPY" Or PIQT = "PICOPY" Then
            ' The header deletion, header copy, and closing of Rs5 all happen only when DelePi is
            ' "Y".
            If DelePi = "Y" Then
                If PIQT = "QTCOPY" Then Text = "*************************  刪  除  報價單  記 錄 資 料 ***********************"
                If PIQT = "PICOPY" Then Text = "*************************  刪  除  官票  記 錄 資 料 ***********************"
                Rs5.Requery()
                Rs5.Index = "PINUMBER"
                Rs5.Seek(TextPiNo.Text)
                If Rs5.EOF = False Then
                    Rs5.Delete(AffectEnum.adAffectCurrent)
                    Rs5.Update()
                End If
                If PIQT = "QTCOPY" Then Text = "*************************  轉 換  QUOTATION  記 錄 資 料 ***********************"
                If PIQT = "PICOPY" Then Text = "*************************  轉 換  PROFORMA INVOICE  記 錄 資 料 ***********************"
                Rs5.AddNew()
                Dim I As Integer
                For I = 0 To Rs5.Fields.Count - 1
                    If Rs5.Fields(I).Type = 202 Then
                        Rs5.Fields(I).Value = ""
                    Else
                        Rs5.Fields(I).Value = 0
                    End If
                Next I
                Rs5.Fields("PINUMBER").Value = Trim(TextPiNo.Text)
                Rs5.Update()
                ' After Update, Rs5 is requeried and the new row is located again by PINUMBER.
                ' QtrcToPirc runs only when that Seek lands on a record; otherwise a message box
                ' is shown.
                Rs5.Requery()
                Rs5.Index = "PINUMBER"
                Rs5.Seek(TextPiNo.Text)
                If Rs5.EOF = False Then
                    QtrcToPirc()
                Else
                    MsgBox("PROBLEM.....")
                End If
                Rs5.Close()
                Conn5.Close()
                RsOp5 = "N"
            End If

            ' From here on, the copy target's files and records are keyed by the trimmed TextPiNo
            ' value.
            PINO = Trim(TextPiNo.Text)

            If DelePi = "Y" Then
                If PIQT = "QTCOPY" Then
                    Text = "*************************  刪  除  報價單  資 料 ***********************"
                    ' Dir returns an empty string when the file is absent, so Kill runs only for
                    ' an existing file. The target database is removed before AdoQtFile or
                    ' AdoPiFile is called.
                    If Trim(Dir(OQtDir & PINO & ".MDB")) <> "" Then Kill(OQtDir & PINO & ".MDB")
                End If
                If PIQT = "PICOPY" Then
                    Text = "*************************  刪  除  P/I  資 料 ***********************"
                    If Trim(Dir(OPIDIR & PINO & ".MDB")) <> "" Then Kill(OPIDIR & PINO & ".MDB")
                End If
            Else
            End If

            If PIQT = "QTCOPY" Then
                AdoQtFile()
                Mdb1 = OQtDir & PINO & ".MDB;"
            End If
            If PIQT = "PICOPY" Then
                AdoPiFile()
                Mdb1 = OPIDIR & PINO & ".MDB;"
            End If
            ' Only one of the two Ifs above can match, so Mdb1 points to either the quotation
            ' directory or the P/I directory.
            Conn1 = CreateObject("ADODB.Connection")
            Rs1 = CreateObject("ADODB.Recordset")
            Conn1.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb1 & "Jet OLEDB:Database Password=" & PSWD & ";")
            Rs1.CursorLocation = CursorLocationEnum.adUseServer
            SqlString1 = "TABLE1"
            Rs1.Index = "ITMREC"
            Rs1.Open(SqlString1, Conn1, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
            RsOp1 = "Y"
            ' Unlike the other branches, Rs4 is requeried and set to the ITMREC index before
            ' iteration starts.
            Rs4.Requery()
            Rs4.Index = "ITMREC"
            Rs4.MoveFirst()
            Do While Rs4.EOF = False
                If PIQT = "QTCOPY" Then Text = "*********  開始複製 QUOTATION 的資料到 新報價單 共有 " & Rs4.RecordCount & " 筆 !! 目前轉了 " & Rs1.RecordCount & " 筆 !!"
                If PIQT = "PICOPY" Then Text = "*********  開始複製 P/I 的資料到 新 P/I 共有 " & Rs4.RecordCount & " 筆 !! 目前轉了 " & Rs1.RecordCount & " 筆 !!"
                ' In copy mode the blank-filled row is not saved before QtDataToPiData. A single
                ' Update after filling commits it.
                Rs1.AddNew()
                Dim I As Integer
                For I = 0 To Rs1.Fields.Count - 1
                    If Rs1.Fields(I).Type = 202 Then
                        Rs1.Fields(I).Value = ""
                    Else
                        Rs1.Fields(I).Value = 0
                    End If
                Next I
                QtDataToPiData()
                Rs1.Update()
                Rs4.MoveNext()
            Loop
            ' AA feeds whichever of the two closing messages matches PIQT. Both messages name the
            ' TextPiNo target.
            AA = Rs4.RecordCount
            Rs1.Close()
            Conn1.Close()
            RsOp1 = "N"
            Rs4.Close()
            Conn4.Close()
            RsOp4 = "N"
            CmdEnd.Font = New System.Drawing.Font("細明體", 11 * FontRate)
            CmdEnd.Visible = True
            CmdEnd.Top = 3000 * ScrRate
            CmdEnd.Left = 0 * ScrRate2
            CmdEnd.Height = 500 * ScrRate
            CmdEnd.Width = 9600 * ScrRate2
            If PIQT = "QTCOPY" Then CmdEnd.Text = "這張報價單的 " & AA & " 筆資料已經複製到 報價單 " & Trim(TextPiNo.Text) & " 中了 , 請點此處離開"
            If PIQT = "PICOPY" Then CmdEnd.Text = "這張 P/I 的 " & AA & " 筆資料已經複製到 P/I " & Trim(TextPiNo.Text) & " 中了 , 請點此處離開"
        End If
    End Sub
End Class
