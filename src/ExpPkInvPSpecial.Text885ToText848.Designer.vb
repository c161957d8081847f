Partial Class ExpPkInvPSpecial
    Inherits System.Windows.Forms.Form

    Friend WithEvents Text885 As System.Windows.Forms.TextBox
    Friend WithEvents Text883 As System.Windows.Forms.TextBox
    Friend WithEvents Text888 As System.Windows.Forms.TextBox
    Friend WithEvents Text882 As System.Windows.Forms.TextBox
    Friend WithEvents Text881 As System.Windows.Forms.TextBox
    Friend WithEvents Text880 As System.Windows.Forms.TextBox
    Friend WithEvents Text879 As System.Windows.Forms.TextBox
    Friend WithEvents Text878 As System.Windows.Forms.TextBox
    Friend WithEvents Text877 As System.Windows.Forms.TextBox
    Friend WithEvents Text876 As System.Windows.Forms.TextBox
    Friend WithEvents Text875 As System.Windows.Forms.TextBox
    Friend WithEvents Text874 As System.Windows.Forms.TextBox
    Friend WithEvents Text873 As System.Windows.Forms.TextBox
    Friend WithEvents Text872 As System.Windows.Forms.TextBox
    Friend WithEvents Text871 As System.Windows.Forms.TextBox
    Friend WithEvents Text870 As System.Windows.Forms.TextBox
    Friend WithEvents Text869 As System.Windows.Forms.TextBox
    Friend WithEvents Text868 As System.Windows.Forms.TextBox
    Friend WithEvents Text867 As System.Windows.Forms.TextBox
    Friend WithEvents Text866 As System.Windows.Forms.TextBox
    Friend WithEvents Text865 As System.Windows.Forms.TextBox
    Friend WithEvents Text864 As System.Windows.Forms.TextBox
    Friend WithEvents Text863 As System.Windows.Forms.TextBox
    Friend WithEvents Text862 As System.Windows.Forms.TextBox
    Friend WithEvents Text861 As System.Windows.Forms.TextBox
    Friend WithEvents Text860 As System.Windows.Forms.TextBox
    Friend WithEvents Text859 As System.Windows.Forms.TextBox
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
End Class
