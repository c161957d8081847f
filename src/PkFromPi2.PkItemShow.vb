' Shows one item line of the PI whose number is in ExpTableStru.PINO on this form, reading and
' writing through the shared recordset ProSinMdl01.Rs5. PkItemShow first works out the data
' directory from the run mode and DEPTCODE. When the PI number or directory differs from the one
' last recorded, it closes Rs5 and Conn5 and reopens them through CallPiFileOnly. It then seeks
' the item by record number and sets PSHQTY from whichever of the ten package slots holds the
' current package number. Finally it copies the row's fields into the text boxes and keeps QUP in
' ExpTableStru.MQUP.
Option Strict Off
Option Explicit On
Imports ADODB
Imports VB = Microsoft.VisualBasic
Partial Public Class PkFromPi2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Callers must set ExpTableStru.PINO, ExpTableStru.PKNO, PIRCN, RECN and DEPTCODE beforehand,
    ''' because the method reads all of them and takes no parameters.
    ''' </summary>
    Public Sub PkItemShow() ' 顯示官票身項資料
        ' With an empty PI number nothing at all happens: no reopen, no update and no change to
        ' the text boxes.
        If ExpTableStru.PINO <> "" Then
        ' Only when NETORSIN is not "SIN" does the department code pick a per-department
        ' directory; in "SIN" mode every department uses DistDir.
        If ProSinMdl01.NETORSIN <> "SIN" Then
            ' DEPTCODE is trimmed before comparing, so " 3 " selects DistDir3. Any code outside
            ' "1" to "10", such as "11" or "", falls through to DistDir.
            If Trim(DEPTCODE) = "2" Then
                DEPTDIR = ProSinMdl01.DistDir2
            ElseIf Trim(DEPTCODE) = "3" Then
                DEPTDIR = ProSinMdl01.DistDir3
            ElseIf Trim(DEPTCODE) = "4" Then
                DEPTDIR = ProSinMdl01.DistDir4
            ElseIf Trim(DEPTCODE) = "5" Then
                DEPTDIR = ProSinMdl01.DistDir5
            ElseIf Trim(DEPTCODE) = "6" Then
                DEPTDIR = ProSinMdl01.DistDir6
            ElseIf Trim(DEPTCODE) = "7" Then
                DEPTDIR = ProSinMdl01.DistDir7
            ElseIf Trim(DEPTCODE) = "8" Then
                DEPTDIR = ProSinMdl01.DistDir8
            ElseIf Trim(DEPTCODE) = "9" Then
                DEPTDIR = ProSinMdl01.DistDir9
            ElseIf Trim(DEPTCODE) = "10" Then
                DEPTDIR = ProSinMdl01.DistDir10
            ElseIf Trim(DEPTCODE) = "1" Then
                DEPTDIR = ProSinMdl01.DistDir1
            Else
                DEPTDIR = ProSinMdl01.DistDir
            End If
        Else
            DEPTDIR = ProSinMdl01.DistDir
        End If
        ' Either a new PI number or a new directory forces the recordset to be reopened, so rows
        ' are never read from another PI's file.
        If ExpTableStru.OPINO <> ExpTableStru.PINO Or ProSinMdl01.OPIDIR <> DEPTDIR Then
            ProSinMdl01.Rs5.Close()
            ProSinMdl01.Conn5.Close()
            ' RsOp5 is set to "N" at the same point the recordset is closed.
            ProSinMdl01.RsOp5 = "N"
            ProSinMdl01.OPIDIR = DEPTDIR
            ExpTableStru.OPINO = ExpTableStru.PINO

            ' From here OPIDIR holds DEPTDIR followed by the OPERATE\PI-FILE\ subfolder, not the
            ' bare DEPTDIR stored a few lines above. It is this value that the comparison in the
            ' test above sees on the next call.
            ProSinMdl01.OPIDIR = DEPTDIR & "OPERATE\PI-FILE\"
            CallPiFileOnly()
        End If
        ' Requery re-runs the recordset so the seek sees current rows. The index is then set
        ' because ADO Seek searches on the recordset's current Index.
        ProSinMdl01.Rs5.Requery()
        ProSinMdl01.Rs5.Index = "ITMREC"
        ProSinMdl01.Rs5.Seek(PIRCN, SeekEnum.adSeekFirstEQ)
        ' EOF after a Seek with adSeekFirstEQ means no row has PIRCN as its ITMREC key. The user
        ' is told so and no field is touched.
        If ProSinMdl01.Rs5.EOF = True Then
            MsgBox("官票 " & ExpTableStru.PINO & " 中沒有 " & PIRCN & " 這個序號 !!")
        Else
            ProSinMdl01.Rs5.Requery()
            ProSinMdl01.Rs5.Index = "ITMREC"
            ' The existence check above uses PIRCN, while the row edited and shown below is the
            ' one found by seeking CDbl(RECN).
            ProSinMdl01.Rs5.Seek(CDbl(RECN), SeekEnum.adSeekFirstEQ)

            ' Slots PK01 to PK10 are tested in order and the first one equal to the current
            ' package number wins. For example, if PK03 matches, PSHQTY becomes BQ03 even when
            ' PK07 also matches. Each branch saves the change with Update.
            If ProSinMdl01.Rs5.Fields("PK01").Value = ExpTableStru.PKNO Then
                ProSinMdl01.Rs5.Fields("PSHQTY").Value = ProSinMdl01.Rs5.Fields("BQ01").Value
                ProSinMdl01.Rs5.Update()
            ElseIf ProSinMdl01.Rs5.Fields("PK02").Value = ExpTableStru.PKNO Then
                ProSinMdl01.Rs5.Fields("PSHQTY").Value = ProSinMdl01.Rs5.Fields("BQ02").Value
                ProSinMdl01.Rs5.Update()
            ElseIf ProSinMdl01.Rs5.Fields("PK03").Value = ExpTableStru.PKNO Then
                ProSinMdl01.Rs5.Fields("PSHQTY").Value = ProSinMdl01.Rs5.Fields("BQ03").Value
                ProSinMdl01.Rs5.Update()
            ElseIf ProSinMdl01.Rs5.Fields("PK04").Value = ExpTableStru.PKNO Then
                ProSinMdl01.Rs5.Fields("PSHQTY").Value = ProSinMdl01.Rs5.Fields("BQ04").Value
                ProSinMdl01.Rs5.Update()
            ElseIf ProSinMdl01.Rs5.Fields("PK05").Value = ExpTableStru.PKNO Then
                ProSinMdl01.Rs5.Fields("PSHQTY").Value = ProSinMdl01.Rs5.Fields("BQ05").Value
                ProSinMdl01.Rs5.Update()
            ElseIf ProSinMdl01.Rs5.Fields("PK06").Value = ExpTableStru.PKNO Then
                ProSinMdl01.Rs5.Fields("PSHQTY").Value = ProSinMdl01.Rs5.Fields("BQ06").Value
                ProSinMdl01.Rs5.Update()
            ElseIf ProSinMdl01.Rs5.Fields("PK07").Value = ExpTableStru.PKNO Then
                ProSinMdl01.Rs5.Fields("PSHQTY").Value = ProSinMdl01.Rs5.Fields("BQ07").Value
                ProSinMdl01.Rs5.Update()
            ElseIf ProSinMdl01.Rs5.Fields("PK08").Value = ExpTableStru.PKNO Then
                ProSinMdl01.Rs5.Fields("PSHQTY").Value = ProSinMdl01.Rs5.Fields("BQ08").Value
                ProSinMdl01.Rs5.Update()
            ElseIf ProSinMdl01.Rs5.Fields("PK09").Value = ExpTableStru.PKNO Then
                ProSinMdl01.Rs5.Fields("PSHQTY").Value = ProSinMdl01.Rs5.Fields("BQ09").Value
                ProSinMdl01.Rs5.Update()
            ElseIf ProSinMdl01.Rs5.Fields("PK10").Value = ExpTableStru.PKNO Then
                ProSinMdl01.Rs5.Fields("PSHQTY").Value = ProSinMdl01.Rs5.Fields("BQ10").Value
                ProSinMdl01.Rs5.Update()
            Else
                ProSinMdl01.Rs5.Fields("PSHQTY").Value = 0
                ProSinMdl01.Rs5.Update()
            End If

            Text1147.Text = ProSinMdl01.Rs5.Fields("ITMREC").Value
            ' A null CSREC falls back to ITMREC formatted with "####0". For example, 12 shows as
            ' "12" with no decimals.
            If IsDBNull(ProSinMdl01.Rs5.Fields("CSREC").Value) = True Then
                Text118.Text = Format(ProSinMdl01.Rs5.Fields("ITMREC").Value, "####0")
            Else
                Text118.Text = ProSinMdl01.Rs5.Fields("CSREC").Value
            End If
            Text119.Text = ProSinMdl01.Rs5.Fields("NBR").Value
            Text120.Text = ProSinMdl01.Rs5.Fields("OURNBR").Value
            If IsDBNull(ProSinMdl01.Rs5.Fields("PINBR").Value) = True Then
                Text121.Text = ""
            Else
                Text121.Text = ProSinMdl01.Rs5.Fields("PINBR").Value
            End If
            If IsDBNull(ProSinMdl01.Rs5.Fields("FCTYNBR").Value) = True Then
                Text122.Text = ""
            Else
                Text122.Text = ProSinMdl01.Rs5.Fields("FCTYNBR").Value
            End If
            ' Text123, Text124, Text128 and Text171 are always cleared rather than filled from the
            ' row.
            Text123.Text = ""
            Text124.Text = ""
            If IsDBNull(ProSinMdl01.Rs5.Fields("BRAND").Value) = True Then
                Text125.Text = ""
            Else
                Text125.Text = ProSinMdl01.Rs5.Fields("BRAND").Value
            End If
            If IsDBNull(ProSinMdl01.Rs5.Fields("MODELA").Value) = True Then
                Text126.Text = ""
            Else
                Text126.Text = ProSinMdl01.Rs5.Fields("MODELA").Value
            End If
            If IsDBNull(ProSinMdl01.Rs5.Fields("MODELB").Value) = True Then
                Text127.Text = ""
            Else
                Text127.Text = ProSinMdl01.Rs5.Fields("MODELB").Value
            End If
            Text128.Text = ""
            If IsDBNull(ProSinMdl01.Rs5.Fields("YEA").Value) = True Then
                Text129.Text = ""
            Else
                Text129.Text = ProSinMdl01.Rs5.Fields("YEA").Value
            End If
            ' The forty DES, DESP, DESC and DESE fields and UNIT are assigned without a null
            ' check, unlike the fields above.
            Text130.Text = ProSinMdl01.Rs5.Fields("DES1").Value
            Text131.Text = ProSinMdl01.Rs5.Fields("DES2").Value
            Text132.Text = ProSinMdl01.Rs5.Fields("DES3").Value
            Text133.Text = ProSinMdl01.Rs5.Fields("DES4").Value
            Text134.Text = ProSinMdl01.Rs5.Fields("DES5").Value
            Text135.Text = ProSinMdl01.Rs5.Fields("DES6").Value
            Text136.Text = ProSinMdl01.Rs5.Fields("DES7").Value
            Text137.Text = ProSinMdl01.Rs5.Fields("DES8").Value
            Text138.Text = ProSinMdl01.Rs5.Fields("DES9").Value
            Text139.Text = ProSinMdl01.Rs5.Fields("DES10").Value
            Text140.Text = ProSinMdl01.Rs5.Fields("DESP1").Value
            Text141.Text = ProSinMdl01.Rs5.Fields("DESP2").Value
            Text142.Text = ProSinMdl01.Rs5.Fields("DESP3").Value
            Text143.Text = ProSinMdl01.Rs5.Fields("DESP4").Value
            Text144.Text = ProSinMdl01.Rs5.Fields("DESP5").Value
            Text145.Text = ProSinMdl01.Rs5.Fields("DESP6").Value
            Text146.Text = ProSinMdl01.Rs5.Fields("DESP7").Value
            Text147.Text = ProSinMdl01.Rs5.Fields("DESP8").Value
            Text148.Text = ProSinMdl01.Rs5.Fields("DESP9").Value
            Text149.Text = ProSinMdl01.Rs5.Fields("DESP10").Value
            Text150.Text = ProSinMdl01.Rs5.Fields("DESC1").Value
            Text151.Text = ProSinMdl01.Rs5.Fields("DESC2").Value
            Text152.Text = ProSinMdl01.Rs5.Fields("DESC3").Value
            Text153.Text = ProSinMdl01.Rs5.Fields("DESC4").Value
            Text154.Text = ProSinMdl01.Rs5.Fields("DESC5").Value
            Text155.Text = ProSinMdl01.Rs5.Fields("DESC6").Value
            Text156.Text = ProSinMdl01.Rs5.Fields("DESC7").Value
            Text157.Text = ProSinMdl01.Rs5.Fields("DESC8").Value
            Text158.Text = ProSinMdl01.Rs5.Fields("DESC9").Value
            Text159.Text = ProSinMdl01.Rs5.Fields("DESC10").Value
            Text160.Text = ProSinMdl01.Rs5.Fields("DESE1").Value
            Text161.Text = ProSinMdl01.Rs5.Fields("DESE2").Value
            Text162.Text = ProSinMdl01.Rs5.Fields("DESE3").Value
            Text163.Text = ProSinMdl01.Rs5.Fields("DESE4").Value
            Text164.Text = ProSinMdl01.Rs5.Fields("DESE5").Value
            Text165.Text = ProSinMdl01.Rs5.Fields("DESE6").Value
            Text166.Text = ProSinMdl01.Rs5.Fields("DESE7").Value
            Text167.Text = ProSinMdl01.Rs5.Fields("DESE8").Value
            Text168.Text = ProSinMdl01.Rs5.Fields("DESE9").Value
            Text169.Text = ProSinMdl01.Rs5.Fields("DESE10").Value
            Text170.Text = ProSinMdl01.Rs5.Fields("UNIT").Value

            Text171.Text = ""
            If Not IsDBNull(ProSinMdl01.Rs5.Fields("FCTY").Value) Then
                Text172.Text = ProSinMdl01.Rs5.Fields("FCTY").Value
            Else
                Text172.Text = ""
            End If
            ' QUP is copied into ExpTableStru.MQUP only when an item was found, so after the EOF
            ' message MQUP keeps its earlier value.
            ExpTableStru.MQUP = ProSinMdl01.Rs5.Fields("QUP").Value
        End If
        End If
    End Sub
End Class
