<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class start
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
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

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(start))
        Me.backup_directory = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.backup_user = New System.Windows.Forms.ComboBox()
        Me.backup_domain = New System.Windows.Forms.TextBox()
        Me.RadioButton3 = New System.Windows.Forms.RadioButton()
        Me.RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.backup_localonly = New System.Windows.Forms.CheckBox()
        Me.backup_clipboard = New System.Windows.Forms.Button()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.backup_offline_windows_old = New System.Windows.Forms.RadioButton()
        Me.backup_offline_windows = New System.Windows.Forms.RadioButton()
        Me.backup_online = New System.Windows.Forms.RadioButton()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.backup_offline_windir = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.backup_vsc = New System.Windows.Forms.CheckBox()
        Me.backup_efs_copy_raw = New System.Windows.Forms.CheckBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.backup_x64 = New System.Windows.Forms.RadioButton()
        Me.backup_x86 = New System.Windows.Forms.RadioButton()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.back_log_verbosity = New System.Windows.Forms.ComboBox()
        Me.backup_isadmin = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.restore_info = New System.Windows.Forms.Button()
        Me.restore_clipboard = New System.Windows.Forms.Button()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.restore_user = New System.Windows.Forms.ComboBox()
        Me.restore_user_rdb = New System.Windows.Forms.RadioButton()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.restore_move_user_new = New System.Windows.Forms.TextBox()
        Me.restore_move_user_old = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.restore_move_domain_new = New System.Windows.Forms.TextBox()
        Me.restore_move_user = New System.Windows.Forms.RadioButton()
        Me.restore_move_domain_old = New System.Windows.Forms.TextBox()
        Me.restore_move_domain = New System.Windows.Forms.RadioButton()
        Me.restore_defualt = New System.Windows.Forms.RadioButton()
        Me.restore_isadmin = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.restore_x64 = New System.Windows.Forms.RadioButton()
        Me.restore_x86 = New System.Windows.Forms.RadioButton()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.restore_log_verbosity = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.restore_directory = New System.Windows.Forms.TextBox()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.Rules = New System.Windows.Forms.DataGridView()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.LinkLabel2 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Status = New System.Windows.Forms.Label()
        Me.Timer_Fortschritt = New System.Windows.Forms.Timer(Me.components)
        Me.LinkLabel3 = New System.Windows.Forms.LinkLabel()
        Me.version_lbl = New System.Windows.Forms.Label()
        Me.Button8 = New System.Windows.Forms.Button()
        Me.Rules_lbl = New System.Windows.Forms.Label()
        Me.Rules_lbl_2 = New System.Windows.Forms.Label()
        Me.GroupBox1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        CType(Me.Rules, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage3.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.SuspendLayout()
        '
        'backup_directory
        '
        Me.backup_directory.Location = New System.Drawing.Point(33, 130)
        Me.backup_directory.Name = "backup_directory"
        Me.backup_directory.Size = New System.Drawing.Size(801, 23)
        Me.backup_directory.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.MenuText
        Me.Label1.Location = New System.Drawing.Point(30, 108)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(165, 19)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Backup Verzeichnis"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.backup_user)
        Me.GroupBox1.Controls.Add(Me.backup_domain)
        Me.GroupBox1.Controls.Add(Me.RadioButton3)
        Me.GroupBox1.Controls.Add(Me.RadioButton2)
        Me.GroupBox1.Controls.Add(Me.RadioButton1)
        Me.GroupBox1.Location = New System.Drawing.Point(33, 39)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(862, 57)
        Me.GroupBox1.TabIndex = 4
        Me.GroupBox1.TabStop = False
        '
        'backup_user
        '
        Me.backup_user.FormattingEnabled = True
        Me.backup_user.Location = New System.Drawing.Point(262, 22)
        Me.backup_user.Name = "backup_user"
        Me.backup_user.Size = New System.Drawing.Size(251, 24)
        Me.backup_user.TabIndex = 13
        '
        'backup_domain
        '
        Me.backup_domain.Location = New System.Drawing.Point(692, 23)
        Me.backup_domain.Name = "backup_domain"
        Me.backup_domain.Size = New System.Drawing.Size(158, 23)
        Me.backup_domain.TabIndex = 4
        '
        'RadioButton3
        '
        Me.RadioButton3.AutoSize = True
        Me.RadioButton3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.RadioButton3.Location = New System.Drawing.Point(535, 23)
        Me.RadioButton3.Name = "RadioButton3"
        Me.RadioButton3.Size = New System.Drawing.Size(151, 20)
        Me.RadioButton3.TabIndex = 3
        Me.RadioButton3.Text = "Domain Benutzer"
        Me.RadioButton3.UseVisualStyleBackColor = True
        '
        'RadioButton2
        '
        Me.RadioButton2.AutoSize = True
        Me.RadioButton2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.RadioButton2.ForeColor = System.Drawing.SystemColors.MenuText
        Me.RadioButton2.Location = New System.Drawing.Point(98, 23)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(163, 20)
        Me.RadioButton2.TabIndex = 1
        Me.RadioButton2.Text = "einzelner Benutzer"
        Me.RadioButton2.UseVisualStyleBackColor = True
        '
        'RadioButton1
        '
        Me.RadioButton1.Checked = True
        Me.RadioButton1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.RadioButton1.ForeColor = System.Drawing.SystemColors.MenuText
        Me.RadioButton1.Location = New System.Drawing.Point(15, 23)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(129, 20)
        Me.RadioButton1.TabIndex = 0
        Me.RadioButton1.TabStop = True
        Me.RadioButton1.Text = "Alle"
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage5)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabControl1.Location = New System.Drawing.Point(13, 12)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(912, 459)
        Me.TabControl1.TabIndex = 5
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.Color.Transparent
        Me.TabPage1.Controls.Add(Me.backup_localonly)
        Me.TabPage1.Controls.Add(Me.backup_clipboard)
        Me.TabPage1.Controls.Add(Me.GroupBox4)
        Me.TabPage1.Controls.Add(Me.Button5)
        Me.TabPage1.Controls.Add(Me.backup_offline_windir)
        Me.TabPage1.Controls.Add(Me.Label8)
        Me.TabPage1.Controls.Add(Me.backup_vsc)
        Me.TabPage1.Controls.Add(Me.backup_efs_copy_raw)
        Me.TabPage1.Controls.Add(Me.GroupBox2)
        Me.TabPage1.Controls.Add(Me.Label4)
        Me.TabPage1.Controls.Add(Me.back_log_verbosity)
        Me.TabPage1.Controls.Add(Me.backup_isadmin)
        Me.TabPage1.Controls.Add(Me.Button1)
        Me.TabPage1.Controls.Add(Me.Label1)
        Me.TabPage1.Controls.Add(Me.GroupBox1)
        Me.TabPage1.Controls.Add(Me.backup_directory)
        Me.TabPage1.Controls.Add(Me.Button2)
        Me.TabPage1.Cursor = System.Windows.Forms.Cursors.Default
        Me.TabPage1.Location = New System.Drawing.Point(4, 25)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(904, 430)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Backup"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'backup_localonly
        '
        Me.backup_localonly.AutoSize = True
        Me.backup_localonly.Checked = True
        Me.backup_localonly.CheckState = System.Windows.Forms.CheckState.Checked
        Me.backup_localonly.Cursor = System.Windows.Forms.Cursors.Hand
        Me.backup_localonly.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.backup_localonly.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.backup_localonly.Location = New System.Drawing.Point(277, 194)
        Me.backup_localonly.Name = "backup_localonly"
        Me.backup_localonly.Size = New System.Drawing.Size(76, 17)
        Me.backup_localonly.TabIndex = 16
        Me.backup_localonly.Text = "localonly"
        Me.backup_localonly.UseVisualStyleBackColor = True
        '
        'backup_clipboard
        '
        Me.backup_clipboard.Cursor = System.Windows.Forms.Cursors.Hand
        Me.backup_clipboard.Image = My.Resources.Resources.documents_gear
        Me.backup_clipboard.Location = New System.Drawing.Point(840, 381)
        Me.backup_clipboard.Name = "backup_clipboard"
        Me.backup_clipboard.Size = New System.Drawing.Size(55, 30)
        Me.backup_clipboard.TabIndex = 15
        Me.backup_clipboard.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.backup_offline_windows_old)
        Me.GroupBox4.Controls.Add(Me.backup_offline_windows)
        Me.GroupBox4.Controls.Add(Me.backup_online)
        Me.GroupBox4.Location = New System.Drawing.Point(527, 239)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(368, 45)
        Me.GroupBox4.TabIndex = 9
        Me.GroupBox4.TabStop = False
        '
        'backup_offline_windows_old
        '
        Me.backup_offline_windows_old.AutoSize = True
        Me.backup_offline_windows_old.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.backup_offline_windows_old.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.backup_offline_windows_old.Location = New System.Drawing.Point(259, 19)
        Me.backup_offline_windows_old.Name = "backup_offline_windows_old"
        Me.backup_offline_windows_old.Size = New System.Drawing.Size(96, 17)
        Me.backup_offline_windows_old.TabIndex = 2
        Me.backup_offline_windows_old.TabStop = True
        Me.backup_offline_windows_old.Text = "Windows.old"
        Me.backup_offline_windows_old.UseVisualStyleBackColor = True
        '
        'backup_offline_windows
        '
        Me.backup_offline_windows.AutoSize = True
        Me.backup_offline_windows.Cursor = System.Windows.Forms.Cursors.Hand
        Me.backup_offline_windows.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.backup_offline_windows.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.backup_offline_windows.Location = New System.Drawing.Point(115, 19)
        Me.backup_offline_windows.Name = "backup_offline_windows"
        Me.backup_offline_windows.Size = New System.Drawing.Size(116, 17)
        Me.backup_offline_windows.TabIndex = 1
        Me.backup_offline_windows.Text = "Offline Windows"
        Me.backup_offline_windows.UseVisualStyleBackColor = True
        '
        'backup_online
        '
        Me.backup_online.AutoSize = True
        Me.backup_online.Checked = True
        Me.backup_online.Cursor = System.Windows.Forms.Cursors.Hand
        Me.backup_online.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.backup_online.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.backup_online.Location = New System.Drawing.Point(29, 19)
        Me.backup_online.Name = "backup_online"
        Me.backup_online.Size = New System.Drawing.Size(61, 17)
        Me.backup_online.TabIndex = 0
        Me.backup_online.TabStop = True
        Me.backup_online.Text = "Online"
        Me.backup_online.UseVisualStyleBackColor = True
        '
        'Button5
        '
        Me.Button5.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button5.Image = My.Resources.Resources.folder
        Me.Button5.Location = New System.Drawing.Point(453, 251)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(55, 30)
        Me.Button5.TabIndex = 13
        Me.Button5.UseVisualStyleBackColor = True
        '
        'backup_offline_windir
        '
        Me.backup_offline_windir.Location = New System.Drawing.Point(33, 255)
        Me.backup_offline_windir.Name = "backup_offline_windir"
        Me.backup_offline_windir.Size = New System.Drawing.Size(414, 23)
        Me.backup_offline_windir.TabIndex = 12
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label8.Location = New System.Drawing.Point(35, 239)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(100, 13)
        Me.Label8.TabIndex = 11
        Me.Label8.Text = "Offline Migration"
        '
        'backup_vsc
        '
        Me.backup_vsc.AutoSize = True
        Me.backup_vsc.Cursor = System.Windows.Forms.Cursors.Hand
        Me.backup_vsc.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.backup_vsc.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.backup_vsc.Location = New System.Drawing.Point(386, 195)
        Me.backup_vsc.Name = "backup_vsc"
        Me.backup_vsc.Size = New System.Drawing.Size(51, 17)
        Me.backup_vsc.TabIndex = 10
        Me.backup_vsc.Text = "VSC"
        Me.backup_vsc.UseVisualStyleBackColor = True
        '
        'backup_efs_copy_raw
        '
        Me.backup_efs_copy_raw.AutoSize = True
        Me.backup_efs_copy_raw.Cursor = System.Windows.Forms.Cursors.Hand
        Me.backup_efs_copy_raw.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.backup_efs_copy_raw.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.backup_efs_copy_raw.Location = New System.Drawing.Point(471, 195)
        Me.backup_efs_copy_raw.Name = "backup_efs_copy_raw"
        Me.backup_efs_copy_raw.Size = New System.Drawing.Size(103, 17)
        Me.backup_efs_copy_raw.TabIndex = 9
        Me.backup_efs_copy_raw.Text = "EFS raw copy"
        Me.backup_efs_copy_raw.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.backup_x64)
        Me.GroupBox2.Controls.Add(Me.backup_x86)
        Me.GroupBox2.Location = New System.Drawing.Point(629, 167)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(266, 45)
        Me.GroupBox2.TabIndex = 8
        Me.GroupBox2.TabStop = False
        '
        'backup_x64
        '
        Me.backup_x64.AutoSize = True
        Me.backup_x64.Cursor = System.Windows.Forms.Cursors.Hand
        Me.backup_x64.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.backup_x64.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.backup_x64.Location = New System.Drawing.Point(136, 19)
        Me.backup_x64.Name = "backup_x64"
        Me.backup_x64.Size = New System.Drawing.Size(91, 17)
        Me.backup_x64.TabIndex = 1
        Me.backup_x64.Text = "64 bit  AMD"
        Me.backup_x64.UseVisualStyleBackColor = True
        '
        'backup_x86
        '
        Me.backup_x86.AutoSize = True
        Me.backup_x86.Checked = True
        Me.backup_x86.Cursor = System.Windows.Forms.Cursors.Hand
        Me.backup_x86.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.backup_x86.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.backup_x86.Location = New System.Drawing.Point(29, 19)
        Me.backup_x86.Name = "backup_x86"
        Me.backup_x86.Size = New System.Drawing.Size(57, 17)
        Me.backup_x86.TabIndex = 0
        Me.backup_x86.TabStop = True
        Me.backup_x86.Text = "32 bit"
        Me.backup_x86.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label4.Location = New System.Drawing.Point(94, 194)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(155, 13)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "Log Ausführlichkeit (0-13)"
        '
        'back_log_verbosity
        '
        Me.back_log_verbosity.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.back_log_verbosity.FormattingEnabled = True
        Me.back_log_verbosity.Items.AddRange(New Object() {"0", "1", "4", "5", "8", "9", "12", "13"})
        Me.back_log_verbosity.Location = New System.Drawing.Point(33, 186)
        Me.back_log_verbosity.Name = "back_log_verbosity"
        Me.back_log_verbosity.Size = New System.Drawing.Size(55, 21)
        Me.back_log_verbosity.TabIndex = 6
        Me.back_log_verbosity.Text = "0"
        '
        'backup_isadmin
        '
        Me.backup_isadmin.AutoSize = True
        Me.backup_isadmin.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.backup_isadmin.ForeColor = System.Drawing.Color.Red
        Me.backup_isadmin.Location = New System.Drawing.Point(30, 20)
        Me.backup_isadmin.Name = "backup_isadmin"
        Me.backup_isadmin.Size = New System.Drawing.Size(451, 16)
        Me.backup_isadmin.TabIndex = 5
        Me.backup_isadmin.Text = "Programm sollte als lokaler Administrator ausgeführt werden"
        '
        'Button1
        '
        Me.Button1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button1.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.Image = My.Resources.Resources.outbox_out
        Me.Button1.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button1.Location = New System.Drawing.Point(20, 337)
        Me.Button1.Margin = New System.Windows.Forms.Padding(20, 3, 20, 3)
        Me.Button1.Name = "Button1"
        Me.Button1.Padding = New System.Windows.Forms.Padding(35, 0, 35, 0)
        Me.Button1.Size = New System.Drawing.Size(240, 74)
        Me.Button1.TabIndex = 0
        Me.Button1.Text = "Backup"
        Me.Button1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button2.Image = My.Resources.Resources.folder
        Me.Button2.Location = New System.Drawing.Point(840, 123)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(55, 30)
        Me.Button2.TabIndex = 2
        Me.Button2.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.Color.Transparent
        Me.TabPage2.Controls.Add(Me.restore_info)
        Me.TabPage2.Controls.Add(Me.restore_clipboard)
        Me.TabPage2.Controls.Add(Me.GroupBox5)
        Me.TabPage2.Controls.Add(Me.restore_isadmin)
        Me.TabPage2.Controls.Add(Me.GroupBox3)
        Me.TabPage2.Controls.Add(Me.Label5)
        Me.TabPage2.Controls.Add(Me.restore_log_verbosity)
        Me.TabPage2.Controls.Add(Me.Label2)
        Me.TabPage2.Controls.Add(Me.restore_directory)
        Me.TabPage2.Controls.Add(Me.Button3)
        Me.TabPage2.Controls.Add(Me.Button4)
        Me.TabPage2.Location = New System.Drawing.Point(4, 25)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(904, 430)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Restore"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'restore_info
        '
        Me.restore_info.Cursor = System.Windows.Forms.Cursors.Hand
        Me.restore_info.Image = My.Resources.Resources.information2
        Me.restore_info.Location = New System.Drawing.Point(842, 242)
        Me.restore_info.Name = "restore_info"
        Me.restore_info.Size = New System.Drawing.Size(55, 30)
        Me.restore_info.TabIndex = 15
        Me.restore_info.UseVisualStyleBackColor = True
        '
        'restore_clipboard
        '
        Me.restore_clipboard.Cursor = System.Windows.Forms.Cursors.Hand
        Me.restore_clipboard.Image = My.Resources.Resources.documents_gear
        Me.restore_clipboard.Location = New System.Drawing.Point(781, 380)
        Me.restore_clipboard.Name = "restore_clipboard"
        Me.restore_clipboard.Size = New System.Drawing.Size(55, 30)
        Me.restore_clipboard.TabIndex = 14
        Me.restore_clipboard.UseVisualStyleBackColor = True
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.restore_user)
        Me.GroupBox5.Controls.Add(Me.restore_user_rdb)
        Me.GroupBox5.Controls.Add(Me.Label11)
        Me.GroupBox5.Controls.Add(Me.Label12)
        Me.GroupBox5.Controls.Add(Me.restore_move_user_new)
        Me.GroupBox5.Controls.Add(Me.restore_move_user_old)
        Me.GroupBox5.Controls.Add(Me.Label10)
        Me.GroupBox5.Controls.Add(Me.Label9)
        Me.GroupBox5.Controls.Add(Me.restore_move_domain_new)
        Me.GroupBox5.Controls.Add(Me.restore_move_user)
        Me.GroupBox5.Controls.Add(Me.restore_move_domain_old)
        Me.GroupBox5.Controls.Add(Me.restore_move_domain)
        Me.GroupBox5.Controls.Add(Me.restore_defualt)
        Me.GroupBox5.Location = New System.Drawing.Point(20, 50)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(875, 173)
        Me.GroupBox5.TabIndex = 13
        Me.GroupBox5.TabStop = False
        '
        'restore_user
        '
        Me.restore_user.FormattingEnabled = True
        Me.restore_user.Location = New System.Drawing.Point(162, 131)
        Me.restore_user.Name = "restore_user"
        Me.restore_user.Size = New System.Drawing.Size(256, 24)
        Me.restore_user.TabIndex = 12
        '
        'restore_user_rdb
        '
        Me.restore_user_rdb.AutoSize = True
        Me.restore_user_rdb.Cursor = System.Windows.Forms.Cursors.Hand
        Me.restore_user_rdb.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.restore_user_rdb.Location = New System.Drawing.Point(15, 131)
        Me.restore_user_rdb.Name = "restore_user_rdb"
        Me.restore_user_rdb.Size = New System.Drawing.Size(132, 17)
        Me.restore_user_rdb.TabIndex = 11
        Me.restore_user_rdb.TabStop = True
        Me.restore_user_rdb.Text = "einzelner Benutzer"
        Me.restore_user_rdb.UseVisualStyleBackColor = True
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label11.Location = New System.Drawing.Point(460, 99)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(70, 13)
        Me.Label11.TabIndex = 10
        Me.Label11.Text = "User (new)"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label12.Location = New System.Drawing.Point(159, 97)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(64, 13)
        Me.Label12.TabIndex = 9
        Me.Label12.Text = "User (old)"
        '
        'restore_move_user_new
        '
        Me.restore_move_user_new.Location = New System.Drawing.Point(557, 92)
        Me.restore_move_user_new.Name = "restore_move_user_new"
        Me.restore_move_user_new.Size = New System.Drawing.Size(181, 23)
        Me.restore_move_user_new.TabIndex = 8
        '
        'restore_move_user_old
        '
        Me.restore_move_user_old.Location = New System.Drawing.Point(247, 94)
        Me.restore_move_user_old.Name = "restore_move_user_old"
        Me.restore_move_user_old.Size = New System.Drawing.Size(174, 23)
        Me.restore_move_user_old.TabIndex = 7
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label10.Location = New System.Drawing.Point(460, 63)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(88, 13)
        Me.Label10.TabIndex = 6
        Me.Label10.Text = "Domain (new)"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label9.Location = New System.Drawing.Point(159, 61)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(82, 13)
        Me.Label9.TabIndex = 5
        Me.Label9.Text = "Domain (old)"
        '
        'restore_move_domain_new
        '
        Me.restore_move_domain_new.Location = New System.Drawing.Point(557, 56)
        Me.restore_move_domain_new.Name = "restore_move_domain_new"
        Me.restore_move_domain_new.Size = New System.Drawing.Size(181, 23)
        Me.restore_move_domain_new.TabIndex = 4
        '
        'restore_move_user
        '
        Me.restore_move_user.AutoSize = True
        Me.restore_move_user.Cursor = System.Windows.Forms.Cursors.Hand
        Me.restore_move_user.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.restore_move_user.ForeColor = System.Drawing.SystemColors.ControlText
        Me.restore_move_user.Location = New System.Drawing.Point(15, 94)
        Me.restore_move_user.Name = "restore_move_user"
        Me.restore_move_user.Size = New System.Drawing.Size(85, 17)
        Me.restore_move_user.TabIndex = 3
        Me.restore_move_user.Text = "Move User"
        Me.restore_move_user.UseVisualStyleBackColor = True
        '
        'restore_move_domain_old
        '
        Me.restore_move_domain_old.Location = New System.Drawing.Point(247, 58)
        Me.restore_move_domain_old.Name = "restore_move_domain_old"
        Me.restore_move_domain_old.Size = New System.Drawing.Size(174, 23)
        Me.restore_move_domain_old.TabIndex = 2
        '
        'restore_move_domain
        '
        Me.restore_move_domain.AutoSize = True
        Me.restore_move_domain.Cursor = System.Windows.Forms.Cursors.Hand
        Me.restore_move_domain.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.restore_move_domain.ForeColor = System.Drawing.SystemColors.ControlText
        Me.restore_move_domain.Location = New System.Drawing.Point(15, 58)
        Me.restore_move_domain.Name = "restore_move_domain"
        Me.restore_move_domain.Size = New System.Drawing.Size(103, 17)
        Me.restore_move_domain.TabIndex = 1
        Me.restore_move_domain.Text = "Move Domain"
        Me.restore_move_domain.UseVisualStyleBackColor = True
        '
        'restore_defualt
        '
        Me.restore_defualt.AutoSize = True
        Me.restore_defualt.Checked = True
        Me.restore_defualt.Cursor = System.Windows.Forms.Cursors.Hand
        Me.restore_defualt.ForeColor = System.Drawing.SystemColors.MenuText
        Me.restore_defualt.Location = New System.Drawing.Point(15, 23)
        Me.restore_defualt.Name = "restore_defualt"
        Me.restore_defualt.Size = New System.Drawing.Size(78, 20)
        Me.restore_defualt.TabIndex = 0
        Me.restore_defualt.TabStop = True
        Me.restore_defualt.Text = "Default"
        Me.restore_defualt.UseVisualStyleBackColor = True
        '
        'restore_isadmin
        '
        Me.restore_isadmin.AutoSize = True
        Me.restore_isadmin.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.restore_isadmin.ForeColor = System.Drawing.Color.Red
        Me.restore_isadmin.Location = New System.Drawing.Point(29, 17)
        Me.restore_isadmin.Name = "restore_isadmin"
        Me.restore_isadmin.Size = New System.Drawing.Size(451, 16)
        Me.restore_isadmin.TabIndex = 11
        Me.restore_isadmin.Text = "Programm sollte als lokaler Administrator ausgeführt werden"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.restore_x64)
        Me.GroupBox3.Controls.Add(Me.restore_x86)
        Me.GroupBox3.Location = New System.Drawing.Point(503, 286)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(255, 45)
        Me.GroupBox3.TabIndex = 10
        Me.GroupBox3.TabStop = False
        '
        'restore_x64
        '
        Me.restore_x64.AutoSize = True
        Me.restore_x64.Cursor = System.Windows.Forms.Cursors.Hand
        Me.restore_x64.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.restore_x64.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.restore_x64.Location = New System.Drawing.Point(136, 19)
        Me.restore_x64.Name = "restore_x64"
        Me.restore_x64.Size = New System.Drawing.Size(87, 17)
        Me.restore_x64.TabIndex = 1
        Me.restore_x64.Text = "64 bit AMD"
        Me.restore_x64.UseVisualStyleBackColor = True
        '
        'restore_x86
        '
        Me.restore_x86.AutoSize = True
        Me.restore_x86.Checked = True
        Me.restore_x86.Cursor = System.Windows.Forms.Cursors.Hand
        Me.restore_x86.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.restore_x86.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.restore_x86.Location = New System.Drawing.Point(22, 19)
        Me.restore_x86.Name = "restore_x86"
        Me.restore_x86.Size = New System.Drawing.Size(57, 17)
        Me.restore_x86.TabIndex = 0
        Me.restore_x86.TabStop = True
        Me.restore_x86.Text = "32 bit"
        Me.restore_x86.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label5.Location = New System.Drawing.Point(88, 305)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(155, 13)
        Me.Label5.TabIndex = 9
        Me.Label5.Text = "Log Ausführlichkeit (0-13)"
        '
        'restore_log_verbosity
        '
        Me.restore_log_verbosity.FormattingEnabled = True
        Me.restore_log_verbosity.Items.AddRange(New Object() {"0", "1", "4", "5", "8", "9", "12", "13"})
        Me.restore_log_verbosity.Location = New System.Drawing.Point(18, 294)
        Me.restore_log_verbosity.Name = "restore_log_verbosity"
        Me.restore_log_verbosity.Size = New System.Drawing.Size(55, 24)
        Me.restore_log_verbosity.TabIndex = 8
        Me.restore_log_verbosity.Text = "0"
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.MenuText
        Me.Label2.Location = New System.Drawing.Point(17, 226)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(72, 17)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "Verzeichnis"
        '
        'restore_directory
        '
        Me.restore_directory.Location = New System.Drawing.Point(20, 246)
        Me.restore_directory.Name = "restore_directory"
        Me.restore_directory.Size = New System.Drawing.Size(738, 23)
        Me.restore_directory.TabIndex = 4
        '
        'Button3
        '
        Me.Button3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button3.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button3.Image = My.Resources.Resources.inbox_into1
        Me.Button3.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button3.Location = New System.Drawing.Point(20, 336)
        Me.Button3.Name = "Button3"
        Me.Button3.Padding = New System.Windows.Forms.Padding(35, 0, 35, 0)
        Me.Button3.Size = New System.Drawing.Size(240, 74)
        Me.Button3.TabIndex = 3
        Me.Button3.Text = "Restore"
        Me.Button3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Button4
        '
        Me.Button4.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button4.Image = My.Resources.Resources.folder1
        Me.Button4.Location = New System.Drawing.Point(770, 242)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(55, 30)
        Me.Button4.TabIndex = 5
        Me.Button4.UseVisualStyleBackColor = True
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.Rules_lbl_2)
        Me.TabPage5.Controls.Add(Me.Rules_lbl)
        Me.TabPage5.Controls.Add(Me.Button8)
        Me.TabPage5.Controls.Add(Me.Rules)
        Me.TabPage5.Location = New System.Drawing.Point(4, 25)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Size = New System.Drawing.Size(904, 430)
        Me.TabPage5.TabIndex = 4
        Me.TabPage5.Text = "Rules"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'Rules
        '
        Me.Rules.AllowUserToAddRows = False
        Me.Rules.AllowUserToDeleteRows = False
        Me.Rules.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.Rules.Location = New System.Drawing.Point(19, 57)
        Me.Rules.Name = "Rules"
        Me.Rules.ReadOnly = True
        Me.Rules.Size = New System.Drawing.Size(866, 328)
        Me.Rules.TabIndex = 0
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.Button7)
        Me.TabPage3.Controls.Add(Me.Button6)
        Me.TabPage3.Location = New System.Drawing.Point(4, 25)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(904, 430)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Language"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'Button7
        '
        Me.Button7.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button7.Image = My.Resources.Resources.flag_great_britain
        Me.Button7.Location = New System.Drawing.Point(24, 88)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(49, 29)
        Me.Button7.TabIndex = 1
        Me.Button7.UseVisualStyleBackColor = True
        '
        'Button6
        '
        Me.Button6.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button6.Image = My.Resources.Resources.flag_germany
        Me.Button6.Location = New System.Drawing.Point(22, 37)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(52, 34)
        Me.Button6.TabIndex = 0
        Me.Button6.UseVisualStyleBackColor = True
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.Label16)
        Me.TabPage4.Controls.Add(Me.Label17)
        Me.TabPage4.Controls.Add(Me.LinkLabel2)
        Me.TabPage4.Controls.Add(Me.LinkLabel1)
        Me.TabPage4.Controls.Add(Me.Label14)
        Me.TabPage4.Controls.Add(Me.Label15)
        Me.TabPage4.Controls.Add(Me.Label13)
        Me.TabPage4.Controls.Add(Me.Label7)
        Me.TabPage4.Location = New System.Drawing.Point(4, 25)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4.Size = New System.Drawing.Size(904, 430)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "Info"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'Label16
        '
        Me.Label16.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(23, 32)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(845, 32)
        Me.Label16.TabIndex = 16
        Me.Label16.Text = "USMT (User State Migration Tool) ist Teil von Windows AIK (Automated Installation" & _
    " Kit)."
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(23, 229)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(45, 16)
        Me.Label17.TabIndex = 15
        Me.Label17.Text = "Links"
        '
        'LinkLabel2
        '
        Me.LinkLabel2.AutoSize = True
        Me.LinkLabel2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LinkLabel2.Location = New System.Drawing.Point(22, 292)
        Me.LinkLabel2.Name = "LinkLabel2"
        Me.LinkLabel2.Size = New System.Drawing.Size(108, 13)
        Me.LinkLabel2.TabIndex = 14
        Me.LinkLabel2.TabStop = True
        Me.LinkLabel2.Text = "LoadState Syntax"
        '
        'LinkLabel1
        '
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LinkLabel1.Location = New System.Drawing.Point(22, 260)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(109, 13)
        Me.LinkLabel1.TabIndex = 13
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "ScanState Syntax"
        '
        'Label14
        '
        Me.Label14.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(19, 168)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(845, 39)
        Me.Label14.TabIndex = 12
        Me.Label14.Text = "Alle Programme installieren, dann Restore durchführen"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(21, 147)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(219, 16)
        Me.Label15.TabIndex = 11
        Me.Label15.Text = "Neuer Computer (LoadState)"
        '
        'Label13
        '
        Me.Label13.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(21, 95)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(845, 39)
        Me.Label13.TabIndex = 10
        Me.Label13.Text = "Backup auf externe Festplatte bzw. Netzlaufwerk"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(23, 74)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(211, 16)
        Me.Label7.TabIndex = 9
        Me.Label7.Text = "Alter Computer (ScanState)"
        '
        'Status
        '
        Me.Status.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Status.Location = New System.Drawing.Point(14, 488)
        Me.Status.Name = "Status"
        Me.Status.Size = New System.Drawing.Size(911, 58)
        Me.Status.TabIndex = 6
        '
        'Timer_Fortschritt
        '
        Me.Timer_Fortschritt.Interval = 30000
        '
        'LinkLabel3
        '
        Me.LinkLabel3.AutoSize = True
        Me.LinkLabel3.ForeColor = System.Drawing.Color.Gray
        Me.LinkLabel3.LinkColor = System.Drawing.Color.Gray
        Me.LinkLabel3.Location = New System.Drawing.Point(876, 9)
        Me.LinkLabel3.Name = "LinkLabel3"
        Me.LinkLabel3.Size = New System.Drawing.Size(49, 13)
        Me.LinkLabel3.TabIndex = 7
        Me.LinkLabel3.TabStop = True
        Me.LinkLabel3.Text = "toolsite.example"
        '
        'version_lbl
        '
        Me.version_lbl.ForeColor = System.Drawing.Color.Gray
        Me.version_lbl.Location = New System.Drawing.Point(871, 537)
        Me.version_lbl.Name = "version_lbl"
        Me.version_lbl.Size = New System.Drawing.Size(50, 19)
        Me.version_lbl.TabIndex = 8
        Me.version_lbl.Text = "Label3"
        Me.version_lbl.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'Button8
        '
        Me.Button8.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button8.Image = My.Resources.Resources.folder
        Me.Button8.Location = New System.Drawing.Point(19, 22)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(52, 29)
        Me.Button8.TabIndex = 1
        Me.Button8.UseVisualStyleBackColor = True
        '
        'Rules_lbl
        '
        Me.Rules_lbl.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Rules_lbl.Location = New System.Drawing.Point(77, 32)
        Me.Rules_lbl.Name = "Rules_lbl"
        Me.Rules_lbl.Size = New System.Drawing.Size(685, 16)
        Me.Rules_lbl.TabIndex = 2
        Me.Rules_lbl.Text = "Label3"
        '
        'Rules_lbl_2
        '
        Me.Rules_lbl_2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Rules_lbl_2.Location = New System.Drawing.Point(16, 401)
        Me.Rules_lbl_2.Name = "Rules_lbl_2"
        Me.Rules_lbl_2.Size = New System.Drawing.Size(685, 16)
        Me.Rules_lbl_2.TabIndex = 3
        Me.Rules_lbl_2.Text = "Dateien aus dem Verzeichnis .\rules werden automatisch hinzugefügt"
        '
        'start
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(944, 565)
        Me.Controls.Add(Me.version_lbl)
        Me.Controls.Add(Me.LinkLabel3)
        Me.Controls.Add(Me.Status)
        Me.Controls.Add(Me.TabControl1)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "start"
        Me.Text = "start"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.TabPage5.ResumeLayout(False)
        CType(Me.Rules, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents backup_directory As System.Windows.Forms.TextBox
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents Status As System.Windows.Forms.Label
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents restore_directory As System.Windows.Forms.TextBox
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents backup_isadmin As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents back_log_verbosity As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents restore_log_verbosity As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents backup_x64 As System.Windows.Forms.RadioButton
    Friend WithEvents backup_x86 As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents restore_x64 As System.Windows.Forms.RadioButton
    Friend WithEvents restore_x86 As System.Windows.Forms.RadioButton
    Friend WithEvents restore_isadmin As System.Windows.Forms.Label
    Friend WithEvents backup_efs_copy_raw As System.Windows.Forms.CheckBox
    Friend WithEvents RadioButton3 As System.Windows.Forms.RadioButton
    Friend WithEvents backup_domain As System.Windows.Forms.TextBox
    Friend WithEvents backup_vsc As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents backup_offline_windows_old As System.Windows.Forms.RadioButton
    Friend WithEvents backup_offline_windows As System.Windows.Forms.RadioButton
    Friend WithEvents backup_online As System.Windows.Forms.RadioButton
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents backup_offline_windir As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents restore_move_domain_new As System.Windows.Forms.TextBox
    Friend WithEvents restore_move_user As System.Windows.Forms.RadioButton
    Friend WithEvents restore_move_domain_old As System.Windows.Forms.TextBox
    Friend WithEvents restore_move_domain As System.Windows.Forms.RadioButton
    Friend WithEvents restore_defualt As System.Windows.Forms.RadioButton
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents restore_move_user_new As System.Windows.Forms.TextBox
    Friend WithEvents restore_move_user_old As System.Windows.Forms.TextBox
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents restore_clipboard As System.Windows.Forms.Button
    Friend WithEvents backup_clipboard As System.Windows.Forms.Button
    Friend WithEvents backup_localonly As System.Windows.Forms.CheckBox
    Friend WithEvents restore_user_rdb As System.Windows.Forms.RadioButton
    Friend WithEvents restore_user As System.Windows.Forms.ComboBox
    Friend WithEvents restore_info As System.Windows.Forms.Button
    Friend WithEvents backup_user As System.Windows.Forms.ComboBox
    Public WithEvents Timer_Fortschritt As System.Windows.Forms.Timer
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents LinkLabel2 As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents LinkLabel3 As System.Windows.Forms.LinkLabel
    Friend WithEvents version_lbl As System.Windows.Forms.Label
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents Rules As System.Windows.Forms.DataGridView
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents Rules_lbl As System.Windows.Forms.Label
    Friend WithEvents Rules_lbl_2 As System.Windows.Forms.Label

End Class
