<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.SyncStart = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Button1 = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.DoubleBufferedTableLayoutPanel8 = New MediaSync.DoubleBufferedTableLayoutPanel()
        Me.syncstatus = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.ProgressBar_Folders = New MediaSync.CustomProgress()
        Me.ProgressBar_FolderFiles = New MediaSync.CustomProgress()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.ProgressBar_FileBytes = New MediaSync.CustomProgress()
        Me.DoubleBufferedTableLayoutPanel8.SuspendLayout()
        Me.SuspendLayout()
        '
        'SyncStart
        '
        Me.SyncStart.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SyncStart.ForeColor = System.Drawing.Color.Black
        Me.SyncStart.Location = New System.Drawing.Point(16, 75)
        Me.SyncStart.Margin = New System.Windows.Forms.Padding(4)
        Me.SyncStart.Name = "SyncStart"
        Me.SyncStart.Size = New System.Drawing.Size(122, 28)
        Me.SyncStart.TabIndex = 0
        Me.SyncStart.Text = "Start Sync"
        Me.ToolTip1.SetToolTip(Me.SyncStart, "Start or Cancel sync")
        Me.SyncStart.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(12, 28)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(586, 40)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "This utility will download audio for use with our programs" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "A working interne" & _
    "t connection is required."
        Me.Label1.UseMnemonic = False
        '
        'Timer1
        '
        Me.Timer1.Interval = 3000
        '
        'Button1
        '
        Me.Button1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.Location = New System.Drawing.Point(478, 355)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(120, 26)
        Me.Button1.TabIndex = 8
        Me.Button1.Text = "Open / Change"
        Me.ToolTip1.SetToolTip(Me.Button1, "Open local folder or right click to change local folder")
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.SystemColors.ControlLight
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(15, 355)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(457, 26)
        Me.Label3.TabIndex = 10
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(16, 335)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(95, 16)
        Me.Label4.TabIndex = 11
        Me.Label4.Text = "Local Folder"
        '
        'DoubleBufferedTableLayoutPanel8
        '
        Me.DoubleBufferedTableLayoutPanel8.ColumnCount = 2
        Me.DoubleBufferedTableLayoutPanel8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 76.0!))
        Me.DoubleBufferedTableLayoutPanel8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.DoubleBufferedTableLayoutPanel8.Controls.Add(Me.syncstatus, 1, 0)
        Me.DoubleBufferedTableLayoutPanel8.Controls.Add(Me.Label16, 0, 1)
        Me.DoubleBufferedTableLayoutPanel8.Controls.Add(Me.Label33, 0, 3)
        Me.DoubleBufferedTableLayoutPanel8.Controls.Add(Me.ProgressBar_Folders, 1, 1)
        Me.DoubleBufferedTableLayoutPanel8.Controls.Add(Me.ProgressBar_FolderFiles, 1, 3)
        Me.DoubleBufferedTableLayoutPanel8.Controls.Add(Me.Label35, 0, 5)
        Me.DoubleBufferedTableLayoutPanel8.Controls.Add(Me.ProgressBar_FileBytes, 1, 5)
        Me.DoubleBufferedTableLayoutPanel8.Location = New System.Drawing.Point(12, 120)
        Me.DoubleBufferedTableLayoutPanel8.Name = "DoubleBufferedTableLayoutPanel8"
        Me.DoubleBufferedTableLayoutPanel8.RowCount = 7
        Me.DoubleBufferedTableLayoutPanel8.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.DoubleBufferedTableLayoutPanel8.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.DoubleBufferedTableLayoutPanel8.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.DoubleBufferedTableLayoutPanel8.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.DoubleBufferedTableLayoutPanel8.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.DoubleBufferedTableLayoutPanel8.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.DoubleBufferedTableLayoutPanel8.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.DoubleBufferedTableLayoutPanel8.Size = New System.Drawing.Size(589, 186)
        Me.DoubleBufferedTableLayoutPanel8.TabIndex = 12
        '
        'syncstatus
        '
        Me.syncstatus.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.syncstatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.syncstatus.ForeColor = System.Drawing.Color.Black
        Me.syncstatus.Location = New System.Drawing.Point(79, 3)
        Me.syncstatus.Margin = New System.Windows.Forms.Padding(3)
        Me.syncstatus.Name = "syncstatus"
        Me.syncstatus.Padding = New System.Windows.Forms.Padding(5)
        Me.syncstatus.Size = New System.Drawing.Size(507, 34)
        Me.syncstatus.TabIndex = 15
        Me.syncstatus.Text = "Sync Status"
        Me.syncstatus.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label16
        '
        Me.Label16.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(6, 45)
        Me.Label16.Margin = New System.Windows.Forms.Padding(0)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(70, 20)
        Me.Label16.TabIndex = 19
        Me.Label16.Text = "Folder: "
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label33
        '
        Me.Label33.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label33.AutoSize = True
        Me.Label33.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label33.Location = New System.Drawing.Point(28, 85)
        Me.Label33.Margin = New System.Windows.Forms.Padding(0)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(48, 20)
        Me.Label33.TabIndex = 20
        Me.Label33.Text = "File: "
        Me.Label33.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ProgressBar_Folders
        '
        Me.ProgressBar_Folders.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.ProgressBar_Folders.Location = New System.Drawing.Point(79, 43)
        Me.ProgressBar_Folders.Name = "ProgressBar_Folders"
        Me.ProgressBar_Folders.Size = New System.Drawing.Size(507, 24)
        Me.ProgressBar_Folders.TabIndex = 22
        Me.ProgressBar_Folders.Text = Nothing
        '
        'ProgressBar_FolderFiles
        '
        Me.ProgressBar_FolderFiles.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.ProgressBar_FolderFiles.Location = New System.Drawing.Point(79, 83)
        Me.ProgressBar_FolderFiles.Name = "ProgressBar_FolderFiles"
        Me.ProgressBar_FolderFiles.Size = New System.Drawing.Size(507, 24)
        Me.ProgressBar_FolderFiles.TabIndex = 23
        Me.ProgressBar_FolderFiles.Text = Nothing
        '
        'Label35
        '
        Me.Label35.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label35.AutoSize = True
        Me.Label35.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label35.Location = New System.Drawing.Point(12, 125)
        Me.Label35.Margin = New System.Windows.Forms.Padding(0)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(64, 20)
        Me.Label35.TabIndex = 21
        Me.Label35.Text = "Bytes: "
        Me.Label35.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ProgressBar_FileBytes
        '
        Me.ProgressBar_FileBytes.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.ProgressBar_FileBytes.Location = New System.Drawing.Point(79, 123)
        Me.ProgressBar_FileBytes.Name = "ProgressBar_FileBytes"
        Me.ProgressBar_FileBytes.Size = New System.Drawing.Size(507, 24)
        Me.ProgressBar_FileBytes.TabIndex = 24
        Me.ProgressBar_FileBytes.Text = Nothing
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = My.Resources.Resources.MEDIASYNC
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.ClientSize = New System.Drawing.Size(613, 400)
        Me.Controls.Add(Me.DoubleBufferedTableLayoutPanel8)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.SyncStart)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form1"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.Text = "Media Sync"
        Me.DoubleBufferedTableLayoutPanel8.ResumeLayout(False)
        Me.DoubleBufferedTableLayoutPanel8.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents SyncStart As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents DoubleBufferedTableLayoutPanel8 As MediaSync.DoubleBufferedTableLayoutPanel
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents syncstatus As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label

    Friend WithEvents ProgressBar_Folders As MediaSync.CustomProgress
    Friend WithEvents ProgressBar_FolderFiles As MediaSync.CustomProgress
    Friend WithEvents ProgressBar_FileBytes As MediaSync.CustomProgress
End Class
