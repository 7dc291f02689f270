Imports System.ComponentModel
Imports System.Threading
Imports ZalleVo

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>
<Assembly: TestCollectionOrderer("ZalleVo.Tests.ByName", "ZalleVo.Tests")>

''' <summary>
''' A LicenseContext that holds a saved key for every type: the tests' own call installs it, so the
''' tests begin behind the licence checks of the licensed controls.
''' </summary>
Public Class KeyContext
    Inherits LicenseContext
    Public Overrides Function GetSavedLicenseKey(ByVal type As Type, ByVal resourceAssembly As Reflection.Assembly) As String
        Return "test key for " & type.FullName
    End Function
End Class

''' <summary>Runs the test collections in the order of their names, so "Z Exit" runs last.</summary>
Public Class ByName
    Implements ITestCollectionOrderer
    Public Function OrderTestCollections(ByVal testCollections As IEnumerable(Of Abstractions.ITestCollection)) As IEnumerable(Of Abstractions.ITestCollection) Implements ITestCollectionOrderer.OrderTestCollections
        Return testCollections.OrderBy(Function(c) c.DisplayName)
    End Function
End Class

''' <summary>
''' Starts ZalleVo once for the whole test run, the way its users do: staticMain.Main on a thread
''' of its own, with the program's data laid beside it (Application.StartupPath, which under the
''' test host is the host's folder; what is laid there is removed when the run ends).
''' </summary>
Public Module Program
    Private ReadOnly dataNames As String() = {"syntax", "help", "symbols", "templates", "colors", "tools", "EditorStrands", "tagdefinitions", "resources", "temp", "projects", "tasks", "snippets", "dictionaries", "defaultUI.xml", "zenvaro.config", "UI.xml", "application.ver"}
    Private started As Boolean
    Public Window As MainWindow
    Private mainError As String

    Public ReadOnly Property StartupPath As String
        Get
            Return Application.StartupPath
        End Get
    End Property

    Public Sub Start()
        If started Then Return
        started = True
        LicenseManager.CurrentContext = New KeyContext()
        LayOutData()
        ' Mono's file dialogs keep earlier runs' file names and folder in a settings file, which then take
        ' the place of a name typed in: each run starts them afresh.
        File.Delete(Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.Personal), ".mono", "mwf_config"))
        Dim ready As New ManualResetEvent(False)
        Dim t As New Thread(Sub()
                                Window = staticMain.MainWindow1
                                ready.Set()
                                Try
                                    staticMain.Main()
                                Catch ex As Exception
                                    mainError = ex.ToString()
                                End Try
                            End Sub)
        t.SetApartmentState(ApartmentState.STA)
        t.IsBackground = True
        t.Start()
        ready.WaitOne()
        WaitFor(Function() Window.IsHandleCreated AndAlso UI(Function() Window.loading Is Nothing OrElse Not CBool(Window.loading)))
        UI(AddressOf WatchDialogs)
    End Sub

    ''' <summary>Runs f on the program's thread and gives its result.</summary>
    Public Function UI(Of T)(ByVal f As Func(Of T)) As T
        Return CType(Window.Invoke(f), T)
    End Function

    Public Sub UI(ByVal a As Action)
        Window.Invoke(a)
    End Sub

    Public Sub WaitFor(ByVal condition As Func(Of Boolean), Optional ByVal seconds As Integer = 60)
        Dim deadline = Date.Now.AddSeconds(seconds)
        Do Until condition()
            If Date.Now > deadline Then
                Dim names = ""
                Try
                    names = UI(Function() String.Join(" | ", Application.OpenForms.Cast(Of Form).Select(Function(f) f.Text & " modal=" & f.Modal.ToString & " " & f.GetType().Name & " visible=" & f.Visible.ToString)))
                Catch ex As Exception
                    names = ex.ToString()
                End Try
                Throw New TimeoutException("condition not met; forms: " & names & "; " & mainError)
            End If
            Thread.Sleep(50)
        Loop
    End Sub

    ''' <summary>Answers the next modal dialog the program shows (every one, with always) by clicking its button with this text.</summary>
    Public Sub Answer(ByVal buttonText As String, Optional ByVal always As Boolean = False)
        OnModal(Function(f)
                    Dim b = FindButton(f, buttonText)
                    Return If(b Is Nothing, Nothing, New Action(AddressOf b.PerformClick))
                End Function, always)
    End Sub

    ''' <summary>
    ''' Answers the next modal dialog the program shows (every one, with always) by the action that answer gives for
    ''' it, Nothing for a dialog it leaves; the timer stops before the action, which may show a dialog of its own.
    ''' </summary>
    Public Sub OnModal(ByVal answer As Func(Of Form, Action), Optional ByVal always As Boolean = False)
        UI(Sub()
               Dim t As New Windows.Forms.Timer With {.Interval = 100}
               AddHandler t.Tick, Sub()
                                      For Each f As Form In Application.OpenForms
                                          Dim act = If(f.Modal, answer(f), Nothing)
                                          If act IsNot Nothing Then t.Enabled = always : act() : Return
                                      Next
                                  End Sub
               t.Start()
           End Sub)
    End Sub

    ''' <summary>
    ''' Closes a modal dialog that no test has answered within thirty seconds, so a test that left one
    ''' open fails instead of holding up the run.
    ''' </summary>
    Private Sub WatchDialogs()
        Dim seen As New Dictionary(Of Form, Date)
        Dim t As New Windows.Forms.Timer With {.Interval = 1000}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                   If Not f.Modal Then Continue For
                                   If Not seen.ContainsKey(f) Then seen(f) = Date.Now
                                   If Date.Now - seen(f) > TimeSpan.FromSeconds(30) Then seen.Remove(f) : f.Close()
                               Next
                           End Sub
        t.Start()
    End Sub

    Private Function FindButton(ByVal c As Control, ByVal text As String) As Button
        For Each child As Control In c.Controls
            If TypeOf child Is Button AndAlso child.Text.Replace("&", "") = text Then Return CType(child, Button)
            Dim b = FindButton(child, text)
            If b IsNot Nothing Then Return b
        Next
        Return Nothing
    End Function

    Private Sub LayOutData()
        Dim source = AppDomain.CurrentDomain.BaseDirectory
        ' One test run at a time lays its data there: a lock file made with CreateNew holds the
        ' run's process id, and one whose process has gone is taken over.
        Dim lockPath = Path.Combine(StartupPath, "zallevo-tests.lock")
        Do
            Try
                Using w As New StreamWriter(New FileStream(lockPath, FileMode.CreateNew))
                    w.Write(Process.GetCurrentProcess().Id)
                End Using
                Exit Do
            Catch ex As IOException
                Try
                    Process.GetProcessById(CInt(File.ReadAllText(lockPath)))
                Catch gone As Exception
                    File.Delete(lockPath)
                End Try
                Thread.Sleep(500)
            End Try
        Loop
        Dim laid As New List(Of String)
        For Each name In dataNames
            Dim target = Path.Combine(StartupPath, name)
            If Directory.Exists(target) Then Directory.Delete(target, True)
            If File.Exists(target) Then File.Delete(target)
            laid.Add(target)
            If Directory.Exists(Path.Combine(source, name)) Then
                CopyFolder(Path.Combine(source, name), target)
            ElseIf File.Exists(Path.Combine(source, name)) Then
                File.Copy(Path.Combine(source, name), target)
            ElseIf Not name.Contains(".") Then
                Directory.CreateDirectory(target)
            End If
        Next
        Directory.CreateDirectory(Path.Combine(StartupPath, "projects", "buffer"))
        AddHandler AppDomain.CurrentDomain.ProcessExit, Sub()
                                                            For Each p In laid
                                                                Try
                                                                    If Directory.Exists(p) Then Directory.Delete(p, True) Else File.Delete(p)
                                                                Catch
                                                                End Try
                                                            Next
                                                            File.Delete(lockPath)
                                                        End Sub
    End Sub

    Private Sub CopyFolder(ByVal source As String, ByVal target As String)
        Directory.CreateDirectory(target)
        For Each f In Directory.GetFiles(source)
            File.Copy(f, Path.Combine(target, Path.GetFileName(f)))
        Next
        For Each d In Directory.GetDirectories(source)
            CopyFolder(d, Path.Combine(target, Path.GetFileName(d)))
        Next
    End Sub
End Module
