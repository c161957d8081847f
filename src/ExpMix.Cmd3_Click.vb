' Handles clicks from the Cmd3 button array by renumbering each button's TabIndex to its array
' position and then dispatching on the clicked button's index. Buttons 0–9 start logo or
' signature/order picture setup for either Excel or print output, and most of them record the
' chosen mode in PicType. Buttons 21 and 22 then read PicType to decide what to reset or which set
' of size and position fields to save in Rs29. Buttons 10, 20 and 22 close this form and show
' EXPALL.
Imports ADODB
Imports System.Runtime.InteropServices.Marshal
Imports office = Microsoft.Office.Core

Partial Public Class ExpMix
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Excel instance that button 20 quits; nothing here creates it.
    ''' </summary>
    Dim oXL As Microsoft.Office.Interop.Excel.Application
    ''' <summary>
    ''' Mode chosen by an earlier button click and read by buttons 21 and 22. Names ending in PRINT
    ''' select the print fields, and names ending in EXCEL select the Excel fields.
    ''' </summary>
    Dim PicType As String

    Private Sub Cmd3_Click(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim A As Integer
        ' Overwrites tab order so that TabIndex equals the array slot (0–30), letting the dispatch
        ' below identify the button.
        For A = 0 To 30
            Cmd3(A).TabIndex = A
        Next
        ' Late-bound Object so TabIndex can be read from the sender without a cast.
        Dim J As Object
        J = sender
        If J.TabIndex = 0 Then
            PicForLogoEXCEL()
        End If
        If J.TabIndex = 1 Then
            Me.PicType = "PIQTEXCEL"
            PiQtSignForEXCEL()
        End If
        If J.TabIndex = 2 Then
            Me.PicType = "ODREXCEL"
            PiQtSignForEXCEL()
        End If
        If J.TabIndex = 3 Then
            Me.PicType = "ODRENEXCEL"
            PiQtSignForEXCEL()
        End If
        If J.TabIndex = 4 Then
            Me.PicType = "PKINEXCEL"
            PiQtSignForEXCEL()
        End If
        If J.TabIndex = 5 Then
            PicForLogoPrint()
        End If
        If J.TabIndex = 6 Then
            Me.PicType = "PIQTPRINT"
            PiQtSignForEXCEL()
        End If
        If J.TabIndex = 7 Then
            Me.PicType = "ODRPRINT"
            PiQtSignForEXCEL()
        End If
        If J.TabIndex = 8 Then
            Me.PicType = "ODRENPRINT"
            PiQtSignForEXCEL()
        End If
        If J.TabIndex = 9 Then
            Me.PicType = "PKINPRINT"
            PiQtSignForEXCEL()
        End If
        ' Leaves without saving after closing the recordset connections.
        If J.TabIndex = 10 Then
            CloseRsConn()
            Me.Close()
            EXPALL.Show()
        End If
        If J.TabIndex = 11 Then
            PrintSignPaper()
        End If
        ' Quits Excel, then returns to EXPALL.
        If J.TabIndex = 20 Then
            oXL.Quit()
            Me.Close()
            EXPALL.Show()
        End If
        ' Only modes this form can set lead to a reset; an empty or unrecognised PicType does
        ' nothing.
        If J.TabIndex = 21 Then
            If Me.PicType = "LOGOPRINT" Or Me.PicType = "LOGOEXCEL" Then
                ResetLogoPrint()
            End If
            If Me.PicType = "PIQTEXCEL" Or Me.PicType = "PKINEXCEL" Or Me.PicType = "ODREXCEL" Or Me.PicType = "PIQTPRINT" Or Me.PicType = "PKINPRINT" Or Me.PicType = "ODRPRINT" Or Me.PicType = "ODRENEXCEL" Or Me.PicType = "ODRENPRINT" Then
                ResetOrderAndSign()
            End If
        End If
        If J.TabIndex = 22 Then
            CallSignFile()
            ' Requery refreshes the data before Seek on the PICNAME index finds the existing
            ' picture row.
            Rs29.Requery()
            Rs29.Index = "PICNAME"
            Rs29.Seek(LogoName)
            If Not Rs29.EOF Then
                Rs29.Fields("PICNAME").Value = Trim(LogoName)
                ' For example, after button 6 (PIQTPRINT), Text20 "1.5" is stored as PICPRATEWIDTH
                ' 1.5, and the Excel fields are left unchanged.
                If Me.PicType = "LOGOPRINT" Or Me.PicType = "PIQTPRINT" Or Me.PicType = "ODRPRINT" Or Me.PicType = "PKINPRINT" Or Me.PicType = "ODRENPRINT" Then
                    ' Empty or non-numeric text cancels the pending edit and leaves the form open.
                    If Not SizeTextsAreNumeric() Then
                        Rs29.CancelUpdate()
                        MsgBox("寬度, 高度, 左邊, 上邊 都要輸入數字 !!")
                        Exit Sub
                    End If
                    Rs29.Fields("PICPRATEWIDTH").Value = CDbl(Me.Text20.Text)
                    Rs29.Fields("PICPRATEHEIGHT").Value = CDbl(Me.Text21.Text)
                    Rs29.Fields("PICPLEFT").Value = CDbl(Me.Text22.Text)
                    Rs29.Fields("PICPTOP").Value = CDbl(Me.Text23.Text)
                    Rs29.Fields("PICPATH").Value = "C:\TOPEXP\"
                End If
                ' Excel modes write the same four text boxes into the PICE* fields instead.
                If Me.PicType = "LOGOEXCEL" Or Me.PicType = "PIQTEXCEL" Or Me.PicType = "ODREXCEL" Or Me.PicType = "PKINEXCEL" Or Me.PicType = "ODRENEXCEL" Then
                    If Not SizeTextsAreNumeric() Then
                        Rs29.CancelUpdate()
                        MsgBox("寬度, 高度, 左邊, 上邊 都要輸入數字 !!")
                        Exit Sub
                    End If
                    Rs29.Fields("PICERATEWIDTH").Value = CDbl(Me.Text20.Text)
                    Rs29.Fields("PICERATEHEIGHT").Value = CDbl(Me.Text21.Text)
                    Rs29.Fields("PICELEFT").Value = CDbl(Me.Text22.Text)
                    Rs29.Fields("PICETOP").Value = CDbl(Me.Text23.Text)
                    Rs29.Fields("PICPATH").Value = "C:\TOPEXP\"
                End If
                ' Commits whichever field group was set; cancelled edits exited earlier.
                Rs29.Update()
            Else
                ' No row matches LogoName, so a row is created with every field first given a
                ' blank value.
                Rs29.AddNew()
                Dim A1 As Integer
                ' A type of 202 is ADO's adVarWChar, so string fields get an empty string and all
                ' other fields get 0.
                For A1 = 0 To Rs29.Fields.Count - 1
                    If Rs29.Fields(A1).Type = 202 Then
                        Rs29.Fields(A1).Value = ""
                    Else
                        Rs29.Fields(A1).Value = 0
                    End If
                Next
                ' ITMREC continues the record count, so with 4 rows the new one gets 5.
                Rs29.Fields("ITMREC").Value = Rs29.RecordCount + 1
                Rs29.Update()

                ' Defaults give both print and Excel placement zero offsets and a scale of 1.
                Rs29.Fields("PICNAME").Value = Trim(LogoName)
                Rs29.Fields("PICTDES").Value = "SIGN FOR YOUR COMPANY"
                Rs29.Fields("PICPATH").Value = "C:\TOPEXP\"
                Rs29.Fields("PICPLEFT").Value = 0
                Rs29.Fields("PICPTOP").Value = 0
                Rs29.Fields("PICPRATEWIDTH").Value = 1
                Rs29.Fields("PICPRATEHEIGHT").Value = 1

                Rs29.Fields("PICELEFT").Value = 0
                Rs29.Fields("PICETOP").Value = 0
                Rs29.Fields("PICERATEWIDTH").Value = 1
                Rs29.Fields("PICERATEHEIGHT").Value = 1
                Rs29.Update()
            End If
            ' Closes Rs29 and its connection and marks it closed with RsOp29 "N" before the
            ' general cleanup.
            Rs29.Close()
            Conn29.Close()
            RsOp29 = "N"
            CloseRsConn()
            Me.Close()
            EXPALL.Show()
        End If
    End Sub

    ''' <summary>
    ''' True only if all four size and position boxes (width, height, left, top) hold numbers, so
    ''' CDbl below cannot fail.
    ''' </summary>
    Private Function SizeTextsAreNumeric() As Boolean
        Return IsNumeric(Me.Text20.Text) AndAlso IsNumeric(Me.Text21.Text) AndAlso IsNumeric(Me.Text22.Text) AndAlso IsNumeric(Me.Text23.Text)
    End Function
End Class
