' Declares the controls and form-level state of a Windows Forms form, as one part of a partial
' class. The controls include common dialogs, radio buttons with their group boxes, a list box,
' picture boxes, grids, a binding source and fifty text boxes. The state fields that follow hold
' counters, measurements, drawing objects, a VB6-style printer and Excel interop references, all
' shared by the form's members. Nothing here runs, so every field starts at its type default (0
' for numbers, Nothing for strings, objects and references) until other members assign it.
' Controls declared WithEvents can be wired to handlers with Handles clauses, while the Private
' text boxes and binding source need AddHandler instead.
Imports Microsoft.VisualBasic.PowerPacks.Printing.Compatibility.VB6
Imports Microsoft.Office.Interop
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FrmMegaMaStm
    Inherits System.Windows.Forms.Form

    'Windows Form 디자이너에 필요합니다.
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Declared WithEvents so any method of the form can handle their events with a Handles clause.
    ''' Friend access lets other code in the same assembly reach these dialogs directly, and each
    ''' stays Nothing until an instance is assigned.
    ''' </summary>
    Friend WithEvents FontDialog1 As System.Windows.Forms.FontDialog
    Friend WithEvents PDialog1 As System.Windows.Forms.PrintDialog
    Friend WithEvents CDialog1 As System.Windows.Forms.ColorDialog
    Friend WithEvents SDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents FDialog1 As System.Windows.Forms.OpenFileDialog
    ''' <summary>
    ''' Radio buttons are mutually exclusive only among siblings in the same parent container, so
    ''' the GroupBox each one is placed in decides which options switch each other off. The field
    ''' names alone do not fix that grouping.
    ''' </summary>
    Friend WithEvents OptSign1 As System.Windows.Forms.RadioButton
    Friend WithEvents OptWord5 As System.Windows.Forms.RadioButton
    Friend WithEvents OptWord4 As System.Windows.Forms.RadioButton
    Friend WithEvents OptWord3 As System.Windows.Forms.RadioButton
    Friend WithEvents OptWord2 As System.Windows.Forms.RadioButton
    Friend WithEvents OptWord1 As System.Windows.Forms.RadioButton
    Friend WithEvents OptWord0 As System.Windows.Forms.RadioButton
    Friend WithEvents OptPage2 As System.Windows.Forms.RadioButton
    Friend WithEvents OptPage1 As System.Windows.Forms.RadioButton
    Friend WithEvents FramWord As System.Windows.Forms.GroupBox
    Friend WithEvents OptPage0 As System.Windows.Forms.RadioButton
    Friend WithEvents FramPage As System.Windows.Forms.GroupBox
    Friend WithEvents OptAcnt2 As System.Windows.Forms.RadioButton
    Friend WithEvents OptAcnt1 As System.Windows.Forms.RadioButton
    Friend WithEvents FrameAcnt As System.Windows.Forms.GroupBox
    Friend WithEvents OptOmk2 As System.Windows.Forms.RadioButton
    Friend WithEvents OptOmk1 As System.Windows.Forms.RadioButton
    Friend WithEvents FramSign As System.Windows.Forms.GroupBox
    Friend WithEvents OptSign0 As System.Windows.Forms.RadioButton
    Friend WithEvents OptIndex1 As System.Windows.Forms.RadioButton
    Friend WithEvents OptIndex4 As System.Windows.Forms.RadioButton
    Friend WithEvents OptIndex3 As System.Windows.Forms.RadioButton
    Friend WithEvents OptIndex2 As System.Windows.Forms.RadioButton
    Friend WithEvents OptIndex0 As System.Windows.Forms.RadioButton
    Friend WithEvents FramIndex As System.Windows.Forms.GroupBox
    Friend WithEvents FramOmk As System.Windows.Forms.GroupBox
    Friend WithEvents OptDci5 As System.Windows.Forms.RadioButton
    Friend WithEvents OptDci4 As System.Windows.Forms.RadioButton
    Friend WithEvents OptPSRec1 As System.Windows.Forms.RadioButton
    Friend WithEvents OptPSRec0 As System.Windows.Forms.RadioButton
    Friend WithEvents OptDci3 As System.Windows.Forms.RadioButton
    Friend WithEvents OptDci2 As System.Windows.Forms.RadioButton
    Friend WithEvents OptDci1 As System.Windows.Forms.RadioButton
    Friend WithEvents OptDci0 As System.Windows.Forms.RadioButton
    Friend WithEvents OptPSRec2 As System.Windows.Forms.RadioButton
    Friend WithEvents FramPiCsRec As System.Windows.Forms.GroupBox
    Friend WithEvents OptPaper1 As System.Windows.Forms.RadioButton
    Friend WithEvents OptPaper0 As System.Windows.Forms.RadioButton
    Friend WithEvents FramDci As System.Windows.Forms.GroupBox
    Friend WithEvents FramPaper As System.Windows.Forms.GroupBox
    Friend WithEvents OptBnd2 As System.Windows.Forms.RadioButton
    Friend WithEvents OptNbr21 As System.Windows.Forms.RadioButton
    Friend WithEvents OptNbr18 As System.Windows.Forms.RadioButton
    Friend WithEvents OptNbr20 As System.Windows.Forms.RadioButton
    Friend WithEvents OptNbr19 As System.Windows.Forms.RadioButton
    Friend WithEvents OptNbr17 As System.Windows.Forms.RadioButton
    Friend WithEvents OptNbr16 As System.Windows.Forms.RadioButton
    Friend WithEvents OptNbr15 As System.Windows.Forms.RadioButton
    Friend WithEvents OptNbr14 As System.Windows.Forms.RadioButton
    Friend WithEvents OptNbr13 As System.Windows.Forms.RadioButton
    Friend WithEvents OptNbr12 As System.Windows.Forms.RadioButton
    Friend WithEvents OptNbr11 As System.Windows.Forms.RadioButton
    Friend WithEvents OptNbr10 As System.Windows.Forms.RadioButton
    Friend WithEvents OptNbr9 As System.Windows.Forms.RadioButton
    Friend WithEvents FramNbr As System.Windows.Forms.GroupBox
    Friend WithEvents OptNbr8 As System.Windows.Forms.RadioButton
    Friend WithEvents OptNbr7 As System.Windows.Forms.RadioButton
    Friend WithEvents OptNbr6 As System.Windows.Forms.RadioButton
    Friend WithEvents OptNbr5 As System.Windows.Forms.RadioButton
    Friend WithEvents OptNbr4 As System.Windows.Forms.RadioButton
    Friend WithEvents OptNbr3 As System.Windows.Forms.RadioButton
    Friend WithEvents OptNbr2 As System.Windows.Forms.RadioButton
    Friend WithEvents OptNbr1 As System.Windows.Forms.RadioButton
    Friend WithEvents OptNbr0 As System.Windows.Forms.RadioButton
    ''' <summary>
    ''' These Friend WithEvents controls are plain references to the instances the form creates, so
    ''' reading them before the form is set up yields Nothing.
    ''' </summary>
    Friend WithEvents List1 As System.Windows.Forms.ListBox
    Friend WithEvents PicItem As System.Windows.Forms.PictureBox
    Friend WithEvents Pic1 As System.Windows.Forms.PictureBox
    Friend WithEvents PanText3 As System.Windows.Forms.Panel
    Friend WithEvents DGd3 As System.Windows.Forms.DataGridView
    Friend WithEvents DGd1 As System.Windows.Forms.DataGridView
    Friend WithEvents OptKind0 As System.Windows.Forms.RadioButton
    Friend WithEvents OptBnd1 As System.Windows.Forms.RadioButton
    ''' <summary>
    ''' VB identifiers are case-insensitive, so Optkind4 and OptKind4 name this same field, and code
    ''' may refer to it with either spelling.
    ''' </summary>
    Friend WithEvents Optkind4 As System.Windows.Forms.RadioButton
    Friend WithEvents OptKind3 As System.Windows.Forms.RadioButton
    Friend WithEvents OptKind2 As System.Windows.Forms.RadioButton
    Friend WithEvents OptKind1 As System.Windows.Forms.RadioButton
    Friend WithEvents FramKind As System.Windows.Forms.GroupBox
    Friend WithEvents FramBnd As System.Windows.Forms.GroupBox
    Friend WithEvents OptDes3 As System.Windows.Forms.RadioButton
    Friend WithEvents OptDes2 As System.Windows.Forms.RadioButton
    Friend WithEvents OptDes1 As System.Windows.Forms.RadioButton
    Friend WithEvents OptDes0 As System.Windows.Forms.RadioButton
    Friend WithEvents FramDes As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' Private and not declared WithEvents, so no Handles clause can target it; any event handling
    ''' for it has to be attached with AddHandler.
    ''' </summary>
    Private bindingSource1 As System.Windows.Forms.BindingSource
    ''' <summary>
    ''' Fifty text boxes, Txt0 through Txt49, declared Private and without WithEvents. Unlike the
    ''' Friend controls above, they cannot be reached from other forms, and their events need
    ''' AddHandler rather than Handles.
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
    ''' Dim at class level declares a Private field, so these values are visible only inside this
    ''' form and start at 0 for each new instance.
    ''' </summary>
    Dim T1 As Integer
    Dim T2 As Integer
    ''' <summary>
    ''' Double fields start at 0.0, and dividing by one that is still zero gives Infinity or NaN
    ''' rather than an exception, because Double arithmetic follows IEEE rules.
    ''' </summary>
    Dim MaxLen1 As Double
    Dim MaxLen2 As Double
    Dim MaxLen3 As Double
    Dim MaxLen4 As Double
    Dim MaxLen5 As Double
    Dim MaxLen6 As Double
    Dim MaxLen7 As Double
    Dim MaxLen8 As Double
    Dim MaxLen9 As Double
    Dim MaxLen10 As Double
    Dim MaxLen11 As Double
    Dim MaxLen12 As Double
    Dim MaxLen13 As Double
    Dim MaxLen14 As Double
    Dim MaxLen15 As Double
    Dim MaxLen16 As Double
    Dim MaxLen17 As Double
    Dim MaxLen18 As Double
    Dim MaxLen19 As Double
    Dim MaxLen20 As Double
    Dim MaxLen21 As Double
    Dim MaxLen As Double
    ''' <summary>
    ''' String fields start as Nothing, not as an empty string. The VB = operator treats Nothing and
    ''' "" as equal, but calling a member such as Length on Nothing throws NullReferenceException.
    ''' </summary>
    Dim TxtR1Show As String
    Dim ShowColum As Double
    Dim OperMode As String
    ''' <summary>
    ''' The field has the same name as its type, which comes from the VB6 printing compatibility
    ''' import. Inside the class the bare name Printer in an expression refers to this field, which
    ''' is Nothing until assigned.
    ''' </summary>
    Dim Printer As Printer
    ''' <summary>
    ''' Font and Graphics hold GDI resources and implement IDisposable, so whatever replaces these
    ''' fields is responsible for disposing the old instance. Xsz is a SizeF structure, so it holds
    ''' a 0 by 0 size by default rather than Nothing.
    ''' </summary>
    Dim XFont As System.Drawing.Font
    Dim Xsz As System.Drawing.SizeF
    Dim g As System.Drawing.Graphics
    ''' <summary>
    ''' These are Excel COM interop references. While a field holds one, the runtime wrapper keeps
    ''' the underlying Excel object alive until the reference is released or collected.
    ''' </summary>
    Dim pgs As Microsoft.Office.Interop.Excel.PageSetup
    Dim Rge As Microsoft.Office.Interop.Excel.Ranges
    ''' <summary>
    ''' Fields typed Object are late-bound: any arithmetic or member access on them needs Option
    ''' Strict Off and is resolved at run time. For example, if one holds the string "10",
    ''' multiplying it by 2 converts the string and yields the Double 20, while a non-numeric string
    ''' throws InvalidCastException.
    ''' </summary>
    Dim LASTDO As Object, PicHeight As Object, PicWidth As Object, PicRate As Object
    Dim R As Microsoft.Office.Interop.Excel.Range
    Dim xxi As Double
    Dim PageBeginItem As String
    Dim PageNowItem As String
    Dim PageEndItem As String
    Dim ScreenTurns As String
    Dim Lti As Double
    Dim PAGEHIGH As Object
    Dim TtlLin As Object
    Dim LENPCNT As Object
    Dim MTIT As Object
    Dim CX As Object
    Dim TX As Object
    Dim TY As Object
    ''' <summary>
    ''' LINH is a Single, with about seven significant digits, so mixing it with the Double fields
    ''' widens it without recovering any lost precision.
    ''' </summary>
    Dim LINH As Single
    ''' <summary>
    ''' Integer fields are 32-bit, and VB checks integer overflow by default, so exceeding
    ''' 2,147,483,647 raises OverflowException instead of wrapping around.
    ''' </summary>
    Dim Pag As Integer
    Dim Rect As Integer
    ''' <summary>
    ''' Only the numbers declared here exist in each Object set. For example, there is no FldLen4,
    ''' so code that builds these names in a sequence cannot rely on an unbroken run.
    ''' </summary>
    Dim FldLen3 As Object
    Dim FldLen7 As Object
    Dim FldLen9 As Object
    Dim FldLen10 As Object
    Dim FldLen11 As Object
    Dim FldLen12 As Object
    Dim FldLen13 As Object
    Dim FldChr1 As Object
    Dim FldChr2 As Object
    Dim FldChr3 As Object
    Dim FldChr4 As Object
    Dim FldChr5 As Object
    Dim FldChr6 As Object
    Dim FldChr7 As Object
    Dim FldChr8 As Object
    Dim FldChr9 As Object
    Dim FldChr10 As Object
    Dim FldChr11 As Object
    Dim FldChr12 As Object
    Dim FldChr13 As Object
    Dim FldPnt10 As Object
    Dim FldPnt11 As Object
    Dim FldPnt12 As Object
    Dim FldPnt13 As Object
    Dim FldPnt14 As Object
    Dim FLD1 As Object
    Dim FLD2 As Object
    Dim FLD3 As Object
    Dim FLD4 As Object
    Dim FLD5 As Object
    Dim FLD6 As Object
    Dim FLD7 As Object
    Dim FLD8 As Object
    Dim FLD9 As Object
    Dim FLD10 As Object
    Dim FLD11 As Object
    Dim FLD12 As Object
    Dim FLD13 As Object
    Dim BndLin As Integer
    Dim TtlWidth As Object
    Dim DifLen As Object
    Dim TwOrCn As String
    Dim NewItem As String
    Dim PIQTTLE As String
    Dim PAGTRN As String
    Dim PrtOrNot As String
    ''' <summary>
    ''' Double quantities start at 0.0, so a total accumulated into one of them before any reset
    ''' continues from whatever an earlier use left behind.
    ''' </summary>
    Dim OODRQ As Double
    Dim OACQ As Double
    Dim OSTKQ As Double
    ''' <summary>
    ''' Kept as Object, these can hold a Date, a string or Nothing. The kind of value stored decides
    ''' how a late-bound comparison or formatting converts it.
    ''' </summary>
    Dim OLPHQDTE As Object
    Dim OLSTKQDTE As Object
    Dim OLPHQTIME As Object
    Dim OLSTKQTIME As Object
    Dim MrpCloseDate As Object
    Dim MrpCloseTime As Object
    ''' <summary>
    ''' Declared as String, so these keep text exactly as assigned, including leading zeros; numeric
    ''' comparisons on them require an explicit conversion.
    ''' </summary>
    Dim TxtRMupnbr As String
    Dim TxtRMlownbr As String
    Dim TxtGmkNbr As String
End Class
