' Fetches a text document, pulls repeated records out of it by plain string search and keeps a
' small search-history file. g_sGetXMLFile downloads and lowercases the text; g_sStripXML and
' g_sStripPortXML then walk it between caller-given start and end tags, copying known fields into
' structXMLFile or structXMLPorts values gathered in an ArrayList. Tags must appear literally and
' in lowercase. ReadFile and WriteFile round-trip six lines through GetFileContents and
' SaveTextToFile.
Imports System.IO
Imports System.Net
Imports System.Text

Module mAssignment

    ''' <summary>
    ''' Each field tag is searched forward from the record's position, so fields within a record may
    ''' come in any order. Any exception ends the scan silently and returns the records gathered so
    ''' far.
    ''' </summary>
    Function g_sStripXML(ByVal sXMLText As String, ByVal sStartTag As String, ByVal sEndTag As String) As ArrayList

        Dim sTagList() As String = New String() {"macaddress>", "hostname>", "phonedn>", "apploadid>", "bootloadid>", "serialnumber>", "modelnumber>"}
        Dim lNextIndex, lEndIndex, lStartIndex, lTextLength, lItemIndex, lRecordEnd As Integer
        Dim sTag, sEndFullTag, sStartFullTag, sText As String
        Dim sAssignmentList As New ArrayList
        Dim sXMLReturn As New structXMLFile

        Try
            ' The start tag only gates the loop; field searches begin at lNextIndex, so text
            ' between one record's end and the next start tag is searched too.
            While Not sXMLText.IndexOf(sStartTag, lNextIndex) = -1
                ' A result of -1 means the last record has no end tag, and its fields are then
                ' taken without the past-the-end check below.
                lRecordEnd = sXMLText.IndexOf(sEndTag, lNextIndex + 1)

                For Each sTag In sTagList
                    sStartFullTag = "<" & sTag
                    sEndFullTag = "</" & sTag
                    ' A tag missing from the rest of the text gives -1, which makes the next
                    ' IndexOf throw.
                    lStartIndex = sXMLText.IndexOf(sStartFullTag, lNextIndex)
                    lEndIndex = sXMLText.IndexOf(sEndFullTag, lStartIndex)
                    ' For "<hostname>ab</hostname>" at index 10, lEndIndex is 22 and the length is
                    ' 22 - 10 - 10 = 2, so Substring(20, 2) gives "ab".
                    lTextLength = (lEndIndex - lStartIndex) - sStartFullTag.Length
                    sXMLReturn.sErrorMessage = ""
                    sText = sXMLText.Substring(lStartIndex + (sStartFullTag.Length), lTextLength)
                    ' A tag found only past this record's end tag belongs to a later record, so this
                    ' record's field is left empty.
                    If lRecordEnd <> -1 And lStartIndex > lRecordEnd Then sText = ""

                    Select Case sStartFullTag
                        Case "<macaddress>" : sXMLReturn.sMACAddress = sText
                        Case "<hostname>" : sXMLReturn.sHostName = sText
                        Case "<phonedn>" : sXMLReturn.sPhoneDN = sText
                        Case "<apploadid>" : sXMLReturn.sAppLoadID = sText
                        Case "<bootloadid>" : sXMLReturn.sBootLoadID = sText
                        Case "<serialnumber>" : sXMLReturn.sSerialNumber = sText
                        Case "<modelnumber>" : sXMLReturn.sModelNumber = sText
                        Case Else
                            sXMLReturn.sErrorMessage = sStartFullTag & " Is not a valid Tag. Please check your XML File and try again"
                            Exit For
                    End Select

                Next

                ' sXMLReturn is a Structure, so Insert stores a boxed copy and reusing the
                ' variable leaves earlier items unchanged. lItemIndex equals the list's count, so
                ' each insert appends.
                sAssignmentList.Insert(lItemIndex, sXMLReturn)
                lItemIndex = lItemIndex + 1


                lNextIndex = lRecordEnd
                ' A last record without its end tag ends the scan.
                If lNextIndex = -1 Then Exit While
                lNextIndex = lNextIndex + 1
            End While
        Catch ex As Exception

        End Try

        Return sAssignmentList

    End Function

    ''' <summary>
    ''' Same record scan as g_sStripXML over four switch-port tags; deviceid fills sSwitchName and
    ''' ipaddress fills sSwitchIP.
    ''' </summary>
    Function g_sStripPortXML(ByVal sXMLText As String, ByVal sStartTag As String, ByVal sEndTag As String) As ArrayList

        Dim sTagList() As String = New String() {"deviceid>", "ipaddress>", "port>", "portspeed>"}
        Dim lNextIndex, lEndIndex, lStartIndex, lTextLength, lItemIndex, lRecordEnd As Integer
        Dim sTag, sEndFullTag, sStartFullTag, sText As String
        Dim sAssignmentList As New ArrayList
        Dim sXMLReturn As New structXMLPorts

        Try
            While Not sXMLText.IndexOf(sStartTag, lNextIndex) = -1
                lRecordEnd = sXMLText.IndexOf(sEndTag, lNextIndex + 1)

                For Each sTag In sTagList
                    sStartFullTag = "<" & sTag
                    sEndFullTag = "</" & sTag
                    ' Full tags include the closing bracket, so "<port>" does not match
                    ' "<portspeed>", nor "</port>" match "</portspeed>".
                    lStartIndex = sXMLText.IndexOf(sStartFullTag, lNextIndex)
                    lEndIndex = sXMLText.IndexOf(sEndFullTag, lStartIndex)
                    lTextLength = (lEndIndex - lStartIndex) - sStartFullTag.Length
                    sXMLReturn.sErrorMessage = ""
                    sText = sXMLText.Substring(lStartIndex + (sStartFullTag.Length), lTextLength)
                    If lRecordEnd <> -1 And lStartIndex > lRecordEnd Then sText = ""

                    Select Case sStartFullTag
                        Case "<deviceid>" : sXMLReturn.sSwitchName = sText
                        Case "<ipaddress>" : sXMLReturn.sSwitchIP = sText
                        Case "<port>" : sXMLReturn.sSwitchPort = sText
                        Case "<portspeed>" : sXMLReturn.sSwitchSpeed = sText
                        Case Else
                            sXMLReturn.sErrorMessage = sStartFullTag & " Is not a valid Tag. Please check your XML File and try again"
                            Exit For
                    End Select

                Next

                sAssignmentList.Insert(lItemIndex, sXMLReturn)
                lItemIndex = lItemIndex + 1


                lNextIndex = lRecordEnd
                ' A last record without its end tag ends the scan.
                If lNextIndex = -1 Then Exit While
                lNextIndex = lNextIndex + 1
            End While
        Catch ex As Exception

        End Try

        Return sAssignmentList


    End Function

    Structure structXMLFile
        Dim sMACAddress As String
        Dim sHostName As String
        Dim sPhoneDN As String
        Dim sAppLoadID As String
        Dim sBootLoadID As String
        Dim sSerialNumber As String
        Dim sModelNumber As String
        Dim sErrorMessage As String
    End Structure

    Structure structXMLPorts
        Dim sSwitchName As String
        Dim sSwitchPort As String
        Dim sSwitchIP As String
        Dim sSwitchSpeed As String
        Dim sErrorMessage As String
    End Structure


    ''' <summary>
    ''' The strip functions match lowercase tags, so they rely on this lowercasing; field values
    ''' come back lowercased as well. Any download or decode error returns Nothing.
    ''' </summary>
    Public Function g_sGetXMLFile(ByVal sFileLocation As String) As String

        Dim FileContents As Byte()
        Try
            Dim webClient As New System.Net.WebClient()

            Dim contentText As String = Nothing
            webClient.DownloadData(sFileLocation)
            FileContents = webClient.DownloadData(sFileLocation)
            ' Create ascii decoder.
            contentText = Encoding.ASCII.GetString(FileContents)
            ' Do lowercase and store content.
            contentText = contentText.ToLower()

            Return contentText
        Catch ex As Exception

        End Try

    End Function


    ''' <summary>
    ''' On failure returns Nothing and puts the exception message in the ByRef ErrInfo.
    ''' </summary>
    Public Function GetFileContents(ByVal FullPath As String, Optional ByRef ErrInfo As String = "") As String
        Dim strContents As String
        Dim objReader As StreamReader
        Try
            objReader = New StreamReader(FullPath)
            strContents = objReader.ReadToEnd()
            objReader.Close()
            Return strContents
        Catch Ex As Exception
            ErrInfo = Ex.Message
        End Try
    End Function

    ''' <summary>
    ''' Creates or overwrites the file at FullPath. ErrInfo is ByVal, so a failure reaches the
    ''' caller only as False.
    ''' </summary>
    Function SaveTextToFile(ByVal strData As String, _
    ByVal FullPath As String, _
   Optional ByVal ErrInfo As String = "") As Boolean
        Dim bAns As Boolean = False
        Dim objReader As StreamWriter
        Try
            objReader = New StreamWriter(FullPath)
            objReader.Write(strData)
            objReader.Close()
            bAns = True
        Catch Ex As Exception
            ErrInfo = Ex.Message
        End Try
        Return bAns
    End Function

    ''' <summary>
    ''' The search history file, one address a line: start and end of the newest search first.
    ''' </summary>
    Private Const sHistoryFile As String = "IPAddresses.txt"

    ''' <summary>
    ''' Returns the six history entries. Lines the file lacks, or a missing file, give empty strings.
    ''' </summary>
    Public Function ReadFile() As String()
        Dim sHistory(5) As String
        ' Appending "" turns Nothing from a missing file into an empty string so Replace and Split
        ' still work; dropping carriage returns before splitting on line feeds reads both CRLF and
        ' LF files. "a", CR, LF, "b" gives a, b and four empty strings.
        Dim sLines() As String = Split(Replace(GetFileContents(sHistoryFile) & "", vbCr, ""), vbLf)
        Dim iCounter As Integer

        For iCounter = 0 To UBound(sHistory)
            ' Lines past the sixth are ignored.
            If iCounter <= UBound(sLines) Then sHistory(iCounter) = sLines(iCounter) Else sHistory(iCounter) = ""
        Next iCounter
        Return sHistory
    End Function

    ''' <summary>
    ''' Writes the history entries back, one a line.
    ''' </summary>
    Public Sub WriteFile(ByVal sHistory() As String)
        ' vbNewLine writes CR LF, which ReadFile strips again; both use the same relative path,
        ' resolved against the current directory.
        SaveTextToFile(Join(sHistory, vbNewLine), sHistoryFile)
    End Sub

End Module
