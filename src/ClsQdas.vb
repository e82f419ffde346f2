''' <summary>
''' Pairs K2001 and K2002 string lists with a content list of strings, each created empty.
''' </summary>
Public Class ClsQdas
    Public Property Kfield As New K_Field
    Public Property Content As New List(Of String)
End Class
Public Class K_Field
    Public Property K2001 As New List(Of String)
    Public Property K2002 As New List(Of String)
End Class
