Module Globals
    Public Const mVersion As Double = 1.0 ' The exact version number
    Public Const mAuthor As String = "The Author of Plugin"                               ' The Author's Name
    Public Const PluginName As String = "The Plugins name"                          ' The Name of the Plugin
    Public Const LTLicense As String = "The Plugins License name"
    Public Const PGUID As String = "Place GUID here"
    Public Const curVersion As String = "1.0.0.1"
    Public Const ScriptVersion As String = "1.0.0.1"
End Module
