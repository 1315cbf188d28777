<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class restore_info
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(restore_info))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txt_computer = New System.Windows.Forms.Label()
        Me.txt_zeitpunkt = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txt_OS = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txt_language = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txt_Architecture = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Drives = New System.Windows.Forms.ListBox()
        Me.Users = New System.Windows.Forms.ListBox()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(20, 14)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(91, 20)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Computer:"
        '
        'txt_computer
        '
        Me.txt_computer.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_computer.Location = New System.Drawing.Point(117, 14)
        Me.txt_computer.Name = "txt_computer"
        Me.txt_computer.Size = New System.Drawing.Size(502, 20)
        Me.txt_computer.TabIndex = 1
        '
        'txt_zeitpunkt
        '
        Me.txt_zeitpunkt.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_zeitpunkt.Location = New System.Drawing.Point(117, 44)
        Me.txt_zeitpunkt.Name = "txt_zeitpunkt"
        Me.txt_zeitpunkt.Size = New System.Drawing.Size(502, 20)
        Me.txt_zeitpunkt.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(20, 44)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(91, 20)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Zeitpunkt:"
        '
        'txt_OS
        '
        Me.txt_OS.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_OS.Location = New System.Drawing.Point(117, 77)
        Me.txt_OS.Name = "txt_OS"
        Me.txt_OS.Size = New System.Drawing.Size(502, 20)
        Me.txt_OS.TabIndex = 5
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(20, 77)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(91, 20)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "OS:"
        '
        'txt_language
        '
        Me.txt_language.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_language.Location = New System.Drawing.Point(117, 107)
        Me.txt_language.Name = "txt_language"
        Me.txt_language.Size = New System.Drawing.Size(502, 20)
        Me.txt_language.TabIndex = 7
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(20, 107)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(91, 20)
        Me.Label5.TabIndex = 6
        Me.Label5.Text = "Language:"
        '
        'txt_Architecture
        '
        Me.txt_Architecture.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Architecture.Location = New System.Drawing.Point(117, 141)
        Me.txt_Architecture.Name = "txt_Architecture"
        Me.txt_Architecture.Size = New System.Drawing.Size(502, 20)
        Me.txt_Architecture.TabIndex = 9
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(20, 141)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(91, 20)
        Me.Label6.TabIndex = 8
        Me.Label6.Text = "Architecture:"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(22, 189)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(91, 15)
        Me.Label2.TabIndex = 12
        Me.Label2.Text = "Drives:"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(22, 347)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(91, 15)
        Me.Label7.TabIndex = 13
        Me.Label7.Text = "Users:"
        '
        'Drives
        '
        Me.Drives.FormattingEnabled = True
        Me.Drives.Location = New System.Drawing.Point(24, 207)
        Me.Drives.Name = "Drives"
        Me.Drives.Size = New System.Drawing.Size(594, 121)
        Me.Drives.TabIndex = 14
        '
        'Users
        '
        Me.Users.FormattingEnabled = True
        Me.Users.Location = New System.Drawing.Point(24, 365)
        Me.Users.Name = "Users"
        Me.Users.Size = New System.Drawing.Size(594, 173)
        Me.Users.TabIndex = 15
        '
        'restore_info
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(641, 571)
        Me.Controls.Add(Me.Users)
        Me.Controls.Add(Me.Drives)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txt_Architecture)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.txt_language)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txt_OS)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txt_zeitpunkt)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txt_computer)
        Me.Controls.Add(Me.Label1)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "restore_info"
        Me.Text = "Info"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txt_computer As System.Windows.Forms.Label
    Friend WithEvents txt_zeitpunkt As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txt_OS As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txt_language As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txt_Architecture As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Drives As System.Windows.Forms.ListBox
    Friend WithEvents Users As System.Windows.Forms.ListBox
End Class
