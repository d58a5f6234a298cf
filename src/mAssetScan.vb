''' <summary>
''' Reads monitor identity from a computer's registry over WMI and returns it with the computer's
''' name. GrabDetails must run first: it binds the shared oEnum to the target's StdRegProv provider,
''' which GetMyKeys then uses to walk the display enumeration tree and collect raw EDID byte arrays.
''' GrabDetails decodes model and serial text from each array's descriptor blocks and builds the
''' result in the public sString before copying it into a structAssetDetails.
''' </summary>
Module mAssetScan
    Private Const HKEY_CURRENT_USER As Int32 = &H80000001
    Public Const HKEY_LOCAL_MACHINE As Int32 = &H80000002
    Public Const HKLM = HKEY_LOCAL_MACHINE

    Public sDefaultMon As String = "SYSTEM\CurrentControlSet\ENUM\DISPLAY"

    ''' <summary>
    ''' oEnum is shared state that GetMyKeys uses but never sets, so GrabDetails must assign it
    ''' before calling GetMyKeys.
    ''' </summary>
    Public oEnum, oMonitor1 As Object

    Private Const REG_SZ = 1
    Private Const REG_EXPAND_SZ = 2
    Private Const REG_BINARY = 3
    Private Const REG_DWORD = 4
    Private Const REG_MULTI_SZ = 7
    Private strRegError As String
    Private nnValue() As Byte
    Public sString As String

    Private Function GetMyKeys() As Object
        Dim moniterBase, enumArray, parent, child, child1 As Object

        ' Always holds one empty slot past the collected EDIDs, because each hit fills the last
        ' slot and then grows the array by one; n monitors give n + 1 entries.
        Dim sMonitorList(0) As Object
        Dim strChild1, strChild2, strParent, sEdidKey, name As String
        Dim sEDID As Object
        Dim x1, x, y, Iname, Iparent, xChild1 As Integer




        oEnum.EnumKey(HKLM, sDefaultMon, moniterBase)


        'First loop to get the parent of monitior model ie: ACER_x172H
        For x = 0 To moniterBase.Length - 1
            strParent = moniterBase(x) & vbNewLine
            name = moniterBase(x)
            oEnum.EnumKey(HKLM, sDefaultMon & "\" & name, parent)

            For y = 0 To parent.Length - 1
                strChild1 = moniterBase(x) & vbNewLine
                strChild2 = parent(y)
                oEnum.EnumKey(HKLM, sDefaultMon & "\" & name & "\" & strChild2, child)

                For Iname = 0 To child.Length - 1
                    strChild1 = moniterBase(x) & vbNewLine
                    strParent = child(Iname)

                    ' Cleared so the Nothing test below reflects this EnumValues call, not a value
                    ' list left from an earlier key.
                    enumArray = Nothing
                    If strParent = "Device Parameters" Then 'Check for Device Parameters Key which contains the EDID Infomation
                        oEnum.EnumValues(HKLM, sDefaultMon & "\" & name & "\" & strChild2 & "\" & strParent, enumArray)

                        If enumArray Is Nothing Then
                        ElseIf enumArray.Equals(DBNull.Value) Then
                        Else

                            For Iparent = 0 To enumArray.Length - 1
                                sEdidKey = enumArray(Iparent)

                                If sEdidKey = "EDID" Then
                                    sEdidKey = sDefaultMon & "\" & name & "\" & strChild2 & "\"


                                    ' Lists the subkeys of the instance key, one level above
                                    ' Device Parameters; an EDID is read only for a subkey named
                                    ' Control.
                                    oEnum.EnumKey(HKLM, sEdidKey, child1)

                                    If child1.Equals(DBNull.Value) Then
                                    Else
                                        For xChild1 = 0 To child1.length - 1
                                            strChild1 = child1(xChild1)


                                            If strChild1 = "Control" Then

                                                ' strParent still holds "Device Parameters" here, so
                                                ' this rebuilds that key's path to read its EDID
                                                ' bytes.
                                                strChild1 = sDefaultMon & "\" & name & "\" & strChild2 & "\" & strParent & "\"
                                                oEnum.GetBinaryValue(HKLM, strChild1, "EDID", sEDID)

                                                sMonitorList(x1) = sEDID
                                                x1 = x1 + 1
                                                ReDim Preserve sMonitorList(x1)

                                            End If
                                        Next
                                    End If
                                End If
                            Next
                        End If
                    End If
                Next
            Next
        Next
        Return sMonitorList

    End Function


    Public Function GrabDetails(ByVal sComputer As String) As structAssetDetails

        Dim vMonitor As Object
        Dim sMonitorList As Object
        Dim sComputerName, sMonitorModel, sMonitorSerial As String
        Dim vLoop, a, b, c, d As Integer


        Dim sPath As String
        Dim oShell As Object
        Dim oRegistry As Object

        oShell = CreateObject("WScript.Shell")

        sPath = "SYSTEM\CurrentControlSet\Control\ComputerName\ComputerName"



        oRegistry = GetObject("winmgmts:{impersonationLevel=impersonate}!\\" & sComputer & "\root\default:StdRegProv")
        ' oEnum is the module-level object GetMyKeys reads, so this assignment has to come before
        ' that call.
        oEnum = GetObject("winmgmts:{impersonationLevel=impersonate}!\\" & sComputer & "\root\default:StdRegProv")

        oRegistry.GetStringValue(HKLM, sPath, "ComputerName", sComputerName)

        vMonitor = GetMyKeys()
        ' c includes the trailing empty slot, so the loop stops at c - 2; with no monitors c is 1,
        ' the loop never runs and sString stays Nothing.
        c = vMonitor.length
        sString = Nothing                                   'This computer's monitors only

        For vLoop = 0 To c - 2
            sMonitorList = vMonitor(vLoop)

            ' The four 18-byte EDID descriptors start at 54, 72, 90 and 108. A display descriptor
            ' starts with two zero bytes and holds its type at its fourth byte: &HFC for the model
            ' name, &HFF for the serial, each in the 13-byte text field from its sixth byte. Zero
            ' bytes are dropped.
            For d = 54 To 108 Step 18
                If sMonitorList(d) = 0 And sMonitorList(d + 1) = 0 Then
                    For a = d + 5 To d + 17
                        b = sMonitorList(a)
                        If b <> 0 And sMonitorList(d + 3) = &HFC Then sMonitorModel = sMonitorModel & Chr(b)
                        If b <> 0 And sMonitorList(d + 3) = &HFF Then sMonitorSerial = sMonitorSerial & Chr(b)
                    Next
                End If
            Next
            ' Model and serial are not cleared between monitors, so both accumulate and only the
            ' last pass's sString survives. For models A, B and serials 1, 2 it ends as "A", tab,
            ' "B 1", tab, "2", tab.
            sString = sMonitorModel & " " & sMonitorSerial & vbTab
            sMonitorModel = sMonitorModel & vbTab
            sMonitorSerial = sMonitorSerial & vbTab

        Next

        ' Only sString reaches the result, through sMonitorModel; sMonitorSerial is not assigned.
        With GrabDetails
            .sComputerName = sComputerName


            .sMonitorModel = sString
        End With
    End Function

    Structure structAssetDetails
        Dim sComputerName As String
        Dim sMonitorModel As String
        Dim sMonitorSerial As String

    End Structure

    
End Module
