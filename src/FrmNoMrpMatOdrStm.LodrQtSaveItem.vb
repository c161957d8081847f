' Saves one order item from the form's text boxes into Rs1, and opens the Jet tables behind the
' date log and the order record list. LodrQtSaveItem picks the Rs1 row from ADN, Para and Para2:
' it appends a row, inserts one at InsertRec, or edits the row at REC. It then copies the fields,
' adjusts the quantities and hands control to LOdrQtNbrAdd or LodrQtItemShow. All three methods
' work through form-level state such as Para, Para2, REC, CloseCase and the RsOp flags.
' CallAllDateLogFile fills Rs24, and CallLodrQtRcdFile fills Rs2 before calling LodrQtRcdShow.
Option Strict Off
Option Explicit On
Imports ADODB
Imports VB = Microsoft.VisualBasic
Partial Public Class FrmNoMrpMatOdrStm
    Inherits Form
#Region "Windows 窗體設計工具程式碼 "
#End Region
    Sub LodrQtSaveItem()
        ' A blank Text1(5), the source of MATNBR, skips the whole save, but the dispatch at the
        ' end still runs.
        If Trim(Text1(5).Text) <> "" Then
            ' When ADN is "Y" a new row is created; otherwise REC must already hold the ITMREC of
            ' the row to edit.
            If ADN = "Y" Then
                Rs1.Requery()
                ' The ITMREC index is what the later Seek(REC) calls search on.
                Rs1.Index = "ITMREC"
                If Para = "ODAD" Or Para = "ODAD" Then
                    ' Every field of the new row starts as "" for adVarWChar and 0 for any other
                    ' type, so the row holds no nulls.
                    Rs1.AddNew()
                    Dim I As Integer
                    For I = 0 To Rs1.Fields.Count - 1
                        If Rs1.Fields(I).Type = DataTypeEnum.adVarWChar Then
                            Rs1.Fields(I).Value = ""
                        Else
                            Rs1.Fields(I).Value = 0
                        End If
                    Next I
                    Rs1("MAMK").Value = "Y"
                    If IsNumeric((Text1(0).Text)) Then
                        Rs1("BEODRQ1ST").Value = CDbl(Text1(0).Text)
                    Else
                        Rs1("BEODRQ1ST").Value = 0
                    End If
                    ' The first Update stores the row so RecordCount includes it; ITMREC then
                    ' takes that count, so a table of 7 rows gives the new row ITMREC 8.
                    Rs1.Update()
                    Rs1("ITMREC").Value = Rs1.RecordCount
                    Rs1.Update()
                    REC = Rs1("ITMREC").Value
                Else
                    If Para2 = "AD" Then
                        Rs1.AddNew()
                        Dim i As Integer
                        For i = 0 To Rs1.Fields.Count - 1
                            If Rs1.Fields(i).Type = DataTypeEnum.adVarWChar Then
                                Rs1.Fields(i).Value = ""
                            Else
                                Rs1.Fields(i).Value = 0
                            End If
                        Next i
                        Rs1("MAMK").Value = "Y"
                        If IsNumeric((Text1(0).Text)) Then
                            Rs1("BEODRQ1ST").Value = CDbl(Text1(0).Text)
                        Else
                            Rs1("BEODRQ1ST").Value = 0
                        End If
                        Rs1.Update()
                        Rs1("ITMREC").Value = Rs1.RecordCount
                        Rs1.Update()
                        REC = Rs1("ITMREC").Value
                    End If
                    ' Insert mode walks from last to first and raises every ITMREC at or above
                    ' InsertRec by one. With rows 1 to 5 and InsertRec 3, rows 3, 4 and 5 become
                    ' 4, 5 and 6, and the new row takes 3.
                    If Para2 = "IN" Then
                        Rs1.MoveLast()
                        Do While Rs1.BOF = False
                            If Rs1("ITMREC").Value >= InsertRec Then
                                Rs1("ITMREC").Value = Rs1("ITMREC").Value + 1
                            End If
                            Rs1.MovePrevious()
                        Loop
                        Rs1.AddNew()
                        Dim i As Integer
                        For i = 0 To Rs1.Fields.Count - 1
                            If Rs1.Fields(i).Type = DataTypeEnum.adVarWChar Then
                                Rs1.Fields(i).Value = ""
                            Else
                                Rs1.Fields(i).Value = 0
                            End If
                        Next i
                        Rs1("MAMK").Value = "Y"
                        If IsNumeric((Text1(0).Text)) Then
                            Rs1("BEODRQ1ST").Value = CDbl(Text1(0).Text)
                        Else
                            Rs1("BEODRQ1ST").Value = 0
                        End If
                        Rs1.Update()
                        Rs1("ITMREC").Value = InsertRec
                        Rs1.Update()
                        REC = Rs1("ITMREC").Value
                    End If
                End If
            Else
                REC = REC
            End If
            ' Requery and Seek put Rs1 on row REC, whichever branch set it.
            Rs1.Requery()
            Rs1.Index = "ITMREC"
            Rs1.Seek(REC)
            ' In AM and DL modes any null field is replaced with "" or 0 before the form values
            ' are written over it.
            If Para2 = "AM" Or Para2 = "DL" Then
                ADN = "Y"
                RPTN = ""
                Dim i As Integer
                For i = 0 To Rs1.Fields.Count - 1
                    If IsDBNull(Rs1.Fields(i).Value) Then
                        If Rs1.Fields(i).Type = DataTypeEnum.adVarWChar Then
                            Rs1.Fields(i).Value = ""
                        Else
                            Rs1.Fields(i).Value = 0
                        End If
                    End If
                Next i
                Rs1.Update()
            End If
            ' Quantities change only while the order is open (CloseCase holds the zero date 12/30/1899).
            If CloseCase = #12/30/1899# Then
                If IsNumeric((Text1(0).Text)) Then
                    ' QtyDif is the new entry minus OldBeodrq, each rounded to at most four
                    ' decimals by the "####0.####" format. BEODRQ1ST moves by the same amount. For
                    ' example, OldBeodrq 10, entry 12.5 and BEODRQ1ST 8 give QtyDif 2.5, BEODRQ
                    ' 12.5 and BEODRQ1ST 10.5.
                    QtyDif = CDbl(Format(CDbl(Format(CDbl(Text1(0).Text), "####0.####")) - CDbl(Format(OldBeodrq, "####0.####")), "####0.####"))
                    Rs1("BEODRQ").Value = CDbl(Format(CDbl(Text1(0).Text), "####0.####"))
                    Rs1("BEODRQ1ST").Value = CDbl(Format(CDbl(Format(Rs1("BEODRQ1ST").Value, "####0.####")) + CDbl(Format(QtyDif, "####0.####")), "####0.####"))
                Else
                    Rs1("BEODRQ").Value = 0
                    Rs1("BEODRQ1ST").Value = 0
                End If
            End If
            Rs1("SFCTY").Value = Text1(1).Text
            Rs1("SFN").Value = Text1(2).Text
            If IsNumeric((Text1(3).Text)) Then
                Rs1("SCST").Value = CDbl(Text1(3).Text)
            Else
                Rs1("SCST").Value = 0
            End If
            Rs1("PUNIT").Value = Text1(4).Text
            Rs1("MATNBR").Value = Text1(5).Text
            Rs1("OURNBR").Value = Text1(6).Text
            Rs1("MATNME01").Value = Text1(7).Text
            Rs1("MATNME02").Value = Text1(8).Text
            Rs1("MATNME03").Value = Text1(9).Text
            Rs1("MATNME04").Value = Text1(10).Text
            Rs1("MATNME05").Value = Text1(11).Text
            Rs1("MATNME06").Value = Text1(12).Text
            Rs1("MATNME07").Value = Text1(13).Text
            Rs1("MATNME08").Value = Text1(14).Text
            Rs1("MATNME09").Value = Text1(15).Text
            Rs1("MATNME10").Value = Text1(16).Text
            Rs1("MATNME11").Value = Text1(17).Text
            Rs1("MATNME12").Value = Text1(18).Text
            Rs1("MATNME13").Value = Text1(19).Text
            Rs1("MATNME14").Value = Text1(20).Text
            Rs1("MATNME15").Value = Text1(21).Text
            Rs1("MATNME16").Value = Text1(22).Text
            Rs1("MATNME17").Value = Text1(23).Text
            Rs1("MATNME18").Value = Text1(24).Text
            Rs1("MATNME19").Value = Text1(25).Text
            Rs1("MATNME20").Value = Text1(26).Text
            Rs1("MATNME21").Value = Text1(27).Text
            Rs1("MATNME22").Value = Text1(28).Text
            Rs1("MSTEP1").Value = Text1(29).Text
            Rs1("GMAKENBR").Value = Text1(30).Text
            Rs1("SFTMRK").Value = Text1(31).Text
            ' LSTEP is written only when adding.
            If Para2 = "AD" Then
                Rs1("LSTEP").Value = Trim(TxtNbr(2).Text)
            End If
            Rs1.Update()
            If CloseCase = #12/30/1899# Then
                ' BEODRQ1ST is kept between 0 and BEODRQ. When it is above BEODRQ or negative it
                ' is reset to BEODRQ, so with BEODRQ 5 both 7 and -1 become 5.
                If CDbl(Format(Rs1("BEODRQ1ST").Value, "####0.####")) > CDbl(Format(Rs1("BEODRQ").Value, "####0.####")) Or CDbl(Format(Rs1("BEODRQ1ST").Value, "####0.####")) < CDbl(Format(0, "####0.####")) Then
                    Rs1("BEODRQ1ST").Value = Rs1("BEODRQ").Value
                    Rs1.Update()
                End If
            End If
            Text1(1).Enabled = True
            ' Seeking again reads Rs1Rec and the labels back from the saved row.
            Rs1.Seek(REC)
            Rs1Rec = Rs1("ITMREC").Value
            Label1(101).Text = Rs1("MATNBR").Value
            Label1(102).Text = Rs1("OURNBR").Value
            Label1(103).Text = ""
            If IsNumeric((Text1(0).Text)) Then
                ' MAMT is a running total that is never reset here. Each save adds SCST times the
                ' entered quantity, so SCST 2 and quantity 12.5 add 25.
                MAMT = MAMT + (Rs1("SCST").Value * CDbl(Text1(0).Text))
                MMM = MMM
            End If
            If Para = "ODAD" Or Para = "ODAM" Then
            End If
        End If
        ' ODAD always goes on to LOdrQtNbrAdd in AD mode. ODAM adds when Para2 is AD, and
        ' otherwise shows the item; an insert first switches both Para2 and OperMode to AM.
        If Para = "ODAD" Or Para = "ODAD" Then
            Para2 = "AD"
            LOdrQtNbrAdd()
        Else
            If Para = "ODAM" Or Para = "ODAM" Then
                If Para2 = "AD" Then
                    LOdrQtNbrAdd()
                Else
                    If Para2 = "IN" Then
                        Para2 = "AM"
                        OperMode = "AM"
                        LodrQtItemShow()
                    Else
                        LodrQtItemShow()
                    End If
                End If
            End If
        End If
    End Sub
    Sub CallAllDateLogFile()
        TODES = "REAL"
        ' AllDateLogFile is called with TODES set to "REAL" before the database path is built from
        ' ProdDir.
        AllDateLogFile()
        ' The trailing ";" in Mdb24 closes the Data Source item, so it runs straight into the
        ' password item in the connection string.
        Mdb24 = ProdDir & "REALDATELOG" & ".MDB;"
        SqlString24 = "TABLE1"
        Conn24 = New Connection
        Rs24 = New ADODB.Recordset
        Conn24.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb24 & "Jet OLEDB:Database Password=" & PSWD & ";")
        ' ADO's Index property works only with a server-side cursor and a table opened by
        ' adCmdTableDirect, so Rs24 is set up this way with the HAPPENDATE index.
        Rs24.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        Rs24.Index = "HAPPENDATE"
        Rs24.Open(SqlString24, Conn24, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
        ' RsOp24 marks Rs24 as open.
        RsOp24 = "Y"
    End Sub
    Sub CallLodrQtRcdFile()
        ' Mdb2 and SqlString2 are set only for the listed Para values; for any other value, Rs2
        ' opens whatever Mdb2 and SqlString2 already hold.
        If Para = "RCDAMD" Or Para = "ODAM" Or Para = "EXTEND" _
                    Or Para = "CLOSE" Or Para = "CLOSETOALL" Or Para = "AFTER0SET0" Or Para = "REDO" Or Para = "TEMP" _
                     Or Para = "CANCEL" Then
            TODES = "NOMRP"
            AdoMaodRcrd()
            Mdb2 = StkDir & "PMAODRCD" & ".MDB;"
            SqlString2 = "TABLE1"
        End If
        Conn2 = New Connection
        Rs2 = New ADODB.Recordset
        Conn2.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb2 & " Jet OLEDB:Database Password=" & PSWD & ";")
        Rs2.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        Rs2.Index = "MAODNBR"
        Rs2.Open(SqlString2, Conn2, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
        RsOp2 = "Y"
        ' After Rs2 is positioned on its first row, the display fields are set for record mode
        ' starting at column 6, and LodrQtRcdShow fills the list.
        Rs2.MoveFirst()
        TxtR1Show = "ODQTRCD"
        Para2 = "ODQTRCD"
        ShowColum = 6
        BeginShow = "Y"
        LodrQtRcdShow()
    End Sub
End Class
