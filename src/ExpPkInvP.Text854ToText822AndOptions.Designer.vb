Partial Class ExpPkInvP
    Inherits System.Windows.Forms.Form

    Friend WithEvents Text854 As System.Windows.Forms.TextBox
    Friend WithEvents Text853 As System.Windows.Forms.TextBox
    Friend WithEvents Text852 As System.Windows.Forms.TextBox
    Friend WithEvents Text851 As System.Windows.Forms.TextBox
    Friend WithEvents Text850 As System.Windows.Forms.TextBox
    Friend WithEvents Text849 As System.Windows.Forms.TextBox
    Friend WithEvents Text848 As System.Windows.Forms.TextBox
    Friend WithEvents Text847 As System.Windows.Forms.TextBox
    Friend WithEvents Text846 As System.Windows.Forms.TextBox
    Friend WithEvents Text845 As System.Windows.Forms.TextBox
    Friend WithEvents Text844 As System.Windows.Forms.TextBox
    Friend WithEvents Text843 As System.Windows.Forms.TextBox
    Friend WithEvents Text842 As System.Windows.Forms.TextBox
    Friend WithEvents Text841 As System.Windows.Forms.TextBox
    Friend WithEvents Text840 As System.Windows.Forms.TextBox
    Friend WithEvents Text839 As System.Windows.Forms.TextBox
    Friend WithEvents Text838 As System.Windows.Forms.TextBox
    Friend WithEvents Text837 As System.Windows.Forms.TextBox
    Friend WithEvents Text833 As System.Windows.Forms.TextBox
    Friend WithEvents Text836 As System.Windows.Forms.TextBox
    Friend WithEvents Text835 As System.Windows.Forms.TextBox
    Friend WithEvents Text834 As System.Windows.Forms.TextBox
    Friend WithEvents Text832 As System.Windows.Forms.TextBox
    Friend WithEvents Text831 As System.Windows.Forms.TextBox
    Friend WithEvents Text830 As System.Windows.Forms.TextBox
    Friend WithEvents Text829 As System.Windows.Forms.TextBox
    Friend WithEvents Text828 As System.Windows.Forms.TextBox
    Friend WithEvents Text827 As System.Windows.Forms.TextBox
    Friend WithEvents Text826 As System.Windows.Forms.TextBox
    Friend WithEvents Text825 As System.Windows.Forms.TextBox
    Friend WithEvents Text824 As System.Windows.Forms.TextBox
    Friend WithEvents Text823 As System.Windows.Forms.TextBox
    Friend WithEvents Text822 As System.Windows.Forms.TextBox
    Friend WithEvents CmdSameNo1 As System.Windows.Forms.Button
    Friend WithEvents CmdSameNo0 As System.Windows.Forms.Button
    Friend WithEvents FramDes As System.Windows.Forms.GroupBox
    Friend WithEvents OptDes3 As System.Windows.Forms.RadioButton
    Friend WithEvents OptDes2 As System.Windows.Forms.RadioButton
    Friend WithEvents OptDes1 As System.Windows.Forms.RadioButton
    Friend WithEvents OptDes0 As System.Windows.Forms.RadioButton
    Friend WithEvents Cmd23 As System.Windows.Forms.Button
    Friend WithEvents Cmd22 As System.Windows.Forms.Button
    Friend WithEvents Cmd21 As System.Windows.Forms.Button
End Class
