Partial Class OldOrigin
    Inherits System.Windows.Forms.Form

    Friend WithEvents Text866 As System.Windows.Forms.TextBox
    Friend WithEvents Text865 As System.Windows.Forms.TextBox
    Friend WithEvents Text864 As System.Windows.Forms.TextBox
    Friend WithEvents Text863 As System.Windows.Forms.TextBox
    Friend WithEvents Text862 As System.Windows.Forms.TextBox
    Friend WithEvents Text861 As System.Windows.Forms.TextBox
    Friend WithEvents Text859 As System.Windows.Forms.TextBox
    Friend WithEvents Text860 As System.Windows.Forms.TextBox
    Friend WithEvents Text858 As System.Windows.Forms.TextBox
    Friend WithEvents Text857 As System.Windows.Forms.TextBox
    Friend WithEvents Text856 As System.Windows.Forms.TextBox
    Friend WithEvents Text855 As System.Windows.Forms.TextBox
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
End Class
