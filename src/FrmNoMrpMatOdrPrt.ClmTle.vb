' Prints the column-title row of a material order listing and opens the Jet databases that hold
' that order's data. ClmTle sets the print font, then writes every heading at the same vertical
' position CY + 30. For each column it picks the longest wording that fits the column width and
' centres it, and it finally charges one line height against the space left on the page. Which
' part-number headings appear depends on the OptNbr option buttons. OpenRs1 opens TABLE1 of the
' order's database under MatStkOdrDir, while OpenRs6 and ReOpenRs6 connect to a database of the
' same name under NoMrpAcntDir; all three take the file name from ExpTableStru.PINO, which OpenRs1
' sets, and keep their connections and recordsets in form-level fields.
Imports ADODB
Partial Public Class FrmNoMrpMatOdrPrt
    Inherits System.Windows.Forms.Form

    Public Sub ClmTle()

        ' XFont is used only to measure titles through g, while Printer is given the same font
        ' name and size separately, so both must change together or the centring will not match
        ' the printed text.
        XFont = New System.Drawing.Font("標楷體", 10)
        Printer.FontName = "標楷體"
        Printer.FontSize = 10
        Printer.FontBold = False
        Printer.CurrentY = CY + 30

        ' The measured width is scaled by 15 into the units of FldLen and FldPnt, and the column
        ' is widened by one EaMLen margin on each side. For example, FldLen1 = 600, EaMLen = 60
        ' and a title 40 wide give 720 >= 600, so CurrentX = FldPnt1 + Int((720 - 600) / 2) =
        ' FldPnt1 + 60. When neither wording fits, "#" is printed flush left.
        If FldLen1 + (EaMLen * 2) >= g.MeasureString("序號", XFont).Width * 15 Then
            Printer.CurrentX = FldPnt1 + Int((FldLen1 + (2 * EaMLen) - (g.MeasureString("序號", XFont).Width * 15)) / 2)
            Printer.Print("序號")
        Else
            If FldLen1 + (EaMLen * 2) >= g.MeasureString("Rec.", XFont).Width * 15 Then
                Printer.CurrentX = FldPnt1 + Int((FldLen1 + (2 * EaMLen) - (g.MeasureString("Rec.", XFont).Width * 15)) / 2)
                Printer.Print("Rec.")
            Else
                Printer.CurrentX = FldPnt1
                Printer.Print("#")
            End If
        End If

        ' Each branch fills the long, medium and short forms of the first number title, and only
        ' OptNbr4 to OptNbr9 also fill the second-column titles NBRBTLE1 to NBRBTLE3. If no option
        ' is checked, all six fields keep the values they held before this call.
        If OptNbr0.Checked Then
            NBRATLE1 = "分件編號"
            NBRATLE2 = "MAT. NUMBER"
            NBRATLE3 = "Mat. No."
        ElseIf OptNbr1.Checked Then
            NBRATLE1 = "工廠編號"
            NBRATLE2 = "Maker Number"
            NBRATLE3 = "Make No."
        ElseIf OptNbr2.Checked Then
            NBRATLE1 = "分件編號"
            NBRATLE2 = "MAT. NUMBER"
            NBRATLE3 = "Mat. No."
        ElseIf OptNbr3.Checked Then
            NBRATLE1 = "分件編號"
            NBRATLE2 = "MAT. NUMBER"
            NBRATLE3 = "Mat. No."
        ElseIf OptNbr10.Checked Then
            NBRATLE1 = ""
            NBRATLE2 = ""
            NBRATLE3 = ""
        ElseIf OptNbr4.Checked Then
            NBRATLE1 = "分件編號"
            NBRATLE2 = "MAT. NUMBER"
            NBRATLE3 = "Mat. No."
            NBRBTLE1 = "工廠編號"
            NBRBTLE2 = "Maker Number"
            NBRBTLE3 = "Make No."
        ElseIf OptNbr5.Checked Then
            NBRATLE1 = "分件編號"
            NBRATLE2 = "MAT. NUMBER"
            NBRATLE3 = "Mat. No."
            NBRBTLE1 = "客戶編號"
            NBRBTLE2 = "Customer No."
            NBRBTLE3 = "Cust No."
        ElseIf OptNbr6.Checked Then
            NBRATLE1 = "分件編號"
            NBRATLE2 = "MAT. NUMBER"
            NBRATLE3 = "Mat. No."
            NBRBTLE1 = "工廠編號"
            NBRBTLE2 = "Maker Number"
            NBRBTLE3 = "Make No."
        ElseIf OptNbr7.Checked Then
            NBRATLE1 = "分件編號"
            NBRATLE2 = "MAT. NUMBER"
            NBRATLE3 = "Mat. No."
            NBRBTLE1 = "工廠編號"
            NBRBTLE2 = "Maker Number"
            NBRBTLE3 = "Make No."
        ElseIf OptNbr8.Checked Then
            NBRATLE1 = "分件編號"
            NBRATLE2 = "MAT. NUMBER"
            NBRATLE3 = "Mat. No."
            NBRBTLE1 = "工廠編號"
            NBRBTLE2 = "Maker Number"
            NBRBTLE3 = "Make No."
        ElseIf OptNbr9.Checked Then
            NBRATLE1 = "分件編號"
            NBRATLE2 = "MAT. NUMBER"
            NBRATLE3 = "Mat. No."
            NBRBTLE1 = "工廠編號"
            NBRBTLE2 = "Maker Number"
            NBRBTLE3 = "Make No."
        End If

        Printer.CurrentY = CY + 30
        ' The same three-step fallback applies here: the first form is centred if it fits, then
        ' the second, else the third is printed flush left at FldPnt2.
        If FldLen2 + (EaMLen * 2) >= g.MeasureString(NBRATLE1, XFont).Width * 15 Then
            Printer.CurrentX = FldPnt2 + Int((FldLen2 + (2 * EaMLen) - (g.MeasureString(NBRATLE1, XFont).Width * 15)) / 2)
            Printer.Print(NBRATLE1)
        Else
            If FldLen2 + (EaMLen * 2) >= g.MeasureString(NBRATLE2, XFont).Width * 15 Then
                Printer.CurrentX = FldPnt2 + Int((FldLen2 + (2 * EaMLen) - (g.MeasureString(NBRATLE2, XFont).Width * 15)) / 2)
                Printer.Print(NBRATLE2)
            Else
                Printer.CurrentX = FldPnt2
                Printer.Print(NBRATLE3)
            End If
        End If

        ' The second number column is printed only when one of OptNbr4 to OptNbr9 is checked,
        ' which are the only branches above that assign the NBRBTLE titles.
        If OptNbr10.Checked = False And OptNbr0.Checked = False And OptNbr1.Checked = False And OptNbr2.Checked = False And OptNbr3.Checked = False Then
            Printer.CurrentY = CY + 30
            If FldLen3 + (EaMLen * 2) >= g.MeasureString(NBRBTLE1, XFont).Width * 15 Then
                Printer.CurrentX = FldPnt3 + Int((FldLen3 + (2 * EaMLen) - (g.MeasureString(NBRBTLE1, XFont).Width * 15)) / 2)
                Printer.Print(NBRBTLE1)
            Else
                If FldLen3 + (EaMLen * 2) >= g.MeasureString(NBRBTLE2, XFont).Width * 15 Then
                    Printer.CurrentX = FldPnt3 + Int((FldLen3 + (2 * EaMLen) - (g.MeasureString(NBRBTLE2, XFont).Width * 15)) / 2)
                    Printer.Print(NBRBTLE2)
                Else
                    Printer.CurrentX = FldPnt3
                    Printer.Print(NBRBTLE3)
                End If
            End If
        End If

        Printer.CurrentY = CY + 30
        ' The description heading uses FldLen4 alone. The second test measures the upper-case text
        ' but prints the mixed-case text, so the centring is based on the upper-case width.
        If FldLen4 + (EaMLen * 2) >= g.MeasureString("產品說明", XFont).Width * 15 Then
            Printer.CurrentX = FldPnt4 + Int((FldLen4 + (2 * EaMLen) - (g.MeasureString("產品說明", XFont).Width * 15)) / 2)
            Printer.Print("產品說明")
        Else
            If FldLen4 + (EaMLen * 2) >= g.MeasureString("DESCRIPTION", XFont).Width * 15 Then
                Printer.CurrentX = FldPnt4 + Int((FldLen4 + (2 * EaMLen) - (g.MeasureString("DESCRIPTION", XFont).Width * 15)) / 2)
                Printer.Print("Description")
            Else
                Printer.CurrentX = FldPnt4
                Printer.Print("Description")
            End If
        End If

        Printer.CurrentY = CY + 30
        ' The quantity heading spans two fields, FldLen5 + FldLen6, starting at FldPnt5. Each
        ' fallback tries a narrower spacing of the same wording, ending with the unspaced form
        ' flush left.
        If FldLen5 + FldLen6 + (EaMLen * 2) >= g.MeasureString("數    量", XFont).Width * 15 Then
            Printer.CurrentX = FldPnt5 + Int((FldLen5 + FldLen6 + (2 * EaMLen) - (g.MeasureString("數    量", XFont).Width * 15)) / 2)
            Printer.Print("數    量")
        Else
            If FldLen5 + FldLen6 + (EaMLen * 2) >= g.MeasureString("數  量", XFont).Width * 15 Then
                Printer.CurrentX = FldPnt5 + Int((FldLen5 + FldLen6 + (2 * EaMLen) - (g.MeasureString("數  量", XFont).Width * 15)) / 2)
                Printer.Print("數  量")
            Else
                Printer.CurrentX = FldPnt5
                Printer.Print("數量")
            End If
        End If

        Printer.CurrentY = CY + 30
        ' The price heading spans FldLen7 + FldLen9 from FldPnt6 and has one more step than
        ' quantity: if even the unspaced form is too wide, the English word is printed flush left.
        If FldLen7 + FldLen9 + (EaMLen * 2) >= g.MeasureString("單    價", XFont).Width * 15 Then
            Printer.CurrentX = FldPnt6 + Int((FldLen7 + FldLen9 + (2 * EaMLen) - (g.MeasureString("單    價", XFont).Width * 15)) / 2)
            Printer.Print("單    價")
        Else
            If FldLen7 + FldLen9 + (EaMLen * 2) >= g.MeasureString("單  價", XFont).Width * 15 Then
                Printer.CurrentX = FldPnt6 + Int((FldLen7 + FldLen9 + (2 * EaMLen) - (g.MeasureString("單  價", XFont).Width * 15)) / 2)
                Printer.Print("單  價")
            Else
                If FldLen7 + FldLen9 + (EaMLen * 2) >= g.MeasureString("單價", XFont).Width * 15 Then
                    Printer.CurrentX = FldPnt6 + Int((FldLen7 + FldLen9 + (2 * EaMLen) - (g.MeasureString("單價", XFont).Width * 15)) / 2)
                    Printer.Print("單價")
                Else
                    Printer.CurrentX = FldPnt6
                    Printer.Print("Price")
                End If
            End If
        End If

        Printer.CurrentY = CY + 30
        ' The subtotal heading spans FldLen8 + FldLen9 from FldPnt7 and follows the same four-step
        ' fallback as the price heading.
        If FldLen8 + FldLen9 + (EaMLen * 2) >= g.MeasureString("小    計", XFont).Width * 15 Then
            Printer.CurrentX = FldPnt7 + Int((FldLen8 + FldLen9 + (2 * EaMLen) - (g.MeasureString("小    計", XFont).Width * 15)) / 2)
            Printer.Print("小    計")
        Else
            If FldLen8 + FldLen9 + (EaMLen * 2) >= g.MeasureString("小  計", XFont).Width * 15 Then
                Printer.CurrentX = FldPnt7 + Int((FldLen8 + FldLen9 + (2 * EaMLen) - (g.MeasureString("小  計", XFont).Width * 15)) / 2)
                Printer.Print("小  計")
            Else
                If FldLen8 + FldLen9 + (EaMLen * 2) >= g.MeasureString("小計", XFont).Width * 15 Then
                    Printer.CurrentX = FldPnt7 + Int((FldLen8 + FldLen9 + (2 * EaMLen) - (g.MeasureString("小計", XFont).Width * 15)) / 2)
                    Printer.Print("小計")
                Else
                    Printer.CurrentX = FldPnt7
                    Printer.Print("Total")
                End If
            End If
        End If
        ' The title row consumes one line height, LINH, from the space left on the page, PAGEREST,
        ' which is reduced only after every heading has been printed.
        PAGEREST = PAGEREST - LINH
    End Sub

    Sub OpenRs1()

        ' PINO is taken from MfaBom.MAODR here and then reused by OpenRs6 and ReOpenRs6, so those
        ' paths name the same order when this method runs first.
        ExpTableStru.PINO = Trim(MfaBom.MAODR)
        If MfaBrarorexA.ChOrTw = "TW" Then
            ' The trailing ";" ends the Data Source segment of the connection string, so the
            ' password segment is appended directly after it.
            Mdb1 = MatStkOdrDir + ExpTableStru.PINO + ".MDB;"
        Else
            Mdb1 = MatStkOdrDir + ExpTableStru.PINO + ".MDB;"
        End If
        SqlString1 = "TABLE1"

        Conn1 = New ADODB.ConnectionClass
        Rs1 = New ADODB.RecordsetClass
        ' The connection string joins the database path with the password held in PSWD.
        Conn1.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb1 & "Jet OLEDB:Database Password=" & PSWD & ";")
        Rs1.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        ' adCmdTableDirect opens TABLE1 as a whole table rather than running a query, using a
        ' server-side keyset cursor with optimistic locking so that rows can be updated.
        Rs1.Open(SqlString1, Conn1, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
        ' RsOp1 = "Y" records that Rs1 and Conn1 are open.
        RsOp1 = "Y"
    End Sub

    Sub OpenRs6()

        ' TODES and TODBS are set before AdoLfaOdrAcnt is called, so that call sees these values.
        ExpTableStru.TODES = "ODR"
        ExpTableStru.TODBS = "NOMRP"

        MfaBrarorexA.AdoLfaOdrAcnt()

        Conn6 = New ADODB.ConnectionClass
        Rs6 = New ADODB.RecordsetClass
        ' The path reuses ExpTableStru.PINO under NoMrpAcntDir, and the trailing ";" again
        ' separates it from the password segment.
        Mdb6 = NoMrpAcntDir + Trim(ExpTableStru.PINO) + ".MDB;"
        SqlString6 = "TABLE1"
        Conn6.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb6 & " Jet OLEDB:Database Password=" & PSWD & ";")
        Rs6.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        ' In ADO a Jet Index can only be used on a server-side cursor over a table opened with
        ' adCmdTableDirect, which is why both settings are used here. Index must also be set
        ' before Open.
        Rs6.Index = "CODE"
        Rs6.Open(SqlString6, Conn6, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
        ' RsOp6 = "Y" records that Rs6 and Conn6 are open.
        RsOp6 = "Y"
    End Sub

    Sub ReOpenRs6()

        ExpTableStru.TODES = "ODR"
        ExpTableStru.TODBS = "NOMRP"

        ' Unlike OpenRs6, this does not call AdoLfaOdrAcnt; it reconnects to the same file using
        ' whatever ExpTableStru.PINO already holds.
        Conn6 = New ADODB.ConnectionClass
        Rs6 = New ADODB.RecordsetClass
        Mdb6 = NoMrpAcntDir + Trim(ExpTableStru.PINO) + ".MDB;"
        Conn6.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb6 & " Jet OLEDB:Database Password=" & PSWD & ";")

        ' Rs6 gets a dynamic cursor with a client-side batch cursor location and is bound to
        ' Conn6, but it is not opened here, and RsOp6 is left unchanged.
        Rs6.CursorType = CursorTypeEnum.adOpenDynamic
        Rs6.LockType = LockTypeEnum.adLockOptimistic
        Rs6.CursorLocation = CursorLocationEnum.adUseClientBatch
        Rs6.ActiveConnection = Conn6

    End Sub

End Class
