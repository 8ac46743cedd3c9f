''' <summary>
''' Form with a backup tab and a restore tab. Each builds per-user paths from the typed name and
''' runs a batch script, passing that name as its only argument.
''' </summary>
Public Class DBBackup

    ''' <summary>
    ''' takes the scripts that check two directories to see if the batch script process can 
    ''' run and to make sure that there are rekly files to be backed up.  batch scrpit file 
    ''' name:backupdb.bat
    ''' </summary>
    Private Sub ButtonBackup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonBackup.Click

        Dim UserName, PathToTestBackup, FilePathMDFVirtualStore, FilePathLogFileVirtualStore, TestDirForSalesBackupFiles, FilePathBkupFile As String

        UserName = TextBoxUserNameBackup.Text
        ' The paths are built before the name is checked, but nothing touches the disk until both
        ' checks below pass. For a typed name X the folder is
        ' C:\Users\X\AppData\Local\VirtualStore\Program Files\...\Databases\.
        PathToTestBackup = "C:\Users\" + UserName + "\AppData\" + "Local\VirtualStore\Program Files\Dranolio Computer Consulting\Dranolio's Really Simple Sales System 1\Databases\"
        FilePathMDFVirtualStore = "C:\Users\" + UserName + "\AppData\" + "Local\VirtualStore\Program Files\Dranolio Computer Consulting\Dranolio's Really Simple Sales System 1\Databases\RSContactSales.mdf"
        FilePathLogFileVirtualStore = "C:\Users\" + UserName + "\AppData\" + "Local\VirtualStore\Program Files\Dranolio Computer Consulting\Dranolio's Really Simple Sales System 1\Databases\RSContactSales_log.LDF"
        TestDirForSalesBackupFiles = "C:\Sales_backup_Files\Really Simple Sales System v1\"
        FilePathBkupFile = "C:\Sales_backup_Files\Really Simple Sales System v1\RSContactSales.mdf"

        '' go here if empty
        If TextBoxUserNameBackup.Text = Nothing Then
            MessageBox.Show("User name is required")

        ElseIf Not IsSafeUserName(TextBoxUserNameBackup.Text) Then
            MessageBox.Show("User name contains invalid characters")

        Else

            ' test directory for VirtualStore sources
            Dim dirExists As Boolean 'Store our extistence here
            ' Checks run in order: directory, then data file, then log file. The first one that
            ' fails shows its own message, and the script does not run.
            dirExists = ExistsDir(PathToTestBackup)
            If dirExists Then

                ' test file for data file
                Dim fileExists As Boolean
                fileExists = ExistsFile(FilePathMDFVirtualStore)
                If fileExists Then

                    ' test file for log file
                    fileExists = ExistsFile(FilePathLogFileVirtualStore)
                    If fileExists Then

                        ' test for database backup file
                        fileExists = ExistsFile(FilePathBkupFile)

                        ' Only the backed-up .mdf decides whether to ask before overwriting. The
                        ' backed-up log file is not checked here.
                        If fileExists Then
                            'if backup files exist ask user if wants to replace existing files
                            Dim delConfirm As New DeleteConfirm
                            Dim dr As DialogResult
                            dr = delConfirm.ShowDialog()
                            delConfirm.Dispose()

                            ' Any result other than OK, including closing the dialog, counts as
                            ' cancel and runs nothing.
                            If dr = Windows.Forms.DialogResult.OK Then
                                Try
                                    ' Shell waits for the batch script to end, so the form closes
                                    ' only after the copy has finished. A missing script raises
                                    ' FileNotFoundException and leaves the form open for another
                                    ' try.
                                    Shell("C:\Sales_Backup_Files\scripts\backupdb.bat """ + TextBoxUserNameBackup.Text + """", AppWinStyle.NormalFocus, True)
                                    Me.Close()
                                Catch ex As IO.FileNotFoundException
                                    MessageBox.Show("Script file Not Found", "Error", MessageBoxButtons.OK, MessageBoxIcon.Hand)
                                End Try
                            Else
                                MessageBox.Show("Operation cancelled")

                            End If

                            'skip asking if user wants to overwrite backup file
                        Else
                            Try
                                Shell("C:\Sales_Backup_Files\scripts\backupdb.bat """ + TextBoxUserNameBackup.Text + """", AppWinStyle.NormalFocus, True)
                                Me.Close()
                            Catch ex As IO.FileNotFoundException
                                MessageBox.Show("Script file Not Found", "Error", MessageBoxButtons.OK, MessageBoxIcon.Hand)

                            End Try
                        End If

                    Else
                        MessageBox.Show("Log file does not exist")
                    End If

                Else
                    MessageBox.Show("Database file does not exist")

                End If

            Else

                MessageBox.Show("Database Directory Does not exist")

            End If

        End If

    End Sub

    ''' <summary>
    ''' if everything is ok this script will take the back up files and 
    ''' take thier place in the ..Databases folder so that the application can use 
    ''' the restored DB
    ''' batch file name = restoredb.bat
    ''' </summary>
    Private Sub ButtonRestore_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonRestore.Click

        Dim UserName, PathToTestRestore, PathMDFVirtualStore, FilePathLogFileVirtualStore, TestDirForSalesBackupFiles As String

        UserName = TextBoxUserNameRestore.Text
        PathToTestRestore = "C:\Users\" + UserName + "\AppData\" + "Local\VirtualStore\Program Files\Dranolio Computer Consulting\Dranolio's Really Simple Sales System 1\Databases\"
        PathMDFVirtualStore = "C:\Users\" + UserName + "\AppData\" + "Local\VirtualStore\Program Files\Dranolio Computer Consulting\Dranolio's Really Simple Sales System 1\Databases\RSContactSales.mdf"
        FilePathLogFileVirtualStore = "C:\Users\" + UserName + "\AppData\" + "Local\VirtualStore\Program Files\Dranolio Computer Consulting\Dranolio's Really Simple Sales System 1\Databases\RSContactSales_log.LDF"
        TestDirForSalesBackupFiles = "C:\Sales_backup_Files\Really Simple Sales System v1"


        '' go here if empty
        If TextBoxUserNameRestore.Text = Nothing Then
            MessageBox.Show("User name is required")

        ElseIf Not IsSafeUserName(TextBoxUserNameRestore.Text) Then
            MessageBox.Show("User name contains invalid characters")

        Else

            ' test directory for VirtualStore sources
            Dim dirExists As Boolean 'Store our extistence here
            dirExists = ExistsDir(PathToTestRestore)
            If dirExists Then

                ' test file for data file
                Dim fileExists As Boolean
                fileExists = ExistsFile(PathMDFVirtualStore)
                ' Restore checks the directory and both backed-up files. The confirm dialog appears
                ' only when a live data file would be replaced; otherwise the script runs without
                ' asking.
                If Not ExistsFile(TestDirForSalesBackupFiles + "\RSContactSales.mdf") OrElse Not ExistsFile(TestDirForSalesBackupFiles + "\RSContactSales_log.LDF") Then
                    MessageBox.Show("Backup files do not exist")
                ElseIf fileExists Then
                    ' ask the user if she/ he wants to replace existing DB before the DB is replaced
                    ' two database files login and data base if they exist can be replaced with the back up data base files
                    ' if the backup files exist.  then run the batchfile to copy over DB to replace DB.
                    Dim delConfirm As New DeleteConfirm
                    Dim dr As DialogResult
                    dr = delConfirm.ShowDialog()
                    delConfirm.Dispose()

                    If dr = Windows.Forms.DialogResult.OK Then
                        Try
                            Shell("C:\Sales_Backup_Files\scripts\restoredb.bat """ + TextBoxUserNameRestore.Text + """", AppWinStyle.NormalFocus, True)
                            Me.Close()
                        Catch ex As IO.FileNotFoundException
                            MessageBox.Show("Script file Not Found", "Error", MessageBoxButtons.OK, MessageBoxIcon.Hand)
                        End Try
                    Else
                        MessageBox.Show("Operation cancelled")

                    End If
                Else
                    Try
                        Shell("C:\Sales_Backup_Files\scripts\restoredb.bat """ + TextBoxUserNameRestore.Text + """", AppWinStyle.NormalFocus, True)
                        Me.Close()
                    Catch ex As IO.FileNotFoundException
                        MessageBox.Show("Script file Not Found", "Error", MessageBoxButtons.OK, MessageBoxIcon.Hand)
                    End Try
                End If

            Else
                MessageBox.Show("Database Directory does not exist")
            End If

        End If

    End Sub

    Private Sub ButtonExitRestore_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonExitRestore.Click
        ' Application.Exit ends the whole program, while a finished script closes only this form
        ' with Me.Close.
        Application.Exit()
    End Sub

    Private Sub ButtonExitBackup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonExitBackup.Click
        Application.Exit()
    End Sub


    '' code that does the actual test for directory existence
    Public Shared Function ExistsDir(ByVal path As String) As Boolean
        ' Directory.Exists returns False rather than throwing for a bad path or a folder it cannot
        ' read. Either case shows up as "does not exist".
        Return IO.Directory.Exists(path)
    End Function

    ' code that perfomrs the actual function of locating file
    Public Shared Function ExistsFile(ByVal path As String) As Boolean
        Return IO.File.Exists(path)
    End Function

    Public Shared Sub Delete(ByVal path As String)
        IO.File.Delete(path)
    End Sub

    ' the user name is passed to a batch script, so it must not hold command characters
    Private Shared Function IsSafeUserName(ByVal name As String) As Boolean
        ' Any one of these characters rejects the name. An empty string passes this test, so both
        ' callers check for an empty name first.
        Return name.IndexOfAny(New Char() {"&"c, "|"c, "<"c, ">"c, "^"c, "%"c, """"c}) < 0
    End Function


End Class
