Imports LabTech.Interfaces

''' <summary>
''' Holds the license results that CheckLicense writes back through its ByRef parameters; Form1
''' later shows the date, the count and the expiry state.
''' </summary>
Public Class Form1
    Private myICC As IControlCenter
    Dim onoff As Integer = 0
    Dim Interval As String = "1"
    Dim LicenseCount As Integer = 0
    Dim LicenseUsed As Integer = 0
    Dim LicenseFree As Integer = 0
    Dim LicenseDate As String = ""
    Dim IsLicensed As Integer = 0
    Dim WeAreExpired As Boolean = False
    Private SquidLicense
    Public Sub New(ByVal objHost As IControlCenter)
        InitializeComponent()
        myICC = objHost
        SquidLicense = New SquidLicense(objHost)
    End Sub
    Private Sub View_Menu_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' CheckLicense fills the license fields before any label is set, and its return value is
        ' ignored.
        SquidLicense.CheckLicense(LicenseCount, LicenseUsed, LicenseFree, LicenseDate, WeAreExpired)

        Dim ParsedDate As DateTime
        ' A date such as "2030-01-15" is shown as "January 15, 2030"; text like "Expired" does not
        ' parse and is shown unchanged.
        If DateTime.TryParse(LicenseDate, ParsedDate) Then
            lbl_LicenseDate.Text = ParsedDate.ToString("MMMM dd, yyyy")
        Else
            lbl_LicenseDate.Text = LicenseDate
        End If
        lbl_licensecount.Text = String.Format("{0}", LicenseCount)
        lbl_PGUID.Text = PGUID

        ' The picture box shows the green image while the license is valid and the red one once it
        ' has expired.
        If WeAreExpired = False Then
            pbox_Expired.Image = My.Resources.green
        Else
            pbox_Expired.Image = My.Resources.red
        End If



    End Sub

End Class
