Partial Class OldOrigin
    Inherits System.Windows.Forms.Form

    Friend WithEvents Text8104 As System.Windows.Forms.TextBox
    Friend WithEvents Text8103 As System.Windows.Forms.TextBox
    Friend WithEvents Text8102 As System.Windows.Forms.TextBox
    Friend WithEvents Text8100 As System.Windows.Forms.TextBox
    Friend WithEvents Text899 As System.Windows.Forms.TextBox
    Friend WithEvents Text897 As System.Windows.Forms.TextBox
    Friend WithEvents Text896 As System.Windows.Forms.TextBox
    Friend WithEvents Text8101 As System.Windows.Forms.TextBox
    Friend WithEvents Text898 As System.Windows.Forms.TextBox
    Friend WithEvents Text895 As System.Windows.Forms.TextBox
    Friend WithEvents Text894 As System.Windows.Forms.TextBox
    Friend WithEvents Text893 As System.Windows.Forms.TextBox
    Friend WithEvents Text892 As System.Windows.Forms.TextBox
    Friend WithEvents Text891 As System.Windows.Forms.TextBox
    Friend WithEvents Text890 As System.Windows.Forms.TextBox
    Friend WithEvents Text889 As System.Windows.Forms.TextBox
    Friend WithEvents Text887 As System.Windows.Forms.TextBox
    Friend WithEvents Text886 As System.Windows.Forms.TextBox
    Friend WithEvents Text884 As System.Windows.Forms.TextBox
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
End Class
