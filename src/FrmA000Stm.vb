' Builds a form with no control box and a 764 by 701 client area that holds a panel, two data
' grids, two picture boxes, a button, and two group boxes of five radio buttons each, plus five
' common dialogs. The constructor runs InitializeComponent, which creates every control and first
' suspends layout and grid initialization. It then sets each control's size and position and adds
' it to its parent, and finally ends initialization and resumes layout in reverse order. The
' remaining fields hold form-wide state for printing through the VB6 compatibility Printer and a
' Graphics object, for Excel work via interop, and for many strings, numbers and late-bound values
' that later code fills in.
Imports System.ComponentModel

Imports Microsoft.Office.Interop.Excel 'Microsoft Office 14.0 Object'
Imports Microsoft.Office.Interop

Imports Microsoft.VisualBasic
Imports Microsoft.VisualBasic.PowerPacks
Imports Microsoft.VisualBasic.PowerPacks.Printing.Compatibility.VB6

Imports System.Runtime.InteropServices.Marshal

Imports EXCEL = Microsoft.Office.Interop.Excel
Imports VB = Microsoft.VisualBasic

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FrmA000Stm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' InitializeComponent has to run before anything touches the controls, because every
    ''' WithEvents field below is Nothing until it is assigned there.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base Form still releases its handle and child controls
        ' even if disposing the designer container throws.
        Try
            ' components is Nothing when no designer component needed the container, so the check
            ' avoids a NullReferenceException. The AndAlso keeps the finalizer path (disposing
            ' False) away from managed objects.
            If disposing AndAlso components IsNot Nothing Then
                ' Disposes each component that was added to the container. Nothing in
                ' InitializeComponent assigns components, so this line runs only if other code
                ' creates the container.
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.FontDialog1 = New System.Windows.Forms.FontDialog()
        Me.PDialog1 = New System.Windows.Forms.PrintDialog()
        Me.CDialog1 = New System.Windows.Forms.ColorDialog()
        Me.SDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.FDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.PanText3 = New System.Windows.Forms.Panel()
        Me.DGd3 = New System.Windows.Forms.DataGridView()
        Me.DGd1 = New System.Windows.Forms.DataGridView()
        Me.PicItem = New System.Windows.Forms.PictureBox()
        Me.Pic1 = New System.Windows.Forms.PictureBox()
        Me.FramIndex = New System.Windows.Forms.GroupBox()
        Me.OptIndex4 = New System.Windows.Forms.RadioButton()
        Me.OptIndex3 = New System.Windows.Forms.RadioButton()
        Me.OptIndex2 = New System.Windows.Forms.RadioButton()
        Me.OptIndex1 = New System.Windows.Forms.RadioButton()
        Me.OptIndex0 = New System.Windows.Forms.RadioButton()
        Me.FramKind = New System.Windows.Forms.GroupBox()
        Me.Optkind4 = New System.Windows.Forms.RadioButton()
        Me.OptKind3 = New System.Windows.Forms.RadioButton()
        Me.OptKind2 = New System.Windows.Forms.RadioButton()
        Me.OptKind1 = New System.Windows.Forms.RadioButton()
        Me.OptKind0 = New System.Windows.Forms.RadioButton()
        Me.CmdPict = New System.Windows.Forms.Button()
        CType(Me.DGd3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DGd1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Pic1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FramIndex.SuspendLayout()
        Me.FramKind.SuspendLayout()
        Me.SuspendLayout()
        '
        'PDialog1
        '
        Me.PDialog1.UseEXDialog = True
        '
        'FDialog1
        '
        Me.FDialog1.FileName = "OpenFileDialog1"
        '
        'PanText3
        '
        Me.PanText3.Location = New System.Drawing.Point(82, 240)
        Me.PanText3.Name = "PanText3"
        Me.PanText3.Size = New System.Drawing.Size(79, 55)
        Me.PanText3.TabIndex = 0
        Me.PanText3.Visible = False
        '
        'DGd3
        '
        Me.DGd3.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGd3.Location = New System.Drawing.Point(31, 240)
        Me.DGd3.Name = "DGd3"
        Me.DGd3.RowTemplate.Height = 24
        Me.DGd3.Size = New System.Drawing.Size(45, 47)
        Me.DGd3.TabIndex = 14702
        Me.DGd3.Visible = False
        '
        'DGd1
        '
        Me.DGd1.AllowUserToAddRows = False
        Me.DGd1.AllowUserToDeleteRows = False
        Me.DGd1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGd1.Location = New System.Drawing.Point(26, 303)
        Me.DGd1.Margin = New System.Windows.Forms.Padding(0)
        Me.DGd1.Name = "DGd1"
        Me.DGd1.ReadOnly = True
        Me.DGd1.RowTemplate.Height = 24
        Me.DGd1.Size = New System.Drawing.Size(50, 50)
        Me.DGd1.TabIndex = 14701
        Me.DGd1.Visible = False
        '
        'PicItem
        '
        Me.PicItem.Location = New System.Drawing.Point(12, 356)
        Me.PicItem.Name = "PicItem"
        Me.PicItem.Size = New System.Drawing.Size(72, 43)
        Me.PicItem.TabIndex = 15214
        Me.PicItem.TabStop = False
        Me.PicItem.Visible = False
        '
        'Pic1
        '
        Me.Pic1.Location = New System.Drawing.Point(82, 303)
        Me.Pic1.Name = "Pic1"
        Me.Pic1.Size = New System.Drawing.Size(51, 38)
        Me.Pic1.TabIndex = 15213
        Me.Pic1.TabStop = False
        Me.Pic1.Visible = False
        '
        'FramIndex
        '
        Me.FramIndex.Controls.Add(Me.OptIndex4)
        Me.FramIndex.Controls.Add(Me.OptIndex3)
        Me.FramIndex.Controls.Add(Me.OptIndex2)
        Me.FramIndex.Controls.Add(Me.OptIndex1)
        Me.FramIndex.Controls.Add(Me.OptIndex0)
        Me.FramIndex.Location = New System.Drawing.Point(381, 77)
        Me.FramIndex.Margin = New System.Windows.Forms.Padding(0)
        Me.FramIndex.Name = "FramIndex"
        Me.FramIndex.Padding = New System.Windows.Forms.Padding(0)
        Me.FramIndex.Size = New System.Drawing.Size(95, 54)
        Me.FramIndex.TabIndex = 15238
        Me.FramIndex.TabStop = False
        Me.FramIndex.Text = "FramIndex"
        Me.FramIndex.Visible = False
        '
        'OptIndex4
        '
        Me.OptIndex4.AutoSize = True
        Me.OptIndex4.Location = New System.Drawing.Point(-3, 31)
        Me.OptIndex4.Margin = New System.Windows.Forms.Padding(0)
        Me.OptIndex4.Name = "OptIndex4"
        Me.OptIndex4.Size = New System.Drawing.Size(89, 16)
        Me.OptIndex4.TabIndex = 4
        Me.OptIndex4.TabStop = True
        Me.OptIndex4.Text = "RadioButton1"
        Me.OptIndex4.UseVisualStyleBackColor = True
        Me.OptIndex4.Visible = False
        '
        'OptIndex3
        '
        Me.OptIndex3.AutoSize = True
        Me.OptIndex3.Location = New System.Drawing.Point(0, 29)
        Me.OptIndex3.Margin = New System.Windows.Forms.Padding(0)
        Me.OptIndex3.Name = "OptIndex3"
        Me.OptIndex3.Size = New System.Drawing.Size(89, 16)
        Me.OptIndex3.TabIndex = 3
        Me.OptIndex3.TabStop = True
        Me.OptIndex3.Text = "RadioButton1"
        Me.OptIndex3.UseVisualStyleBackColor = True
        Me.OptIndex3.Visible = False
        '
        'OptIndex2
        '
        Me.OptIndex2.AutoSize = True
        Me.OptIndex2.Location = New System.Drawing.Point(-1, 29)
        Me.OptIndex2.Margin = New System.Windows.Forms.Padding(0)
        Me.OptIndex2.Name = "OptIndex2"
        Me.OptIndex2.Size = New System.Drawing.Size(89, 16)
        Me.OptIndex2.TabIndex = 2
        Me.OptIndex2.TabStop = True
        Me.OptIndex2.Text = "RadioButton1"
        Me.OptIndex2.UseVisualStyleBackColor = True
        Me.OptIndex2.Visible = False
        '
        'OptIndex1
        '
        Me.OptIndex1.AutoSize = True
        Me.OptIndex1.Location = New System.Drawing.Point(0, 30)
        Me.OptIndex1.Margin = New System.Windows.Forms.Padding(0)
        Me.OptIndex1.Name = "OptIndex1"
        Me.OptIndex1.Size = New System.Drawing.Size(89, 16)
        Me.OptIndex1.TabIndex = 1
        Me.OptIndex1.TabStop = True
        Me.OptIndex1.Text = "RadioButton1"
        Me.OptIndex1.UseVisualStyleBackColor = True
        Me.OptIndex1.Visible = False
        '
        'OptIndex0
        '
        Me.OptIndex0.AutoSize = True
        Me.OptIndex0.Location = New System.Drawing.Point(13, 13)
        Me.OptIndex0.Margin = New System.Windows.Forms.Padding(0)
        Me.OptIndex0.Name = "OptIndex0"
        Me.OptIndex0.Size = New System.Drawing.Size(73, 16)
        Me.OptIndex0.TabIndex = 0
        Me.OptIndex0.TabStop = True
        Me.OptIndex0.Text = "OptIndex0"
        Me.OptIndex0.UseVisualStyleBackColor = True
        Me.OptIndex0.Visible = False
        '
        'FramKind
        '
        Me.FramKind.Controls.Add(Me.Optkind4)
        Me.FramKind.Controls.Add(Me.OptKind3)
        Me.FramKind.Controls.Add(Me.OptKind2)
        Me.FramKind.Controls.Add(Me.OptKind1)
        Me.FramKind.Controls.Add(Me.OptKind0)
        Me.FramKind.Location = New System.Drawing.Point(513, 77)
        Me.FramKind.Margin = New System.Windows.Forms.Padding(0)
        Me.FramKind.Name = "FramKind"
        Me.FramKind.Padding = New System.Windows.Forms.Padding(0)
        Me.FramKind.Size = New System.Drawing.Size(89, 54)
        Me.FramKind.TabIndex = 15237
        Me.FramKind.TabStop = False
        Me.FramKind.Text = "FramKind"
        Me.FramKind.Visible = False
        '
        'Optkind4
        '
        Me.Optkind4.AutoSize = True
        Me.Optkind4.Location = New System.Drawing.Point(-6, 31)
        Me.Optkind4.Margin = New System.Windows.Forms.Padding(0)
        Me.Optkind4.Name = "Optkind4"
        Me.Optkind4.Size = New System.Drawing.Size(89, 16)
        Me.Optkind4.TabIndex = 4
        Me.Optkind4.TabStop = True
        Me.Optkind4.Text = "RadioButton1"
        Me.Optkind4.UseVisualStyleBackColor = True
        Me.Optkind4.Visible = False
        '
        'OptKind3
        '
        Me.OptKind3.AutoSize = True
        Me.OptKind3.Location = New System.Drawing.Point(-6, 30)
        Me.OptKind3.Margin = New System.Windows.Forms.Padding(0)
        Me.OptKind3.Name = "OptKind3"
        Me.OptKind3.Size = New System.Drawing.Size(89, 16)
        Me.OptKind3.TabIndex = 3
        Me.OptKind3.TabStop = True
        Me.OptKind3.Text = "RadioButton1"
        Me.OptKind3.UseVisualStyleBackColor = True
        Me.OptKind3.Visible = False
        '
        'OptKind2
        '
        Me.OptKind2.AutoSize = True
        Me.OptKind2.Location = New System.Drawing.Point(-6, 31)
        Me.OptKind2.Margin = New System.Windows.Forms.Padding(0)
        Me.OptKind2.Name = "OptKind2"
        Me.OptKind2.Size = New System.Drawing.Size(89, 16)
        Me.OptKind2.TabIndex = 2
        Me.OptKind2.TabStop = True
        Me.OptKind2.Text = "RadioButton1"
        Me.OptKind2.UseVisualStyleBackColor = True
        Me.OptKind2.Visible = False
        '
        'OptKind1
        '
        Me.OptKind1.AutoSize = True
        Me.OptKind1.Location = New System.Drawing.Point(-6, 34)
        Me.OptKind1.Margin = New System.Windows.Forms.Padding(0)
        Me.OptKind1.Name = "OptKind1"
        Me.OptKind1.Size = New System.Drawing.Size(89, 16)
        Me.OptKind1.TabIndex = 1
        Me.OptKind1.TabStop = True
        Me.OptKind1.Text = "RadioButton1"
        Me.OptKind1.UseVisualStyleBackColor = True
        Me.OptKind1.Visible = False
        '
        'OptKind0
        '
        Me.OptKind0.AutoSize = True
        Me.OptKind0.Location = New System.Drawing.Point(15, 9)
        Me.OptKind0.Margin = New System.Windows.Forms.Padding(0)
        Me.OptKind0.Name = "OptKind0"
        Me.OptKind0.Size = New System.Drawing.Size(69, 16)
        Me.OptKind0.TabIndex = 0
        Me.OptKind0.TabStop = True
        Me.OptKind0.Text = "OptKind0"
        Me.OptKind0.UseVisualStyleBackColor = True
        Me.OptKind0.Visible = False
        '
        'CmdPict
        '
        Me.CmdPict.Location = New System.Drawing.Point(321, 301)
        Me.CmdPict.Name = "CmdPict"
        Me.CmdPict.Size = New System.Drawing.Size(73, 30)
        Me.CmdPict.TabIndex = 15239
        Me.CmdPict.Text = "CmdPict"
        Me.CmdPict.UseVisualStyleBackColor = True
        Me.CmdPict.Visible = False
        '
        'FrmA000Stm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(764, 701)
        Me.ControlBox = False
        Me.Controls.Add(Me.CmdPict)
        Me.Controls.Add(Me.FramIndex)
        Me.Controls.Add(Me.FramKind)
        Me.Controls.Add(Me.PicItem)
        Me.Controls.Add(Me.Pic1)
        Me.Controls.Add(Me.DGd3)
        Me.Controls.Add(Me.DGd1)
        Me.Controls.Add(Me.PanText3)
        Me.Name = "FrmA000Stm"
        Me.Text = "FrmA000Stm"
        CType(Me.DGd3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DGd1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Pic1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FramIndex.ResumeLayout(False)
        Me.FramIndex.PerformLayout()
        Me.FramKind.ResumeLayout(False)
        Me.FramKind.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    ''' <summary>
    ''' Assigning a new object to one of these WithEvents fields moves every Handles clause to that
    ''' object. If a field is set to Nothing, those handlers stop firing.
    ''' </summary>
    Friend WithEvents FontDialog1 As System.Windows.Forms.FontDialog
    ''' <summary>
    ''' InitializeComponent sets UseEXDialog True on this dialog, so it opens in the newer Windows
    ''' print dialog style rather than the older one.
    ''' </summary>
    Friend WithEvents PDialog1 As System.Windows.Forms.PrintDialog
    Friend WithEvents CDialog1 As System.Windows.Forms.ColorDialog
    Friend WithEvents SDialog1 As System.Windows.Forms.SaveFileDialog
    ''' <summary>
    ''' InitializeComponent sets FileName to "OpenFileDialog1", so the dialog's file name box shows
    ''' that text unless code sets FileName before ShowDialog.
    ''' </summary>
    Friend WithEvents FDialog1 As System.Windows.Forms.OpenFileDialog
    ''' <summary>
    ''' Every control on this form is created with Visible False, so none of them appears on screen
    ''' unless code turns it on.
    ''' </summary>
    Friend WithEvents PanText3 As System.Windows.Forms.Panel
    ''' <summary>
    ''' DGd3 keeps the grid's default editing settings, while DGd1 is set ReadOnly with row adding
    ''' and deleting turned off, so only DGd1 blocks user changes.
    ''' </summary>
    Friend WithEvents DGd3 As System.Windows.Forms.DataGridView
    Friend WithEvents DGd1 As System.Windows.Forms.DataGridView
    Friend WithEvents PicItem As System.Windows.Forms.PictureBox
    Friend WithEvents Pic1 As System.Windows.Forms.PictureBox
    ''' <summary>
    ''' Radio buttons inside one GroupBox form a single exclusive set, so checking any OptIndex
    ''' button clears the other four without affecting the OptKind buttons in FramKind.
    ''' </summary>
    Friend WithEvents FramIndex As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' OptIndex1 to OptIndex4 sit at almost the same point, within a few pixels of (0, 30), so they
    ''' overlap whenever more than one is visible at its designer position.
    ''' </summary>
    Friend WithEvents OptIndex4 As System.Windows.Forms.RadioButton
    Friend WithEvents OptIndex3 As System.Windows.Forms.RadioButton
    Friend WithEvents OptIndex2 As System.Windows.Forms.RadioButton
    Friend WithEvents OptIndex1 As System.Windows.Forms.RadioButton
    Friend WithEvents OptIndex0 As System.Windows.Forms.RadioButton
    Friend WithEvents FramKind As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' Optkind4 is spelled with a lowercase k, unlike its four siblings, and any code that refers
    ''' to it uses that spelling.
    ''' </summary>
    Friend WithEvents Optkind4 As System.Windows.Forms.RadioButton
    Friend WithEvents OptKind3 As System.Windows.Forms.RadioButton
    Friend WithEvents OptKind2 As System.Windows.Forms.RadioButton
    Friend WithEvents OptKind1 As System.Windows.Forms.RadioButton
    Friend WithEvents OptKind0 As System.Windows.Forms.RadioButton
    ''' <summary>
    ''' CmdPict has no Click handler in this file, so pressing it does nothing unless a Handles
    ''' clause or AddHandler elsewhere wires one.
    ''' </summary>
    Friend WithEvents CmdPict As System.Windows.Forms.Button

    ''' <summary>
    ''' Field initializers run before InitializeComponent, so bindingSource1 already exists when the
    ''' constructor builds the controls.
    ''' </summary>
    Dim bindingSource1 As New System.Windows.Forms.BindingSource()
    ''' <summary>
    ''' These text boxes are only declared here and stay Nothing until code assigns them.
    ''' </summary>
    Dim Txt0, Txt1, Txt2, Txt3, Txt4, Txt5, Txt6, Txt7, Txt8, Txt9 As System.Windows.Forms.TextBox
    Dim Txt10, Txt11, Txt12, Txt13, Txt14, Txt15, Txt16, Txt17, Txt18, Txt19 As System.Windows.Forms.TextBox
    Dim Txt20, Txt21, Txt22, Txt23, Txt24, Txt25, Txt26, Txt27, Txt28, Txt29 As System.Windows.Forms.TextBox
    Dim Txt30, Txt31, Txt32, Txt33, Txt34, Txt35, Txt36, Txt37, Txt38, Txt39 As System.Windows.Forms.TextBox
    Dim Txt40, Txt41, Txt42, Txt43, Txt44, Txt45, Txt46, Txt47, Txt48, Txt49 As System.Windows.Forms.TextBox

    ''' <summary>
    ''' T1 and T2 start at 0, the default for Integer fields.
    ''' </summary>
    Dim T1, T2 As Integer
    ''' <summary>
    ''' A single As clause applies to the whole list, so all of MaxLen1 to MaxLen21 and MaxLen are
    ''' Double and start at 0.
    ''' </summary>
    Dim MaxLen1, MaxLen2, MaxLen3, MaxLen4, MaxLen5, MaxLen6, MaxLen7, MaxLen8, MaxLen9, MaxLen10 As Double
    Dim MaxLen11, MaxLen12, MaxLen13, MaxLen14, MaxLen15, MaxLen16, MaxLen17, MaxLen18, MaxLen19, MaxLen20, MaxLen21, MaxLen As Double
    Dim TxtR1Show As String
    Dim ShowColum As Double
    Dim OperMode As String
    ''' <summary>
    ''' Printer stays Nothing until code assigns it. Calls on it before then throw
    ''' NullReferenceException.
    ''' </summary>
    Dim Printer As Microsoft.VisualBasic.PowerPacks.Printing.Compatibility.VB6.Printer
    Dim g As Graphics

    Dim pgs As Microsoft.Office.Interop.Excel.PageSetup
    ''' <summary>
    ''' Rge is typed as the Excel Ranges collection, while R below holds a single Range.
    ''' </summary>
    Dim Rge As Microsoft.Office.Interop.Excel.Ranges
    ''' <summary>
    ''' Object fields are late bound. Arithmetic or member calls on them are resolved at run time
    ''' and depend on Option Strict being Off.
    ''' </summary>
    Dim LASTDO, PicHeight, PicWidth, PicRate As Object
    ''' <summary>
    ''' Range resolves through the Excel Imports to the Excel interop Range type.
    ''' </summary>
    Dim R As Range
    Dim HaveFind As String

    Dim PageBeginItem, PageNowItem, PageEndItem, BeginShow As String
    Dim PageBeginItem2, PageNowItem2, PageEndItem2, BeginShow2 As String
    Dim ScreenTurns As String
    Dim AddTrn As String
    Dim Lti As Double
    '設定掃描後接收的變數:
    Dim FSTPRT As Object
    Dim PAGEREST As Object
    Dim PAGEHIGH As Object
    Dim TtlLin As Object
    Dim FONTSZ As Object
    Dim LENPCNT As Object
    Dim MTIT, CX, CY, TX, TY As Object
    Dim LINH As Single
    Dim Pag As Integer
    Dim Rect As Integer
    ''' <summary>
    ''' FldLen, FldChr and FLD each run from 1 to 13, while FldPnt runs to 14, one more than the
    ''' others.
    ''' </summary>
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
    Dim FldPnt1 As Object
    Dim FldPnt2 As Object
    Dim FldPnt3 As Object
    Dim FldPnt4 As Object
    Dim FldPnt5 As Object
    Dim FldPnt6 As Object
    Dim FldPnt7 As Object
    Dim FldPnt8 As Object
    Dim FldPnt9 As Object
    Dim FldPnt10 As Object
    Dim FldPnt11 As Object
    Dim FldPnt12 As Object
    Dim FldPnt13 As Object
    Dim FldPnt14 As Object
    Dim FLD1 As Object
    Dim FLD2 As Object
    Dim FLD3 As Object
    Dim FLD4 As Object
    Dim FLD5 As Object
    Dim FLD6 As Object
    Dim FLD7 As Object
    Dim FLD8 As Object
    Dim FLD9 As Object
    Dim FLD10 As Object
    Dim FLD11 As Object
    Dim FLD12 As Object
    Dim FLD13 As Object
    Dim BndLin As Integer
    ''' <summary>
    ''' All three are late-bound Object fields, so any sum or difference made with them is typed
    ''' only at run time.
    ''' </summary>
    Dim TtlWidth, DifLen, EaMLen As Object
    Dim CHK As String
    Dim PRCSTA As String
    Dim ONBR As String
    Dim MMNBR As String
    Dim OMON As String
    Dim MMON As String
    Dim OPRN As String
    Dim MTON As String
    Dim MTNBR As String
    ''' <summary>
    ''' Only MTPQ is Double on this line. Every name before "As String" is a String.
    ''' </summary>
    Dim MTBND, MTDLA, MTDLB, MTYE, FTN, MTU, MTPRN, MTPU, MTON2, MTMRP As String, MTPQ As Double
    ''' <summary>
    ''' The As Double clause covers all four names, so TCFT, TNW, TGW and MTMEA are each Double and
    ''' start at 0.
    ''' </summary>
    Dim TCFT, TNW, TGW, MTMEA As Double
    Dim MTDS1 As String
    Dim MTDS2 As String
    Dim MTDS3 As String
    Dim MTDS4 As String
    Dim MTDS5 As String
    Dim MTDS6 As String
    Dim MTDS7 As String
    Dim MTDS8 As String
    Dim MTDS9 As String
    Dim MTDS10 As String
    Dim MTPDES As String
    Dim MTPDS2 As String
    Dim MTPDS3 As String
    Dim MTPDS4 As String
    Dim MTPDS5 As String
    Dim MTPDS6 As String
    Dim MTPDS7 As String
    Dim MTPDS8 As String
    Dim MTPDS9 As String
    Dim MTPDS10 As String
    ''' <summary>
    ''' Both MTPDL and MTTYP are String, because the As clause applies to every name listed before
    ''' it.
    ''' </summary>
    Dim MTPDL, MTTYP As String
    Dim MTC As Object
    Dim MTAORB As String
    Dim MTHI, MTBST, MTNOW As Double
    Dim MTMFA, MTHD, MTLD, MTPD As Object
    Dim MTRPRC, MTBPRC, MTBC, MTCPRC, MTCC, MTDPRC, MTDC, MTEPRC, MTEC As Double
    Dim OCSTM As String ' OCSTM !Prefix Code + !Statement Number.
    Dim OCNTY As String
    Dim MODR As String
    ''' <summary>
    ''' All seven names on this line are String, because one As clause covers the whole list.
    ''' </summary>
    Dim MSNME, MNAME, MADD, MTEL, MFAX, MMAIL, MUNI As String
    Dim SPMK1, SPMK2, SPMK3, SPMK4, SPMK5 As String
    Dim SPMK6, SPMK7, SPMK8, SPMK9, SPMK10 As String
    Dim MNOTA, MNOTB, MNOTC, MNOTD, MNOTE, NORC, UORP As String
    Dim PDON As String
    ''' <summary>
    ''' ZZD and SSA are Double and start at 0.
    ''' </summary>
    Dim ZZD As Double
    Dim SSA As Double
    ''' <summary>
    ''' These fields hold Date.MinValue until they are assigned, so any comparison made before
    ''' loading sees that value.
    ''' </summary>
    Dim ODDTE, DLDTE, CHKDTE As Date
    Dim XlsOpen As String
    Dim RowTrn As Double
    ''' <summary>
    ''' Range1 and Range2 are late-bound Objects, unlike the typed R, so member calls on them are
    ''' resolved only at run time.
    ''' </summary>
    Dim Range1, Range2 As Object
    ''' <summary>
    ''' These fields hold Excel COM objects. The Dispose override above releases only the designer
    ''' container and never touches these references.
    ''' </summary>
    Dim oXL As Microsoft.Office.Interop.Excel.Application
    Dim oBook As Microsoft.Office.Interop.Excel.Workbook
    Dim oSheet As Microsoft.Office.Interop.Excel.Worksheet
    Dim PICTOPON As String

End Class
