' Declares the form's designer-managed controls and the class-level working state that the rest of
' the partial class shares, with no behavior defined here. The Friend WithEvents controls can be
' wired to handlers through Handles clauses. The plain Dim fields are Private to the class and
' start as Nothing or zero until other members assign them. Many fields have no As clause or share
' one trailing type clause, so their actual type follows VB.NET's declaration rules rather than
' their names.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class PkStmOneScreen2
    Inherits System.Windows.Forms.Form

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Friend WithEvents lets handlers in any part of this partial class use Handles on these
    ''' controls, and assigning a new instance to one of these fields moves those handlers to the
    ''' new control.
    ''' </summary>
    Friend WithEvents Text23 As System.Windows.Forms.TextBox
    Friend WithEvents Text22 As System.Windows.Forms.TextBox
    Friend WithEvents Text21 As System.Windows.Forms.TextBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Text210 As System.Windows.Forms.TextBox
    Friend WithEvents Text29 As System.Windows.Forms.TextBox
    Friend WithEvents Text28 As System.Windows.Forms.TextBox
    Friend WithEvents Label210 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents GpBoxInputType As System.Windows.Forms.GroupBox
    Friend WithEvents RdBtonInput2 As System.Windows.Forms.RadioButton
    Friend WithEvents RdBtnInput1 As System.Windows.Forms.RadioButton
    Friend WithEvents RdBtnInput0 As System.Windows.Forms.RadioButton
    Friend WithEvents CmdItmCsRec As System.Windows.Forms.Button

    ''' <summary>
    ''' Private and not WithEvents, so its events can only be handled through AddHandler.
    ''' </summary>
    Private bindingSource1 As System.Windows.Forms.BindingSource

    ''' <summary>
    ''' Fifty TextBox references, Txt0 through Txt49, which stay Nothing until assigned; they are
    ''' not WithEvents, so they cannot appear in Handles clauses.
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

    Dim CHK As String
    ''' <summary>
    ''' Names without an As clause are typed Object and start as Nothing, so arithmetic or
    ''' comparisons on them are late-bound.
    ''' </summary>
    Dim VOTP1, OTEXPN
    Dim MainItemMea As String
    Dim T1 As Integer
    Dim T2 As Integer
    Dim InsertRec As Double
    Dim InsertType As String
    Dim InsertAfterPkno As Double
    Dim PKRECNO As Double
    Dim OPKREC As Double
    Dim Message, Title, DefaultValue, Myvalue
    Dim PPINO As String
    Dim TXT1SHOW
    Dim TEMPI
    ''' <summary>
    ''' Each name here has its own As Double, so all four are Double and start at 0.
    ''' </summary>
    Dim TTNW As Double, TTGW As Double, TTMEA As Double, TTPKG As Double
    Dim IPK1
    Dim PKITMQTY
    Dim PKPIREC, PKREC, PIRCN
    Dim PkTItmQ As Double
    Dim ChkPkQty As Double
    Dim PKN1
    Dim PKN2
    Dim PKCHG As String
    Dim PKCH2 As String
    Dim PKS2, PKNBR, PKDS
    ''' <summary>
    ''' The trailing As Object covers every name in the list, so all four are Object.
    ''' </summary>
    Dim PKSQ, PKNW, PKGW, PKMM As Object
    Dim OPIREC As Double
    Dim ChoPiRec As Double
    Dim RECEDIT As String
    Dim OPK1, OPK2, OCTN1, OPKSQ, OPKTQ, ONW, OGW, OTNW, OTGW, OMEA, OTMEA As Object
    ''' <summary>
    ''' Only DEPTCOD is String; the names after it have no As clause and are Object.
    ''' </summary>
    Dim DEPTCOD As String, PIODQ, OTARQ, OPARQ, OTSHQ, OPSHQ
    Dim DEPTFST As String
    Dim DEPTDIR As String
    Dim DEPTCODE As String
    Dim OPKTRN As Integer
    Dim NewPkTrn As Integer
    Dim OldPiDir As String
    Dim NewPiDir As String
    Dim MORE As String
    Dim PkTailChr As String
    Dim Opt7True As String
    Dim Opt8True As String
    Dim CHKPKNO As String
    Dim ItmOrCsRec As String
    Dim MainPiNo As String
    Dim ChangePkBth As String
    Dim ChMaimPi
    Dim ChOtrPi
    Dim BeginShowRs5
    Dim BgnItemRs2
    Dim EndItemRs2
    Dim EndItemRs1
    Dim BgnItemRs5
    Dim EndItemRs5
    Dim BgnItemRec
    Dim BgnRecNoRs5
    Dim EndRecNoRs5
    Dim NowIndexRs5
    Dim ChAllRs5Size
    Dim Rs5NoStdPk
    Dim NowRs1Size
    Dim Rs5ColmSise, Rs1ColmSize

    ''' <summary>
    ''' LblExp(19) allocates 20 slots, indices 0 to 19, and each slot is Nothing until a Label is
    ''' stored in it.
    ''' </summary>
    Dim LblExp(19) As System.Windows.Forms.Label
    ''' <summary>
    ''' RowColor is declared but not allocated, so it is Nothing until ReDim or assignment, and
    ''' indexing it before then throws NullReferenceException.
    ''' </summary>
    Dim RowColor() As Object
    Dim PkgItemPiNo As String
    Dim ChkPkTypeRec As Double
    Dim NowOPerType As String
    Dim NowPkgType As String
    ''' <summary>
    ''' All three are Double, because a single As clause at the end applies to every name before it;
    ''' the same holds for the next line.
    ''' </summary>
    Dim Twoto1Qty, MtoMQty, PartsQty As Double
    Dim Twoto1Trn, MtoMTrn, PartsTrn As Double
    Dim PkBackRec As Double

    ''' <summary>
    ''' Every name on this line and the next is Object because of the trailing As Object.
    ''' </summary>
    Dim OldText10, OldText11, OldText12, OldText13, OldText14, OldText15, OldText16, OldText17, OldText8, OldText9 As Object
    Dim OldText110, OldText111, OldText112, OldText113, OldText114, OldText115, OldText116, OldText117, OldText18, OldText19 As Object

    ''' <summary>
    ''' QTYCHK2 has its own As Object, and the remaining names are also Object through the final
    ''' clause.
    ''' </summary>
    Dim QTYCHK2 As Object, ODgd5Clm2, ODgd5Clm3, ODgd5Clm4, ODgd5Clm5, ODgd5Clm6, ODgd5Clm7, ODgd5Clm11, ODgd5Clm13, ODgd5Clm8 As Object
    Dim Dgd5Clm2, Dgd5Clm3, Dgd5Clm4, Dgd5Clm5, Dgd5Clm6, Dgd5Clm7, Dgd5Clm11, Dgd5Clm13, Dgd5Clm8 As Object
    Dim WrongQty As String
    Dim QtyChkOk As String

    Dim NwGwMeaOk As String
    Dim Pk1Pk2Ok As String

    Dim BeginEndMerge As String
    Dim MergeQty As Double

    Dim InputTrn As String
    Dim AmDLTrn As String
    Dim OldPiQty As Double

    ''' <summary>
    ''' This field has no As clause, so it is Object and starts as Nothing.
    ''' </summary>
    Dim Text20ClickTimes
End Class
