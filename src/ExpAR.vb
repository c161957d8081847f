' Declares the controls and form-wide state of a Windows Forms form. The controls are buttons,
' text boxes, panels, data grids, picture boxes and a label, grouped by the ARBK and ARBALL
' prefixes and by numbered names. Every field belongs to one form instance, so all methods of the
' class read and change the same values. Each field starts at its type default: Nothing for
' controls, strings and Object, zero for numbers. The imports bring database (OleDb, Odbc),
' printing and Excel interop types into scope.
Imports System.Data.OleDb
Imports System.Data.Odbc
Imports System.Drawing.Printing
Imports System.Drawing.StringAlignment
Imports excel = Microsoft.Office.Interop.Excel

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class ExpAR
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer

    Friend WithEvents Cmd1005 As System.Windows.Forms.Button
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
    ''' Friend makes these controls reachable from any code in the same assembly, not only from this
    ''' form.
    ''' </summary>
    Friend WithEvents DgdARBK01 As System.Windows.Forms.DataGridView
    Friend WithEvents TextBox1008 As System.Windows.Forms.TextBox
    Friend WithEvents Cmd1006 As System.Windows.Forms.Button
    Friend WithEvents TextBox1009 As System.Windows.Forms.TextBox
    Friend WithEvents CmdARBK06 As System.Windows.Forms.Button
    Friend WithEvents TextARBK08 As System.Windows.Forms.TextBox
    Friend WithEvents TextARBK09 As System.Windows.Forms.TextBox
    Friend WithEvents TextARBK10 As System.Windows.Forms.TextBox
    Friend WithEvents ARPictureBoxARBK01 As System.Windows.Forms.PictureBox
    Friend WithEvents ARPictureBox101 As System.Windows.Forms.PictureBox
    Friend WithEvents ARPictureBox701 As System.Windows.Forms.PictureBox
    Friend WithEvents ARPictureBox901 As System.Windows.Forms.PictureBox
    Friend WithEvents ARPictureBox1001 As System.Windows.Forms.PictureBox
    Friend WithEvents ARPictureBox1101 As System.Windows.Forms.PictureBox
    Friend WithEvents TextBox1102 As System.Windows.Forms.TextBox
    Friend WithEvents Paneltext13 As System.Windows.Forms.Panel
    Friend WithEvents TextBoxARBALL02 As System.Windows.Forms.TextBox
    Friend WithEvents ARPictureBoxARBALL01 As System.Windows.Forms.PictureBox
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

    ''' <summary>
    ''' In VB.NET one As clause types every name in the list, so all fifty of Txt0 to Txt49 are
    ''' TextBox. They are not WithEvents, so Handles clauses cannot use them, and each stays Nothing
    ''' until something assigns it.
    ''' </summary>
    Dim Txt0, Txt1, Txt2, Txt3, Txt4, Txt5, Txt6, Txt7, Txt8, Txt9 As TextBox
    Dim Txt10, Txt11, Txt12, Txt13, Txt14, Txt15, Txt16, Txt17, Txt18, Txt19 As TextBox
    Dim Txt20, Txt21, Txt22, Txt23, Txt24, Txt25, Txt26, Txt27, Txt28, Txt29 As TextBox
    Dim Txt30, Txt31, Txt32, Txt33, Txt34, Txt35, Txt36, Txt37, Txt38, Txt39 As TextBox
    Dim Txt40, Txt41, Txt42, Txt43, Txt44, Txt45, Txt46, Txt47, Txt48, Txt49 As TextBox

    ''' <summary>
    ''' Both T1 and T2 are Integer and start at 0.
    ''' </summary>
    Dim T1, T2 As Integer

    ''' <summary>
    ''' All twenty-two MaxLen fields, including MaxLen itself, are Double and start at 0.
    ''' </summary>
    Dim MaxLen1, MaxLen2, MaxLen3, MaxLen4, MaxLen5, MaxLen6, MaxLen7 As Double
    Dim MaxLen8, MaxLen9, MaxLen10, MaxLen11, MaxLen12, MaxLen13 As Double
    Dim MaxLen14, MaxLen15, MaxLen16, MaxLen17, MaxLen18, MaxLen19 As Double
    Dim MaxLen20, MaxLen21, MaxLen As Double

    ''' <summary>
    ''' XFont and g are reference types that start as Nothing. Graphics implements IDisposable, so
    ''' whatever assigns g is responsible for disposing it.
    ''' </summary>
    Dim XFont As Font
    ''' <summary>
    ''' SizeF is a structure, so Xsz starts as a zero width and zero height, never Nothing.
    ''' </summary>
    Dim Xsz As SizeF
    Dim g As Graphics

    ''' <summary>
    ''' pgs and Rge hold Excel COM objects, which stay alive as long as these fields reference them.
    ''' </summary>
    Private pgs As Microsoft.Office.Interop.Excel.PageSetup
    Private Rge As Microsoft.Office.Interop.Excel.Ranges
    Dim xxi As Double

    ''' <summary>
    ''' These String fields start as Nothing rather than as text, so any comparison with them must
    ''' allow for Nothing.
    ''' </summary>
    Dim PageBeginItem, PageNowItem, PageEndItem, BeginShow As String
    Dim BeginShowCodeBal, PageBeginItemCodeBal, PageEndItemCodeBal As String
    Dim PageBgnRec, PageEndRec As Double

    Dim ScreenTurns As String
    Dim Lti As Double
    ''' <summary>
    ''' Object fields can hold any value. Operations on them are resolved at run time, so a type
    ''' mismatch shows up only when the code runs.
    ''' </summary>
    Dim OMK, TMEA, FASNME As Object
    Dim QtyAll0 As String
    ''' <summary>
    ''' Date is a structure, so CloseCase starts at Date.MinValue until it is assigned.
    ''' </summary>
    Dim CloseCase As Date
    Dim TAMT, SAMT, OTAMT, VOTP1, OTEXPN, DESVAR1, PIQTTLE As Object
    Dim NBRATLE1, NBRATLE2, NBRATLE3, NBRBTLE1, NBRBTLE2, NBRBTLE3 As Object
    Dim FSTPRT, PAGEREST, PAGEHIGH, TtlLin, FONTSZ, LENPCNT, MTIT As Object
    Dim CX, CY, TX, TY As Object
    Dim LINH As Single
    ''' <summary>
    ''' Every name in this list, including Rect and Pg, is Integer.
    ''' </summary>
    Dim Pag, Rect, BeginPage, EndPage, NbrCopy, Pg As Integer
    Dim PAGTRN, FldLen1, FldLen2, FldLen3, FldLen4 As Object
    Dim FldLen5, FldLen6, FldLen7, FldLen8, FldLen9 As Object
    Dim FldLen10, FldLen11, FldLen12, FldLen13 As Object
    Dim FldChr1, FldChr2, FldChr3, FldChr4, FldChr5 As Object
    Dim FldChr6, FldChr7, FldChr8, FldChr9, FldChr10 As Object
    Dim FldChr11, FldChr12, FldChr13 As Object
    Dim FldPnt1, FldPnt2, FldPnt3, FldPnt4, FldPnt5 As Object
    Dim FldPnt6, FldPnt7, FldPnt8, FldPnt9, FldPnt10 As Object
    Dim FldPnt11, FldPnt12, FldPnt13, FldPnt14 As Object
    Dim FLD1, FLD2, FLD3, FLD4, FLD5, FLD6, FLD7, FLD8, FLD9 As Object
    Dim FLD10, FLD11, FLD12, FLD13 As Object
    Dim BndLin As Integer
    ''' <summary>
    ''' L, TtlWidth, DifLen, EaMLen and FAREC are Object despite their numeric-looking names, so
    ''' arithmetic on them is late-bound.
    ''' </summary>
    Dim L, TtlWidth, DifLen, EaMLen, FAREC As Object
    Dim MAMT, MMM As Double
    Dim CHK As String
    Dim PRCSTA As String
    Dim MRPU As Double
    Dim MPRON, MPRMDL, MPROD, MPTYP, MAOB As String
    Dim GOMRP, MODR, MSNME, MNAME, MADD As String
    Dim MTEL, MFAX, MMAIL, MUNI As String
    Dim SPMK1, SPMK2, SPMK3, SPMK4, SPMK5 As String
    Dim SPMK6, SPMK7, SPMK8, SPMK9, SPMK10 As String
    Dim MNOTA, MNOTB, MNOTC, MNOTD, MNOTE As String
    Dim ZZD, SSA As Double
    ''' <summary>
    ''' ODDTE, DLDTE and CHKDTE all start at Date.MinValue.
    ''' </summary>
    Dim ODDTE, DLDTE, CHKDTE As Date
    Dim TxtR1Show As String
    Dim ShowColum As Double
    Dim OperMode As String
    Dim InsertRec As Double
    Dim MGrade As String
    Dim OURCO, OURADD1, OURADD2, OURTEL, OURFAX As String
    Dim OUREMAIL, OURPTERM As String
    Dim WAREHOUSE As String
    Dim FAQTY As Double
    Dim PIRECNO As Double
    Dim ConnOp3 As String
    Dim OldPiDir, NewPiDir, ODBGN, DEPTCODE, DEPTDIR As String

    Dim OPINO2, ODCHKPINO, NORC, UORP As String
    Dim PDON As String
    Dim BarLin As Double
    Dim NowIndex As String
    Dim SignSpaceLin As Double
    Dim Text7NotDecide As String

    Dim LASTDO As Object

    ''' <summary>
    ''' CmdDo is Private and not WithEvents. It can hold a reference to any Button, but it receives
    ''' no Handles wiring.
    ''' </summary>
    Private CmdDo As Button

    ''' <summary>
    ''' These totals are Double. Repeated additions can leave small binary rounding differences in
    ''' decimal amounts.
    ''' </summary>
    Dim AllNetAmt As Double
    Dim AllTaxAmt As Double
    Dim AllTtlAmt As Double
    Dim TTNW, TTGW, TTMEA, TTPKG As Double
    Dim LASTPKG As Object
    Dim IPK1 As Object
    Dim ITMSTRG, ITMSTRG2 As Object
    Dim PiRec As Object
    Dim TEMPQ As Double
    Dim MfaUnip As Double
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
    ''' <summary>
    ''' All seven of MADV through MODDA are Double.
    ''' </summary>
    Dim MADV, MADR, MADU, MODAM, MODNE, MODNT, MODDA As Double
    Dim MSINM As String
    Dim MODNB, ADN, ADN2 As String
    Dim MMPI, MPI As String

    Dim ListChg, PQChg As Object
    Dim NoItem As Object
    Dim SOMP, OSORM, NOSAME, SORM, TXJN, TAXP As String
    Dim MCHKN, OCHKN, MCHKB, OCHKB, MCHKC, OCHKC As String
    Dim MCHKN2, OCHKN2, MCHKB2, OCHKB2, MCHKC2, OCHKC2 As String
    Dim MCHKA, OCHKA As Double
    Dim MCHKA2, OCHKA2 As Double
    Dim MPSHA, MPPAY, MDNT, MDNTA, MADVR, NINRA, NINRB, NOURA, NOURB As String
    Dim MINVNB, MINVNEA, MINVTXA, EUNIP As String
    ''' <summary>
    ''' The names that start with N in this block are declared Double, while the matching names that
    ''' start with M or C are String.
    ''' </summary>
    Dim NPSHA, NPPAY, NDNT, NDNTA As Double
    Dim NADVR, NINAA, NINAB, NOUAA, NOUAB As Double
    Dim NINVNEA, NINVTXA As Double
    Dim MBEPAY, GBEPAY, MTPAID, MTUSED, TRESTA As Double
    Dim GTUSED, GTPAY, MTADVR, BRDPAY, OPPAY As Double
    Dim OUSED, OREST, BDUCT As Double
    Dim MUNIB As String

    Dim MoreRec As Double
    Dim LASTMFA, LASTPINO, SPCMFA As String
    Dim TTINVA As Double
    Dim TTNETA As Double
    Dim MTTAXA, TBEPAY, TINAMT, TOUAMT, RCT As Double
    Dim MFT, EXT, MSNM As String
    Dim MDCNT As Double
    Dim CDCNT As String
    Dim NTSHA, NTAXA As Double
    Dim CTAXA, CTXPT As String
    Dim NUNETA, NTINVA, NAVRS As Double
    Dim CAVRS As String
    Dim MINRA, MINRB As String
    Dim MINAA, MINAB As Double
    Dim CINAA, CINAB As String
    Dim MOURA, MOURB As String
    Dim MOUAA, MOUAB As Double
    Dim COUAA, COUAB As String
    Dim NPPAYA As Double
    Dim CPPAYA As String
    Dim NTNOPAY As Double
    Dim CTNOPAY As String
    Dim NBEPAY As Double
    Dim CBEPAY As String
    ''' <summary>
    ''' MRCN and SHQ are Object and start as Nothing.
    ''' </summary>
    Dim MRCN, SHQ As Object

    Dim NISAM As Double
    Dim ISAMT, CSAMT As String
    Dim NSDNTAM, NSNETAM As Double
    Dim CSDNTAM, CSNETAM, CTAMT, CTINVA As String
    Dim CTNETA, CTXAMT, CTBEPAY, CINAMT As String
    Dim COUAMT As String

    ''' <summary>
    ''' OPKTRN and NewPkTrn are Integer and start at 0.
    ''' </summary>
    Dim OPKTRN, NewPkTrn As Integer

    ''' <summary>
    ''' All six of these fields are String and start as Nothing.
    ''' </summary>
    Dim MCODE, MAD, MFX, MTL, SNAME, MAILC As String


End Class
