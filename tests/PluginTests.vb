Imports System.IO
Imports System.Net
Imports System.Threading.Tasks
Imports IxsaLor
Imports Xunit
Imports Host = ControlCenter.ControlCenter

' One class, so that the tests share the licence server's port, the settings and the console one at a time.
Public Class PluginTests
    ' Runs the action with the licence server stand-in up, and gives back the client line that it received.
    Private Shared Function WithLicenseServer(action As Action) As String
        ' The Using block disposes the listener even when an assertion fails, so the fixed port is
        ' free again for the next test.
        Using listener As New HttpListener()
            listener.Prefixes.Add(LicenseServer.Address)
            listener.Start()
            ' Serve blocks in GetContext, so it runs on a pool thread while the action runs on the
            ' test thread, and it answers exactly one request.
            Dim received = Task.Run(Function() LicenseServer.Serve(listener))
            ' The setting is assigned before the action runs, and it stays assigned after this
            ' call returns.
            Global.IxsaLor.My.MySettings.Default("LicenseServer") = LicenseServer.Address & "api/api.php"
            action()
            ' If no request arrives within ten seconds, the test fails instead of hanging; after a
            ' successful Wait, Result holds the decoded client line.
            Assert.True(received.Wait(10000), "the licence server got no request")
            Return received.Result
        End Using
    End Function

    ' Runs the action and gives back what it wrote to the console, where the host stand-in logs.
    Private Shared Function Logged(action As Action) As String
        ' The original writer is restored in Finally, so a throwing action does not leave later
        ' output going into this StringWriter.
        Dim console = System.Console.Out
        Dim log As New StringWriter()
        System.Console.SetOut(log)
        Try
            action()
        Finally
            System.Console.SetOut(console)
        End Try
        Return log.ToString()
    End Function

    Private Shared Function CheckLicense() As (Count As Integer, LicenseDate As String, Expired As Boolean)
        ' The count starts at -1, so a result of 0 shows that CheckLicense set it.
        Dim count = -1, used = 0, free = 0, licenseDate = "", expired = False
        ' A host built with no paths loads no plug-ins, and the used and free values are
        ' discarded.
        Call New SquidLicense(New Host({})).CheckLicense(count, used, free, licenseDate, expired)
        Return (count, licenseDate, expired)
    End Function

    <Fact>
    Public Sub HostLoadsThePluginAndItsMenuOpensTheLicenceView()
        ' Loading only the plug-in's own assembly gives exactly one menu item, which Single
        ' checks.
        Dim host As New Host({GetType(Form1).Assembly.Location})
        Dim item = host.Menu.MenuItems.Cast(Of MenuItem)().Single()
        Assert.Equal("The Plugins name", item.Text)
        WithLicenseServer(AddressOf item.PerformClick)
        ' Closing the form keeps it out of OpenForms, where a leftover Form1 would fail the Single
        ' call in later tests.
        Application.OpenForms.OfType(Of Form1)().Single().Close()
    End Sub

    <Fact>
    Public Sub LicenceViewShowsTheRefusedLicence()
        Using view As New Form1(New Host({}))
            WithLicenseServer(AddressOf view.Show)
            Assert.Equal("Expired", view.Controls("lbl_LicenseDate").Text)
            Assert.Equal("0", view.Controls("lbl_licensecount").Text)
            Assert.Equal("Place GUID here", view.Controls("lbl_PGUID").Text)
            Dim picture = CType(CType(view.Controls("pbox_Expired"), PictureBox).Image, Bitmap)
            ' The images are compared by one pixel, because the view's Image and the resource are
            ' different Bitmap objects.
            Assert.Equal(Global.IxsaLor.My.Resources.red.GetPixel(0, 0), picture.GetPixel(0, 0))
        End Using
    End Sub

    <Fact>
    Public Sub CheckLicenseSendsTheDatabaseLineAndTheServerRefuses()
        Dim result As (Count As Integer, LicenseDate As String, Expired As Boolean) = Nothing
        Dim line As String = Nothing
        ' Logged wraps WithLicenseServer, so the console capture covers the whole request.
        Dim log = Logged(Sub() line = WithLicenseServer(Sub() result = CheckLicense()))
        Assert.Equal(("Expired", 0, True), (result.LicenseDate, result.Count, result.Expired))
        Assert.Contains("Verifying License mode", log)
        ' The fields are joined with double bars, and the first one is the same GUID placeholder
        ' that the view shows.
        Assert.Equal("Place GUID here||Acme Support||1 Main Street||Springfield||IL||62701||2175550100||The Plugins License name||rmm.acme.test||2||2||3||1.0.0.1", line)
    End Sub

    <Fact>
    Public Sub CheckLicenseWithNoServerEndsExpired()
        Global.IxsaLor.My.MySettings.Default("LicenseServer") = "http://127.0.0.1:9/api/api.php" ' nothing listens there
        Dim result As (Count As Integer, LicenseDate As String, Expired As Boolean) = Nothing
        Dim log = Logged(Sub() result = CheckLicense())
        Assert.Equal(("Expired", 0, True), (result.LicenseDate, result.Count, result.Expired))
        ' A failed request ends with the same values as a refused licence, and only the log tells
        ' the two apart.
        Assert.Contains("(Request Failed)", log)
    End Sub
End Class
