Imports ZalleVo.Tests.Program

Public Class StartTests
    <Fact>
    Public Sub Start_behind_the_licence_opens_the_main_window_with_its_panes_and_Welcome_tab()
        Start()
        ' The evaluation title and the visible Register menu show that the program runs
        ' unregistered.
        Assert.Equal("ZenvaRo Pro - Evaluation", UI(Function() Window.Text))
        Assert.True(UI(Function() Window.mnuRegister.Visible))
        ' Every listed pane title must be registered with the docking manager.
        For Each title In {"My Work", "File Explorer 1", "File Explorer 2", "Projects", "Tag Inspector", "Functions", "Labels", "Styles", "Tasks", "Snippets", "Swatches", "Symbols", "ActiveHelp", "Clipboard"}
            Assert.NotNull(UI(Function() Window.DockingManagerExtender1.DockingManager.DockObjects(title)))
        Next
        Assert.Equal("Welcome", UI(Function() Window.TabbedGroups1.ActiveNode.TabPages(0).Title))
        ' Panel 7 of the status bar carries the product name and version.
        Assert.Equal("ZenvaRo Pro 1.1.1", UI(Function() CStr(Window.stbStatusBar.Panels(7).Text)))
    End Sub

    <Fact>
    Public Sub Shipped_start_is_refused_by_the_licence_check()
        ' The built executable is started as a separate process under mono. MONO_IOMAP=all makes
        ' mono ignore case and backslashes in paths.
        Dim exe = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "ZalleVo.exe")
        Dim psi As New ProcessStartInfo("mono", """" & exe & """") With {.UseShellExecute = False, .RedirectStandardError = True, .RedirectStandardOutput = True}
        psi.EnvironmentVariables("MONO_IOMAP") = "all"
        Using p = Process.Start(psi)
            ' Stdout is read asynchronously while stderr is read to the end, so neither pipe can
            ' fill up and stall the child process.
            Dim output = p.StandardOutput.ReadToEndAsync()
            Dim errors = p.StandardError.ReadToEnd()
            Assert.True(p.WaitForExit(60000))
            Assert.NotEqual(0, p.ExitCode)
            Assert.Contains("LicenseException", errors & output.Result)
        End Using
    End Sub
End Class

<Collection("Z Exit")>
Public Class ExitTests
    <Fact>
    Public Sub Exit_closes_the_program_and_writes_UI_xml()
        Start()
        ' The file is deleted first, so finding it afterwards proves that Exit wrote it.
        File.Delete(Path.Combine(StartupPath, "UI.xml"))
        ' always:=True answers No to every prompt, so no open document can hold up the exit.
        Answer("No", always:=True)
        UI(Sub() Window.mnuExit.PerformClick())
        WaitFor(Function() Window.IsDisposed OrElse Not Window.Visible)   ' no Invoke: the program's thread may have ended its loop
        Assert.True(File.Exists(Path.Combine(StartupPath, "UI.xml")))
    End Sub
End Class
