''' <summary>
''' STAND-IN, not part of the program: plays the IP phones, a device these machines don't have.
''' Reads phones.txt beside it (one phone a line: loopback address, MAC address, host name, DN,
''' app load ID, boot load ID, serial number, model number, switch name, switch IP, switch port,
''' port speed) and answers GET /DeviceInformationX and GET /PortInformationX on port 80 of each
''' phone's address with those values under the tags the program reads. Any other path gets 404.
''' Runs until stopped.
''' </summary>
Module StandInPhones

    Sub Main(ByVal args() As String)
        Dim sDataFile As String = If(args.Length > 0, args(0), IO.Path.Combine(AppContext.BaseDirectory, "phones.txt"))
        Dim dPhones As New Dictionary(Of String, String())
        Dim listener As New Net.HttpListener

        For Each sLine As String In IO.File.ReadAllLines(sDataFile)
            If sLine.Trim() = "" Then Continue For
            Dim sFields() As String = sLine.Split(","c)
            dPhones(sFields(0).Trim()) = sFields
            listener.Prefixes.Add("http://" & sFields(0).Trim() & ":80/")
        Next
        listener.Start()
        Console.WriteLine("Stand-in phones answering on " & String.Join(", ", dPhones.Keys))

        Do
            Dim context As Net.HttpListenerContext = listener.GetContext()
            Dim sFields() As String = Nothing
            Dim sPage As String = Nothing
            dPhones.TryGetValue(context.Request.LocalEndPoint.Address.ToString(), sFields)
            If sFields IsNot Nothing Then sPage = GetPage(context.Request.Url.AbsolutePath, sFields)
            If sPage Is Nothing Then
                context.Response.StatusCode = 404
            Else
                Dim abBody() As Byte = Text.Encoding.ASCII.GetBytes(sPage)
                context.Response.ContentType = "text/xml"
                context.Response.OutputStream.Write(abBody, 0, abBody.Length)
            End If
            context.Response.Close()
        Loop
    End Sub

    ''' <summary>
    ''' The document for a path, or Nothing for a path a phone does not serve.
    ''' </summary>
    Private Function GetPage(ByVal sPath As String, ByVal sFields() As String) As String
        Select Case sPath
            Case "/DeviceInformationX"
                Return Element("DeviceInformation", Element("MACAddress", sFields(1)) & Element("HostName", sFields(2)) &
                    Element("phoneDN", sFields(3)) & Element("appLoadID", sFields(4)) & Element("bootLoadID", sFields(5)) &
                    Element("serialNumber", sFields(6)) & Element("modelNumber", sFields(7)))
            Case "/PortInformationX"
                Return Element("PortInformation", Element("deviceId", sFields(8)) & Element("ipAddress", sFields(9)) &
                    Element("port", sFields(10)) & Element("portSpeed", sFields(11)))
        End Select
        Return Nothing
    End Function

    Private Function Element(ByVal sTag As String, ByVal sValue As String) As String
        Return "<" & sTag & ">" & sValue.Trim() & "</" & sTag & ">" & vbCrLf
    End Function
End Module
