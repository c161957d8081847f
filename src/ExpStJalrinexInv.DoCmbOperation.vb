' Builds one combined packing list by appending rows from several per-slot packing-list Access
' databases into a single database named after OPKNO. DoCmbOperation opens the destination TABLE1
' as Rs1, then checks 30 PI/batch/department slots on the current Rs7 record. For each fully
' filled slot it picks a department folder, opens that packing list as Rs6 and copies its rows
' into Rs1. Rs7 must already be open and positioned before the call, because it is only read here.
' All connections and paths are shared through ProSinMdl01 and ExpTableStru.
Imports ADODB
Partial Public Class ExpStJalrinexInv
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Source folder for the current slot's packing-list database, overwritten on each slot.
    ''' </summary>
    Private NewPkDir As String
    ''' <summary>
    ''' DEPTCODE holds the slot's department code and DEPTDIR holds the base folder chosen from it;
    ''' both are reset for each used slot.
    ''' </summary>
    Private DEPTCODE As String
    Private DEPTDIR As String

    Public Sub DoCmbOperation()

        '找出多張 packing list 組成的 PACKING LIST , 
        'Note: fields mapping counts from 0 !!!!!!!

        '開啟以 PkNo 為檔名的 ACCESS 檔案 ----- 
        '第一次組 INVOICE REVISED
        ProSinMdl01.Mdb1 = ProSinMdl01.ExpCmbPkDir & ExpTableStru.OPKNO & ".MDB" & ";"

        ProSinMdl01.Conn1 = New ADODB.Connection
        ProSinMdl01.Rs1 = New ADODB.Recordset
        ' Mdb1 already ends with ";", so the password clause appended here becomes a separate
        ' connection-string key.
        ProSinMdl01.Conn1.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & ProSinMdl01.Mdb1 & "Jet OLEDB:Database Password=" & ProSinMdl01.PSWD & ";")
        ProSinMdl01.Rs1.CursorLocation = CursorLocationEnum.adUseServer  '//游標32開啟 
        ProSinMdl01.Rs1.Index = "ITMREC"
        ProSinMdl01.SqlString1 = "TABLE1"
        ' The values are adOpenKeyset, adLockOptimistic and adCmdTableDirect. Opening the table
        ' directly with a server cursor is what lets the ITMREC index set above apply.
        ProSinMdl01.Rs1.Open(ProSinMdl01.SqlString1, ProSinMdl01.Conn1, 1, 3, 512)
        ProSinMdl01.RsOp1 = "Y"

        Dim I As Integer

        ' Format(I, "##") adds no leading zero, so "0" is prefixed below 10. For example, I=3
        ' gives PI03/BTH03/DPT03 and I=12 gives PI12/BTH12/DPT12.
        For I = 1 To 30
            If I < 10 Then
                ProSinMdl01.EE = "PI0" & Format(I, "##")
                ProSinMdl01.DD = "BTH0" & Format(I, "##")
                ProSinMdl01.CC = "DPT0" & Format(I, "##")

            Else
                ProSinMdl01.EE = "PI" & Format(I, "##")
                ProSinMdl01.DD = "BTH" & Format(I, "##")
                ProSinMdl01.CC = "DPT" & Format(I, "##")

            End If

            ' A slot is merged only when its PI, batch and department fields are all non-blank;
            ' otherwise it is skipped.
            If (Trim(ProSinMdl01.Rs7.Fields(ProSinMdl01.EE).Value) <> "" And Trim(ProSinMdl01.Rs7.Fields(ProSinMdl01.DD).Value) <> "") And Trim(ProSinMdl01.Rs7.Fields(ProSinMdl01.CC).Value) <> "" Then

                DEPTCODE = Trim(ProSinMdl01.Rs7.Fields(ProSinMdl01.CC).Value)

                ' Codes "1" to "10" pick DistDir1 to DistDir10; any other code, such as "11",
                ' falls back to DistDir.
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

                ' These shared paths change for every used slot and are set back to DistDir after
                ' the loop.
                ExpTableStru.PiDir = DEPTDIR & "OPERATE\"
                ExpTableStru.PkDir = DEPTDIR & "SHIPPING\"
                NewPiDir = DEPTDIR & "OPERATE\PI-FILE\"
                NewPkDir = DEPTDIR & "SHIPPING\PKG-FILE\"

                ExpTableStru.PINO = Trim(ProSinMdl01.Rs7.Fields(ProSinMdl01.EE).Value)
                ' The source file name is batch followed by PI. Batch "B1" with PI "P9" opens
                ' NewPkDir & "B1P9.MDB".
                ExpTableStru.PKNO = Trim(ProSinMdl01.Rs7.Fields(ProSinMdl01.DD).Value) & Trim(ProSinMdl01.Rs7.Fields(ProSinMdl01.EE).Value)

                ' CC is rebuilt at the top of each iteration, so clearing it here does not affect
                ' the next slot.
                ProSinMdl01.CC1 = ""
                ProSinMdl01.CC = ""


                'Call 取出 PACKING LIST 的 ACCESS
                ExpTableStru.AdoPkFile()


                ProSinMdl01.Mdb6 = NewPkDir & ExpTableStru.PKNO & ".MDB" & ";"

                ProSinMdl01.Conn6 = New ADODB.Connection
                ProSinMdl01.Rs6 = New ADODB.Recordset
                ProSinMdl01.Conn6.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & ProSinMdl01.Mdb6 & "Jet OLEDB:Database Password=" & ProSinMdl01.PSWD & ";")
                ProSinMdl01.Rs6.CursorLocation = CursorLocationEnum.adUseServer  '//游標32開啟 
                ProSinMdl01.Rs6.Index = "ITMREC"                     '//排序 INDEX
                ProSinMdl01.SqlString6 = "TABLE1"
                ProSinMdl01.Rs6.Open(ProSinMdl01.SqlString6, ProSinMdl01.Conn6, 1, 3, 512)
                ProSinMdl01.RsOp6 = "Y"

                ' The count check avoids calling MoveFirst on an empty recordset.
                If ProSinMdl01.Rs6.RecordCount > 0 Then
                    ProSinMdl01.Rs6.MoveFirst()

                    Do While ProSinMdl01.Rs6.EOF <> True

                        ' Rows marked "*" in OTR1 are left out of the combined list.
                        If Trim(ProSinMdl01.Rs6.Fields("OTR1").Value) <> "*" Then
                            Me.Text = "開始匯入 " & ExpTableStru.PKNO & " 的資料 !  共 " & ProSinMdl01.Rs6.RecordCount & " 筆   做到  " & ProSinMdl01.Rs6.AbsolutePosition & " 筆"
                            ProSinMdl01.Rs1.AddNew()

                            ' Fields are copied by position, and only when the names at that
                            ' position match. Otherwise the field gets "" for type 202
                            ' (adVarWChar) or 0. Rs6 needs at least as many fields as Rs1.
                            For NNM As Integer = 0 To ProSinMdl01.Rs1.Fields.Count - 1

                                If ProSinMdl01.Rs1.Fields(NNM).Name = ProSinMdl01.Rs6.Fields(NNM).Name Then
                                    ProSinMdl01.Rs1.Fields(NNM).Value = ProSinMdl01.Rs6.Fields(NNM).Value
                                Else
                                    If ProSinMdl01.Rs1.Fields(NNM).Type = 202 Then
                                        ProSinMdl01.Rs1.Fields(NNM).Value = ""
                                    Else
                                        ProSinMdl01.Rs1.Fields(NNM).Value = 0
                                    End If
                                End If

                            Next

                            ' ITMREC is renumbered from Rs1's record count, replacing whatever was
                            ' copied from the source.
                            ProSinMdl01.Rs1.Fields("ITMREC").Value = ProSinMdl01.Rs1.RecordCount + 1
                            If Trim(ProSinMdl01.Rs6.Fields("PIODNB").Value) <> "" Then
                                ' Rows that have an order number but a null or blank OTR4 take the
                                ' slot's batch value.
                                If IsDBNull(ProSinMdl01.Rs6.Fields("OTR4").Value) OrElse Trim(ProSinMdl01.Rs6.Fields("OTR4").Value) = "" Then
                                    ProSinMdl01.Rs1.Fields("OTR4").Value = Trim(ProSinMdl01.Rs7.Fields(ProSinMdl01.DD).Value)

                                End If

                            End If

                            ProSinMdl01.Rs1.Update() '//將自串列拷貝到 TABLE
                        End If

                        ProSinMdl01.Rs6.MoveNext()
                    Loop

                End If

                ' Each source database is closed before the next slot opens a new one into the
                ' same Rs6/Conn6.
                ProSinMdl01.Rs6.Close()
                ProSinMdl01.Conn6.Close()
                ProSinMdl01.RsOp6 = "N"

            End If

        Next

        Call MsgBox("合併出貨的 PACKING LIST 做好了 !!!!")    '//第一道 OK

        ProSinMdl01.Rs1.Close()
        ProSinMdl01.Conn1.Close()
        ProSinMdl01.RsOp1 = "N"

        ' The shared directories are restored to the default DistDir paths once merging is done.
        ExpTableStru.PkDir = ProSinMdl01.DistDir & "SHIPPING\"
        ExpTableStru.PiDir = ProSinMdl01.DistDir & "OPERATE\"

    End Sub
End Class
