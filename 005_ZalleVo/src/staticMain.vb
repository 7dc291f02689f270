''' <summary>
''' Holds the application's global state and its startup entry point: shared project, FTP, licence
''' and version settings, the single instances of the main form and editors, and helpers that read
''' the main window. Main exits early when another instance is already running, disposing the
''' pre-built forms. Otherwise it sets the window title and register menu from the licence check,
''' enables visual styles, and runs the message loop on MainWindow1. The helpers reach the UI only
''' through MainWindow1, so they make sense only while it exists.
''' </summary>
Module staticMain
    Public updateAvailable As Boolean
    Public onlineCheck As Boolean

    Public CurrentProject, ProjectUrl, ProjectPort As String
    Public projectType, ProjectServer As Object
    Public projectFTPServer, projectFTPusername, projectFTPpassword, projectFTPport As Object
    Public projectFTPpasv, projectFTPRemotePath, projectFTPOnSave, projectFTPTransferMode As Object
    Public SystemUsername As Object
    Public CloseAllCancel As Boolean
    Friend licencedTo, company As Object
    Public tabListCounter As Object
    Public cancelLoad As Boolean
    Public tempFilenames As String          ' drag and drop filenames
    Public ZenvaRoVersion, ZenvaRoBuild, ZenvaRoMinor As Object
    Public productURL As Object = "http://www.vendor.example"
    Public productOrderURL As Object = "http://www.vendor.example"
    Public productBrief As Object = "Advanced and flexible programmers editor for web and application programming"
    ' vars
    Public VersionMajor As Object = 1
    Public VersionMinor As Object = 1
    Public VersionRevision As Object = 0
    Public VersionBuild As Object = 1
    ' Update Server
    Public updateServer As Object = "http://www.vendor.example/updater/vendor.update"
    Public UpdateID As Object = "ZenvaRo Pro"
    Public Const scramble1 As String = "SCRAMBLE1_PLACEHOLDER"
    Public Const scramble2 As String = "SCRAMBLE2_PLACEHOLDER"
    Public Const scramble3 As String = "SCRAMBLE3_PLACEHOLDER"
    Public Const scramble4 As String = "SCRAMBLE4_PLACEHOLDER"
    Public Const scramble5 As String = "SCRAMBLE5_PLACEHOLDER"
    Public Const scrambleKey As String = "SCRAMBLE_KEY_PLACEHOLDER"
    Public Const productTag As String = "HP"

    Public secureMe1 As New security
    ''' <summary>
    ''' The bounds are upper indices, so this is 101 rows by 4 columns.
    ''' </summary>
    Public FileTypes(100, 3) As String

    ''' <summary>
    ''' These forms are created when the module initialises, before Main runs, so the early-exit
    ''' path must dispose them.
    ''' </summary>
    Public MainWindow1 As MainWindow = New MainWindow  ' main window
    Public preferences1 As New preferences          ' preferences
    Public templates1 As New frmTemplates
    Public startPage1 As New StartPage
    Public projectEditor1 As New projectEditor

    Public snippetsEditor1 As New snippetsEditor
    Public FTPUploader As New ftpTransfer
    Public ProjectPath As String = Application.StartupPath & "/temp"

    Public tasksEditor1 As New TasksEditor
    Public openAnyway1 As New openAnyway

    ''' <summary>
    ''' Holds 201 slots, indices 0 to 200.
    ''' </summary>
    Public tabList(200)

    <STAThread()> _
    Public Sub Main()
        ' single instance check first...
        If AppMessager.CheckPrevInstance() Then
            ' A previous instance is running, so the forms built at module load are released
            ' without ever being shown.
            preferences1.Dispose()
            projectEditor1.Dispose()
            tasksEditor1.Dispose()
            templates1.Dispose()
            MainWindow1.DockingManagerExtender1.Dispose()
            MainWindow1.TabbedGroups1.Dispose()
            MainWindow1.CommandBarManager1.Dispose()
            MainWindow1.Dispose()
            Exit Sub
        End If
        ' An "Eval" result shows the register menu and separator. Any other result reads the
        ' licensee and company instead.
        If secureMe1.checkLicence = "Eval" Then
            MainWindow1.Text = "ZenvaRo Pro - Evaluation"
            MainWindow1.mnuRegister.Visible = True
            MainWindow1.registerSep.Visible = True
        Else
            licencedTo = secureMe1.getUsername()
            company = secureMe1.getCompany()
        End If
        ' enable windows xp visual styles
        Skybound.VisualStyles.VisualStyleProvider.EnableVisualStyles()
        ' load the main window of the app first...
        Application.Run(MainWindow1)

    End Sub
    Public Function statusBarCheckup()
        ' A nonzero key state counts as True, which happens when the key is toggled on or held
        ' down.
        Dim capsFeedback = GetKeyState(20)      'capslock
        Dim numFeedback = GetKeyState(&H90)     ' numlock
        Dim scrollFeedback = GetKeyState(&H91)  ' scroll
        Dim insertFeedback = GetKeyState(&H2D)  'insert
        Try
            With MainWindow1.stbStatusBar
                ' Panels 4, 5 and 6 hold the CAPS, NUM and INS indicators. The scroll-lock state
                ' is read but never displayed.
                If capsFeedback Then
                    .Panels(4).Text = "CAPS"
                Else
                    .Panels(4).Text = ""
                End If
                If numFeedback Then
                    .Panels(5).Text = "NUM"
                Else
                    .Panels(5).Text = ""
                End If
                If insertFeedback Then
                    .Panels(6).Text = "INS"
                Else
                    .Panels(6).Text = ""
                End If
            End With
        Catch
        End Try
    End Function
    Public Function getCurrentDocumentWindow()
        Dim d As Object
        With MainWindow1
            Try

                ' If any link in this chain is missing, the resulting exception is caught and
                ' Nothing is returned, so callers must check for Nothing.
                d = .TabbedGroups1.ActiveNode.TabControl.SelectedTab.Control
            Catch
                d = Nothing
            End Try
        End With
        Return d
    End Function
    Public Function locateTab(ByVal tabTag)
        ' Returns whatever the main window's tab lookup returns for this tag.
        Return MainWindow1.LocateAndSelectTab(tabTag, True)
    End Function
End Module
