' Opens the Jet item table for the current PI and checks an entered quantity against the ordered
' quantity of one item record. CallPiFileOnly opens Rs5 on TABLE1 with a server-side, table-direct
' cursor on the ITMREC index, so Seek can be used, and sets RsOp5 to "Y". ChkQty reads Rs5
' whenever RECN is nonzero or Para2 selects a check, so the recordset must be opened first. ChkQty
' first cleans the text boxes and works out QTYCHK and QTYCHK2 from Para and Para2. It then sums
' the record's BQ01–BQ10 fields and compares that total plus QTYCHK with QTY. For AM and DL it
' calls PkItemAmd only when the total fits.
Partial Public Class PkFromPi
    Inherits System.Windows.Forms.Form

    'call from pickpo only open piitm file
    Sub CallPiFileOnly()

        ' Mdb5 ends with ";", which ends the Data Source part of the connection string so the
        ' password key that follows is read as a separate setting.
        Mdb5 = OPIDIR & PINO & ".MDB;"
        SqlString5 = "TABLE1"
        Conn5 = New ADODB.ConnectionClass
        Rs5 = New ADODB.RecordsetClass
        Conn5.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb5 & "Jet OLEDB:Database Password=" & PSWD & ";")

        Rs5.CursorLocation = ADODB.CursorLocationEnum.adUseServer

        ' In ADO, Seek needs a server-side cursor, adCmdTableDirect and a named index, which is
        ' why these three are set together.
        Rs5.Index = "ITMREC"
        Rs5.Open(SqlString5, Conn5, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, CInt(ADODB.CommandTypeEnum.adCmdTableDirect))
        RsOp5 = "Y"
    End Sub

    'check the qty of each item
    Sub ChkQty()
        Dim I As Integer
        For I = 0 To 5
            ' Looks up Text10 to Text15 by name in PanelRs1Pk. A blank or non-numeric box becomes
            ' "0", and a numeric one is rewritten through CDbl, so " 007" becomes "7".
            If Trim(PanelRs1Pk.Controls("Text1" & CStr(I)).Text) <> "" Then
                If Not IsNumeric(PanelRs1Pk.Controls("Text1" & CStr(I)).Text) Then
                    PanelRs1Pk.Controls("Text1" & CStr(I)).Text = "0"
                Else
                    PanelRs1Pk.Controls("Text1" & CStr(I)).Text = CDbl(PanelRs1Pk.Controls("Text1" & CStr(I)).Text)
                End If
            Else
                PanelRs1Pk.Controls("Text1" & CStr(I)).Text = "0"
            End If
        Next I

        If Para = "PKAD" Then
            ' A nonzero Text11 means an inclusive range Text10..Text11 times Text12. For example,
            ' 3..5 with 10 gives (5-3+1)*10 = 30. When Text11 is 0, Text12 alone is the quantity.
            If Text11.Text <> 0 Then
                QTYCHK = (CDbl(Text11.Text) - CDbl(Text10.Text) + 1) * CDbl(Text12.Text)
                QTYCHK2 = (CDbl(Text11.Text) - CDbl(Text10.Text) + 1) * CDbl(Text12.Text)
            Else
                QTYCHK = Text12.Text
                QTYCHK2 = Text12.Text
            End If
        End If

        ' For AM, QTYCHK is the change against OPKTQ, while QTYCHK2 is the full amount. With OPKTQ
        ' = 20 and the example above, that gives 10 and 30.
        If Para2 = "AM" Then
            If Text11.Text <> 0 Then
                QTYCHK = ((CDbl(Text11.Text) - CDbl(Text10.Text) + 1) * CDbl(Text12.Text)) - OPKTQ
                QTYCHK2 = (CDbl(Text11.Text) - CDbl(Text10.Text) + 1) * CDbl(Text12.Text)
            Else
                QTYCHK = Text12.Text - OPKTQ
                QTYCHK2 = Text12.Text
            End If
        End If
        If Para2 = "DL" Then
            If Text11.Text <> 0 Then
                ' Both branches give the same result: DL removes OPKTQ and leaves a new quantity
                ' of 0.
                QTYCHK = -OPKTQ
                QTYCHK2 = 0
            Else
                QTYCHK = -OPKTQ
                QTYCHK2 = 0
            End If
        End If
        ' If none of these cases match, QTYCHK keeps whatever value it had before.
        If Para2 = "AD" Or Para2 = "IN" Then
            If Text11.Text <> 0 Then
                QTYCHK = (CDbl(Text11.Text) - CDbl(Text10.Text) + 1) * CDbl(Text12.Text)
                QTYCHK2 = (CDbl(Text11.Text) - CDbl(Text10.Text) + 1) * CDbl(Text12.Text)
            Else
                QTYCHK = Text12.Text
                QTYCHK2 = Text12.Text
            End If
        End If

        Dim PkTotal As Double
        If RECN <> 0 Then
            ' Requery refreshes the rows before the index is set again and Seek moves to the first
            ' record whose key equals RECN.
            Rs5.Requery()
            Rs5.Index = "ITMREC"
            Rs5.Seek(CDbl(RECN), ADODB.SeekEnum.adSeekFirstEQ)
            PkTotal = Rs5.Fields("BQ01").Value + Rs5.Fields("BQ02").Value + Rs5.Fields("BQ03").Value + Rs5.Fields("BQ04").Value + Rs5.Fields("BQ05").Value + Rs5.Fields("BQ06").Value + Rs5.Fields("BQ07").Value + Rs5.Fields("BQ08").Value + Rs5.Fields("BQ09").Value + Rs5.Fields("BQ10").Value
            ' Null quantity fields are set to 0 and saved one by one, so that TSHQTY can later be
            ' added into the messages.
            If IsDBNull(Rs5.Fields("PSHQTY").Value) Then
                Rs5.Fields("PSHQTY").Value = 0
                Rs5.Update()
            Else
            End If

            If IsDBNull(Rs5.Fields("TSHQTY").Value) Then
                Rs5.Fields("TSHQTY").Value = 0
                Rs5.Update()
            End If

            If IsDBNull(Rs5.Fields("TARQTY").Value) Then
                Rs5.Fields("TARQTY").Value = 0
                Rs5.Update()
            End If

            If IsDBNull(Rs5.Fields("PARQTY").Value) Then
                Rs5.Fields("PARQTY").Value = 0
                Rs5.Update()
            End If
        Else
            PkTotal = 0
        End If

        If Para2 = "AD" Then
            If CDbl(Text12.Text) = 0 Then
                MsgBox("您沒有輸入數量或將數量輸成文字了 ! 請重來一次 !!")
                If Para2 = "IN" Then
                End If
            Else
                ' With QTY 100, PkTotal 80 and QTYCHK 30, the sum is 110, which exceeds QTY, so a
                ' message is shown. AD only shows messages here and saves nothing.
                If (PkTotal + QTYCHK) > Rs5.Fields("QTY").Value Then
                    MsgBox("此單只訂了 " & Rs5.Fields("QTY").Value & ", 無法出 " & Rs5.Fields("TSHQTY").Value + QTYCHK)
                    If Para2 = "IN" Then
                    End If
                End If
            End If

        End If
        If Para2 = "AM" Then
            ' DL passes a negative QTYCHK, so it lowers the total and fails only if the existing
            ' total is already above QTY.
            If (PkTotal + QTYCHK) > Rs5.Fields("QTY").Value Then
                MsgBox("此單只訂了 " & Rs5.Fields("QTY").Value & ", 無法出 " & Rs5.Fields("TSHQTY").Value + QTYCHK)
            Else
                PkItemAmd()
            End If
        End If
        If Para2 = "DL" Then
            If (PkTotal + QTYCHK) > Rs5.Fields("QTY").Value Then
                MsgBox("此單只訂了 " & Rs5.Fields("QTY").Value & ", 無法出 " & Rs5.Fields("TSHQTY").Value + QTYCHK)
            Else
                PkItemAmd()
            End If
        End If
        If Para2 = "IN" Then
            ' IN follows the same checks as AD.
            If CDbl(Text12.Text) = 0 Then
                MsgBox("您沒有輸入數量或將數量輸成文字了 ! 請重來一次 !!")
                If Para2 = "IN" Then
                End If
            Else
                If (PkTotal + QTYCHK) > Rs5.Fields("QTY").Value Then
                    MsgBox("此單只訂了 " & Rs5.Fields("QTY").Value & ", 無法出 " & Rs5.Fields("TSHQTY").Value + QTYCHK)
                    If Para2 = "IN" Then
                    End If
                End If
            End If

        End If
    End Sub

End Class
