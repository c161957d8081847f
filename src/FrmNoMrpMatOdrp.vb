' Declares the controls and instance state of a Windows Forms form: option buttons, group boxes,
' text boxes and command buttons, plus Excel interop objects, a VB6-compatible printer, drawing
' objects and many page, field-length and text fields. These private fields are shared by every
' method of the class, and each starts at its type's default until assigned.
Imports PELNEREX.ClsMain.Temptable
Imports PELNEREX.ClsMain
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Interop.Excel.XlHAlign
Imports Microsoft.Office.Interop.Excel.XlVAlign
Imports System.Data.SqlClient
Imports PELNEREX.FrmMainMenu
Imports Microsoft.Office.Interop.Word
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.PowerPacks.Printing.Compatibility

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FrmNoMrpMatOdrp
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Designer-style container for components that are disposed together with the form.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods of this class bind these controls' events through Handles clauses,
    ''' and Friend access also exposes them to other code in the assembly.
    ''' </summary>
    Friend WithEvents OptWord1 As System.Windows.Forms.RadioButton
    Friend WithEvents OptWord0 As System.Windows.Forms.RadioButton
    Friend WithEvents FramWord As System.Windows.Forms.GroupBox
    Friend WithEvents FramIndex As System.Windows.Forms.GroupBox
    Friend WithEvents OptIndex4 As System.Windows.Forms.RadioButton
    Friend WithEvents OptIndex3 As System.Windows.Forms.RadioButton
    Friend WithEvents OptIndex2 As System.Windows.Forms.RadioButton
    Friend WithEvents OptIndex1 As System.Windows.Forms.RadioButton
    Friend WithEvents OptIndex0 As System.Windows.Forms.RadioButton
    Friend WithEvents FramOmk As System.Windows.Forms.GroupBox

    ''' <summary>
    ''' Created with New at construction, so unlike the control fields it is never Nothing.
    ''' </summary>
    Dim bindingSource1 As New System.Windows.Forms.BindingSource
    ''' <summary>
    ''' One As clause at the end of a comma list types every name in it, so all seventeen fields
    ''' here are TextBox, and all of them start as Nothing.
    ''' </summary>
    Private Txt17, Txt18, Txt19, Txt20, Txt21, Txt22, Txt23, Txt24, Txt25, Txt26, Txt27, Txt28, Txt29, Txt30, Txt31, Txt32, Txt33 As System.Windows.Forms.TextBox
    Private Txt34, Txt35, Txt36, Txt37, Txt38, Txt39, Txt40, Txt41, Txt42, Txt43, Txt44, Txt45, Txt46, Txt47, Txt48, Txt49 As System.Windows.Forms.TextBox
    Private T1, T2 As Integer
    ''' <summary>
    ''' Each MaxLen field has its own As Double, so each starts at zero.
    ''' </summary>
    Private MaxLen1 As Double, MaxLen2 As Double, MaxLen3 As Double, MaxLen4 As Double, MaxLen5 As Double, MaxLen6 As Double
    Private MaxLen7 As Double, MaxLen8 As Double, MaxLen9 As Double, MaxLen10 As Double, MaxLen11 As Double, MaxLen12 As Double
    Private MaxLen13 As Double, MaxLen14 As Double, MaxLen15 As Double, MaxLen16 As Double, MaxLen17 As Double, MaxLen18 As Double
    Private MaxLen19 As Double, MaxLen20 As Double, MaxLen21 As Double, MaxLen As Double
    Private TxtR1Show As String, ShowColum As Double, OperMode As String
    Private Printer As Microsoft.VisualBasic.PowerPacks.Printing.Compatibility.VB6.Printer
    Private XFont As System.Drawing.Font, Xsz As System.Drawing.SizeF, g As System.Drawing.Graphics, pgs As Microsoft.Office.Interop.Excel.PageSetup, Rge As Microsoft.Office.Interop.Excel.Ranges
    ''' <summary>
    ''' PicHeight, PicWidth and PicRate are all Object, so members used on them resolve through late
    ''' binding at run time.
    ''' </summary>
    Private PicHeight, PicWidth, PicRate As Object, R As Microsoft.Office.Interop.Excel.Range
    Private xxi As Double, PageBeginItem As String, PageNowItem As String, PageEndItem As String, BeginShow As String, ScreenTurns As String '紀錄目前頁數與總頁數
    ''' <summary>
    ''' Only Lti is Double; OMK, TMEA and FASNME share the trailing As Object.
    ''' </summary>
    Private Lti As Double, OMK, TMEA, FASNME As Object, QtyAll0 As String
    Private TAMT, SAMT, OTAMT, VOTP1, OTEXPN, DESVAR1 As Object
    Private PIQTTLE, NBRATLE1, NBRATLE2, NBRATLE3, NBRBTLE1, NBRBTLE2, NBRBTLE3, FSTPRT As Object
    Private PAGEREST, PAGEHIGH As Object, TtlLin, LENPCNT, MTIT, CX, CY, TX, TY As Object
    Private LINH As Single
    ''' <summary>
    ''' Pag through Pg are Integer, while PAGTRN alone is Object.
    ''' </summary>
    Private Pag, Rect, BeginPage, EndPage, NbrCopy, Pg As Integer, PAGTRN As Object
    Private FldLen1, FldLen2, FldLen3, FldLen4, FldLen5, FldLen6, FldLen7, FldLen8, FldLen9, FldLen10, FldLen11, FldLen12, FldLen13 As Object
    Private FldChr1, FldChr2, FldChr3, FldChr4, FldChr5, FldChr6, FldChr7, FldChr8, FldChr9, FldChr10, FldChr11, FldChr12, FldChr13 As Object
    Private FldPnt1, FldPnt2, FldPnt3, FldPnt4, FldPnt5, FldPnt6, FldPnt7, FldPnt8, FldPnt9, FldPnt10, FldPnt11, FldPnt12, FldPnt13, FldPnt14 As Object
    Private FLD1, FLD2, FLD3, FLD4, FLD5, FLD6, FLD7, FLD8, FLD9, FLD10, FLD11, FLD12, FLD13 As Object
    Private BndLin As Integer, TtlWidth, DifLen, EaMLen, FAREC As Object
    ''' <summary>
    ''' MAMT and MMM are Double, CHK and PRCSTA are String, MRPU is Double, and MPRON through MNAME
    ''' are String.
    ''' </summary>
    Private MAMT, MMM As Double, CHK, PRCSTA As String, MRPU As Double, MPRON, MPRMDL, MPROD, MPTYP, MAOB, GOMRP, MODR, MSNME, MNAME As String
    Private MADD, MTEL, MFAX, MMAIL, MUNI, SPMK1, SPMK2, SPMK3, SPMK4, SPMK5, SPMK6, SPMK7, SPMK8, SPMK9, SPMK10 As String
    Private MNOTA, MNOTB, MNOTC, MNOTD, MNOTE As String, ZZD, SSA As Double
    ''' <summary>
    ''' The three Date fields start at the Date type's default value, not Nothing, because Date is a
    ''' value type.
    ''' </summary>
    Private ODDTE, DLDTE, CHKDTE As Date, NORC, UORP, PDON As String, InsertRec As Double, MGrade As String
    Private OURCO, OURADD1, OURADD2, OURTEL, OURFAX, OUREMAIL, OURPTERM As String, WAREHOUSE As String, FAQTY As Double
    Private FONTNME As String, FONTSZ, FONTSZ2 As Double, PPINO As String
    Private PIRECNO As Double, ODCHKPINO As String, OCSTM, OCNTY As String
    Private ConnOp3, XlsOpen As String, RowTrn As Double
    ''' <summary>
    ''' Both are Object, so values stored here are not type-checked at compile time.
    ''' </summary>
    Private Range1, Range2 As Object
    ''' <summary>
    ''' The Excel application, workbook and worksheet are held as COM references for the lifetime of
    ''' the form.
    ''' </summary>
    Private oXL As Microsoft.Office.Interop.Excel.Application
    Private oBook As Microsoft.Office.Interop.Excel.Workbook
    Private oSheet As Microsoft.Office.Interop.Excel.Worksheet
    Private LineQty As Double, LASTDO As Object
    ''' <summary>
    ''' These buttons lack WithEvents, so Handles clauses cannot target them, and any event binding
    ''' needs AddHandler.
    ''' </summary>
    Private CmdPrtSend As System.Windows.Forms.Button
    Private CmdToWord As System.Windows.Forms.Button
End Class
