' Declares the form's control fields as Friend WithEvents, so any code in the same assembly can
' reach each control, and Handles clauses bind through the field. Each field holds Nothing until a
' control is assigned to it, and using a member of it before then throws NullReferenceException.
' Any other Partial declaration of this class merges into one type, and if it also names a base
' class, that base must be Form.
Partial Public Class ExpExcelToAdo
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' WithEvents ties any Handles-bound handlers to whatever control this field holds. Assigning
    ''' another control moves those handlers to it, and assigning Nothing detaches them.
    ''' </summary>
    Friend WithEvents OptNbr7 As System.Windows.Forms.RadioButton
    ''' <summary>
    ''' OptNbr0 through OptNbr7 are eight separate fields, not an array, so code that picks a button
    ''' by number must name each field or find it some other way.
    ''' </summary>
    Friend WithEvents OptNbr6 As System.Windows.Forms.RadioButton
    Friend WithEvents OptNbr5 As System.Windows.Forms.RadioButton
    Friend WithEvents OptNbr4 As System.Windows.Forms.RadioButton
    Friend WithEvents OptNbr3 As System.Windows.Forms.RadioButton
    Friend WithEvents OptNbr2 As System.Windows.Forms.RadioButton
    Friend WithEvents OptNbr1 As System.Windows.Forms.RadioButton
    Friend WithEvents OptNbr0 As System.Windows.Forms.RadioButton
    Friend WithEvents CmdAray3 As System.Windows.Forms.Button
    Friend WithEvents CmdMore As System.Windows.Forms.Button
    ''' <summary>
    ''' Text721 through Text730 are ten separate boxes, and each one needs its own handler entry to
    ''' respond to events.
    ''' </summary>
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
    ''' DGd3's events, such as cell changes, reach Handles-bound methods only while this field holds
    ''' the grid that raised them.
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
    ''' Field order affects neither layout nor tab order, so Text611 sitting among the 8xx boxes
    ''' changes nothing at run time.
    ''' </summary>
    Friend WithEvents Text611 As System.Windows.Forms.TextBox
    Friend WithEvents Text812 As System.Windows.Forms.TextBox
    Friend WithEvents Text811 As System.Windows.Forms.TextBox
    Friend WithEvents Text810 As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Text86 to Text89 have one digit fewer than Text810 to Text821, so sorting these names as
    ''' strings puts Text810 before Text86 and does not follow the numbers.
    ''' </summary>
    Friend WithEvents Text89 As System.Windows.Forms.TextBox
    Friend WithEvents Text88 As System.Windows.Forms.TextBox
    Friend WithEvents Text87 As System.Windows.Forms.TextBox
    Friend WithEvents Text86 As System.Windows.Forms.TextBox
    Friend WithEvents Pic1 As System.Windows.Forms.PictureBox
    ''' <summary>
    ''' CmdChoose0 through CmdChoose2 are three buttons, and each raises its own Click, so a shared
    ''' handler must list all three in its Handles clause and tell them apart by sender.
    ''' </summary>
    Friend WithEvents CmdChoose2 As System.Windows.Forms.Button
    Friend WithEvents CmdChoose1 As System.Windows.Forms.Button
    Friend WithEvents CmdChoose0 As System.Windows.Forms.Button
    ''' <summary>
    ''' With Text611 and TextB611, the 611 entry has two boxes, while each number from 612 to 620
    ''' has one.
    ''' </summary>
    Friend WithEvents Text620 As System.Windows.Forms.TextBox
    Friend WithEvents Text619 As System.Windows.Forms.TextBox
    Friend WithEvents Text618 As System.Windows.Forms.TextBox
    Friend WithEvents Text617 As System.Windows.Forms.TextBox
    Friend WithEvents Text616 As System.Windows.Forms.TextBox
    Friend WithEvents Text615 As System.Windows.Forms.TextBox
    Friend WithEvents Text614 As System.Windows.Forms.TextBox
    Friend WithEvents Text613 As System.Windows.Forms.TextBox
    Friend WithEvents Text612 As System.Windows.Forms.TextBox
    ''' <summary>
    ''' TextB611 and Text611 are separate fields, so code that fills or reads the 611 entry must
    ''' name the intended one.
    ''' </summary>
    Friend WithEvents TextB611 As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Moving a radio button into or out of this GroupBox changes which buttons it excludes when
    ''' checked.
    ''' </summary>
    Friend WithEvents FramKind As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' Visual Basic identifiers ignore case. A reference written as OptKind4 resolves to this
    ''' Optkind4 field, and declaring a new OptKind4 here would clash with it.
    ''' </summary>
    Friend WithEvents Optkind4 As System.Windows.Forms.RadioButton
    ''' <summary>
    ''' With Optkind4, these make five buttons numbered 0 to 4. No field holds the choice, so
    ''' finding the checked one means testing each Checked property.
    ''' </summary>
    Friend WithEvents OptKind3 As System.Windows.Forms.RadioButton
    Friend WithEvents OptKind2 As System.Windows.Forms.RadioButton
    Friend WithEvents OptKind1 As System.Windows.Forms.RadioButton
    Friend WithEvents OptKind0 As System.Windows.Forms.RadioButton
    ''' <summary>
    ''' TxtNbr1 through TxtNbr5 start at 1 while OptNbr starts at 0, so pairing them by number needs
    ''' an offset and leaves OptNbr0, OptNbr6 and OptNbr7 without a box.
    ''' </summary>
    Friend WithEvents TxtNbr5 As System.Windows.Forms.TextBox
    Friend WithEvents TxtNbr4 As System.Windows.Forms.TextBox
    Friend WithEvents TxtNbr3 As System.Windows.Forms.TextBox
    Friend WithEvents TxtNbr2 As System.Windows.Forms.TextBox
    Friend WithEvents TxtNbr1 As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Cmd17 through Cmd120 are fourteen separate Button fields, with names running Cmd17, Cmd18
    ''' and Cmd19, then Cmd110 to Cmd120.
    ''' </summary>
    Friend WithEvents Cmd120 As System.Windows.Forms.Button
    Friend WithEvents Cmd119 As System.Windows.Forms.Button
    Friend WithEvents Cmd118 As System.Windows.Forms.Button
    Friend WithEvents Cmd117 As System.Windows.Forms.Button
    Friend WithEvents Cmd116 As System.Windows.Forms.Button
    Friend WithEvents Cmd115 As System.Windows.Forms.Button
    Friend WithEvents Cmd114 As System.Windows.Forms.Button
    Friend WithEvents Cmd113 As System.Windows.Forms.Button
    Friend WithEvents Cmd112 As System.Windows.Forms.Button
    Friend WithEvents Cmd111 As System.Windows.Forms.Button
    Friend WithEvents Cmd110 As System.Windows.Forms.Button
    Friend WithEvents Cmd19 As System.Windows.Forms.Button
    Friend WithEvents Cmd18 As System.Windows.Forms.Button
    ''' <summary>
    ''' A control needs its own WithEvents field like these before a Handles clause can name it.
    ''' </summary>
    Friend WithEvents Cmd17 As System.Windows.Forms.Button
End Class
