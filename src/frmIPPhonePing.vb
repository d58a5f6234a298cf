Option Strict Off
Option Explicit On

''' <summary>
''' Flow: Start validates the eight octet boxes and walks the range in PingHosts. After a short
''' pause, getInfo requests the DeviceInformationX and PortInformationX pages of every address in
''' asReturn. It builds list box lines, an HTML table and CSV text, which SaveTheFile writes out.
''' </summary>
Public Class frmIPPhonePing
    Dim g_iStart3rdIPAddress As Integer             'This integer stores data filled in by the user in textbox, 3rd Octet
    Dim g_iEnd3rdIPAddress As Integer               'This integer stores data filled in by the user in textbox, 3rd Octet
    Dim g_iStart4thIPAddress As Integer             'This integer stores data filled in by the user in textbox, 4th Octet
    Dim g_iEnd4thIPAddress As Integer               'This integer stores data filled in by the user in textbox, 4th Octet
    ''' <summary>
    ''' This counter is shared. PingHosts counts visited addresses with it, then getInfo resets it
    ''' to 0 so that DisplayValues writes the column header line to the list box only before the
    ''' first row.
    ''' </summary>
    Dim g_iCounter As Integer                       'This integer is used to add a sequence to previous IP address ranges
    Dim sCurrentIPAddress As String                 'This string contains the current IP Address 
    ''' <summary>
    ''' Six entries hold start/end address pairs: 0/1 newest, 2/3, then 4/5 oldest. getPinger and
    ''' the radio handlers index up to 5.
    ''' </summary>
    Public sPreviousSearches() As String            'An array contains the previous searches
    Public sWords(3) As String                      'String array that contains the info from the SplitStringIntoWords Function
    Public g_sStartDeviceTag As String = "<deviceinformation>"  'String containing the XML tag <deviceinformation>
    Public g_sEndDeviceTag As String = "</deviceinformation>"   'String containing the XML tag </deviceinformation>
    Public g_sStartPortTag As String = "<portinformation>"      'String containing the XML tag <portinformation>
    Public g_sEndPortTag As String = "</portinformation>"       'String containing the XML tag </portinformation>
    ''' <summary>
    ''' DisplayValues fills this per address. The port list below is read with the same index as
    ''' this device list.
    ''' </summary>
    Dim g_asList_Array As New ArrayList                         'Array of structures structXMLFile
    Dim g_asPortList_Array As New ArrayList                     'Array of structures structXMLPorts
    Public asReturn As New ArrayList                            'Arraylist for the IP addresses returned
    Public aXMLFiles As New ArrayList                           'Arraylist, not used for phone pinger
    Public g_sXMLText As String                                 'String to hold the text, CDP
    Public g_sPortXMLText As String                             'String to hold the text, Switchport info
    Public bStop As Boolean                                     'Boolean - User clicked the Cancel Scan button to stop the scan
    ''' <summary>
    ''' These are overwritten at the end of every scan, and File &gt; Save writes whatever the last
    ''' scan left. Before any scan both are Nothing, and saving writes an empty file.
    ''' </summary>
    Public sPageText As String                                  'String to hold the HTML page for the file output
    Public sCSVText As String                                   'String to hold the CSV file for the file output
    ''' <summary>
    ''' This is reset to True at every Start. getPinger sets it False if any box is not numeric.
    ''' </summary>
    Dim bValidRange As Boolean = True                           'Used in error check, valid input of range.

    Private Sub btnGetXML_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGetXML.Click
        'FUNCTION:      CALLED FROM:    CALLS:              OPERATION:
        'btnGetXML_Click             Ping Selected Range of Addresses
        Try
            lstFixedAssets.Items.Clear()                                                                        'Clear the list box
            asReturn.Clear()                                                                                    'Clears the array holding the IP addresses
            bStop = False                                                                                       'Clearing bStop here as this is the start sub for the application.
            bValidRange = True                                                                                  'Also need to set bValidRange again
            Call getPinger()                                                                                    'Get/Test IP Addresses
            ' getInfo's For loop fixes its bound from asReturn.Count when it starts, so addresses
            ' added to asReturn after this pause are not read in this scan.
            Call Pause(2)                                                                                       'Pause for 2 seconds to populate ArrayList
            ' This is checked only after the pause, so an invalid range still waits two seconds
            ' before returning.
            If bValidRange = False Then Exit Sub                                                                'In case of invalid entry into range, Exit sub.
            Call getInfo()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Busy-waits while pumping messages, so the form stays responsive and any of its buttons,
    ''' including Start, can run during the pause. The end time comes from the local clock, so
    ''' changing the clock shifts the wait.
    ''' </summary>
    Private Sub Pause(ByVal intSecs As Integer)
        'FUNCTION:      CALLED FROM:    CALLS:              OPERATION:
        'Pause                          btnGetXML_Click,    Pause Application
        '               button2_Click   (intSecs)
        Dim DateTimeA As DateTime                                                                               'A DateTime Variable

        DateTimeA = DateAdd("s", intSecs, Now)                                                                  'set the value of the DateTime Variable
        Do While Now < DateTimeA                                                                                'Loop until the number of seconds has elapsed
            Application.DoEvents()
        Loop
    End Sub

    Public Sub getPinger()
        'FUNCTION:      CALLED FROM:   CALLS:              OPERATION:
        'getPinger                      btnGetXML_Click()   Checks Range Entered By User. 
        'User can only enter one range at a time for address, so only error checking for one set of data.
        Dim iA1, iA2, iA3, iA4 As Integer                                                                       'Four variables to hold the minimum IP address
        Dim iB1, iB2, iB3, iB4 As Integer                                                                       'Four variables to hold the maximum IP address
        Dim sA1, sA2, sA3, sA4 As String                                                                        'Four variables to hold the minimum IP address before conversion
        Dim sB1, sB2, sB3, sB4 As String                                                                        'Four variables to hold the maximum IP address before conversion

        sA1 = txt1st.Text                                                                                       'Assigns textbox data into variable
        sA2 = txt2nd.Text                                                                                       'Assigns textbox data into variable
        sA3 = txt3rd.Text                                                                                       'Assigns textbox data into variable
        sA4 = txt4th.Text                                                                                       'Assigns textbox data into variable
        sB1 = txt5th.Text                                                                                       'Assigns textbox data into variable
        sB2 = txt6th.Text                                                                                       'Assigns textbox data into variable
        sB3 = txt7th.Text                                                                                       'Assigns textbox data into variable
        sB4 = txt8th.Text                                                                                       'Assigns textbox data into variable

        ' On a single-line If, every colon-separated statement after Else belongs to the Else
        ' branch, so a box holding 0 to 255 never touches bValidRange. Boxes turned red here go
        ' back to white only at the end of getInfo.
        If IsOctet(sA1) = True Then iA1 = CInt(sA1) Else txt1st.BackColor = Color.Red : bValidRange = False   'IsOctet checks the text is a number from 0 to 255.
        If IsOctet(sA2) = True Then iA2 = CInt(sA2) Else txt2nd.BackColor = Color.Red : bValidRange = False   'CInt Converts to required data type, stores data in variable.
        If IsOctet(sA3) = True Then iA3 = CInt(sA3) Else txt3rd.BackColor = Color.Red : bValidRange = False   'If Text is not a number from 0 to 255, colours the text box red, and sets bValidRange to false.
        If IsOctet(sA4) = True Then iA4 = CInt(sA4) Else txt4th.BackColor = Color.Red : bValidRange = False   ' As bValidRange = False the range entered is wrong and can not be used.
        If IsOctet(sB1) = True Then iB1 = CInt(sB1) Else txt5th.BackColor = Color.Red : bValidRange = False
        If IsOctet(sB2) = True Then iB2 = CInt(sB2) Else txt6th.BackColor = Color.Red : bValidRange = False
        If IsOctet(sB3) = True Then iB3 = CInt(sB3) Else txt7th.BackColor = Color.Red : bValidRange = False
        If IsOctet(sB4) = True Then iB4 = CInt(sB4) Else txt8th.BackColor = Color.Red : bValidRange = False

        If bValidRange = False Then
            'The range entered is invalid, inform the user.
            MessageBox.Show("A number from 0 to 255 must be entered into the highlighted Octet(s). Please try again.")
            txtLog.Text = "Invalid IP Address Range"
        ElseIf bValidRange = True Then
            'The range is valid, call the subroutine.
            PingHosts(iA1, iA2, iA3, iA4, iB1, iB2, iB3, iB4)                                                    'Call subroutine to run through address range.
            ' Shift the history down by one start/end pair before writing the new one. Copying
            ' from the highest index down means no value is overwritten before it is copied. The
            ' oldest pair, 4 and 5, is dropped. Values are rebuilt from the integers, so a box
            ' holding 010 is stored as 10.
            sPreviousSearches(5) = sPreviousSearches(3)                                                             'Store previous search for future use
            sPreviousSearches(4) = sPreviousSearches(2)
            sPreviousSearches(3) = sPreviousSearches(1)
            sPreviousSearches(2) = sPreviousSearches(0)
            sPreviousSearches(1) = iB1 & "." & iB2 & "." & iB3 & "." & iB4
            sPreviousSearches(0) = iA1 & "." & iA2 & "." & iA3 & "." & iA4
            lbl1.Text = sPreviousSearches(0) & "  -->  " & sPreviousSearches(1)                                 'Show the new history on the radio buttons.
            lbl2.Text = sPreviousSearches(2) & "  -->  " & sPreviousSearches(3)
            lbl3.Text = sPreviousSearches(4) & "  -->  " & sPreviousSearches(5)
        End If
    End Sub

    Private Function IsOctet(ByVal sOctet As String) As Boolean
        'FUNCTION:      CALLED FROM:    CALLS:              OPERATION:
        'IsOctet        getPinger                           True if the text is a number from 0 to 255
        Return IsNumeric(sOctet) AndAlso CInt(sOctet) >= 0 AndAlso CInt(sOctet) <= 255
    End Function

    Public Sub getInfo()
        'FUNCTION:      CALLED FROM:                            CALLS:              OPERATION:
        'getInfo                    btnGetXML_Click(),g_PingASync.getValidIPs   Confirms IP address web page is responsive. " & sCurrentIPAddress & " Not Responding.
        'getInfo                    btnGetXML_Click(),g_PingASync.getValidIPs   IP Phone at " & sCurrentIPAddress & " has no Startup Page 1 detected.
        'getInfo                    btnGetXML_Click(),g_PingASync.getValidIPs   Adds List of IP phone addresses to list box/lstFixedAssets.
        Dim bPingSucceed As Boolean = False                                                                 'Boolean, used when web page not responding
        Dim sBuild As String
        Dim i As Integer
        Dim sFormattedString As String              'addition 5/6/2010
        Dim iTotal As Integer
        Dim iRecordCount As Integer
        Dim sReturn(3) As String
        Dim sHeader(3) As String                                                                            'The four slots of the last phone row, for its header cells and row
        Dim sCDPURL As String               'For XML Info.  This string is the URL for the web page containing device information and host phone model number etc.
        Dim sSwitchportURL As String        'For XML, Extension/CDP Info.  This string is the URL for the web page containing the switch info which phone is connected to.
        Dim sFileName As String
        Dim bStopBeforeReading As Boolean = bStop                                                           'Cancel Scan was clicked before reading began

        iRecordCount = 0
        ' This must be reset after PingHosts, which has been counting addresses in g_iCounter.
        ' DisplayValues treats 0 as no row written yet and adds the header line.
        g_iCounter = 0                                      'Integer, simple counter which adds a value in column 1 forEach entry.

        'Loop through the array of returned IP addresses which currently have the web page URL available
        For i = 0 To asReturn.Count - 1

            If bPingSucceed = False Then                                                                'If the web page is asleep or disconnected.
                'First try to refine the search by getting the XML Files for a particular IP address
                sCDPURL = "http://" & asReturn(i) & "/DeviceInformationX"                               'URL For XML File containing device information such as MAC address etc.
                sSwitchportURL = "http://" & asReturn(i) & "/PortInformationX"                          'Url For XML File containing CDP Switch information such as which device/port phone is connected to.
                ' DisplayValues reads sCurrentIPAddress, g_sXMLText and g_sPortXMLText from the
                ' form's fields, so all three must be set before it is called.
                sCurrentIPAddress = asReturn(i)
                g_sXMLText = g_sGetXMLFile(sCDPURL)                                                     'Returns the HTML document from above URL which contains device information.
                g_sPortXMLText = g_sGetXMLFile(sSwitchportURL)                                          'Returns the HTML document from above URL which contains switchport information.
                sReturn = DisplayValues()                                                               'Send to function the document to be read
                If sReturn(0) <> "" Then sHeader = sReturn                                              'Keep the header of a phone row, whichever address is read last
                sBuild = sBuild & sReturn(0) & vbNewLine
                sFormattedString = sFormattedString & sReturn(1) & vbNewLine
                ' This counts every address in asReturn, including those that only produced error
                ' messages. The Grand Total is therefore addresses read, not phones with data.
                iTotal += 1                                                                             'Add to total IP Phones
                iRecordCount += 1
            Else
                'There exists no device information on the web site in question.
                Exit For
            End If

            ' A Cancel click during reading ends it here. One made while pinging leaves the
            ' replying addresses to be read.
            System.Windows.Forms.Application.DoEvents()
            If bStop = True And bStopBeforeReading = False Then Exit For

        Next i
        sPageText = g_sHTMLHeader("Cisco IP Phone Serial Grabber") & vbNewLine
        sPageText &= "<TABLE BORDER>" & vbNewLine
        ' Header cells come from the last phone row read, so they follow the checkbox settings at
        ' that moment. Addresses that gave no data row leave it as it was.
        sPageText &= sHeader(2)
        sPageText &= sBuild & vbNewLine
        sPageText &= vbNewLine & "<TABLE BORDER>Grand Total: " & iTotal & "</TABLE>" & vbNewLine                                               'Total of Each Line
        sPageText &= "</TABLE>" & vbNewLine
        sPageText &= g_sHTMLFooter() & vbNewLine
        sCSVText = sHeader(3)
        sCSVText &= vbNewLine & sFormattedString & vbNewLine                          'CVS string, to add the rest of the data to the grid.
        sFileName = "SerialGrabber"

        ' The save dialog opens automatically after every scan that was not cancelled.
        If bStop = False Then SaveTheFile()

        txtLog.Text = "Scan Complete"
        txt1st.BackColor = Color.White
        txt2nd.BackColor = Color.White
        txt3rd.BackColor = Color.White
        txt4th.BackColor = Color.White
        txt5th.BackColor = Color.White
        txt6th.BackColor = Color.White
        txt7th.BackColor = Color.White
        txt8th.BackColor = Color.White
        If bStop = True Then txtLog.Text = "Scan Cancelled"

    End Sub

    Public Function DisplayValues() As String()
        'FUNCTION:      CALLED FROM:        CALLS:              OPERATION:
        'DisplayValues  getInfo()           g_sGetXMLFile       Adds XML information to build web page.
        Dim sTotalText() As String                                                                  'This string is what is built to send back to form and display data
        Dim iTotal As Integer                                                                       'Integer to count 
        Dim iListArrayCount As Integer                                                              'Integer for number of items passed to arraylist
        Dim iCounter As Integer                                                                     'Integer for the current item of the arraylist

        Dim sAppLoadID As String                                                                    'Stores application load ID
        Dim sBootLoadID As String                                                                   'Stores boot load ID
        Dim sDisplayText As String                                                                  'Stores text to be displayed in the list box
        Dim sHostName As String                                                                     'Stores host name
        Dim sMACAddress As String                                                                   'Stores MAC address
        Dim sModelNumber As String                                                                  'Stores model number
        Dim sPhoneDN As String                                                                      'Stores phone DN
        Dim sSerialNumber As String                                                                 'Stores serial number

        Dim sRecord As String                                                                       'String for record number
        Dim m_st_XMLFile As structXMLFile                                                           'Data structure for Device information
        Dim m_st_Ports As structXMLPorts                                                            'Data structure for switchport information
        Dim sSwitchName As String = ""                                                              'String for name of switch device connected into
        Dim sSwitchPort As String = ""                                                              'Switchport number that phone is connected into
        Dim sSwitchIP As String = ""                                                                'String containing IP address switch device
        Dim sSwitchSpeed As String = ""                                                             'Capacity allocated by switch to phone

        Dim sLabelTexts As String                                                                   'String to hold string of label text = field name eg. "Phone DN"
        Dim sLineTexts As String                                                                    'String to hold string of field information
        Dim sLabelHTML As String                                                                    'String holding HTML labels for table
        Dim sLineHTML As String                                                                     'String holding HTML data for table
        Dim sLabelTextsCSV As String                                                                'String holding CSV labels for spreadsheet
        Dim sLineTextsCSV As String                                                                 'String holding CSV data for spreadsheet
        Dim iHTMLCounter As Integer                                                                 'Integer to count addresses which are pingable per line
        iHTMLCounter = 0
        ' Slot use: 0 is the HTML table row, 1 the CSV data row, 2 the HTML header cells, 3 the
        ' CSV header row.
        ReDim sTotalText(3)                                                                         'Redimension String array to store 4 values.
        iHTMLCounter = 0
        iTotal += 1                                                                                 'Adds 1 for each Phone Device found
        g_asList_Array = g_sStripXML(g_sXMLText, g_sStartDeviceTag, g_sEndDeviceTag)                'Calls Strip XML Function g_sStripXML
        g_asPortList_Array = g_sStripPortXML(g_sPortXMLText, g_sStartPortTag, g_sEndPortTag)        'Calls Strip XML Function g_sStripPortXML

        Try
            iListArrayCount = g_asList_Array.Count()                                                'Count how many items in device information sub array
            Do While iCounter <> iListArrayCount                                                    'Read through device information array
                m_st_XMLFile = g_asList_Array(iCounter)
                ' Error entries go to the list box only and leave sTotalText untouched. An address
                ' with nothing but errors adds only a blank line to the file text.
                If m_st_XMLFile.sErrorMessage <> "" Then                                            'Thrown when value not found, not there for phone.
                    lstFixedAssets.Items.Add(m_st_XMLFile.sErrorMessage)
                Else
                    'It is too much of a problem with error management to run the application without port info.
                    If g_asPortList_Array.Count = 0 Then
                        'no ports to read do nothing
                    Else
                        ' The port list is read with the device index, so the two lists are
                        ' expected to line up entry for entry. If the port list is shorter, this
                        ' line raises and the Catch below ends reading for this address.
                        m_st_Ports = g_asPortList_Array(iCounter)
                        sSwitchName = m_st_Ports.sSwitchName                                        'Assign Switch Name From Port Info
                        sSwitchPort = m_st_Ports.sSwitchPort                                        'Assign Switch Port From Port Info
                        sSwitchIP = m_st_Ports.sSwitchIP                                            'Assign Switch IP Address From Port Info
                        sSwitchSpeed = m_st_Ports.sSwitchSpeed
                    End If

                    sAppLoadID = m_st_XMLFile.sAppLoadID                                            'Reads structure Application ID
                    sBootLoadID = m_st_XMLFile.sBootLoadID                                          'Reads Structure BootLoadID
                    sDisplayText = m_st_XMLFile.sErrorMessage                                       'Reads structure Dispay Text
                    sHostName = m_st_XMLFile.sHostName                                              'Reads structure Host Name
                    sMACAddress = m_st_XMLFile.sMACAddress                                          'Reads structure MAC Address
                    sModelNumber = m_st_XMLFile.sModelNumber                                        'Reads structre Model Number
                    sPhoneDN = m_st_XMLFile.sPhoneDN                                                'Reads structure Phone DN
                    sSerialNumber = m_st_XMLFile.sSerialNumber                                      'Reads structure serial number
                    sRecord = "Record " & g_iCounter & ":"                                          'Add to record number
                    ' Each entry's line starts empty, whichever boxes are checked.
                    sLabelTexts = Nothing : sLineTexts = Nothing : sLabelHTML = Nothing : sLineHTML = Nothing : sLabelTextsCSV = Nothing : sLineTextsCSV = Nothing
                    If chkIPAddress.Checked = True Then
                        sLabelTexts = "IP Address".PadRight(15)                                          'Text Field, padright pads out entry with blank spaces.
                        sLineTexts = sCurrentIPAddress.PadRight(15)                                      'Add text
                        sLabelHTML = "<td><B>IP Address</B></td>"                                        'HTML tag, starts a new table cell
                        sLineHTML = "<td>" & System.Net.WebUtility.HtmlEncode(sCurrentIPAddress) & "</td>"   'HTML Tag, starts a new table cell in same row
                        sLabelTextsCSV = "IP Address,"
                        sLineTextsCSV = sCurrentIPAddress & ","
                    End If

                    If chkPhoneDN.Checked = True Then
                        sLabelTexts &= "Phone DN".PadRight(13)
                        sLineTexts &= sPhoneDN.PadRight(13)
                        sLabelHTML &= "<td><B>Phone DN</B></td>"
                        sLineHTML &= "<td>" & System.Net.WebUtility.HtmlEncode(sPhoneDN) & "</td>"
                        sLabelTextsCSV &= "Phone DN,"
                        sLineTextsCSV &= sPhoneDN & ","
                    End If

                    If chkSerialNo.Checked = True Then
                        sLabelTexts &= "Serial No.".PadRight(13)
                        sLineTexts &= sSerialNumber.PadRight(13)
                        sLabelHTML &= "<td><B>Serial No</B></td>"
                        sLineHTML &= "<td>" & System.Net.WebUtility.HtmlEncode(sSerialNumber) & "</td>"
                        sLabelTextsCSV &= "Serial No,"
                        sLineTextsCSV &= sSerialNumber & ","
                    End If

                    If chkMAC.Checked = True Then
                        sLabelTexts &= "MAC Address".PadRight(14)
                        sLineTexts &= sMACAddress.PadRight(14)
                        sLabelHTML &= "<td><B>MAC Address</B></td>"
                        sLineHTML &= "<td>" & System.Net.WebUtility.HtmlEncode(sMACAddress) & "</td>"
                        sLabelTextsCSV &= "MAC Address,"
                        sLineTextsCSV &= sMACAddress & ","
                    End If

                    If chkModelNo.Checked = True Then
                        sLabelTexts &= "Model No.".PadRight(10)
                        sLineTexts &= sModelNumber.PadRight(10)
                        sLabelHTML &= "<td><B>Model No</B></td>"
                        sLineHTML &= "<td>" & System.Net.WebUtility.HtmlEncode(sModelNumber) & "</td>"
                        sLabelTextsCSV &= "Model No,"
                        sLineTextsCSV &= sModelNumber & ","
                    End If

                    If chkSwitch.Checked = True Then
                        sLabelTexts &= "Switch Name".PadRight(12)
                        sLineTexts &= sSwitchName.PadRight(12)
                        sLabelHTML &= "<td><B>Switch Name</B></td>"
                        sLineHTML &= "<td>" & System.Net.WebUtility.HtmlEncode(sSwitchName) & "</td>"
                        sLabelTextsCSV &= "Switch Name,"
                        sLineTextsCSV &= sSwitchName & ","
                    End If

                    If chkSwitchIP.Checked = True Then
                        sLabelTexts &= "Switch IP".PadRight(14)
                        sLineTexts &= sSwitchIP.PadRight(14)
                        sLabelHTML &= "<td><B>Switch IP</B></td>"
                        sLineHTML &= "<td>" & System.Net.WebUtility.HtmlEncode(sSwitchIP) & "</td>"
                        sLabelTextsCSV &= "Switch IP,"
                        sLineTextsCSV &= sSwitchIP & ","
                    End If

                    If chkSwitchPort.Checked = True Then
                        sLabelTexts &= "Switch Port".PadRight(10)
                        sLineTexts &= sSwitchPort.PadRight(10)
                        sLabelHTML &= "<td><B>Switch Port</B></td>"
                        sLineHTML &= "<td>" & System.Net.WebUtility.HtmlEncode(sSwitchPort) & "</td>"
                        sLabelTextsCSV &= "Switch Port,"
                        sLineTextsCSV &= sSwitchPort & ","
                    End If

                    If chkSwitchSpeed.Checked = True Then
                        sLabelTexts &= "Switch Port Speed".PadRight(18)
                        sLineTexts &= sSwitchSpeed.PadRight(18)
                        sLabelHTML &= "<td><B>Switch Port Speed</B></td>"
                        sLineHTML &= "<td>" & System.Net.WebUtility.HtmlEncode(sSwitchSpeed) & "</td>"
                        sLabelTextsCSV &= "Switch Port Speed,"
                        sLineTextsCSV &= sSwitchSpeed & ","
                    End If

                    ' g_iCounter is 0 only before the first row of a scan, so the label line is
                    ' added once at the top of the list.
                    If g_iCounter = 0 Then                                                              'Adds count number
                        lstFixedAssets.Items.Add(sLabelTexts)
                        g_iCounter += 1
                    End If
                    lstFixedAssets.Items.Add(sLineTexts)
                    ' Each entry overwrites all four slots. When one address yields several device
                    ' entries, only the last reaches the HTML and CSV text, while the list box
                    ' still gets every line.
                    sTotalText(0) = "<TR>" & sLineHTML & "</TR>"
                    sTotalText(1) = sLineTextsCSV                                                        'CSV string
                    sTotalText(2) = sLabelHTML
                    sTotalText(3) = sLabelTextsCSV
                    g_iCounter += 1
                End If

                iCounter += 1
            Loop
        Catch ex As Exception
        End Try

        Return sTotalText                                                                           'Returns information to getInfo calling function for display on form

    End Function

    Private Function g_sHTMLHeader(ByVal sTitleNameA As String) As String

        ' This function will store the header to 
        ' be placed in the web page.

        Dim sText As String

        sText = "<HTML><HEAD><TITLE>" & sTitleNameA _
                        & "</TITLE></HEAD><BODY>"

        sText &= "<H1>" & sTitleNameA & "</H1><HR>"

        g_sHTMLHeader = sText

    End Function

    Private Function g_sHTMLFooter() As String

        '   This function will store the footer to be placed 
        '   in the web page.

        Dim sText As String

        sText = "</BODY></HTML>"

        g_sHTMLFooter = sText

    End Function

    ''' <summary>
    ''' The PingHosts loop reads bStop once per address, and getInfo after each address it reads
    ''' and at its end. It is cleared again only when Start is clicked.
    ''' </summary>
    Public Sub btnStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStop.Click
        'FUNCTION:      CALLED FROM:    CALLS:                  OPERATION:
        'btnStop_Click                  "cancel scan" button    Stops the scan in progress once button is clicked, either addresses are pinged or IP address info is requested from a phone.

        bStop = True                                        'Boolean bStop set to true - to stop ongoing action
    End Sub
    ''' <summary>
    ''' Only this button writes the search history before closing. ExitToolStripMenuItem_Click
    ''' closes without it.
    ''' </summary>
    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        'FUNCTION:      CALLED FROM:    CALLS:                  OPERATION:
        'btnExit_Click                  "exit" button           Closes Form
        WriteFile(sPreviousSearches)                        'Writes file before closing.
        Me.Close()                                          'Closes Form

    End Sub
    Private Sub brnExit2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        'FUNCTION:      CALLED FROM:    CALLS:                  OPERATION:
        'brnExit2_Click                 --                      Closes Form
        Me.Close()                                          'Closes Form

    End Sub
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        'FUNCTION:      CALLED FROM:    CALLS:                  OPERATION:
        'btnCancel_Click                  --    Stops the scan in progress once button is clicked, either addresses are pinged or IP address info is requested from a phone.
        bStop = True                                                                             'Boolean bStop set to true - to stop ongoing action
    End Sub

    Private Sub AboutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutToolStripMenuItem.Click
        frmAbout.Show() 'Brings up the About window from the menu.
    End Sub

    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        Me.Close() 'Clicking File-->Exit from the menu closes the form.
    End Sub

    Private Sub HelpToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HelpToolStripMenuItem1.Click
        frmHelp.Show() 'Brings up the Help window from the menu.
    End Sub

    Private Sub SaveToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveToolStripMenuItem.Click
        Call SaveTheFile() 'Clicking File-->Save from the menu activates the save file dialog box and calls the save file routine
    End Sub
    Public Sub SaveTheFile()
        'FUNCTION:              CALLED FROM:                            CALLS:                  OPERATION:
        'SaveTheFile            SaveToolStripMenuItem_Click, getInfo()                          Either automatically upon completion of a scan
        'SaveTheFile                                                                            or by the user manually, saves a file in a format of choice and location
        Dim FILE_NAME As String = "SerialGrabber"                               'String containing the default file name to be used. 
        Dim SW As System.IO.StreamWriter
        Dim MySaveFile As SaveFileDialog

        Try
            MySaveFile = SaveFile                                   'Attach leftover function from designer
            MySaveFile.FileName = FILE_NAME                         'Provide the preset filename. Stops the need to renamee every time.
            MySaveFile.Filter = "HTML File Format (*.html)|*.html|CSV File Format (*.csv)|*.csv|All files (*.*)|*.*"  'Sets the filter types.

            If MySaveFile.ShowDialog = System.Windows.Forms.DialogResult.OK Then    'open the ShowDialog windows.
                FILE_NAME = MySaveFile.FileName                                     'Assign FileName to supplied filename
                ' StreamWriter replaces an existing file of the same name. With the All files
                ' filter, index 3, neither write below runs and the file is left empty.
                SW = New System.IO.StreamWriter(FILE_NAME)                          'Streamwriter saves the file.
                'FilterIndex 1 = html page, 2 = csv
                If MySaveFile.FilterIndex = 2 Then
                    SW.Write(sCSVText)                                              'Writes CSV file
                ElseIf MySaveFile.FilterIndex = 1 Then
                    SW.Write(sPageText)                                             'Writes HTML file
                End If
            End If
            ' This drops only the local reference. The designer's SaveFile dialog itself is kept
            ' for the next save.
            MySaveFile = Nothing                                                    'Reset save file dialog box
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            ' SW stays Nothing when the dialog is cancelled, so it is closed only if it was
            ' opened.
            If Not SW Is Nothing Then                                               'Closes File
                SW.Close()
            End If

        End Try
    End Sub
    Private Sub PingHosts(ByVal i1st As Integer, _
                          ByVal i2nd As Integer, _
                          ByVal i3rd As Integer, _
                          ByVal i4th As Integer, _
                          ByVal i5th As Integer, _
                          ByVal i6th As Integer, _
                          ByVal i7th As Integer, _
                          ByVal i8th As Integer)
        'FUNCTION:      CALLED FROM:    CALLS:              OPERATION:
        'PingHosts      getPinger                           Builds IP address range to be pinged
        'PingHosts                                          Collects reply status from each address in range

        Dim bRunning As Boolean = True                      'Boolean bRunning = true (sets it to true).
        Dim g_PingASync As clsPingASync                     'Dim instance to run the clsPingASync function.

        Try
            ' bStop is tested once per address. The DoEvents call at the end of each pass is what
            ' lets a Cancel click run and set it.
            Do While (bRunning = True) And (bStop = False)      'Check false for default, this works and will only stop when func is called.
                sCurrentIPAddress = i1st & "." & i2nd & "." & i3rd & "." & i4th                 'Assign IP address from from quad dotted data by concatenation
                g_PingASync = New clsPingASync(sCurrentIPAddress)                               'Run function
                If (i1st >= i5th) And (i2nd >= i6th) And (i3rd >= i7th) And (i4th >= i8th) Then
                    bRunning = False

                End If

                If i4th >= 255 And i3rd >= 255 And i2nd >= 255 And i1st >= 255 Then
                    bRunning = False

                ElseIf i4th >= 255 And i3rd >= 255 And i2nd >= 255 Then
                    i1st += 1
                    i2nd = 0
                    i3rd = 0
                    i4th = 0

                ElseIf i4th >= 255 And i3rd >= 255 Then
                    i2nd += 1
                    i3rd = 0
                    i4th = 0

                ElseIf i4th >= 255 Then
                    i3rd += 1
                    i4th = 0
                Else
                    i4th += 1

                End If
                System.Windows.Forms.Application.DoEvents()
                g_iCounter += 1
            Loop
        Catch ex As Exception
            MessageBox.Show(ex.Message & vbNewLine & ex.InnerException?.ToString, "Button3_Click")
        End Try
    End Sub
    ''' <summary>
    ''' getInfo reads asReturn in the order entries were added. Duplicates are not filtered here.
    ''' </summary>
    Public Sub getValidIPs(ByVal sTemp As String)
        'FUNCTION:      CALLED FROM:    CALLS:              OPERATION:
        'getValidIPs    PingHosts                           Adds IP Address to Array
        asReturn.Add(sTemp)                                 'Add sTemp (ipaddress) to the array list.
    End Sub
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        'FUNCTION:              CALLED FROM:        CALLS:      OPERATION:
        'Button1_Click 'dead    neither             getInfo()   Previously called currently void.

        getInfo()                                               'Start retreiving data for each IP address.
    End Sub
    Private Sub frmIPPhonePing_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'FUNCTION:              CALLED FROM:        CALLS:      OPERATION:
        'frmIPPhonePing_Load    Called from form1   ReadFile    This function opens the file 'IPAddresses.txt' populates the search history.

        sPreviousSearches = ReadFile()                                                  'Reads previous search history from file.
        ' ReadFile must return at least six entries, indices 0 to 5. getPinger sets these labels
        ' again after each new range, so a radio button fills in the range its label shows.
        lbl1.Text = sPreviousSearches(0) & "  -->  " & sPreviousSearches(1)             'Add range to radio button.
        lbl2.Text = sPreviousSearches(2) & "  -->  " & sPreviousSearches(3)             'Add range to radio button.
        lbl3.Text = sPreviousSearches(4) & "  -->  " & sPreviousSearches(5)             'Add range to radio button.

    End Sub
    ''' <summary>
    ''' Results go through the shared sWords array; the return value is never set and callers ignore
    ''' it. Parts are copied by position. A string with fewer than four parts leaves earlier values
    ''' in the remaining slots, and more than four raises an exception. A Nothing entry makes Split
    ''' raise.
    ''' </summary>
    Private Function SplitStringIntoWords(ByVal sPreviousSearches As String) As Integer
        'FUNCTION:              CALLED FROM:                    CALLS:      OPERATION:
        'SplitStringIntoWords   rad1_CheckedChanged             Nothing     Function takes a string of 4 sets of numbers and splits it into 4 strings
        'SplitStringIntoWords   rad2_CheckedChanged                         which are stored in a string array and passed to the IP address boxes
        'SplitStringIntoWords   rad3_CheckedChanged

        'Now, split the string up in order to pass return
        Dim sSearch As String = sPreviousSearches                       'String to be split
        Dim sSplitChar As Char() = {"."}                                'Split Character Array

        Dim iCounter As Integer                                         'Counter
        Dim sSearchTemp() As String = sSearch.Split(sSplitChar)         'Split string at every occurence of sSplitChar and place in String array.

        For iCounter = 0 To UBound(sSearchTemp)                             'Assign to each element of return array

            sWords(iCounter) = sSearchTemp(iCounter)                        'Following Element of First Array in Second Array

        Next iCounter                                                       'Repeat

    End Function

    ''' <summary>
    ''' CheckedChanged also fires when the button is cleared, so only the newly checked one fills
    ''' the boxes. Pair 0/1 is the most recent search.
    ''' </summary>
    Private Sub rad1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rad1.CheckedChanged
        'FUNCTION:          CALLED FROM:                        CALLS:              OPERATION:
        'rad1_CheckedChanged    previous search history radio   SplitStringIntoWords Assign each element from returned string array to textboxes
        If rad1.Checked = True Then
            Call SplitStringIntoWords(sPreviousSearches(0))                 'Send to split function, IP range boxes, 4 octets in ip address.
            txt1st.Text = sWords(0)
            txt2nd.Text = sWords(1)
            txt3rd.Text = sWords(2)
            txt4th.Text = sWords(3)

            Call SplitStringIntoWords(sPreviousSearches(1))
            txt5th.Text = sWords(0)
            txt6th.Text = sWords(1)
            txt7th.Text = sWords(2)
            txt8th.Text = sWords(3)
        End If
    End Sub

    Private Sub rad2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rad2.CheckedChanged
        'FUNCTION:          CALLED FROM:                        CALLS:              OPERATION:
        'rad2_CheckedChanged    previous search history radio   SplitStringIntoWords Assign each element from returned string array to textboxes
        If rad2.Checked = True Then
            Call SplitStringIntoWords(sPreviousSearches(2))         'Send to split function, IP range boxes, 4 octets in ip address.
            txt1st.Text = sWords(0)
            txt2nd.Text = sWords(1)
            txt3rd.Text = sWords(2)
            txt4th.Text = sWords(3)

            Call SplitStringIntoWords(sPreviousSearches(3))
            txt5th.Text = sWords(0)
            txt6th.Text = sWords(1)
            txt7th.Text = sWords(2)
            txt8th.Text = sWords(3)
        End If
    End Sub

    Private Sub rad3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rad3.CheckedChanged
        'FUNCTION:          CALLED FROM:                        CALLS:              OPERATION:
        'rad3_CheckedChanged    previous search history radio   SplitStringIntoWords Assign each element from returned string array to textboxes
        If rad3.Checked = True Then
            Call SplitStringIntoWords(sPreviousSearches(4))             'Send to split function, IP range boxes, 4 octets in ip address.
            txt1st.Text = sWords(0)
            txt2nd.Text = sWords(1)
            txt3rd.Text = sWords(2)
            txt4th.Text = sWords(3)

            Call SplitStringIntoWords(sPreviousSearches(5))
            txt5th.Text = sWords(0)
            txt6th.Text = sWords(1)
            txt7th.Text = sWords(2)
            txt8th.Text = sWords(3)
        End If
    End Sub
End Class
