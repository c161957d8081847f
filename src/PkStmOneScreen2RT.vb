' Declares a Windows Forms form's designer-created labels, text boxes and panel, together with a
' large set of form-level fields that the form's event code can share between calls. These lines
' run no logic. Every field starts at its type's default: Object, String, array and control fields
' are Nothing, and numeric fields are zero until assigned. Each Dim list ends in one As clause,
' and Visual Basic gives every name in that list the same type.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class PkStmOneScreen2RT
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets handlers declared with Handles attach to these controls. Assigning a
    ''' different control to one of these fields moves those handlers to the new instance.
    ''' </summary>
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Text17 As System.Windows.Forms.TextBox
    Friend WithEvents Text16 As System.Windows.Forms.TextBox
    Friend WithEvents PanelText1 As System.Windows.Forms.Panel
    Friend WithEvents Text15 As System.Windows.Forms.TextBox
    Friend WithEvents Text14 As System.Windows.Forms.TextBox
    Friend WithEvents Text13 As System.Windows.Forms.TextBox
    Friend WithEvents Text12 As System.Windows.Forms.TextBox
    Friend WithEvents Text11 As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Text10 As System.Windows.Forms.TextBox
    Friend WithEvents Label214 As System.Windows.Forms.Label
    Friend WithEvents Label213 As System.Windows.Forms.Label
    Friend WithEvents Label212 As System.Windows.Forms.Label
    Friend WithEvents Label211 As System.Windows.Forms.Label
    Friend WithEvents Text214 As System.Windows.Forms.TextBox
    Friend WithEvents Text213 As System.Windows.Forms.TextBox
    Friend WithEvents Text212 As System.Windows.Forms.TextBox
    Friend WithEvents Text211 As System.Windows.Forms.TextBox

    ''' <summary>
    ''' A class-level Dim is private to the form, and this stays Nothing until a BindingSource is
    ''' assigned.
    ''' </summary>
    Dim bindingSource1 As BindingSource
    Dim CHK As String
    Dim VOTP1, OTEXPN As Object
    Dim MainItemMea As String
    Dim T1, T2 As Integer
    Dim InsertRec As Double
    Dim InsertType As String
    Dim InsertAfterPkno As Double
    Dim PKRECNO As Double
    Dim OPKREC As Double
    ''' <summary>
    ''' All four names are Object, so each can hold a value of any type.
    ''' </summary>
    Dim Message, Title, DefaultValue, Myvalue As Object
    Dim PPINO As String
    Dim CSRECNO, RECN, PKRCN As Object
    ''' <summary>
    ''' These are plain TextBox references, not designer controls, so they have no handlers wired
    ''' through WithEvents. Each stays Nothing until pointed at a control, and none is the same
    ''' field as Text10 to Text17.
    ''' </summary>
    Dim Txt0, Txt1, Txt2, Txt3, Txt4, Txt5, Txt6, Txt7, Txt8, Txt9, Txt10 As TextBox
    Dim Txt11, Txt12, Txt13, Txt14, Txt15, Txt16, Txt17, Txt18, Txt19, Txt20, Txt21 As TextBox
    Dim Txt22, Txt23, Txt24, Txt25, Txt26, Txt27, Txt28, Txt29, Txt30 As TextBox
    Dim Txt31, Txt32, Txt33, Txt34, Txt35, Txt36, Txt37, Txt38, Txt39, Txt40 As TextBox
    Dim Txt41, Txt42, Txt43, Txt44, Txt45, Txt46, Txt47, Txt48, Txt49 As TextBox
    Dim TXT1SHOW As Object
    Dim QTYCHK As Object
    Dim TEMPI As Object
    ''' <summary>
    ''' All four are Double and start at 0. As form fields, they keep their values from one event
    ''' call to the next.
    ''' </summary>
    Dim TTNW, TTGW, TTMEA, TTPKG As Double
    Dim LASTPKG As Object
    Dim IPK1 As Object
    Dim PKITMQTY, PKPIREC, PKREC, PIRCN As Object
    Dim PkTItmQ As Double
    Dim ChkPkQty As Double
    Dim PKN1, PKN2 As Object
    Dim PKCHG, PKCH2 As String
    Dim PKS2, PKNBR, PKDS, PKSQ, PKNW, PKGW, PKMM As Object
    Dim OPIREC, ChoPiRec As Double
    Dim RECEDIT As String
    Dim OPK1, OPK2, OCTN1, OPKSQ, OPKTQ, ONW, OGW, OTNW, OTGW, OMEA, OTMEA As Object
    Dim DEPTCOD As String
    Dim PIODQ, OTARQ, OPARQ, OTSHQ, OPSHQ As Object
    Dim DEPTFST, DEPTDIR, DEPTCODE As String
    Dim OPKTRN, NewPkTrn As Integer
    Dim OldPiDir, NewPiDir As String
    Dim MORE As String
    Dim PkTailChr As String
    Dim Opt7True, Opt8True, CHKPKNO, ItmOrCsRec As String
    Dim MainPiNo As String
    Dim ChangePkBth As String
    Dim ChMaimPi, ChOtrPi As Object
    Dim BeginShowRs2, BeginShowRs1, BeginShowRs5 As Object
    Dim BgnItemRs2, EndItemRs2 As Object
    Dim BgnItemRs1, EndItemRs1 As Object
    Dim BgnItemRs5, EndItemRs5 As Object
    Dim BgnItemRec As Object
    Dim BgnRecNoRs5, EndRecNoRs5 As Object
    Dim NowIndexRs5 As Object
    Dim NowRs5Size As Object
    Dim ChAllRs5Size As Object
    Dim Rs5NoStdPk As Object
    Dim NowRs1Size As Object
    Dim Rs5ColmSise As Object
    Dim Rs1ColmSize As Object
    Dim TxtR1Show As Object
    ''' <summary>
    ''' Visual Basic array bounds give the upper index, so this holds 20 labels, indices 0 through
    ''' 19, each Nothing until assigned.
    ''' </summary>
    Dim LblExp(19) As Label
    ''' <summary>
    ''' This starts as Nothing and needs ReDim or an assignment before
    ''' its elements are used.
    ''' </summary>
    Dim RowColor() As Object
    Dim PkgItemPiNo As String
    Dim ChkPkTypeRec As Double
    Dim NowOPerType As String
    Dim NowPkgType As String
    Dim Twoto1Qty, MtoMQty, PartsQty As Double
    Dim Twoto1Trn, MtoMTrn, PartsTrn As Double
    Dim PkBackRec As Double
    ''' <summary>
    ''' These Object fields can hold any type and start as Nothing, so any comparison made before
    ''' the first assignment sees Nothing.
    ''' </summary>
    Dim OldText10, OldText11, OldText12, OldText13, OldText14, OldText15, OldText16, OldText17 As Object
    Dim OldText8, OldText9, OldText110, OldText111, OldText112, OldText113, OldText114, OldText115, OldText116, OldText117 As Object
    Dim OldText18, OldText19 As Object
    Dim QTYCHK2 As Object
    Dim ODgd5Clm2, ODgd5Clm3, ODgd5Clm4, ODgd5Clm5, ODgd5Clm6, ODgd5Clm7, ODgd5Clm11, ODgd5Clm13, ODgd5Clm8 As Object
    Dim Dgd5Clm2, Dgd5Clm3, Dgd5Clm4, Dgd5Clm5, Dgd5Clm6, Dgd5Clm7, Dgd5Clm11, Dgd5Clm13, Dgd5Clm8 As Object
    ''' <summary>
    ''' These String fields start as Nothing. Visual Basic's = operator treats Nothing as equal to
    ''' "", so a test against "" is true before any assignment.
    ''' </summary>
    Dim WrongQty, QtyChkOk, NwGwMeaOk, Pk1Pk2Ok, BeginEndMerge As String
    Dim MergeQty As Double
    Dim InputTrn As String
    Dim AmDLTrn As String
    Dim OldPiQty As Double
    ''' <summary>
    ''' Both are Object and start as Nothing, so their runtime type is whatever is last assigned to
    ''' them.
    ''' </summary>
    Dim Text20ClickTimes, AmDlPgnDwn As Object

End Class
