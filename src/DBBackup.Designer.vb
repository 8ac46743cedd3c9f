<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DBBackup
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.BackupTabPage = New System.Windows.Forms.TabPage
        Me.ButtonExitBackup = New System.Windows.Forms.Button
        Me.LabelEnterUserName = New System.Windows.Forms.Label
        Me.TextBoxUserNameBackup = New System.Windows.Forms.TextBox
        Me.ButtonBackup = New System.Windows.Forms.Button
        Me.RestoreTabPage = New System.Windows.Forms.TabPage
        Me.ButtonExitRestore = New System.Windows.Forms.Button
        Me.LabelEnterVistaUserName = New System.Windows.Forms.Label
        Me.TextBoxUserNameRestore = New System.Windows.Forms.TextBox
        Me.ButtonRestore = New System.Windows.Forms.Button
        Me.TabControl1.SuspendLayout()
        Me.BackupTabPage.SuspendLayout()
        Me.RestoreTabPage.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.BackupTabPage)
        Me.TabControl1.Controls.Add(Me.RestoreTabPage)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(463, 271)
        Me.TabControl1.TabIndex = 0
        '
        'BackupTabPage
        '
        Me.BackupTabPage.BackColor = System.Drawing.SystemColors.Control
        Me.BackupTabPage.Controls.Add(Me.ButtonExitBackup)
        Me.BackupTabPage.Controls.Add(Me.LabelEnterUserName)
        Me.BackupTabPage.Controls.Add(Me.TextBoxUserNameBackup)
        Me.BackupTabPage.Controls.Add(Me.ButtonBackup)
        Me.BackupTabPage.Location = New System.Drawing.Point(4, 22)
        Me.BackupTabPage.Name = "BackupTabPage"
        Me.BackupTabPage.Padding = New System.Windows.Forms.Padding(3)
        Me.BackupTabPage.Size = New System.Drawing.Size(455, 245)
        Me.BackupTabPage.TabIndex = 0
        Me.BackupTabPage.Text = "Backup Database"
        '
        'ButtonExitBackup
        '
        Me.ButtonExitBackup.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonExitBackup.Location = New System.Drawing.Point(374, 214)
        Me.ButtonExitBackup.Name = "ButtonExitBackup"
        Me.ButtonExitBackup.Size = New System.Drawing.Size(75, 23)
        Me.ButtonExitBackup.TabIndex = 4
        Me.ButtonExitBackup.Text = "Exit"
        Me.ButtonExitBackup.UseVisualStyleBackColor = True
        '
        'LabelEnterUserName
        '
        Me.LabelEnterUserName.AutoSize = True
        Me.LabelEnterUserName.Location = New System.Drawing.Point(9, 24)
        Me.LabelEnterUserName.Name = "LabelEnterUserName"
        Me.LabelEnterUserName.Size = New System.Drawing.Size(114, 13)
        Me.LabelEnterUserName.TabIndex = 2
        Me.LabelEnterUserName.Text = "Enter Vista UserName:"
        '
        'TextBoxUserNameBackup
        '
        Me.TextBoxUserNameBackup.Location = New System.Drawing.Point(126, 17)
        Me.TextBoxUserNameBackup.Name = "TextBoxUserNameBackup"
        Me.TextBoxUserNameBackup.Size = New System.Drawing.Size(182, 20)
        Me.TextBoxUserNameBackup.TabIndex = 1
        '
        'ButtonBackup
        '
        Me.ButtonBackup.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonBackup.Location = New System.Drawing.Point(374, 183)
        Me.ButtonBackup.Name = "ButtonBackup"
        Me.ButtonBackup.Size = New System.Drawing.Size(75, 23)
        Me.ButtonBackup.TabIndex = 0
        Me.ButtonBackup.Text = "Backup"
        Me.ButtonBackup.UseVisualStyleBackColor = True
        '
        'RestoreTabPage
        '
        Me.RestoreTabPage.BackColor = System.Drawing.SystemColors.Control
        Me.RestoreTabPage.Controls.Add(Me.ButtonExitRestore)
        Me.RestoreTabPage.Controls.Add(Me.LabelEnterVistaUserName)
        Me.RestoreTabPage.Controls.Add(Me.TextBoxUserNameRestore)
        Me.RestoreTabPage.Controls.Add(Me.ButtonRestore)
        Me.RestoreTabPage.Location = New System.Drawing.Point(4, 22)
        Me.RestoreTabPage.Name = "RestoreTabPage"
        Me.RestoreTabPage.Padding = New System.Windows.Forms.Padding(3)
        Me.RestoreTabPage.Size = New System.Drawing.Size(455, 245)
        Me.RestoreTabPage.TabIndex = 1
        Me.RestoreTabPage.Text = "Restore Database"
        '
        'ButtonExitRestore
        '
        Me.ButtonExitRestore.Location = New System.Drawing.Point(372, 216)
        Me.ButtonExitRestore.Name = "ButtonExitRestore"
        Me.ButtonExitRestore.Size = New System.Drawing.Size(75, 23)
        Me.ButtonExitRestore.TabIndex = 7
        Me.ButtonExitRestore.Text = "Exit"
        Me.ButtonExitRestore.UseVisualStyleBackColor = True
        '
        'LabelEnterVistaUserName
        '
        Me.LabelEnterVistaUserName.AutoSize = True
        Me.LabelEnterVistaUserName.Location = New System.Drawing.Point(9, 24)
        Me.LabelEnterVistaUserName.Name = "LabelEnterVistaUserName"
        Me.LabelEnterVistaUserName.Size = New System.Drawing.Size(114, 13)
        Me.LabelEnterVistaUserName.TabIndex = 5
        Me.LabelEnterVistaUserName.Text = "Enter Vista UserName:"
        '
        'TextBoxUserNameRestore
        '
        Me.TextBoxUserNameRestore.Location = New System.Drawing.Point(126, 17)
        Me.TextBoxUserNameRestore.Name = "TextBoxUserNameRestore"
        Me.TextBoxUserNameRestore.Size = New System.Drawing.Size(182, 20)
        Me.TextBoxUserNameRestore.TabIndex = 4
        '
        'ButtonRestore
        '
        Me.ButtonRestore.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonRestore.Location = New System.Drawing.Point(372, 183)
        Me.ButtonRestore.Name = "ButtonRestore"
        Me.ButtonRestore.Size = New System.Drawing.Size(75, 23)
        Me.ButtonRestore.TabIndex = 0
        Me.ButtonRestore.Text = "Restore"
        Me.ButtonRestore.UseVisualStyleBackColor = True
        '
        'DBBackup
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(463, 271)
        Me.Controls.Add(Me.TabControl1)
        Me.Name = "DBBackup"
        Me.Text = "Database Backup/Restore"
        Me.TabControl1.ResumeLayout(False)
        Me.BackupTabPage.ResumeLayout(False)
        Me.BackupTabPage.PerformLayout()
        Me.RestoreTabPage.ResumeLayout(False)
        Me.RestoreTabPage.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents BackupTabPage As System.Windows.Forms.TabPage
    Friend WithEvents ButtonBackup As System.Windows.Forms.Button
    Friend WithEvents RestoreTabPage As System.Windows.Forms.TabPage
    Friend WithEvents ButtonRestore As System.Windows.Forms.Button
    Friend WithEvents LabelEnterUserName As System.Windows.Forms.Label
    Friend WithEvents TextBoxUserNameBackup As System.Windows.Forms.TextBox
    Friend WithEvents LabelEnterVistaUserName As System.Windows.Forms.Label
    Friend WithEvents TextBoxUserNameRestore As System.Windows.Forms.TextBox
    Friend WithEvents ButtonExitBackup As System.Windows.Forms.Button
    Friend WithEvents ButtonExitRestore As System.Windows.Forms.Button

End Class
