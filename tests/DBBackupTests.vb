<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Each test runs in a new working folder that holds alice's Databases folder with her live data
''' and log files, where the form's Windows paths name files under Mono.
''' </summary>
Public Class DBBackupTests
    Implements IDisposable

    ''' <summary>
    ''' The constant ends in a backslash so that file names can be appended directly. It is not
    ''' rooted on Unix, so under Mono it resolves against the current directory, which the
    ''' constructor sets to the work folder.
    ''' </summary>
    Const Databases = "C:\Users\alice\AppData\Local\VirtualStore\Program Files\Dranolio Computer Consulting\Dranolio's Really Simple Sales System 1\Databases\"
    Const Backups = "C:\Sales_backup_Files\Really Simple Sales System v1\"
    Private ReadOnly start As String = Environment.CurrentDirectory
    ''' <summary>
    ''' A random name under the temp folder gives each test instance a folder of its own, and
    ''' Dispose deletes it with everything inside.
    ''' </summary>
    Private ReadOnly work As String = IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName())

    Public Sub New()
        IO.Directory.CreateDirectory(work)
        ' The current directory is process-wide, which is why the assembly attribute turns off
        ' parallel test runs. Changing it must come before the Windows-style paths below are
        ' created.
        Environment.CurrentDirectory = work
        IO.Directory.CreateDirectory(Databases)
        IO.File.WriteAllText(Databases & "RSContactSales.mdf", "live data")
        IO.File.WriteAllText(Databases & "RSContactSales_log.LDF", "live log")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Environment.CurrentDirectory = start
        IO.Directory.Delete(work, True)
    End Sub

    ''' <summary>
    ''' Returns without waiting, so each caller decides whether to wait and for how long.
    ''' UseShellExecute must be False for output redirection to be allowed.
    ''' </summary>
    Private Shared Function Run(file As String, arguments As String) As Process
        Return Process.Start(New ProcessStartInfo(file, arguments) With {.UseShellExecute = False, .RedirectStandardOutput = True})
    End Function

    Private Sub LayScripts()
        ' Both paths are quoted so that spaces in the build or temp folder survive as single
        ' arguments. Tests that expect a backup or restore to succeed call this first; without it,
        ' the form reports "Script file Not Found".
        Run("sh", $"""{IO.Path.Combine(AppContext.BaseDirectory, "stubs", "lay-scripts.sh")}"" ""{work}""").WaitForExit()
    End Sub

    ''' <summary>
    ''' Messages holds the message-box texts in the order they appeared. Asked records whether
    ''' DeleteConfirm was shown. Closed records whether the click itself disposed the form.
    ''' </summary>
    Private Class Clicked
        Public Messages As New List(Of String)
        Public Asked As Boolean
        Public Closed As Boolean
    End Class

    ''' <summary>
    ''' Shows a DBBackup on its own STA thread, types the name on the tab of the button, clicks the
    ''' button and answers each modal dialog from a timer on that thread: DeleteConfirm with its OK
    ''' or Cancel button, a message box by noting its text and closing it.
    ''' </summary>
    Private Shared Function ClickOn(button As String, name As String, Optional confirm As Boolean = True) As Clicked
        Dim result As New Clicked
        ' Windows Forms controls need a single-threaded apartment, so the apartment state is set
        ' before Start.
        Dim thread As New Threading.Thread(
            Sub()
                Dim form As New DBBackup
                form.Show()
                Dim tabs = form.Controls.OfType(Of TabControl).Single()
                ' The tab is found by the button text plus " Database", so "Restore" selects the
                ' tab titled "Restore Database".
                Dim page = tabs.TabPages.Cast(Of TabPage).Single(Function(p) p.Text = button & " Database")
                tabs.SelectedTab = page
                page.Controls.OfType(Of TextBox).Single().Text = name
                ' A Windows Forms timer ticks through the message loop of its own thread. While
                ' PerformClick is blocked in a modal dialog, that dialog's loop still runs the
                ' ticks, and this is what lets the timer answer it.
                Dim timer As New Timer With {.Interval = 100}
                AddHandler timer.Tick,
                    Sub()
                        ' The snapshot is needed because closing a dialog changes OpenForms during
                        ' the loop. Forms that are neither DeleteConfirm nor carry a msgbox_text
                        ' field, such as the DBBackup form itself, are left alone.
                        For Each dialog In Application.OpenForms.Cast(Of Form).ToArray()
                            Dim text = dialog.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                            If TypeOf dialog Is DeleteConfirm Then
                                result.Asked = True
                                If confirm Then dialog.AcceptButton.PerformClick() Else dialog.CancelButton.PerformClick()
                            ElseIf text IsNot Nothing Then
                                result.Messages.Add(text.GetValue(dialog))
                                dialog.Close()
                            End If
                        Next
                    End Sub
                timer.Start()
                page.Controls.OfType(Of Button).Single(Function(b) b.Text = button).PerformClick()
                timer.Dispose()
                ' This is read before the Dispose below, so it reflects only what the click
                ' handler did.
                result.Closed = form.IsDisposed
                form.Dispose()
                Application.DoEvents() ' takes the window off the screen, where the exe's is looked for
            End Sub)
        thread.SetApartmentState(Threading.ApartmentState.STA)
        thread.Start()
        ' A dialog left unanswered would block the thread. The 30-second limit turns that into a
        ' failed assertion instead of a hung run.
        Assert.True(thread.Join(30000))
        Return result
    End Function

    ''' <summary>
    ''' Starts the built exe as users start it and clicks, where its window shows, the Restore Database
    ''' tab if asked and then the Exit button, there at an x that the Backup tab's Exit does not cover.
    ''' </summary>
    <Theory>
    <InlineData("", 485)>
    <InlineData("mousemove --window %1 168 10 click 1", 440)>
    Public Sub TheProgramOpensItsWindowAndExitOnEitherTabEndsIt(restoreTab As String, exitX As Integer)
        Dim program = Run("mono", $"""{GetType(DBBackup).Assembly.Location}""")
        ' search --sync waits for the window, and %1 names the first match. In the second case the
        ' first click, at 168,10, switches to the Restore tab before the Exit click at 440,266.
        Run("xdotool", $"search --sync --onlyvisible --name ""Database Backup/Restore"" {restoreTab} mousemove --window %1 {exitX} 266 click 1").WaitForExit(30000)
        Dim ended = program.WaitForExit(10000)
        ' Killing the process stops a program that failed to exit from outliving the test.
        If Not ended Then program.Kill()
        Assert.True(ended)
    End Sub

    <Fact>
    Public Sub BackupCopiesBothFilesAndClosesTheForm()
        LayScripts()
        Dim clicked = ClickOn("Backup", "alice")
        Assert.False(clicked.Asked)
        Assert.True(clicked.Closed)
        Assert.Equal("live data", IO.File.ReadAllText(Backups & "RSContactSales.mdf"))
        Assert.Equal("live log", IO.File.ReadAllText(Backups & "RSContactSales_log.LDF"))

        ' Only the user-name folder changes. The backup therefore succeeds only if a name
        ' containing a space reaches the scripts as one value.
        Dim spaced = Databases.Replace("\alice\", "\alice smith\")
        IO.Directory.CreateDirectory(spaced)
        IO.File.WriteAllText(spaced & "RSContactSales.mdf", "spaced data")
        IO.File.WriteAllText(spaced & "RSContactSales_log.LDF", "spaced log")
        ' A backup from the first click now exists, so any confirmation is answered with OK by
        ' default.
        Assert.True(ClickOn("Backup", "alice smith").Closed)
        Assert.Equal("spaced data", IO.File.ReadAllText(Backups & "RSContactSales.mdf"))
    End Sub

    <Fact>
    Public Sub BackupOverAnEarlierBackupAsksFirst()
        LayScripts()
        ' Writing only the .mdf is enough to make the form ask before replacing.
        IO.File.WriteAllText(Backups & "RSContactSales.mdf", "old data")
        Dim cancelled = ClickOn("Backup", "alice", confirm:=False)
        Assert.True(cancelled.Asked)
        Assert.Equal({"Operation cancelled"}, cancelled.Messages)
        Assert.False(cancelled.Closed)
        Assert.Equal("old data", IO.File.ReadAllText(Backups & "RSContactSales.mdf"))

        Dim confirmed = ClickOn("Backup", "alice")
        Assert.True(confirmed.Asked)
        Assert.True(confirmed.Closed)
        Assert.Equal("live data", IO.File.ReadAllText(Backups & "RSContactSales.mdf"))
    End Sub

    <Fact>
    Public Sub RestorePutsTheBackupInPlaceOfTheLiveFiles()
        LayScripts()
        AssertShows("Backup files do not exist", "Restore", "alice")
        Assert.Equal("live data", IO.File.ReadAllText(Databases & "RSContactSales.mdf"))

        IO.File.WriteAllText(Backups & "RSContactSales.mdf", "backed-up data")
        IO.File.WriteAllText(Backups & "RSContactSales_log.LDF", "backed-up log")
        Dim cancelled = ClickOn("Restore", "alice", confirm:=False)
        Assert.True(cancelled.Asked)
        Assert.Equal({"Operation cancelled"}, cancelled.Messages)
        Assert.False(cancelled.Closed)
        Assert.Equal("live data", IO.File.ReadAllText(Databases & "RSContactSales.mdf"))

        Dim confirmed = ClickOn("Restore", "alice")
        Assert.True(confirmed.Closed)
        Assert.Equal("backed-up data", IO.File.ReadAllText(Databases & "RSContactSales.mdf"))
        Assert.Equal("backed-up log", IO.File.ReadAllText(Databases & "RSContactSales_log.LDF"))

        ' With no live database file, there is nothing to replace, so the restore proceeds without
        ' asking.
        IO.File.Delete(Databases & "RSContactSales.mdf")
        Dim unasked = ClickOn("Restore", "alice")
        Assert.False(unasked.Asked)
        Assert.True(unasked.Closed)
        Assert.Equal("backed-up data", IO.File.ReadAllText(Databases & "RSContactSales.mdf"))
    End Sub

    Private Shared Sub AssertShows(message As String, button As String, name As String)
        Dim clicked = ClickOn(button, name)
        Assert.Equal({message}, clicked.Messages)
        Assert.False(clicked.Closed)
    End Sub

    <Fact>
    Public Sub EachFailedCheckShowsItsOwnMessageAndKeepsTheFormOpen()
        ' Each step adds one more fault, and each click shows a single message, so the order
        ' reveals which check wins. With the scripts and the log both missing, the log message
        ' appears, which means the log is checked before the scripts. The same reasoning puts the
        ' database file before the log and the directory before both.
        AssertShows("User name is required", "Backup", "")
        AssertShows("User name contains invalid characters", "Backup", "al&ice")
        AssertShows("User name contains invalid characters", "Restore", "al|ice")
        AssertShows("Script file Not Found", "Backup", "alice")
        IO.File.Delete(Databases & "RSContactSales_log.LDF")
        AssertShows("Log file does not exist", "Backup", "alice")
        IO.File.Delete(Databases & "RSContactSales.mdf")
        AssertShows("Database file does not exist", "Backup", "alice")
        ' The directory is deleted without recursion, so both files had to be removed first.
        IO.Directory.Delete(Databases)
        AssertShows("Database Directory Does not exist", "Backup", "alice")
        ' The texts are compared exactly, so the different capitalisation on the Restore path
        ' matters.
        AssertShows("Database Directory does not exist", "Restore", "alice")
    End Sub

End Class
