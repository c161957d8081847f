' Opens the Jet database for the PI or quotation number typed in TextPiNo, picking the folder by
' the PIQT mode, then decides how CsXlsToPiQt will write into its TABLE1. If the table already has
' rows, PI mode first refuses any PI with a row that has a nonzero PSHQTY or TSHQTY. Otherwise the
' user chooses to overwrite (delete all rows), append, or cancel. Rs1 and Conn1 stay open for
' CsXlsToPiQt. The stop paths also close Rs3/Conn3 and Rs5/Conn5, so those must already be open.
Imports PELNEREX.ProSinMdl01
Imports PELNEREX.ExpTableStru

Partial Public Class DataTransfer
    Inherits System.Windows.Forms.Form

    Dim SHIPPED As String
    Dim ALLBLANK As Integer

    '改 PiQt 檔案
    Sub CreatePiQtFile()
        PINO = Trim(TextPiNo.Text)
        If PIQT = "CSXLSINPI" Then
            Call AdoPiFile()
            ' The trailing semicolon ends the Data Source value so the password clause can be
            ' appended right after it on the connection string.
            Mdb1 = OPIDIR + PINO + ".MDB;"
        End If
        If PIQT = "CSXLSINQT" Then
            Call AdoQtFile()
            Mdb1 = OQtDir + PINO + ".MDB;"
        End If
        SqlString1 = "TABLE1"
        Conn1 = New ADODB.ConnectionClass
        Rs1 = New ADODB.RecordsetClass
        Conn1.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" + Mdb1 + "Jet OLEDB:Database Password=" + PSWD + ";")
        ' A server-side cursor and option 512 (adCmdTableDirect) are what let the ITMREC Index be
        ' set on the table.
        Rs1.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        Rs1.Index = "ITMREC"
        Rs1.Open(SqlString1, Conn1, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, 512)
        ' RsOp1 marks Rs1 as open; every close path resets it to "N".
        RsOp1 = "Y"
        ' An empty table needs no prompt and goes straight to import at the final Else.
        If Rs1.RecordCount > 0 Then
            If PIQT = "CSXLSINPI" Then
                SHIPPED = ""
                Rs1.MoveFirst()
                Do While Rs1.EOF = False
                    ' One row with any shipped quantity is enough to block reuse of this PI
                    ' number.
                    If Rs1.Fields("PSHQTY").Value <> 0 Or Rs1.Fields("TSHQTY").Value <> 0 Then
                        SHIPPED = "Y"
                        ' MoveLast followed by MoveNext puts the cursor at EOF, ending the scan
                        ' early.
                        Rs1.MoveLast()
                        Rs1.MoveNext()
                    Else
                        Rs1.MoveNext()
                    End If
                Loop
                If SHIPPED = "Y" Then
                    MsgBox("系統中已經有 " + PINO + " 這個檔案, 而且已經有出過貨了 ! 不能用這個 PI 編號 !!")
                    Rs1.Close()
                    Conn1.Close()
                    RsOp1 = "N"
                    ' Rs3 and Rs5 are closed here too, so this form leaves nothing open when
                    ' returning to EXPALL.
                    Rs3.Close()
                    Conn3.Close()
                    RsOp3 = "N"
                    Rs5.Close()
                    Conn5.Close()
                    RsOp5 = "N"
                    Me.Close()
                    EXPALL.Show()
                Else
                    MSGREPLY = MsgBox("系統中已經有 " + PINO + " 這個檔案了 ! [1. 如要將系統中的檔案蓋寫, 點 YES]. [2. 要將新檔案加在舊的後面, 點 NO]. [3. 要停止作業者, 點 CANCEL]. ", MsgBoxStyle.YesNoCancel)
                    If MSGREPLY = vbYes Then
                        Me.Text = "     ********    刪除原 WINDOW 系統 P/I " + PINO + " 資料  !!!!   ******** "
                        If Rs1.RecordCount > 0 Then
                            Rs1.MoveFirst()
                            Do While Rs1.EOF = False
                                ' Each current row is deleted before moving on, emptying TABLE1 so
                                ' the import replaces the old data.
                                Rs1.Delete(ADODB.AffectEnum.adAffectCurrent)
                                Rs1.MoveNext()
                            Loop
                        End If
                        Call CsXlsToPiQt()
                    Else
                        If MSGREPLY = vbCancel Then
                            Rs1.Close()
                            Conn1.Close()
                            RsOp1 = "N"
                            Rs3.Close()
                            Conn3.Close()
                            RsOp3 = "N"
                            Rs5.Close()
                            Conn5.Close()
                            RsOp5 = "N"
                            Me.Visible = False
                            Me.Close()
                            EXPALL.Show()
                        Else
                            ' No appends the new items after the existing rows, which are left
                            ' untouched.
                            Call CsXlsToPiQt()
                        End If
                    End If
                End If
            Else
                ' Quotations have no shipped check and go straight to the overwrite/append/cancel
                ' choice.
                MSGREPLY = MsgBox("系統中已經有 " + PINO + " 這個檔案了 ! [1. 如要將系統中的檔案蓋寫, 點 YES]. [2. 要將新檔案加在舊的後面, 點 NO]. [3. 要停止作業者, 點 CANCEL]. ", MsgBoxStyle.YesNoCancel)
                If MSGREPLY = vbYes Then
                    Me.Text = "     ********    刪除原 WINDOW 系統 QUOTATION " + PINO + " 資料  !!!!   ******** "
                    If Rs1.RecordCount > 0 Then
                        Rs1.MoveFirst()
                        Do While Rs1.EOF = False
                            Rs1.Delete(ADODB.AffectEnum.adAffectCurrent)
                            Rs1.MoveNext()
                        Loop
                    End If
                    Call CsXlsToPiQt()
                Else
                    If MSGREPLY = vbCancel Then
                        Rs1.Close()
                        Conn1.Close()
                        RsOp1 = "N"
                        Rs3.Close()
                        Conn3.Close()
                        RsOp3 = "N"
                        Rs5.Close()
                        Conn5.Close()
                        RsOp5 = "N"
                        Me.Close()
                        ' Only the quotation cancel path re-enables EXPALL before showing it.
                        EXPALL.Enabled = True
                        EXPALL.Show()
                    Else
                        Call CsXlsToPiQt()
                    End If
                End If
            End If
        Else
            Call CsXlsToPiQt()
        End If
    End Sub
End Class
