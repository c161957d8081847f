' Loads and removes receivable records on a Windows form through ADODB recordsets. It fills a set
' of text boxes from the current Rs14 record, deletes a selected record along with matching rows
' in companion recordsets, and pages through Rs15 for two grids. Grid clicks copy key columns into
' text boxes, and the delete buttons read those boxes. Each lookup requeries, sets the "CODEARMO"
' index and seeks on a two-part key whose first part is MADOPIMORETLE. Paging keeps its position
' in the shared PageBeginItem and PageEndItem.
Imports ADODB
Imports System
Partial Public Class ExpAR
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Each of Txt0 to Txt16 is replaced by a new box, so earlier contents are dropped, and sized
    ''' with FontRate and ScrRate. GG then picks whether the boxes are filled from the current Rs14
    ''' row ("1") or blanked ("0"); any other GG leaves the new boxes empty.
    ''' </summary>
    Public Sub FieldValueAddARBK01()
        Txt0 = New TextBox
        Txt0.Font = New Font("細明體", (FontRate * 9))
        Txt0.Height = ScrRate * 400
        Txt1 = New TextBox
        Txt1.Font = New Font("細明體", (FontRate * 9))
        Txt1.Height = ScrRate * 400
        Txt2 = New TextBox
        Txt2.Font = New Font("細明體", (FontRate * 9))
        Txt2.Height = ScrRate * 400
        Txt3 = New TextBox
        Txt3.Font = New Font("細明體", (FontRate * 9))
        Txt3.Height = ScrRate * 400
        Txt4 = New TextBox
        Txt4.Font = New Font("細明體", (FontRate * 9))
        Txt4.Height = ScrRate * 400
        Txt5 = New TextBox
        Txt5.Font = New Font("細明體", (FontRate * 9))
        Txt5.Height = ScrRate * 400
        Txt6 = New TextBox
        Txt6.Font = New Font("細明體", (FontRate * 9))
        Txt6.Height = ScrRate * 400
        Txt7 = New TextBox
        Txt7.Font = New Font("細明體", (FontRate * 9))
        Txt7.Height = ScrRate * 400
        Txt8 = New TextBox
        Txt8.Font = New Font("細明體", (FontRate * 9))
        Txt8.Height = ScrRate * 400
        Txt9 = New TextBox
        Txt9.Font = New Font("細明體", (FontRate * 9))
        Txt9.Height = ScrRate * 400
        Txt10 = New TextBox
        Txt10.Font = New Font("細明體", (FontRate * 9))
        Txt10.Height = ScrRate * 400
        Txt11 = New TextBox
        Txt11.Font = New Font("細明體", (FontRate * 9))
        Txt11.Height = ScrRate * 400
        Txt12 = New TextBox
        Txt12.Font = New Font("細明體", (FontRate * 9))
        Txt12.Height = ScrRate * 400
        Txt13 = New TextBox
        Txt13.Font = New Font("細明體", (FontRate * 9))
        Txt13.Height = ScrRate * 400
        Txt14 = New TextBox
        Txt14.Font = New Font("細明體", (FontRate * 9))
        Txt14.Height = ScrRate * 400
        Txt15 = New TextBox
        Txt15.Font = New Font("細明體", (FontRate * 9))
        Txt15.Height = ScrRate * 400
        Txt16 = New TextBox
        Txt16.Font = New Font("細明體", (FontRate * 9))
        Txt16.Height = ScrRate * 400

        If GG = "1" Then
            ' Only ACCT4 and ARDATEPOSINO are checked for DBNull here; the later fields are
            ' assigned straight from the record.
            If Not IsDBNull(Rs14.Fields("ACCT4").Value) Then
                Txt1.Text = Rs14.Fields("ACCT4").Value
            Else
                Txt1.Text = ""
            End If
            If Not IsDBNull(Rs14.Fields("ARDATEPOSINO").Value) Then
                Txt0.Text = Rs14.Fields("ARDATEPOSINO").Value
            Else
                Txt0.Text = ""
            End If



            Txt10.Text = Rs14.Fields("ARDATE").Value

            ' The label in Txt2 comes from the first two characters of the account in Txt1. For
            ' example, "1201" gives "應收帳款" and "1102" gives "銀行存款"; any other prefix, including an
            ' empty account, leaves Txt2 empty.
            If Mid(Txt1.Text, 1, 2) = "12" Then
                Txt2.Text = "應收帳款"
            Else
                If Mid(Txt1.Text, 1, 2) = "11" Then
                    Txt2.Text = "銀行存款"
                End If
            End If

            Txt9.Text = Rs14.Fields("ARDATEP").Value
            Txt8.Text = Rs14.Fields("ARDATEA").Value
            Txt3.Text = Rs14.Fields("CODE").Value
            Txt4.Text = Rs14.Fields("SNME").Value
            Txt5.Text = Rs14.Fields("PINUMBER").Value
            Txt6.Text = Rs14.Fields("PKNO").Value
            ' Two fixed decimals with no digit grouping, e.g. 1234.5 shows as "1234.50"; right
            ' alignment lines amounts up.
            Txt7.Text = Format((Rs14.Fields("UNINVAMT").Value), "#########0.00")
            Txt7.TextAlign = HorizontalAlignment.Right
            Txt11.Text = Rs14.Fields("UNINVAMTARNO").Value
            Txt12.Text = Rs14.Fields("ITMREC").Value
            Txt13.Text = Rs14.Fields("WATERNO").Value
            Txt14.Text = Rs14.Fields("WATERITMREC").Value
            Txt15.Text = ""
            Txt16.Text = ""

        End If
        If GG = "0" Then
            Txt0.Text = ""
            Txt1.Text = ""
            Txt2.Text = ""
            Txt3.Text = ""
            Txt4.Text = ""
            Txt5.Text = ""
            Txt6.Text = ""
            Txt7.Text = ""
            Txt8.Text = ""
            Txt9.Text = ""
            Txt10.Text = ""
            Txt11.Text = ""
            Txt12.Text = ""
            Txt13.Text = ""
            Txt14.Text = ""
            Txt15.Text = ""
            Txt16.Text = ""

        End If


    End Sub

    Private Sub Cmd1006_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Cmd1006.MouseClick

        ' Both boxes are filled by Dgd10_MouseClick; if either is empty, nothing is looked up or
        ' deleted.
        If TextBox1008.Text = "" Or TextBox1009.Text = "" Then
            MsgBox("未選取欲刪除之項目")
            Exit Sub
        End If

        ' Trimmed copies become the shared seek key used by every recordset below: MADOPIMORETLE
        ' first, then the ARDATEPOSINO value.
        MAdoOdrAcntAR10ARDATEPOSINO = Trim(TextBox1008.Text)
        MADOPIMORETLE = Trim(TextBox1009.Text)

        ' Each companion recordset is opened only when its flag is not "Y", so an already open one
        ' is reused.
        If RsOp12 = "Y" Then
        Else
            OpenRS12()
        End If
        If RsOp13 = "Y" Then
        Else
            OpenRS13()
        End If
        If RsOp17 = "Y" Then
        Else
            OpenRS17()
        End If

        ' The key order matches Dgd10 columns 3 and 0 as copied by Dgd10_MouseClick.
        Rs14.Requery()
        Rs14.Index = "CODEARMO"
        Rs14.Seek(New Object() {MADOPIMORETLE, MAdoOdrAcntAR10ARDATEPOSINO})


        ' The main row is checked first, so a missing record stops the handler before any
        ' companion row is removed.
        If Rs14.EOF Then
            MsgBox("並沒有找到這筆資料，無法刪除")
            Exit Sub
        End If

        ' A missing companion row is skipped without a message; only Rs14's absence is reported.
        Rs12.Requery()
        Rs12.Index = "CODEARMO"
        Rs12.Seek(New Object() {MADOPIMORETLE, MAdoOdrAcntAR10ARDATEPOSINO})

        If Rs12.EOF = True Then

        Else
            Rs12.Delete(AffectEnum.adAffectCurrent)
            Rs12.Update()
            Rs12.MoveNext()

        End If
        Rs13.Requery()
        Rs13.Index = "CODEARMO"
        Rs13.Seek(New Object() {MADOPIMORETLE, MAdoOdrAcntAR10ARDATEPOSINO})

        If Rs13.EOF = True Then

        Else
            Rs13.Delete(AffectEnum.adAffectCurrent)
            Rs13.Update()
            Rs13.MoveNext()

        End If

        Rs17.Requery()
        Rs17.Index = "CODEARMO"
        Rs17.Seek(New Object() {MADOPIMORETLE, MAdoOdrAcntAR10ARDATEPOSINO})

        If Rs17.EOF = True Then


        Else
            Rs17.Delete(AffectEnum.adAffectCurrent)
            Rs17.Update()
            Rs17.MoveNext()

        End If
        ' Rs14 is deleted last and still sits on the row its own seek found, since only the other
        ' recordsets have moved since then.
        Rs14.Delete(AffectEnum.adAffectCurrent)
        Rs14.Update()
        Rs14.MoveNext()


        ' The cursor lands past the deleted row. At either end of the recordset the grid is
        ' cleared and then reloaded.
        If Rs14.EOF Or Rs14.BOF Then
            Dgd10.Rows.Clear()
            Dgd10In()
        Else
            Dgd10In()
        End If

    End Sub
    Private Sub Dgd10_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Dgd10.MouseClick
        ' Clicks outside a data row, or on a row with a blank first cell, are ignored, so the
        ' boxes keep the previous selection.
        If IsNothing(Dgd10.CurrentRow) Then Exit Sub

        If CStr(Dgd10.Item(0, Dgd10.CurrentRow.Index).Value) = "" Then
            Exit Sub
        End If

        ' Column 0 becomes the ARDATEPOSINO part of the delete key and column 3 the MADOPIMORETLE
        ' part, both read by Cmd1006.
        TextBox1008.Text = Dgd10.Item(0, Dgd10.CurrentRow.Index).Value
        TextBox1009.Text = Dgd10.Item(3, Dgd10.CurrentRow.Index).Value

    End Sub
    Private Sub DgdARBK01_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DgdARBK01.MouseClick
        If IsNothing(DgdARBK01.CurrentRow) Then Exit Sub

        If CStr(DgdARBK01.Item(0, DgdARBK01.CurrentRow.Index).Value) = "" Then
            Exit Sub
        End If

        ' Column 0 gives the ARDATEPOSINO key, column 1 the account handed to OpenRS16, and column
        ' 3 the MADOPIMORETLE key, all read by CmdARBK06.
        TextARBK08.Text = DgdARBK01.Item(0, DgdARBK01.CurrentRow.Index).Value
        TextARBK09.Text = DgdARBK01.Item(1, DgdARBK01.CurrentRow.Index).Value
        TextARBK10.Text = DgdARBK01.Item(3, DgdARBK01.CurrentRow.Index).Value

    End Sub
    Private Sub CmdARBK06_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles CmdARBK06.MouseClick

        ' Only the key and account boxes are tested here; TextARBK10 supplies the first seek key
        ' below.
        If TextARBK08.Text = "" Or TextARBK09.Text = "" Then
            MsgBox("未選取欲刪除之項目")
            Exit Sub
        End If


        MAdoOdrAcntAR17ARDATEPOSINO = Trim(TextARBK08.Text)
        MADOPIMORETLE = Trim(TextARBK10.Text)

        ' The account from TextARBK09 is stored only when Rs16 has to be opened; an already open
        ' Rs16 keeps the rows it was opened with.
        If RsOp16 = "Y" Then
        Else
            MAdoOdrAcntARJANCACCT4 = Trim(TextARBK09.Text)
            OpenRS16()
        End If

        If RsOp17 = "Y" Then
        Else
            OpenRS17()
        End If

        ' Same order as in Cmd1006: confirm the Rs14 row exists, remove matching Rs16 and Rs17
        ' rows, then remove the Rs14 row itself.
        Rs14.Requery()
        Rs14.Index = "CODEARMO"
        Rs14.Seek(New Object() {MADOPIMORETLE, MAdoOdrAcntAR17ARDATEPOSINO})

        If Rs14.EOF Then
            MsgBox("並沒有找到這筆資料，無法刪除")
            Exit Sub
        End If

        Rs16.Requery()
        Rs16.Index = "CODEARMO"
        Rs16.Seek(New Object() {MADOPIMORETLE, MAdoOdrAcntAR17ARDATEPOSINO})

        If Rs16.EOF = True Then

        Else
            Rs16.Delete(AffectEnum.adAffectCurrent)
            Rs16.Update()
            Rs16.MoveNext()
        End If
        Rs17.Requery()
        Rs17.Index = "CODEARMO"
        Rs17.Seek(New Object() {MADOPIMORETLE, MAdoOdrAcntAR17ARDATEPOSINO})

        If Rs17.EOF = True Then


        Else
            Rs17.Delete(AffectEnum.adAffectCurrent)
            Rs17.Update()
            Rs17.MoveNext()
        End If
        Rs14.Delete(AffectEnum.adAffectCurrent)
        Rs14.Update()
        Rs14.MoveNext()


        ' As in Cmd1006, the grid is emptied only when the cursor ran off either end, then
        ' DgdARBK01In refills it.
        If Rs14.EOF Or Rs14.BOF Then
            DgdARBK01.Rows.Clear()
            DgdARBK01In()
        Else
            DgdARBK01In()

        End If

    End Sub
    Private Sub Cmd81_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Cmd81.MouseClick

        ' An empty grid has no page to move from, so the button does nothing.
        If Dgd7.Rows.Count = 0 Then
        Else

            Rs15.Requery()
            Rs15.Index = "CODEARMO"
            ' Rs15 is placed on the first item of the current page so the loop can count back from
            ' it.
            Rs15.Seek(New Object() {MADOPIMORETLE, PageBeginItem})


            If Not Rs15.EOF Then

                ' Steps back up to 15 rows, moving PageBeginItem with each step. If the page
                ' starts on the 20th row, the loop ends on the 5th. If it starts on the 4th, three
                ' steps reach the 1st, the fourth hits BOF, and MoveNext returns to the 1st, so
                ' the page starts at the top.
                DD = 1
                Do While DD <= 15
                    Rs15.MovePrevious()

                    If Not Rs15.BOF Then
                        PageBeginItem = Rs15.Fields("PINUMBER").Value
                        DD = DD + 1
                    Else
                        Rs15.MoveNext()
                        PageBeginItem = Rs15.Fields("PINUMBER").Value
                        DD = 16
                        Exit Do
                    End If
                Loop

            Else
                ' If the current start cannot be found, PageBeginItem is kept and the grid is
                ' redrawn from the same place.
                MsgBox("NOT FOUND, NOT CHANGE !")

                PageBeginItem = PageBeginItem

            End If

            ' Dgd7In redraws the grid from the updated PageBeginItem.
            Dgd7In()
        End If
    End Sub
    Private Sub Cmd82_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Cmd82.MouseClick

        If Dgd7.Rows.Count = 0 Then
        Else
            Rs15.Requery()
            Rs15.Index = "CODEARMO"
            Rs15.Seek(New Object() {MADOPIMORETLE, PageBeginItem})


            ' Moving forward makes the current page's end item the next start, with no row
            ' counting. If the start is not found, the page stays put and, unlike Cmd81, no
            ' message is shown.
            If Not Rs15.EOF Then

                PageBeginItem = PageEndItem
            Else

                PageBeginItem = PageBeginItem

            End If

            Dgd7In()
        End If

    End Sub
    ''' <summary>
    ''' Same backward paging as Cmd81 but for Dgd11. Both grids share Rs15 and PageBeginItem, so a
    ''' position reached in one grid carries over to the other.
    ''' </summary>
    Private Sub Cmd1101_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Cmd1101.MouseClick

        If Dgd11.Rows.Count = 0 Then
        Else
            Rs15.Requery()
            Rs15.Index = "CODEARMO"
            Rs15.Seek(New Object() {MADOPIMORETLE, PageBeginItem})


            If Not Rs15.EOF Then

                DD = 1
                Do While DD <= 15
                    Rs15.MovePrevious()

                    If Not Rs15.BOF Then
                        PageBeginItem = Rs15.Fields("PINUMBER").Value
                        DD = DD + 1
                    Else
                        Rs15.MoveNext()
                        PageBeginItem = Rs15.Fields("PINUMBER").Value
                        DD = 16
                        Exit Do
                    End If
                Loop

            Else
                MsgBox("NOT FOUND, NOT CHANGE !")

                PageBeginItem = PageBeginItem

            End If

            Dgd11In()
        End If
    End Sub
    ''' <summary>
    ''' Forward paging for Dgd11, matching Cmd82, including the silent no-change case when the start
    ''' is missing.
    ''' </summary>
    Private Sub Cmd1102_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Cmd1102.MouseClick

        If Dgd11.Rows.Count = 0 Then
        Else
            Rs15.Requery()
            Rs15.Index = "CODEARMO"
            Rs15.Seek(New Object() {MADOPIMORETLE, PageBeginItem})


            If Not Rs15.EOF Then

                PageBeginItem = PageEndItem
            Else

                PageBeginItem = PageBeginItem

            End If

            Dgd11In()
        End If

    End Sub


End Class
