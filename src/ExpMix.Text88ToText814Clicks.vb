' Click handlers for the boxes Text88 through Text814 switch each box between Y and N and write
' the same letter to a matching field of the recordset Rs1. Each change is saved at once with
' Update. Every handler follows the same steps: it stores its box number in VarA, builds the field
' name in VarB from T2 and that number, reads the box's trimmed text, and then flips both the box
' and the field. T2 is the shared value that picks which group of columns the whole row of boxes
' writes to.
Imports System.Drawing.Printing
Imports System.Data.OleDb
Imports System.Drawing.Font
Imports System.Drawing.StringFormat
Imports System.Drawing.Drawing2D
Imports ADODB



Partial Public Class ExpMix
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Only the two-digit formatted value of T2 is used. With T2 = 5, the field names run from R058
    ''' to R0514, and whatever T2 holds at click time decides which columns are written.
    ''' </summary>
    Dim T2 As Object
    ''' <summary>
    ''' VarA and VarB are set again at the start of each handler, so neither carries anything from
    ''' one click to the next.
    ''' </summary>
    Dim VarA As Object
    Dim VarB As Object



    Private Sub Text88_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text88.Click    '/= SELECCION PROVEEDOR ONU
        VarA = 8
        ' For T2 = 7, this gives R078. The box number is added without padding, so boxes 8 and 9
        ' get one-digit endings and boxes 10 to 14 get two-digit ones.
        VarB = "R" & Format(T2, "00") & "8"
        ' VarA = 8 builds the name Text88, which is the box that was clicked. Any text other than
        ' Y, including an empty box, goes to the Else branch and becomes Y.
        If Trim(Controls("Text8" & VarA).Text) = "Y" Then
            Controls("Text8" & VarA).text = "N"
            ' Update follows each assignment, so the stored field matches the box after every
            ' click.
            Rs1.Fields(VarB).Value = "N"
            Rs1.Update()
        Else
            Controls("Text8" & VarA).text = "Y"
            Rs1.Fields(VarB).Value = "Y"
            Rs1.Update()
        End If

    End Sub
    Private Sub Text89_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text89.Click    '/= SELECCION PROVEEDOR ONU
        VarA = 9
        VarB = "R" & Format(T2, "00") & "9"
        ' Trim lets a value such as "Y " still count as Y before it is flipped.
        If Trim(Controls("Text8" & VarA).Text) = "Y" Then
            Controls("Text8" & VarA).text = "N"
            Rs1.Fields(VarB).Value = "N"
            Rs1.Update()
        Else
            Controls("Text8" & VarA).text = "Y"
            Rs1.Fields(VarB).Value = "Y"
            Rs1.Update()
        End If
    End Sub
    Private Sub Text810_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text810.Click    '/= SELECCION PROVEEDOR ONU
        VarA = 10
        ' With T2 = 3 this writes column R0310, and with T2 = 12 column R1210.
        VarB = "R" & Format(T2, "00") & "10"
        If Trim(Controls("Text8" & VarA).Text) = "Y" Then
            Controls("Text8" & VarA).text = "N"
            Rs1.Fields(VarB).Value = "N"
            Rs1.Update()
        Else
            Controls("Text8" & VarA).text = "Y"
            Rs1.Fields(VarB).Value = "Y"
            Rs1.Update()
        End If
    End Sub
    Private Sub Text811_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text811.Click    '/= SELECCION PROVEEDOR ONU
        VarA = 11
        ' With T2 = 12 and box 11, the name is R1211. The name is only built here, so an ADODB
        ' Fields lookup for a column that does not exist raises an error.
        VarB = "R" & Format(T2, "00") & "11"
        If Trim(Controls("Text8" & VarA).Text) = "Y" Then
            Controls("Text8" & VarA).text = "N"
            Rs1.Fields(VarB).Value = "N"
            Rs1.Update()
        Else
            Controls("Text8" & VarA).text = "Y"
            Rs1.Fields(VarB).Value = "Y"
            Rs1.Update()
        End If
    End Sub
    Private Sub Text812_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text812.Click    '/= SELECCION PROVEEDOR ONU
        VarA = 12
        VarB = "R" & Format(T2, "00") & "12"
        If Trim(Controls("Text8" & VarA).Text) = "Y" Then
            Controls("Text8" & VarA).text = "N"
            Rs1.Fields(VarB).Value = "N"
            Rs1.Update()
        Else
            Controls("Text8" & VarA).text = "Y"
            Rs1.Fields(VarB).Value = "Y"
            Rs1.Update()
        End If
    End Sub
    Private Sub Text813_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text813.Click    '/= SELECCION PROVEEDOR ONU
        VarA = 13
        VarB = "R" & Format(T2, "00") & "13"
        If Trim(Controls("Text8" & VarA).Text) = "Y" Then
            Controls("Text8" & VarA).text = "N"
            Rs1.Fields(VarB).Value = "N"
            Rs1.Update()
        Else
            Controls("Text8" & VarA).text = "Y"
            Rs1.Fields(VarB).Value = "Y"
            Rs1.Update()
        End If
    End Sub
    Private Sub Text814_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text814.Click    '/= SELECCION PROVEEDOR ONU
        VarA = 14
        VarB = "R" & Format(T2, "00") & "14"
        ' This is the last box in the row, and it has the same toggle with box number 14.
        If Trim(Controls("Text8" & VarA).Text) = "Y" Then
            Controls("Text8" & VarA).text = "N"
            Rs1.Fields(VarB).Value = "N"
            Rs1.Update()
        Else
            Controls("Text8" & VarA).text = "Y"
            Rs1.Fields(VarB).Value = "Y"
            Rs1.Update()
        End If
    End Sub


End Class
