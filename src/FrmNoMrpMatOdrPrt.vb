' Declares the fields of a designer-marked partial Windows Forms form: OptKind and OptDes option
' buttons, three group boxes, a binding source, fifty text box references, and many report, layout
' and record variables. Printing state centres on a VB6-compatible PowerPacks Printer, a Graphics
' and a Font, while Excel interop fields hold a page setup and ranges. Many layout, total and
' title values are Object, so they are late-bound and take whatever type is assigned at run time.
Imports System.Drawing.Drawing2D
Imports System.Data.OleDb
Imports System.Math
Imports System.Drawing.Printing
Imports Microsoft.Office.Interop
Imports Microsoft.VisualBasic.PowerPacks
Imports Microsoft.VisualBasic.PowerPacks.Printing.Compatibility
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class FrmNoMrpMatOdrPrt
    Inherits System.Windows.Forms.Form

    '為 Windows Form 設計工具的必要項
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses bind to these controls' events; Friend opens them to other
    ''' code in the same assembly.
    ''' </summary>
    Friend WithEvents OptKind3 As System.Windows.Forms.RadioButton
    Friend WithEvents OptKind2 As System.Windows.Forms.RadioButton
    Friend WithEvents OptKind1 As System.Windows.Forms.RadioButton
    Friend WithEvents FramKind As System.Windows.Forms.GroupBox
    Friend WithEvents FramBnd As System.Windows.Forms.GroupBox
    Friend WithEvents OptDes3 As System.Windows.Forms.RadioButton
    Friend WithEvents OptDes2 As System.Windows.Forms.RadioButton
    Friend WithEvents OptDes1 As System.Windows.Forms.RadioButton
    Friend WithEvents OptDes0 As System.Windows.Forms.RadioButton
    Friend WithEvents FramDes As System.Windows.Forms.GroupBox

    ''' <summary>
    ''' Created when the form instance is built, before any constructor body runs; class-level Dim
    ''' means Private.
    ''' </summary>
    Dim bindingSource1 As New BindingSource

    ''' <summary>
    ''' These only declare references, so each TextBox field is Nothing until a control is assigned
    ''' to it.
    ''' </summary>
    Dim Txt0 As TextBox, Txt1 As TextBox, Txt2 As TextBox, Txt3 As TextBox, Txt4 As TextBox, Txt5 As TextBox, Txt6 As TextBox, Txt7 As TextBox, Txt8 As TextBox, Txt9 As TextBox
    Dim Txt10 As TextBox, Txt11 As TextBox, Txt12 As TextBox, Txt13 As TextBox, Txt14 As TextBox, Txt15 As TextBox, Txt16 As TextBox, Txt17 As TextBox, Txt18 As TextBox, Txt19 As TextBox
    Dim Txt20 As TextBox, Txt21 As TextBox, Txt22 As TextBox, Txt23 As TextBox, Txt24 As TextBox, Txt25 As TextBox, Txt26 As TextBox, Txt27 As TextBox, Txt28 As TextBox, Txt29 As TextBox
    Dim Txt30 As TextBox, Txt31 As TextBox, Txt32 As TextBox, Txt33 As TextBox, Txt34 As TextBox, Txt35 As TextBox, Txt36 As TextBox, Txt37 As TextBox, Txt38 As TextBox, Txt39 As TextBox
    Dim Txt40 As TextBox, Txt41 As TextBox, Txt42 As TextBox, Txt43 As TextBox, Txt44 As TextBox, Txt45 As TextBox, Txt46 As TextBox, Txt47 As TextBox, Txt48 As TextBox, Txt49 As TextBox
    Dim T1 As Integer, T2 As Integer    ' Table1 Column No. 
    ''' <summary>
    ''' All twenty-two MaxLen fields are Double and start at 0.
    ''' </summary>
    Dim MaxLen1 As Double, MaxLen2 As Double, MaxLen3 As Double, MaxLen4 As Double, MaxLen5 As Double, MaxLen6 As Double, MaxLen7 As Double, MaxLen8 As Double, MaxLen9 As Double, MaxLen10 As Double, MaxLen11 As Double, MaxLen12 As Double, MaxLen13 As Double, MaxLen14 As Double, MaxLen15 As Double, MaxLen16 As Double, MaxLen17 As Double, MaxLen18 As Double, MaxLen19 As Double, MaxLen20 As Double, MaxLen21 As Double, MaxLen As Double

    Dim TxtR1Show As String '大寫-含單位
    Dim ShowColum As Double ' Column No .

    Dim OperMode As String
    ''' <summary>
    ''' Stays Nothing until a Printer instance is assigned.
    ''' </summary>
    Dim Printer As Microsoft.VisualBasic.PowerPacks.Printing.Compatibility.VB6.Printer
    Dim XFont As System.Drawing.Font
    Dim Xsz As SizeF
    Dim g As Graphics
    Dim pgs As Microsoft.Office.Interop.Excel.PageSetup                  'Page Set ptg 需要用 
    Dim Rge As Microsoft.Office.Interop.Excel.Ranges
    ''' <summary>
    ''' With no As clause these three fields are Object and late-bound.
    ''' </summary>
    Dim PicHeight, PicWidth, PicRate
    Dim R As Excel.Range
    Dim xxi As Double '控制格式 
    Dim PageBeginItem As String
    Dim PageNowItem As String
    Dim PageEndItem As String
    Dim BeginShow As String '用於有無拆開修改了
    Dim ScreenTurns As String
    Dim Lti As Double ' 用於計算建項目編號

    ''' <summary>
    ''' A trailing As clause covers every name before it, so all three are Object.
    ''' </summary>
    Dim OMK, TMEA, FASNME As Object
    Dim QtyAll0 As String
    Dim CloseCase As Date

    ''' <summary>
    ''' Every name on this line and the next is Object through the trailing As Object.
    ''' </summary>
    Dim TAMT, SAMT, OTAMT, VOTP1, OTEXPN, DESVAR1, PIQTTLE, NBRATLE1, NBRATLE2, NBRATLE3, NBRBTLE1 As Object
    Dim NBRBTLE2, NBRBTLE3, FSTPRT, PAGEREST, PAGEHIGH, TtlLin, FONTSZ, LENPCNT, MTIT As Object
    Dim CX As Object, CY As Object, TX As Object, TY As Object
    Dim LINH As Single
    Dim Pag As Integer
    ''' <summary>
    ''' All five are Integer, not just Pg, because As Integer covers the whole list.
    ''' </summary>
    Dim Rect, BeginPage, EndPage, NbrCopy, Pg As Integer
    Dim PAGTRN, FldLen1, FldLen2, FldLen3, FldLen4, FldLen5, FldLen6, FldLen7, FldLen8, FldLen9, FldLen10, FldLen11, FldLen12, FldLen13, FldChr1, FldChr2, FldChr3, FldChr4, FldChr5 As Object
    Dim FldChr6, FldChr7, FldChr8, FldChr9, FldChr10, FldChr11, FldChr12, FldChr13, FldPnt1, FldPnt2, FldPnt3, FldPnt4, FldPnt5, FldPnt6, FldPnt7, FldPnt8, FldPnt9, FldPnt10, FldPnt11, FldPnt12, FldPnt13, FldPnt14, FLD1, FLD2, FLD3, FLD4, FLD5, FLD6, FLD7, FLD8, FLD9, FLD10, FLD11, FLD12, FLD13 As Object
    Dim BndLin As Integer, TtlWidth, DifLen, EaMLen As Object
    Dim FAREC As Object
    Dim MAMT As Double, MMM As Double
    ''' <summary>
    ''' CHK and PRCSTA are String, MRPU is Double, and MPRON through MODR are String.
    ''' </summary>
    Dim CHK, PRCSTA As String, MRPU As Double, MPRON, MPRMDL, MPROD, MPTYP, MAOB, GOMRP, MODR As String
    Dim MSNME, MNAME, MADD, MTEL, MFAX, MMAIL, MUNI As String
    Dim SPMK1, SPMK2, SPMK3, SPMK4, SPMK5, SPMK6, SPMK7, SPMK8, SPMK9, SPMK10 As String
    Dim MNOTA, MNOTB, MNOTC, MNOTD, MNOTE As String
    ''' <summary>
    ''' ZZD and SSA are Double; ODDTE, DLDTE and CHKDTE are Date and start at Date.MinValue.
    ''' </summary>
    Dim ZZD, SSA As Double, ODDTE, DLDTE, CHKDTE As Date
    Dim InsertRec As Double
    Dim MGrade, OURCO, OURADD1, OURADD2, OURTEL, OURFAX, OUREMAIL, OURPTERM, WAREHOUSE As String
    Dim FAQTY As Double, PPINO As String, PIRECNO As Double
    Dim ConnOp3, OldPiDir, NewPiDir, ODBGN, DEPTCODE, DEPTDIR, OPINO2, ODCHKPINO, OCSTM, OCNTY, NORC, UORP, PDON As String
    Dim LineQty As Double
    Dim LASTDO As Object
    ''' <summary>
    ''' Not declared WithEvents, so a Handles clause cannot target these buttons; their events need
    ''' AddHandler.
    ''' </summary>
    Dim CmdPrtSend As Button
    Dim CmdToWord As Button
End Class
