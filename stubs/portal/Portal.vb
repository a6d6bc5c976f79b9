' Stand-in for the online portal (geocoder, address upload and delete, key check) and the update
' server, answering on this machine what the program's fixed URLs ask; hosts.sh points their hosts
' here. Start: mono portal.exe <folder of the offered build> [port, 80 if not given]
' It also answers HTTPS on port 443 with the certificate hosts.sh makes.
' The offered folder holds the new build as garnonex.exe and its version in version.txt.
Imports System.Globalization
Imports System.Net
Imports System.Text
Imports System.Web

Module Portal
    Private ReadOnly addresses As New Dictionary(Of String, List(Of String))
    Private gazetteer As String()()
    Private offered As String

    Sub Main(ByVal args As String())
        offered = If(args.Length > 0, args(0), ".")
        Dim port As String = If(args.Length > 1, args(1), "80")
        ' country;city;postcode;street;house number;latitude;longitude
        gazetteer = (From line In File.ReadAllLines(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "gazetteer.csv"))
                     Where line.Length > 0 Select line.Split(";"c)).ToArray()
        Dim listener As New HttpListener()
        listener.Prefixes.Add("http://*:" & port & "/")
        listener.Prefixes.Add("https://*:443/")
        listener.Start()
        Console.WriteLine("portal stand-in on port " & port & ", offering " & offered)
        Do
            Dim context As HttpListenerContext = listener.GetContext()
            Try
                Answer(context)
            Catch ex As Exception
                Console.WriteLine(ex)
                context.Response.StatusCode = 500
            End Try
            context.Response.Close()
        Loop
    End Sub

    Private Sub Answer(ByVal context As HttpListenerContext)
        Dim raw As String = context.Request.RawUrl
        ' The program encodes its values in the Windows code page (tools.enc).
        Dim query = HttpUtility.ParseQueryString(If(raw.Contains("?"), raw.Substring(raw.IndexOf("?") + 1), ""), Encoding.GetEncoding(1252))
        Console.WriteLine(context.Request.Url.AbsolutePath & " " & query.ToString())
        Dim asked As String = context.Request.Url.AbsolutePath.ToLowerInvariant()
        ' As a server that takes keys and hands out builds would, it answers all but the version
        ' check only over HTTPS.
        If Not context.Request.IsSecureConnection AndAlso asked <> "/geocoder/version.asp" Then
            context.Response.StatusCode = 403
            Return
        End If
        Select Case asked
            Case "/geocoder/version.asp"
                Send(context, OfferedFile("version.txt"), Function(name) Encoding.UTF8.GetBytes("version=" & File.ReadAllText(name).Trim() & ";"))
            Case "/gprs/internal/garnonex/bin/garnonex.ex$"
                Send(context, OfferedFile("garnonex.exe"), AddressOf File.ReadAllBytes)
            Case "/rti/get_geocode.asp"
                Send(context, Geocode(query("street"), query("number"), query("zip"), query("city"), query("country")))
            Case "/rti/set_geocode_address.asp"
                If Not addresses.ContainsKey(query("company")) Then addresses(query("company")) = New List(Of String)
                addresses(query("company")).Add(query.ToString())
                Send(context, "SUCCESSFUL")
            Case "/rti/set_geocode_address_delete.asp"
                addresses.Remove(query("company"))
                Send(context, "SUCCESSFUL")
            Case "/rti/check_firm_import_keys.asp"
                ' The portal's key check stays in force: this stand-in knows no valid key.
                Send(context, "INVALID")
            Case Else
                context.Response.StatusCode = 404
        End Select
    End Sub

    Private Function OfferedFile(ByVal name As String) As String
        Return Path.Combine(offered, name)
    End Function

    Private Sub Send(ByVal context As HttpListenerContext, ByVal name As String, ByVal content As Func(Of String, Byte()))
        If File.Exists(name) Then
            Dim bytes As Byte() = content(name)
            context.Response.OutputStream.Write(bytes, 0, bytes.Length)
        Else
            context.Response.StatusCode = 404
        End If
    End Sub

    Private Sub Send(ByVal context As HttpListenerContext, ByVal text As String)
        context.Response.ContentType = "text/plain; charset=utf-8"
        Dim bytes As Byte() = Encoding.UTF8.GetBytes(text)
        context.Response.OutputStream.Write(bytes, 0, bytes.Length)
    End Sub

    ''' <summary>
    ''' The first character tells the result: 1 not found, 2 exact, 3 near (the street is there,
    ''' the nearest number is answered), 4 several places fit. Then each candidate between "~":
    ''' x_merc|y_merc|x_dec|y_dec|land|ort|plz|strasse|hausnummer.
    ''' </summary>
    Private Function Geocode(ByVal street As String, ByVal number As String, ByVal zip As String, ByVal city As String, ByVal country As String) As String
        Dim fits = gazetteer.Where(Function(row) Same(row(3), street) AndAlso (country = "" OrElse Same(row(0), country)) AndAlso
                                       ((zip = "" AndAlso city = "") OrElse Same(row(2), zip) OrElse Same(row(1), city))).ToList()
        If fits.Count = 0 Then Return "1~"
        Dim chosen = (From place In fits.GroupBy(Function(row) row(2) & row(1))
                      Select place.OrderBy(Function(row) If(Same(row(4), number), -1, Math.Abs(HouseNumber(row(4)) - HouseNumber(number)))).First()).ToList()
        Dim code As String = If(chosen.Count > 1, "4", If(Same(chosen(0)(4), number), "2", "3"))
        Return code & "~" & String.Join("~", chosen.Select(AddressOf Candidate)) & "~"
    End Function

    Private Function Same(ByVal a As String, ByVal b As String) As Boolean
        Return String.Equals(a.Trim(), If(b, "").Trim(), StringComparison.OrdinalIgnoreCase)
    End Function

    Private Function HouseNumber(ByVal text As String) As Integer
        Dim digits As String = New String(If(text, "").TakeWhile(AddressOf Char.IsDigit).ToArray())
        Return If(digits = "", 0, Integer.Parse(digits))
    End Function

    ''' <summary>
    ''' Mercator values are whole metres on a sphere of the WGS 84 equator radius.
    ''' </summary>
    Private Function Candidate(ByVal row As String()) As String
        Const radius As Double = 6378137
        Dim lat As Double = Double.Parse(row(5), CultureInfo.InvariantCulture)
        Dim lon As Double = Double.Parse(row(6), CultureInfo.InvariantCulture)
        Dim northing As Long = CLng(Math.Round(radius * Math.Log(Math.Tan(Math.PI / 4 + lat * Math.PI / 360))))
        Dim easting As Long = CLng(Math.Round(radius * lon * Math.PI / 180))
        Return String.Join("|", northing, easting, row(5), row(6), row(0), row(1), row(2), row(3), row(4))
    End Function
End Module
