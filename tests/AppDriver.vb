Imports System.IO
Imports System.Reflection
Imports System.Threading
Imports System.Xml
Imports ADUserTool

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Starts the program as its own start does (My.MyApplication.Main) on an STA thread, against a
''' fresh copy of the seed directory and with the settings of the seed's settings.cfg, and drives
''' its forms from the test thread. Calls that may open a modal dialog are posted, the rest run
''' through Invoke.
''' </summary>
Friend Class AppDriver
    Implements IDisposable

    Public Shared ReadOnly Here As String = Path.GetDirectoryName(GetType(AppDriver).Assembly.Location)
    Public ReadOnly DirectoryFile As String = Path.GetTempFileName()
    Public Main As frmMain
    Private ReadOnly UiThread As Thread

    Public Sub New(Optional ByVal Settings As Action(Of ADUserTool.My.MySettings) = Nothing, Optional ByVal WaitForMain As Boolean = True)
        File.Copy(Path.Combine(Here, "directory.ldif"), DirectoryFile, True)
        Environment.SetEnvironmentVariable("ADUSERTOOL_DIRECTORY", DirectoryFile)
        LoadSettings(Path.Combine(Here, "settings.cfg"))
        If Settings IsNot Nothing Then Settings(ADUserTool.My.MySettings.Default)
        UiThread = New Thread(Sub() ADUserTool.My.MyApplication.Main(New String() {}))
        UiThread.SetApartmentState(ApartmentState.STA)
        UiThread.IsBackground = True
        UiThread.Start()
        If WaitForMain Then
            Main = WaitFor(Of frmMain)()
            Run(Sub() Application.DoEvents())
        End If
    End Sub

    ''' <summary>
    ''' Sets every setting named in an exported settings file, as Settings > Import and Apply do.
    ''' </summary>
    Public Shared Sub LoadSettings(ByVal FileName As String)
        Dim Settings = ADUserTool.My.MySettings.Default
        Settings.Reset()
        Dim Doc As New XmlDocument
        Doc.Load(FileName)
        For Each Node As XmlElement In Doc.SelectSingleNode("ADNewUser/Settings").ChildNodes
            If TypeOf Settings(Node.Name) Is Specialized.StringCollection Then
                Dim Items As New Specialized.StringCollection
                For Each Item As XmlElement In Node.ChildNodes
                    Items.Add(Item.InnerText)
                Next
                Settings(Node.Name) = Items
            Else
                Settings(Node.Name) = Convert.ChangeType(Node.InnerText, Settings(Node.Name).GetType())
            End If
        Next
    End Sub

    ''' <summary>
    ''' True until the program's own start returns, waiting up to a few seconds for it to end.
    ''' </summary>
    Public Function Running() As Boolean
        Return Not UiThread.Join(3000)
    End Function

    Public Function Ldif() As String
        Return File.ReadAllText(DirectoryFile)
    End Function

    ''' <summary>
    ''' The LDIF record of DN, or Nothing when the directory has no such entry.
    ''' </summary>
    Public Function Entry(ByVal DN As String) As String
        For Each Record As String In Ldif().Replace(vbCrLf, vbLf).Split({vbLf & vbLf}, StringSplitOptions.RemoveEmptyEntries)
            If Record.StartsWith("dn: " & DN & vbLf, StringComparison.OrdinalIgnoreCase) Then Return Record
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Runs Action on the program's thread and waits for it.
    ''' </summary>
    Public Sub Run(ByVal Action As Action)
        Main.Invoke(Action)
    End Sub

    Public Function [Get](Of T)(ByVal Func As Func(Of T)) As T
        Return CType(Main.Invoke(Func), T)
    End Function

    ''' <summary>
    ''' Starts Action on the program's thread without waiting, for clicks that open a modal dialog.
    ''' </summary>
    Public Sub Post(ByVal Action As Action)
        Main.BeginInvoke(Action)
    End Sub

    Public Sub Click(ByVal Button As Button)
        Post(Sub() Button.PerformClick())
    End Sub

    ''' <summary>
    ''' Clicks a control that has no PerformClick, such as a check box, without waiting.
    ''' </summary>
    Public Sub ClickControl(ByVal Target As Control)
        Post(Sub() Target.GetType.GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Target, {EventArgs.Empty}))
    End Sub

    ''' <summary>
    ''' Sends a key press to Target through its window procedure, as the keyboard would.
    ''' </summary>
    Public Sub PressKey(ByVal Target As Control, ByVal Key As Keys)
        Run(Sub()
                Dim Msg As Message = Message.Create(Target.Handle, &H100, New IntPtr(Key), IntPtr.Zero)
                Target.GetType.GetMethod("WndProc", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Target, {Msg})
            End Sub)
    End Sub

    ''' <summary>
    ''' Waits for a shown form of type T (and matching Test) and returns it.
    ''' </summary>
    Public Function WaitFor(Of T As Form)(Optional ByVal Test As Func(Of T, Boolean) = Nothing) As T
        Dim Found As T = Nothing
        Dim Limit As Date = Now.AddSeconds(30)
        Do
            Thread.Sleep(50)
            For Each Frm As Form In Application.OpenForms.Cast(Of Form).ToList
                If TypeOf Frm Is T AndAlso Frm.IsHandleCreated AndAlso Frm.Visible AndAlso (Test Is Nothing OrElse Test(Frm)) Then Found = Frm
            Next
        Loop Until Found IsNot Nothing Or Now > Limit
        If Found Is Nothing Then Throw New TimeoutException("No " & GetType(T).Name & " appeared. Open: " & String.Join(", ", Application.OpenForms.Cast(Of Form).Select(Function(f) f.GetType.Name & If(f.Visible, "", " (hidden)"))))
        Thread.Sleep(100)
        Return Found
    End Function

    ''' <summary>
    ''' Waits for a message box, presses the button with ButtonText and returns the message.
    ''' </summary>
    Public Function Answer(ByVal ButtonText As String) As String
        Dim Box As Form = WaitFor(Of Form)(Function(f) f.GetType.Name = "MessageBoxForm")
        Dim BoxType As Type = Box.GetType
        Dim Message As String = BoxType.GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(Box)
        Dim Buttons As Button() = BoxType.GetField("buttons", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(Box)
        Dim Pressed As Button = Buttons.FirstOrDefault(Function(b) b IsNot Nothing AndAlso b.Text.Replace("&", "") = ButtonText)
        If Pressed Is Nothing Then Throw New InvalidOperationException("No " & ButtonText & " button in the message: " & Message)
        Box.Invoke(Sub() Pressed.PerformClick())
        Settle()
        Return Message
    End Function

    ''' <summary>
    ''' Waits for a file dialog and opens FileName in it, or cancels it when FileName is Nothing.
    ''' </summary>
    Public Sub ChooseFile(ByVal FileName As String)
        Dim Dialog As Form = WaitFor(Of Form)(Function(f) f.GetType.Name = "DialogForm")
        Dim Flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance
        Dim Owner As Object = Dialog.GetType.GetField("owner", Flags).GetValue(Dialog)
        Dim FileBox As ComboBox = GetType(FileDialog).GetField("fileNameComboBox", Flags).GetValue(Owner)
        Dim Open As Button = GetType(FileDialog).GetField("openSaveButton", Flags).GetValue(Owner)
        Dim Cancel As Button = GetType(FileDialog).GetField("cancelButton", Flags).GetValue(Owner)
        Dialog.Invoke(Sub()
                          If FileName Is Nothing Then
                              Cancel.PerformClick()
                          Else
                              FileBox.Text = FileName
                              Open.PerformClick()
                          End If
                      End Sub)
    End Sub

    ''' <summary>
    ''' Waits until no message box or dialog is open on top of the main window.
    ''' </summary>
    Public Sub Settle()
        Thread.Sleep(200)
        If Main IsNot Nothing AndAlso Not Main.IsDisposed Then Run(Sub() Application.DoEvents())
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Dialogs are closed from the newest down, each once the one above it has gone, and the
        ' main window last, so every modal loop on the program's thread ends in turn.
        Dim Limit As Date = Now.AddSeconds(10)
        Do
            Dim Top As Form = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(f) f IsNot Main AndAlso f.IsHandleCreated AndAlso f.Visible)
            If Top Is Nothing Then Exit Do
            Top.BeginInvoke(Sub() Top.Close())
            Thread.Sleep(100)
        Loop Until Now > Limit
        If Main IsNot Nothing AndAlso Not Main.IsDisposed Then
            Main.BeginInvoke(Sub()
                                 Main.Dispose()
                                 Application.ExitThread()
                             End Sub)
        End If
        If Not UiThread.Join(10000) Then Console.WriteLine("The program did not end: " & String.Join(", ", Application.OpenForms.Cast(Of Form).Select(Function(f) f.GetType.Name & If(f.Visible, "", " (hidden)"))))
        File.Delete(DirectoryFile)
    End Sub

End Class
