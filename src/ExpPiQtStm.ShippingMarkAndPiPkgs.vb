' Syncs shipping marks from the customer list database onto the screen and into the current Rs2
' record, builds an e-mail package database from a PI, checks whether a PI has shipped quantities,
' and seeks, amends, deletes or inserts a quotation item by number. All methods share form-level
' recordsets and connections (Rs, Rs1, Rs2, Rs11, Rs12). The RsOp flags are set to "Y" when a
' recordset opens and "N" when it closes. DoPiPkgs needs Rs2 already open with an index on the PI
' number. It calls CallPipkgsFile first, which opens the package tables and the PI item table it
' then copies between. A deletion also reduces the running totals MAMT, MMM and MMTGW.
Imports ADODB
Imports VB = Microsoft.VisualBasic

Partial Public Class ExpPiQtStm
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Counter that renumbers ITMREC from 1 after a deletion.
    ''' </summary>
    Dim Lti As Double
    ''' <summary>
    ''' Amount, measurement and gross weight of the line being deleted, subtracted from the running
    ''' totals on confirmation.
    ''' </summary>
    Dim PLUSAMT, PLUSMEA, PLUSGW As Double
    Public Sub ShippingMarkReChk()
        ' Other versions open a private connection to the customer list, while LOCAL and AZURE
        ' reuse TempConn; the close block at the end follows the same split.
        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
            ExpTableStru.AdoCstmList()
            Conn = New ADODB.Connection
            Rs = New ADODB.Recordset
            Mdb = OCstmDir + "CSTMLIST.MDB" + ";"
            Conn.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb & " Jet OLEDB:Database Password=" & PSWD & ";")
            Rs.CursorLocation = ADODB.CursorLocationEnum.adUseServer
            SqlString = "CSTMLIST"
            ' Keyset cursor with optimistic locking, opened as a direct table so Index and Seek
            ' can be used.
            Rs.Open(SqlString, Conn, 1, 3, CommandTypeEnum.adCmdTableDirect)
        Else

            TempMdb = OCstmDir + "CSTMLIST.MDB"
            TempsqlStr = "CSTMLIST"
            CheckDbConnecting()
            Rs = New ADODB.Recordset
            Rs.CursorLocation = ADODB.CursorLocationEnum.adUseServer
            Rs.Open(TempsqlStr, TempConn, 1, 3, CommandTypeEnum.adCmdTableDirect)
        End If


        Rs.Requery()
        Rs.Index = "SNME"
        ' Finds the first customer whose SNME key equals the trimmed Text31 value; EOF means no
        ' match and nothing changes.
        Rs.Seek(VB.Trim(Text31.Text), SeekEnum.adSeekFirstEQ)
        If Not (Rs.EOF) Then
            ' Nulls are written back as "" for type 202 (adVarWChar) fields and 0 for every other
            ' type, so the text box and Rs2 assignments below never receive DBNull.
            For I = 0 To (Rs.Fields.Count - 1)
                If IsDBNull(Rs.Fields(I).Value) Then
                    If Rs.Fields(I).Type = 202 Then
                        Rs.Fields(I).Value = ""
                    Else
                        Rs.Fields(I).Value = 0
                    End If
                End If
            Next

            Rs.Update()

            Text321.Text = Rs.Fields("SHMK1").Value
            Text322.Text = Rs.Fields("SHMK2").Value
            Text323.Text = Rs.Fields("SHMK3").Value
            Text324.Text = Rs.Fields("SHMK4").Value
            Text325.Text = Rs.Fields("SHMK5").Value
            Text326.Text = Rs.Fields("SHMK6").Value
            Text327.Text = Rs.Fields("SHMK7").Value
            Text328.Text = Rs.Fields("SHMK8").Value
            Text329.Text = Rs.Fields("SHMK9").Value
            Text330.Text = Rs.Fields("SHMK10").Value

            ' Copies the ten marks into whichever Rs2 record is current, so the caller must
            ' already have Rs2 positioned on the PI.
            Rs2.Fields("SHMK1").Value = Rs.Fields("SHMK1").Value
            Rs2.Fields("SHMK2").Value = Rs.Fields("SHMK2").Value
            Rs2.Fields("SHMK3").Value = Rs.Fields("SHMK3").Value
            Rs2.Fields("SHMK4").Value = Rs.Fields("SHMK4").Value
            Rs2.Fields("SHMK5").Value = Rs.Fields("SHMK5").Value
            Rs2.Fields("SHMK6").Value = Rs.Fields("SHMK6").Value
            Rs2.Fields("SHMK7").Value = Rs.Fields("SHMK7").Value
            Rs2.Fields("SHMK8").Value = Rs.Fields("SHMK8").Value
            Rs2.Fields("SHMK9").Value = Rs.Fields("SHMK9").Value
            Rs2.Fields("SHMK10").Value = Rs.Fields("SHMK10").Value
            Rs2.Update()
        End If


        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
            Rs.Close()
            Conn.Close()
        Else
            Rs.Close()
        End If

    End Sub
    Public Sub DoPiPkgs()

        CallPipkgsFile()

        ' When the PI header is found, it is copied into PIRECORD by field position, which relies
        ' on both tables having the same column order.
        Rs2.Seek(PINO, SeekEnum.adSeekFirstEQ)
        If Not (Rs2.EOF) Then
            Rs11.AddNew()
            For I = 0 To (Rs11.Fields.Count - 1)
                Rs11.Fields(I).Value = Rs2.Fields(I).Value
            Next
            Rs11.Update()

        End If
        ' Copies every item row into the package TABLE1 in ITMREC order, again by field position.
        If Rs1.RecordCount > 0 Then
            Rs1.Requery()
            Rs1.Index = "ITMREC"
            Rs1.MoveFirst()
            Do While Rs1.EOF <> True
                Rs12.AddNew()
                For I = 0 To (Rs12.Fields.Count - 1)
                    Rs12.Fields(I).Value = Rs1.Fields(I).Value
                Next
                Rs12.Update()
                Rs1.MoveNext()
            Loop
        End If
        ' Every recordset is closed and its flag reset before the package file is renamed, because
        ' Jet keeps the file locked while it is open.
        Rs1.Close()
        Conn1.Close()
        RsOp1 = "N"
        Rs11.Close()
        Conn11.Close()
        RsOp11 = "N"
        Rs12.Close()
        Conn12.Close()
        RsOp12 = "N"
        Rs2.Close()
        Conn2.Close()
        RsOp2 = "N"
        ' The file is renamed, copied back under the original name, and the renamed copy is
        ' deleted. The caption reads "system is compacting the data file, please wait" during this
        ' step.
        VB.Rename("C:\PIPKGS\" & PKNO & ".MDB", "C:\PIPKGS\" & PKNO & "OLD.MDB")
        Text = "系統正在壓縮 資料 檔 !!!!!!  請等待 !!!!"

        FileCopy("C:\PIPKGS\" & PKNO & "OLD.MDB", "C:\PIPKGS\" & PKNO & ".MDB")
        Kill("C:\PIPKGS\" & PKNO & "OLD.MDB")

        MsgBox("E-MAIL 的封包已經存到 C:\PIPKGS 的目錄 ! 檔名: " & PKNO & ".MDB")

        CloseRsConn()
        Me.Close()
        EXPALL.Show()
    End Sub
    Public Sub CallPipkgsFile()
        ' The trailing ";" ends the Data Source value, so the password key can follow directly in
        ' the connection string.
        Mdb11 = "C:\PIPKGS\" & PKNO & ".MDB;"
        SqlString11 = "PIRECORD"
        SqlString12 = "TABLE1"

        Conn11 = New ADODB.Connection
        Rs11 = New ADODB.Recordset

        Conn11.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb11 & "Jet OLEDB:Database Password=" & PSWD & ";")
        Rs11.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        Rs11.Index = "PINUMBER"
        Rs11.Open(SqlString11, Conn11, 1, 3, CommandTypeEnum.adCmdTableDirect)
        RsOp11 = "Y"

        Conn12 = New ADODB.Connection
        Rs12 = New ADODB.Recordset

        ' A second connection to the same package file serves the item table.
        Conn12.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb11 & "Jet OLEDB:Database Password=" & PSWD & ";")
        Rs12.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        Rs12.Index = "ITMREC"
        Rs12.Open(SqlString12, Conn12, 1, 3, CommandTypeEnum.adCmdTableDirect)
        RsOp12 = "Y"
        ExpTableStru.AdoPiFile()
        Mdb1 = OPIDIR + PINO + ".MDB;"
        SqlString1 = "TABLE1"

        Conn1 = New ADODB.Connection
        Rs1 = New ADODB.Recordset

        Conn1.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb1 & "Jet OLEDB:Database Password=" & PSWD & ";")
        Rs1.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        Rs1.Open(SqlString1, Conn1, 1, 3, CommandTypeEnum.adCmdTableDirect)
        RsOp1 = "Y"
    End Sub
    Public Sub ChkPiShipQty()
        ExpTableStru.AdoPiFile()
        Mdb1 = OPIDIR + PINO + ".MDB;"
        SqlString1 = "TABLE1"
        Conn1 = New ADODB.Connection
        Rs1 = New ADODB.Recordset

        Conn1.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb1 & "Jet OLEDB:Database Password=" & PSWD & ";")
        Rs1.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        Rs1.Open(SqlString1, Conn1, 1, 3, CommandTypeEnum.adCmdTableDirect)
        ' FF becomes "NO" when any row has BQ01 + BQ02 > 0, for example rows (0,0) and (2,0). With
        ' no matching row, or an empty table, FF stays "".
        If Rs1.RecordCount > 0 Then
            Rs1.MoveFirst()
            FF = ""
            Do While Rs1.EOF <> True
                If Rs1.Fields("BQ01").Value + Rs1.Fields("BQ02").Value > 0 Then
                    FF = "NO"
                    ' MoveLast followed by MoveNext forces EOF, which ends the loop at the first
                    ' shipped row.
                    Rs1.MoveLast()
                    Rs1.MoveNext()
                Else
                    Rs1.MoveNext()
                End If
            Loop
        Else
            FF = ""
        End If
        Rs1.Close()
        Conn1.Close()
        RsOp1 = "N"
    End Sub
    Public Sub LodQtItemSeek()
        ' Item lookup only runs in the ODAM and QTAM modes.
        If TxtR1Show = "ODAM" Or TxtR1Show = "QTAM" Then
            Rs1.Requery()
            Rs1.Index = "ITMREC" 'INDEX Is ITMREC 
            ' CDbl raises an error if TxtNbr0 is not numeric.
            Rs1.Seek(CDbl(TxtNbr0.Text), SeekEnum.adSeekFirstEQ)
            If Rs1.EOF = True Then
                MsgBox("NOT FOUND !!")
            Else
                If Para2 = "AM" Then
                    PageBeginItem = Rs1.Fields("ITMREC").Value
                    ScreenTurns = "1"
                    LodQtItemToText1()
                End If
                If Para2 = "DL" Then
                    MQ = Rs1.Fields("QTY").Value
                    MQUP = Rs1.Fields("QUP").Value
                    MMEA = Rs1.Fields("MEA").Value
                    MPQ = Rs1.Fields("QNTY").Value
                    MCFT = Rs1.Fields("PACK").Value
                    MGW = Rs1.Fields("GW").Value
                    ' Example: QUP 1.5 and QTY 100 give 150. MEA 0.023 gives 2.3. GW 12 over QNTY
                    ' 24 gives 0.5 × 100 = 50. A QNTY of zero gives a GW of 0, which avoids
                    ' division by zero.
                    PLUSAMT = MQUP * MQ
                    PLUSMEA = Math.Round(MMEA * MQ, 2)

                    If MPQ > 0 Then
                        PLUSGW = Math.Round((MGW / MPQ) * MQ, 2)
                    Else
                        PLUSGW = 0
                    End If

                    MsgResponse = MsgBox("你確定要刪除這筆資料 !", MsgBoxStyle.YesNo)
                    If MsgResponse = MsgBoxResult.Yes Then
                        ' Steps back to record the previous item as the new page start, then
                        ' returns to delete. On the first item, PageBeginItem keeps its current
                        ' value.
                        Rs1.MovePrevious()
                        If Rs1.BOF = True Then
                            Rs1.MoveNext()
                            Rs1.Delete()
                            PageBeginItem = PageBeginItem
                        Else
                            PageBeginItem = Rs1.Fields("ITMREC").Value
                            Rs1.MoveNext()
                            Rs1.Delete()
                        End If

                        ' Renumbers the remaining items 1..n so ITMREC stays contiguous. For
                        ' example, deleting item 3 of 5 turns 4 and 5 into 3 and 4, and each edit
                        ' is saved as the cursor moves on.
                        Lti = 1
                        Rs1.MoveFirst()
                        Do While Rs1.EOF <> True
                            Rs1.Fields("ITMREC").Value = Lti
                            Lti = Lti + 1
                            Rs1.MoveNext()
                        Loop

                        MAMT = MAMT - PLUSAMT
                        MMM = MMM - PLUSMEA
                        MMTGW = MMTGW - PLUSGW
                    End If
                    ' The list is redrawn whether or not the deletion was confirmed.
                    LodrQtItemShow()
                End If
                If Para2 = "IN" Then
                    PageBeginItem = Rs1.Fields("ITMREC").Value
                    ' Insert mode passes the found item's number to LOdrQtNbrAdd through
                    ' InsertRec.
                    InsertRec = Rs1.Fields("ITMREC").Value
                    LOdrQtNbrAdd()

                End If
                If Para2 = "PR" Then

                End If

            End If
        End If
    End Sub
End Class
