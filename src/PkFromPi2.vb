' Declares the controls and form-level variables of a Windows Forms form, as one part of a partial
' class marked as designer-generated. Every numeric, string and Object field here is class-level,
' so its value lasts for the life of the form instance and does not reset between event handlers.
Imports SD = System.Drawing
Imports System.ComponentModel
Imports ADODB
Imports System.Data.OleDb
Imports Microsoft.VisualBasic.PowerPacks.Vs
Imports Microsoft.VisualBasic.PowerPacks
Imports System.Drawing.Printing
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class PkFromPi2
    Inherits System.Windows.Forms.Form

    '為 Windows Form 設計工具的必要項
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses bind to these controls' events, and assigning a different
    ''' control to one of these fields moves those handlers to the new control.
    ''' </summary>
    Friend WithEvents Rs5Text11 As System.Windows.Forms.TextBox
    Friend WithEvents Rs5Text10 As System.Windows.Forms.TextBox
    Friend WithEvents Rs5Label16 As System.Windows.Forms.Label
    Friend WithEvents Rs5Label15 As System.Windows.Forms.Label
    Friend WithEvents Rs5Label14 As System.Windows.Forms.Label
    Friend WithEvents Rs5Label13 As System.Windows.Forms.Label
    Friend WithEvents Rs5Label12 As System.Windows.Forms.Label

    ''' <summary>
    ''' Dim at class level makes the field Private, and with no New it stays Nothing until a
    ''' BindingSource is assigned.
    ''' </summary>
    Dim bindingSource1 As BindingSource
    ''' <summary>
    ''' VB gives every name before an As that type, so Txt0 through Txt49 are all TextBox fields,
    ''' and each one is Nothing until a control is assigned to it.
    ''' </summary>
    Private Txt0, Txt1, Txt2, Txt3, Txt4, Txt5, Txt6, Txt7, Txt8, Txt9 As System.Windows.Forms.TextBox
    Private Txt10, Txt11, Txt12, Txt13, Txt14, Txt15, Txt16, Txt17, Txt18, Txt19 As System.Windows.Forms.TextBox
    Private Txt20, Txt21, Txt22, Txt23, Txt24 As System.Windows.Forms.TextBox
    Private Txt25, Txt26, Txt27, Txt28, Txt29 As System.Windows.Forms.TextBox
    Private Txt30, Txt31, Txt32, Txt33, Txt34 As System.Windows.Forms.TextBox
    Private Txt35, Txt36, Txt37, Txt38, Txt39 As System.Windows.Forms.TextBox
    Private Txt40, Txt41, Txt42, Txt43, Txt44 As System.Windows.Forms.TextBox
    Private Txt45, Txt46, Txt47, Txt48, Txt49 As System.Windows.Forms.TextBox

    'In this form from select items from one packaging designation then transfer to other packaging designation
    Dim CHK As String
    ''' <summary>
    ''' Fields typed Object, which includes all the names grouped before an As Object, are
    ''' late-bound, so arithmetic or comparisons on them convert values at runtime and can fail only
    ''' then.
    ''' </summary>
    Dim VOTP1, OTEXPN As Object, MainItemMea As String, T1, T2 As Integer, InsertRec As Double
    Dim InsertType As String, InsertAfterPkno As Double, PKRECNO, OPKREC As Double, Message, Title, DefaultValue, Myvalue As Object, PPINO As String, RECN, PKRCN, TXT1SHOW As Object
    Dim QTYCHK, TEMPI As Object, TTNW, TTGW, TTMEA, TTPKG As Double, LASTPKG, IPK1 As Object, PKITMQTY, PKPIREC As Object
    ''' <summary>
    ''' Double fields such as PkTItmQ and ChkPkQty start at 0, while String fields such as PKCHG
    ''' start as Nothing rather than an empty string.
    ''' </summary>
    Dim PKREC, PIRCN As Object, PkTItmQ, ChkPkQty As Double, PKN1, PKN2 As Object, PKCHG, PKCH2 As String, PKS2, PKNBR, PKDS, PKSQ, PKNW, PKGW, PKMM As Object
    Dim OPIREC, ChoPiRec As Double, RECEDIT As String
    Dim OPK1, OPK2, OCTN1, OPKSQ, OPKTQ, ONW, OGW, OTNW, OTGW, OMEA, OTMEA As Object, DEPTCOD As String
    Dim PIODQ, OTARQ, OPARQ, OTSHQ, OPSHQ As Object
    ''' <summary>
    ''' OPKTRN and NewPkTrn are Integer, so a fractional value assigned to them is rounded to the
    ''' nearest whole number, with ties going to the even one.
    ''' </summary>
    Dim DEPTFST, DEPTDIR, DEPTCODE As String, OPKTRN, NewPkTrn As Integer, OldPiDir, NewPiDir As String
    Dim MORE, PkTailChr, Opt7True, Opt8True, CHKPKNO, ItmOrCsRec As String, MainPiNo As String, ChangePkBth As String
    Dim ChMaimPi, ChOtrPi As Object, BeginShowRs2, BeginShowRs1, BeginShowRs5 As Object
    Dim BgnItemRs2, EndItemRs2, BgnItemRs1, EndItemRs1, BgnItemRs5, EndItemRs5, BgnItemRec As Object
    Dim BgnRecNoRs5, EndRecNoRs5, NowIndexRs5, NowRs5Size, ChAllRs5Size, Rs5NoStdPk As Object
    Dim NowRs1Size, Rs5ColmSise, Rs1ColmSize, TxtR1Show As Object
    ''' <summary>
    ''' RowColor starts as Nothing. It needs ReDim or an assigned array before any element is
    ''' read or written, or the access throws NullReferenceException.
    ''' </summary>
    Dim LblExp(19) As System.Windows.Forms.Label, RowColor As Object()
    Dim PkgItemPiNo As String, ChkPkTypeRec As Double, NowOPerType, NowPkgType As String
    Dim Twoto1Qty, MtoMQty, PartsQty, Twoto1Trn, MtoMTrn, PartsTrn, PkBackRec As Double
    Dim OldText10, OldText11, OldText12, OldText13, OldText14, OldText15, OldText16, OldText17, OldText8, OldText9 As Object
    Dim OldText110, OldText111, OldText112, OldText113, OldText114, OldText115, OldText116, OldText117, OldText18, OldText19 As Object
    Dim QTYCHK2, ODgd5Clm2, ODgd5Clm3, ODgd5Clm4, ODgd5Clm5, ODgd5Clm6, ODgd5Clm7, ODgd5Clm11 As Object
    Dim ODgd5Clm13, ODgd5Clm8, Dgd5Clm2, Dgd5Clm3, Dgd5Clm4, Dgd5Clm5, Dgd5Clm6, Dgd5Clm7 As Object
    Dim Dgd5Clm11, Dgd5Clm13, Dgd5Clm8 As Object
    ''' <summary>
    ''' The first four names share the String type with BeginEndMerge, and MergeQty alone is a
    ''' Double.
    ''' </summary>
    Dim WrongQty, QtyChkOk, NwGwMeaOk, Pk1Pk2Ok, BeginEndMerge As String, MergeQty As Double

End Class
