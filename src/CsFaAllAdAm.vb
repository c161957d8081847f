' Declares the text box fields of a Windows Forms form whose class is split across partial files;
' each box is a Friend WithEvents field, so code in the same assembly can read or set it, and
' handlers elsewhere in the class can bind to its events with Handles clauses.
Imports ADODB
Partial Public Class CsFaAllAdAm
    Inherits System.Windows.Forms.Form
#Region "Atributos de la forma"
    ''' <summary>
    ''' Text40 to Text49 and Text410 to Text414 make up these fifteen fields, listed from the
    ''' highest suffix down. Declaration order has no effect on layout or tab order. Each field
    ''' stays Nothing until a TextBox is assigned to it, so touching it before the form's controls
    ''' are created throws a NullReferenceException.
    ''' </summary>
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
    ''' Text30 to Text39 and Text310 to Text340 make up these forty-one fields. Because they are
    ''' WithEvents, assigning a new TextBox to one detaches any Handles-bound handlers from the old
    ''' box and attaches them to the new one.
    ''' </summary>
    Friend WithEvents Text340 As System.Windows.Forms.TextBox
    Friend WithEvents Text339 As System.Windows.Forms.TextBox
    Friend WithEvents Text338 As System.Windows.Forms.TextBox
    Friend WithEvents Text337 As System.Windows.Forms.TextBox
    Friend WithEvents Text336 As System.Windows.Forms.TextBox
    Friend WithEvents Text335 As System.Windows.Forms.TextBox
    Friend WithEvents Text334 As System.Windows.Forms.TextBox
    Friend WithEvents Text333 As System.Windows.Forms.TextBox
    Friend WithEvents Text332 As System.Windows.Forms.TextBox
    Friend WithEvents Text331 As System.Windows.Forms.TextBox
    Friend WithEvents Text330 As System.Windows.Forms.TextBox
    Friend WithEvents Text329 As System.Windows.Forms.TextBox
    Friend WithEvents Text328 As System.Windows.Forms.TextBox
    Friend WithEvents Text327 As System.Windows.Forms.TextBox
    Friend WithEvents Text326 As System.Windows.Forms.TextBox
    Friend WithEvents Text325 As System.Windows.Forms.TextBox
    Friend WithEvents Text324 As System.Windows.Forms.TextBox
    Friend WithEvents Text323 As System.Windows.Forms.TextBox
    Friend WithEvents Text322 As System.Windows.Forms.TextBox
    Friend WithEvents Text321 As System.Windows.Forms.TextBox
    Friend WithEvents Text320 As System.Windows.Forms.TextBox
    Friend WithEvents Text319 As System.Windows.Forms.TextBox
    Friend WithEvents Text318 As System.Windows.Forms.TextBox
    Friend WithEvents Text317 As System.Windows.Forms.TextBox
    Friend WithEvents Text316 As System.Windows.Forms.TextBox
    Friend WithEvents Text315 As System.Windows.Forms.TextBox
    Friend WithEvents Text314 As System.Windows.Forms.TextBox
    Friend WithEvents Text313 As System.Windows.Forms.TextBox
    Friend WithEvents Text312 As System.Windows.Forms.TextBox
    Friend WithEvents Text311 As System.Windows.Forms.TextBox
    Friend WithEvents Text310 As System.Windows.Forms.TextBox
    Friend WithEvents Text39 As System.Windows.Forms.TextBox
    Friend WithEvents Text38 As System.Windows.Forms.TextBox
    Friend WithEvents Text37 As System.Windows.Forms.TextBox
    Friend WithEvents Text36 As System.Windows.Forms.TextBox
    Friend WithEvents Text35 As System.Windows.Forms.TextBox
    Friend WithEvents Text34 As System.Windows.Forms.TextBox
    Friend WithEvents Text33 As System.Windows.Forms.TextBox
    Friend WithEvents Text32 As System.Windows.Forms.TextBox
    Friend WithEvents Text31 As System.Windows.Forms.TextBox
    Friend WithEvents Text30 As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Text241 to Text250 make up the last ten fields. Renaming or removing one breaks every
    ''' Handles clause or assembly reference that names it, and the break shows up only at compile
    ''' time.
    ''' </summary>
    Friend WithEvents Text250 As System.Windows.Forms.TextBox
    Friend WithEvents Text249 As System.Windows.Forms.TextBox
    Friend WithEvents Text248 As System.Windows.Forms.TextBox
    Friend WithEvents Text247 As System.Windows.Forms.TextBox
    Friend WithEvents Text246 As System.Windows.Forms.TextBox
    Friend WithEvents Text245 As System.Windows.Forms.TextBox
    Friend WithEvents Text244 As System.Windows.Forms.TextBox
    Friend WithEvents Text243 As System.Windows.Forms.TextBox
    Friend WithEvents Text242 As System.Windows.Forms.TextBox
    Friend WithEvents Text241 As System.Windows.Forms.TextBox

#End Region
End Class
