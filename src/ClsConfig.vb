''' <summary>
''' Holds a configuration as a header of string fields plus string key-value content; both
''' properties start as Nothing until assigned.
''' </summary>
Public Class ClsConfig
    Public Property Header As CfgHeader
    Public Property Content As Dictionary(Of String, String)
End Class
Public Class CfgHeader
    Public Property Stamp As String
    Public Property MrFile As String
    Public Property MrName As String
    Public Property MrRevNum As String
    Public Property MrSerNum As String
End Class
