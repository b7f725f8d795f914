Imports LabTech.Interfaces

' The start class that the host loads: its menu item opens the licence view.
Public Class Plugin
    Implements IPlugin
    Public ReadOnly Property Name As String = PluginName Implements IPlugin.Name
    Public ReadOnly Property Version As Double = mVersion Implements IPlugin.Version
    Public ReadOnly Property Author As String = mAuthor Implements IPlugin.Author

    Public Function CreateMainMenu(host As IControlCenter) As MenuItem Implements IPlugin.CreateMainMenu
        Return New MenuItem(PluginName, Sub() Call New Form1(host).Show())
    End Function
End Class
