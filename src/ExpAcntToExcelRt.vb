' Holds the controls and instance state of a Windows Forms form that works with Excel through
' Office interop and with a Printer from the VB6 compatibility library. Radio buttons, group boxes
' and a list box are declared with WithEvents. Fifty text box references, Txt0 to Txt49, are
' declared without it. The rest are scalar, string, Date and untyped fields. Every field is an
' instance field, so each open instance of the form has its own copy, and its values persist
' between calls for as long as that instance lives.
Imports Microsoft.VisualBasic.PowerPacks.Printing.Compatibility.VB6
Imports Microsoft.Office.Interop

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class ExpAcntToExcelRt
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Friend WithEvents lets this class bind handlers to the control with Handles clauses and
    ''' makes the field reachable from other code in the same assembly. Each field is Nothing until
    ''' a control instance is assigned to it.
    ''' </summary>
    Friend WithEvents OptNbr3 As System.Windows.Forms.RadioButton
    Friend WithEvents OptNbr2 As System.Windows.Forms.RadioButton
    ''' <summary>
    ''' Declaration order among these fields does not decide which controls sit inside which group
    ''' box. A control is parented only when it is added to a container's Controls collection.
    ''' </summary>
    Friend WithEvents FramNbr As System.Windows.Forms.GroupBox
    Friend WithEvents OptNbr1 As System.Windows.Forms.RadioButton
    Friend WithEvents OptNbr0 As System.Windows.Forms.RadioButton
    ''' <summary>
    ''' A ListBox keeps its own Items collection, and entries stay there until they are removed or
    ''' cleared. Refilling it without clearing first keeps the earlier entries.
    ''' </summary>
    Friend WithEvents List2 As System.Windows.Forms.ListBox
    Friend WithEvents OptDes3 As System.Windows.Forms.RadioButton
    Friend WithEvents FramDes As System.Windows.Forms.GroupBox
    Friend WithEvents OptDes2 As System.Windows.Forms.RadioButton
    ''' <summary>
    ''' Windows Forms radio buttons that share one parent container are mutually exclusive
    ''' automatically. Checking one clears the others under the same parent, but not buttons under a
    ''' different parent.
    ''' </summary>
    Friend WithEvents OptDes1 As System.Windows.Forms.RadioButton

    ''' <summary>
    ''' A plain Dim at class level makes these fields Private. Without WithEvents, no Handles clause
    ''' can bind to them. Each one is Nothing until a TextBox is created and assigned, and reading a
    ''' property before then throws NullReferenceException.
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

    ''' <summary>
    ''' Integer fields start at 0 when the form instance is created.
    ''' </summary>
    Dim T1 As Integer
    Dim T2 As Integer
    ''' <summary>
    ''' These Double fields start at 0.0. Because they live on the instance, a maximum built up in
    ''' one of them carries over to later calls unless it is reset first.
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

    Dim xxi As Integer
    Dim PageBgnRec As Double
    Dim PageEndRec As Double
    ''' <summary>
    ''' Font implements IDisposable and holds a GDI+ resource. Replacing this reference with a new
    ''' Font leaves the earlier one for the garbage collector to release unless it is disposed
    ''' first.
    ''' </summary>
    Dim XFont As System.Drawing.Font
    ''' <summary>
    ''' SizeF is a value type, so this field is never Nothing. It starts with Width and Height both
    ''' 0.
    ''' </summary>
    Dim Xsz As SizeF
    ''' <summary>
    ''' Printer comes from the VB6 compatibility namespace imported at the top. The field stays
    ''' Nothing until a New Printer is assigned to it.
    ''' </summary>
    Dim Printer As Printer
    Dim PageBeginItem As String
    Dim PageNowItem As String
    Dim PageEndItem As String
    Dim BeginShow As String
    Dim PageBeginItem2 As String
    Dim PageNowItem2 As String
    Dim PageEndItem2 As String
    Dim ScreenTurns As String
    Dim Lti As Double
    Dim OPINO2 As String
    Dim PPINO As String
    Dim TEMPQ As Double
    ''' <summary>
    ''' A field declared with no As clause is typed Object and starts as Nothing. Member access and
    ''' arithmetic on it are resolved late, at run time.
    ''' </summary>
    Dim OMK
    Dim ODBGN As String
    Dim TMEA As Double
    Dim FASNME
    Dim QtyAll0 As String
    Dim AllNetAmt As Double
    Dim AllTaxAmt As Double
    Dim AllTtlAmt As Double
    Dim OTAMT
    Dim VOTP1 As String
    Dim OTEXPN As String
    Dim DESVAR1
    Dim PIQTTLE
    ''' <summary>
    ''' None of these six names has an As clause, so each is a separate Object field starting as
    ''' Nothing.
    ''' </summary>
    Dim NBRATLE1, NBRATLE2, NBRATLE3, NBRBTLE1, NBRBTLE2, NBRBTLE3
    Dim FSTPRT As String
    Dim PAGEHIGH
    Dim TtlLin
    Dim FONTSZ
    Dim LENPCNT
    Dim MTIT
    Dim CX, CY, TX, TY
    ''' <summary>
    ''' LINH is Single rather than Double, so a Double assigned to it loses precision beyond about
    ''' seven significant digits.
    ''' </summary>
    Dim LINH As Single
    Dim Pag As Integer
    Dim Rect As Integer
    Dim BeginPage As Integer
    Dim EndPage As Integer
    Dim NbrCopy As Integer
    Dim Pg As Integer
    Dim PAGTRN
    Dim TOOLONG As String
    Dim HAVEPRT As String
    Dim TOPRINT As String

    ''' <summary>
    ''' FldLen1 to FldLen19, and the FldChr, FldPnt and FLD groups below, are all untyped Object
    ''' fields. Each can hold a number or a string, and comparisons on them depend on the runtime
    ''' type stored.
    ''' </summary>
    Dim FldLen1
    Dim FldLen2
    Dim FldLen3
    Dim FldLen4
    Dim FldLen5
    Dim FldLen6
    Dim FldLen7
    Dim FldLen8
    Dim FldLen9
    Dim FldLen10
    Dim FldLen11
    Dim FldLen12
    Dim FldLen13
    Dim FldLen14
    Dim FldLen15
    Dim FldLen16
    Dim FldLen17
    Dim FldLen18
    Dim FldLen19

    Dim FldChr1
    Dim FldChr2
    Dim FldChr3
    Dim FldChr4
    Dim FldChr5
    Dim FldChr6
    Dim FldChr7
    Dim FldChr8
    Dim FldChr9
    Dim FldChr10
    Dim FldChr11
    Dim FldChr12
    Dim FldChr13
    Dim FldChr14
    Dim FldChr15
    Dim FldChr16
    Dim FldChr17
    Dim FldChr18
    Dim FldChr19

    Dim FldPnt1
    Dim FldPnt2
    Dim FldPnt3
    Dim FldPnt4
    Dim FldPnt5
    Dim FldPnt6
    Dim FldPnt7
    Dim FldPnt8
    Dim FldPnt9
    Dim FldPnt10
    Dim FldPnt11
    Dim FldPnt12
    Dim FldPnt13
    Dim FldPnt14

    Dim FLD1
    Dim FLD2
    Dim FLD3
    Dim FLD4
    Dim FLD5
    Dim FLD6
    Dim FLD7
    Dim FLD8
    Dim FLD9
    Dim FLD10
    Dim FLD11
    Dim FLD12
    Dim FLD13
    Dim FLD14
    Dim FLD15
    Dim FLD16
    Dim FLD17
    Dim FLD18
    Dim FLD19
    ''' <summary>
    ''' BndLin is the one Integer in this group, so a fractional value assigned to it is rounded,
    ''' using banker's rounding at .5.
    ''' </summary>
    Dim BndLin As Integer
    Dim TtlWidth
    Dim DifLen
    Dim EaMLen
    Dim FAREC
    Dim PIRECNO As Double
    Dim PKRECNO As Double
    Dim OPKREC As Double

    ''' <summary>
    ''' Message, Title, DefaultValue and Myvalue are untyped Object fields that start as Nothing.
    ''' </summary>
    Dim Message
    Dim Title
    Dim DefaultValue
    Dim Myvalue
    Dim RECN
    Dim PKRCN
    Dim TXT1SHOW
    Dim QTYCHK
    Dim TEMPI
    Dim TTNW As Double
    Dim TTGW As Double
    Dim TTMEA As Double
    Dim TTPKG As Double
    Dim LASTPKG
    ''' <summary>
    ''' None of these five names has an As clause, so each is an Object field.
    ''' </summary>
    Dim IPK1, PKITMQTY, PKPIREC, PKREC, PIRCN
    Dim PkTItmQ As Double
    Dim ChkPkQty As Double
    ''' <summary>
    ''' In a VB.NET Dim list, a name without an As clause takes the type of the next As clause to
    ''' its right. PKN1 is therefore Object together with PKN2, and PKS2 through PKNW are Object
    ''' together with PKGW. PKCHG and PKCH2 are String.
    ''' </summary>
    Dim PKN1, PKN2 As Object, PKCHG As String, PKCH2 As String, PKS2, PKNBR, PKDS, PKSQ, PKNW, PKGW As Object
    Dim PKMM
    Dim OPIREC As Double
    Dim ChoPiRec As Double
    Dim RECEDIT As String
    ''' <summary>
    ''' Every name on this line and the next has no As clause, so all of them are Object fields.
    ''' </summary>
    Dim OPK1, OPK2, OCTN1, OPKSQ, OPKTQ, ONW, OGW, OTNW
    Dim OTGW, OMEA, OTMEA
    Dim DEPTCOD As String
    Dim PIODQ
    Dim OTARQ, OPARQ, OTSHQ, OPSHQ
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
    ''' Date is a value type, so ODDTE and DLDTE are never Nothing. They start at Date.MinValue
    ''' until assigned.
    ''' </summary>
    Dim ODDTE As Date
    Dim DLDTE As Date
    Dim TxtR1Show As String
    Dim ShowColum As Double
    Dim OperMode As String

    Dim InsertRec As Double
    Dim XlsOpen As String
    Dim RowTrn As Double
    ''' <summary>
    ''' Range2 is untyped, so it can hold any object, including a COM object, with member calls
    ''' bound at run time.
    ''' </summary>
    Dim Range2

    ''' <summary>
    ''' Excel here resolves through the Imports Microsoft.Office.Interop line, so these are the
    ''' interop Application, Workbook and Worksheet types. Each field is Nothing until a COM object
    ''' is assigned to it.
    ''' </summary>
    Dim oXL As Excel.Application
    Dim oBook As Excel.Workbook
    Dim oSheet As Excel.Worksheet
    ''' <summary>
    ''' Graphics implements IDisposable. A Graphics obtained from a control or image holds a native
    ''' handle until it is disposed.
    ''' </summary>
    Dim g As System.Drawing.Graphics
    Dim Fld2Nbr As String
    Dim Fld3Nbr As String
    Dim FldNw As String
    Dim FldGw As String
    Dim FldMea As String
    Dim PiRec
    Dim PQChg
    Dim PiPict2
    Dim ODACREC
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
    Dim MRCN
    Dim SHQ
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
    Dim LASTMFA As String
    Dim LASTPINO As String
    Dim SPCMFA As String
    Dim SHPBTH As Double
    Dim NowPkNo As String

    ''' <summary>
    ''' Like the other String fields, ChkNumeric1 starts as Nothing rather than an empty string, so
    ''' calling an instance method on it before assignment throws NullReferenceException.
    ''' </summary>
    Dim ChkNumeric1 As String

End Class
