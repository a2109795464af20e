'The licence values. The code that filled them is not in the sources and nothing writes them
'anew: they keep their type's defaults, so a plain start runs at licence level 0.
Module MysqlConn
    Public MainProgLic As Integer
    Public OpenDate As Date
    Public RD_name As String
    Public Client_Reg_Name As String
    Public Cli_sn As String
    Public Maintitletxt As String
    Public fawrySms As Boolean
End Module
