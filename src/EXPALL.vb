' Declares the controls and form-level state for the EXPALL Windows Forms class, whose remaining
' parts live in other partial declarations of the same class. Option Strict Off permits the late
' binding that the Object-typed fields below depend on.
Option Strict Off
Option Explicit On

Imports ADODB
Imports Microsoft.Win32
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class EXPALL
    Inherits System.Windows.Forms.Form
#Region "Auto-generated fields"
#Region "Fields"
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' WithEvents lets other parts of this partial class handle these controls' events through
    ''' Handles clauses, so renaming one of these fields breaks those clauses.
    ''' </summary>
    Friend WithEvents Text252 As System.Windows.Forms.TextBox
    Friend WithEvents Text253 As System.Windows.Forms.TextBox
    Friend WithEvents Text254 As System.Windows.Forms.TextBox
    Friend WithEvents Text255 As System.Windows.Forms.TextBox
    Friend WithEvents Text256 As System.Windows.Forms.TextBox
    Friend WithEvents Text257 As System.Windows.Forms.TextBox
    Friend WithEvents Text258 As System.Windows.Forms.TextBox
    Friend WithEvents Text259 As System.Windows.Forms.TextBox
    Friend WithEvents Text260 As System.Windows.Forms.TextBox
    Friend WithEvents Text261 As System.Windows.Forms.TextBox
    Friend WithEvents Text262 As System.Windows.Forms.TextBox
    Friend WithEvents Text263 As System.Windows.Forms.TextBox
    Friend WithEvents Text264 As System.Windows.Forms.TextBox
    Friend WithEvents Text265 As System.Windows.Forms.TextBox
    Friend WithEvents Text266 As System.Windows.Forms.TextBox
    Friend WithEvents Text267 As System.Windows.Forms.TextBox
    Friend WithEvents Text268 As System.Windows.Forms.TextBox
    Friend WithEvents Text269 As System.Windows.Forms.TextBox
    Friend WithEvents LblHelp As System.Windows.Forms.Label
    Friend WithEvents CmdSeed As System.Windows.Forms.Button
    Friend WithEvents BtnWatchMv As System.Windows.Forms.Button
    Friend WithEvents CmdCmb As System.Windows.Forms.Button
    Friend WithEvents TextFlashA As System.Windows.Forms.TextBox
#End Region
#End Region
    Dim DptBgn As String
    ''' <summary>
    ''' In VB.NET one trailing As clause types every name in the list, so both T1 and T2 are
    ''' Integer, and at the next line all eight WCPos fields are Double.
    ''' </summary>
    Dim T1, T2 As Integer
    Dim WCPos1, WCPos2, WCPos3, WCPos4, WCPos5, WCPos6, WCPos7, WCPos8 As Double
#Region "Registry Review"
    '讀取登錄檔 
    Dim KeyStrPc As String
    ''' <summary>
    ''' Most PC-suffixed strings here have a Web-suffixed counterpart below (Key, Lang, Hd, Date,
    ''' Ver, Case, Aut); only EmailStrPc has no Web match.
    ''' </summary>
    Dim LangStrPC As String
    Dim HdStrPC As String
    Dim DateStrPC As String
    Dim PCVer As String
    Dim PCCase As String
    Dim PCAut As String
    Dim EmailStrPc As String
    '讀取登錄檔 
    Dim KeyStrWeb As String
    Dim LangStrWeb As String
    Dim HdStrWeb As String
    Dim DateStrWeb As String
    Dim WebVer As String
    Dim WebCase As String
    Dim WebAut As String
    Dim RegOK As String
    Dim HdChk As String
    Dim KeyTfrStr As String
    Dim TutorTrn As Integer
    ''' <summary>
    ''' Typed as Object, so member access on it is resolved only at run time, which Option Strict
    ''' Off allows.
    ''' </summary>
    Dim UserRight As Object
#End Region
#Region "讀網頁"
    Dim WebReadStr As String
#End Region
    Dim LocalDollar As String
    Dim FaNowQty As Double
    ''' <summary>
    ''' These four Object fields are late-bound like UserRight, so type mismatches surface only at
    ''' run time.
    ''' </summary>
    Private Message As Object
    Private Title As Object
    Private DefaultValue As Object
    Private Myvalue As Object
End Class
