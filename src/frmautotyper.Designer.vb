<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmautotyper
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmautotyper))
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.dgtext = New System.Windows.Forms.DataGridView()
        Me.ID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.rtypeasitis = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.rcapital = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.rtypeproper = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.rtypelower = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.serial = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.comments = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.text1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.hot_control = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.hot_shift = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.hot_alt = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.shortcut = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.time_int = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.typer_talker = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.btnadd = New System.Windows.Forms.Button()
        Me.btndelete = New System.Windows.Forms.Button()
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.btnminimize = New System.Windows.Forms.Button()
        Me.NotifyIcon1 = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.btnhelp = New System.Windows.Forms.Button()
        Me.Timer3 = New System.Windows.Forms.Timer(Me.components)
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.TutorialToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VideoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ShareOnFacebookToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ShareOnTwitterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ShareOnGoogleToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.RegisterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnedit = New System.Windows.Forms.Button()
        Me.btnenable = New System.Windows.Forms.Button()
        Me.btndisable = New System.Windows.Forms.Button()
        CType(Me.dgtext, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Timer1
        '
        Me.Timer1.Interval = 60000
        '
        'dgtext
        '
        Me.dgtext.AllowUserToAddRows = False
        Me.dgtext.AllowUserToDeleteRows = False
        Me.dgtext.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgtext.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ID, Me.rtypeasitis, Me.rcapital, Me.rtypeproper, Me.rtypelower, Me.serial, Me.comments, Me.text1, Me.hot_control, Me.hot_shift, Me.hot_alt, Me.shortcut, Me.time_int, Me.typer_talker})
        Me.dgtext.Location = New System.Drawing.Point(7, 12)
        Me.dgtext.MultiSelect = False
        Me.dgtext.Name = "dgtext"
        Me.dgtext.ReadOnly = True
        Me.dgtext.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgtext.Size = New System.Drawing.Size(715, 275)
        Me.dgtext.TabIndex = 56
        '
        'ID
        '
        Me.ID.HeaderText = "#"
        Me.ID.Name = "ID"
        Me.ID.ReadOnly = True
        Me.ID.Visible = False
        Me.ID.Width = 50
        '
        'rtypeasitis
        '
        Me.rtypeasitis.HeaderText = "rtypeasitis"
        Me.rtypeasitis.Name = "rtypeasitis"
        Me.rtypeasitis.ReadOnly = True
        Me.rtypeasitis.Visible = False
        '
        'rcapital
        '
        Me.rcapital.HeaderText = "rcapital"
        Me.rcapital.Name = "rcapital"
        Me.rcapital.ReadOnly = True
        Me.rcapital.Visible = False
        '
        'rtypeproper
        '
        Me.rtypeproper.HeaderText = "rtypeproper"
        Me.rtypeproper.Name = "rtypeproper"
        Me.rtypeproper.ReadOnly = True
        Me.rtypeproper.Visible = False
        '
        'rtypelower
        '
        Me.rtypelower.HeaderText = "rtypelower"
        Me.rtypelower.Name = "rtypelower"
        Me.rtypelower.ReadOnly = True
        Me.rtypelower.Visible = False
        '
        'serial
        '
        Me.serial.HeaderText = "#"
        Me.serial.Name = "serial"
        Me.serial.ReadOnly = True
        Me.serial.Width = 50
        '
        'comments
        '
        Me.comments.HeaderText = "Comments"
        Me.comments.Name = "comments"
        Me.comments.ReadOnly = True
        '
        'text1
        '
        Me.text1.HeaderText = "Text"
        Me.text1.Name = "text1"
        Me.text1.ReadOnly = True
        Me.text1.Width = 260
        '
        'hot_control
        '
        Me.hot_control.HeaderText = "Control"
        Me.hot_control.Name = "hot_control"
        Me.hot_control.ReadOnly = True
        Me.hot_control.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.hot_control.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.hot_control.Width = 50
        '
        'hot_shift
        '
        Me.hot_shift.HeaderText = "Shift"
        Me.hot_shift.Name = "hot_shift"
        Me.hot_shift.ReadOnly = True
        Me.hot_shift.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.hot_shift.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.hot_shift.Width = 50
        '
        'hot_alt
        '
        Me.hot_alt.HeaderText = "Alt"
        Me.hot_alt.Name = "hot_alt"
        Me.hot_alt.ReadOnly = True
        Me.hot_alt.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.hot_alt.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.hot_alt.Width = 50
        '
        'shortcut
        '
        Me.shortcut.HeaderText = "Key"
        Me.shortcut.Name = "shortcut"
        Me.shortcut.ReadOnly = True
        Me.shortcut.Width = 50
        '
        'time_int
        '
        Me.time_int.HeaderText = "Time Interval"
        Me.time_int.Name = "time_int"
        Me.time_int.ReadOnly = True
        Me.time_int.Visible = False
        '
        'typer_talker
        '
        Me.typer_talker.HeaderText = "Action"
        Me.typer_talker.Name = "typer_talker"
        Me.typer_talker.ReadOnly = True
        Me.typer_talker.Width = 60
        '
        'btnadd
        '
        Me.btnadd.Location = New System.Drawing.Point(5, 290)
        Me.btnadd.Name = "btnadd"
        Me.btnadd.Size = New System.Drawing.Size(88, 46)
        Me.btnadd.TabIndex = 57
        Me.btnadd.Text = "Add New"
        Me.btnadd.UseVisualStyleBackColor = True
        '
        'btndelete
        '
        Me.btndelete.Location = New System.Drawing.Point(193, 290)
        Me.btndelete.Name = "btndelete"
        Me.btndelete.Size = New System.Drawing.Size(88, 46)
        Me.btndelete.TabIndex = 58
        Me.btndelete.Text = "Delete"
        Me.btndelete.UseVisualStyleBackColor = True
        '
        'Timer2
        '
        Me.Timer2.Interval = 1
        '
        'btnminimize
        '
        Me.btnminimize.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.btnminimize.Location = New System.Drawing.Point(598, 290)
        Me.btnminimize.Name = "btnminimize"
        Me.btnminimize.Size = New System.Drawing.Size(124, 46)
        Me.btnminimize.TabIndex = 60
        Me.btnminimize.Text = "Hide to System Tray"
        Me.btnminimize.UseVisualStyleBackColor = True
        '
        'NotifyIcon1
        '
        Me.NotifyIcon1.Text = "Auto Typer"
        Me.NotifyIcon1.Visible = True
        '
        'btnhelp
        '
        Me.btnhelp.Location = New System.Drawing.Point(520, 290)
        Me.btnhelp.Name = "btnhelp"
        Me.btnhelp.Size = New System.Drawing.Size(72, 46)
        Me.btnhelp.TabIndex = 61
        Me.btnhelp.Text = "Help"
        Me.btnhelp.UseVisualStyleBackColor = True
        '
        'Timer3
        '
        Me.Timer3.Interval = 1
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TutorialToolStripMenuItem, Me.VideoToolStripMenuItem, Me.ToolStripMenuItem2, Me.ShareOnFacebookToolStripMenuItem, Me.ShareOnTwitterToolStripMenuItem, Me.ShareOnGoogleToolStripMenuItem, Me.ToolStripMenuItem1, Me.RegisterToolStripMenuItem, Me.AboutToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(175, 170)
        '
        'TutorialToolStripMenuItem
        '
        Me.TutorialToolStripMenuItem.Name = "TutorialToolStripMenuItem"
        Me.TutorialToolStripMenuItem.Size = New System.Drawing.Size(174, 22)
        Me.TutorialToolStripMenuItem.Text = "Tutorial"
        '
        'VideoToolStripMenuItem
        '
        Me.VideoToolStripMenuItem.Name = "VideoToolStripMenuItem"
        Me.VideoToolStripMenuItem.Size = New System.Drawing.Size(174, 22)
        Me.VideoToolStripMenuItem.Text = "Video"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(171, 6)
        '
        'ShareOnFacebookToolStripMenuItem
        '
        Me.ShareOnFacebookToolStripMenuItem.Name = "ShareOnFacebookToolStripMenuItem"
        Me.ShareOnFacebookToolStripMenuItem.Size = New System.Drawing.Size(174, 22)
        Me.ShareOnFacebookToolStripMenuItem.Text = "Share on Facebook"
        '
        'ShareOnTwitterToolStripMenuItem
        '
        Me.ShareOnTwitterToolStripMenuItem.Name = "ShareOnTwitterToolStripMenuItem"
        Me.ShareOnTwitterToolStripMenuItem.Size = New System.Drawing.Size(174, 22)
        Me.ShareOnTwitterToolStripMenuItem.Text = "Share on Twitter"
        '
        'ShareOnGoogleToolStripMenuItem
        '
        Me.ShareOnGoogleToolStripMenuItem.Name = "ShareOnGoogleToolStripMenuItem"
        Me.ShareOnGoogleToolStripMenuItem.Size = New System.Drawing.Size(174, 22)
        Me.ShareOnGoogleToolStripMenuItem.Text = "Share on Google+"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(171, 6)
        '
        'RegisterToolStripMenuItem
        '
        Me.RegisterToolStripMenuItem.Name = "RegisterToolStripMenuItem"
        Me.RegisterToolStripMenuItem.Size = New System.Drawing.Size(174, 22)
        Me.RegisterToolStripMenuItem.Text = "Register"
        '
        'AboutToolStripMenuItem
        '
        Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
        Me.AboutToolStripMenuItem.Size = New System.Drawing.Size(174, 22)
        Me.AboutToolStripMenuItem.Text = "About"
        '
        'btnedit
        '
        Me.btnedit.Location = New System.Drawing.Point(99, 290)
        Me.btnedit.Name = "btnedit"
        Me.btnedit.Size = New System.Drawing.Size(88, 46)
        Me.btnedit.TabIndex = 62
        Me.btnedit.Text = "Edit"
        Me.btnedit.UseVisualStyleBackColor = True
        '
        'btnenable
        '
        Me.btnenable.Location = New System.Drawing.Point(441, 290)
        Me.btnenable.Name = "btnenable"
        Me.btnenable.Size = New System.Drawing.Size(72, 23)
        Me.btnenable.TabIndex = 63
        Me.btnenable.Text = "Enable"
        Me.btnenable.UseVisualStyleBackColor = True
        '
        'btndisable
        '
        Me.btndisable.Location = New System.Drawing.Point(441, 313)
        Me.btndisable.Name = "btndisable"
        Me.btndisable.Size = New System.Drawing.Size(72, 23)
        Me.btndisable.TabIndex = 64
        Me.btndisable.Text = "Disable"
        Me.btndisable.UseVisualStyleBackColor = True
        '
        'frmautotyper
        '
        Me.AcceptButton = Me.btnadd
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(727, 338)
        Me.Controls.Add(Me.btndisable)
        Me.Controls.Add(Me.btnenable)
        Me.Controls.Add(Me.btnedit)
        Me.Controls.Add(Me.btnhelp)
        Me.Controls.Add(Me.btnminimize)
        Me.Controls.Add(Me.btndelete)
        Me.Controls.Add(Me.btnadd)
        Me.Controls.Add(Me.dgtext)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmautotyper"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Smart Auto Typer Talker and Paste"
        CType(Me.dgtext, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents dgtext As System.Windows.Forms.DataGridView
    Friend WithEvents btnadd As System.Windows.Forms.Button
    Friend WithEvents btndelete As System.Windows.Forms.Button
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents btnminimize As System.Windows.Forms.Button
    Friend WithEvents NotifyIcon1 As System.Windows.Forms.NotifyIcon
    Friend WithEvents btnhelp As System.Windows.Forms.Button
    Friend WithEvents Timer3 As System.Windows.Forms.Timer
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents TutorialToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents VideoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ShareOnFacebookToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ShareOnTwitterToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ShareOnGoogleToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AboutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RegisterToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnedit As System.Windows.Forms.Button
    Friend WithEvents btnenable As System.Windows.Forms.Button
    Friend WithEvents btndisable As System.Windows.Forms.Button
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents rtypeasitis As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents rcapital As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents rtypeproper As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents rtypelower As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents serial As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents comments As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents text1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents hot_control As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents hot_shift As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents hot_alt As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents shortcut As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents time_int As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents typer_talker As System.Windows.Forms.DataGridViewTextBoxColumn

End Class
