' Opens the order file for the current PI and checks a packing line's quantity against the ordered
' quantity before an amendment is applied. CallPiFileOnly opens TABLE1 of the per-PI Access
' database into the shared Rs5 recordset. ChkQty reads the shipped-quantity boxes and works out
' the change (QTYCHK) and the new line total (QTYCHK2) for the mode in Para2. It adds the
' quantities already recorded on the order item and compares the sum with the ordered QTY.
' CallPiFileOnly must run first, because ChkQty reads Rs5; only the AM and DL modes call PkItemAmd
' when the check passes.
Imports System
Imports System.Math
Imports ADODB
Partial Public Class PkFromPi2
    Inherits System.Windows.Forms.Form

    Public Sub CallPiFileOnly()
        ' The trailing semicolon ends the Data Source part, so the password clause can be appended
        ' straight after it in the connection string.
        Mdb5 = OPIDIR & PINO & ".MDB;"
        SqlString5 = "TABLE1"
        Conn5 = New ADODB.Connection
        Rs5 = New ADODB.Recordset
        Conn5.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb5 & "Jet OLEDB:Database Password=" & PSWD & ";")
        With Rs5
            ' Seek and Index need a server-side cursor on a table opened with adCmdTableDirect,
            ' which is why the table name rather than a query is opened.
            .CursorLocation = CursorLocationEnum.adUseServer
            .Index = "ITMREC"
            .Open(SqlString5, Conn5, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
        End With
        RsOp5 = "Y"
    End Sub
    Sub ChkQty()
        Dim CI2 As Integer
        'Shipped
        For CI2 = 0 To 5
            ' Text10 to Text15 are normalised: blank or non-numeric entries become 0 and numbers
            ' are rewritten through CDbl, so the arithmetic and the comparisons with 0 below can
            ' convert the text.
            If Trim(PanelRs1Pk.Controls("Text1" & CI2).Text) <> "" Then
                If Not IsNumeric(PanelRs1Pk.Controls("Text1" & CI2).Text) Then
                    PanelRs1Pk.Controls("Text1" & CI2).Text = 0
                Else
                    PanelRs1Pk.Controls("Text1" & CI2).Text = CDbl(PanelRs1Pk.Controls("Text1" & CI2).Text)
                End If
            Else
                PanelRs1Pk.Controls("Text1" & CI2).Text = 0
            End If
        Next
        If Para = "PKAD" Then
            If Text11.Text <> 0 Then
                ' A nonzero Text11 marks a range from Text10 to Text11 inclusive, each range step
                ' holding Text12 pieces: 1 to 5 with 20 each gives (5-1+1)*20 = 100; otherwise
                ' Text12 alone is the quantity.
                QTYCHK = (CDbl(Text11.Text) - CDbl(Text10.Text) + 1) * CDbl(Text12.Text)
                QTYCHK2 = (CDbl(Text11.Text) - CDbl(Text10.Text) + 1) * CDbl(Text12.Text)
            Else
                QTYCHK = Text12.Text
                QTYCHK2 = Text12.Text
            End If
        End If
        If Para2 = "AM" Then
            If Text11.Text <> 0 Then
                ' QTYCHK is only the change from the previously packed OPKTQ, while QTYCHK2 is the
                ' new line total: a range of 1 to 3 at 50 gives 150, and with OPKTQ 100 the change
                ' is 50.
                QTYCHK = (CDbl(Text11.Text) - CDbl(Text10.Text) + 1) * CDbl(Text12.Text) - OPKTQ
                QTYCHK2 = (CDbl(Text11.Text) - CDbl(Text10.Text) + 1) * CDbl(Text12.Text)
            Else
                QTYCHK = Text12.Text - OPKTQ
                QTYCHK2 = Text12.Text
            End If
        End If
        If Para2 = "DL" Then
            If Text11.Text <> 0 Then
                QTYCHK = -OPKTQ
                QTYCHK2 = 0
            Else
                QTYCHK = -OPKTQ
                QTYCHK2 = 0
            End If
        End If
        If Para2 = "AD" Or Para2 = "IN" Then
            If Text11.Text <> 0 Then
                QTYCHK = (CDbl(Text11.Text) - CDbl(Text10.Text) + 1) * CDbl(Text12.Text)
                QTYCHK2 = (CDbl(Text11.Text) - CDbl(Text10.Text) + 1) * CDbl(Text12.Text)
            Else
                QTYCHK = Text12.Text
                QTYCHK2 = Text12.Text
            End If
        End If
        Dim OLDQTY As Double

        If RECN <> 0 Then
            Rs5.Requery()
            With Rs5
                .Index = "ITMREC"
                .Seek(CDbl(RECN), SeekEnum.adSeekFirstEQ)
                ' OLDQTY is the sum of the ten BQ fields on the order item found by RECN; with
                ' RECN 0 nothing is looked up and OLDQTY is 0.
                OLDQTY = .Fields("BQ01").Value + .Fields("BQ02").Value + .Fields("BQ03").Value + .Fields("BQ04").Value + .Fields("BQ05").Value + .Fields("BQ06").Value + .Fields("BQ07").Value + .Fields("BQ08").Value + .Fields("BQ09").Value + .Fields("BQ10").Value
                If IsDBNull(.Fields("PSHQTY").Value) Then
                    ' Null quantity fields are written back as 0 and saved at once.
                    .Fields("PSHQTY").Value = 0
                    .Update()
                Else
                End If
                If IsDBNull(.Fields("TSHQTY").Value) Then .Fields("TSHQTY").Value = 0 : .Update()
                If IsDBNull(.Fields("TARQTY").Value) Then .Fields("TARQTY").Value = 0 : .Update()
                If IsDBNull(.Fields("PARQTY").Value) Then .Fields("PARQTY").Value = 0 : .Update()
            End With
        Else
            OLDQTY = 0
        End If

        If Para2 = "AD" Then
            If Text12.Text = 0 Then
                MsgBox("您沒有輸入數量或將數量輸成文字了 ! 請重來一次 !!")
                If Para2 = "IN" Then
                Else
                End If
            Else
                If OLDQTY + QTYCHK > Rs5.Fields("QTY").Value Then
                    MsgBox("此單只訂了 " & Rs5.Fields("QTY").Value & ", 無法出 " & OLDQTY + QTYCHK)
                    If Para2 = "IN" Then
                    Else
                    End If
                Else
                End If
            End If
        End If
        If Para2 = "AM" Then
            ' Continuing the example, OLDQTY 300 plus a change of 50 is 350; against an ordered
            ' QTY of 320 the message is shown and PkItemAmd is not called.
            If OLDQTY + QTYCHK > Rs5.Fields("QTY").Value Then
                MsgBox("此單只訂了 " & Rs5.Fields("QTY").Value & ", 無法出 " & OLDQTY + QTYCHK)
            Else
                Call PkItemAmd()
            End If
        End If
        If Para2 = "DL" Then
            If OLDQTY + QTYCHK > Rs5.Fields("QTY").Value Then
                MsgBox("此單只訂了 " & Rs5.Fields("QTY").Value & ", 無法出 " & OLDQTY + QTYCHK)
            Else
                Call PkItemAmd()
            End If
        End If
        If Para2 = "IN" Then
            If Text12.Text = 0 Then
                MsgBox("您沒有輸入數量或將數量輸成文字了 ! 請重來一次 !!")
                If Para2 = "IN" Then
                Else
                End If
            Else
                If OLDQTY + QTYCHK > Rs5.Fields("QTY").Value Then
                    MsgBox("此單只訂了 " & Rs5.Fields("QTY").Value & ", 無法出 " & OLDQTY + QTYCHK)
                    If Para2 = "IN" Then
                    Else
                    End If
                Else
                End If
            End If

        End If


    End Sub
End Class
