<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class Form1
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents DriveList As Microsoft.VisualBasic.Compatibility.VB6.DriveListBox
    Public WithEvents VELRENIASidebar As System.Windows.Forms.PictureBox
    Public WithEvents Username As System.Windows.Forms.TextBox
    Public WithEvents PW As System.Windows.Forms.TextBox
    Public WithEvents Quit As System.Windows.Forms.Button
    Public WithEvents Disconnect As System.Windows.Forms.Button
    Public WithEvents Connect As System.Windows.Forms.Button
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents Password As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.DriveList = New Microsoft.VisualBasic.Compatibility.VB6.DriveListBox()
        Me.VELRENIASidebar = New System.Windows.Forms.PictureBox()
        Me.Username = New System.Windows.Forms.TextBox()
        Me.PW = New System.Windows.Forms.TextBox()
        Me.Quit = New System.Windows.Forms.Button()
        Me.Disconnect = New System.Windows.Forms.Button()
        Me.Connect = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Password = New System.Windows.Forms.Label()
        CType(Me.VELRENIASidebar, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DriveList
        '
        Me.DriveList.BackColor = System.Drawing.SystemColors.Window
        Me.DriveList.Cursor = System.Windows.Forms.Cursors.Default
        Me.DriveList.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DriveList.ForeColor = System.Drawing.SystemColors.WindowText
        Me.DriveList.FormattingEnabled = True
        Me.DriveList.Location = New System.Drawing.Point(296, 239)
        Me.DriveList.Name = "DriveList"
        Me.DriveList.Size = New System.Drawing.Size(81, 21)
        Me.DriveList.TabIndex = 8
        Me.DriveList.Visible = False
        '
        'VELRENIASidebar
        '
        Me.VELRENIASidebar.BackColor = System.Drawing.SystemColors.Control
        Me.VELRENIASidebar.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.VELRENIASidebar.Cursor = System.Windows.Forms.Cursors.Default
        Me.VELRENIASidebar.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.VELRENIASidebar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.VELRENIASidebar.Image = CType(resources.GetObject("VELRENIASidebar.Image"), System.Drawing.Image)
        Me.VELRENIASidebar.Location = New System.Drawing.Point(0, 0)
        Me.VELRENIASidebar.Name = "VELRENIASidebar"
        Me.VELRENIASidebar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.VELRENIASidebar.Size = New System.Drawing.Size(153, 305)
        Me.VELRENIASidebar.TabIndex = 7
        Me.VELRENIASidebar.TabStop = False
        '
        'Username
        '
        Me.Username.AcceptsReturn = True
        Me.Username.BackColor = System.Drawing.SystemColors.Window
        Me.Username.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Username.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Username.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Username.Location = New System.Drawing.Point(160, 72)
        Me.Username.MaxLength = 0
        Me.Username.Name = "Username"
        Me.Username.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Username.Size = New System.Drawing.Size(209, 20)
        Me.Username.TabIndex = 4
        '
        'PW
        '
        Me.PW.AcceptsReturn = True
        Me.PW.BackColor = System.Drawing.SystemColors.Window
        Me.PW.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.PW.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PW.ForeColor = System.Drawing.SystemColors.WindowText
        Me.PW.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.PW.Location = New System.Drawing.Point(160, 144)
        Me.PW.MaxLength = 0
        Me.PW.Name = "PW"
        Me.PW.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.PW.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PW.Size = New System.Drawing.Size(209, 20)
        Me.PW.TabIndex = 0
        '
        'Quit
        '
        Me.Quit.BackColor = System.Drawing.SystemColors.Control
        Me.Quit.Cursor = System.Windows.Forms.Cursors.Default
        Me.Quit.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Quit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Quit.Location = New System.Drawing.Point(296, 272)
        Me.Quit.Name = "Quit"
        Me.Quit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Quit.Size = New System.Drawing.Size(81, 25)
        Me.Quit.TabIndex = 3
        Me.Quit.Text = "Quit"
        Me.Quit.UseVisualStyleBackColor = False
        '
        'Disconnect
        '
        Me.Disconnect.BackColor = System.Drawing.SystemColors.Control
        Me.Disconnect.Cursor = System.Windows.Forms.Cursors.Default
        Me.Disconnect.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Disconnect.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Disconnect.Location = New System.Drawing.Point(168, 208)
        Me.Disconnect.Name = "Disconnect"
        Me.Disconnect.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Disconnect.Size = New System.Drawing.Size(136, 25)
        Me.Disconnect.TabIndex = 2
        Me.Disconnect.Text = "Disconnect M Drive"
        Me.Disconnect.UseVisualStyleBackColor = False
        '
        'Connect
        '
        Me.Connect.BackColor = System.Drawing.SystemColors.Control
        Me.Connect.Cursor = System.Windows.Forms.Cursors.Default
        Me.Connect.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Connect.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Connect.Location = New System.Drawing.Point(168, 176)
        Me.Connect.Name = "Connect"
        Me.Connect.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Connect.Size = New System.Drawing.Size(136, 25)
        Me.Connect.TabIndex = 1
        Me.Connect.Text = "Connect to M Drive"
        Me.Connect.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(216, 48)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(113, 17)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "GALSAREN Username"
        '
        'Password
        '
        Me.Password.BackColor = System.Drawing.SystemColors.Control
        Me.Password.Cursor = System.Windows.Forms.Cursors.Default
        Me.Password.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Password.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Password.Location = New System.Drawing.Point(233, 113)
        Me.Password.Name = "Password"
        Me.Password.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Password.Size = New System.Drawing.Size(71, 17)
        Me.Password.TabIndex = 5
        Me.Password.Text = "Password"
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(387, 303)
        Me.Controls.Add(Me.DriveList)
        Me.Controls.Add(Me.VELRENIASidebar)
        Me.Controls.Add(Me.Username)
        Me.Controls.Add(Me.PW)
        Me.Controls.Add(Me.Quit)
        Me.Controls.Add(Me.Disconnect)
        Me.Controls.Add(Me.Connect)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Password)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Location = New System.Drawing.Point(4, 30)
        Me.Name = "Form1"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Text = "M:\ Drive Connection Assistant"
        CType(Me.VELRENIASidebar, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
