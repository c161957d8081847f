' Validates and applies packing-entry quantities, and resets the entry screen for the next entry.
' ChkQty first turns Text10 to Text15 into numbers. It then works out the entry's quantity into
' QTYCHK from Para and Para2 and seeks the item record in Rs5 by RECN. Finally it checks TSHQTY
' plus that quantity against QTY, then calls PkItemAdd or PkItemAmd, or returns to PkItemChoose or
' PiNbrChs with a message. Text1ReShow refreshes the total labels, shows and clears the entry
' boxes, and puts focus on Text10 so the next entry can start.
Partial Public Class ExpPkStm1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Untyped, so it is Object. It holds the quantity change that ChkQty adds to TSHQTY before
    ''' comparing the result with QTY.
    ''' </summary>
    Dim QTYCHK

    ''' <summary>
    ''' Holds the entry's quantity before OPKTQ is subtracted. In every case except PKAM/DL, where
    ''' it is 0, it matches QTYCHK.
    ''' </summary>
    Dim QTYCHK2

    Sub ChkQty()

        Dim VarI As Integer
        VarI = 0
        ' Covers Text10 to Text15. A blank or non-numeric box becomes 0, and a numeric one is
        ' rewritten through CDbl (" 12.50" becomes "12.5"), so the CDbl calls below cannot fail on
        ' these boxes.
        Do Until VarI > 5
            If Trim(Me.Controls("Text1" & VarI).Text) <> "" Then
                If Not IsNumeric(Me.Controls("Text1" & VarI).Text) Then
                    Me.Controls("Text1" & VarI).Text = 0
                Else
                    Me.Controls("Text1" & VarI).Text = CDbl(Me.Controls("Text1" & VarI).Text)
                End If
            Else
                Me.Controls("Text1" & VarI).Text = 0
            End If
            VarI = VarI + 1
        Loop

        If Para = "PKAD" Then
            If Not CDbl(Text11.Text) = 0 Then
                ' The quantity is the inclusive range Text10 to Text11 times Text12. For example,
                ' 3 to 7 with 10 each gives (7-3+1)*10 = 50.
                QTYCHK = (((CDbl(Text11.Text) - CDbl(Text10.Text)) + 1) * CDbl(Text12.Text))
                QTYCHK2 = (((CDbl(Text11.Text) - CDbl(Text10.Text)) + 1) * CDbl(Text12.Text))
            Else
                ' When Text11 is 0 there is no range, so Text12 alone is the quantity.
                QTYCHK = Text12.Text
                QTYCHK2 = Text12.Text
            End If
        End If

        If Para = "PKAM" Then
            If Para2 = "AM" Then
                If Not CDbl(Text11.Text) = 0 Then
                    ' For an amendment, OPKTQ is subtracted so that only the change counts against
                    ' TSHQTY. With 50 entered and OPKTQ 20, QTYCHK is 30.
                    QTYCHK = (((CDbl(Text11.Text) - CDbl(Text10.Text)) + 1) * CDbl(Text12.Text)) - OPKTQ
                    QTYCHK2 = (((CDbl(Text11.Text) - CDbl(Text10.Text)) + 1) * CDbl(Text12.Text))
                Else
                    QTYCHK = Text12.Text - OPKTQ
                    QTYCHK2 = Text12.Text
                End If
            End If
            If Para2 = "DL" Then
                If Not CDbl(Text11.Text) = 0 Then
                    ' A deletion removes OPKTQ from the shipped total whatever the range holds.
                    QTYCHK = -OPKTQ
                    QTYCHK2 = 0
                Else
                    QTYCHK = -OPKTQ
                    QTYCHK2 = 0
                End If
            End If
            If Para2 = "AD" Or Para2 = "IN" Then

                If Not CDbl(Text11.Text) = 0 Then
                    QTYCHK = (CDbl(Text11.Text) - CDbl(Text10.Text) + 1) * CDbl(Text12.Text)
                    QTYCHK2 = (CDbl(Text11.Text) - CDbl(Text10.Text) + 1) * CDbl(Text12.Text)
                Else
                    QTYCHK = Text12.Text
                    QTYCHK2 = Text12.Text
                End If
            End If
        End If

        ' Requery refreshes the recordset, and Seek then positions it on the item whose ITMREC key
        ' equals RECN, so the checks below use the current row.
        Rs5.Requery()
        Rs5.Index = "ITMREC"
        Rs5.Seek(CDbl(RECN))

        ' Null quantity fields are stored as 0, so the sums and comparisons below always work on
        ' numbers.
        If IsDBNull(Rs5.Fields("PSHQTY").Value) Then
            Rs5.Fields("PSHQTY").Value = 0
            Rs5.Update()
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

        If Para = "PKAD" Then
            ' In PKAD a zero Text12, which includes text that was reset to 0 above, is rejected.
            If CDbl(Text12.Text) = 0 Then

                MsgBox("您沒有輸入數量或將數量輸成文字了 ! 請重來一次 !!")
                If Para2 = "IN" Then
                    ' After a rejection, control returns to item choice when Para2 is "IN", and to
                    ' PiNbrChs otherwise.
                    Call PkItemChoose()
                Else
                    Call PiNbrChs()
                End If

            Else
                ' Rejects the entry when the new shipped total would exceed QTY. The message shows
                ' QTY and the total that was attempted. With TSHQTY 80, QTYCHK 30 and QTY 100, 110
                ' is refused.
                If (Rs5.Fields("TSHQTY").Value + QTYCHK) > Rs5.Fields("QTY").Value Then
                    MsgBox("此單只訂了 " & Rs5.Fields("QTY").Value & ", 無法出 " & (Rs5.Fields("TSHQTY").Value + QTYCHK))

                    If Para2 = "IN" Then
                        Call PkItemChoose()
                    Else
                        Call PiNbrChs()
                    End If
                Else
                    Call PkItemAdd()
                End If
            End If
        End If

        If Para = "PKAM" Then

            If Para2 = "AM" Then
                If (Rs5.Fields("TSHQTY").Value + QTYCHK) > Rs5.Fields("QTY").Value Then
                    MsgBox("此單只訂了 " & Rs5.Fields("QTY").Value & ", 無法出 " & (Rs5.Fields("TSHQTY").Value + QTYCHK))
                    Call PkItemChoose()
                Else
                    Call PkItemAmd()
                End If
            End If
            If Para2 = "DL" Then
                ' QTYCHK is negative here, so this fails only if TSHQTY already exceeds QTY by
                ' more than OPKTQ.
                If (Rs5.Fields("TSHQTY").Value + QTYCHK) > Rs5.Fields("QTY").Value Then
                    MsgBox("此單只訂了 " & Rs5.Fields("QTY").Value & ", 無法出 " & (Rs5.Fields("TSHQTY").Value + QTYCHK))
                    Call PkItemChoose()
                Else
                    Call PkItemAmd()
                End If
            End If
            If Para2 = "AD" Or Para2 = "IN" Then
                If CDbl(Text12.Text) = 0 Then

                    MsgBox("您沒有輸入數量或將數量輸成文字了 ! 請重來一次 !!")
                    If Para2 = "IN" Then
                        Call PkItemChoose()
                    Else
                        Call PiNbrChs()
                    End If
                Else

                    If (Rs5.Fields("TSHQTY").Value + QTYCHK) > Rs5.Fields("QTY").Value Then
                        MsgBox("此單只訂了 " & Rs5.Fields("QTY").Value & ", 無法出 " & (Rs5.Fields("TSHQTY").Value + QTYCHK))
                        If Para2 = "IN" Then
                            Call PkItemChoose()
                        Else
                            Call PiNbrChs()
                        End If
                    Else
                        Call PkItemAdd()
                    End If
                End If
            End If
        End If
    End Sub

    Sub Text1ReShow()
        Dim Varc As Integer

        CmdMore.Visible = False

        ' FRTCAC "2" labels the TTMEA total in CBM, and any other value labels it in CFT.
        If ExpTableStru.FRTCAC = "2" Then
            Label222.Text = "總材積: " & Format(TTMEA, "##,##0.00") & " CBM"
        Else
            Label222.Text = "總材積: " & Format(TTMEA, "##,##0.00") & "CFT"
        End If

        Label223.Text = "總毛重: " & Format(TTGW, "###,##0.00") & " KGS"
        Label224.Text = "尾箱號/總箱數: " & Format(LASTPKG, "##,##0") & " / " & TTPKG

        TXT1SHOW = "2"
        Varc = 0

        Do Until Varc > 7
            ' Index 2 (Label12/Text12) is shown only when InsertType is "Y", and even then its box
            ' is left disabled. All other pairs from 0 to 7 are shown, enabled and cleared.
            If Varc <> 2 Then
                Me.Controls("Label1" & Varc).Visible = True
                Me.Controls("Label1" & Varc).Enabled = True
                Me.Controls("Text1" & Varc).Visible = True
                Me.Controls("Text1" & Varc).Enabled = True
                Me.Controls("Text1" & Varc).Text = ""
            Else

                If InsertType = "Y" Then
                    Me.Controls("Label1" & Varc).Visible = True
                    Me.Controls("Text1" & Varc).Visible = True
                    Me.Controls("Text1" & Varc).Enabled = True
                    Me.Controls("Text1" & Varc).Enabled = False

                Else
                    Me.Controls("Label1" & Varc).Visible = False
                    Me.Controls("Text1" & Varc).Visible = False
                End If

            End If
            Varc = Varc + 1
        Loop

        ' Concatenation gives Text18, Text19, then Text110 to Text117. All of these are shown,
        ' enabled and cleared.
        Varc = 8
        Do Until Varc > 17

            Me.Controls("Text1" & Varc).Visible = True
            Me.Controls("Text1" & Varc).Enabled = True
            Me.Controls("Text1" & Varc).Text = ""

            Varc = Varc + 1
        Loop

        Label17.Visible = True
        Label17.Enabled = True

        ' In TutorStatus "Y" or "X", PkaddItemValue is called after the boxes have been cleared,
        ' so any values it sets are not wiped.
        If ExpBrarorexA.TutorStatus = "Y" Or ExpBrarorexA.TutorStatus = "X" Then
            Call PkaddItemValue()
        End If

        If Opt7True = "Y" Then
            LblExp20.Text = "你目前要做的是 [多樣裝多箱] 的裝箱明細, 數量已經在[主項]輸好了 !" + vbCrLf + "所以你只要輸入箱號材積重量 ! 每一箱各裝了主項多少請勿必於此畫面的 10 行內敘述完 ! " + vbCrLf + "箱號材積重量輸完後請點選 敘述第 1 行開始輸入敘述 ! 然後才按 PageDown 鍵 !"
        End If

        ' If both Opt7True and Opt8True are "Y", this instruction text replaces the one set above.
        If Opt8True = "Y" Then
            LblExp20.Text = "你目前要做的是 [零件分裝] 的裝箱明細, 數量已經在[主項]輸好了, 所以你只要輸入箱號材積重量 !" + vbCrLf + "由於箱子內所裝的東西是主項中的某種零件, 系統會不斷的提供下面的畫面讓你輸入及敘述! 直到你讓" + vbCrLf + "[箱號, 材積, 重量 及 10 行敘述攔] 都讓他空白,按 PageDown 鍵才會停止 ! 此點與多樣多箱不一樣"
        End If

        T1 = 0

        Text10.Focus()

    End Sub

End Class
