' Stand-in for the licence server, which can't be had: it prints each request's client line and refuses every licence.
Public Module LicenseServer
    Public Const Address As String = "http://127.0.0.1:8765/"

    Sub Main()
        Dim listener As New HttpListener()
        listener.Prefixes.Add(Address)
        listener.Start()
        Console.WriteLine("Licence server stand-in on {0}, refusing every licence", Address)
        Do
            Console.WriteLine(Serve(listener))
        Loop
    End Sub

    ' Answers one request with the Base64 of "0||Never||0" and gives back its decoded LICENSECHECK line.
    Public Function Serve(listener As HttpListener) As String
        Dim context = listener.GetContext()
        Dim line = Encoding.ASCII.GetString(Convert.FromBase64String(context.Request.QueryString("LICENSECHECK").Replace(" ", "+")))
        Dim reply = Encoding.ASCII.GetBytes(Convert.ToBase64String(Encoding.ASCII.GetBytes("0||Never||0")))
        context.Response.OutputStream.Write(reply, 0, reply.Length)
        context.Response.Close()
        Return line
    End Function
End Module
