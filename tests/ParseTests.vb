''' <summary>
''' The rules the scan rests on: cutting the phones' two pages into records.
''' </summary>
Public Class ParseTests
    ''' <summary>
    ''' DEVICE and PORT each hold one lower-case record, and {0} is the record number, so fields of
    ''' different records differ; for example, record 2 gives m2, h2, d2, a2, b2, s2 and n2.
    ''' </summary>
    Const DEVICE As String = "<deviceinformation><macaddress>m{0}</macaddress><hostname>h{0}</hostname><phonedn>d{0}</phonedn><apploadid>a{0}</apploadid><bootloadid>b{0}</bootloadid><serialnumber>s{0}</serialnumber><modelnumber>n{0}</modelnumber></deviceinformation>"
    Const PORT As String = "<portinformation><deviceid>sw{0}</deviceid><ipaddress>i{0}</ipaddress><port>p{0}</port><portspeed>v{0}</portspeed></portinformation>"

    <Fact>
    Public Sub StripXML_GivesOneRecordForEachDeviceOrPortInformation()
        ' Two records joined with nothing between them must come back as two entries in page
        ' order.
        Dim devices As ArrayList = g_sStripXML(String.Format(DEVICE, 1) & String.Format(DEVICE, 2), "<deviceinformation>", "</deviceinformation>")
        Assert.Equal(2, devices.Count)
        Dim second As structXMLFile = devices(1)
        ' The eighth value shows that a complete record has an empty sErrorMessage.
        Assert.Equal({"m2", "h2", "d2", "a2", "b2", "s2", "n2", ""},
                     {second.sMACAddress, second.sHostName, second.sPhoneDN, second.sAppLoadID, second.sBootLoadID, second.sSerialNumber, second.sModelNumber, second.sErrorMessage})

        Dim ports As ArrayList = g_sStripPortXML(String.Format(PORT, 1) & String.Format(PORT, 2), "<portinformation>", "</portinformation>")
        Assert.Equal(2, ports.Count)
        Dim first As structXMLPorts = ports(0)
        Assert.Equal({"sw1", "i1", "p1", "v1"}, {first.sSwitchName, first.sSwitchIP, first.sSwitchPort, first.sSwitchSpeed})
    End Sub

    <Fact>
    Public Sub StripXML_PageLackingATag_GivesNoRecord()
        ' A lone record missing one tag gives no record at all, and a Nothing page gives an empty
        ' list rather than an exception.
        Assert.Empty(g_sStripXML(String.Format(DEVICE, 1).Replace("<serialnumber>s1</serialnumber>", ""), "<deviceinformation>", "</deviceinformation>"))
        Assert.Empty(g_sStripPortXML(String.Format(PORT, 1).Replace("<portspeed>v1</portspeed>", ""), "<portinformation>", "</portinformation>"))
        Assert.Empty(g_sStripXML(Nothing, "<deviceinformation>", "</deviceinformation>"))
    End Sub

    <Fact>
    Public Sub StripXML_RecordLackingATagOrItsEndTag_KeepsEachRecordsOwnFields()
        Dim devices As ArrayList = g_sStripXML(String.Format(DEVICE, 1).Replace("<serialnumber>s1</serialnumber>", "") & String.Format(DEVICE, 2), "<deviceinformation>", "</deviceinformation>")
        ' The first record lacks its serial number, and the second record's s2 must not be taken
        ' for it: the first gets "" and the second keeps s2.
        Assert.Equal({"", "s2"}, devices.Cast(Of structXMLFile).Select(Function(d) d.sSerialNumber))
        Dim ports As ArrayList = g_sStripPortXML(String.Format(PORT, 1).Replace("<portspeed>v1</portspeed>", "") & String.Format(PORT, 2), "<portinformation>", "</portinformation>")
        Assert.Equal({"", "v2"}, ports.Cast(Of structXMLPorts).Select(Function(p) p.sSwitchSpeed))

        ' The second record's end tag is removed, and each parser runs on a worker task so that a
        ' parse that never ends fails the wait instead of hanging the run.
        Dim unclosedDevices As Threading.Tasks.Task(Of ArrayList) = Threading.Tasks.Task.Run(Function() g_sStripXML(String.Format(DEVICE, 1) & String.Format(DEVICE, 2).Replace("</deviceinformation>", ""), "<deviceinformation>", "</deviceinformation>"))
        Dim unclosedPorts As Threading.Tasks.Task(Of ArrayList) = Threading.Tasks.Task.Run(Function() g_sStripPortXML(String.Format(PORT, 1) & String.Format(PORT, 2).Replace("</portinformation>", ""), "<portinformation>", "</portinformation>"))
        ' And, not AndAlso, makes both 5-second waits run even when the first one fails.
        Assert.True(unclosedDevices.Wait(5000) And unclosedPorts.Wait(5000))
        ' An unclosed last record still counts, so each parser must return two records.
        Assert.Equal({2, 2}, {unclosedDevices.Result.Count, unclosedPorts.Result.Count})
    End Sub
End Class
