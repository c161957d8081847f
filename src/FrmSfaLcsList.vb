' Holds the declarations for a Windows Forms form, one part of a partial class: radio buttons and
' group boxes, fifty text box references, and numeric, string and Object fields for text layout,
' printing through the VB6-compatible Printer type, and Excel page setup and ranges. None of the
' fields has an initializer, so each starts as Nothing or zero until assigned.
Imports Microsoft.VisualBasic.PowerPacks.Printing.Compatibility.VB6

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FrmSfaLcsList
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods with Handles clauses bind to these controls' events, and assigning a
    ''' new control to the field moves those handlers to it.
    ''' </summary>
    Friend WithEvents OptWord0 As System.Windows.Forms.RadioButton
    Friend WithEvents FramWord As System.Windows.Forms.GroupBox
    Friend WithEvents FramIndex As System.Windows.Forms.GroupBox
    Friend WithEvents OptIndex4 As System.Windows.Forms.RadioButton
    Friend WithEvents OptIndex3 As System.Windows.Forms.RadioButton
    Friend WithEvents OptIndex2 As System.Windows.Forms.RadioButton
    Friend WithEvents OptIndex1 As System.Windows.Forms.RadioButton
    Friend WithEvents OptIndex0 As System.Windows.Forms.RadioButton
    Friend WithEvents FramOmk As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' Not declared WithEvents, so its events can only be wired with AddHandler.
    ''' </summary>
    Private bindingSource1 As System.Windows.Forms.BindingSource

    ''' <summary>
    ''' Class-level Dim is Private, and these text boxes are not WithEvents, so any event handling
    ''' on them needs AddHandler.
    ''' </summary>
    Dim Txt0 As TextBox
    Dim Txt1 As TextBox
    Dim Txt2 As TextBox
    Dim Txt3 As TextBox
    Dim Txt4 As TextBox
    Dim Txt5 As TextBox
    Dim Txt6 As TextBox
    Dim Txt7 As TextBox
    Dim Txt8 As TextBox
    Dim Txt9 As TextBox
    Dim Txt10 As TextBox
    Dim Txt11 As TextBox
    Dim Txt12 As TextBox
    Dim Txt13 As TextBox
    Dim Txt14 As TextBox
    Dim Txt15 As TextBox
    Dim Txt16 As TextBox
    Dim Txt17 As TextBox
    Dim Txt18 As TextBox
    Dim Txt19 As TextBox
    Dim Txt20 As TextBox
    Dim Txt21 As TextBox
    Dim Txt22 As TextBox
    Dim Txt23 As TextBox
    Dim Txt24 As TextBox
    Dim Txt25 As TextBox
    Dim Txt26 As TextBox
    Dim Txt27 As TextBox
    Dim Txt28 As TextBox
    Dim Txt29 As TextBox
    Dim Txt30 As TextBox
    Dim Txt31 As TextBox
    Dim Txt32 As TextBox
    Dim Txt33 As TextBox
    Dim Txt34 As TextBox
    Dim Txt35 As TextBox
    Dim Txt36 As TextBox
    Dim Txt37 As TextBox
    Dim Txt38 As TextBox
    Dim Txt39 As TextBox
    Dim Txt40 As TextBox
    Dim Txt41 As TextBox
    Dim Txt42 As TextBox
    Dim Txt43 As TextBox
    Dim Txt44 As TextBox
    Dim Txt45 As TextBox
    Dim Txt46 As TextBox
    Dim Txt47 As TextBox
    Dim Txt48 As TextBox
    Dim Txt49 As TextBox
    Dim T1 As Integer
    Dim T2 As Integer

    ''' <summary>
    ''' In a VB.NET multi-name Dim, every name without its own As clause takes the type of the
    ''' following As, so all ten MaxLen fields are Double, not Object.
    ''' </summary>
    Dim MaxLen1, MaxLen2, MaxLen3, MaxLen4, MaxLen5, MaxLen6, MaxLen7, MaxLen8, MaxLen9, MaxLen10 As Double
    Dim MaxLen11, MaxLen12, MaxLen13, MaxLen14, MaxLen15, MaxLen16, MaxLen17, MaxLen18, MaxLen19, MaxLen20 As Double
    Dim MaxLen21, MaxLen As Double
    Dim TxtR1Show As String
    Dim ShowColum As Double
    Dim OperMode As String
    Private Printer As Printer
    Private XFont As System.Drawing.Font
    Private Xsz As System.Drawing.SizeF
    Private g As System.Drawing.Graphics
    Dim pgs As Microsoft.Office.Interop.Excel.PageSetup
    Dim Rge As Microsoft.Office.Interop.Excel.Ranges
    ''' <summary>
    ''' All three are Object, so arithmetic on them is late-bound and resolved at run time.
    ''' </summary>
    Dim PicHeight, PicWidth, PicRate As Object
    Dim R As Microsoft.Office.Interop.Excel.Range
    Dim xxi As Double
    Dim PageBeginItem, PageNowItem, PageEndItem As String
    Dim BeginShow As String
    Dim ScreenTurns As String
    Dim Lti As Double
    ''' <summary>
    ''' Every name in this list is typed Object by the single trailing As clause.
    ''' </summary>
    Dim FSTPRT, PAGEREST, PAGEHIGH, TtlLin, FONTSZ, LENPCNT, MTIT, CX, CY, TX, TY As Object
    Dim LINH As Single
    ''' <summary>
    ''' Both Pag and Rect are Integer.
    ''' </summary>
    Dim Pag, Rect As Integer
    Dim FldLen1, FldLen2, FldLen3, FldLen4, FldLen5, FldLen6, FldLen7, FldLen8, FldLen9, FldLen10 As Object
    Dim FldLen11, FldLen12, FldLen13 As Object
    Dim FldChr1, FldChr2, FldChr3, FldChr4, FldChr5, FldChr6, FldChr7, FldChr8, FldChr9, FldChr10 As Object
    Dim FldChr11, FldChr12, FldChr13 As Object
    Dim FldPnt1, FldPnt2, FldPnt3, FldPnt4, FldPnt5, FldPnt6, FldPnt7, FldPnt8, FldPnt9, FldPnt10 As Object
    Dim FldPnt11, FldPnt12, FldPnt13, FldPnt14 As Object
    Dim FLD1, FLD2, FLD3, FLD4, FLD5, FLD6, FLD7, FLD8, FLD9, FLD10 As Object
    Dim FLD11, FLD12, FLD13 As Object
    Dim BndLin As Integer
    Dim TtlWidth, DifLen, EaMLen As Object
    Dim NewItem As String
    Dim MSGREPLY As Object
    ''' <summary>
    ''' Plain Button fields rather than WithEvents, so no Handles clause can refer to them.
    ''' </summary>
    Dim CmdPrtSend As Button
    Dim CmdToWord As Button
    Dim LASTDO As Object
End Class
