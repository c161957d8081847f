' Prepares the PI or quotation database named by the text box, then passes control to CsXlsToPiQt
' for the import. PIQT picks the folder and the setup call, and TABLE1 is opened through the
' ITMREC index. If the table already has rows, the user chooses: Yes overwrites them, No appends
' to them, Cancel stops. A PI whose rows show any shipped quantity is refused. Each path that
' stops closes recordsets 1 and 5, closes this form and shows EXPALL again.
Imports System.Data.OleDb
Imports VB = Microsoft.VisualBasic
Partial Public Class ExpExcelToAdo
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Set to "Y" once a PI row with a nonzero PSHQTY or TSHQTY is found; reset to empty before
    ''' each scan.
    ''' </summary>
    Private SHIPPED As String

    Sub CreatePiQtFile()
        ' The trimmed number becomes the database file name, so stray spaces would point at a
        ' different file.
        ExpTableStru.PINO = VB.Trim(TextPiNo.Text)
        If ExpTableStru.PIQT = "CSXLSINPI" Then
            ExpTableStru.AdoPiFile()
            ' Mdb1 ends with a semicolon so the password clause added in the connection string
            ' follows a complete Data Source entry.
            Mdb1 = OPIDIR & ExpTableStru.PINO & ".MDB;"
        End If
        If ExpTableStru.PIQT = "CSXLSINQT" Then
            ExpTableStru.AdoQtFile()
            Mdb1 = OQtDir & ExpTableStru.PINO & ".MDB;"
        End If

        SqlString1 = "TABLE1"
        Conn1 = New ADODB.ConnectionClass
        Rs1 = New ADODB.RecordsetClass
        Conn1.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb1 & _
                    "Jet OLEDB:Database Password=" & PSWD & ";")
        ' Setting Index in ADO needs a server-side cursor and a table opened directly, which the
        ' Open below does.
        Rs1.CursorLocation = 2 'CONST adUseServer = 2
        Rs1.Index() = "ITMREC"
        If ExpTableStru.PIQT = "CSXLSINPI" Then
        End If
        If ExpTableStru.PIQT = "CSXLSINQT" Then
        End If
        ' Arguments are a keyset cursor (1), optimistic locking (3) and a direct table open (512),
        ' so rows can be deleted in place.
        Rs1.Open(SqlString1, Conn1, 1, 3, 512)
        RsOp1 = "Y"
        If Rs1.RecordCount > 0 Then
            If ExpTableStru.PIQT = "CSXLSINPI" Then
                SHIPPED = ""
                Rs1.MoveFirst()
                Do Until Rs1.EOF
                    If Rs1.Fields("PSHQTY").Value <> 0 Or Rs1.Fields("TSHQTY").Value <> 0 Then
                        SHIPPED = "Y"
                        ' Moving to the last row and then past it reaches EOF, which ends the scan
                        ' at the first shipped row.
                        Rs1.MoveLast()
                        Rs1.MoveNext()
                    Else
                        Rs1.MoveNext()
                    End If
                Loop
                If SHIPPED = "Y" Then
                    MsgBox("系統中已經有 " & ExpTableStru.PINO & " 這個檔案, 而且已經有出過貨了 ! " _
                            & "不能用這個 PI 編號 !!")
                    Rs1.Close()
                    Conn1.Close()
                    RsOp1 = "N"
                    ' Recordset 5 must already be open here, because this path closes it along
                    ' with recordset 1.
                    Rs5.Close()
                    Conn5.Close()
                    RsOp5 = "N"
                    Call Me.Close()
                    EXPALL.Show()
                    Exit Sub
                Else
                    MSGREPLY = MsgBox("系統中已經有 " & ExpTableStru.PINO & " 這個檔案了 ! " & "[1. 如要將系統中的檔案蓋寫, 點 YES]. [2. 要將新檔案加在舊的後面, 點 NO]. " & _
                                      "[3. 要停止作業者, 點 CANCEL]. ", MsgBoxStyle.YesNoCancel)
                    If MSGREPLY = MsgBoxResult.Yes Then
                        Me.Text = "     " & "********    刪除原 WINDOW 系統 P/I " & ExpTableStru.PINO & _
                                  " 資料  !!!!   ******** "
                        If Rs1.RecordCount > 0 Then
                            Rs1.MoveFirst()
                            Do Until Rs1.EOF
                                ' With 1, Delete removes only the current row; MoveNext then steps
                                ' on, so the loop clears the whole table before the new import.
                                Rs1.Delete(1)
                                Rs1.MoveNext()
                            Loop
                        End If
                        CsXlsToPiQt()
                    ElseIf MSGREPLY = MsgBoxResult.Cancel Then
                        ' Cancel also closes recordset 5. Recordset 3 (the sheet) was already
                        ' closed by ChkXlsFileStru.
                        Rs1.Close()
                        Conn1.Close()
                        RsOp1 = "N"
                        RsOp3 = "N"
                        Rs5.Close()
                        Conn5.Close()
                        RsOp5 = "N"
                        Me.Visible = False
                        Call Me.Close()
                        EXPALL.Show()
                        Exit Sub
                    Else
                        ' No keeps the existing rows and appends the imported ones after them.
                        CsXlsToPiQt()
                    End If
                End If
            Else
                '是 QUOTATION (QT)
                MSGREPLY = MsgBox("系統中已經有 " & ExpTableStru.PINO & " 這個檔案了 ! " & "[1. 如要將系統中的檔案蓋寫, 點 YES]. [2. 要將新檔案加在舊的後面, 點 NO]. " & _
                                  "[3. 要停止作業者, 點 CANCEL]. ", MsgBoxStyle.YesNoCancel)

                If MSGREPLY = MsgBoxResult.Yes Then
                    Me.Text = "     " & "********    刪除原 WINDOW 系統 QUOTATION " & ExpTableStru.PINO & _
                            " 資料  !!!!   ******** "
                    If Rs1.RecordCount > 0 Then
                        Rs1.MoveFirst()
                        Do Until Rs1.EOF
                            Rs1.Delete(1)
                            Rs1.MoveNext()
                        Loop
                    End If
                    CsXlsToPiQt()
                ElseIf MSGREPLY = MsgBoxResult.Cancel Then
                    Rs1.Close()
                    Conn1.Close()
                    RsOp1 = "N"
                    RsOp3 = "N"
                    Rs5.Close()
                    Conn5.Close()
                    RsOp5 = "N"
                    Call Me.Close()
                    ' Only this cancel path re-enables EXPALL before showing it.
                    EXPALL.Enabled = True
                    EXPALL.Show()
                    Exit Sub
                Else
                    CsXlsToPiQt()
                End If
            End If
        Else
            ' An empty table needs no prompt and goes straight to the import.
            CsXlsToPiQt()
        End If
    End Sub
End Class
