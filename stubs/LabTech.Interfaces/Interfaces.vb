' Stand-in for the host's interface assembly, which can't be had: only the members that the plug-in and the host stand-in call.
Public Interface IControlCenter
    Function GetDataSet(sql As String) As DataSet
    ' The first column of the first row, as text.
    Function GetSQL(sql As String) As String
    Sub LogMessage(message As String, source As String)
End Interface

Public Interface IPlugin
    ReadOnly Property Name As String
    ReadOnly Property Version As Double
    ReadOnly Property Author As String
    Function CreateMainMenu(host As IControlCenter) As MenuItem
End Interface
