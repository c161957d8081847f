' Saves the invoice and fee entries typed into Text1 onto the Rs5 record found by PiRec, copies
' the same values to the matching rows of Rs6 and Rs7, and then rebuilds the entry panel and
' reloads it from the saved record. The keys read from Rs5 at the start (PKBT, PKPI, MFA) drive
' the later seeks and row filters. Rs5.Update must run before the copy loops, because they read
' the stored Rs5 values. Rs6 and Rs7 are closed afterwards only when their flags RsOp6 and RsOp7
' are "Y".
Imports ADODB
Partial Public Class ExpAcnt2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads Text1(0) to Text1(10) and Text5(7), and writes the resulting amounts back into
    ''' Text1(0) to Text1(15).
    ''' </summary>
    Public Sub OdFaAcntSave()
        '存入時先找到原來的資料
        Rs5.Requery()
        '設定 索引
        Rs5.Index = "ITMREC"
        '移動到指定的欄位
        Rs5.Seek(PiRec)
        ' These keys are read before any field is edited, so they come from the stored record;
        ' they are used later to find the matching rows in Rs6 and Rs7.
        PKBT = Rs5.Fields("PKNO").Value
        PKPI = Rs5.Fields("PINUMBER").Value
        PINO2 = Rs5.Fields("PINUMBER").Value
        MFA = Rs5.Fields("CODE").Value

        '存入變更營收對應
        If Trim(Text1(2).Text) <> "N" Then
            '判斷不開發票的註記
            '1.開百分之幾
            If Trim(Text1(0).Text) <> "" And Trim(Text1(0).Text) <> "0" Then
                ' Format "#########0" rounds to a whole number; for example, PSHAMT 2000, DSCNT 10
                ' and 50 percent give a net of 2000 × 0.9 × 0.5 = 900.
                Rs5.Fields("UNPCNT").Value = CDbl(Text1(0).Text)
                Rs5.Fields("UNNETAMT").Value =
                 CDbl(Format(Rs5.Fields("PSHAMT").Value * (1 - Rs5.Fields("DSCNT").Value / 100) * (CDbl(Text1(0).Text) / 100), "#########0"))
                ' The tax is taken from the already rounded net and then rounded again; with an
                ' Mtax of 0.05, the net of 900 gives a tax of 45.
                Rs5.Fields("UNTAXAMT").Value =
                 CDbl(Format(CDbl(Format(Rs5.Fields("PSHAMT").Value * (1 - Rs5.Fields("DSCNT").Value / 100) * (CDbl(Text1(0).Text) / 100), "#########0")) * Mtax, "#########0"))
                ' Recomputes the same two rounded terms instead of reading the fields back, so the
                ' total is always net plus tax exactly, for example 900 + 45 = 945.
                Rs5.Fields("UNINVAMT").Value =
                 CDbl(Format(Rs5.Fields("PSHAMT").Value * (1 - Rs5.Fields("DSCNT").Value / 100) * (CDbl(Text1(0).Text) / 100), "#########0")) +
                 CDbl(Format(CDbl(Format(Rs5.Fields("PSHAMT").Value * (1 - Rs5.Fields("DSCNT").Value / 100) * (CDbl(Text1(0).Text) / 100), "#########0")) * Mtax, "#########0"))
                ' The invoice number is stored only when a percentage or an amount is given; the
                ' zero branch below leaves UNINVNBR unchanged.
                Rs5.Fields("UNINVNBR").Value = Text1(3).Text
            Else
                '2.直接開多少金額
                If Trim(Text1(1).Text) = "" Or Trim(Text1(1).Text) = "0" Then
                    ' A blank or zero amount, with no percentage, zeroes all four amount fields
                    ' and leaves UNPCNT's partner UNINVNBR as it was.
                    Rs5.Fields("UNPCNT").Value = 0
                    Rs5.Fields("UNNETAMT").Value = 0
                    Rs5.Fields("UNTAXAMT").Value = 0
                    Rs5.Fields("UNINVAMT").Value = 0
                Else
                    ' The amount branch takes the net as typed, without rounding; only the tax is
                    ' rounded to a whole number.
                    Rs5.Fields("UNNETAMT").Value = CDbl(Text1(1).Text)
                    Rs5.Fields("UNTAXAMT").Value = CDbl(Format(CDbl(CDbl(Text1(1).Text) * Mtax), "#########0"))
                    Rs5.Fields("UNINVAMT").Value = CDbl(Text1(1).Text) + CDbl(Format(CDbl(CDbl(Text1(1).Text) * Mtax), "#########0"))
                    ' Guards against dividing by zero; when PSHAMT is 0, UNPCNT keeps whatever
                    ' value it had before.
                    If Rs5.Fields("PSHAMT").Value <> 0 Then
                        ' Stored as a percentage to two decimals, for example 500 / 2000 × 100 = 25.
                        Rs5.Fields("UNPCNT").Value = CDbl(Format(CDbl(Text1(1).Text) / Rs5.Fields("PSHAMT").Value * 100, "##0.00"))
                    End If
                    Rs5.Fields("UNINVNBR").Value = Text1(3).Text
                End If
            End If
            ' Any marker other than "N" clears TFRMRK, even when both the percentage and the
            ' amount are blank.
            Rs5.Fields("TFRMRK").Value = ""
        Else
            ' The marker "N" zeroes the amounts and sets TFRMRK to "N", but leaves UNPCNT's
            ' invoice number UNINVNBR untouched.
            Rs5.Fields("UNPCNT").Value = 0
            Rs5.Fields("UNNETAMT").Value = 0
            Rs5.Fields("UNTAXAMT").Value = 0
            Rs5.Fields("UNINVAMT").Value = 0
            Rs5.Fields("TFRMRK").Value = "N"
        End If
        ' The remark and fee fields are saved whatever the marker is; INARMK reads Text1(3), the
        ' same box that supplies UNINVNBR.
        Rs5.Fields("INARMK").Value = Trim(Text1(3).Text)

        ' A blank box stores 0; text that CDbl cannot convert raises an exception before Update
        ' runs, so no changes reach the database.
        If Trim(Text1(4).Text) <> "" Then
            Rs5.Fields("OTINA").Value = CDbl(Text1(4).Text)
        Else
            Rs5.Fields("OTINA").Value = 0
        End If

        Rs5.Fields("INBRMK").Value = Trim(Text1(5).Text)

        If Trim(Text1(6).Text) <> "" Then
            Rs5.Fields("OTINB").Value = CDbl(Text1(6).Text)
        Else
            Rs5.Fields("OTINB").Value = 0
        End If

        Rs5.Fields("OUTARMK").Value = Trim(Text1(7).Text)

        If Trim(Text1(8).Text) <> "" Then
            Rs5.Fields("OTOUTA").Value = CDbl(Text1(8).Text)
        Else
            Rs5.Fields("OTOUTA").Value = 0
        End If

        Rs5.Fields("OUTBRMK").Value = Trim(Text1(9).Text)

        If Trim(Text1(10).Text) <> "" Then
            Rs5.Fields("OTOUTB").Value = CDbl(Text1(10).Text)
        Else
            Rs5.Fields("OTOUTB").Value = 0
        End If
        '存入確認時間
        If IsDate(Text5(7).Text) Then
            Rs5.Fields("SENDDATE").Value = Text5(7).Text
        End If
        ' Commits Rs5 first, because the Rs6 and Rs7 loops below copy its stored values.
        Rs5.Update()
        If RsOp6 = "N" Then
            PINO2 = PINO2
            '開啟图档
            OpenRs6()
        End If
        ' Seek on the CODE index places the cursor on the first row with CODE = MFA; the loop then
        ' walks those rows and updates only the ones whose PKNO equals PKBT.
        Rs6.Requery()
        Rs6.Index = "CODE"
        Rs6.Seek(MFA)
        While Not Rs6.EOF
            If Rs6("CODE").Value = MFA Then
                If Rs6("PKNO").Value = PKBT Then
                    Rs6("UNPCNT").Value = Rs5("UNPCNT").Value
                    Rs6("UNNETAMT").Value = Rs5("UNNETAMT").Value
                    Rs6("UNTAXAMT").Value = Rs5("UNTAXAMT").Value
                    Rs6("UNINVAMT").Value = Rs5("UNINVAMT").Value
                    Rs6.Fields("UNINVNBR").Value = Rs5.Fields("UNINVNBR").Value
                    Rs6.Fields("TFRMRK").Value = Rs5.Fields("TFRMRK").Value
                    Rs6.Fields("INARMK").Value = Rs5.Fields("INARMK").Value
                    Rs6.Fields("OTINA").Value = Rs5.Fields("OTINA").Value
                    Rs6.Fields("INBRMK").Value = Rs5.Fields("INBRMK").Value
                    Rs6.Fields("OTINB").Value = Rs5.Fields("OTINB").Value
                    Rs6.Fields("OUTARMK").Value = Rs5.Fields("OUTARMK").Value
                    Rs6.Fields("OTOUTA").Value = Rs5.Fields("OTOUTA").Value
                    Rs6.Fields("OUTBRMK").Value = Rs5.Fields("OUTBRMK").Value
                    Rs6.Fields("OTOUTB").Value = Rs5.Fields("OTOUTB").Value
                    '存入確認時間
                    If IsDate(Text5(7).Text) Then
                        Rs6.Fields("SENDDATE").Value = Text5(7).Text
                    End If
                    Rs6.Update()
                    Rs6.MoveNext()
                Else
                    Rs6.MoveNext()
                End If
            Else
                ' Once CODE no longer matches, MoveLast followed by MoveNext puts the cursor past
                ' the end, so EOF ends the loop.
                Rs6.MoveLast()
                Rs6.MoveNext()
            End If
        End While
        ' Rs6 and Conn6 are closed only when RsOp6 is "Y"; the flag is then reset to "N".
        If RsOp6 = "Y" Then
            Rs6.Close()
            Conn6.Close()
            RsOp6 = "N"
        End If
        '開啟图档
        OpenFaAcnt()
        ' Rs7 is searched by PINUMBER = PKPI, and only rows that also have PKNO = PKBT are
        ' updated.
        Rs7.Requery()
        Rs7.Index = "PINUMBER"
        Rs7.Seek(PKPI)
        ' If Seek finds no row, the cursor is at EOF and nothing is updated.
        If Not Rs7.EOF Then
            While Not Rs7.EOF
                If Rs7.Fields("PKNO").Value = PKBT And Rs7.Fields("PINUMBER").Value = PKPI Then
                    Rs7.Fields("UNPCNT").Value = Rs5.Fields("UNPCNT").Value
                    Rs7.Fields("UNNETAMT").Value = Rs5.Fields("UNNETAMT").Value
                    Rs7.Fields("UNTAXAMT").Value = Rs5.Fields("UNTAXAMT").Value
                    Rs7.Fields("UNINVAMT").Value = Rs5.Fields("UNINVAMT").Value
                    Rs7.Fields("UNINVNBR").Value = Rs5.Fields("UNINVNBR").Value
                    Rs7.Fields("TFRMRK").Value = Rs5.Fields("TFRMRK").Value
                    Rs7.Fields("INARMK").Value = Rs5.Fields("INARMK").Value
                    Rs7.Fields("OTINA").Value = Rs5.Fields("OTINA").Value
                    Rs7.Fields("INBRMK").Value = Rs5.Fields("INBRMK").Value
                    Rs7.Fields("OTINB").Value = Rs5.Fields("OTINB").Value
                    Rs7.Fields("OUTARMK").Value = Rs5.Fields("OUTARMK").Value
                    Rs7.Fields("OTOUTA").Value = Rs5.Fields("OTOUTA").Value
                    Rs7.Fields("OUTBRMK").Value = Rs5.Fields("OUTBRMK").Value
                    Rs7.Fields("OTOUTB").Value = Rs5.Fields("OTOUTB").Value
                    If IsDate(Text5(7).Text) Then
                        Rs7.Fields("SENDDATE").Value = Text5(7).Text
                    End If
                    Rs7.Update()
                    Rs7.MoveNext()
                Else
                    ' A different PINUMBER means the run of matching rows is over, so the same
                    ' MoveLast and MoveNext step forces EOF; a matching PINUMBER with another PKNO
                    ' is simply skipped.
                    If Rs7.Fields("PINUMBER").Value <> PKPI Then
                        Rs7.MoveLast()
                        Rs7.MoveNext()
                    Else
                        Rs7.MoveNext()
                    End If
                End If
            End While
        End If
        If RsOp7 = "Y" Then
            Rs7.Close()
            Conn7.Close()
            RsOp7 = "N"
        End If
        ' Lays out 16 label and box rows, each 280 units high and scaled by ScrRate vertically and
        ' ScrRate2 horizontally; for example, row 3 has Top = ScrRate × (300 + 840). Boxes 0 to 10
        ' stay editable, and boxes 11 to 15 only show computed values.
        For aa As Integer = 0 To 15
            Label1(aa).Visible = True
            Label1(aa).Top = ScrRate * (300 + aa * 280)
            Label1(aa).Left = ScrRate2 * 3700
            Label1(aa).Height = ScrRate * 280
            Label1(aa).Width = ScrRate2 * 1900
            If aa <= 10 Then
                Text1(aa).Enabled = True
            Else
                Text1(aa).Enabled = False
            End If
            Text1(aa).Visible = True
            Text1(aa).Top = Label1(aa).Top
            Text1(aa).Left = Label1(aa).Left + Label1(aa).Width
            Text1(aa).Height = ScrRate * 280
            ' Each box stretches from the right edge of its label to the scaled 9600 position.
            Text1(aa).Width = ScrRate2 * 9600 - Text1(aa).Left
        Next
        ' Label order follows the Text1 indexes used by the save code above.
        Label1(0).Text = "發票開百分之幾"
        Label1(1).Text = "或者開多少金額"
        Label1(2).Text = "不開發票註記"
        Label1(3).Text = "扣除費用名目一"
        Label1(4).Text = "扣除費用金額一"
        Label1(5).Text = "扣除費用名目二"
        Label1(6).Text = "扣除費用金額二"
        Label1(7).Text = "貼補費用名目一"
        Label1(8).Text = "貼補費用金額一"
        Label1(9).Text = "貼補費用名目二"
        Label1(10).Text = "貼補費用金額二"
        Label1(11).Text = "本批出貨金額"
        Label1(12).Text = "折扣及折扣額"
        Label1(13).Text = "應開發票淨額"
        Label1(14).Text = "發票營業稅額"
        Label1(15).Text = "應開發票總額"
        '帶入第1筆資料
        Rs5.Requery()
        Rs5.Index = "ITMREC"
        Rs5.Seek(PiRec)
        ' Each box is filled from its field, and a null field shows an empty box.
        If Not IsDBNull(Rs5.Fields("UNPCNT").Value) Then
            Text1(0).Text = Rs5.Fields("UNPCNT").Value
        Else
            Text1(0).Text = ""
        End If
        If Not IsDBNull(Rs5.Fields("UNNETAMT").Value) Then
            Text1(1).Text = Rs5.Fields("UNNETAMT").Value
        Else
            Text1(1).Text = ""
        End If

        If Not IsDBNull(Rs5.Fields("TFRMRK").Value) Then
            Text1(2).Text = Rs5.Fields("TFRMRK").Value
        Else
            Text1(2).Text = ""
        End If
        Text1(3).Text = ""
        If Not IsDBNull(Rs5.Fields("INARMK").Value) Then
            Text1(3).Text = Rs5.Fields("INARMK").Value
        Else
            Text1(3).Text = ""
        End If
        If Not IsDBNull(Rs5.Fields("OTINA").Value) Then
            Text1(4).Text = Rs5.Fields("OTINA").Value
        Else
            Text1(4).Text = ""
        End If

        If Not IsDBNull(Rs5.Fields("INBRMK").Value) Then
            Text1(5).Text = Rs5.Fields("INBRMK").Value
        Else
            Text1(5).Text = ""
        End If
        If Not IsDBNull(Rs5.Fields("OTINB").Value) Then
            Text1(6).Text = Rs5.Fields("OTINB").Value
        Else
            Text1(6).Text = ""
        End If

        If Not IsDBNull(Rs5.Fields("OUTARMK").Value) Then
            Text1(7).Text = Rs5.Fields("OUTARMK").Value
        Else
            Text1(7).Text = ""
        End If
        If Not IsDBNull(Rs5.Fields("OTOUTA").Value) Then
            Text1(8).Text = Rs5.Fields("OTOUTA").Value
        Else
            Text1(8).Text = ""
        End If

        If Not IsDBNull(Rs5.Fields("OUTBRMK").Value) Then
            Text1(9).Text = Rs5.Fields("OUTBRMK").Value
        Else
            Text1(9).Text = ""
        End If
        If Not IsDBNull(Rs5.Fields("OTOUTB").Value) Then
            Text1(10).Text = Rs5.Fields("OTOUTB").Value
        Else
            Text1(10).Text = ""
        End If

        If Not IsDBNull(Rs5.Fields("PSHAMT").Value) Then
            Text1(11).Text = Rs5.Fields("PSHAMT").Value
        Else
            Text1(11).Text = ""
        End If
        ' The discount row appears as "DSCNT  =  PDCNTAMT" only when both fields are non-null.
        If Not IsDBNull(Rs5.Fields("DSCNT").Value) And Not IsDBNull(Rs5.Fields("PDCNTAMT").Value) Then
            Text1(12).Text = Rs5.Fields("DSCNT").Value & "  =  " & Rs5.Fields("PDCNTAMT").Value
        Else
            Text1(12).Text = ""
        End If
        ' Text1(13) repeats the UNNETAMT value that is also loaded into the editable Text1(1).
        If Not IsDBNull(Rs5.Fields("UNNETAMT").Value) Then
            Text1(13).Text = Rs5.Fields("UNNETAMT").Value
        Else
            Text1(13).Text = ""
        End If
        If Not IsDBNull(Rs5.Fields("UNTAXAMT").Value) Then
            Text1(14).Text = Rs5.Fields("UNTAXAMT").Value
        Else
            Text1(14).Text = ""
        End If
        ' Text1(15) shows the stored total, which equals UNNETAMT plus UNTAXAMT on the percentage
        ' and amount branches.
        If Not IsDBNull(Rs5.Fields("UNINVAMT").Value) Then
            Text1(15).Text = Rs5.Fields("UNINVAMT").Value
        Else
            Text1(15).Text = ""
        End If
    End Sub
End Class
