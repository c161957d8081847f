' Declares the controls of a Windows Forms dialog as fields: several groups of radio buttons, many
' text boxes, and a colour dialog, a save-file dialog and an open-file dialog. Every field is
' declared WithEvents, so any method marked Handles with one of these names is wired to that
' control's events, and assigning a different control to a field moves that wiring to the new
' control. Until a control is assigned, each field is Nothing, and reading its properties throws.
' The VB alias keeps Microsoft.VisualBasic functions reachable as VB.Name, and importing
' System.Drawing.Color lets named colours be written without the Color prefix.
Imports VB = Microsoft.VisualBasic
Imports System.Windows.Forms
Imports System.Data.OleDb
Imports System.Drawing.Color
Imports ADODB

Partial Public Class ExpOrigin

    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Windows Forms unchecks the other radio buttons in the same parent container when one is
    ''' checked, so the OptItem buttons form a single choice only if they share a container.
    ''' </summary>
    Friend WithEvents OptItem2 As System.Windows.Forms.RadioButton
    Friend WithEvents OptItem1 As System.Windows.Forms.RadioButton
    Friend WithEvents OptItem0 As System.Windows.Forms.RadioButton
    ''' <summary>
    ''' The OptDpt buttons follow the same container rule, so they act as a separate choice from
    ''' OptItem only if they sit in a different container.
    ''' </summary>
    Friend WithEvents OptDpt10 As System.Windows.Forms.RadioButton
    Friend WithEvents OptDpt9 As System.Windows.Forms.RadioButton
    Friend WithEvents OptDpt8 As System.Windows.Forms.RadioButton
    Friend WithEvents OptDpt1 As System.Windows.Forms.RadioButton
    Friend WithEvents OptDpt0 As System.Windows.Forms.RadioButton
    ''' <summary>
    ''' The chosen colour is read from the Color property after ShowDialog returns DialogResult.OK;
    ''' on Cancel the property keeps its previous value.
    ''' </summary>
    Friend WithEvents CDialog1 As System.Windows.Forms.ColorDialog
    Friend WithEvents Text68 As System.Windows.Forms.TextBox
    ''' <summary>
    ''' After ShowDialog returns OK, FileName holds the chosen path; the dialog itself creates or
    ''' writes no file.
    ''' </summary>
    Friend WithEvents SDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents Text66 As System.Windows.Forms.TextBox
    Friend WithEvents Text65 As System.Windows.Forms.TextBox
    Friend WithEvents Text64 As System.Windows.Forms.TextBox
    Friend WithEvents Text63 As System.Windows.Forms.TextBox
    Friend WithEvents Text62 As System.Windows.Forms.TextBox
    Friend WithEvents OptItem6 As System.Windows.Forms.RadioButton
    ''' <summary>
    ''' OptNoStd, OptWhouse, OptFcty and OptStdPk uncheck each other only if they share a parent
    ''' container with each other.
    ''' </summary>
    Friend WithEvents OptNoStd As System.Windows.Forms.RadioButton
    Friend WithEvents Text494 As System.Windows.Forms.TextBox
    Friend WithEvents Text486 As System.Windows.Forms.TextBox
    Friend WithEvents Text485 As System.Windows.Forms.TextBox
    Friend WithEvents OptWhouse As System.Windows.Forms.RadioButton
    Friend WithEvents OptFcty As System.Windows.Forms.RadioButton
    Friend WithEvents OptItem8 As System.Windows.Forms.RadioButton
    Friend WithEvents OptItem7 As System.Windows.Forms.RadioButton
    Friend WithEvents Text493 As System.Windows.Forms.TextBox
    Friend WithEvents Text490 As System.Windows.Forms.TextBox
    Friend WithEvents Text489 As System.Windows.Forms.TextBox
    Friend WithEvents Text488 As System.Windows.Forms.TextBox
    Friend WithEvents Text487 As System.Windows.Forms.TextBox
    Friend WithEvents OptStdPk As System.Windows.Forms.RadioButton
    Friend WithEvents Text491 As System.Windows.Forms.TextBox
    ''' <summary>
    ''' FileName gives the selected path after OK; the dialog only picks a path and does not open or
    ''' read the file.
    ''' </summary>
    Friend WithEvents FDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents Text61 As System.Windows.Forms.TextBox
    Friend WithEvents Text60 As System.Windows.Forms.TextBox
    Friend WithEvents Text520 As System.Windows.Forms.TextBox
    Friend WithEvents Text518 As System.Windows.Forms.TextBox
    Friend WithEvents Text519 As System.Windows.Forms.TextBox
    Friend WithEvents Text517 As System.Windows.Forms.TextBox
    Friend WithEvents Text516 As System.Windows.Forms.TextBox
    Friend WithEvents Text515 As System.Windows.Forms.TextBox
    Friend WithEvents Text514 As System.Windows.Forms.TextBox
    Friend WithEvents Text513 As System.Windows.Forms.TextBox
    Friend WithEvents Text512 As System.Windows.Forms.TextBox
    Friend WithEvents Text511 As System.Windows.Forms.TextBox
    Friend WithEvents Text510 As System.Windows.Forms.TextBox
    Friend WithEvents Text59 As System.Windows.Forms.TextBox
    Friend WithEvents Text58 As System.Windows.Forms.TextBox
    Friend WithEvents Text57 As System.Windows.Forms.TextBox
    Friend WithEvents Text56 As System.Windows.Forms.TextBox
    Friend WithEvents Text55 As System.Windows.Forms.TextBox
    Friend WithEvents Text54 As System.Windows.Forms.TextBox
    Friend WithEvents Text53 As System.Windows.Forms.TextBox
    Friend WithEvents Text52 As System.Windows.Forms.TextBox
    Friend WithEvents Text51 As System.Windows.Forms.TextBox
    Friend WithEvents Text50 As System.Windows.Forms.TextBox
    ''' <summary>
    ''' A TextBox's Text is always a string and is empty, not Nothing, when cleared, so any number
    ''' parsed from these boxes must handle an empty or non-numeric entry.
    ''' </summary>
    Friend WithEvents Text4110 As System.Windows.Forms.TextBox
    Friend WithEvents Text4109 As System.Windows.Forms.TextBox
    Friend WithEvents Text4108 As System.Windows.Forms.TextBox
    Friend WithEvents Text4107 As System.Windows.Forms.TextBox
    Friend WithEvents Text4106 As System.Windows.Forms.TextBox
    Friend WithEvents Text4105 As System.Windows.Forms.TextBox
    Friend WithEvents Text4104 As System.Windows.Forms.TextBox
    Friend WithEvents Text4103 As System.Windows.Forms.TextBox
    Friend WithEvents Text4102 As System.Windows.Forms.TextBox
    Friend WithEvents Text4101 As System.Windows.Forms.TextBox
    Friend WithEvents Text4100 As System.Windows.Forms.TextBox
    Friend WithEvents Text499 As System.Windows.Forms.TextBox
    Friend WithEvents Text498 As System.Windows.Forms.TextBox
    Friend WithEvents Text497 As System.Windows.Forms.TextBox
    Friend WithEvents Text496 As System.Windows.Forms.TextBox
    Friend WithEvents Text495 As System.Windows.Forms.TextBox
    Friend WithEvents Text492 As System.Windows.Forms.TextBox
    Friend WithEvents Text484 As System.Windows.Forms.TextBox
    Friend WithEvents Text483 As System.Windows.Forms.TextBox
    Friend WithEvents Text481 As System.Windows.Forms.TextBox
    Friend WithEvents Text482 As System.Windows.Forms.TextBox
    Friend WithEvents Text480 As System.Windows.Forms.TextBox
    Friend WithEvents Text479 As System.Windows.Forms.TextBox
    ''' <summary>
    ''' The order of these declarations does not set layout or tab order; those come from each
    ''' control's Location, TabIndex and the order it is added to its container's Controls.
    ''' </summary>
    Friend WithEvents Text478 As System.Windows.Forms.TextBox
End Class
