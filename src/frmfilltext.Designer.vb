<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmfilltext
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmfilltext))
        Me.txttext = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txttimeinterval = New System.Windows.Forms.TextBox()
        Me.btnok = New System.Windows.Forms.Button()
        Me.btnclose = New System.Windows.Forms.Button()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtrownum = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtid = New System.Windows.Forms.TextBox()
        Me.ctypetalk = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtcomments = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.rtypelower = New System.Windows.Forms.RadioButton()
        Me.rtypeproper = New System.Windows.Forms.RadioButton()
        Me.rcapital = New System.Windows.Forms.RadioButton()
        Me.rtypeasitis = New System.Windows.Forms.RadioButton()
        Me.chkalt = New System.Windows.Forms.CheckBox()
        Me.chkshift = New System.Windows.Forms.CheckBox()
        Me.chkcontrol = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtshortcut = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'txttext
        '
        Me.txttext.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txttext.Location = New System.Drawing.Point(103, 73)
        Me.txttext.Multiline = True
        Me.txttext.Name = "txttext"
        Me.txttext.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txttext.Size = New System.Drawing.Size(496, 122)
        Me.txttext.TabIndex = 6
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(68, 73)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(33, 13)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Text:"
        '
        'txttimeinterval
        '
        Me.txttimeinterval.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txttimeinterval.Location = New System.Drawing.Point(299, 197)
        Me.txttimeinterval.Name = "txttimeinterval"
        Me.txttimeinterval.Size = New System.Drawing.Size(57, 20)
        Me.txttimeinterval.TabIndex = 7
        '
        'btnok
        '
        Me.btnok.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnok.Location = New System.Drawing.Point(340, 261)
        Me.btnok.Name = "btnok"
        Me.btnok.Size = New System.Drawing.Size(119, 40)
        Me.btnok.TabIndex = 12
        Me.btnok.Text = "Ok"
        Me.btnok.UseVisualStyleBackColor = True
        '
        'btnclose
        '
        Me.btnclose.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnclose.Location = New System.Drawing.Point(464, 261)
        Me.btnclose.Name = "btnclose"
        Me.btnclose.Size = New System.Drawing.Size(119, 40)
        Me.btnclose.TabIndex = 13
        Me.btnclose.Text = "Close"
        Me.btnclose.UseVisualStyleBackColor = True
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 1
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(23, 106)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(52, 13)
        Me.Label4.TabIndex = 62
        Me.Label4.Text = "Row Num"
        Me.Label4.Visible = False
        '
        'txtrownum
        '
        Me.txtrownum.Location = New System.Drawing.Point(23, 122)
        Me.txtrownum.Name = "txtrownum"
        Me.txtrownum.Size = New System.Drawing.Size(61, 20)
        Me.txtrownum.TabIndex = 61
        Me.txtrownum.Visible = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(40, 145)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(18, 13)
        Me.Label5.TabIndex = 64
        Me.Label5.Text = "ID"
        Me.Label5.Visible = False
        '
        'txtid
        '
        Me.txtid.Location = New System.Drawing.Point(25, 161)
        Me.txtid.Name = "txtid"
        Me.txtid.Size = New System.Drawing.Size(59, 20)
        Me.txtid.TabIndex = 63
        Me.txtid.Visible = False
        '
        'ctypetalk
        '
        Me.ctypetalk.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ctypetalk.FormattingEnabled = True
        Me.ctypetalk.Items.AddRange(New Object() {"Typer", "Talker", "Paste"})
        Me.ctypetalk.Location = New System.Drawing.Point(498, 12)
        Me.ctypetalk.Name = "ctypetalk"
        Me.ctypetalk.Size = New System.Drawing.Size(85, 21)
        Me.ctypetalk.TabIndex = 4
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(457, 15)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(41, 13)
        Me.Label7.TabIndex = 67
        Me.Label7.Text = "Action:"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Tahoma", 7.0!)
        Me.Label8.ForeColor = System.Drawing.Color.Navy
        Me.Label8.Location = New System.Drawing.Point(8, 269)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(93, 12)
        Me.Label8.TabIndex = 68
        Me.Label8.Text = "Normal Time Delay:"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Tahoma", 7.0!)
        Me.Label9.ForeColor = System.Drawing.Color.Red
        Me.Label9.Location = New System.Drawing.Point(100, 269)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(167, 12)
        Me.Label9.TabIndex = 69
        Me.Label9.Text = "Typer: 50 / Talker: 0 / Paste: NONE"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(28, 15)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(73, 13)
        Me.Label6.TabIndex = 75
        Me.Label6.Text = "Shortcut Key:"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(40, 40)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(61, 13)
        Me.Label12.TabIndex = 77
        Me.Label12.Text = "Comments:"
        '
        'txtcomments
        '
        Me.txtcomments.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtcomments.Location = New System.Drawing.Point(103, 40)
        Me.txtcomments.Multiline = True
        Me.txtcomments.Name = "txtcomments"
        Me.txtcomments.Size = New System.Drawing.Size(480, 28)
        Me.txtcomments.TabIndex = 5
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.Label15.Location = New System.Drawing.Point(100, 200)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(199, 13)
        Me.Label15.TabIndex = 80
        Me.Label15.Text = "Time Delay For Every Character Typing:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.Label3.Location = New System.Drawing.Point(358, 200)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(74, 13)
        Me.Label3.TabIndex = 81
        Me.Label3.Text = "Milli Second(s)"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(39, 228)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(62, 13)
        Me.Label16.TabIndex = 82
        Me.Label16.Text = "Type Case:"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Tahoma", 7.0!)
        Me.Label10.ForeColor = System.Drawing.Color.Red
        Me.Label10.Location = New System.Drawing.Point(100, 286)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(46, 12)
        Me.Label10.TabIndex = 86
        Me.Label10.Text = "Press Esc"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Tahoma", 7.0!)
        Me.Label11.ForeColor = System.Drawing.Color.Navy
        Me.Label11.Location = New System.Drawing.Point(36, 286)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(65, 12)
        Me.Label11.TabIndex = 85
        Me.Label11.Text = "Stop Typing:"
        '
        'rtypelower
        '
        Me.rtypelower.AutoSize = True
        Me.rtypelower.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.rtypelower.Location = New System.Drawing.Point(469, 228)
        Me.rtypelower.Name = "rtypelower"
        Me.rtypelower.Size = New System.Drawing.Size(107, 17)
        Me.rtypelower.TabIndex = 91
        Me.rtypelower.TabStop = True
        Me.rtypelower.Text = "Type Lower Case"
        Me.rtypelower.UseVisualStyleBackColor = True
        '
        'rtypeproper
        '
        Me.rtypeproper.AutoSize = True
        Me.rtypeproper.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.rtypeproper.Location = New System.Drawing.Point(341, 228)
        Me.rtypeproper.Name = "rtypeproper"
        Me.rtypeproper.Size = New System.Drawing.Size(98, 17)
        Me.rtypeproper.TabIndex = 90
        Me.rtypeproper.TabStop = True
        Me.rtypeproper.Text = "Type Title Case"
        Me.rtypeproper.UseVisualStyleBackColor = True
        '
        'rcapital
        '
        Me.rcapital.AutoSize = True
        Me.rcapital.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.rcapital.Location = New System.Drawing.Point(213, 228)
        Me.rcapital.Name = "rcapital"
        Me.rcapital.Size = New System.Drawing.Size(98, 17)
        Me.rcapital.TabIndex = 89
        Me.rcapital.TabStop = True
        Me.rcapital.Text = "Type All Capital"
        Me.rcapital.UseVisualStyleBackColor = True
        '
        'rtypeasitis
        '
        Me.rtypeasitis.AutoSize = True
        Me.rtypeasitis.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.rtypeasitis.Location = New System.Drawing.Point(105, 228)
        Me.rtypeasitis.Name = "rtypeasitis"
        Me.rtypeasitis.Size = New System.Drawing.Size(86, 17)
        Me.rtypeasitis.TabIndex = 88
        Me.rtypeasitis.TabStop = True
        Me.rtypeasitis.Text = "Type As It Is"
        Me.rtypeasitis.UseVisualStyleBackColor = True
        '
        'chkalt
        '
        Me.chkalt.AutoSize = True
        Me.chkalt.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chkalt.Location = New System.Drawing.Point(222, 13)
        Me.chkalt.Name = "chkalt"
        Me.chkalt.Size = New System.Drawing.Size(36, 17)
        Me.chkalt.TabIndex = 94
        Me.chkalt.Text = "Alt"
        Me.chkalt.UseVisualStyleBackColor = True
        '
        'chkshift
        '
        Me.chkshift.AutoSize = True
        Me.chkshift.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chkshift.Location = New System.Drawing.Point(170, 13)
        Me.chkshift.Name = "chkshift"
        Me.chkshift.Size = New System.Drawing.Size(45, 17)
        Me.chkshift.TabIndex = 93
        Me.chkshift.Text = "Shift"
        Me.chkshift.UseVisualStyleBackColor = True
        '
        'chkcontrol
        '
        Me.chkcontrol.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chkcontrol.Location = New System.Drawing.Point(105, 13)
        Me.chkcontrol.Name = "chkcontrol"
        Me.chkcontrol.Size = New System.Drawing.Size(58, 17)
        Me.chkcontrol.TabIndex = 92
        Me.chkcontrol.Text = "Control"
        Me.chkcontrol.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(263, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(52, 13)
        Me.Label1.TabIndex = 95
        Me.Label1.Text = "Shortcut:"
        '
        'txtshortcut
        '
        Me.txtshortcut.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtshortcut.Location = New System.Drawing.Point(319, 11)
        Me.txtshortcut.Name = "txtshortcut"
        Me.txtshortcut.Size = New System.Drawing.Size(41, 20)
        Me.txtshortcut.TabIndex = 96
        '
        'frmfilltext
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(616, 307)
        Me.Controls.Add(Me.chkalt)
        Me.Controls.Add(Me.chkshift)
        Me.Controls.Add(Me.chkcontrol)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtshortcut)
        Me.Controls.Add(Me.rtypelower)
        Me.Controls.Add(Me.rtypeproper)
        Me.Controls.Add(Me.rcapital)
        Me.Controls.Add(Me.rtypeasitis)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.txtcomments)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.ctypetalk)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtid)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtrownum)
        Me.Controls.Add(Me.btnclose)
        Me.Controls.Add(Me.btnok)
        Me.Controls.Add(Me.txttimeinterval)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txttext)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmfilltext"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Edit Record"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txttext As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txttimeinterval As System.Windows.Forms.TextBox
    Friend WithEvents btnok As System.Windows.Forms.Button
    Friend WithEvents btnclose As System.Windows.Forms.Button
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtrownum As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtid As System.Windows.Forms.TextBox
    Friend WithEvents ctypetalk As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtcomments As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents rtypelower As System.Windows.Forms.RadioButton
    Friend WithEvents rtypeproper As System.Windows.Forms.RadioButton
    Friend WithEvents rcapital As System.Windows.Forms.RadioButton
    Friend WithEvents rtypeasitis As System.Windows.Forms.RadioButton
    Friend WithEvents chkalt As System.Windows.Forms.CheckBox
    Friend WithEvents chkshift As System.Windows.Forms.CheckBox
    Friend WithEvents chkcontrol As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtshortcut As System.Windows.Forms.TextBox
End Class
