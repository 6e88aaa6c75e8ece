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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.ComputerName = New System.Windows.Forms.Label()
        Me.ComputerIP = New System.Windows.Forms.Label()
        Me.RouterIP = New System.Windows.Forms.Label()
        Me.btnStop = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.zosIPLead = New System.Windows.Forms.Label()
        Me.zosIPLast = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ErrBox = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.GuestName = New System.Windows.Forms.TextBox()
        Me.Domain = New System.Windows.Forms.Label()
        Me.DomName = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.PelmenexLogo = New System.Windows.Forms.Label()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.Version = New System.Windows.Forms.Label()
        Me.chkOpen = New System.Windows.Forms.CheckBox()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'ComputerName
        '
        Me.ComputerName.Font = New System.Drawing.Font("Garamond", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComputerName.Location = New System.Drawing.Point(10, 35)
        Me.ComputerName.Name = "ComputerName"
        Me.ComputerName.Size = New System.Drawing.Size(404, 23)
        Me.ComputerName.TabIndex = 0
        Me.ComputerName.Text = "Label1"
        Me.ComputerName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ComputerIP
        '
        Me.ComputerIP.Font = New System.Drawing.Font("Garamond", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComputerIP.Location = New System.Drawing.Point(10, 60)
        Me.ComputerIP.Name = "ComputerIP"
        Me.ComputerIP.Size = New System.Drawing.Size(404, 23)
        Me.ComputerIP.TabIndex = 0
        Me.ComputerIP.Text = "Label1"
        Me.ComputerIP.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'RouterIP
        '
        Me.RouterIP.Font = New System.Drawing.Font("Garamond", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RouterIP.Location = New System.Drawing.Point(10, 85)
        Me.RouterIP.Name = "RouterIP"
        Me.RouterIP.Size = New System.Drawing.Size(404, 23)
        Me.RouterIP.TabIndex = 0
        Me.RouterIP.Text = "Label1"
        Me.RouterIP.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnStop
        '
        Me.btnStop.BackColor = System.Drawing.Color.Red
        Me.btnStop.Location = New System.Drawing.Point(328, 324)
        Me.btnStop.Name = "btnStop"
        Me.btnStop.Size = New System.Drawing.Size(80, 26)
        Me.btnStop.TabIndex = 6
        Me.btnStop.Text = "Exit"
        Me.btnStop.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Label1.Font = New System.Drawing.Font("Garamond", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Yellow
        Me.Label1.Location = New System.Drawing.Point(2, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(421, 109)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Current Computer IP Information"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'zosIPLead
        '
        Me.zosIPLead.Font = New System.Drawing.Font("Garamond", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.zosIPLead.Location = New System.Drawing.Point(2, 144)
        Me.zosIPLead.Name = "zosIPLead"
        Me.zosIPLead.Size = New System.Drawing.Size(326, 23)
        Me.zosIPLead.TabIndex = 5
        Me.zosIPLead.Text = "Label2"
        Me.zosIPLead.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'zosIPLast
        '
        Me.zosIPLast.Location = New System.Drawing.Point(334, 145)
        Me.zosIPLast.MaxLength = 3
        Me.zosIPLast.Name = "zosIPLast"
        Me.zosIPLast.Size = New System.Drawing.Size(46, 20)
        Me.zosIPLast.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Garamond", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(2, 173)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(332, 23)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "Guest Operating System Identifier (HOSTNAME)"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ErrBox
        '
        Me.ErrBox.Font = New System.Drawing.Font("Garamond", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ErrBox.ForeColor = System.Drawing.Color.Red
        Me.ErrBox.Location = New System.Drawing.Point(6, 269)
        Me.ErrBox.Name = "ErrBox"
        Me.ErrBox.Size = New System.Drawing.Size(408, 52)
        Me.ErrBox.TabIndex = 0
        Me.ErrBox.Text = "Error"
        Me.ErrBox.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ErrBox.Visible = False
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.Lime
        Me.Button1.Location = New System.Drawing.Point(5, 325)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(288, 26)
        Me.Button1.TabIndex = 5
        Me.Button1.Text = "Generate"
        Me.Button1.UseVisualStyleBackColor = False
        '
        'GuestName
        '
        Me.GuestName.Location = New System.Drawing.Point(334, 172)
        Me.GuestName.MaxLength = 4
        Me.GuestName.Name = "GuestName"
        Me.GuestName.Size = New System.Drawing.Size(46, 20)
        Me.GuestName.TabIndex = 2
        '
        'Domain
        '
        Me.Domain.Font = New System.Drawing.Font("Garamond", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Domain.Location = New System.Drawing.Point(1, 193)
        Me.Domain.Name = "Domain"
        Me.Domain.Size = New System.Drawing.Size(320, 42)
        Me.Domain.TabIndex = 12
        Me.Domain.Text = "DOMAINORIGIN  (i.e. WWW,.hostname.COM)"
        Me.Domain.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'DomName
        '
        Me.DomName.Location = New System.Drawing.Point(328, 205)
        Me.DomName.Name = "DomName"
        Me.DomName.Size = New System.Drawing.Size(85, 20)
        Me.DomName.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Enabled = False
        Me.Label3.Font = New System.Drawing.Font("Garamond", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(269, 396)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(154, 13)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Copyright : John Doe"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'PelmenexLogo
        '
        Me.PelmenexLogo.Image = CType(resources.GetObject("PelmenexLogo.Image"), System.Drawing.Image)
        Me.PelmenexLogo.Location = New System.Drawing.Point(2, 354)
        Me.PelmenexLogo.Name = "PelmenexLogo"
        Me.PelmenexLogo.Size = New System.Drawing.Size(177, 55)
        Me.PelmenexLogo.TabIndex = 15
        '
        'Version
        '
        Me.Version.Font = New System.Drawing.Font("Garamond", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Version.ForeColor = System.Drawing.Color.Blue
        Me.Version.Location = New System.Drawing.Point(272, 369)
        Me.Version.Name = "Version"
        Me.Version.Size = New System.Drawing.Size(151, 23)
        Me.Version.TabIndex = 0
        Me.Version.Text = "Version x.x"
        Me.Version.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'chkOpen
        '
        Me.chkOpen.AutoSize = True
        Me.chkOpen.CausesValidation = False
        Me.chkOpen.Checked = True
        Me.chkOpen.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkOpen.Font = New System.Drawing.Font("Garamond", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkOpen.Location = New System.Drawing.Point(83, 244)
        Me.chkOpen.Name = "chkOpen"
        Me.chkOpen.Size = New System.Drawing.Size(245, 22)
        Me.chkOpen.TabIndex = 4
        Me.chkOpen.Text = "Open output file when finished?"
        Me.chkOpen.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkOpen.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(180, 362)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(86, 37)
        Me.Button2.TabIndex = 16
        Me.Button2.Text = "Contact Support"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.LightBlue
        Me.ClientSize = New System.Drawing.Size(426, 416)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.chkOpen)
        Me.Controls.Add(Me.Version)
        Me.Controls.Add(Me.PelmenexLogo)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.DomName)
        Me.Controls.Add(Me.Domain)
        Me.Controls.Add(Me.GuestName)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.ErrBox)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.zosIPLast)
        Me.Controls.Add(Me.zosIPLead)
        Me.Controls.Add(Me.btnStop)
        Me.Controls.Add(Me.RouterIP)
        Me.Controls.Add(Me.ComputerIP)
        Me.Controls.Add(Me.ComputerName)
        Me.Controls.Add(Me.Label1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Form1"
        Me.Text = "Enter Desired Guest IP Address"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ComputerName As System.Windows.Forms.Label
    Friend WithEvents ComputerIP As System.Windows.Forms.Label
    Friend WithEvents RouterIP As System.Windows.Forms.Label
    Friend WithEvents btnStop As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents zosIPLead As System.Windows.Forms.Label
    Friend WithEvents zosIPLast As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ErrBox As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents GuestName As System.Windows.Forms.TextBox
    Friend WithEvents Domain As System.Windows.Forms.Label
    Friend WithEvents DomName As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents PelmenexLogo As System.Windows.Forms.Label
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents Version As System.Windows.Forms.Label
    Friend WithEvents chkOpen As System.Windows.Forms.CheckBox
    Friend WithEvents Button2 As System.Windows.Forms.Button

End Class
