' Builds a form whose designer-created controls are all hidden, and declares the instance state
' that its other members share. The constructor runs InitializeComponent, which creates save,
' open, color, print and font dialogs plus a data grid, two list boxes and a picture box. It sets
' Visible to False on the grid, the lists and the picture box, and sizes the client area to 800 by
' 450. Dispose releases the components container and then always calls the base Dispose. The
' remaining fields are scoped to one form instance and hold a BindingSource, a VB6-compatible
' Printer, Excel interop references, fifty text box references and many numeric, string, date and
' Object slots.
Imports Microsoft.VisualBasic.PowerPacks.Printing.Compatibility.VB6
Imports Microsoft.Office.Interop
Imports System.Drawing.Printing
Imports System.Math


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class ExpAcnt2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' InitializeComponent must finish before any designer field is used; until it returns,
    ''' SDialog1 through Pic1 are Nothing, so code placed before this call that touches them throws
    ''' NullReferenceException.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form 覆寫 Dispose 以清除元件清單。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes MyBase.Dispose run even when disposing the container throws, so the
        ' base form still releases its window handle and child controls.
        Try
            ' InitializeComponent never assigns components, so it stays Nothing and this branch is
            ' skipped; the disposing test limits managed cleanup to explicit Dispose calls rather
            ' than finalization.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    '為 Windows Form 設計工具的必要項
    Private components As System.ComponentModel.IContainer

    '注意: 以下為 Windows Form 設計工具所需的程序
    '可以使用 Windows Form 設計工具進行修改。
    '請不要使用程式碼編輯器進行修改。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.CDialog1 = New System.Windows.Forms.ColorDialog()
        Me.FDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.PDialog1 = New System.Windows.Forms.PrintDialog()
        Me.FontDialog1 = New System.Windows.Forms.FontDialog()
        Me.DGd1 = New System.Windows.Forms.DataGridView()
        Me.List1 = New System.Windows.Forms.ListBox()
        Me.List2 = New System.Windows.Forms.ListBox()
        Me.Pic1 = New System.Windows.Forms.PictureBox()
        CType(Me.DGd1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Pic1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'FDialog1
        '
        Me.FDialog1.FileName = "OpenFileDialog1"
        '
        'PDialog1
        '
        Me.PDialog1.UseEXDialog = True
        '
        'DGd1
        '
        Me.DGd1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGd1.Location = New System.Drawing.Point(519, 81)
        Me.DGd1.Name = "DGd1"
        Me.DGd1.RowTemplate.Height = 24
        Me.DGd1.Size = New System.Drawing.Size(81, 47)
        Me.DGd1.TabIndex = 0
        Me.DGd1.Visible = False
        '
        'List1
        '
        Me.List1.FormattingEnabled = True
        Me.List1.ItemHeight = 12
        Me.List1.Location = New System.Drawing.Point(524, 151)
        Me.List1.Name = "List1"
        Me.List1.Size = New System.Drawing.Size(75, 28)
        Me.List1.TabIndex = 1
        Me.List1.Visible = False
        '
        'List2
        '
        Me.List2.FormattingEnabled = True
        Me.List2.ItemHeight = 12
        Me.List2.Location = New System.Drawing.Point(523, 193)
        Me.List2.Name = "List2"
        Me.List2.Size = New System.Drawing.Size(75, 16)
        Me.List2.TabIndex = 2
        Me.List2.Visible = False
        '
        'Pic1
        '
        Me.Pic1.Location = New System.Drawing.Point(454, 85)
        Me.Pic1.Margin = New System.Windows.Forms.Padding(0)
        Me.Pic1.Name = "Pic1"
        Me.Pic1.Size = New System.Drawing.Size(47, 43)
        Me.Pic1.TabIndex = 16714
        Me.Pic1.TabStop = False
        Me.Pic1.Visible = False
        '
        'ExpAcnt2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(800, 450)
        Me.Controls.Add(Me.Pic1)
        Me.Controls.Add(Me.List2)
        Me.Controls.Add(Me.List1)
        Me.Controls.Add(Me.DGd1)
        Me.Name = "ExpAcnt2"
        Me.Text = "ExpAcnt2"
        CType(Me.DGd1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Pic1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    ''' <summary>
    ''' Declared WithEvents so event handlers can bind with Handles clauses; reassigning such a
    ''' field detaches the handlers from the old object and attaches them to the new one.
    ''' </summary>
    Friend WithEvents SDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents CDialog1 As System.Windows.Forms.ColorDialog
    Friend WithEvents FDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents PDialog1 As System.Windows.Forms.PrintDialog
    Friend WithEvents FontDialog1 As System.Windows.Forms.FontDialog
    ''' <summary>
    ''' The grid is created hidden at 81 by 47 pixels, so it can hold rows without appearing; it
    ''' becomes visible only if code sets Visible to True.
    ''' </summary>
    Friend WithEvents DGd1 As System.Windows.Forms.DataGridView
    Friend WithEvents List1 As System.Windows.Forms.ListBox
    ''' <summary>
    ''' List2 is 16 pixels tall with 12-pixel items, so when shown it has room for one full row;
    ''' both lists start hidden.
    ''' </summary>
    Friend WithEvents List2 As System.Windows.Forms.ListBox
    ''' <summary>
    ''' TabStop False keeps the hidden picture box out of keyboard focus order, so its large
    ''' TabIndex has no effect on tabbing.
    ''' </summary>
    Friend WithEvents Pic1 As System.Windows.Forms.PictureBox

    ''' <summary>
    ''' Created per form instance with no DataSource set; a control bound to it shows nothing until
    ''' a source is assigned.
    ''' </summary>
    Private bindingSource1 As New BindingSource()
    ''' <summary>
    ''' The field shares its name with the PowerPacks Printer type, so inside this class an
    ''' unqualified Printer resolves to this instance, which is built once per form when the form is
    ''' constructed.
    ''' </summary>
    Private Printer As New Printer()

    ''' <summary>
    ''' Txt0 through Txt49 are only declared: none is created or added to Controls here, so each is
    ''' Nothing until assigned, and a created box stays invisible until it is added to a Controls
    ''' collection.
    ''' </summary>
    Dim Txt0 As System.Windows.Forms.TextBox
    Dim Txt1 As System.Windows.Forms.TextBox
    Dim Txt2 As System.Windows.Forms.TextBox
    Dim Txt3 As System.Windows.Forms.TextBox
    Dim Txt4 As System.Windows.Forms.TextBox
    Dim Txt5 As System.Windows.Forms.TextBox
    Dim Txt6 As System.Windows.Forms.TextBox
    Dim Txt7 As System.Windows.Forms.TextBox
    Dim Txt8 As System.Windows.Forms.TextBox
    Dim Txt9 As System.Windows.Forms.TextBox
    Dim Txt10 As System.Windows.Forms.TextBox
    Dim Txt11 As System.Windows.Forms.TextBox
    Dim Txt12 As System.Windows.Forms.TextBox
    Dim Txt13 As System.Windows.Forms.TextBox
    Dim Txt14 As System.Windows.Forms.TextBox
    Dim Txt15 As System.Windows.Forms.TextBox
    Dim Txt16 As System.Windows.Forms.TextBox
    Dim Txt17 As System.Windows.Forms.TextBox
    Dim Txt18 As System.Windows.Forms.TextBox
    Dim Txt19 As System.Windows.Forms.TextBox
    Dim Txt20 As System.Windows.Forms.TextBox
    Dim Txt21 As System.Windows.Forms.TextBox
    Dim Txt22 As System.Windows.Forms.TextBox
    Dim Txt23 As System.Windows.Forms.TextBox
    Dim Txt24 As System.Windows.Forms.TextBox
    Dim Txt25 As System.Windows.Forms.TextBox
    Dim Txt26 As System.Windows.Forms.TextBox
    Dim Txt27 As System.Windows.Forms.TextBox
    Dim Txt28 As System.Windows.Forms.TextBox
    Dim Txt29 As System.Windows.Forms.TextBox
    Dim Txt30 As System.Windows.Forms.TextBox
    Dim Txt31 As System.Windows.Forms.TextBox
    Dim Txt32 As System.Windows.Forms.TextBox
    Dim Txt33 As System.Windows.Forms.TextBox
    Dim Txt34 As System.Windows.Forms.TextBox
    Dim Txt35 As System.Windows.Forms.TextBox
    Dim Txt36 As System.Windows.Forms.TextBox
    Dim Txt37 As System.Windows.Forms.TextBox
    Dim Txt38 As System.Windows.Forms.TextBox
    Dim Txt39 As System.Windows.Forms.TextBox
    Dim Txt40 As System.Windows.Forms.TextBox
    Dim Txt41 As System.Windows.Forms.TextBox
    Dim Txt42 As System.Windows.Forms.TextBox
    Dim Txt43 As System.Windows.Forms.TextBox
    Dim Txt44 As System.Windows.Forms.TextBox
    Dim Txt45 As System.Windows.Forms.TextBox
    Dim Txt46 As System.Windows.Forms.TextBox
    Dim Txt47 As System.Windows.Forms.TextBox
    Dim Txt48 As System.Windows.Forms.TextBox
    Dim Txt49 As System.Windows.Forms.TextBox

    ''' <summary>
    ''' Class-level Dim fields are Private; Integer and Double fields start at 0, and String and
    ''' Object fields start at Nothing.
    ''' </summary>
    Dim T1 As Integer
    Dim T2 As Integer
    ''' <summary>
    ''' MaxLen1 through MaxLen21 are separate Double fields rather than an array, so code must name
    ''' each one; they cannot be looped over by index.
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
    ''' XFont, Xsz and g match the inputs and result of Graphics.MeasureString, which takes a string
    ''' and a Font and returns a SizeF; g starts as Nothing and needs a Graphics assigned before any
    ''' call on it.
    ''' </summary>
    Dim XFont As System.Drawing.Font
    Dim Xsz As SizeF
    Dim g As Graphics
    ''' <summary>
    ''' pgs and Rge use Excel interop types from the Microsoft.Office.Interop import; both start as
    ''' Nothing and refer to live Excel objects only once assigned.
    ''' </summary>
    Dim pgs As Microsoft.Office.Interop.Excel.PageSetup
    Dim Rge As Microsoft.Office.Interop.Excel.Ranges
    Dim xxi As Double
    Dim PageBeginItem As String
    Dim PageNowItem As String
    Dim PageEndItem As String
    Dim BeginShow As String
    Dim ScreenTurns As String
    Dim Lti As Double
    Dim OPINO2 As String
    Dim PPINO As String
    Dim TEMPQ As Double
    ''' <summary>
    ''' Fields typed Object accept any value; arithmetic, comparison or member access on them is
    ''' resolved at run time by the Visual Basic runtime, so a type mismatch surfaces as an
    ''' InvalidCastException at that point instead of as a compile error.
    ''' </summary>
    Dim OMK As Object
    Dim ODBGN As String
    Dim TMEA As Double
    Dim FASNME As Object
    Dim QtyAll0 As String
    ''' <summary>
    ''' Double is binary floating point, so 0.1 + 0.2 yields 0.30000000000000004; equality tests on
    ''' these totals see that difference. Round from the imported System.Math can be called
    ''' unqualified.
    ''' </summary>
    Dim AllNetAmt As Double
    Dim AllTaxAmt As Double
    Dim AllTtlAmt As Double
    Dim TAMT As Object
    Dim SAMT As Object
    Dim OTAMT As Object
    Dim VOTP1 As String
    Dim OTEXPN As String
    Dim DESVAR1 As Object
    Dim PIQTTLE As Object
    Dim NBRATLE1 As Object
    Dim NBRATLE2 As Object
    Dim NBRATLE3 As Object
    Dim NBRBTLE1 As Object
    Dim NBRBTLE2 As Object
    Dim NBRBTLE3 As Object
    Dim FSTPRT As String
    Dim PAGEREST As Object
    Dim PAGEHIGH As Object
    Dim TtlLin As Object
    Dim FONTSZ As Object
    Dim LENPCNT As Object
    Dim MTIT As Object
    Dim CX As Object
    Dim CY As Object
    Dim TX As Object
    Dim TY As Object
    ''' <summary>
    ''' LINH is Single while the page counters beside it are Integer; assigning a Double to an
    ''' Integer field rounds a tie to the nearest even integer, so 2.5 becomes 2.
    ''' </summary>
    Dim LINH As Single
    Dim Pag As Integer
    Dim Rect As Integer
    Dim BeginPage As Integer
    Dim EndPage As Integer
    Dim NbrCopy As Integer
    Dim Pg As Integer
    Dim PAGTRN As Object
    Dim TOOLONG As String
    Dim HAVEPRT As String
    Dim TOPRINT As String
    Dim FldLen1 As Object
    Dim FldLen2 As Object
    Dim FldLen3 As Object
    Dim FldLen4 As Object
    Dim FldLen5 As Object
    Dim FldLen6 As Object
    Dim FldLen7 As Object
    Dim FldLen8 As Object
    Dim FldLen9 As Object
    Dim FldLen10 As Object
    Dim FldLen11 As Object
    Dim FldLen12 As Object
    Dim FldLen13 As Object
    Dim FldLen14 As Object
    Dim FldLen15 As Object
    Dim FldLen16 As Object
    Dim FldLen17 As Object
    Dim FldLen18 As Object
    Dim FldLen19 As Object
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
    Dim FldChr14 As Object
    Dim FldChr15 As Object
    Dim FldChr16 As Object
    Dim FldChr17 As Object
    Dim FldChr18 As Object
    Dim FldChr19 As Object
    Dim FldPnt1 As Object
    Dim FldPnt2 As Object
    Dim FldPnt3 As Object
    Dim FldPnt4 As Object
    Dim FldPnt5 As Object
    Dim FldPnt6 As Object
    Dim FldPnt7 As Object
    Dim FldPnt8 As Object
    Dim FldPnt9 As Object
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
    Dim FLD14 As Object
    Dim FLD15 As Object
    Dim FLD16 As Object
    Dim FLD17 As Object
    Dim FLD18 As Object
    Dim FLD19 As Object
    Dim BndLin As Integer
    Dim TtlWidth As Object
    Dim DifLen As Object
    Dim EaMLen As Object
    Dim FAREC As Object
    Dim PIRECNO As Double
    Dim PKRECNO As Double
    Dim OPKREC As Double
    Dim Message As Object
    Dim Title As Object
    Dim DefaultValue As Object
    Dim Myvalue As Object
    Dim RECN As Object
    Dim PKRCN As Object
    Dim TXT1SHOW As Object
    Dim QTYCHK As Object
    Dim TEMPI As Object
    Dim TTNW As Double
    Dim TTGW As Double
    Dim TTMEA As Double
    Dim TTPKG As Double
    Dim LASTPKG As Object
    Dim IPK1 As Object
    Dim PKITMQTY As Object
    Dim PKPIREC As Object

    Dim PKREC As Object
    Dim PIRCN As Object
    Dim PkTItmQ As Double
    Dim ChkPkQty As Double
    Dim PKN1 As Object
    Dim PKN2 As Object
    Dim PKCHG As String
    Dim PKCH2 As String
    Dim PKS2 As Object
    Dim PKNBR As Object
    Dim PKDS As Object
    Dim PKSQ As Object
    Dim PKNW As Object
    Dim PKGW As Object
    Dim PKMM As Object

    Dim OPIREC As Double
    Dim ChoPiRec As Double
    Dim RECEDIT As String

    Dim OPK1 As Object
    Dim OPK2 As Object
    Dim OCTN1 As Object
    Dim OPKSQ As Object
    Dim OPKTQ As Object
    Dim ONW As Object
    Dim OGW As Object
    Dim OTNW As Object
    Dim OTGW As Object
    Dim OMEA As Object
    Dim OTMEA As Object
    Dim DEPTCOD As String
    Dim PIODQ As Object
    Dim OTARQ As Object
    Dim OPARQ As Object
    Dim OTSHQ As Object
    Dim OPSHQ As Object
    Dim DEPTFST As String
    Dim DEPTDIR As String
    Dim DEPTCODE As String
    Dim OPKTRN As Integer
    Dim NewPkTrn As Integer
    Dim OldPiDir As String
    Dim NewPiDir As String
    Dim MORE As String
    Dim MAMT As Double
    Dim MMM As Double
    Dim CHK As String
    Dim PRCSTA As String
    Dim MRPU As Double
    Dim MPRON As String
    Dim MPRMDL As String
    Dim MPROD As String
    Dim MPTYP As String
    Dim MAOB As String
    Dim GOMRP As String
    Dim MODR As String
    Dim MSNME As String
    Dim MNAME As String
    Dim MADD As String
    Dim MTEL As String
    Dim MFAX As String
    Dim MMAIL As String
    Dim MUNI As String
    Dim SPMK1 As String
    Dim SPMK2 As String
    Dim SPMK3 As String
    Dim SPMK4 As String
    Dim SPMK5 As String
    Dim SPMK6 As String
    Dim SPMK7 As String
    Dim SPMK8 As String
    Dim SPMK9 As String
    Dim SPMK10 As String
    Dim MNOTA As String
    Dim MNOTB As String
    Dim MNOTC As String
    Dim MNOTD As String
    Dim MNOTE As String
    Dim ZZD As Double
    Dim SSA As Double
    ''' <summary>
    ''' Date fields are value types that start at Date.MinValue rather than Nothing; an unset one
    ''' still compares equal to Nothing under =, because Nothing means the type's default.
    ''' </summary>
    Dim ODDTE As Date
    Dim DLDTE As Date
    Dim TxtR1Show As String
    Dim ShowColum As Double
    Dim OperMode As String
    Dim InsertRec As Double
    Dim XlsOpen As String
    Dim RowTrn As Double
    Dim Range1 As Object
    Dim Range2 As Object
    ''' <summary>
    ''' oXL, oBook and oSheet form the Excel automation chain of application, workbook and
    ''' worksheet; Dispose above never touches them, so quitting Excel and releasing these COM
    ''' references is up to the code that creates them.
    ''' </summary>
    Dim oXL As Microsoft.Office.Interop.Excel.Application
    Dim oBook As Microsoft.Office.Interop.Excel.Workbook
    Dim oSheet As Microsoft.Office.Interop.Excel.Worksheet
    Dim Fld2Nbr As String
    Dim Fld3Nbr As String
    Dim FldNw As String
    Dim FldGw As String
    Dim FldMea As String
    Dim ITMSTRG As Object
    Dim ITMSTRG2 As Object
    Dim PiRec As Object
    Dim ListChg As Object
    Dim PQChg As Object
    Dim NoItem As Object
    Dim PiPict2 As Object
    Dim ODACREC As Object
    Dim PKBT As String
    Dim UNIP As Double
    Dim PREO As String
    Dim IOON As String
    Dim PORN As String
    Dim DORS As String
    Dim CHNB As String
    Dim OFA As String
    Dim OPKPI As String
    Dim OPKBT As String
    Dim PKPI As String
    Dim ACFA As String

    Dim MADV As Double
    Dim MADR As Double
    Dim MADU As Double
    Dim MODAM As Double
    Dim MODNE As Double
    Dim MODNT As Double
    Dim MODDA As Double
    Dim MSINM As String
    Dim MODNB As String
    Dim ADN As String
    Dim ADN2 As String
    Dim MMPI As String
    Dim MPI As String
    Dim TTINVA As Double
    Dim TTNETA As Double
    Dim MTTAXA As Double
    Dim TBEPAY As Double
    Dim TINAMT As Double
    Dim TOUAMT As Double
    Dim RCT As Double
    Dim MFT As String
    Dim EXT As String
    Dim MSNM As String
    Dim MDCNT As Double
    Dim CDCNT As String
    Dim NTSHA As Double
    Dim NTAXA As Double
    Dim CTAXA As String
    Dim CTXPT As String
    Dim NUNETA As Double
    Dim NTINVA As Double
    Dim NAVRS As Double
    Dim CAVRS As String
    Dim MINRA As String
    Dim MINRB As String
    Dim MINAA As Double
    Dim MINAB As Double
    Dim CINAA As String
    Dim CINAB As String
    Dim MOURA As String
    Dim MOURB As String
    Dim MOUAA As Double
    Dim MOUAB As Double
    Dim COUAA As String
    Dim COUAB As String
    Dim NPPAYA As Double
    Dim CPPAYA As String
    Dim NTNOPAY As Double
    Dim CTNOPAY As String
    Dim NBEPAY As Double
    Dim CBEPAY As String
    Dim MRCN As Object
    Dim SHQ As Object
    Dim NISAM As Double
    Dim ISAMT As String
    Dim CSAMT As String
    Dim NSDNTAM As Double
    Dim CSDNTAM As String
    Dim NSNETAM As Double
    Dim CSNETAM As String
    Dim CTAMT As String
    Dim CTINVA As String
    Dim CTNETA As String
    Dim CTXAMT As String
    Dim CTBEPAY As String
    Dim CINAMT As String
    Dim COUAMT As String
    Dim SORM As String
    Dim TXJN As String
    Dim TAXP As String
    Dim MCHKN As String
    Dim OCHKN As String
    Dim MCHKB As String
    Dim OCHKB As String
    Dim MCHKC As String
    Dim OCHKC As String
    Dim MCHKN2 As String
    Dim OCHKN2 As String
    Dim MCHKB2 As String
    Dim OCHKB2 As String
    Dim MCHKC2 As String
    Dim OCHKC2 As String
    Dim MCHKA As Double
    Dim OCHKA As Double
    Dim MCHKA2 As Double
    Dim OCHKA2 As Double
    Dim MPSHA As String
    Dim MPPAY As String
    Dim MDNT As String
    Dim MDNTA As String
    Dim MADVR As String
    Dim NINRA As String
    Dim NINRB As String
    Dim NOURA As String
    Dim NOURB As String
    Dim MINVNB As String
    Dim MINVNEA As String
    Dim MINVTXA As String
    Dim EUNIP As String
    Dim NPSHA As Double
    Dim NPPAY As Double
    Dim NDNT As Double
    Dim NDNTA As Double
    Dim NADVR As Double
    Dim NINAA As Double
    Dim NINAB As Double
    Dim NOUAA As Double
    Dim NOUAB As Double
    Dim NINVNEA As Double
    Dim NINVTXA As Double
    Dim MBEPAY As Double
    Dim GBEPAY As Double
    Dim SOMP As String
    Dim OSORM As String
    Dim NOSAME As String
    Dim MTPAID As Double
    Dim MTUSED As Double
    Dim TRESTA As Double
    Dim GTUSED As Double
    Dim GTPAY As Double
    Dim MTADVR As Double
    Dim BRDPAY As Double
    Dim OPPAY As Double
    Dim OUSED As Double
    Dim OREST As Double
    Dim BDUCT As Double
    Dim MUNIB As String
    Dim MoreRec As Double
    Dim LASTREC As Object
    Dim LASTMFA As String
    Dim LASTPINO As String
    Dim SPCMFA As String

    ''' <summary>
    ''' Handle01 to Handle03 are untyped Object slots; any object stored in one stays reachable, and
    ''' is not collected, for as long as the form instance holds it.
    ''' </summary>
    Dim Handle01 As Object
    Dim Handle02 As Object
    Dim Handle03 As Object

End Class
