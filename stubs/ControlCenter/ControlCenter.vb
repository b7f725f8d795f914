' Stand-in for the host program (the control center), which can't be had: a window with a menu bar
' that loads the plug-ins named on its command line, runs their SQL on MariaDB and logs to its console.
Imports System.Configuration
Imports System.Reflection
Imports LabTech.Interfaces
Imports MySqlConnector

Public Class ControlCenter
    Inherits Form
    Implements IControlCenter

    Public Shared Sub Main(pluginPaths As String())
        Application.Run(New ControlCenter(pluginPaths))
    End Sub

    Public Sub New(pluginPaths As String())
        Text = "Control Center"
        Menu = New MainMenu()
        For Each path In pluginPaths
            ' A plug-in's own dependencies lie beside it.
            Dim folder = IO.Path.GetDirectoryName(IO.Path.GetFullPath(path))
            AddHandler AppDomain.CurrentDomain.AssemblyResolve,
                Function(sender, e)
                    Dim file = IO.Path.Combine(folder, New AssemblyName(e.Name).Name & ".dll")
                    Return If(IO.File.Exists(file), Assembly.LoadFrom(file), Nothing)
                End Function
            For Each type In Assembly.LoadFrom(path).GetExportedTypes()
                If type.IsClass AndAlso GetType(IPlugin).IsAssignableFrom(type) Then
                    Dim plugin = CType(Activator.CreateInstance(type), IPlugin)
                    Console.WriteLine("Loaded {0} {1} by {2}", plugin.Name, plugin.Version, plugin.Author)
                    Menu.MenuItems.Add(plugin.CreateMainMenu(Me))
                End If
            Next
        Next
    End Sub

    Private Function Connect() As MySqlConnection
        Return New MySqlConnection(ConfigurationManager.ConnectionStrings("LabTech").ConnectionString)
    End Function

    Public Function GetDataSet(sql As String) As DataSet Implements IControlCenter.GetDataSet
        Dim result As New DataSet()
        Using connection = Connect()
            Call New MySqlDataAdapter(sql, connection).Fill(result)
        End Using
        Return result
    End Function

    Public Function GetSQL(sql As String) As String Implements IControlCenter.GetSQL
        Using connection = Connect()
            connection.Open()
            Return Convert.ToString(New MySqlCommand(sql, connection).ExecuteScalar())
        End Using
    End Function

    Public Sub LogMessage(message As String, source As String) Implements IControlCenter.LogMessage
        Console.WriteLine("[{0}] {1}", source, message)
    End Sub
End Class
