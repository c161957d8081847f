' Declares the working state of a Windows Forms window and builds its few designer controls. The
' fields fall into groups that live as long as the form: text boxes and buttons that
' InitializeComponent does not build, Double width counters, Object-typed report layout values,
' and Excel Interop references. Value fields start at zero and reference fields start at Nothing.
' The constructor runs InitializeComponent, which creates five dialogs, a list box, two grids, two
' picture boxes and a group box holding five radio buttons, all hidden. Dispose frees the
' component container and then lets the base form release its window and child controls.
Imports ADODB
Imports System.Data.OleDb
Imports Microsoft.Office.Interop
Imports System.Drawing.Printing

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FrmExpBom01
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' InitializeComponent never creates these text boxes, so each one is Nothing after
    ''' construction until it is assigned.
    ''' </summary>
    Dim Txt0 As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Txt0 to Txt49 are fifty separate fields, not an array, so code that works on all of them
    ''' must name each one and cannot loop over an index.
    ''' </summary>
    Dim Txt1 As System.Windows.Forms.TextBox
    Dim Txt2 As System.Windows.Forms.TextBox
    Dim Txt3 As System.Windows.Forms.TextBox
    Dim Txt4 As System.Windows.Forms.TextBox
    Dim Txt5 As System.Windows.Forms.TextBox
    Dim Txt6 As System.Windows.Forms.TextBox
    Dim Txt7 As System.Windows.Forms.TextBox
    Dim Txt8 As System.Windows.Forms.TextBox
    Dim Txt9 As System.Windows.Forms.TextBox
    Dim Txt10 As System.Windows.Forms.TextBox
    Dim Txt11 As System.Windows.Forms.TextBox
    Dim Txt12 As System.Windows.Forms.TextBox
    Dim Txt13 As System.Windows.Forms.TextBox
    Dim Txt14 As System.Windows.Forms.TextBox
    Dim Txt15 As System.Windows.Forms.TextBox
    Dim Txt16 As System.Windows.Forms.TextBox
    Dim Txt17 As System.Windows.Forms.TextBox
    Dim Txt18 As System.Windows.Forms.TextBox
    Dim Txt19 As System.Windows.Forms.TextBox
    Dim Txt20 As System.Windows.Forms.TextBox
    Dim Txt21 As System.Windows.Forms.TextBox
    Dim Txt22 As System.Windows.Forms.TextBox
    Dim Txt23 As System.Windows.Forms.TextBox
    Dim Txt24 As System.Windows.Forms.TextBox
    Dim Txt25 As System.Windows.Forms.TextBox
    Dim Txt26 As System.Windows.Forms.TextBox
    Dim Txt27 As System.Windows.Forms.TextBox
    Dim Txt28 As System.Windows.Forms.TextBox
    Dim Txt29 As System.Windows.Forms.TextBox
    Dim Txt30 As System.Windows.Forms.TextBox
    Dim Txt31 As System.Windows.Forms.TextBox
    Dim Txt32 As System.Windows.Forms.TextBox
    Dim Txt33 As System.Windows.Forms.TextBox
    Dim Txt34 As System.Windows.Forms.TextBox
    Dim Txt35 As System.Windows.Forms.TextBox
    Dim Txt36 As System.Windows.Forms.TextBox
    Dim Txt37 As System.Windows.Forms.TextBox
    Dim Txt38 As System.Windows.Forms.TextBox
    Dim Txt39 As System.Windows.Forms.TextBox
    Dim Txt40 As System.Windows.Forms.TextBox
    Dim Txt41 As System.Windows.Forms.TextBox
    Dim Txt42 As System.Windows.Forms.TextBox
    Dim Txt43 As System.Windows.Forms.TextBox
    Dim Txt44 As System.Windows.Forms.TextBox
    Dim Txt45 As System.Windows.Forms.TextBox
    Dim Txt46 As System.Windows.Forms.TextBox
    Dim Txt47 As System.Windows.Forms.TextBox
    Dim Txt48 As System.Windows.Forms.TextBox
    Dim Txt49 As System.Windows.Forms.TextBox

    ''' <summary>
    ''' Both Integers start at 0 and keep their values between calls, because they are fields of the
    ''' form and not locals.
    ''' </summary>
    Dim T1 As Integer
    Dim T2 As Integer
    ''' <summary>
    ''' MaxLen1 to MaxLen21, then MaxLen and ShowColum, are Doubles that each start at 0.0 and can
    ''' hold fractional widths without rounding.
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
    Dim ShowColum As Double

    Dim OperMode As String
    ''' <summary>
    ''' The VB6 compatibility Printer is declared without New, so it is Nothing until an instance is
    ''' assigned.
    ''' </summary>
    Dim Printer As Microsoft.VisualBasic.PowerPacks.Printing.Compatibility.VB6.Printer

    Dim XFont As System.Drawing.Font
    ''' <summary>
    ''' SizeF is a structure, so Xsz starts as a zero-by-zero size and is never Nothing, while XFont
    ''' and g start as Nothing.
    ''' </summary>
    Dim Xsz As SizeF
    Dim g As System.Drawing.Graphics
    Dim xxi As Double

    Dim pgs As Excel.PageSetup
    Dim Rge As Excel.Ranges
    ''' <summary>
    ''' In a comma list with a single As clause every name takes that type, so all four names here
    ''' are late-bound Object.
    ''' </summary>
    Dim LASTDO, PicHeight, PicWidth, PicRate As Object
    Dim R As Excel.Range

    ''' <summary>
    ''' A bound of 10 gives 11 slots, indexes 0 to 10, and every slot is Nothing until a button is
    ''' stored in it.
    ''' </summary>
    Dim OptGrade(10) As System.Windows.Forms.RadioButton
    ''' <summary>
    ''' Same 0 to 10 bound as OptGrade, so one index is valid in both arrays.
    ''' </summary>
    Dim TxtBomCopy(10) As TextBox

    ''' <summary>
    ''' Like the Txt boxes, these controls are not built in InitializeComponent and stay Nothing
    ''' until set.
    ''' </summary>
    Dim CmdToMrp As System.Windows.Forms.Button
    Dim FramGrade As System.Windows.Forms.GroupBox

    Dim LabelItem As System.Windows.Forms.Label
    Dim TxtGmakeNo As System.Windows.Forms.TextBox
    Dim CmdChkMakeBom As System.Windows.Forms.Button

    ''' <summary>
    ''' All three Strings start as Nothing.
    ''' </summary>
    Dim PageNowItem As String
    Dim PageEndItem As String
    Dim ScreenTurns As String

    Dim Lti As Double

    'Menu-EXCEL 報表公用變數
    ''' <summary>
    ''' The same rule applies to each list below: every name in it is Object.
    ''' </summary>
    Dim FSTPRT, PAGEREST, PAGEHIGH, TtlLin, FONTSZ As Object
    Dim LENPCNT, MTIT, CX, CY, TX, TY As Object
    ''' <summary>
    ''' LINH is a Single, so any value assigned to it keeps only about seven significant digits.
    ''' </summary>
    Dim LINH As Single
    Dim Pag As Integer
    Dim Rect As Integer

    Dim FldLen1, FldLen2, FldLen3, FldLen4, FldLen5, FldLen6, FldLen7 As Object
    Dim FldLen8, FldLen9, FldLen10, FldLen11, FldLen12, FldLen13 As Object
    Dim FldChr1, FldChr2, FldChr3, FldChr4, FldChr5, FldChr6, FldChr7 As Object
    Dim FldChr8, FldChr9, FldChr10, FldChr11, FldChr12, FldChr13 As Object
    Dim FldPnt1, FldPnt2, FldPnt3, FldPnt4, FldPnt5, FldPnt6, FldPnt7 As Object
    ''' <summary>
    ''' FldPnt runs to fourteen names, one more than FldLen and FldChr, which stop at thirteen.
    ''' </summary>
    Dim FldPnt8, FldPnt9, FldPnt10, FldPnt11, FldPnt12, FldPnt13, FldPnt14 As Object

    Dim FLD1, FLD2, FLD3, FLD4, FLD5, FLD6, FLD7, FLD8, FLD9, FLD10, FLD11, FLD12, FLD13 As Object
    Dim BndLin As Integer
    Dim TtlWidth, DifLen, EaMLen As Object
    Dim TwOrCn As String
    Dim NewItem As String

    Dim ITMSTRG As Object
    Dim ITMSTRG2 As Object
    Dim PiRec As Object
    Dim XlsOpen As String
    Dim RowTrn As Double

    ''' <summary>
    ''' At class level Private gives the same access as the Dim fields above, and both names are
    ''' Object.
    ''' </summary>
    Private Range1, Range2 As Object

    ''' <summary>
    ''' These hold COM references into a running Excel instance through Interop.
    ''' </summary>
    Dim oXL As Excel.Application
    Dim oBook As Excel.Workbook
    Dim oSheet As Excel.Worksheet

    ''' <summary>
    ''' These Strings start as Nothing, so Len returns 0 for them but a direct .Length call throws
    ''' NullReferenceException until a value is set.
    ''' </summary>
    Dim BomPartName As String
    Dim BomCopyMethod As String
    Dim GMakeNo As String
    Dim FelProOpen As String

    ''' <summary>
    ''' Controls declared WithEvents exist only after InitializeComponent runs, so touching them
    ''' before this call meets Nothing.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form 覆寫 Dispose 以清除元件清單。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes MyBase.Dispose run even when disposing the component container throws,
        ' so the form's window and child controls are still released.
        Try
            ' components stays Nothing when the designer placed no container-owned components on
            ' the form, hence the check; on the finalizer path (disposing False) managed objects
            ' are left alone.
            If disposing AndAlso components IsNot Nothing Then
                ' InitializeComponent here never assigns components, so as long as that holds this
                ' branch is skipped and all cleanup falls to the base call.
                components.Dispose()
            End If
        Finally
            ' The base Dispose disposes the controls in the form's Controls collection, which are
            ' the six added in InitializeComponent; disposing the group box also disposes the
            ' radio buttons inside it.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    '為 Windows Form 設計工具的必要項
    Private components As System.ComponentModel.IContainer

    '注意: 以下為 Windows Form 設計工具所需的程序
    '可以使用 Windows Form 設計工具進行修改。
    '請不要使用程式碼編輯器進行修改。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.FontDialog1 = New System.Windows.Forms.FontDialog()
        Me.PDialog1 = New System.Windows.Forms.PrintDialog()
        Me.CDialog1 = New System.Windows.Forms.ColorDialog()
        Me.SDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.FDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.List1 = New System.Windows.Forms.ListBox()
        Me.DGd1 = New System.Windows.Forms.DataGridView()
        Me.PicItem = New System.Windows.Forms.PictureBox()
        Me.Pic1 = New System.Windows.Forms.PictureBox()
        Me.FramKind = New System.Windows.Forms.GroupBox()
        Me.Optkind4 = New System.Windows.Forms.RadioButton()
        Me.OptKind3 = New System.Windows.Forms.RadioButton()
        Me.OptKind2 = New System.Windows.Forms.RadioButton()
        Me.OptKind1 = New System.Windows.Forms.RadioButton()
        Me.OptKind0 = New System.Windows.Forms.RadioButton()
        Me.DGd2 = New System.Windows.Forms.DataGridView()
        CType(Me.DGd1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Pic1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FramKind.SuspendLayout()
        CType(Me.DGd2, System.ComponentModel.ISupportInitialize).BeginInit()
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
        'List1
        '
        Me.List1.FormattingEnabled = True
        Me.List1.ItemHeight = 12
        Me.List1.Location = New System.Drawing.Point(84, 320)
        Me.List1.Name = "List1"
        Me.List1.Size = New System.Drawing.Size(67, 40)
        Me.List1.TabIndex = 0
        Me.List1.Visible = False
        '
        'DGd1
        '
        Me.DGd1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGd1.Location = New System.Drawing.Point(12, 320)
        Me.DGd1.Name = "DGd1"
        Me.DGd1.RowTemplate.Height = 24
        Me.DGd1.Size = New System.Drawing.Size(66, 50)
        Me.DGd1.TabIndex = 1
        Me.DGd1.Visible = False
        '
        'PicItem
        '
        Me.PicItem.Location = New System.Drawing.Point(94, 371)
        Me.PicItem.Name = "PicItem"
        Me.PicItem.Size = New System.Drawing.Size(72, 43)
        Me.PicItem.TabIndex = 15214
        Me.PicItem.TabStop = False
        Me.PicItem.Visible = False
        '
        'Pic1
        '
        Me.Pic1.Location = New System.Drawing.Point(27, 376)
        Me.Pic1.Name = "Pic1"
        Me.Pic1.Size = New System.Drawing.Size(51, 38)
        Me.Pic1.TabIndex = 15213
        Me.Pic1.TabStop = False
        Me.Pic1.Visible = False
        '
        'FramKind
        '
        Me.FramKind.Controls.Add(Me.Optkind4)
        Me.FramKind.Controls.Add(Me.OptKind3)
        Me.FramKind.Controls.Add(Me.OptKind2)
        Me.FramKind.Controls.Add(Me.OptKind1)
        Me.FramKind.Controls.Add(Me.OptKind0)
        Me.FramKind.Location = New System.Drawing.Point(356, 198)
        Me.FramKind.Margin = New System.Windows.Forms.Padding(0)
        Me.FramKind.Name = "FramKind"
        Me.FramKind.Padding = New System.Windows.Forms.Padding(0)
        Me.FramKind.Size = New System.Drawing.Size(89, 54)
        Me.FramKind.TabIndex = 15227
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
        'DGd2
        '
        Me.DGd2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGd2.Location = New System.Drawing.Point(303, 303)
        Me.DGd2.Name = "DGd2"
        Me.DGd2.RowTemplate.Height = 24
        Me.DGd2.Size = New System.Drawing.Size(82, 56)
        Me.DGd2.TabIndex = 15228
        Me.DGd2.Visible = False
        '
        'FrmMegaBom01
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(800, 450)
        Me.ControlBox = False
        Me.Controls.Add(Me.DGd2)
        Me.Controls.Add(Me.FramKind)
        Me.Controls.Add(Me.PicItem)
        Me.Controls.Add(Me.Pic1)
        Me.Controls.Add(Me.DGd1)
        Me.Controls.Add(Me.List1)
        Me.Name = "FrmMegaBom01"
        Me.Text = "FrmMegaBom01"
        CType(Me.DGd1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Pic1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FramKind.ResumeLayout(False)
        Me.FramKind.PerformLayout()
        CType(Me.DGd2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    ''' <summary>
    ''' WithEvents lets Handles clauses elsewhere in this partial class attach to these fields;
    ''' assigning a new object to a field moves its handlers to that object.
    ''' </summary>
    Friend WithEvents FontDialog1 As System.Windows.Forms.FontDialog
    Friend WithEvents PDialog1 As System.Windows.Forms.PrintDialog
    Friend WithEvents CDialog1 As System.Windows.Forms.ColorDialog
    Friend WithEvents SDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents FDialog1 As System.Windows.Forms.OpenFileDialog
    ''' <summary>
    ''' List1, DGd1, DGd2, PicItem, Pic1 and FramKind are the six controls added to the form. The
    ''' five dialogs above are created but never added to it.
    ''' </summary>
    Friend WithEvents List1 As System.Windows.Forms.ListBox
    Friend WithEvents DGd1 As System.Windows.Forms.DataGridView
    Friend WithEvents PicItem As System.Windows.Forms.PictureBox
    Friend WithEvents Pic1 As System.Windows.Forms.PictureBox
    Friend WithEvents FramKind As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' VB identifiers are not case-sensitive, so Optkind4 can also be written OptKind4 and still
    ''' refers to this field.
    ''' </summary>
    Friend WithEvents Optkind4 As System.Windows.Forms.RadioButton
    Friend WithEvents OptKind3 As System.Windows.Forms.RadioButton
    Friend WithEvents OptKind2 As System.Windows.Forms.RadioButton
    Friend WithEvents OptKind1 As System.Windows.Forms.RadioButton
    ''' <summary>
    ''' All five radio buttons have FramKind as their parent, so checking one of them clears the
    ''' others in the group automatically.
    ''' </summary>
    Friend WithEvents OptKind0 As System.Windows.Forms.RadioButton
    Friend WithEvents DGd2 As System.Windows.Forms.DataGridView
End Class
