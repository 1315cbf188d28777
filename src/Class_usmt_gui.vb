''' <summary>
''' Provides the interface helpers for the USMT front end, working on controls reached through f and
''' on the shared values vlanguage and vverzeichnis. language_change rewrites captions, tooltips and
''' two radio-button positions for German or English. Rules_view styles the rules grid and expects
''' its ID, aktiv and Datei columns to exist already. The two exists functions build the path to
''' scanstate.exe or loadstate.exe from the architecture checkbox before a backup or restore is run.
''' status writes a message, and its colour marks whether it is an error.
''' </summary>
Public Class Class_usmt_gui

    ''' <summary>
    ''' Language
    ''' </summary>
    Sub language_change()
        ' Only the exact, case-sensitive values "de" and "en" are handled. Any other value of
        ' vlanguage leaves every caption and tooltip as it was.
        If vlanguage = "de" Then
            ' RemoveAll clears the earlier tooltips first, so switching languages again and again
            ' starts from an empty set and no text from the other language is left on a control.
            ToolTip1.RemoveAll()
            ToolTip1.SetToolTip(f.version_lbl, "Version")
            ToolTip1.SetToolTip(f.Button1, "Backup (Scanstate)")
            ToolTip1.SetToolTip(f.Button2, "Verzeichnis wählen")
            ToolTip1.SetToolTip(f.Button3, "Restore (Loadstate)")
            ToolTip1.SetToolTip(f.Button4, "Verzeichnis wählen")
            ToolTip1.SetToolTip(f.restore_info, "Informationen anzeigen (scan.log)")
            ToolTip1.SetToolTip(f.Button5, "Verzeichnis wählen (Offline)")
            ToolTip1.SetToolTip(f.restore_move_domain_old, "alter Domänen Name")
            ToolTip1.SetToolTip(f.restore_move_domain_new, "neuer Domänen Name")
            ToolTip1.SetToolTip(f.restore_move_user_old, "AlteDomäne\AlterBenutzername (alter Benutzername)")
            ToolTip1.SetToolTip(f.restore_move_user_new, "[NeueDomäne\]NeuerBenutzername (neuer Benutzername)")
            ToolTip1.SetToolTip(f.backup_vsc, "VolumeShadowCopy verwenden")
            ToolTip1.SetToolTip(f.backup_efs_copy_raw, "raw copy (EncryptedFileSystem)")
            ToolTip1.SetToolTip(f.backup_online, "laufendes Windows")
            ToolTip1.SetToolTip(f.backup_offline_windir, "Windowsverzeichnis (Offline)")
            ToolTip1.SetToolTip(f.backup_offline_windows_old, "gewähltes Windows.old Verzeichnis verwenden (Offline)")
            ToolTip1.SetToolTip(f.backup_offline_windows, "gewähltes Windows Verzeichnis verwenden (Offline, zB bei WinPE)")
            ToolTip1.SetToolTip(f.backup_domain, "Domänenname (nur Benutzer einer Domäne)")
            ToolTip1.SetToolTip(f.backup_user, "[Domäne]\Benutzername (nur einzelnen Benutzer)")
            ' The positions differ per language because the captions of the neighbouring radio
            ' buttons differ in length: German uses x 98 and 535, English uses x 150 and 555, both
            ' at y 23.
            f.RadioButton2.Location = New System.Drawing.Point(98, 23)
            f.RadioButton3.Location = New System.Drawing.Point(535, 23)
            f.RadioButton1.Text = "Alle"
            ToolTip1.SetToolTip(f.RadioButton1, "alle Benutzer")
            ToolTip1.SetToolTip(f.RadioButton3, "nur Benutzer einer Domäne")
            ToolTip1.SetToolTip(f.RadioButton2, "nur einzelnen Benutzer")
            ' SetToolTip keeps one text per control, so this call replaces the text set for
            ' backup_user a few lines above.
            ToolTip1.SetToolTip(f.backup_user, "nur einzelnen Benutzer")
            ToolTip1.SetToolTip(f.back_log_verbosity, "Ausführlichkeit (0=wenig, 13=alles) des Logs")
            ToolTip1.SetToolTip(f.restore_log_verbosity, "Ausführlichkeit (0=wenig, 13=alles) des Logs")
            ToolTip1.SetToolTip(f.restore_move_domain, "Benutzer neuer Domäne zuweisen")
            ToolTip1.SetToolTip(f.restore_move_user, "anderem Benutzernamen zuweisen")
            ToolTip1.SetToolTip(f.backup_localonly, "keine Dateien von Netz- bzw. Flashlaufwerken")
            ToolTip1.SetToolTip(f.backup_clipboard, "nur Syntax in Zwischenablage kopieren")
            ToolTip1.SetToolTip(f.restore_clipboard, "nur Syntax in Zwischenablage kopieren")
            ToolTip1.SetToolTip(f.LinkLabel1, "ScanSate Syntax (MS Technet)")
            ToolTip1.SetToolTip(f.LinkLabel2, "LoadSate Syntax (MS Technet)")
            f.RadioButton2.Text = "einzelner Benutzer"
            f.RadioButton3.Text = "Domain Benutzer"
            f.Label1.Text = "Backup Verzeichnis"
            f.Label2.Text = "Verzeichnis"
            f.Label4.Text = "Log Ausführlichkeit (0-13)"
            f.Label5.Text = "Log Ausführlichkeit (0-13)"
            f.restore_user_rdb.Text = "einzelner Benutzer"
            f.Label7.Text = "Alter Computer (ScanState)"
            f.Label15.Text = "Neuer Computer (LoadState)"
            f.Label16.Text = "USMT (User State Migration Tool) ist Teil von Windows ADK (Windows Assessment and Deployment Kit)."
            f.Label13.Text = "Backup auf externe Festplatte bzw. Netzlaufwerk"
            f.Label14.Text = "Alle Programme installieren, dann Restore durchführen"
            f.backup_isadmin.Text = "Programm sollte als lokaler Administrator ausgeführt werden"
            f.restore_isadmin.Text = "Programm sollte als lokaler Administrator ausgeführt werden"
            f.Rules_lbl.Text = "Rule (.xml) hinzufügen"
            f.Rules_lbl_2.Text = "Dateien aus dem Verzeichnis .\rules werden automatisch hinzugefügt"
        End If

        ' This branch sets the same controls as the German branch, so switching from one language
        ' to the other replaces every text the previous branch wrote.
        If vlanguage = "en" Then
            ToolTip1.RemoveAll()
            ToolTip1.SetToolTip(f.version_lbl, "Version")
            ToolTip1.SetToolTip(f.Button1, "Backup (Scanstate)")
            ToolTip1.SetToolTip(f.Button2, "Select directory")
            ToolTip1.SetToolTip(f.Button3, "Restore (Loadstate)")
            ToolTip1.SetToolTip(f.Button4, "Select directory")
            ToolTip1.SetToolTip(f.restore_info, "Show infos (scan.log)")
            ToolTip1.SetToolTip(f.Button5, "Select directory (Offline)")
            ToolTip1.SetToolTip(f.restore_move_domain_old, "old domain name")
            ToolTip1.SetToolTip(f.restore_move_domain_new, "new domain name")
            ToolTip1.SetToolTip(f.restore_move_user_old, "oldDomain\oldUsername (old username)")
            ToolTip1.SetToolTip(f.restore_move_user_new, "[newDomain\]newUsername (new username)")
            ToolTip1.SetToolTip(f.backup_vsc, "use VolumeShadowCopy")
            ToolTip1.SetToolTip(f.backup_efs_copy_raw, "raw copy (EncryptedFileSystem)")
            ToolTip1.SetToolTip(f.backup_online, "running Windows")
            ToolTip1.SetToolTip(f.backup_offline_windir, "Windowsdirectory (Offline)             ")
            ToolTip1.SetToolTip(f.backup_offline_windows_old, "use selected Windows.old Directory (Offline)             ")
            ToolTip1.SetToolTip(f.backup_offline_windows, "use selected Windows directory (Offline, eg WinPE)             ")
            ToolTip1.SetToolTip(f.backup_domain, "Domianname (only users of a domain)")
            ToolTip1.SetToolTip(f.backup_user, "[Domain]\Username (nur einzelnen Benutzer)")
            ' These are wider offsets than in German, so the longer English captions do not
            ' overlap the next button.
            f.RadioButton2.Location = New System.Drawing.Point(150, 23)
            f.RadioButton3.Location = New System.Drawing.Point(555, 23)
            f.RadioButton1.Text = "all users"
            ToolTip1.SetToolTip(f.RadioButton1, "all users")
            ToolTip1.SetToolTip(f.RadioButton3, "only users of a domain")
            ToolTip1.SetToolTip(f.RadioButton2, "only single user")
            ' This call again replaces the backup_user tooltip set just above, because a control
            ' holds only one tooltip text.
            ToolTip1.SetToolTip(f.backup_user, "only single user")
            ToolTip1.SetToolTip(f.back_log_verbosity, "Log verbosity (0=Only the default errors and warnings , 13=verbose, status, and debugger output)")
            ToolTip1.SetToolTip(f.restore_log_verbosity, "Log verbosity (0=Only the default errors and warnings , 13=verbose, status, and debugger output)")
            ToolTip1.SetToolTip(f.restore_move_domain, "assign user to different domain")
            ToolTip1.SetToolTip(f.restore_move_user, "assign to different user")
            ToolTip1.SetToolTip(f.backup_localonly, "No Data from Network- bzw. Flashdrives")
            ToolTip1.SetToolTip(f.backup_clipboard, "just copy syntax to clipboard")
            ToolTip1.SetToolTip(f.restore_clipboard, "just copy syntax to clipboard")
            ToolTip1.SetToolTip(f.LinkLabel1, "ScanSate Syntax (MS Technet)")
            ToolTip1.SetToolTip(f.LinkLabel2, "LoadSate Syntax (MS Technet)")
            f.RadioButton2.Text = "single user"
            f.RadioButton3.Text = "domain users"
            f.Label1.Text = "Backup directory"
            f.Label4.Text = "log verbosity (0-13)"
            f.Label5.Text = "log verbosity (0-13)"
            f.restore_user_rdb.Text = "Single user"
            f.Label2.Text = "Directory"
            f.Label7.Text = "Old computer (ScanState)"
            f.Label15.Text = "New computer (LoadState)"
            f.Label16.Text = "USMT (User State Migration Tool) is part of Windows ADK (Windows Assessment and Deployment Kit)."
            f.Label13.Text = "Backup to external disc or networkdrive"
            f.Label14.Text = "Install all Programs, then start restore"
            f.backup_isadmin.Text = "Programm should be run as local Admin"
            f.restore_isadmin.Text = "Programm should be run as local Admin"
            f.Rules_lbl.Text = "Add Rule (.xml)"
            f.Rules_lbl_2.Text = "Files from the .\rules directory are added automatically"
        End If

    End Sub

    ''' <summary>
    ''' The grid must be filled or bound before this call, because the code reads the columns by
    ''' name. If a column is missing, or anything else fails, the Catch swallows the exception and
    ''' the grid is left only partly styled.
    ''' </summary>
    Sub Rules_view()
        Try
            With f.Rules
                'Grundeinstellungen
                .MultiSelect = False
                ' With MultiSelect off, FullRowSelect means exactly one whole row is highlighted
                ' at a time.
                .SelectionMode = DataGridViewSelectionMode.FullRowSelect
                ' The grid as a whole stays editable so the aktiv column can be changed, while the
                ' Datei column is locked further down.
                .ReadOnly = False
                .AllowDrop = False 'keine Sortierung per Drag and Drop
                .AllowUserToAddRows = False
                .AllowUserToDeleteRows = False
                .RowHeadersVisible = False
                .ColumnHeadersVisible = False
                .AllowUserToResizeRows = False

                'Aussehen-Eigenschaften
                .BorderStyle = BorderStyle.None
                .GridColor = Color.LightSteelBlue
                .BackgroundColor = Color.White
                .ForeColor = Color.Black
                .DefaultCellStyle.SelectionForeColor = Color.Black
                .DefaultCellStyle.SelectionBackColor = Color.LightSteelBlue
                ' RowTemplate affects only rows created after this point, so rows already present
                ' keep their old height.
                .RowTemplate.Height = 28 'zeilenhöhe vergrößern
                ' The font size is given in pixels rather than points, so it does not scale with
                ' the screen DPI.
                .DefaultCellStyle.Font = New Font("Verdana", 14, FontStyle.Bold, GraphicsUnit.Pixel)

                ' The tooltip is set only on the rows that exist now. With zero rows the loop does
                ' nothing, and rows added later get no tooltip.
                For i As Integer = 0 To f.Rules.Rows.Count - 1
                    f.Rules.Item("aktiv", i).ToolTipText = "include"
                Next

                'auf Spalten zugreifen
                With .Columns("ID")
                    ' ID is hidden, so its width has no visible effect while it stays hidden.
                    .Visible = False
                    .Width = 250
                End With

                ' The visible widths add up to 30 + 810 = 840 pixels for aktiv plus Datei.
                f.Rules.Columns("aktiv").Width = 30

                With .Columns("Datei")
                    ' Datei is read-only so that only the aktiv column can be edited by the user.
                    .Width = 810
                    .ReadOnly = True
                End With

            End With

        Catch ex As Exception

        End Try


    End Sub

    ''' <summary>
    ''' Returns True only when scanstate.exe is found in the x86\ or amd64\ folder of vverzeichnis
    ''' that backup_x86 picks.
    ''' </summary>
    Function programm_backup_exists() As Boolean
        ' The path is built by plain concatenation, so vverzeichnis must end with a backslash. For
        ' example, "C:\USMT\" with backup_x86 checked gives "C:\USMT\x86\scanstate.exe".
        Dim xpfad = vverzeichnis
        Dim xscanstate As String
        If f.backup_x86.Checked = True Then
            xpfad = xpfad & "x86\"
        Else
            xpfad = xpfad & "amd64\"
        End If
        xscanstate = xpfad & "scanstate.exe"
        Try
            ' An exception from class_h_file.exists is turned into False, so the caller treats an
            ' error the same way as a missing scanstate.exe.
            programm_backup_exists = class_h_file.exists(xscanstate)
        Catch ex As Exception
            programm_backup_exists = False
        End Try

    End Function

    ''' <summary>
    ''' Returns True only when loadstate.exe is found in the x86\ or amd64\ folder of vverzeichnis
    ''' that restore_x86 picks.
    ''' </summary>
    Function programm_restore_exists() As Boolean
        ' This mirrors programm_backup_exists, but it uses the restore_x86 checkbox. The backup
        ' and restore sides can therefore point to different architectures.
        Dim xpfad = vverzeichnis
        Dim xloadstate As String
        If f.restore_x86.Checked = True Then
            xpfad = xpfad & "x86\"
        Else
            xpfad = xpfad & "amd64\"
        End If
        xloadstate = xpfad & "loadstate.exe"
        Try
            ' A failing check yields False, as on the backup side, so the caller cannot tell an
            ' error from a missing file.
            programm_restore_exists = class_h_file.exists(xloadstate)
        Catch ex As Exception
            programm_restore_exists = False
        End Try

    End Function

    ''' <summary>
    ''' The text and colour stay until the next call. Red marks an error (xfehler True) and navy
    ''' marks a normal message, so every caller must pass the flag to keep the colour correct.
    ''' </summary>
    Sub status(ByVal xtext As String, ByVal xfehler As Boolean)
        f.Status.Text = xtext
        If xfehler = True Then
            f.Status.ForeColor = Color.Red
        Else
            f.Status.ForeColor = Color.Navy
        End If
    End Sub

End Class
