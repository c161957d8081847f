' Declares, as WithEvents fields, the controls and components of a Windows Forms form: radio
' buttons gathered under group boxes, command buttons, many numbered labels, and a print dialog
' and font dialog. Because ExpStat is a partial class, these fields are shared by every part of
' the class. Being Friend, they can also be reached from anywhere in the same assembly.
Partial Class ExpStat
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' WithEvents keeps any Handles clause bound to this field attached to whatever RadioButton is
    ''' currently assigned to it, so replacing the instance moves the handlers with it. Until
    ''' something assigns the field it holds Nothing, and touching it before then throws a
    ''' NullReferenceException.
    ''' </summary>
    Friend WithEvents OptWord1 As System.Windows.Forms.RadioButton
    Friend WithEvents OptWord0 As System.Windows.Forms.RadioButton
    ''' <summary>
    ''' A GroupBox is a container, so radio buttons placed directly inside the same one uncheck each
    ''' other when AutoCheck is on.
    ''' </summary>
    Friend WithEvents FramPaper As System.Windows.Forms.GroupBox
    Friend WithEvents OptPaper1 As System.Windows.Forms.RadioButton
    Friend WithEvents OptPaper0 As System.Windows.Forms.RadioButton
    Friend WithEvents FramDocKind As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' This block declares 21 buttons, numbered 20 down to 0. They are separate fields rather than
    ''' an array, so code that needs a button's number must map each name to it by hand.
    ''' </summary>
    Friend WithEvents OptDocKind20 As System.Windows.Forms.RadioButton
    Friend WithEvents OptDocKind19 As System.Windows.Forms.RadioButton
    Friend WithEvents OptDocKind18 As System.Windows.Forms.RadioButton
    Friend WithEvents OptDocKind17 As System.Windows.Forms.RadioButton
    Friend WithEvents OptDocKind16 As System.Windows.Forms.RadioButton
    Friend WithEvents OptDocKind15 As System.Windows.Forms.RadioButton
    Friend WithEvents OptDocKind14 As System.Windows.Forms.RadioButton
    Friend WithEvents OptDocKind13 As System.Windows.Forms.RadioButton
    Friend WithEvents OptDocKind12 As System.Windows.Forms.RadioButton
    Friend WithEvents OptDocKind11 As System.Windows.Forms.RadioButton
    Friend WithEvents OptDocKind10 As System.Windows.Forms.RadioButton
    Friend WithEvents OptDocKind9 As System.Windows.Forms.RadioButton
    Friend WithEvents OptDocKind8 As System.Windows.Forms.RadioButton
    Friend WithEvents OptDocKind7 As System.Windows.Forms.RadioButton
    Friend WithEvents OptDocKind6 As System.Windows.Forms.RadioButton
    Friend WithEvents OptDocKind5 As System.Windows.Forms.RadioButton
    Friend WithEvents OptDocKind4 As System.Windows.Forms.RadioButton
    Friend WithEvents OptDocKind3 As System.Windows.Forms.RadioButton
    Friend WithEvents OptDocKind2 As System.Windows.Forms.RadioButton
    Friend WithEvents OptDocKind1 As System.Windows.Forms.RadioButton
    Friend WithEvents OptDocKind0 As System.Windows.Forms.RadioButton
    Friend WithEvents CmdReturn As System.Windows.Forms.Button
    Friend WithEvents FrameStk As System.Windows.Forms.GroupBox
    Friend WithEvents OptStk2 As System.Windows.Forms.RadioButton
    Friend WithEvents OptStk1 As System.Windows.Forms.RadioButton
    Friend WithEvents FrameAcnt As System.Windows.Forms.GroupBox
    Friend WithEvents OptAcnt2 As System.Windows.Forms.RadioButton
    Friend WithEvents OptAcnt1 As System.Windows.Forms.RadioButton
    Friend WithEvents CmdDocKind As System.Windows.Forms.Button
    Friend WithEvents CmdDo As System.Windows.Forms.Button
    Friend WithEvents LabelPirc As System.Windows.Forms.Label
    Friend WithEvents CmdPrtSend As System.Windows.Forms.Button
    Friend WithEvents CmdPrtMore As System.Windows.Forms.Button
    ''' <summary>
    ''' Each label here is its own field, and the numbers in the names carry no meaning the compiler
    ''' knows of.
    ''' </summary>
    Friend WithEvents Label229 As System.Windows.Forms.Label
    Friend WithEvents Label228 As System.Windows.Forms.Label
    Friend WithEvents Label227 As System.Windows.Forms.Label
    Friend WithEvents Label226 As System.Windows.Forms.Label
    Friend WithEvents Label225 As System.Windows.Forms.Label
    Friend WithEvents Label224 As System.Windows.Forms.Label
    ''' <summary>
    ''' PrintDialog.ShowDialog returns DialogResult.OK only when the user confirms the dialog. Read
    ''' the chosen printer settings only after checking for that result.
    ''' </summary>
    Friend WithEvents PDialog1 As System.Windows.Forms.PrintDialog
    ''' <summary>
    ''' OptPSRec0 and OptPSRec1 are declared apart from each other. The order of declarations here
    ''' has no effect on layout, tab order or grouping.
    ''' </summary>
    Friend WithEvents OptPSRec0 As System.Windows.Forms.RadioButton
    Friend WithEvents OptDes2 As System.Windows.Forms.RadioButton
    ''' <summary>
    ''' After ShowDialog returns DialogResult.OK, the font the user picked is in this dialog's Font
    ''' property.
    ''' </summary>
    Friend WithEvents FontDialog1 As System.Windows.Forms.FontDialog
    Friend WithEvents OptPSRec1 As System.Windows.Forms.RadioButton
    Friend WithEvents Label223 As System.Windows.Forms.Label
    Friend WithEvents Label222 As System.Windows.Forms.Label
    Friend WithEvents Label220 As System.Windows.Forms.Label
    ''' <summary>
    ''' Labels 440 to 449 make ten fields declared out of numeric order, with 448 last. Search by
    ''' name rather than by position.
    ''' </summary>
    Friend WithEvents Label449 As System.Windows.Forms.Label
    Friend WithEvents Label447 As System.Windows.Forms.Label
    Friend WithEvents Label446 As System.Windows.Forms.Label
    Friend WithEvents Label445 As System.Windows.Forms.Label
    Friend WithEvents Label444 As System.Windows.Forms.Label
    Friend WithEvents Label443 As System.Windows.Forms.Label
    Friend WithEvents Label442 As System.Windows.Forms.Label
    Friend WithEvents Label441 As System.Windows.Forms.Label
    Friend WithEvents Label440 As System.Windows.Forms.Label
    Friend WithEvents Label221 As System.Windows.Forms.Label
    Friend WithEvents Label448 As System.Windows.Forms.Label
    Friend WithEvents FramBnd As System.Windows.Forms.GroupBox
    Friend WithEvents OptBnd2 As System.Windows.Forms.RadioButton
    Friend WithEvents OptBnd1 As System.Windows.Forms.RadioButton
    ''' <summary>
    ''' This block declares six labels, numbered 5 down to 0.
    ''' </summary>
    Friend WithEvents LblNbr5 As System.Windows.Forms.Label
    Friend WithEvents LblNbr4 As System.Windows.Forms.Label
    Friend WithEvents LblNbr3 As System.Windows.Forms.Label
    Friend WithEvents LblNbr2 As System.Windows.Forms.Label
    Friend WithEvents LblNbr1 As System.Windows.Forms.Label
    Friend WithEvents LblNbr0 As System.Windows.Forms.Label
    ''' <summary>
    ''' This block declares seven labels, numbered 20 down to 14.
    ''' </summary>
    Friend WithEvents LblExp20 As System.Windows.Forms.Label
    Friend WithEvents LblExp19 As System.Windows.Forms.Label
    Friend WithEvents LblExp18 As System.Windows.Forms.Label
    Friend WithEvents LblExp17 As System.Windows.Forms.Label
    Friend WithEvents LblExp16 As System.Windows.Forms.Label
    Friend WithEvents LblExp15 As System.Windows.Forms.Label
    Friend WithEvents LblExp14 As System.Windows.Forms.Label
End Class
