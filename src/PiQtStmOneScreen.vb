''' <summary>
''' Declares fifty private TextBox fields, numbered Txt0 through Txt49 with no gaps, and a handler
''' that the base class's Load event calls. The handler's body is empty, so loading runs no setup of
''' its own and leaves each field as it was.
''' </summary>
Public Class PiQtStmOneScreen

    ''' <summary>
    ''' Each of these fields starts as Nothing, as every reference field does in Visual Basic. Until
    ''' a TextBox object is assigned to a field, any code that reads a member of it, such as Text,
    ''' throws a NullReferenceException.
    ''' </summary>
    Private Txt0 As System.Windows.Forms.TextBox
    Private Txt1 As System.Windows.Forms.TextBox
    Private Txt2 As System.Windows.Forms.TextBox
    Private Txt3 As System.Windows.Forms.TextBox
    Private Txt4 As System.Windows.Forms.TextBox
    Private Txt5 As System.Windows.Forms.TextBox
    Private Txt6 As System.Windows.Forms.TextBox
    Private Txt7 As System.Windows.Forms.TextBox
    Private Txt8 As System.Windows.Forms.TextBox
    Private Txt9 As System.Windows.Forms.TextBox
    Private Txt10 As System.Windows.Forms.TextBox
    Private Txt11 As System.Windows.Forms.TextBox
    Private Txt12 As System.Windows.Forms.TextBox
    Private Txt13 As System.Windows.Forms.TextBox
    Private Txt14 As System.Windows.Forms.TextBox
    Private Txt15 As System.Windows.Forms.TextBox
    Private Txt16 As System.Windows.Forms.TextBox
    Private Txt17 As System.Windows.Forms.TextBox
    Private Txt18 As System.Windows.Forms.TextBox
    Private Txt19 As System.Windows.Forms.TextBox
    Private Txt20 As System.Windows.Forms.TextBox
    Private Txt21 As System.Windows.Forms.TextBox
    Private Txt22 As System.Windows.Forms.TextBox
    Private Txt23 As System.Windows.Forms.TextBox
    Private Txt24 As System.Windows.Forms.TextBox
    Private Txt25 As System.Windows.Forms.TextBox
    Private Txt26 As System.Windows.Forms.TextBox
    Private Txt27 As System.Windows.Forms.TextBox
    Private Txt28 As System.Windows.Forms.TextBox
    Private Txt29 As System.Windows.Forms.TextBox
    Private Txt30 As System.Windows.Forms.TextBox
    Private Txt31 As System.Windows.Forms.TextBox
    Private Txt32 As System.Windows.Forms.TextBox
    Private Txt33 As System.Windows.Forms.TextBox
    Private Txt34 As System.Windows.Forms.TextBox
    Private Txt35 As System.Windows.Forms.TextBox
    Private Txt36 As System.Windows.Forms.TextBox
    Private Txt37 As System.Windows.Forms.TextBox
    Private Txt38 As System.Windows.Forms.TextBox
    Private Txt39 As System.Windows.Forms.TextBox
    Private Txt40 As System.Windows.Forms.TextBox
    Private Txt41 As System.Windows.Forms.TextBox
    Private Txt42 As System.Windows.Forms.TextBox
    Private Txt43 As System.Windows.Forms.TextBox
    Private Txt44 As System.Windows.Forms.TextBox
    Private Txt45 As System.Windows.Forms.TextBox
    Private Txt46 As System.Windows.Forms.TextBox
    Private Txt47 As System.Windows.Forms.TextBox
    Private Txt48 As System.Windows.Forms.TextBox
    Private Txt49 As System.Windows.Forms.TextBox

    ''' <summary>
    ''' The Handles MyBase.Load clause attaches this method to the Load event that the base class
    ''' raises, so it runs whenever that event fires. Because the body is empty, none of the fields
    ''' above is created or changed here.
    ''' </summary>
    Private Sub PiQtStmOneScreen_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub
End Class
