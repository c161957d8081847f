' Declares, as one part of a Windows Forms form class, the references to a set of text boxes and
' buttons that the form's event handling works through. Every field is Friend WithEvents, so any
' code in the same assembly can reach each control directly. A handler bound with a Handles clause
' follows whichever control the field currently holds. Because the class is Partial, these fields
' merge at compile time with every other part of the same class into one type deriving from Form.
' Each field starts as Nothing and holds no control until something assigns one.
Partial Class ExpStJalrinexInv
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reassigning this field, as with every WithEvents field here, unhooks Handles-bound handlers
    ''' from the old text box and hooks them to the new one, so swapping controls at run time keeps
    ''' the event wiring without AddHandler calls.
    ''' </summary>
    Friend WithEvents TxtPiSeek As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Cmd410 down to Cmd40 are declared in descending order; this order has no effect on which
    ''' handler a button reaches, since a Handles clause binds by field name, not by position.
    ''' </summary>
    Friend WithEvents Cmd410 As System.Windows.Forms.Button
    Friend WithEvents Cmd49 As System.Windows.Forms.Button
    Friend WithEvents Cmd48 As System.Windows.Forms.Button
    Friend WithEvents Cmd47 As System.Windows.Forms.Button
    Friend WithEvents Cmd46 As System.Windows.Forms.Button
    Friend WithEvents Cmd45 As System.Windows.Forms.Button
    Friend WithEvents Cmd44 As System.Windows.Forms.Button
    Friend WithEvents Cmd43 As System.Windows.Forms.Button
    Friend WithEvents Cmd42 As System.Windows.Forms.Button
    Friend WithEvents Cmd41 As System.Windows.Forms.Button
    Friend WithEvents Cmd40 As System.Windows.Forms.Button
    ''' <summary>
    ''' A second run of buttons, Cmd020 down to Cmd011, keeps a leading zero; Cmd020 and Cmd20 would
    ''' be distinct identifiers, so the zero must be kept in Handles clauses or lookups by name.
    ''' </summary>
    Friend WithEvents Cmd020 As System.Windows.Forms.Button
    Friend WithEvents Cmd019 As System.Windows.Forms.Button
    Friend WithEvents Cmd018 As System.Windows.Forms.Button
    Friend WithEvents Cmd017 As System.Windows.Forms.Button
    Friend WithEvents Cmd016 As System.Windows.Forms.Button
    Friend WithEvents Cmd015 As System.Windows.Forms.Button
    Friend WithEvents Cmd014 As System.Windows.Forms.Button
    Friend WithEvents Cmd013 As System.Windows.Forms.Button
    Friend WithEvents Cmd012 As System.Windows.Forms.Button
    Friend WithEvents Cmd011 As System.Windows.Forms.Button
    ''' <summary>
    ''' Reading any text box, for example Text8106.Text, before a control has been assigned raises
    ''' NullReferenceException, because a WithEvents field is an ordinary reference that defaults to
    ''' Nothing.
    ''' </summary>
    Friend WithEvents Text8106 As System.Windows.Forms.TextBox
    Friend WithEvents Text625 As System.Windows.Forms.TextBox
    Friend WithEvents Text624 As System.Windows.Forms.TextBox
    Friend WithEvents Text623 As System.Windows.Forms.TextBox
    Friend WithEvents Text622 As System.Windows.Forms.TextBox
    Friend WithEvents Text621 As System.Windows.Forms.TextBox
    Friend WithEvents Text8105 As System.Windows.Forms.TextBox
    Friend WithEvents Text450 As System.Windows.Forms.TextBox
    Friend WithEvents Text441 As System.Windows.Forms.TextBox
    Friend WithEvents Text440 As System.Windows.Forms.TextBox
    Friend WithEvents Text439 As System.Windows.Forms.TextBox
    Friend WithEvents Text438 As System.Windows.Forms.TextBox
    Friend WithEvents Text437 As System.Windows.Forms.TextBox
    Friend WithEvents Text436 As System.Windows.Forms.TextBox
    Friend WithEvents Text435 As System.Windows.Forms.TextBox
    Friend WithEvents Text434 As System.Windows.Forms.TextBox
    Friend WithEvents Text433 As System.Windows.Forms.TextBox
    Friend WithEvents Text432 As System.Windows.Forms.TextBox
    Friend WithEvents Text431 As System.Windows.Forms.TextBox
    Friend WithEvents Text430 As System.Windows.Forms.TextBox
    Friend WithEvents Text429 As System.Windows.Forms.TextBox
    Friend WithEvents Text428 As System.Windows.Forms.TextBox
    Friend WithEvents Text427 As System.Windows.Forms.TextBox
    Friend WithEvents Text426 As System.Windows.Forms.TextBox
    Friend WithEvents Text425 As System.Windows.Forms.TextBox
    Friend WithEvents Text424 As System.Windows.Forms.TextBox
    Friend WithEvents Text423 As System.Windows.Forms.TextBox
    Friend WithEvents Text422 As System.Windows.Forms.TextBox
    Friend WithEvents Text421 As System.Windows.Forms.TextBox
    Friend WithEvents Text420 As System.Windows.Forms.TextBox
    Friend WithEvents Text419 As System.Windows.Forms.TextBox
    Friend WithEvents Text418 As System.Windows.Forms.TextBox
    Friend WithEvents Text417 As System.Windows.Forms.TextBox
    Friend WithEvents Text416 As System.Windows.Forms.TextBox
    Friend WithEvents Text415 As System.Windows.Forms.TextBox
    Friend WithEvents Text414 As System.Windows.Forms.TextBox
    Friend WithEvents Text413 As System.Windows.Forms.TextBox
    Friend WithEvents Text412 As System.Windows.Forms.TextBox
    Friend WithEvents Text411 As System.Windows.Forms.TextBox
    Friend WithEvents Text410 As System.Windows.Forms.TextBox
    Friend WithEvents Text49 As System.Windows.Forms.TextBox
    Friend WithEvents Text48 As System.Windows.Forms.TextBox
    Friend WithEvents Text47 As System.Windows.Forms.TextBox
    Friend WithEvents Text46 As System.Windows.Forms.TextBox
    Friend WithEvents Text45 As System.Windows.Forms.TextBox
    Friend WithEvents Text44 As System.Windows.Forms.TextBox
    Friend WithEvents Text43 As System.Windows.Forms.TextBox
    Friend WithEvents Text42 As System.Windows.Forms.TextBox
    Friend WithEvents Text41 As System.Windows.Forms.TextBox
    Friend WithEvents Text40 As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Text340 down to Text336 close the list; since Friend code anywhere in the assembly may
    ''' replace these controls, a handler that uses its sender argument gets the control that raised
    ''' the event even if the field has since been reassigned.
    ''' </summary>
    Friend WithEvents Text340 As System.Windows.Forms.TextBox
    Friend WithEvents Text339 As System.Windows.Forms.TextBox
    Friend WithEvents Text338 As System.Windows.Forms.TextBox
    Friend WithEvents Text337 As System.Windows.Forms.TextBox
    Friend WithEvents Text336 As System.Windows.Forms.TextBox
End Class
