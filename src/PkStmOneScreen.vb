' Declares the controls and form-level state of a Windows Forms screen: thirteen explanation
' labels, a button, a binding source, fifty text boxes, and many private fields of numeric, String
' and Object type that the class's methods read and write between events. The Imports let ADODB
' data type enum members, COM interop types and Excel interop types be used unqualified. No method
' runs here, so every field starts at its type's default: Double and Integer fields hold 0, and
' String and Object fields hold Nothing until code assigns them.
Imports ADODB.DataTypeEnum
Imports System.Runtime.InteropServices
Imports Microsoft.Office.Interop.Excel

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class PkStmOneScreen
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Typed as IContainer and stays Nothing until code assigns a container to it.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods attach to these labels and the button through Handles clauses.
    ''' Assigning a new control to one of these fields moves those handlers to the new instance.
    ''' </summary>
    Friend WithEvents LblExplain14 As System.Windows.Forms.Label
    Friend WithEvents LblExplain13 As System.Windows.Forms.Label
    Friend WithEvents LblExplain12 As System.Windows.Forms.Label
    Friend WithEvents LblExplain11 As System.Windows.Forms.Label
    Friend WithEvents LblExplain10 As System.Windows.Forms.Label
    Friend WithEvents LblExplain9 As System.Windows.Forms.Label
    Friend WithEvents LblExplain8 As System.Windows.Forms.Label
    Friend WithEvents LblExplain7 As System.Windows.Forms.Label
    Friend WithEvents LblExplain6 As System.Windows.Forms.Label
    Friend WithEvents LblExplain5 As System.Windows.Forms.Label
    Friend WithEvents LblExplain4 As System.Windows.Forms.Label
    Friend WithEvents LblExplain3 As System.Windows.Forms.Label
    Friend WithEvents LblExplain2 As System.Windows.Forms.Label
    Friend WithEvents BtnVideo1 As System.Windows.Forms.Button
    ''' <summary>
    ''' Declared without WithEvents, like the text boxes below, so no Handles clause can name it and
    ''' its events need AddHandler.
    ''' </summary>
    Private bindingSource1 As System.Windows.Forms.BindingSource
    ''' <summary>
    ''' Txt0 through Txt49 are fifty separate fields, not an array, so code that works on all of
    ''' them must name each one.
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

    '20210414 PIQty mark
    Dim CHK As String
    ''' <summary>
    ''' VOTP1 and OTEXPN have no As clause, so they are Object and accept any value. They are
    ''' converted only where they are used in typed expressions.
    ''' </summary>
    Dim VOTP1
    Dim OTEXPN

    Dim MainItemMea As String 'MainPi計量單位 20171114 移到全域變數
    ''' <summary>
    ''' Being fields rather than locals, these counters and record numbers keep their values from
    ''' one event handler to the next for the life of the form instance, and they start at 0.
    ''' </summary>
    Dim T1 As Integer  '單頭
    Dim T2 As Integer  '單身
    Dim InsertRec As Double  '插入PkRec
    Dim InsertType As String '插入TYPE 1單頭2單身
    Dim InsertAfterPkno As Double '自己檔PkNo
    Dim PKRECNO As Double  '點選空白列號
    Dim OPKREC As Double '點選單身之PkRecNO

    '20190123
    Dim Message, Title, DefaultValue
    Dim Myvalue
    Dim PPINO As String

    Dim PKRCN
    Dim TEMPI

    '20200608 整合進來的變數
    Dim TTNW As Double
    Dim TTGW As Double
    Dim TTMEA As Double
    Dim TTPKG As Double '總分隔碼數
    Dim IPK1
    Dim PKITMQTY
    Dim PKPIREC

    ''' <summary>
    ''' Both are Double, so any comparison between them is a floating-point comparison, not an
    ''' integer one.
    ''' </summary>
    Dim PkTItmQ As Double
    Dim ChkPkQty As Double

    Dim PKN1
    Dim PKN2
    Dim PKCHG As String
    Dim PKCH2 As String
    Dim PKS2
    Dim PKNBR 'Same with PkN2
    Dim PKDS
    Dim PKSQ
    Dim PKNW
    Dim PKGW
    Dim PKMM
    Dim OPIREC As Double
    Dim ChoPiRec As Double
    Dim RECEDIT As String

    Dim OTNW
    Dim DEPTCOD As String
    Dim PIODQ
    Dim OTARQ
    Dim OPARQ
    Dim OTSHQ
    Dim OPSHQ

    Dim DEPTFST As String
    Dim DEPTDIR As String
    Dim DEPTCODE As String
    ''' <summary>
    ''' Integers start at 0, so a freshly created form sees 0 in both OPKTRN and NewPkTrn.
    ''' </summary>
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

    ' 20200717 增加變更分隔碼
    Dim ChangePkBth As String

    ' 20201119 增加PK序號變更後主單號變更參數
    Dim ChMaimPi
    Dim ChOtrPi

    '20190219 增加多選單取
    Dim BeginShowRs2, BeginShowRs1, BeginShowRs5 As Object
    Dim BgnItemRs2 As Object
    Dim EndItemRs2 As Object
    Dim BgnItemRs1 As Object '第一列起號
    Dim EndItemRs1 As Object '第一列迄號
    Dim BgnItemRs5 As Object '第一列起號
    Dim EndItemRs5 As Object '第一列迄號
    Dim BgnItemRec As Object
    ''' <summary>
    ''' All four names here are Object through the single trailing As clause.
    ''' </summary>
    Dim BgnRecNoRs5, EndRecNoRs5, NowIndexRs5, NowRs5Size As Object
    Dim ChAllRs5Size As Object
    Dim Rs5NoStdPk As Object
    Dim NowRs1Size As Object

    '*********************************************************************
    Dim Rs5ColmSise As Object
    Dim Rs1ColmSize As Object
    '20180703 整行SHOW'
    '********************************************************************
    Dim TxtR1Show As Object

    ''' <summary>
    ''' LblExp(19) creates twenty slots, indexes 0 through 19, and each holds Nothing until a Label
    ''' is stored in it.
    ''' </summary>
    Dim LblExp(19) As Label '說明
    ''' <summary>
    ''' Declared without a size, RowColor is Nothing until ReDim or an assignment creates it.
    ''' </summary>
    Dim RowColor() As Object
    Dim PkgItemPiNo As String

    Dim ChkPkTypeRec As Double
    Dim NowOPerType As String
    Dim NowPkgType As String

    Dim Twoto1Qty As Double
    Dim MtoMQty As Double
    Dim PartsQty As Double
    Dim Twoto1Trn As Double
    Dim MtoMTrn As Double

    Dim PartsTrn As Double
    Dim PkBackRec As Double

    '******** 20190730 暫存變更過後欄位值 *****************
    '20180806 Dgd5第10~17'

    '20180806 Dgd5第8,9'
    Dim OldText8
    Dim OldText9
    '20180905 DGD5第1~6,第17'
    ''' <summary>
    ''' Each ODgd5ClmN field here has a Dgd5ClmN counterpart below with the same suffix. Add or
    ''' remove them in both lists together.
    ''' </summary>
    Dim ODgd5Clm2 'Label5
    Dim ODgd5Clm5
    Dim ODgd5Clm6
    Dim ODgd5Clm7
    Dim ODgd5Clm11
    Dim ODgd5Clm13
    Dim ODgd5Clm8 'Label15
    Dim Dgd5Clm11
    Dim Dgd5Clm8 'Label15
    '***********************************************************
    Dim WrongQty As String
    '20190815
    Dim QtyChkOk, NwGwMeaOk, Pk1Pk2Ok As String
    Dim BeginEndMerge As String

    ''' <summary>
    ''' MergeQty and OldPiQty are Double and start at 0, while InputTrn and AmDLTrn are String and
    ''' start as Nothing.
    ''' </summary>
    Dim MergeQty As Double
    Dim InputTrn As String
    Dim AmDLTrn As String
    Dim OldPiQty As Double

End Class
