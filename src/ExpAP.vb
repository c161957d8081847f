' Declares the ExpAP form's designer-generated controls and a large block of form-level state that
' its methods share. The DesignerGenerated attribute and the Partial keyword let this declaration
' merge with the form's other partial parts into one Form subclass. No field here is initialized,
' so each starts at its type's default: Nothing for references, Strings and Objects, zero for
' numbers, and Date.MinValue for Dates. The fields declared As Object are late-bound, so what they
' hold and how they combine is settled only at run time.
Imports ADODB
Imports Microsoft.VisualBasic.PowerPacks.Printing.Compatibility.VB6

<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class ExpAP
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' WithEvents lets methods subscribe to these controls through Handles clauses. If the field is
    ''' reassigned, those handlers move to the new control. Friend keeps each control reachable from
    ''' any code in the same assembly.
    ''' </summary>
    Friend WithEvents Cmd1105 As System.Windows.Forms.Button
    Friend WithEvents PaneltextARBK As System.Windows.Forms.Panel
    Friend WithEvents CmdARBK05 As System.Windows.Forms.Button
    Friend WithEvents CmdARBK04 As System.Windows.Forms.Button
    Friend WithEvents TextARBK07 As System.Windows.Forms.TextBox
    Friend WithEvents TextARBK06 As System.Windows.Forms.TextBox
    Friend WithEvents TextARBK05 As System.Windows.Forms.TextBox
    Friend WithEvents TextARBK04 As System.Windows.Forms.TextBox
    Friend WithEvents TextARBK03 As System.Windows.Forms.TextBox
    Friend WithEvents TextARBK02 As System.Windows.Forms.TextBox
    Friend WithEvents TextARBK01 As System.Windows.Forms.TextBox
    Friend WithEvents CmdARBK03 As System.Windows.Forms.Button
    Friend WithEvents CmdARBK02 As System.Windows.Forms.Button
    Friend WithEvents CmdARBK01 As System.Windows.Forms.Button
    ''' <summary>
    ''' This grid and DgdARBK01 further down are plain DataGridView references; which rows they show
    ''' is decided by code that fills them.
    ''' </summary>
    Friend WithEvents DgdARBK01 As System.Windows.Forms.DataGridView
    Friend WithEvents TextBox1008 As System.Windows.Forms.TextBox
    Friend WithEvents Cmd1006 As System.Windows.Forms.Button
    Friend WithEvents TextBox1009 As System.Windows.Forms.TextBox
    Friend WithEvents CmdARBK06 As System.Windows.Forms.Button
    Friend WithEvents TextARBK08 As System.Windows.Forms.TextBox
    Friend WithEvents TextARBK09 As System.Windows.Forms.TextBox
    Friend WithEvents TextARBK10 As System.Windows.Forms.TextBox
    Friend WithEvents PictureBoxARBK01 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox101 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox701 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox901 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox1001 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox1101 As System.Windows.Forms.PictureBox
    Friend WithEvents TextBox1102 As System.Windows.Forms.TextBox
    Friend WithEvents Paneltext13 As System.Windows.Forms.Panel
    Friend WithEvents TextBoxARBALL02 As System.Windows.Forms.TextBox
    Friend WithEvents PictureBoxARBALL01 As System.Windows.Forms.PictureBox
    Friend WithEvents CmdARBALL05 As System.Windows.Forms.Button
    Friend WithEvents DgdARBALL02 As System.Windows.Forms.DataGridView
    Friend WithEvents CmdARBALL04 As System.Windows.Forms.Button
    Friend WithEvents TextBoxARBALL01 As System.Windows.Forms.TextBox
    Friend WithEvents CmdARBALL03 As System.Windows.Forms.Button
    Friend WithEvents CmdARBALL02 As System.Windows.Forms.Button
    Friend WithEvents CmdARBALL01 As System.Windows.Forms.Button
    Friend WithEvents DgdARBALL01 As System.Windows.Forms.DataGridView
    Friend WithEvents CmdARBALL08 As System.Windows.Forms.Button
    Friend WithEvents CmdARBALL07 As System.Windows.Forms.Button
    Friend WithEvents CmdARBALL06 As System.Windows.Forms.Button
    Friend WithEvents Label1101 As System.Windows.Forms.Label

#Region "Global Variables"
    ''' <summary>
    ''' In a VB declaration list, a single trailing As clause types every name before it. So Txt0
    ''' through Txt49 are all TextBox references, and each is Nothing until assigned.
    ''' </summary>
    Private Txt0, Txt1, Txt2, Txt3, Txt4, Txt5, Txt6, Txt7, Txt8, Txt9, Txt10 As TextBox
    Private Txt11, Txt12, Txt13, Txt14, Txt15, Txt16, Txt17, Txt18, Txt19, Txt20 As TextBox
    Private Txt21, Txt22, Txt23, Txt24, Txt25, Txt26, Txt27, Txt28, Txt29, Txt30 As TextBox
    Private Txt31, Txt32, Txt33, Txt34, Txt35, Txt36, Txt37, Txt38, Txt39, Txt40 As TextBox
    Private Txt41, Txt42, Txt43, Txt44, Txt45, Txt46, Txt47, Txt48, Txt49 As TextBox
    Private BndLin As Integer
    ''' <summary>
    ''' Every name on this line is an Object. Values are boxed, and member access or arithmetic on
    ''' them is late-bound, which only compiles with Option Strict Off.
    ''' </summary>
    Private L, TtlWidth, DifLen, EaMLen, FAREC As Object
    Private LINH As Single
    ''' <summary>
    ''' These Integer page counters start at 0, so any loop or range built from them before
    ''' assignment covers page zero.
    ''' </summary>
    Private Pag As Integer, Rect As Integer, BeginPage As Integer
    Private EndPage As Integer, NbrCopy As Integer, Pg As Integer
    Private PAGTRN, FldLen1, FldLen2, FldLen3, FldLen4 As Object
    Private FldLen5, FldLen6, FldLen7, FldLen8, FldLen9 As Object
    Private FldLen10, FldLen11, FldLen12, FldLen13 As Object
    Private FldChr1, FldChr2, FldChr3, FldChr4, FldChr5 As Object
    Private FldChr6, FldChr7, FldChr8, FldChr9, FldChr10 As Object
    Private FldChr11, FldChr12, FldChr13 As Object
    Private FldPnt1, FldPnt2, FldPnt3, FldPnt4, FldPnt5 As Object
    Private FldPnt6, FldPnt7, FldPnt8, FldPnt9, FldPnt10 As Object
    Private FldPnt11, FldPnt12, FldPnt13, FldPnt14 As Object
    Private FLD1, FLD2, FLD3, FLD4, FLD5, FLD6, FLD7, FLD8 As Object
    Private FLD9, FLD10, FLD11, FLD12, FLD13 As Object
    ''' <summary>
    ''' Both T1 and T2 are Integer, because the trailing As clause applies to the whole list.
    ''' </summary>
    Private T1, T2 As Integer

    ''' <summary>
    ''' These Double maxima start at 0.0. Any running maximum compared against them holds only
    ''' non-negative values unless the field is reset first.
    ''' </summary>
    Private MaxLen1, MaxLen2, MaxLen3, MaxLen4, MaxLen5, MaxLen6, MaxLen7, MaxLen8 As Double
    Private MaxLen9, MaxLen10, MaxLen11, MaxLen12, MaxLen13, MaxLen14, MaxLen15, MaxLen16 As Double
    Private MaxLen17, MaxLen18, MaxLen19, MaxLen20, MaxLen21, MaxLen As Double
    Private XFont As System.Drawing.Font
    ''' <summary>
    ''' SizeF is a value type, so Xsz holds its own copy of a size. It reads as 0 by 0 until it is
    ''' set.
    ''' </summary>
    Private Xsz As System.Drawing.SizeF
    Private g As System.Drawing.Graphics
    ''' <summary>
    ''' The Excel page setup and Ranges fields hold COM interop objects across calls and stay
    ''' Nothing until assigned.
    ''' </summary>
    Private pgs As Microsoft.Office.Interop.Excel.PageSetup
    Private Rge As Microsoft.Office.Interop.Excel.Ranges
    Private xxi As Double
    ''' <summary>
    ''' These String fields start as Nothing. VB's = operator treats Nothing as equal to "", so a
    ''' comparison with an empty string succeeds before any assignment.
    ''' </summary>
    Private PageBeginItem, PageNowItem, PageEndItem As String
    Private BeginShow, BeginShowCodeBal, PageBeginItemCodeBal, PageEndItemCodeBal As String
    Private PageBgnRec, PageEndRec As Double
    Private ScreenTurns As String
    Private Lti As Double
    Private OMK, TMEA, FASNME As Object
    Private QtyAll0 As String
    ''' <summary>
    ''' Until it is set, CloseCase holds Date.MinValue, which is earlier than any real date it might
    ''' be compared with.
    ''' </summary>
    Private CloseCase As Date
    Private TAMT, SAMT, OTAMT, VOTP1, OTEXPN As Object
    Private DESVAR1, PIQTTLE As Object
    Private NBRATLE1, NBRATLE2, NBRATLE3, NBRBTLE1, NBRBTLE2, NBRBTLE3 As Object
    Private FSTPRT, PAGEREST, PAGEHIGH, TtlLin As Object
    Private FONTSZ, LENPCNT, MTIT As Object
    Private CX, CY, TX, TY As Object
    Private LASTDO As Object
    ''' <summary>
    ''' CmdDo lacks WithEvents, so Handles clauses cannot bind to it. Events on whatever button it
    ''' references would need AddHandler.
    ''' </summary>
    Private CmdDo As Button

    ''' <summary>
    ''' These form-level Double totals start at 0 and keep their values between calls, so each new
    ''' total must be reset explicitly.
    ''' </summary>
    Private AllNetAmt As Double, AllTaxAmt As Double, AllTtlAmt As Double
    Private TTNW, TTGW, TTMEA, TTPKG As Double
    Private LASTPKG, IPK1 As Object
    Private ITMSTRG, ITMSTRG2 As Object
    Private PiRec As Object, TEMPQ As Double, MfaUnip As Double
    Private ODACREC As Object
    Private PKBT As String, UNIP As Double
    Private PREO, IOON, PORN, DORS, CHNB, OFA As String
    Private OPKPI, OPKBT, PKPI, ACFA As String
    ''' <summary>
    ''' All seven names across these two lines are Doubles with a default of 0.
    ''' </summary>
    Private MADV, MADR, MADU, MODAM, MODNE, MODNT As Double
    Private MODDA As Double
    Private MSINM As String, MODNB As String, ADN As String, ADN2 As String
    Private MMPI, MPI As String
    Private ListChg, PQChg, NoItem As Object
    Private SOMP, OSORM, NOSAME As String
    Private SORM, TXJN, TAXP As String
    Private MCHKN, OCHKN, MCHKB, OCHKB, MCHKC, OCHKC As String
    Private MCHKN2, OCHKN2, MCHKB2, OCHKB2, MCHKC2, OCHKC2 As String
    ''' <summary>
    ''' The four check-amount fields are Doubles, while the related names on the two lines above are
    ''' Strings.
    ''' </summary>
    Private MCHKA, OCHKA, MCHKA2, OCHKA2 As Double
    Private MPSHA, MPPAY, MDNT, MDNTA, MADVR As String
    Private NINRA, NINRB, NOURA, NOURB, MINVNB As String
    Private MINVNEA, MINVTXA, EUNIP As String
    Private NPSHA, NPPAY, NDNT, NDNTA, NADVR, NINAA, NINAB As Double
    Private NOUAA, NOUAB, NINVNEA, NINVTXA, MBEPAY, GBEPAY As Double
    Private MTPAID, MTUSED, TRESTA, GTUSED, GTPAY, MTADVR As Double
    ''' <summary>
    ''' The As Double covers BRDPAY through BDUCT, and only MUNIB is a String.
    ''' </summary>
    Private BRDPAY, OPPAY, OUSED, OREST, BDUCT As Double, MUNIB As String
    Private MoreRec As Double, LASTMFA, LASTPINO, SPCMFA As String
    Private TTINVA, TTNETA, MTTAXA, TBEPAY, TINAMT, TOUAMT, RCT As Double
    Private MFT, EXT, MSNM As String, MDCNT As Double, CDCNT As String
    Private NTSHA, NTAXA As Double, CTAXA, CTXPT As String
    Private NUNETA As Double, NTINVA As Double
    Private NAVRS As Double, CAVRS As String, MINRA, MINRB As String
    Private MINAA, MINAB As Double, CINAA, CINAB As String
    Private MOURA, MOURB As String, MOUAA, MOUAB As Double
    Private COUAA, COUAB As String, NPPAYA As Double, CPPAYA As String
    Private NTNOPAY As Double, CTNOPAY As String
    Private NBEPAY As Double, CBEPAY As String
    ''' <summary>
    ''' MRCN and SHQ are late-bound Objects, while NISAM is a Double.
    ''' </summary>
    Private MRCN, SHQ As Object, NISAM As Double
    Private ISAMT, CSAMT, CTAMT, CTINVA, CTNETA, CTXAMT, CTBEPAY As String
    Private CINAMT, COUAMT As String
    Private NSDNTAM As Double, CSDNTAM As String
    Private NSNETAM As Double, CSNETAM As String
    ''' <summary>
    ''' Both page-transfer counters are Integers starting at 0.
    ''' </summary>
    Private OPKTRN As Integer
    Private NewPkTrn As Integer

    Private MAMT As Double, MMM As Double
    Private CHK As String, PRCSTA As String
    Private MRPU As Double
    Private MPRON, MPRMDL, MPROD, MPTYP, MAOB, GOMRP, MODR As String
    Private MSNME, MNAME, MADD, MTEL, MFAX, MMAIL, MUNI As String
    Private SPMK1, SPMK2, SPMK3, SPMK4, SPMK5, SPMK6, SPMK7, SPMK8, SPMK9, SPMK10 As String
    Private MNOTA, MNOTB, MNOTC, MNOTD, MNOTE As String
    Private ZZD, SSA As Double
    ''' <summary>
    ''' All three Date fields default to Date.MinValue.
    ''' </summary>
    Private ODDTE, DLDTE, CHKDTE As Date
    Private TxtR1Show As String
    Private ShowColum As Double
    Private OperMode As String
    Private InsertRec As Double

    ''' <summary>
    ''' These String fields default to Nothing and stay so until code assigns them.
    ''' </summary>
    Private MGrade As String
    Private OURCO As String

    Private OURADD1 As String

    Private OURADD2 As String
    Private OURTEL As String
    Private OURFAX As String
    Private OUREMAIL As String
    Private OURPTERM As String
    Private WAREHOUSE As String
    Private FAQTY As Double
    Private MCODE As String, PIRECNO As Double
    Private MAD As String, MFX As String, MTL As String, SNAME As String, MAILC As String
    Private ConnOp3 As String
    Private OldPiDir As String, NewPiDir As String
    Private ODBGN As String, DEPTCODE As String, DEPTDIR As String, OPINO2 As String
    Private ODCHKPINO As String, NORC As String, UORP As String, PDON As String

    ''' <summary>
    ''' BarLin and SignSpaceLin are Doubles starting at 0, and NowIndex is a String starting as
    ''' Nothing.
    ''' </summary>
    Private BarLin As Double, NowIndex As String, SignSpaceLin As Double
    Private Text7NotDecide As String

#End Region

End Class
