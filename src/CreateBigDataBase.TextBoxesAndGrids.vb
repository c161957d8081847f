' Declares, as one part of the form class, the control fields the form works with: text boxes,
' buttons, two check boxes, two data grids and three group boxes. Each field is declared
' WithEvents, so any method in the class that names one in a Handles clause is attached when a
' control is assigned to that field. It is detached when the field is reassigned or set to
' Nothing. No control is created here, so each field holds Nothing until code assigns it. Friend
' access lets other code in the same assembly reach these controls directly.
Partial Public Class CreateBigDataBase
    Inherits System.Windows.Forms.Form

    Friend WithEvents TxtCnty As System.Windows.Forms.TextBox
    Friend WithEvents CmdSave As System.Windows.Forms.Button
    Friend WithEvents CmdReturn0 As System.Windows.Forms.Button
    Friend WithEvents CmdJalrinex As System.Windows.Forms.Button
    Friend WithEvents CmdPrtA As System.Windows.Forms.Button
    Friend WithEvents CmdPrt As System.Windows.Forms.Button
    Friend WithEvents CmdPict As System.Windows.Forms.Button
    Friend WithEvents CmdOdQtSt0 As System.Windows.Forms.Button
    Friend WithEvents CmdItmCsRec As System.Windows.Forms.Button
    Friend WithEvents CmdHiLowRtn As System.Windows.Forms.Button
    Friend WithEvents CmdEnd As System.Windows.Forms.Button
    Friend WithEvents ChkToDes As System.Windows.Forms.CheckBox
    Friend WithEvents ChkToDbs As System.Windows.Forms.CheckBox
    Friend WithEvents Text85 As System.Windows.Forms.TextBox
    Friend WithEvents Text84 As System.Windows.Forms.TextBox
    Friend WithEvents Text83 As System.Windows.Forms.TextBox
    Friend WithEvents Text82 As System.Windows.Forms.TextBox
    Friend WithEvents Text81 As System.Windows.Forms.TextBox
    Friend WithEvents Text80 As System.Windows.Forms.TextBox
    Friend WithEvents Text720 As System.Windows.Forms.TextBox
    Friend WithEvents Text719 As System.Windows.Forms.TextBox
    Friend WithEvents Text718 As System.Windows.Forms.TextBox
    Friend WithEvents Text717 As System.Windows.Forms.TextBox
    Friend WithEvents Text716 As System.Windows.Forms.TextBox
    Friend WithEvents Text715 As System.Windows.Forms.TextBox
    Friend WithEvents Text714 As System.Windows.Forms.TextBox
    Friend WithEvents Text713 As System.Windows.Forms.TextBox
    Friend WithEvents Text712 As System.Windows.Forms.TextBox
    Friend WithEvents Text711 As System.Windows.Forms.TextBox
    Friend WithEvents Text710 As System.Windows.Forms.TextBox
    Friend WithEvents Text79 As System.Windows.Forms.TextBox
    Friend WithEvents Text78 As System.Windows.Forms.TextBox
    Friend WithEvents Text77 As System.Windows.Forms.TextBox
    Friend WithEvents Text76 As System.Windows.Forms.TextBox
    Friend WithEvents Text75 As System.Windows.Forms.TextBox
    Friend WithEvents Text74 As System.Windows.Forms.TextBox
    Friend WithEvents Text73 As System.Windows.Forms.TextBox
    Friend WithEvents Text72 As System.Windows.Forms.TextBox
    Friend WithEvents Text71 As System.Windows.Forms.TextBox
    Friend WithEvents Text70 As System.Windows.Forms.TextBox
    Friend WithEvents Text610 As System.Windows.Forms.TextBox
    Friend WithEvents Text69 As System.Windows.Forms.TextBox
    Friend WithEvents Text68 As System.Windows.Forms.TextBox
    Friend WithEvents Text67 As System.Windows.Forms.TextBox
    Friend WithEvents Text66 As System.Windows.Forms.TextBox
    Friend WithEvents Text65 As System.Windows.Forms.TextBox
    Friend WithEvents Text64 As System.Windows.Forms.TextBox
    Friend WithEvents Text63 As System.Windows.Forms.TextBox
    Friend WithEvents Text62 As System.Windows.Forms.TextBox
    Friend WithEvents Text61 As System.Windows.Forms.TextBox
    Friend WithEvents Text60 As System.Windows.Forms.TextBox
    Friend WithEvents Text520 As System.Windows.Forms.TextBox
    Friend WithEvents Text518 As System.Windows.Forms.TextBox
    Friend WithEvents Text519 As System.Windows.Forms.TextBox
    Friend WithEvents Text517 As System.Windows.Forms.TextBox
    Friend WithEvents Text516 As System.Windows.Forms.TextBox
    Friend WithEvents Text515 As System.Windows.Forms.TextBox
    Friend WithEvents Text514 As System.Windows.Forms.TextBox
    Friend WithEvents Text513 As System.Windows.Forms.TextBox
    Friend WithEvents Text512 As System.Windows.Forms.TextBox
    Friend WithEvents Text511 As System.Windows.Forms.TextBox
    Friend WithEvents Text510 As System.Windows.Forms.TextBox
    Friend WithEvents Text59 As System.Windows.Forms.TextBox
    Friend WithEvents Text58 As System.Windows.Forms.TextBox
    Friend WithEvents Text57 As System.Windows.Forms.TextBox
    Friend WithEvents Text56 As System.Windows.Forms.TextBox
    Friend WithEvents Text55 As System.Windows.Forms.TextBox
    Friend WithEvents Text54 As System.Windows.Forms.TextBox
    Friend WithEvents Text53 As System.Windows.Forms.TextBox
    Friend WithEvents Text52 As System.Windows.Forms.TextBox
    Friend WithEvents Text51 As System.Windows.Forms.TextBox
    Friend WithEvents Text50 As System.Windows.Forms.TextBox
    Friend WithEvents Text12 As System.Windows.Forms.TextBox
    Friend WithEvents Text11 As System.Windows.Forms.TextBox
    Friend WithEvents Text10 As System.Windows.Forms.TextBox
    Friend WithEvents DGd9 As System.Windows.Forms.DataGridView
    Friend WithEvents DGd1 As System.Windows.Forms.DataGridView
    Friend WithEvents FrameStdPk As System.Windows.Forms.GroupBox
    Friend WithEvents FrameDelivery As System.Windows.Forms.GroupBox
    Friend WithEvents CmdItemType As System.Windows.Forms.Button
    Friend WithEvents CmdMea1 As System.Windows.Forms.Button
    Friend WithEvents FrameItemType As System.Windows.Forms.GroupBox
    Friend WithEvents CmdMea0 As System.Windows.Forms.Button
End Class
