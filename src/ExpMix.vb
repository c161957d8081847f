' Holds the form's controls as fields: twenty-one option buttons, several command buttons, many
' text boxes, a data grid, a picture box and a group box. Each field is Friend, so other code in
' the same assembly can read or replace it. Each is also WithEvents, so any method with a Handles
' clause for that field is wired to whichever control the field currently holds. The declarations
' create no controls: every field stays Nothing until an instance is assigned, and using one
' before then throws a NullReferenceException.
Partial Public Class ExpMix
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' The OptNbr fields run from 0 to 20 but are not declared in numeric order, with 18 and 20
    ''' before 19, and the order of these declarations sets no tab order or layout.
    ''' </summary>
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
    ''' Assigning a new control to a WithEvents field such as this one detaches Handles-clause
    ''' handlers from the old control and attaches them to the new one.
    ''' </summary>
    Friend WithEvents CmdAray3 As System.Windows.Forms.Button
    Friend WithEvents CmdMore As System.Windows.Forms.Button
    Friend WithEvents Text730 As System.Windows.Forms.TextBox
    Friend WithEvents Text729 As System.Windows.Forms.TextBox
    Friend WithEvents Text728 As System.Windows.Forms.TextBox
    Friend WithEvents Text727 As System.Windows.Forms.TextBox
    Friend WithEvents Text726 As System.Windows.Forms.TextBox
    Friend WithEvents Text725 As System.Windows.Forms.TextBox
    Friend WithEvents Text724 As System.Windows.Forms.TextBox
    Friend WithEvents Text723 As System.Windows.Forms.TextBox
    Friend WithEvents Text722 As System.Windows.Forms.TextBox
    Friend WithEvents Text721 As System.Windows.Forms.TextBox
    ''' <summary>
    ''' DGd3 is the only DataGridView field; its rows and columns cannot be read while the field is
    ''' still Nothing.
    ''' </summary>
    Friend WithEvents DGd3 As System.Windows.Forms.DataGridView
    Friend WithEvents Text821 As System.Windows.Forms.TextBox
    Friend WithEvents Text820 As System.Windows.Forms.TextBox
    Friend WithEvents Text819 As System.Windows.Forms.TextBox
    Friend WithEvents Text818 As System.Windows.Forms.TextBox
    Friend WithEvents Text817 As System.Windows.Forms.TextBox
    Friend WithEvents Text816 As System.Windows.Forms.TextBox
    Friend WithEvents Text815 As System.Windows.Forms.TextBox
    Friend WithEvents Text814 As System.Windows.Forms.TextBox
    Friend WithEvents Text813 As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Text611 sits among the Text8x fields and is a separate field from TextB611 further down; the
    ''' two names differ only by one letter, so check which one a change targets.
    ''' </summary>
    Friend WithEvents Text611 As System.Windows.Forms.TextBox
    Friend WithEvents Text812 As System.Windows.Forms.TextBox
    Friend WithEvents Text811 As System.Windows.Forms.TextBox
    Friend WithEvents Text810 As System.Windows.Forms.TextBox
    Friend WithEvents Text89 As System.Windows.Forms.TextBox
    Friend WithEvents Text88 As System.Windows.Forms.TextBox
    Friend WithEvents Text87 As System.Windows.Forms.TextBox
    Friend WithEvents Text86 As System.Windows.Forms.TextBox
    Friend WithEvents Pic1 As System.Windows.Forms.PictureBox
    Friend WithEvents CmdChoose2 As System.Windows.Forms.Button
    Friend WithEvents CmdChoose1 As System.Windows.Forms.Button
    Friend WithEvents CmdChoose0 As System.Windows.Forms.Button
    Friend WithEvents Text620 As System.Windows.Forms.TextBox
    Friend WithEvents Text619 As System.Windows.Forms.TextBox
    Friend WithEvents Text618 As System.Windows.Forms.TextBox
    Friend WithEvents Text617 As System.Windows.Forms.TextBox
    Friend WithEvents Text616 As System.Windows.Forms.TextBox
    Friend WithEvents Text615 As System.Windows.Forms.TextBox
    Friend WithEvents Text614 As System.Windows.Forms.TextBox
    Friend WithEvents Text613 As System.Windows.Forms.TextBox
    Friend WithEvents Text612 As System.Windows.Forms.TextBox
    Friend WithEvents TextB611 As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Radio buttons placed inside one container form a single exclusive group, so if the OptKind
    ''' buttons below are added to FramKind, only one of them can be checked at a time.
    ''' </summary>
    Friend WithEvents FramKind As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' Optkind4 is spelled with a lowercase k unlike its siblings, but Visual Basic names are
    ''' case-insensitive, so OptKind4 refers to this same field.
    ''' </summary>
    Friend WithEvents Optkind4 As System.Windows.Forms.RadioButton
    Friend WithEvents OptKind3 As System.Windows.Forms.RadioButton
    Friend WithEvents OptKind2 As System.Windows.Forms.RadioButton
    Friend WithEvents OptKind1 As System.Windows.Forms.RadioButton
    Friend WithEvents OptKind0 As System.Windows.Forms.RadioButton
    ''' <summary>
    ''' The TxtNbr series declared here covers only 2 to 5.
    ''' </summary>
    Friend WithEvents TxtNbr5 As System.Windows.Forms.TextBox
    Friend WithEvents TxtNbr4 As System.Windows.Forms.TextBox
    Friend WithEvents TxtNbr3 As System.Windows.Forms.TextBox
    Friend WithEvents TxtNbr2 As System.Windows.Forms.TextBox
End Class
