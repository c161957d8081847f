' Declares the state for a Windows Forms dialog and nothing else: its option buttons and group
' boxes, fifty text boxes, a binding source, and a large set of class-level fields. These fields
' cover printing through the Visual Basic 6 compatibility Printer, page setup and cell ranges in
' Excel through COM interop, and plain numbers, strings and dates. No method appears here, so
' every field keeps its language default until other members of the partial class assign it.
' Numeric fields start at 0, Date fields start at Date.MinValue, and String, Object and control
' fields start as Nothing.
Imports ADODB
Imports Excel = Microsoft.Office.Interop.Excel
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class FrmNoMrpMatOdrStm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' No initializer is given, so this stays Nothing until assigned, and any disposal of it has to
    ''' test for Nothing first.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
#Region " 建構函式相關程序 "
    ''' <summary>
    ''' Because these fields are declared WithEvents, methods can bind to their events with Handles
    ''' clauses. Assigning a new control to one of these fields moves those handlers to the new
    ''' control.
    ''' </summary>
    Friend WithEvents OptKind1 As System.Windows.Forms.RadioButton
    Friend WithEvents FramKind As System.Windows.Forms.GroupBox
    Friend WithEvents FramBnd As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' WinForms radio buttons placed in the same container check one another off automatically, so
    ''' these four can only be mutually exclusive if they all sit inside one group box.
    ''' </summary>
    Friend WithEvents OptDes3 As System.Windows.Forms.RadioButton
    Friend WithEvents OptDes2 As System.Windows.Forms.RadioButton
    Friend WithEvents OptDes1 As System.Windows.Forms.RadioButton
    Friend WithEvents OptDes0 As System.Windows.Forms.RadioButton
    Friend WithEvents FramDes As System.Windows.Forms.GroupBox
#End Region
    ''' <summary>
    ''' The binding source is Private and has no WithEvents, so its events can only be wired with
    ''' AddHandler.
    ''' </summary>
    Private bindingSource1 As System.Windows.Forms.BindingSource
    ''' <summary>
    ''' The fifty text boxes from Txt0 to Txt49 are plain Private fields without WithEvents. Handles
    ''' clauses cannot target them, so any event wiring has to use AddHandler.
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
    ''' Both values start at 0 until assigned.
    ''' </summary>
    Private T1 As Integer, T2 As Integer     '運算子
#Region "變數宣告 x"
    ''' <summary>
    ''' At class level, Dim means Private. Each of the twenty-two Double fields from MaxLen1 to
    ''' MaxLen21, plus MaxLen, starts at 0.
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
    Dim TxtR1Show As String
    Dim ShowColum As Double
    Dim OperMode As String
    ''' <summary>
    ''' This stays Nothing until an instance is created, so any page output through it needs that
    ''' assignment to happen first.
    ''' </summary>
    Dim Printer As Microsoft.VisualBasic.PowerPacks.Printing.Compatibility.VB6.Printer
    Dim XFont As Drawing.Font
    ''' <summary>
    ''' SizeF is a structure, so this field defaults to an empty size of zero width and height
    ''' rather than Nothing.
    ''' </summary>
    Dim Xsz As SizeF
    ''' <summary>
    ''' Graphics is IDisposable, so whoever assigns this field owns the duty to dispose of it.
    ''' </summary>
    Dim g As Drawing.Graphics
    ''' <summary>
    ''' The Excel page setup and range fields hold COM objects reached through interop and start as
    ''' Nothing.
    ''' </summary>
    Dim pgs As Microsoft.Office.Interop.Excel.PageSetup
    Dim Rge As Excel.Ranges
    ''' <summary>
    ''' Fields typed as Object are late-bound, so member calls made on them are resolved at run
    ''' time, not checked by the compiler.
    ''' </summary>
    Dim LASTDO As Object
    Dim PicHeight As Object
    Dim PicWidth As Object
    Dim PicRate As Object
    Dim R As Excel.Range
    Dim xxi As Double
    Dim PageBeginItem As String
    Dim PageNowItem As String
    Dim PageEndItem As String
    Dim BeginShow As String
    Dim ScreenTurns As String
    Dim Lti As Double
    Dim OMK As String 'JCLVOMK 11.JCLVOMK廠別
    Dim TMEA As Double 'JCLVMEA 3. JCLVMEA因子
    Dim FASNME As String 'JCLVFAS 1. JCLVFAS工廠簡稱
    Dim QtyAll0 As String
    ''' <summary>
    ''' A Date field defaults to Date.MinValue, so checks meant to tell whether this has been set
    ''' cannot rely on Nothing.
    ''' </summary>
    Dim CloseCase As Date
    Dim CloseA As String
    Dim TAMT As Object
    Dim SAMT As Object
    Dim OTAMT As Object
    Dim VOTP1 As Object
    Dim OTEXPN As Object
    Dim DESVAR1 As Object
    Dim PIQTTLE As String
    Dim NBRATLE1 As String
    Dim NBRATLE2 As String
    Dim NBRATLE3 As String
    Dim NBRBTLE1 As String
    Dim NBRBTLE2 As String
    Dim NBRBTLE3 As String
    Dim FSTPRT As String
    Dim PAGEREST As Double
    Dim PAGEHIGH As Double
    Dim TtlLin As Object
    Dim FONTSZ As Double
    Dim LENPCNT As Double
    Dim MTIT As String
    Dim CX As Object
    Dim CY As Object
    Dim TX As Object
    Dim TY As Object
    Dim LINH As Single
    ''' <summary>
    ''' These page and copy counters are Integers, so values past the Integer range raise an
    ''' overflow exception instead of wrapping around.
    ''' </summary>
    Dim Pag As Integer
    Dim Rect As Integer
    Dim BeginPage As Integer
    Dim EndPage As Integer
    Dim NbrCopy As Integer
    Dim Pg As Integer
    Dim PAGTRN As String
    ''' <summary>
    ''' Each of FldLen, FldChr and FLD runs from 1 to 13, but FldPnt runs to 14, one entry more than
    ''' the others.
    ''' </summary>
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
    Dim BndLin As Integer 'BndLin總行數
    Dim TtlWidth As Object
    Dim DifLen As Object
    Dim EaMLen As Object
    Dim FAREC As Object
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
    Dim OCSTM As String
    Dim OCNTY As String
    Dim MNAME As String
    Dim MADD As String
    Dim MTEL As String
    Dim MFAX As String
    Dim MMAIL As String
    Dim MUNI As String 'JCBCMCM 20.單位名稱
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
    Dim NORC As String
    Dim UORP As String
    Dim PDON As String
    ''' <summary>
    ''' These three Date fields each start at Date.MinValue until assigned.
    ''' </summary>
    Dim ODDTE As Date
    Dim DLDTE As Date
    Dim CHKDTE As Date
    Dim InsertRec As Double
    Dim OldPiDir As String
    Dim NewPiDir As String
    Dim ODBGN As String
    Dim DEPTCODE As String
    Dim DEPTDIR As String
    Dim OPINO2 As String
    Dim PPINO As String
    Dim ODCHKPINO As String
    Dim ADN As String
    Dim RPTN As String
    Dim TxtROrTextC As String
    ''' <summary>
    ''' Because these two fields are typed Object, not TextBox, using them as text boxes relies on
    ''' late binding.
    ''' </summary>
    Dim TxtCstm As Object
    Dim TxtCnty As Object
    Dim StatuChkMark As String
    Dim OdQtChkNbr As String
    Dim StatuPageBeginItem As String
    Dim StatuPageNowItem As String
    Dim StatuPageEndItem As String
    Dim StatuBeginShow As String
    Dim StatuBeginRecNo As Double
    Dim StatuEndRecNo As Double
    ''' <summary>
    ''' This TextBox field is declared without WithEvents, so it exposes no Handles targets.
    ''' </summary>
    Dim TxtShowItem As System.Windows.Forms.TextBox
    Dim YBY As Object
    Dim YBY1 As Object
    Dim HaveFind As String
    Dim FindCstm As String
    Dim FindCnty As String
    Dim PageForward As Double
    Dim PageBack As Double
    Dim FONTNME As String
    Dim FONTSZ2 As Double
    Dim XlsOpen As String
    Dim RowTrn As Double
    Dim Range1 As Object
    Dim Range2 As Object
    ''' <summary>
    ''' These three fields are early-bound to the Excel interop types and each holds a COM reference
    ''' once set. The application, workbook and worksheet are separate fields, so each must be
    ''' assigned in turn before it is used.
    ''' </summary>
    Dim oXL As Excel.Application
    Dim oBook As Excel.Workbook
    Dim oSheet As Excel.Worksheet
    Dim CanDoOrNo As String
    Dim MlowNbr As String
    Dim LPRPQ As Double
    Dim LMRPQ As Double
    Dim AlreadyChkQ As Double
    Dim OldBeodrq As Double
    Dim OldBeodrq1st As Double
    Dim QtyDif As Double
    ''' <summary>
    ''' OPRN runs from 1 to 6 while BGN runs from 0 to 6, so the two groups differ in size by one.
    ''' </summary>
    Dim OPRN1 As String
    Dim OPRN2 As String
    Dim OPRN3 As String
    Dim OPRN4 As String
    Dim OPRN5 As String
    Dim OPRN6 As String
    Dim BGN0 As String
    Dim BGN1 As String
    Dim BGN2 As String
    Dim BGN3 As String
    Dim BGN4 As String
    Dim BGN5 As String
    Dim BGN6 As String
    ''' <summary>
    ''' All the quantity fields declared from here to the end of the region are Doubles starting at
    ''' 0.
    ''' </summary>
    Dim MMACQ As Double
    Dim MMSTQ As Double
    Dim MMODQ As Double
    Dim MMLSQ As Double
    Dim MMLPQ As Double
    Dim MBODQ As Double
    Dim MADDQ As Double
    Dim ODRQDIF As Double
    Dim STDPQ1 As Double
    Dim STDPQ2 As Double
    Dim NumACQ As Double
    Dim NuMSTKQ As Double
    Dim LowBeodrQ As Double
    Dim MlowAcq As Double
    Dim MlowNbr1 As String
    Dim LowBeodrQNeedLessQ As Double
    Dim LowPacqNeedLessQ As Double
    Dim LowBeodrqCanLess As Double
    Dim LowPacqCanLess As Double
    Dim Low2BeodrQ As Double
    Dim Mlow2Acq As Double
    Dim MlowNbr2 As String
    Dim Low2BeodrQNeedLessQ As Double
    Dim Low2PacqNeedLessQ As Double
    Dim Low2BeodrqCanLess As Double
    Dim Low2PacqCanLess As Double
    ''' <summary>
    ''' Each of MUpNbr and MLowNbr has five String fields, lettered A to E, and each starts as
    ''' Nothing.
    ''' </summary>
    Dim MUpNbrA As String
    Dim MUpNbrB As String
    Dim MUpNbrC As String
    Dim MUpNbrD As String
    Dim MUpNbrE As String
    Dim MLowNbrA As String
    Dim MLowNbrB As String
    Dim MLowNbrC As String
    Dim MLowNbrD As String
    Dim MLowNbrE As String
    Dim BomStep As Double
    Dim Bom0StepNbr As String
    Dim NeedBomNbr As String
    Dim DoAgain As String
    ''' <summary>
    ''' As a Double counter, this holds whole counts exactly only up to 2^53.
    ''' </summary>
    Dim DoTimes As Double
    Dim LowLphQ As Double
    Dim UpperLphQ As Double
    Dim ChooseQty As Double
#End Region

End Class
