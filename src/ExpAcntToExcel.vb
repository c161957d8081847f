' Holds the per-instance state of a Windows Forms form, including Excel interop references and a
' VB6-compatible Printer. Designer-declared group boxes, picture boxes, a panel and two grids sit
' beside fifty text box references and many plain variables for widths, page ranges, totals and
' text buffers. No field is Shared, so each form instance has one copy of every field. Every
' method of the partial class reads and writes that copy, and values left by one call carry into
' the next. Only the two font sizes have initializers; every other field starts at its type
' default.
Imports Microsoft.Office.Interop
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports System.Resources
Imports VB = Microsoft.VisualBasic

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class ExpAcntToExcel
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents makes any method declared with Handles on these fields attach automatically
    ''' whenever a control is assigned, and reassigning a field detaches those handlers from the
    ''' previous control; Friend exposes the fields to the rest of the assembly.
    ''' </summary>
    Friend WithEvents FramOmk As System.Windows.Forms.GroupBox
    Friend WithEvents PicItem As System.Windows.Forms.PictureBox
    Friend WithEvents Pic1 As System.Windows.Forms.PictureBox
    Friend WithEvents PanText3 As System.Windows.Forms.Panel
    Friend WithEvents DGd3 As System.Windows.Forms.DataGridView
    Friend WithEvents DGd1 As System.Windows.Forms.DataGridView
    Friend WithEvents FramKind As System.Windows.Forms.GroupBox
    Friend WithEvents FramBnd As System.Windows.Forms.GroupBox
    Friend WithEvents FramDes As System.Windows.Forms.GroupBox
    Friend WithEvents FramSign As System.Windows.Forms.GroupBox

    ''' <summary>
    ''' One trailing As clause types every name in the list, so all fifty are TextBox; they are not
    ''' WithEvents, so handlers for them must be attached with AddHandler rather than Handles, and
    ''' each stays Nothing until assigned.
    ''' </summary>
    Dim Txt0, Txt1, Txt2, Txt3, Txt4, Txt5, Txt6, Txt7, Txt8, Txt9, Txt10, Txt11, Txt12, Txt13, Txt14, Txt15, Txt16, Txt17, Txt18, Txt19, Txt20, Txt21, Txt22, Txt23, Txt24, Txt25, Txt26, Txt27, Txt28, Txt29, Txt30, Txt31, Txt32, Txt33, Txt34, Txt35, Txt36, Txt37, Txt38, Txt39, Txt40, Txt41, Txt42, Txt43, Txt44, Txt45, Txt46, Txt47, Txt48, Txt49 As TextBox
    Dim T1 As Integer
    Dim T2 As Integer
    ''' <summary>
    ''' The numbered MaxLen fields and MaxLen below are Double and start at 0; as form fields they
    ''' keep whatever value the last method left, so code that expects a fresh value has to set them
    ''' first.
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
    ''' XFont is a reference and starts as Nothing, while Xsz is a SizeF structure and starts as an
    ''' empty size with width and height 0.
    ''' </summary>
    Dim XFont As Font, Xsz As SizeF
    ''' <summary>
    ''' The Power Packs compatibility Printer is only declared here, so it stays Nothing until a
    ''' method assigns a new instance.
    ''' </summary>
    Dim Printer As Microsoft.VisualBasic.PowerPacks.Printing.Compatibility.VB6.Printer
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
    ''' <summary>
    ''' Each As clause types only the names since the previous one: TEMPQ and TMEA are Double, OMK
    ''' and FASNME are Object, and ODBGN and QtyAll0 are String.
    ''' </summary>
    Dim TEMPQ As Double, OMK As Object, ODBGN As String, TMEA As Double, FASNME As Object, QtyAll0 As String
    ''' <summary>
    ''' The single As Double applies to all three names, so AllNetAmt and AllTaxAmt are Double as
    ''' well and start at 0.
    ''' </summary>
    Dim AllNetAmt, AllTaxAmt, AllTtlAmt As Double
    Dim TAMT As Object
    Dim SAMT, OTAMT As Object
    Dim VOTP1, OTEXPN As String
    Dim DESVAR1, PIQTTLE As Object
    ''' <summary>
    ''' These Object fields hold values of any type boxed, start as Nothing rather than 0, and any
    ''' member call or operator on them is bound from the runtime type of the stored value.
    ''' </summary>
    Dim NBRATLE1, NBRATLE2, NBRATLE3, NBRBTLE1, NBRBTLE2, NBRBTLE3 As Object
    Dim FSTPRT As String
    Dim PAGEREST, PAGEHIGH As Object
    Dim TtlLin As Object
    Dim FONTSZ As Object
    Dim LENPCNT As Object
    Dim MTIT As Object
    Dim CX As Object
    Dim CY As Object
    Dim TX As Object
    Dim TY As Object
    Dim LINH As Single
    ''' <summary>
    ''' Pag, Rect, BeginPage, EndPage, NbrCopy and Pg are Integer and start at 0, while PageBgnRec
    ''' and PageEndRec above are Double.
    ''' </summary>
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
    ''' <summary>
    ''' FldPnt1 to FldPnt14 span two declarations, both typed Object.
    ''' </summary>
    Dim FldPnt1, FldPnt2, FldPnt3, FldPnt4, FldPnt5, FldPnt6, FldPnt7, FldPnt8 As Object
    Dim FldPnt9, FldPnt10, FldPnt11, FldPnt12, FldPnt13, FldPnt14 As Object
    ''' <summary>
    ''' FLD1 to FLD19 run to nineteen like the FldLen and FldChr fields above, while FldPnt stops at
    ''' fourteen.
    ''' </summary>
    Dim FLD1, FLD2, FLD3, FLD4, FLD5, FLD6, FLD7, FLD8, FLD9, FLD10, FLD11, FLD12, FLD13, FLD14, FLD15, FLD16, FLD17, FLD18, FLD19 As Object
    Dim BndLin As Integer
    Dim TtlWidth As Object
    Dim DifLen As Object
    Dim EaMLen As Object
    Dim FAREC As Object
    Dim PIRECNO As Double
    Dim PKRECNO As Double
    Dim OPKREC As Double
    Dim Message, Title, DefaultValue, Myvalue As Object
    Dim RECN As Object
    Dim PKRCN As Object
    Dim TXT1SHOW As Object
    Dim QTYCHK As Object
    Dim TEMPI As Object
    ''' <summary>
    ''' TTNW, TTGW, TTMEA and TTPKG all share the trailing As Double and start at 0.
    ''' </summary>
    Dim TTNW, TTGW, TTMEA, TTPKG As Double
    Dim LASTPKG As Object
    Dim IPK1, PKITMQTY As Object
    Dim PKPIREC As Object
    Dim PKREC As Object
    Dim PIRCN As Object
    Dim PkTItmQ, ChkPkQty As Double
    ''' <summary>
    ''' Mixed clauses: PKN1, PKN2 and PKS2 are Object, while PKCHG and PKCH2 are String.
    ''' </summary>
    Dim PKN1, PKN2 As Object, PKCHG, PKCH2 As String, PKS2 As Object
    Dim PKNBR, PKDS, PKSQ, PKNW, PKGW, PKMM As Object
    Dim OPIREC As Double
    Dim ChoPiRec As Double
    Dim RECEDIT As String
    ''' <summary>
    ''' All nine names share the trailing As Object, as OMEA and OTMEA do on the next line.
    ''' </summary>
    Dim OPK1, OPK2, OCTN1, OPKSQ, OPKTQ, ONW, OGW, OTNW, OTGW As Object
    Dim OMEA, OTMEA As Object
    Dim DEPTCOD As String
    Dim PIODQ, OTARQ, OPARQ, OTSHQ, OPSHQ As Object
    Dim DEPTFST As String
    Dim DEPTDIR, DEPTCODE As String
    Dim OPKTRN As Integer
    Dim NewPkTrn As Integer
    Dim OldPiDir As String
    Dim NewPiDir As String
    Dim MORE As String
    Dim MAMT, MMM As Double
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
    ''' Date is a value type, so ODDTE and DLDTE start at Date.MinValue rather than Nothing.
    ''' </summary>
    Dim ODDTE As Date
    Dim DLDTE As Date
    Dim TxtR1Show As String
    Dim ShowColum As Double
    Dim OperMode As String
    Dim InsertRec As Double
    ''' <summary>
    ''' String fields start as Nothing; the VB = operator treats Nothing and an empty string as
    ''' equal, but calling a member such as Length on Nothing throws NullReferenceException.
    ''' </summary>
    Dim XlsOpen As String
    Dim RowTrn As Double
    ' Font sizes of the list title and of the column headers in ClmTle (ExpAcntToExcelRt's ClmTle uses 17 and 11), and the row height ClmTle measures.
    Dim ClmFtSze1 As Single = 17, ClmFtSze5 As Single = 11
    Dim Wid As Double
    ''' <summary>
    ''' Range1 and Range2 are Object rather than an Excel range type, so member calls on them are
    ''' late-bound.
    ''' </summary>
    Dim Range1, Range2 As Object
    ''' <summary>
    ''' The three interop references form the chain application, workbook, worksheet; each is
    ''' Nothing until set, so touching oBook or oSheet before they are assigned raises
    ''' NullReferenceException.
    ''' </summary>
    Dim oXL As Microsoft.Office.Interop.Excel.Application
    Dim oBook As Microsoft.Office.Interop.Excel.Workbook
    Dim oSheet As Microsoft.Office.Interop.Excel.Worksheet
    ''' <summary>
    ''' g is only a Graphics reference and is Nothing until assigned.
    ''' </summary>
    Dim g As Graphics
    Dim Fld2Nbr, Fld3Nbr, FldNw, FldGw, FldMea As String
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
    ''' <summary>
    ''' All ten names share the trailing As String.
    ''' </summary>
    Dim PREO, IOON, PORN, DORS, CHNB, OFA, OPKPI, OPKBT, PKPI, ACFA As String
    Dim MADV As Double
    Dim MADR As Double
    Dim MADU As Double
    Dim MODAM As Double
    Dim MODNE As Double
    Dim MODNT As Double
    Dim MODDA As Double
    Dim MSINM As String
    Dim MODNB As String
    ''' <summary>
    ''' ADN, ADN2, MMPI and MPI are all String.
    ''' </summary>
    Dim ADN, ADN2, MMPI, MPI As String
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
    ''' <summary>
    ''' The N-prefixed fields from here to NINVTXA are Double and start at 0, whereas MPSHA, MPPAY,
    ''' MDNT, MDNTA, MADVR, MINVNEA and MINVTXA above are String.
    ''' </summary>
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
    ''' <summary>
    ''' MoreRec is Double and starts at 0, while the String fields after it start as Nothing.
    ''' </summary>
    Dim MoreRec As Double
    Dim LASTMFA As String
    Dim LASTPINO As String
    Dim SPCMFA As String
    Dim SHPBTH As Double
    Dim NowPkNo As String
    Dim ChkNumeric1 As String
End Class
