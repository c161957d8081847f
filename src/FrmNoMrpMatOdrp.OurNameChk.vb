' Maintains a per-order Jet database and the form's screen state for non-MRP material orders.
' DeleteNoUseFcty opens TABLE1 once, keeps the rows marked "*" and deletes the rest. OurNameChk
' seeks two codes in Rs8 to fill the company-detail and warehouse strings. Rs8 is never opened
' here, so it must already be open before OurNameChk runs. The other routines hide input controls,
' show a wait message and set up the order-number prompt.
Imports ADODB
Partial Public Class FrmNoMrpMatOdrp
    Inherits Form

#Region "清除 [COMPANY INFO] 內不使用之資料 "
    Sub DeleteNoUseFcty()
        ' RsOp6 = "Y" records that Conn6 and Rs6 are already open, so later calls reuse the same
        ' recordset instead of reopening it.
        If RsOp6 <> "Y" Then
            Conn6 = New ADODB.Connection
            Rs6 = New ADODB.Recordset
            ' The trailing semicolon ends the Data Source clause when Mdb6 is spliced into the
            ' connection string below.
            Mdb6 = NoMrpAcntDir + Trim(PINO) + ".MDB;"
            SqlString6 = "TABLE1"
            Conn6.Open("Provider=microsoft.jet.oledb.4.0; " & "Data Source=" & Mdb6 & " Jet OLEDB:Database Password=" & PSWD & ";")
            Rs6.CursorLocation = CursorLocationEnum.adUseServer
            ' Setting the index and using a server-side keyset cursor in table-direct mode lets
            ' this table be searched by its CODE key.
            Rs6.Index = "CODE"
            Rs6.Open(SqlString6, Conn6, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
            RsOp6 = "Y"
        End If
        ' A row whose CHOS2 is "*" survives with its mark cleared, and any other row is deleted.
        ' For example, rows marked "*", "", "*" leave two rows with blank CHOS2. A second call
        ' without re-marking rows would therefore delete every row.
        If Rs6.RecordCount > 0 Then
            Rs6.MoveFirst()
            Do While Not Rs6.EOF
                If Trim(Rs6.Fields("CHOS2").Value) = "*" Then
                    Rs6.Fields("CHOS2").Value = ""
                    Rs6.Update()
                    Rs6.MoveNext()
                Else
                    ' The deleted row stays current until MoveNext, so the move is needed in both
                    ' branches to advance the loop.
                    Rs6.Delete(AffectEnum.adAffectCurrent) '刪該筆主檔資料
                    Rs6.MoveNext()
                End If
            Loop
        End If
    End Sub
#End Region

    Sub AcsLbl()
        '顯示字幕
        For aa As Integer = 0 To 9
            ExpModule1.Label1(aa).Visible = False
            ExpModule1.Text1(aa).Visible = False
            ExpModule1.Label1(aa + 10).Visible = False
            ExpModule1.Text1(aa + 10).Visible = False
            ExpModule1.Label1(aa + 20).Visible = False
            ExpModule1.Text1(aa + 20).Visible = False
        Next aa
        ExpModule1.Label5(9).Visible = True
        ' ScrRate scales vertical positions and ScrRate2 horizontal ones. With ScrRate2 = 1 the
        ' message sits 2500 units from the left.
        ExpModule1.Label5(9).Top = ScrRate * 2500
        ExpModule1.Label5(9).Left = ScrRate2 * 2500
        ExpModule1.Label5(9).Width = ScrRate2 * 3000
        ExpModule1.Label5(9).Height = ScrRate * 600
        ExpModule1.Label5(9).Text = "系統處理資料中,　請稍待 !!"
    End Sub

#Region "供應商＆倉庫資料搜尋"
    Sub OurNameChk()
        ' The lookups run only when at least one code is entered; otherwise every field gets the
        ' blank defaults at the end.
        If Trim(ExpModule1.Text5(0).Text) <> "" Or Trim(ExpModule1.Text5(1).Text) <> "" Then
            ' For these four print and mail forms, the existing values are left unchanged.
            If PRTFORM = "PIPRNT" Or PRTFORM = "PIMAIL" Or PRTFORM = "QTPRNT" Or PRTFORM = "QTMAIL" Then
                Exit Sub
            End If
            ' The recordset is requeried and its index set again before each Seek. The first seek,
            ' on Text5(0), supplies the company details, and the second, on Text5(1), supplies the
            ' warehouse.
            Rs8.Requery(-1)
            Rs8.Index = "CODE"
            Rs8.Seek(Trim(ExpModule1.Text5(0).Text), SeekEnum.adSeekFirstEQ)
            If Not Rs8.EOF Then
                If Not IsDBNull(Rs8.Fields("NAME").Value) AndAlso Trim(Rs8.Fields("NAME").Value) <> "" Then
                    OURCO = Trim(Rs8.Fields("NAME").Value)
                Else
                    OURCO = ""
                End If
                If Trim(Rs8.Fields("ADD1").Value) <> "" Then
                    OURADD1 = Trim(Rs8.Fields("ADD1").Value) + Trim(Rs8.Fields("ADD2").Value)
                Else
                    OURADD1 = ""
                End If
                If Trim(Rs8.Fields("TEL1").Value) <> "" Then
                    OURTEL = "TEL: " + Trim(Rs8.Fields("TEL1").Value)
                Else
                    OURTEL = ""
                End If
                If Trim(Rs8.Fields("FAX1").Value) <> "" Then
                    OURFAX = "FAX: " + Trim(Rs8.Fields("FAX1").Value)
                Else
                    OURFAX = ""
                End If
                If Trim(Rs8.Fields("EMAIL1").Value) <> "" Then
                    OUREMAIL = "E-MAIL: " + Trim(Rs8.Fields("EMAIL1").Value)
                Else
                    OUREMAIL = ""
                End If
            Else
                OURCO = ""
                OURADD1 = ""
                ' OURADD2 is only ever cleared in this routine and is never filled from a record.
                OURADD2 = ""
                OURTEL = ""
                OURFAX = ""
                OUREMAIL = ""
            End If
            Rs8.Requery(-1)
            Rs8.Index = "CODE"
            Rs8.Seek(Trim(ExpModule1.Text5(1).Text), SeekEnum.adSeekFirstEQ)
            If Not Rs8.EOF Then
                If Not IsDBNull(Rs8.Fields("ADD1").Value & Rs8.Fields("ADD2").Value) Then
                    WAREHOUSE = Rs8.Fields("ADD1").Value & Rs8.Fields("ADD2").Value
                Else
                    ' The defaults are strings of 60 and 30 spaces rather than empty strings.
                    WAREHOUSE = Space(60)
                End If
                If Not IsDBNull(Rs8.Fields("NAME").Value) Then
                    OURPTERM = Rs8.Fields("NAME").Value
                Else
                    OURPTERM = Space(30)
                End If
            Else
                OURPTERM = Space(30)
                WAREHOUSE = Space(60)
            End If
        Else
            OURCO = ""
            OURADD1 = ""
            OURADD2 = ""
            OURTEL = ""
            OURFAX = ""
            OUREMAIL = ""
            OURPTERM = Space(30)
            WAREHOUSE = Space(60)
        End If
    End Sub
#End Region

    Sub PlMaOdrItemSeek()
    End Sub

    Sub RcrdItemSeek()
        LblNbr(1).Visible = True
        LblNbr(1).AutoSize = True
        LblNbr(1).TextAlign = ContentAlignment.MiddleRight
        ' The label spans from 0 to 6500, where the 14-character number box begins, on the same
        ' row.
        LblNbr(1).Top = ScrRate * 300
        LblNbr(1).Left = ScrRate2 * 0
        LblNbr(1).Height = ScrRate * 300
        LblNbr(1).Width = ScrRate2 * 6500
        LblNbr(1).Text = "請先輸入一個 非 MRP 物料訂單號碼後, 按 ENTER 鍵 !  "
        TxtNbr(4).Visible = True
        TxtNbr(4).Top = ScrRate * 300
        TxtNbr(4).Left = ScrRate2 * 6500
        TxtNbr(4).Height = ScrRate * 300
        TxtNbr(4).Width = ScrRate2 * 2000
        TxtNbr(4).Text = ""
        TxtNbr(4).MaxLength = 14
        TxtNbr(4).Focus()
    End Sub
End Class
