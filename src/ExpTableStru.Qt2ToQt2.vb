Imports ADODB
Imports PELNEREX.ExpDBConfig
Imports PELNEREX.ExpDBConfig.clsDBConfig
Imports PELNEREX.ExpTableStruAccdbLocal
Imports PELNEREX.ExpTableStruAccdbNet
Imports PELNEREX.ExpDBConfig.clsSysDict
Imports PELNEREX.ExpIniFile
Imports PELNEREX.ExpSysFunc
Imports PELNEREX.ExpSysProc
Imports PELNEREX.LogFile
Imports PELNEREX.StackTrace
Imports PELNEREX.LogMessage
Imports PELNEREX.ExpTableStruMsg
Imports PELNEREX.ExpDBConfig.clsDDTableStru
Imports PELNEREX.ExpTableStruTxtLocal
Partial Module ExpTableStru

#Region "全宗内的相关表结构2> 全宗内的相关表结构"
#Region "全宗卷内文件目录2> 全宗卷内文件目录"
''* 函数名　　：Qt2ToQt2
''* 创建日期　：2012-09-07
Public Sub Qt2ToQt2()
End Sub

#End Region

#End Region

End Module
