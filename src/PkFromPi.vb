' Declares the child controls and the form-scoped state of a Windows Forms form. The Friend
' WithEvents fields hold grids, panels, buttons, text boxes, labels, radio buttons, dialogs and a
' timer, whose events can be bound to handlers with Handles clauses. The plain Dim fields are
' private to the class and keep their values between event calls for as long as the form instance
' lives. Fields declared with no As clause are typed Object. The typed fields start at their
' type's default: 0 for numbers and Nothing for strings and object references.
Imports Microsoft.Office
Imports ADODB


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class PkFromPi
    Inherits System.Windows.Forms.Form

    'Windows Form 設計工具所需的
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' HelpProvider, the common dialogs and the Timer are components rather than visible controls;
    ''' because they are declared WithEvents, assigning a different instance to one of these fields
    ''' moves any Handles-bound handlers to the new instance.
    ''' </summary>
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents FontDialog1 As System.Windows.Forms.FontDialog
    Friend WithEvents PDialog1 As System.Windows.Forms.PrintDialog
    Friend WithEvents FDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents CDialog1 As System.Windows.Forms.ColorDialog
    Friend WithEvents SDialog1 As System.Windows.Forms.SaveFileDialog
    ''' <summary>
    ''' A Windows Forms Timer raises Tick on the UI thread, so its handlers can touch the form's
    ''' controls directly, and it raises nothing while Enabled is False.
    ''' </summary>
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents PanelRs1Pk As System.Windows.Forms.Panel
    Friend WithEvents DGd1 As System.Windows.Forms.DataGridView
    Friend WithEvents BtnRs1Down As System.Windows.Forms.Button
    Friend WithEvents BtnRs1Up As System.Windows.Forms.Button
    Friend WithEvents PanelRs5Pi As System.Windows.Forms.Panel
    Friend WithEvents DGd5 As System.Windows.Forms.DataGridView
    Friend WithEvents BtnMainPi As System.Windows.Forms.Button
    ''' <summary>
    ''' NumericUpDown.Value is a Decimal kept between Minimum and Maximum, so storing it in an
    ''' Integer or String field needs a conversion, and setting a value outside that range in code
    ''' throws ArgumentOutOfRangeException.
    ''' </summary>
    Friend WithEvents ChosePkBth As System.Windows.Forms.NumericUpDown
    Friend WithEvents LabelBth As System.Windows.Forms.Label
    Friend WithEvents LabelNowPi As System.Windows.Forms.Label
    Friend WithEvents LabelNowPk As System.Windows.Forms.Label
    Friend WithEvents BtnShowPi As System.Windows.Forms.Button
    Friend WithEvents BtnShowPk As System.Windows.Forms.Button
    Friend WithEvents BtnEnd As System.Windows.Forms.Button
    Friend WithEvents PanelRs2Pirc As System.Windows.Forms.Panel
    Friend WithEvents BtnRs2Down As System.Windows.Forms.Button
    Friend WithEvents BtnRs2Up As System.Windows.Forms.Button
    Friend WithEvents DGd2 As System.Windows.Forms.DataGridView
    ''' <summary>
    ''' A TextBox's Text is always a String, so figures typed into the seek boxes and numbered text
    ''' boxes must be converted before arithmetic, and text that is not a number fails that
    ''' conversion.
    ''' </summary>
    Friend WithEvents TextRs2Seek As System.Windows.Forms.TextBox
    Friend WithEvents LabelRs2Seek As System.Windows.Forms.Label
    Friend WithEvents LabelRs2Exp As System.Windows.Forms.Label
    Friend WithEvents BtnItem As System.Windows.Forms.Button
    Friend WithEvents BtnFcty As System.Windows.Forms.Button
    Friend WithEvents BtnToPkg As System.Windows.Forms.Button
    Friend WithEvents BtnChAll As System.Windows.Forms.Button
    Friend WithEvents BtnRs5Down As System.Windows.Forms.Button
    Friend WithEvents BtnRs5Up As System.Windows.Forms.Button
    Friend WithEvents BtnChRs5Size As System.Windows.Forms.Button
    Friend WithEvents TextRs5Seek As System.Windows.Forms.TextBox
    Friend WithEvents LabelRs5Seek As System.Windows.Forms.Label
    Friend WithEvents TextRs1Seek As System.Windows.Forms.TextBox
    Friend WithEvents LabelRs1Seek As System.Windows.Forms.Label
    Friend WithEvents BtnPkDel As System.Windows.Forms.Button
    Friend WithEvents BtnPkAdd As System.Windows.Forms.Button
    Friend WithEvents BtnExcel As System.Windows.Forms.Button
    Friend WithEvents BtnPrt As System.Windows.Forms.Button
    Friend WithEvents BtnInsert As System.Windows.Forms.Button
    Friend WithEvents LabelNwGw As System.Windows.Forms.Label
    Friend WithEvents LabelProcessPi As System.Windows.Forms.Label
    Friend WithEvents LabelRs5NoStd As System.Windows.Forms.Label
    Friend WithEvents BtnChRs1Size As System.Windows.Forms.Button
    Friend WithEvents TextPkTL As System.Windows.Forms.TextBox
    Friend WithEvents LabelPkTL As System.Windows.Forms.Label
    ''' <summary>
    ''' Radio buttons that share a container act as one group: checking one unchecks the others in
    ''' the same container automatically, so at most one per GroupBox is checked at a time.
    ''' </summary>
    Friend WithEvents FrameRest As System.Windows.Forms.GroupBox
    Friend WithEvents FramePkgNo As System.Windows.Forms.GroupBox
    Friend WithEvents OptRest2 As System.Windows.Forms.RadioButton
    Friend WithEvents OptRest1 As System.Windows.Forms.RadioButton
    Friend WithEvents OptPkNo2 As System.Windows.Forms.RadioButton
    Friend WithEvents OptPkNo1 As System.Windows.Forms.RadioButton
    Friend WithEvents BtnUnDo As System.Windows.Forms.Button
    Friend WithEvents Text134 As System.Windows.Forms.TextBox
    Friend WithEvents Text133 As System.Windows.Forms.TextBox
    Friend WithEvents Text132 As System.Windows.Forms.TextBox
    Friend WithEvents Text131 As System.Windows.Forms.TextBox
    Friend WithEvents Text130 As System.Windows.Forms.TextBox
    Friend WithEvents Text177 As System.Windows.Forms.TextBox
    Friend WithEvents Text176 As System.Windows.Forms.TextBox
    Friend WithEvents Text175 As System.Windows.Forms.TextBox
    Friend WithEvents Text174 As System.Windows.Forms.TextBox
    Friend WithEvents Text173 As System.Windows.Forms.TextBox
    Friend WithEvents Text172 As System.Windows.Forms.TextBox
    Friend WithEvents Text171 As System.Windows.Forms.TextBox
    Friend WithEvents Text170 As System.Windows.Forms.TextBox
    Friend WithEvents Text169 As System.Windows.Forms.TextBox
    Friend WithEvents Text168 As System.Windows.Forms.TextBox
    Friend WithEvents Text167 As System.Windows.Forms.TextBox
    Friend WithEvents Text166 As System.Windows.Forms.TextBox
    Friend WithEvents Text165 As System.Windows.Forms.TextBox
    Friend WithEvents Text164 As System.Windows.Forms.TextBox
    Friend WithEvents Text163 As System.Windows.Forms.TextBox
    Friend WithEvents Text162 As System.Windows.Forms.TextBox
    Friend WithEvents Text161 As System.Windows.Forms.TextBox
    Friend WithEvents Text1147 As System.Windows.Forms.TextBox
    Friend WithEvents BtnPkAmd As System.Windows.Forms.Button
    Friend WithEvents BtnCfmDo As System.Windows.Forms.Button
    Friend WithEvents BtnRtnToChoPi As System.Windows.Forms.Button
    Friend WithEvents Label110 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents LblPkStatu As System.Windows.Forms.Label
    Friend WithEvents Btnparts As System.Windows.Forms.Button
    Friend WithEvents Btnmtom As System.Windows.Forms.Button
    Friend WithEvents Btn2to1 As System.Windows.Forms.Button
    Friend WithEvents LblPiExp3 As System.Windows.Forms.Label
    Friend WithEvents LblPiExp2 As System.Windows.Forms.Label
    Friend WithEvents LblPiExp1 As System.Windows.Forms.Label
    Friend WithEvents LblPiExp0 As System.Windows.Forms.Label
    Friend WithEvents BtnChoOk As System.Windows.Forms.Button
    Friend WithEvents LblPkExp3 As System.Windows.Forms.Label
    Friend WithEvents LblPkExp2 As System.Windows.Forms.Label
    Friend WithEvents LblPkExp1 As System.Windows.Forms.Label
    Friend WithEvents LblPkExp0 As System.Windows.Forms.Label
    Friend WithEvents LblPiExp5 As System.Windows.Forms.Label
    Friend WithEvents LblPiExp4 As System.Windows.Forms.Label
    Friend WithEvents LblPkExp5 As System.Windows.Forms.Label
    Friend WithEvents LblPkExp4 As System.Windows.Forms.Label
    Friend WithEvents Label117 As System.Windows.Forms.Label
    Friend WithEvents Label116 As System.Windows.Forms.Label
    Friend WithEvents Label115 As System.Windows.Forms.Label
    Friend WithEvents Label114 As System.Windows.Forms.Label
    Friend WithEvents Label113 As System.Windows.Forms.Label
    Friend WithEvents Label112 As System.Windows.Forms.Label
    Friend WithEvents Label111 As System.Windows.Forms.Label

    ''' <summary>
    ''' bindingSource1 is declared without New, so it is Nothing until an instance is assigned;
    ''' being a plain Dim, it is private and cannot be the target of a Handles clause.
    ''' </summary>
    Dim bindingSource1 As BindingSource
    ''' <summary>
    ''' Txt0 through Txt49 are fifty TextBox references with no instance and no WithEvents, so each
    ''' is Nothing until assigned, and any event wiring on them has to go through AddHandler.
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
    Dim CHK As String
    ''' <summary>
    ''' A field declared with no As clause, such as VOTP1 and OTEXPN, has type Object: it starts as
    ''' Nothing, can hold a number, a string or any other value, and arithmetic or comparison on it
    ''' is resolved at run time from the value it holds.
    ''' </summary>
    Dim VOTP1
    Dim OTEXPN
    Dim MainItemMea As String
    ''' <summary>
    ''' Integer fields such as T1, T2, OPKTRN and NewPkTrn start at 0 and hold values from
    ''' -2,147,483,648 to 2,147,483,647; under Visual Basic's default overflow checking, going past
    ''' either end raises OverflowException.
    ''' </summary>
    Dim T1 As Integer
    Dim T2 As Integer
    ''' <summary>
    ''' Double fields such as InsertRec, PKRECNO and OPKREC hold whole numbers exactly only up to
    ''' 9,007,199,254,740,992 (2^53), so equality tests on record numbers stored here stay exact
    ''' below that limit.
    ''' </summary>
    Dim InsertRec As Double
    Dim InsertType As String
    Dim InsertAfterPkno As Double
    Dim PKRECNO As Double
    Dim OPKREC As Double
    Dim Message
    Dim Title
    Dim DefaultValue
    Dim Myvalue
    Dim PPINO As String
    Dim PKRCN
    Dim QTYCHK
    Dim TEMPI
    ''' <summary>
    ''' TTNW, TTGW, TTMEA and TTPKG start at 0.0 when the form instance is created and keep their
    ''' last value afterwards, so a sum built by adding into them includes any earlier total unless
    ''' they are set back to 0 first.
    ''' </summary>
    Dim TTNW As Double
    Dim TTGW As Double
    Dim TTMEA As Double
    Dim TTPKG As Double
    Dim IPK1
    Dim PKITMQTY
    Dim PKPIREC
    Dim PkTItmQ As Double
    Dim ChkPkQty As Double
    Dim PKN1
    Dim PKN2
    Dim PKCHG As String
    Dim PKCH2 As String
    Dim PKS2
    Dim PKNBR
    Dim PKDS
    Dim PKSQ
    Dim PKNW
    Dim PKGW
    Dim PKMM
    Dim OPIREC As Double
    Dim ChoPiRec As Double
    ''' <summary>
    ''' String fields such as RECEDIT, DEPTCOD and MainPiNo start as Nothing; calling a String
    ''' method on one before it is assigned throws NullReferenceException, whereas the = and &amp;
    ''' operators treat Nothing as an empty string.
    ''' </summary>
    Dim RECEDIT As String
    Dim OTNW
    Dim DEPTCOD As String
    Dim PIODQ
    Dim OTARQ
    Dim OPARQ
    Dim OTSHQ
    Dim OPSHQ
    Dim DEPTFST As String
    Dim DEPTDIR As String
    Dim DEPTCODE As String
    Dim OPKTRN As Integer
    Dim NewPkTrn As Integer
    Dim OldPiDir As String
    Dim NewPiDir As String
    Dim MORE As String
    Dim PkTailChr As String
    Dim Opt7True As String
    Dim Opt8True As String
    Dim CHKPKNO As String
    Dim ItmOrCsRec As String
    Dim MainPiNo As String
    Dim ChangePkBth As String
    Dim ChMaimPi
    Dim ChOtrPi
    Dim BgnItemRs2
    Dim EndItemRs2
    Dim EndItemRs1
    Dim BgnItemRec
    Dim Rs5ColmSise
    Dim Rs1ColmSize
    ''' <summary>
    ''' LblExp(19) creates a 20-element array with indices 0 through 19, whose slots are all Nothing
    ''' until labels are stored in them; using index 20 raises IndexOutOfRangeException.
    ''' </summary>
    Dim LblExp(19) As System.Windows.Forms.Label
    ''' <summary>
    ''' RowColor is an Object array with no size: it is Nothing until
    ''' created.
    ''' </summary>
    Dim RowColor()
    Dim PkgItemPiNo As String
    Dim NowOPerType As String
    Dim NowPkgType As String
    ''' <summary>
    ''' Each *Qty field has a *Trn partner of the same Double type, for example Twoto1Qty with
    ''' Twoto1Trn; the declarations do not link them, so keeping a pair consistent depends on the
    ''' code that assigns them.
    ''' </summary>
    Dim Twoto1Qty As Double
    Dim MtoMQty As Double
    Dim PartsQty As Double
    Dim Twoto1Trn As Double
    Dim MtoMTrn As Double
    Dim PartsTrn As Double
    Dim PkBackRec As Double
    Dim OldText8
    Dim OldText9
    Dim QTYCHK2
    ''' <summary>
    ''' Dgd1Clm3 to Dgd1Clm15 are untyped and therefore Object, so a value stored in one keeps its
    ''' own run-time type and is converted only at the point where it is used.
    ''' </summary>
    Dim Dgd1Clm3
    Dim Dgd1Clm5
    Dim Dgd1Clm6
    Dim Dgd1Clm9
    Dim Dgd1Clm10
    Dim Dgd1Clm11
    Dim Dgd1Clm12
    Dim Dgd1Clm15
    ''' <summary>
    ''' WrongQty, like the other String fields, starts as Nothing and keeps its last assigned value
    ''' for the life of the form instance.
    ''' </summary>
    Dim WrongQty As String


End Class
