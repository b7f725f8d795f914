Imports LabTech.Interfaces
Imports System.IO
Imports System.Net
Imports System.Text

''' <summary>
''' Builds a summary of the host's client and config data, sends it Base64-encoded to the license
''' server, and reports the decoded reply through CheckLicense's ByRef parameters.
''' </summary>
Public Class SquidLicense
    Dim MYICC
    Dim UserDataEncoded As String = ""
    Dim IsLicensed As Integer = 0
    Dim CHLCDate As DateTime
    Public Sub New(ByVal objClient As IControlCenter)
        MYICC = objClient
    End Sub
    ''' <summary>
    ''' Results come only through the ByRef parameters, and the function returns Nothing on every
    ''' path; LicenseUsed and LicenseFree are never assigned, and an empty reply leaves the other
    ''' outputs unchanged.
    ''' </summary>
    Public Function CheckLicense(ByRef LicenseCount As Integer, ByRef LicenseUsed As Integer, ByRef LicenseFree As Integer, ByRef LicenseDate As String, ByRef WeAreExpired As Boolean)
        Dim Today As DateTime = DateTime.Now
        ' Both queries are read at Rows(0), so each table must return at least one row.
        Dim LabtechinfoTB As DataSet = MYICC.GetDataSet("SELECT *  FROM `Clients` WHERE ClientID = 1")
        Dim LabtechconfgTB As DataSet = MYICC.GetDataSet("SELECT *  FROM `Config`")
        Dim Company As String = ""
        Dim Address1 As String = ""
        Dim City As String = ""
        Dim Stateadv As String = ""
        Dim Zipadv As String = ""
        Dim Phoneadv As String = ""
        Dim Contactadv As String = ""
        Dim RedirHostName As String = ""
        Dim Agents As String = MYICC.GetSQL("SELECT Count(*)  FROM `Computers`")
        Dim Locations As String = MYICC.GetSQL("SELECT Count(*)  FROM `Locations`")
        Dim Clients As String = MYICC.GetSQL("SELECT Count(*)  FROM `Clients`")
        ' These placeholders are sent whenever the ClientID check below fails, and Company then
        ' stays empty.
        Address1 = "None"
        City = "None"
        Stateadv = "None"
        Zipadv = "00000"
        Phoneadv = "0000000000"
        RedirHostName = "None"
        If LabtechinfoTB.Tables(0).Rows(0).Item("ClientID") = 1 Then
            ' Appending "" turns a DBNull column into an empty string.
            Company = LabtechinfoTB.Tables(0).Rows(0).Item("Company") & ""
            Address1 = LabtechinfoTB.Tables(0).Rows(0).Item("Address1") & ""
            City = LabtechinfoTB.Tables(0).Rows(0).Item("City") & ""
            Stateadv = LabtechinfoTB.Tables(0).Rows(0).Item("State") & ""
            Zipadv = LabtechinfoTB.Tables(0).Rows(0).Item("Zip") & ""
            Phoneadv = LabtechinfoTB.Tables(0).Rows(0).Item("Phone") & ""
        End If
        ' RedirHostName keeps "None" unless this comparison succeeds.
        If LabtechconfgTB.Tables(0).Rows(0).Item("License") <> Nothing Then
            RedirHostName = LabtechconfgTB.Tables(0).Rows(0).Item("RedirHostName")
        End If
        ' The server receives the fields in this fixed order, joined by "||".
        Dim ClientInfoEncoded As String = PGUID & "||" & Company & "||" & Address1 & "||" & City & "||" & Stateadv & "||" & Zipadv & "||" & Phoneadv & "||" & LTLicense & "||" & RedirHostName & "||" & Clients & "||" & Locations & "||" & Agents & "||" & ScriptVersion
        ' The text is encoded as ASCII, so any non-ASCII character is sent as "?".
        UserDataEncoded = ToBase64(ClientInfoEncoded)
        Dim IsLicensedCheck As String = ""
        Dim LicenseCountX = "0"
        Dim Datatoreturn As String = ""
        Try
            ' The encoded summary travels in the LICENSECHECK query value of a plain GET request.
            Dim request As WebRequest = WebRequest.Create(My.Settings.LicenseServer & "?LICENSECHECK=" & UserDataEncoded)
            Dim response As WebResponse = request.GetResponse()
            ' Get the stream containing content returned by the server.
            Dim dataStream As Stream = response.GetResponseStream()
            ' Open the stream using a StreamReader for easy access.
            Dim reader As New StreamReader(dataStream)

            ' Read the content.
            Dim responseFromServer As String = reader.ReadToEnd()
            ' Clean up the streams.
            reader.Close()
            response.Close()
            ' The reply must itself be Base64; a decoding error is handled by the Catch below.
            Datatoreturn = FromBase64(responseFromServer)
        Catch ex As Exception
            ' Any failure marks the license expired, and because Datatoreturn stays empty the "No
            ' Data" message is logged as well.
            LicenseDate = "Expired"
            LicenseCount = 0
            WeAreExpired = True
            MYICC.LogMessage(String.Format("{0} - Getting License failure has happened (Request Failed)", LTLicense), LTLicense)
        End Try
        If Datatoreturn <> "" Then
            MYICC.LogMessage(String.Format("{0} - Verifying License mode", LTLicense), LTLicense)
            ' The reply is split into at most three parts, so "25||2030-01-15||yes||x" gives "25",
            ' "2030-01-15" and "yes||x"; it needs at least two separators, or reading Data(1) or
            ' Data(2) throws.
            Dim Data() As String = Strings.Split(Datatoreturn, "||", 3)
            IsLicensed = 1
            WeAreExpired = False
            LicenseCountX = Data(0).ToString & ""
            LicenseDate = Data(1).ToString & ""
            IsLicensedCheck = Data(2).ToString & ""
            ' A date containing "Never", or an empty date, counts as expired.
            If LicenseDate.Contains("Never") Or LicenseDate = "" Then
                LicenseDate = "Expired"
                LicenseCount = 0
                WeAreExpired = True
            Else
                ' DateTime.Parse and Int32.Parse run outside the Try, so malformed text throws to
                ' the caller.
                CHLCDate = DateTime.Parse(LicenseDate)
                'LabTech Client License Date
                LicenseCount = Int32.Parse(LicenseCountX)
                ' "2030-01-15" parses to midnight, so the license already counts as expired at any
                ' time on January 15 after 00:00.
                If Today > CHLCDate Then
                    LicenseCount = 0
                    LicenseDate = "Expired"
                    WeAreExpired = True
                End If
            End If
        Else
            MYICC.LogMessage(String.Format("{0} - Getting License failure has happened (No Data)", LTLicense), LTLicense)
            Return Nothing
        End If
        Return Nothing
    End Function
    ''' <summary>
    ''' Turns "AB" into the bytes 65 and 66, which become "QUI=".
    ''' </summary>
    Function ToBase64(ByVal stringToEncode As String) As String
        Dim encoded_bytes As Byte()
        encoded_bytes = System.Text.ASCIIEncoding.ASCII.GetBytes(stringToEncode)
        Return System.Convert.ToBase64String(encoded_bytes)
    End Function
    ''' <summary>
    ''' Reverses ToBase64 and throws a FormatException when the input is not valid Base64.
    ''' </summary>
    Function FromBase64(ByVal stringToDecode As String) As String
        Dim decoded_bytes As Byte()
        decoded_bytes = System.Convert.FromBase64String(stringToDecode)
        Return System.Text.ASCIIEncoding.ASCII.GetString(decoded_bytes)
    End Function
End Class
