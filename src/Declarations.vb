Module Declarations

    ''' <summary>
    ''' Empty until assigned elsewhere.
    ''' </summary>
    Public ConfigPath As String = ""

    Public Argumente As String
    Public MrFileName As String
    Public MrPartName As String
    Public MrRevNumber As String
    Public MrSerNumber As String

    Public ConfigFile As String
    Public ConfigFileDefault As String
    ''' <summary>
    ''' Default stamp field key, used until another value is assigned.
    ''' </summary>
    Public Stempel As String = "K2001"

    Public QdasFile As String

    Public SilentMode As Boolean

    Public sArg() As String

    Public UILang As String = ""
    Public ImportFile As String = ""
    Public LangFile As String = ""

    Public LogPath As String
    Public LogFile As String
    ''' <summary>
    ''' Built once, when the module is first used; GetError.D uses it as the message box title and in
    ''' every log line.
    ''' </summary>
    Public AppInfo As String = Application.ProductName & " " & Application.ProductVersion

    Public Cfg As ClsConfig
    Public Qds As ClsQdas

End Module
