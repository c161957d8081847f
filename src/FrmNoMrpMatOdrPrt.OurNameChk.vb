' Methods on this form work with Access (Jet) tables through ADODB recordsets held in form-level
' fields, and lay out controls for prompts. DeleteNoUseFcty opens TABLE1 of the database named by
' PINO only once, tracked by RsOp6, and then prunes its rows. OurNameChk looks up the two codes
' typed in Text5 in the recordset Rs8, which must already be open with a CODE index. It fills
' shared company, contact, warehouse and OURPTERM strings from those records. AcsLbl and
' RcrdItemSeek place controls using ScrRate for vertical and ScrRate2 for horizontal sizes.
Partial Public Class FrmNoMrpMatOdrPrt
    Inherits System.Windows.Forms.Form

    Public Sub DeleteNoUseFcty()
        ' RsOp6 keeps the connection and Rs6 open after the sub returns, so later calls reuse them
        ' and skip the Open.
        If RsOp6 <> "Y" Then
            Conn6 = New ADODB.Connection
            Rs6 = New ADODB.Recordset
            Mdb6 = NoMrpAcntDir & Trim(PINO) & ".MDB;"
            SqlString6 = "TABLE1"
            Conn6.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb6 & " Jet OLEDB:Database Password=" & PSWD & ";")
            Rs6.CursorLocation = ADODB.CursorLocationEnum.adUseServer
            Rs6.Index = "CODE" '這行是設定索引用
            Rs6.Open(SqlString6, Conn6, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
            RsOp6 = "Y"
        End If
        ' Rows whose CHOS2 is "*" are kept with the mark cleared, and every other row is deleted.
        ' For example, rows marked "*", "", "*" leave two rows, both with a blank CHOS2.
        If Rs6.RecordCount > 0 Then
            Rs6.MoveFirst()
            Do While Not Rs6.EOF
                If Trim(Rs6.Fields("CHOS2").Value) = "*" Then
                    Rs6.Fields("CHOS2").Value = ""
                    Rs6.Update()
                    Rs6.MoveNext()
                Else
                    ' MoveNext after Delete steps past the deleted row.
                    Rs6.Delete()
                    Rs6.MoveNext()
                End If
            Loop
        End If
    End Sub

    Public Sub AcsLbl()
        Dim I As Integer
        ' Hides Label1 and Text1 entries 0 to 29, in three groups of ten per pass.
        For I = 0 To 9
            Label1(I).Visible = False
            Text1(I).Visible = False
            Label1(I + 10).Visible = False
            Text1(I + 10).Visible = False
            Label1(I + 20).Visible = False
            Text1(I + 20).Visible = False
        Next
        Label5(9).Visible = True
        Label5(9).Top = ScrRate * 2500
        Label5(9).Left = ScrRate2 * 2500
        Label5(9).Width = ScrRate2 * 3000
        Label5(9).Height = ScrRate * 600
        Label5(9).Text = "系統處理資料中,　請稍待 !! "
    End Sub

    Public Sub OurNameChk()
        If Trim(Text5(0).Text) <> "" Or Trim(Text5(1).Text) <> "" Then
            ' The PI and QT print and mail forms exit here and leave the OUR* values as they were.
            If PRTFORM = "PIPRNT" Or PRTFORM = "PIMAIL" Or _
                PRTFORM = "QTPRNT" Or PRTFORM = "QTMAIL" Then Exit Sub
            ' The Requery runs before each Seek. After an adSeekFirstEQ seek, EOF means no record
            ' has that code.
            Rs8.Requery()
            Rs8.Index = "CODE"       '這行是設定索引用
            Rs8.Seek(Trim(Text5(0).Text), ADODB.SeekEnum.adSeekFirstEQ)
            If Rs8.EOF = False Then
                If Not IsDBNull(Rs8.Fields("NAME").Value) AndAlso Trim(Rs8.Fields("NAME").Value) <> "" Then OURCO = Trim(Rs8.Fields("NAME").Value) Else OURCO = ""
                ' OURADD1 joins ADD1 and ADD2. OURADD2 is only ever cleared in this sub.
                If Trim(Rs8.Fields("ADD1").Value) <> "" Then OURADD1 = Trim(Rs8.Fields("ADD1").Value) & Trim(Rs8.Fields("ADD2").Value) Else OURADD1 = ""
                If Trim(Rs8.Fields("TEL1").Value) <> "" Then OURTEL = "TEL: " & Trim(Rs8.Fields("TEL1").Value) Else OURTEL = ""
                If Trim(Rs8.Fields("FAX1").Value) <> "" Then OURFAX = "FAX: " & Trim(Rs8.Fields("FAX1").Value) Else OURFAX = ""
                If Trim(Rs8.Fields("EMAIL1").Value) <> "" Then OUREMAIL = "E-MAIL: " & Trim(Rs8.Fields("EMAIL1").Value) Else OUREMAIL = ""
            Else
                OURCO = ""
                OURADD1 = ""
                OURADD2 = ""
                OURTEL = ""
                OURFAX = ""
                OUREMAIL = ""
            End If
            Rs8.Requery()
            Rs8.Index = "CODE"       '這行是設定索引用
            ' The second code is looked up in the same table. Its address becomes WAREHOUSE and
            ' its NAME becomes OURPTERM, with blanks of 60 and 30 spaces when no record matches.
            Rs8.Seek(Trim(Text5(1).Text), ADODB.SeekEnum.adSeekFirstEQ)
            If Rs8.EOF = False Then
                If Not IsDBNull(Rs8.Fields("ADD1").Value & Rs8.Fields("ADD2").Value) Then WAREHOUSE = Rs8.Fields("ADD1").Value & Rs8.Fields("ADD2").Value Else WAREHOUSE = Space(60)
                If Not IsDBNull(Rs8.Fields("NAME").Value) Then OURPTERM = Rs8.Fields("NAME").Value Else OURPTERM = Space(30)
            Else
                OURPTERM = Space(30)
                WAREHOUSE = Space(60)
            End If
        Else
            ' When both code boxes are empty, every value is reset to these blanks.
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

    Public Sub PlMaOdrItemSeek()

    End Sub
    Public Sub RcrdItemSeek()
        LblNbr(1).Visible = True
        LblNbr(1).AutoSize = True
        LblNbr(1).TextAlign = ContentAlignment.MiddleRight
        LblNbr(1).Top = ScrRate * 300
        LblNbr(1).Left = ScrRate2 * 0
        LblNbr(1).Height = ScrRate * 300
        LblNbr(1).Width = ScrRate2 * 6500
        LblNbr(1).Text = "請先輸入一個 MRP 單號碼後, 按 ENTER 鍵 !  "
        TxtNbr(4).Visible = True
        TxtNbr(4).Top = ScrRate * 300
        TxtNbr(4).Left = ScrRate2 * 6500
        TxtNbr(4).Height = ScrRate * 300
        TxtNbr(4).Width = ScrRate2 * 2000
        TxtNbr(4).Text = ""
        ' The MRP number box, placed to the right of its 6500-wide label on the same row, takes at
        ' most 14 characters and gets focus so the user can type at once.
        TxtNbr(4).MaxLength = 14
        TxtNbr(4).Focus()
    End Sub

End Class
