' Looks up one non-MRP material order by the number in TxtNbr(0), copies its header fields into
' the form's shared variables and text boxes, then picks the next step from the Para mode string.
' LodQtRcdSeek reads MRPCLOSE into CloseCase and a Y/N flag into CloseA. The later branches treat
' 12/30/1899 in CloseCase as "not closed". Depending on Para and the JOINMSTK flag, it loads the
' order through CallLodrQtFile, shows it through LodrQtRcdShow, refuses and returns to CMBALL, or,
' for RCDAMD, shows Text8(0) so the close date can be edited. Text8_KeyDown then writes that date
' into the current Rs2 row, so it needs Rs2 still open and positioned on the record found here.
Partial Public Class FrmNoMrpMatOdrStm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The whole body runs only when TxtR1Show is "ODQTRCD". Seek positions Rs2 through its current
    ''' index, so Rs2 must already be open with an index on the order number.
    ''' </summary>
    Public Sub LodQtRcdSeek()
        If (TxtR1Show = "ODQTRCD") Then
            Rs2.Seek(TxtNbr(0).Text, ADODB.SeekEnum.adSeekFirstEQ)
            ' With adSeekFirstEQ, a key that matches nothing leaves EOF true, so an unknown order
            ' number stops here with a message before any field is read.
            If Rs2.EOF = True Then MsgBox("NOT FOUND !!") : Exit Sub
            ' Null, a value that is not a date, and the 12/30/1899 value itself all count as open
            ' and give CloseCase 12/30/1899 and CloseA "N". Only another real date sets CloseCase
            ' to that date and CloseA to "Y".
            If IsDBNull(Rs2.Fields("MRPCLOSE").Value) Then
                CloseCase = #12/30/1899#
                CloseA = "N"
            Else
                If IsDate(Rs2.Fields("MRPCLOSE").Value) AndAlso Rs2.Fields("MRPCLOSE").Value <> #12/30/1899# Then
                    CloseCase = Rs2.Fields("MRPCLOSE").Value
                    CloseA = "Y"
                Else
                    CloseCase = #12/30/1899#
                    CloseA = "N"
                End If
            End If
            ' The same trimmed MAODNBR value is stored in four variables, and CSTMCODE and CNTY
            ' are likewise kept in two variables each.
            PINO = Trim(Rs2.Fields("MAODNBR").Value)
            MAODR = Trim(Rs2.Fields("MAODNBR").Value)
            OPINO = Trim(Rs2.Fields("MAODNBR").Value)
            ODCHKPINO = Trim(Rs2.Fields("MAODNBR").Value)
            MODR = Trim(Rs2.Fields("ODRNBR").Value)
            MCSTM = Trim(Rs2.Fields("CSTMCODE").Value)
            Text3(2).Text = MCSTM
            OCSTM = Trim(Rs2.Fields("CSTMCODE").Value)
            MNAME = Trim(Rs2.Fields("NAME").Value)
            MSNME = Trim(Rs2.Fields("CSTMSNME").Value)
            ' ADD1 and ADD2 are trimmed separately and joined with one space, so an empty ADD2
            ' leaves a trailing space.
            MADD = Trim(Rs2.Fields("ADD1").Value) + " " + Trim(Rs2.Fields("ADD2").Value)
            MTEL = Trim(Rs2.Fields("TEL1").Value)
            MFAX = Trim(Rs2.Fields("FAX1").Value)
            MMAIL = Trim(Rs2.Fields("EMAIL1").Value)
            MCNTY = Trim(Rs2.Fields("CNTY").Value)
            OCNTY = Trim(Rs2.Fields("CNTY").Value)
            ' From here on, values are stored as returned by the recordset, without Trim.
            MQDLR = Rs2.Fields("MDLR").Value
            MQRAT = Rs2.Fields("RATE").Value
            ODDTE = Rs2.Fields("ODRDTE").Value
            MODDT = Rs2.Fields("ODRDTE").Value
            DLDTE = Rs2.Fields("DELDTE").Value
            CHKDTE = Rs2.Fields("CHKDEL").Value
            SPMK1 = Rs2.Fields("SHMK1").Value
            SPMK2 = Rs2.Fields("SHMK2").Value
            SPMK3 = Rs2.Fields("SHMK3").Value
            SPMK4 = Rs2.Fields("SHMK4").Value
            SPMK5 = Rs2.Fields("SHMK5").Value
            SPMK6 = Rs2.Fields("SHMK6").Value
            SPMK7 = Rs2.Fields("SHMK7").Value
            SPMK8 = Rs2.Fields("SHMK8").Value
            SPMK9 = Rs2.Fields("SHMK9").Value
            SPMK10 = Rs2.Fields("SHMK10").Value
            MNOTA = Rs2.Fields("NOTA").Value
            MNOTB = Rs2.Fields("NOTB").Value
            MNOTC = Rs2.Fields("NOTC").Value
            MNOTD = Rs2.Fields("NOTD").Value
            MNOTE = Rs2.Fields("NOTE").Value
            ZZD = Rs2.Fields("DSCNT").Value
            NoMrpInStk = Rs2.Fields("JOINMSTK").Value
            Text7(0).Text = ZZD
            SSA = Rs2.Fields("DSCNTAMT").Value
            Text7(1).Text = SSA
            TxtCstm = MCSTM
            TxtCnty = MCNTY
            ' AFTER0SET0 is not tested in the If chain below, so after this call it also reaches
            ' the final Else branch, which reads PARTNAME.MDB and calls CallLodrQtFile again.
            If Para = "AFTER0SET0" Then Call CallLodrQtFile()
            If Para = "TEMP" Then
                Call CallLodrFileForTemp()
                Call DoTempProcedure()
            ElseIf Para = "CLOSE" Or Para = "EXTEND" Or Para = "REDO" Or Para = "CANCEL" Then
                If Trim(NoMrpInStk) <> "N" Then
                    If Trim(NoMrpInStk) = "S" Then
                        Call CallLodrQtFile()
                        Exit Sub
                    End If
                    If Para = "EXTEND" Then
                        ' EXTEND is refused for an order that already has a close date.
                        If CloseCase <> #12/30/1899# Then
                            MsgBox("此張非 MRP 物料訂單已於 " & CloseCase & " 結案了 !!!" & " 不能再做展開了 !!")
                            ' Rs2 and Conn2 are closed and RsOp2 is set to "N" before the form
                            ' closes, and control returns to CMBALL.
                            Rs2.Close() : Conn2.Close() : RsOp2 = "N"
                            Close()
                            CMBALL.Show()
                        Else
                            Call CallLodrQtFile()
                        End If
                    End If
                    ' CLOSE on an open order asks for Yes/No. No releases Rs2 and Conn2 and
                    ' returns to CMBALL, while Yes loads the order. CLOSE on an order that is
                    ' already closed is refused in the same way.
                    If Para = "CLOSE" Then
                        If CloseCase = #12/30/1899# Then
                            MsgResponse = MsgBox("請注意:" & " 非 MRP 物料訂單結案後就不能做任何變動 ! 如果不會再增加 ITEM, 數量...確定要結案 ! 點選 [是(Y)] !  不要結案請點 [否(N)] !!  ", MsgBoxStyle.YesNo)
                            If MsgResponse = vbNo Then
                                Rs2.Close() : Conn2.Close() : RsOp2 = "N"
                                Close()
                                CMBALL.Show()
                            Else
                                Call CallLodrQtFile()
                            End If
                        Else
                            MsgBox("此張非 MRP 物料訂單已於 " & CloseCase & " 結案了 !!!" & " 不能再結案了 !!")
                            Rs2.Close() : Conn2.Close() : RsOp2 = "N"
                            Close()
                            CMBALL.Show()
                        End If
                    End If
                    ' REDO and CANCEL load only a closed order. An open one gets a message and is
                    ' shown through LodrQtRcdShow.
                    If Para = "REDO" Then
                        If CloseCase = #12/30/1899# Then
                            MsgBox("此張 非 MRP 物料訂單尚未結案 ! 不用重做 !!!")
                            Call LodrQtRcdShow()
                        Else
                            Call CallLodrQtFile()
                        End If
                    End If
                    If Para = "CANCEL" Then
                        If CloseCase = #12/30/1899# Then
                            MsgBox("此張 非 MRP 物料訂單尚未結案 ! 不用撤銷 !!!")
                            Call LodrQtRcdShow()
                        Else
                            Call CallLodrQtFile()
                        End If
                    End If
                Else
                    MsgBox("此張非 MRP 物料訂單不入總物料庫存  !!!" & " 不必結案 !!")
                    Call CallLodrQtFile()
                End If
            ElseIf Para = "CLOSETOALL" Then
                If Trim(NoMrpInStk) <> "N" Then
                    If CloseCase = #12/30/1899# Then
                        MsgBox("此張 非 MRP 物料訂單尚未結案 !" & " 在結案時會自動匯入總集合檔 !!!")
                        Call LodrQtRcdShow()
                    Else
                        Call CallLodrQtFile()
                    End If
                Else
                    MsgBox("此張非 MRP 物料訂單不入總物料庫存  !!!" & " 不必結案 !!")
                    Call LodrQtRcdShow()
                End If
            ElseIf Para = "RCDAMD" Then
                ' Vertical sizes are scaled by ScrRate and horizontal ones by ScrRate2. For
                ' example, with ScrRate2 = 1 the label is 3000 wide and Text8(0) starts 3500 from
                ' the left, just past the label's right edge at 3100.
                Label1(0).Visible = True
                Label1(0).Top = ScrRate * 50
                Label1(0).Left = ScrRate2 * 100
                Label1(0).Height = ScrRate * 300
                Label1(0).Width = ScrRate2 * 3000
                Label1(0).Text = "原結案日如右, 可於此修改 !!! "
                Text8(0).Visible = True
                Text8(0).Left = ScrRate2 * 3500
                Text8(0).Top = ScrRate * 50
                Text8(0).Height = ScrRate * 300
                Text8(0).Width = ScrRate2 * 1500
                ' A Null close date shows as an empty box.
                Text8(0).Text = If(IsDBNull(Rs2.Fields("MRPCLOSE").Value), "", Rs2.Fields("MRPCLOSE").Value)
                Text8(0).Focus()
                ' The order is not loaded here, so Rs2 stays open on the found row for
                ' Text8_KeyDown to update.
                Exit Sub
            Else

                ''============ Get Partname ==============
                If Trim(MNOTA) = "" Then
                    Call MegaPartName()
                    Mdb10 = ProdDir & "PARTNAME.MDB;"
                    Conn10 = New ADODB.Connection : Rs10 = New ADODB.Recordset
                    Conn10.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb10 & "Jet OLEDB:Database Password = " & PSWD & ";")
                    Rs10.CursorLocation = ADODB.CursorLocationEnum.adUseServer
                    SqlString10 = "PARTNAME"
                    Rs10.Index = "ITMREC"
                    Rs10.Open(SqlString10, Conn10, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
                    RsOp10 = "Y"
                    ' The table is padded to at least 25 rows so that the three MoveNext calls
                    ' below always land on a row. Each added row gets "" in adVarWChar fields, 0
                    ' in all others, and ITMREC from RecordCount + 1.
                    Do While Rs10.RecordCount < 25
                        Rs10.AddNew()
                        For I As Integer = 0 To Rs10.Fields.Count - 1
                            If Rs10.Fields(I).Type = ADODB.DataTypeEnum.adVarWChar Then
                                Rs10.Fields(I).Value = ""
                            Else
                                Rs10.Fields(I).Value = 0
                            End If
                        Next I
                        Rs10.Fields("ITMREC").Value = Rs10.RecordCount + 1
                        Rs10.Update()
                    Loop
                    ' Rows are read in ITMREC index order. The first row gives NOTA and NOTB, and
                    ' each of the next three gives NOTA to one variable and NOTB to one of MNOTC,
                    ' MNOTD or MNOTE.
                    Rs10.MoveFirst()
                    MNOTA = Trim(Rs10.Fields("NOTA").Value)
                    MNOTB = Trim(Rs10.Fields("NOTB").Value)
                    Rs10.MoveNext()
                    NORC = Trim(Rs10.Fields("NOTA").Value)
                    MNOTC = Trim(Rs10.Fields("NOTB").Value)
                    Rs10.MoveNext()
                    UORP = Trim(Rs10.Fields("NOTA").Value)
                    MNOTD = Trim(Rs10.Fields("NOTB").Value)
                    Rs10.MoveNext()
                    PDON = Trim(Rs10.Fields("NOTA").Value)
                    MNOTE = Trim(Rs10.Fields("NOTB").Value)
                    ' The part-name recordset and connection are closed, and RsOp10 is reset,
                    ' before the order is loaded.
                    Rs10.Close() : Conn10.Close() : RsOp10 = "N"
                Else
                    Call MegaPartName()
                    Mdb10 = ProdDir & "PARTNAME.MDB;"
                    Conn10 = New ADODB.Connection : Rs10 = New ADODB.Recordset
                    Conn10.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb10 & "Jet OLEDB:Database Password=" & PSWD & ";")
                    Rs10.CursorLocation = ADODB.CursorLocationEnum.adUseServer
                    SqlString10 = "PARTNAME"
                    Rs10.Index = "ITMREC"
                    Rs10.Open(SqlString10, Conn10, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
                    RsOp10 = "Y"
                    Do While Rs10.RecordCount < 25
                        Rs10.AddNew()
                        For I As Integer = 0 To Rs10.Fields.Count - 1
                            If Rs10.Fields(I).Type = ADODB.DataTypeEnum.adVarWChar Then
                                Rs10.Fields(I).Value = ""
                            Else
                                Rs10.Fields(I).Value = 0
                            End If
                        Next I
                        Rs10.Fields("ITMREC").Value = Rs10.RecordCount + 1
                        Rs10.Update()
                    Loop
                    ' The first row is skipped here because MNOTA to MNOTE keep the values read
                    ' from the order.
                    Rs10.MoveFirst()
                    Rs10.MoveNext()
                    NORC = Trim(Rs10.Fields("NOTA").Value)
                    Rs10.MoveNext()
                    UORP = Trim(Rs10.Fields("NOTA").Value)
                    Rs10.MoveNext()
                    PDON = Trim(Rs10.Fields("NOTA").Value)
                    Rs10.Close() : Conn10.Close() : RsOp10 = "N"
                End If

                ' A closed order is still loaded in both cases. Only the message depends on
                ' MfaBrarorexA.NoMrpInStk.
                If CloseA = "N" Then
                    Call CallLodrQtFile()
                Else
                    If Trim(MfaBrarorexA.NoMrpInStk) <> "N" Then
                        MsgBox("此張非 MRP 物料訂單已於 " & CloseCase & " 結案了 !!!" & " 不能做任何變動了 !!")
                        Call CallLodrQtFile()
                    Else
                        Call CallLodrQtFile()
                    End If
                    Exit Sub
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' On each key press the TabIndex of Text8(0) and Text8(1) is reset to 0 and 1. The Select then
    ''' routes by the sender's TabIndex, so only the box at index 0 reacts.
    ''' </summary>
    Private Sub Text8_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        Dim I As Integer
        For I = 0 To 1
            Text8(I).TabIndex = I
        Next I
        Select Case sender.Tabindex
            Case 0
                ' Only PageDown on Text8(0) saves the date. After that, all recordsets are closed
                ' and control returns to CMBALL.
                If e.KeyCode = Keys.PageDown Then
                    ' A value that IsDate rejects keeps the form open for correction. A valid one
                    ' is written to the Rs2 row that LodQtRcdSeek left positioned in RCDAMD mode.
                    If Not IsDate(Text8(0).Text) Then MsgBox("日期輸入格式不符") : Exit Sub
                    Rs2.Fields("MRPCLOSE").Value = Text8(0).Text
                    Rs2.Update()
                    MsgBox("結案日已改成 " & Text8(0).Text & " 了 !!")
                    Call CloseRsConn() : Me.Close()
                    CMBALL.Show()
                End If
        End Select
    End Sub

End Class
