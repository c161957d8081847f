' Transfers the lines of a material order into a per-PI Access database through ADO on the Jet
' provider. CallMaPircFile first makes sure the PIRECORD table has a header row for PINO, creating
' one with default terms when it is missing. It then calls CallMatOdr, opens the PINO.MDB item
' table, and hands over to MaOdrItemToMapi. That method walks Rs1, stages each line in the Text1
' boxes, and inserts or updates the Rs6 row with the same ITMREC, so running the transfer again
' overwrites rows instead of duplicating them. The RsOpN flags record which recordset and
' connection pairs are open, so that CloseRsConn closes only those.
Imports ADODB
Partial Public Class FrmNoMrpMatOdrPrt
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sizes and places the form from the global scale factors. Only the MATOPI and PUAM values of
    ''' Para trigger work here: both call CallLodrQtRcdFile, and MATOPI sets ChOrTw to TW first. The
    ''' other Para values tested below leave the form idle.
    ''' </summary>
    Private Sub FrmNoMrpMatOdrPrt_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' FormBgn is Y only while ControlHide runs and is reset to N straight after.
        FormBgn = "Y"
        ControlHide()
        FormBgn = "N"
        g = Pic1.CreateGraphics
        Text3ControlAdd = ""
        Me.ImeMode = Windows.Forms.ImeMode.Alpha
        ' CMBALL stays hidden while this form is up and is shown again after the transfer finishes
        ' in MaOdrItemToMapi.
        CMBALL.Visible = False
        CMBALL.Visible = False
        Me.Visible = True
        Me.Font = New Font("細明體", FontRate * 9)
        Me.Font = New Font("細明體", FontRate * 9)
        Me.Top = ScrRate * 0
        Me.Left = ScrRate2 * 0
        Me.Height = ScrRate * 7200
        Me.Width = ScrRate2 * 9600
        AA = Para2
        If Para = "ODAD" Then
        End If
        If Para = "CMBODAD" Then
        End If
        If Para = "CMBOPERTST" Then
        End If
        If Para = "CMBMRPRUN" Then
        End If
        If Para = "MATOPI" Then
            ChOrTw = "TW"
            CallLodrQtRcdFile()
        End If
        If Para = "PUAM" Then
            CallLodrQtRcdFile()
        End If
    End Sub
    Private Sub CmdSave_Click()
    End Sub
    ''' <summary>
    ''' Closes each numbered recordset and its connection only when that pair's flag equals Y, then
    ''' clears the flag. This keeps Close from being called on pairs that were never opened or are
    ''' already closed, and lets the method be called more than once.
    ''' </summary>
    Sub CloseRsConn()
        If RsOp2 = "Y" Then
            Rs2.Close()
            Conn2.Close()
            RsOp2 = ""
        End If
        If RsOp4 = "Y" Then
            Rs4.Close()
            Conn4.Close()
            RsOp4 = ""
        End If
        If RsOp5 = "Y" Then
            Rs5.Close()
            Conn5.Close()
            RsOp5 = ""
        End If
        If RsOp6 = "Y" Then
            Rs6.Close()
            Conn6.Close()
            RsOp6 = ""
        End If
        If RsOp7 = "Y" Then
            Rs7.Close()
            Conn7.Close()
            RsOp7 = ""
        End If
        If RsOp8 = "Y" Then
            Rs8.Close()
            Conn8.Close()
            RsOp8 = ""
        End If
        If RsOp9 = "Y" Then
            Rs9.Close()
            Conn9.Close()
            RsOp9 = ""
        End If
        If RsOp10 = "Y" Then
            Rs10.Close()
            Conn10.Close()
            RsOp10 = ""
        End If
    End Sub
    ''' <summary>
    ''' Guarantees a PIRECORD header row keyed by PINO, then runs the rest of the transfer in a
    ''' fixed order. CallMatOdr and CallMaPiFile run before MaOdrItemToMapi, which needs Rs1 and Rs6
    ''' already open.
    ''' </summary>
    Sub CallMaPircFile()
        Dim ii As Integer
        MaPiRcFile()
        Mdb2 = MaShipDir & "PIRECORD.MDB;"
        SqlString2 = "PIRECORD"
        Conn2 = New ADODB.Connection
        Rs2 = New ADODB.Recordset
        ' Mdb2 ends in a semicolon, and that semicolon is what separates Data Source from the
        ' password key in the connection string.
        Conn2.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb2 & " Jet OLEDB:Database Password=" & PSWD & ";")
        Rs2.CursorLocation = CursorLocationEnum.adUseServer
        ' Seek on Jet needs an index set before Open, a server-side cursor and a table-direct
        ' open, which is why the recordset is opened this way.
        Rs2.Index = "PINUMBER"
        Rs2.Open(SqlString2, Conn2, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
        RsOp2 = "y"
        Rs2.Seek(PINO)
        If Rs2.EOF Then
            Rs2.AddNew()
            ' Fields of ADO type 202 (adVarWChar) get an empty string and all other fields get 0,
            ' so the new row is first saved with no Null fields.
            For ii = 0 To Rs2.Fields.Count - 1
                If Rs2.Fields.Item(ii).Type = 202 Then
                    Rs2.Fields.Item(ii).Value = ""
                Else
                    Rs2.Fields.Item(ii).Value = 0
                End If
            Next
            ' The blank row is saved first. The header defaults below are then written over it and
            ' saved by the second Update.
            Rs2.Update()
            Rs2.Fields("PINUMBER").Value = PINO
            Rs2.Fields("ODRNBR").Value = PINO
            Rs2.Fields("TLE").Value = "ALEXCH"
            Rs2.Fields("COUNTRY").Value = "ALEXCH"
            Rs2.Fields("QRAT").Value = 1
            Rs2.Fields("RATE").Value = 1
            Rs2.Fields("TERMS").Value = "FOB TAIWAN"
            Rs2.Fields("PTERM").Value = "FOB TAIWAN"
            Rs2.Fields("DATE").Value = Today()
            Rs2.Fields("QDLR").Value = "NT$"
            Rs2.Fields("FREIGHT").Value = 0
            Rs2.Fields("INSUR").Value = 0
            Rs2.Fields("AM").Value = "2"
            Rs2.Fields("QPFT").Value = 0
            Rs2.Fields("QCAC").Value = "4"
            Rs2.Fields("CUSTOMER").Value = ""
            Rs2.Fields("ADDRESS").Value = ""
            Rs2.Fields("CITY").Value = ""
            Rs2.Fields("LCCSTM").Value = ""
            Rs2.Fields("LCADA").Value = ""
            Rs2.Fields("LCADB").Value = ""
            Rs2.Update()
        End If
        ' Rs2 is closed here rather than left for CloseRsConn, and its flag is set to N.
        Rs2.Close()
        Conn2.Close()
        RsOp2 = "N"
        CallMatOdr()
        CallMaPiFile()
        MaOdrItemToMapi()
    End Sub

    ''' <summary>
    ''' Opens TABLE1 in the database named after PINO under MaPiDir, indexed on ITMREC so
    ''' MaOdrItemToMapi can Seek by item record. The pair stays open, and RsOp6 set to Y lets
    ''' CloseRsConn close it later.
    ''' </summary>
    Sub CallMaPiFile()
        MaPiFile()
        Mdb6 = MaPiDir & PINO & ".MDB;"
        SqlString6 = "TABLE1"
        Conn6 = New ADODB.Connection
        Rs6 = New ADODB.Recordset
        Conn6.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb6 & "Jet OLEDB:Database Password=" & PSWD & ";")
        Rs6.CursorLocation = CursorLocationEnum.adUseServer
        Rs6.Index = "ITMREC"
        Rs6.Open(SqlString6, Conn6, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
        RsOp6 = "Y"
    End Sub
    ''' <summary>
    ''' For each order line in Rs1, copies thirteen fields into Text1(0) to Text1(12), then writes
    ''' them to the Rs6 row whose ITMREC matches. MATNBR fills NBR, CODENBR, CBCNBR and PINBR.
    ''' MATNME01 to MATNME05 fill all four DES, DESP, DESE and DESC sets. SCST fills the five price
    ''' and cost fields. Values pass through the text boxes as strings before they reach Rs6.
    ''' </summary>
    Sub MaOdrItemToMapi()
        Dim i As Integer
        ' Requery reloads Rs1 so the loop sees its current rows, and the index makes the walk run
        ' in ITMREC order.
        Rs1.Requery()
        Rs1.Index = "ITMREC"
        ' MoveFirst is skipped when Rs1 holds no order lines, because MoveFirst on an empty
        ' recordset raises an error.
        If Not (Rs1.BOF And Rs1.EOF) Then Rs1.MoveFirst()
        Do While Not Rs1.EOF
            Text1(0).Text = Rs1.Fields("ITMREC").Value
            Text1(1).Text = Rs1.Fields("MATNBR").Value
            Text1(2).Text = Rs1.Fields("OURNBR").Value
            Text1(3).Text = Rs1.Fields("MATNME01").Value
            Text1(4).Text = Rs1.Fields("MATNME02").Value
            Text1(5).Text = Rs1.Fields("MATNME03").Value
            Text1(6).Text = Rs1.Fields("MATNME04").Value
            Text1(7).Text = Rs1.Fields("MATNME05").Value
            Text1(8).Text = Rs1.Fields("PUNIT").Value
            Text1(9).Text = Rs1.Fields("BEODRQ").Value
            Text1(10).Text = Rs1.Fields("SCST").Value
            Text1(11).Text = Rs1.Fields("SFCTY").Value
            Text1(12).Text = Rs1.Fields("SFN").Value
            ' Rs6 is requeried before every Seek, so a row added for an earlier line is found if a
            ' later line has the same ITMREC.
            Rs6.Requery()
            Rs6.Index = "ITMREC"
            Rs6.Seek(Text1(0).Text)
            ' When there is no match, a new row is created. For example, an order line with an
            ' ITMREC not yet in TABLE1 is first saved as a blank row, then filled from the text
            ' boxes and saved again.
            If Rs6.EOF Then
                Rs6.AddNew()
                For i = 0 To Rs6.Fields.Count - 1
                    If Rs6.Fields.Item(i).Type = 202 Then
                        Rs6.Fields.Item(i).Value = ""
                    Else
                        Rs6.Fields.Item(i).Value = 0
                    End If
                Next
                Rs6.Update()
                Rs6.Fields("ITMREC").Value = Text1(0).Text
                Rs6.Fields("CSREC").Value = Text1(0).Text
                Rs6.Fields("OURNBR").Value = Text1(2).Text
                Rs6.Fields("NBR").Value = Text1(1).Text
                Rs6.Fields("CODENBR").Value = Text1(1).Text
                Rs6.Fields("CBCNBR").Value = Text1(1).Text
                Rs6.Fields("PINBR").Value = Text1(1).Text
                Rs6.Fields("DES1").Value = Text1(3).Text
                Rs6.Fields("DES2").Value = Text1(4).Text
                Rs6.Fields("DES3").Value = Text1(5).Text
                Rs6.Fields("DES4").Value = Text1(6).Text
                Rs6.Fields("DES5").Value = Text1(7).Text
                Rs6.Fields("DESP1").Value = Text1(3).Text
                Rs6.Fields("DESP2").Value = Text1(4).Text
                Rs6.Fields("DESP3").Value = Text1(5).Text
                Rs6.Fields("DESP4").Value = Text1(6).Text
                Rs6.Fields("DESP5").Value = Text1(7).Text
                Rs6.Fields("DESE1").Value = Text1(3).Text
                Rs6.Fields("DESE2").Value = Text1(4).Text
                Rs6.Fields("DESE3").Value = Text1(5).Text
                Rs6.Fields("DESE4").Value = Text1(6).Text
                Rs6.Fields("DESE5").Value = Text1(7).Text
                Rs6.Fields("DESC1").Value = Text1(3).Text
                Rs6.Fields("DESC2").Value = Text1(4).Text
                Rs6.Fields("DESC3").Value = Text1(5).Text
                Rs6.Fields("DESC4").Value = Text1(6).Text
                Rs6.Fields("DESC5").Value = Text1(7).Text
                Rs6.Fields("QTY").Value = Text1(9).Text
                Rs6.Fields("UNIT").Value = Text1(8).Text
                Rs6.Fields("CUNIT").Value = Text1(8).Text
                Rs6.Fields("QUP").Value = Text1(10).Text
                Rs6.Fields("UPCBC").Value = Text1(10).Text
                Rs6.Fields("UPINV").Value = Text1(10).Text
                Rs6.Fields("CST").Value = Text1(10).Text
                Rs6.Fields("PICST").Value = Text1(10).Text
                Rs6.Fields("FCTY").Value = Text1(11).Text
                Rs6.Fields("FCTYNBR").Value = Text1(12).Text
                Rs6.Update()
            Else
                ' An existing row keeps its values, but any Null fields are first replaced with an
                ' empty string or 0 by field type.
                For i = 0 To Rs6.Fields.Count - 1
                    If IsDBNull(Rs6.Fields.Item(i).Value) Then
                        If Rs6.Fields.Item(i).Type = 202 Then
                            Rs6.Fields.Item(i).Value = ""
                        Else
                            Rs6.Fields.Item(i).Value = 0
                        End If
                    End If
                Next
                Rs6.Update()
                ' ITMREC is not rewritten in this branch because it is the key that Seek just
                ' matched.
                Rs6.Fields("CSREC").Value = Text1(0).Text
                Rs6.Fields("OURNBR").Value = Text1(2).Text
                Rs6.Fields("NBR").Value = Text1(1).Text
                Rs6.Fields("CODENBR").Value = Text1(1).Text
                Rs6.Fields("CBCNBR").Value = Text1(1).Text
                Rs6.Fields("PINBR").Value = Text1(1).Text
                Rs6.Fields("DES1").Value = Text1(3).Text
                Rs6.Fields("DES2").Value = Text1(4).Text
                Rs6.Fields("DES3").Value = Text1(5).Text
                Rs6.Fields("DES4").Value = Text1(6).Text
                Rs6.Fields("DES5").Value = Text1(7).Text
                Rs6.Fields("DESP1").Value = Text1(3).Text
                Rs6.Fields("DESP2").Value = Text1(4).Text
                Rs6.Fields("DESP3").Value = Text1(5).Text
                Rs6.Fields("DESP4").Value = Text1(6).Text
                Rs6.Fields("DESP5").Value = Text1(7).Text
                Rs6.Fields("DESE1").Value = Text1(3).Text
                Rs6.Fields("DESE2").Value = Text1(4).Text
                Rs6.Fields("DESE3").Value = Text1(5).Text
                Rs6.Fields("DESE4").Value = Text1(6).Text
                Rs6.Fields("DESE5").Value = Text1(7).Text
                Rs6.Fields("DESC1").Value = Text1(3).Text
                Rs6.Fields("DESC2").Value = Text1(4).Text
                Rs6.Fields("DESC3").Value = Text1(5).Text
                Rs6.Fields("DESC4").Value = Text1(6).Text
                Rs6.Fields("DESC5").Value = Text1(7).Text
                Rs6.Fields("QTY").Value = Text1(9).Text
                Rs6.Fields("UNIT").Value = Text1(8).Text
                Rs6.Fields("CUNIT").Value = Text1(8).Text
                Rs6.Fields("QUP").Value = Text1(10).Text
                Rs6.Fields("UPCBC").Value = Text1(10).Text
                Rs6.Fields("UPINV").Value = Text1(10).Text
                Rs6.Fields("CST").Value = Text1(10).Text
                Rs6.Fields("PICST").Value = Text1(10).Text
                Rs6.Fields("FCTY").Value = Text1(11).Text
                Rs6.Fields("FCTYNBR").Value = Text1(12).Text
                Rs6.Update()
            End If
            ' Advancing here ends the loop after the last order line, and does so at once when Rs1
            ' is empty.
            Rs1.MoveNext()
        Loop
        ' This closes Rs6 and any other flagged pair. It then confirms the transfer, closes this
        ' form and shows CMBALL again.
        CloseRsConn()
        MsgBox("物料訂單已經被轉到物料 P/I 了 !!")
        Me.Close()
        CMBALL.Show()
    End Sub
End Class
