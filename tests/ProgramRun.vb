''' <summary>
''' Starts the program as a user does: its entry point, in a fresh working folder, on one thread
''' kept for all runs that the application framework makes the main window's thread (Mono's
''' Windows Forms hands asynchronous completions, the pings' among them, to the first such thread).
''' Actions run on that thread through Invoke; dialogs that an action opens are answered by the test.
''' </summary>
Friend Class ProgramRun
    Public ReadOnly Form As frmIPPhonePing
    Public ReadOnly Folder As String = IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName())
    Private Shared ReadOnly s_Starts As New Concurrent.BlockingCollection(Of Boolean)
    Private Shared ReadOnly s_Ended As New Threading.AutoResetEvent(False)
    Private Shared s_Thread As Threading.Thread

    Public Sub New(Optional ByVal sHistory As String = Nothing)
        IO.Directory.CreateDirectory(Folder)
        Environment.CurrentDirectory = Folder
        If sHistory IsNot Nothing Then IO.File.WriteAllText("IPAddresses.txt", sHistory)
        If s_Thread Is Nothing Then
            s_Thread = New Threading.Thread(AddressOf RunEachStart)
            s_Thread.SetApartmentState(Threading.ApartmentState.STA)
            s_Thread.IsBackground = True
            s_Thread.Start()
        End If
        s_Starts.Add(True)
        Form = WaitFor(Function() OpenForms().OfType(Of frmIPPhonePing).FirstOrDefault(Function(f) f.Visible))
    End Sub

    Private Shared Sub RunEachStart()
        Dim entry As Reflection.MethodInfo = GetType(frmIPPhonePing).Assembly.EntryPoint
        For Each bStart As Boolean In s_Starts.GetConsumingEnumerable()
            entry.Invoke(Nothing, New Object() {New String() {}})
            s_Ended.Set()
        Next
    End Sub

    Public Shared Function WaitFor(Of T)(ByVal find As Func(Of T), Optional ByVal iSeconds As Integer = 30) As T
        Dim dtEnd As Date = Now.AddSeconds(iSeconds)
        Do
            Dim found As T = find()
            If found IsNot Nothing AndAlso Not found.Equals(False) Then Return found
            If Now > dtEnd Then Throw New TimeoutException("waited " & iSeconds & " s")
            Threading.Thread.Sleep(100)
        Loop
    End Function

    Public Shared Function OpenForms() As Form()
        SyncLock GetType(ProgramRun)
            Try
                Return Application.OpenForms.Cast(Of Form).ToArray()
            Catch ex As InvalidOperationException
                Return New Form() {}
            End Try
        End SyncLock
    End Function

    Public Sub Run(ByVal action As Action)
        Form.Invoke(action)
    End Sub

    Public Function Read(Of T)(ByVal getter As Func(Of T)) As T
        Return CType(Form.Invoke(getter), T)
    End Function

    ''' <summary>
    ''' Starts an action that opens a modal dialog, and returns that dialog once it shows.
    ''' </summary>
    Public Function OpensDialog(ByVal action As Action) As Form
        Form.BeginInvoke(action)
        Return WaitForDialog()
    End Function

    Public Shared Function WaitForDialog() As Form
        Return WaitFor(Function() OpenForms().FirstOrDefault(Function(f) f.Visible AndAlso f.Modal))
    End Function

    ''' <summary>
    ''' Types the start and end addresses into the eight octet boxes, as a user does.
    ''' </summary>
    Public Sub EnterRange(ByVal sFrom As String, ByVal sTo As String)
        Dim sOctets() As String = (sFrom & "." & sTo).Split("."c)
        Run(Sub()
                Dim boxes() As TextBox = {Form.txt1st, Form.txt2nd, Form.txt3rd, Form.txt4th, Form.txt5th, Form.txt6th, Form.txt7th, Form.txt8th}
                For i As Integer = 0 To 7
                    boxes(i).Text = sOctets(i)
                Next
            End Sub)
    End Sub

    ''' <summary>
    ''' Enters the range in the eight boxes, clicks Start Scanning, then runs whileRunning (if any) on
    ''' the window's thread during the scan. Answers the save dialog the scan opens with answer
    ''' (Nothing: none is answered) and returns the log box text at the scan's end.
    ''' </summary>
    Public Function Scan(ByVal sFrom As String, ByVal sTo As String, Optional ByVal answer As Action(Of Form) = Nothing, Optional ByVal whileRunning As Action = Nothing) As String
        EnterRange(sFrom, sTo)
        Run(Sub() Form.txtLog.Text = "")
        Form.BeginInvoke(Sub() Form.btnGetXML.PerformClick())
        If whileRunning IsNot Nothing Then Form.BeginInvoke(whileRunning)
        If answer IsNot Nothing Then answer(WaitForDialog())
        Return WaitFor(Function() Read(Function() If(Form.txtLog.Text.StartsWith("Scan "), Form.txtLog.Text, Nothing)), 120)
    End Function

    ''' <summary>
    ''' Answers a save dialog as a user does: picks the file type, types the file name, clicks Save.
    ''' </summary>
    Public Shared Sub SaveAs(ByVal dialog As Form, ByVal sFileName As String, ByVal iFilterIndex As Integer)
        dialog.Invoke(Sub()
                          Dim combos() As ComboBox = AllControls(dialog).OfType(Of ComboBox).ToArray()
                          combos.First(Function(c) c.Items.Count > 0 AndAlso c.Items(0).ToString().StartsWith("HTML File")).SelectedIndex = iFilterIndex - 1
                          combos.First(Function(c) c.Text.StartsWith("SerialGrabber")).Text = sFileName
                          AllControls(dialog).OfType(Of Button).First(Function(b) b.Text.Replace("&", "") = "Save").PerformClick()
                      End Sub)
        WaitFor(Function() Not dialog.Visible)
    End Sub

    ''' <summary>
    ''' Closes a dialog as its close box does.
    ''' </summary>
    Public Shared Sub Answer(ByVal dialog As Form)
        dialog.Invoke(Sub() dialog.Close())
        WaitFor(Function() Not dialog.Visible)
    End Sub

    Private Shared Function AllControls(ByVal parent As Control) As IEnumerable(Of Control)
        Return parent.Controls.Cast(Of Control).SelectMany(Function(c) {c}.Concat(AllControls(c)))
    End Function

    ''' <summary>
    ''' Closes every window the program left open, dialogs first, and waits for the program's end.
    ''' </summary>
    Public Sub Close()
        For Each f As Form In OpenForms().OrderBy(Function(w) w Is Form)
            f.BeginInvoke(Sub() f.Close())
        Next
        s_Ended.WaitOne(30000)
    End Sub
End Class
