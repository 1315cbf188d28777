' Builds command lines for scanstate.exe (backup) and loadstate.exe (restore) from the form's
' fields and the active rows of the Rules grid. Each command line is either copied to the
' clipboard or run, and a run is then graded from the tool's own log. Both paths check their
' inputs in a fixed order and stop at the first failure, reporting through Class_usmt_gui.status
' in German or English according to Allgemein.vlanguage. State is shared through Allgemein: the
' tool folder, caption, language, main form f, rules table dt_Rules, and the program, arguments
' and working directory that ScanState_start reads. While a backup runs, elapsed seconds
' accumulate in Allgemein.vdauer_sekunden and the size of USMT\USMT.mig is shown as progress; the
' scan.log left in a backup folder is read again on the restore side to list users and fill the
' restore_info form.
Imports System.IO

Public Class start
    ''' <summary>
    ''' Checks the form, assembles scanstate arguments, and then either copies the full command line
    ''' (xclipboard True) or runs it and grades the outcome from scan.log. Checks run in this order:
    ''' admin rights, tool present, backup folder named, verbosity chosen, offline folder, folder
    ''' prepared, then user or domain. The first failing check sets the status text and returns.
    ''' </summary>
    Private Sub backup(ByVal xclipboard As Boolean)
        ' xclipboard=true  Backup in Zwischenablage
        ' xclipboard=false Backup in Verzeichnis

        Dim vgrp As USMT_GUI.Class_usmt_gui = New USMT_GUI.Class_usmt_gui

        ' Resets the status line with an empty text before any check runs.
        vgrp.status("", False)

        ' Admin rights are checked before anything else, so a non-admin user gets this message
        ' even when other fields are also empty.
        If Class_h_environment.isAdmin = False Then

            If Allgemein.vlanguage = "de" Then
                vgrp.status("Aktueller Benutzer ist kein lokaler Admin.", True)
            Else
                vgrp.status("Current user is no local admin.", True)
            End If
            Exit Sub

        End If

        Dim vanswer As Integer
        Dim vprogramm As String
        Dim vverzeichnis As String = Allgemein.vverzeichnis

        Dim vusmt_xbit As String
        ' The checkbox picks the tool subfolder. Allgemein.vverzeichnis is joined without a
        ' separator, so it has to end in a backslash. For example, "C:\Tools\" becomes
        ' "C:\Tools\amd64\scanstate.exe". vusmt_xbit keeps only the relative part for use in the
        ' rule paths.
        If Allgemein.f.backup_x86.Checked = True Then
            vverzeichnis = vverzeichnis & "x86\"
            vusmt_xbit = "x86\"
        Else
            vverzeichnis = vverzeichnis & "amd64\"
            vusmt_xbit = "amd64\"
        End If
        vprogramm = vverzeichnis & "scanstate.exe"
        ' Only the chosen bitness is checked; a missing x86 tool is reported even if the amd64 one
        ' exists.
        If class_h_file.exists(vprogramm) = False Then
            If Allgemein.vlanguage = "de" Then
                vgrp.status(vprogramm & " nicht vorhanden.", True)
            Else
                vgrp.status(vprogramm & " not found.", True)
            End If
            Exit Sub
        End If

        ' Only emptiness is tested here; whether the path exists or can be created is handled in
        ' the folder block below.
        If Len(backup_directory.Text) = 0 Then
            If Allgemein.vlanguage = "de" Then
                vgrp.status("Es wurde kein Backup Verzeichnis gewählt.", True)
            Else
                vgrp.status("No backup directory was selected.", True)
            End If
            Exit Sub
        End If

        Dim vverzeichnis_backup As String
        Dim vworkingdirectory As String
        vverzeichnis_backup = backup_directory.Text
        ' Empty text stops the backup, but text that is not a number does not; the conversion
        ' below turns it into 0.
        If Len(back_log_verbosity.Text) = 0 Then
            If Allgemein.vlanguage = "de" Then
                vgrp.status("Es wurde keine Ausführlichkeit (Log) gewählt.", True)
            Else
                vgrp.status("No verbosity level (Log) was selected.", True)
            End If
            Exit Sub
        End If
        Dim vuser As String
        Dim vdomain As String
        Dim vlog_verbosity As Integer

        Dim vlogdatei As String
        Dim vsaved_at As DateTime

        Dim vmsg As String

        Dim vcount_errors As Integer
        Dim vabort As Boolean
        Dim vsuccess As Boolean
        Dim vnoadmin As Boolean
        Dim v64bit As Boolean


        Try
            ' The verbosity box text is converted with CType, so "13" gives /v:13, while "high" or
            ' "1.5x" throws and falls back to /v:0.
            vlog_verbosity = CType(back_log_verbosity.Text, Integer)
        Catch ex As Exception
            vlog_verbosity = 0
        End Try

        ' Both offline modes take their path from the same backup_offline_windir box, so either
        ' one requires it to be filled. Focus is moved there to help the user correct it.
        If backup_offline_windows.Checked = True Or backup_offline_windows_old.Checked Then
            If Len(backup_offline_windir.Text) = 0 Then
                If Allgemein.vlanguage = "de" Then
                    vgrp.status("Es wurde kein Windows Verzeichnis (Offline Migration) gewählt.", True)
                Else
                    vgrp.status("No directory (Offline Migration) was selected.", True)
                End If
                backup_offline_windir.Focus()
                Exit Sub
            End If
        End If

        Try
            ' The folder is prepared only for a real run; clipboard mode leaves the file system
            ' untouched and just builds the text.
            If xclipboard = False Then
                If System.IO.Directory.Exists(vverzeichnis_backup) = False Then
                    If Allgemein.vlanguage = "de" Then
                        ' The folder is created only after the user agrees; answering No ends the
                        ' backup without a status message.
                        vanswer = MsgBox("Das Verzeichnis '" & vverzeichnis_backup & "' ist nicht vorhanden. Soll es erstellt werden?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, Allgemein.vcaption)
                    Else
                        vanswer = MsgBox("The directory '" & vverzeichnis_backup & "' does not exist. Should it be created?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, Allgemein.vcaption)
                    End If
                    If vanswer = MsgBoxResult.No Then Exit Sub
                    Try
                        System.IO.Directory.CreateDirectory(vverzeichnis_backup)
                    Catch ex As Exception
                        If Allgemein.vlanguage = "de" Then
                            vgrp.status("Beim Erstellen des Verzeichnisses '" & vverzeichnis_backup & "' ist ein Fehler aufgetreten (" & Err.Description & ").", True)
                        Else
                            vgrp.status("An error occurred while creating the directory '" & vverzeichnis_backup & "' (" & Err.Description & ").", True)
                        End If
                        Exit Sub
                    End Try
                    ' Existence is checked again after CreateDirectory, so the run stops here if
                    ' the folder still isn't there.
                    If System.IO.Directory.Exists(vverzeichnis_backup) = False Then
                        If Allgemein.vlanguage = "de" Then
                            vgrp.status("Das Verzeichnis '" & vverzeichnis_backup & "' ist nicht vorhanden.", True)
                        Else
                            vgrp.status("The directory '" & vverzeichnis_backup & "' does not exist.", True)
                        End If

                        Exit Sub
                    End If
                Else
                    If Allgemein.vlanguage = "de" Then
                        ' An existing folder is deleted recursively with everything in it and then
                        ' created again empty, after confirmation. This also means no scan.log or
                        ' USMT\USMT.mig from an earlier run is left for the log checks or the
                        ' progress display to find.
                        vanswer = MsgBox("Das Verzeichnis '" & vverzeichnis_backup & "' ist bereits vorhanden. Der Inhalt des Verzeichnisses wird zuerst gelöscht! Fortfahren?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, Allgemein.vcaption)
                    Else
                        vanswer = MsgBox("The directory '" & vverzeichnis_backup & "' already exists. The content of the directory are deleted first! Continue?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, Allgemein.vcaption)
                    End If
                    If vanswer = MsgBoxResult.No Then Exit Sub
                    Try
                        System.IO.Directory.Delete(vverzeichnis_backup, True)
                    Catch ex As Exception
                        If Allgemein.vlanguage = "de" Then
                            vgrp.status("Das Verzeichnis '" & vverzeichnis_backup & "' konnte nicht gelöscht werden (" & Err.Description & ").", True)
                        Else
                            vgrp.status("The directory '" & vverzeichnis_backup & "' could not be deleted (" & Err.Description & ").", True)
                        End If
                        Exit Sub
                    End Try
                    Try
                        System.IO.Directory.CreateDirectory(vverzeichnis_backup)
                    Catch ex As Exception
                        If Allgemein.vlanguage = "de" Then
                            vgrp.status("Beim Erstellen des Verzeichnisses '" & vverzeichnis_backup & "' ist ein Fehler aufgetreten (" & Err.Description & ").", True)
                        Else
                            vgrp.status("An error occurred while creating the directory '" & vverzeichnis_backup & "'  (" & Err.Description & ").", True)
                        End If
                        Exit Sub
                    End Try
                    If System.IO.Directory.Exists(vverzeichnis_backup) = False Then
                        If Allgemein.vlanguage = "de" Then
                            vgrp.status("Das Verzeichnis '" & vverzeichnis_backup & "' ist nicht vorhanden.", True)
                        Else

                            vgrp.status("The directory '" & vverzeichnis_backup & "' does not exist.", True)
                        End If
                        Exit Sub
                    End If
                End If
            End If

        Catch ex As Exception
            ' Catches anything thrown by the folder checks outside the inner Try blocks; inside a
            ' Catch, Err.Description carries the exception's message.
            If Allgemein.vlanguage = "de" Then
                vgrp.status("Auf das Verzeichnis '" & vverzeichnis_backup & "' kann nicht zugegriffen werden (" & Err.Description & ").", True)
            Else

                vgrp.status("The directory '" & vverzeichnis_backup & "' can not be accessed (" & Err.Description & ").", True)
            End If
            Exit Sub
        End Try

        ' RadioButton2 means a single user. vuser is set only in this branch and read only under
        ' the same condition further down.
        If RadioButton2.Checked = True Then
            If Len(backup_user.Text) = 0 Then
                If Allgemein.vlanguage = "de" Then
                    vgrp.status("Es wurde kein User eingegeben.", True)
                Else
                    vgrp.status("No user was entered.", True)
                End If
                backup_user.Focus()
                Exit Sub
            End If
            vuser = backup_user.Text
        End If

        ' RadioButton3 means all users of one domain; vdomain follows the same pattern as vuser.
        If RadioButton3.Checked = True Then
            If Len(backup_domain.Text) = 0 Then
                If Allgemein.vlanguage = "de" Then
                    vgrp.status("Es wurde keine Domain eingegeben.", True)
                Else
                    vgrp.status("No domain-name was entered.", True)
                End If
                backup_domain.Focus()
                Exit Sub
            End If
            vdomain = backup_domain.Text
        End If

        Dim vparams As String

        ' The tool runs from the base folder, not from the bitness subfolder, which is why each
        ' rule path gets the x86\ or amd64\ prefix. The store path is the first, positional
        ' argument.
        vworkingdirectory = Allgemein.vverzeichnis
        vparams = vverzeichnis_backup

        Try
            ' Each row of the Rules grid whose aktiv cell is True adds one /i: file. "%usmt%\" in
            ' the Datei text is replaced by the bitness prefix, case-sensitively, so
            ' "%usmt%\migdocs.xml" becomes "amd64\migdocs.xml". Rows without the placeholder, such
            ' as a full path, pass through unchanged.
            For i = 0 To Allgemein.f.Rules.RowCount - 1 Step 1
                If Allgemein.f.Rules("aktiv", i).Value = True Then
                    vparams = vparams & " /i:" & _
                    Replace(Allgemein.f.Rules("Datei", i).Value, "%usmt%\", vusmt_xbit, 1)
                End If
            Next
        Catch ex As Exception
            ' If reading the grid throws, the two default rule files are added after whatever /i:
            ' entries were already appended before the failure.
            vparams = vparams & " /i:" & vusmt_xbit & "migdocs.xml  /i:" & vusmt_xbit & "migapp.xml "
        End Try

        vparams = vparams & " /v:" & vlog_verbosity

        ' The log goes into the store folder. "D:\Mig" and "D:\Mig\" both give "D:\Mig\scan.log",
        ' because the backslash is added only when it's missing. The same path is read back below
        ' and by the restore side.
        vlogdatei = vverzeichnis_backup
        If Microsoft.VisualBasic.Right(vlogdatei, 1) <> "\" Then vlogdatei = vlogdatei & "\"
        vlogdatei = vlogdatei & "scan.log"
        vparams = vparams & " /l:" & vlogdatei
        ' /c lets the tool continue past non-fatal errors, which is why the log is searched for
        ' error lines afterwards instead of relying on the run simply ending.
        vparams = vparams & " /c"

        If RadioButton2.Checked = True Then
            vparams = vparams & " /ue:*\* /ui:" & vuser
        End If

        If RadioButton3.Checked = True Then
            ' Domain mode includes every profile of the domain via a wildcard. For example, "DOM"
            ' gives "/ui:DOM\*".
            vparams = vparams & " /ue:*\* /ui:" & vdomain & "\*"
        End If


        If backup_efs_copy_raw.Checked = True Then
            vparams = vparams & " /efs:copyraw"
        End If


        If backup_vsc.Checked = True Then
            vparams = vparams & " /vsc"
        End If

        If backup_offline_windows.Checked Then
            ' The path is wrapped in quotes so a folder containing spaces stays one argument. If
            ' both offline boxes are ticked, both switches are added with the same path.
            vparams = vparams & " /offlinewindir:""" & backup_offline_windir.Text & """"
        End If
        If backup_offline_windows_old.Checked Then
            vparams = vparams & " /offlinewinold:""" & backup_offline_windir.Text & """"
        End If
        If backup_localonly.Checked Then
            vparams = vparams & " /localonly"
        End If


        ' Clipboard mode stops here with the complete command line, tool path included. None of
        ' the run, timer or log steps below happen.
        If xclipboard Then
            Class_h.clipboard_copy_text(vprogramm & " " & vparams)
            Exit Sub
        End If

        ' DefaultButton2 makes No the default, so pressing Enter cancels. The full argument string
        ' is shown so it can be checked before starting.
        vanswer = MsgBox("Soll das Backup nach '" & backup_directory.Text & "' gestartet werden?" & vbCrLf & vbCrLf & "Arguments: " & vparams, MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, Allgemein.vcaption)
        If vanswer = MsgBoxResult.No Then Exit Sub

        ' Taken after the confirmation and just before the launch, so the log access time checked
        ' below is compared against the start of this run.
        vsaved_at = Now

        ' The progress counter is reset and the timer started just before the launch. Each tick
        ' adds to vdauer_sekunden and shows the size of USMT\USMT.mig in the status label.
        Allgemein.vdauer_sekunden = 0
        Allgemein.f.Timer_Fortschritt.Enabled = True

        ' These three Allgemein fields are what ScanState_start reads to start the process, so
        ' they must be set before the launch.
        Allgemein.vprogramm = vprogramm
        Allgemein.varguments = vparams
        Allgemein.vworkingdirectory = vworkingdirectory
        Class_h.shell_run(vprogramm, vparams, vworkingdirectory, False, Allgemein.vcaption)
        ' The timer is turned off as soon as shell_run returns, and the log is read right after
        ' that.
        Allgemein.f.Timer_Fortschritt.Enabled = False

        vmsg = ""
        ' A missing log is reported both in a message box and in the status line, and ends the
        ' method.
        If class_h_file.exists(vlogdatei) = False Then
            If Allgemein.vlanguage = "de" Then
                vmsg = "Die Logdatei '" & vlogdatei & "' ist nicht vorhanden."
            Else
                vmsg = "The logfile '" & vlogdatei & "' does not exist."
            End If
            MsgBox(vmsg, MsgBoxStyle.Critical, Allgemein.vcaption)
            vgrp.status(vmsg, True)
            Exit Sub
        End If
        If IO.File.GetLastAccessTime(vlogdatei) < vsaved_at Then
            If Allgemein.vlanguage = "de" Then
                vmsg = "Die Logdatei '" & vlogdatei & "' ist nicht aktuell."
            Else
                vmsg = "The logfile '" & vlogdatei & "' ist not up to date."
            End If
            MsgBox(vmsg, MsgBoxStyle.Critical, Allgemein.vcaption)
            vgrp.status(vmsg, True)
            Exit Sub
        End If

        ' The flags are reset before parsing. If the log can't be opened or read, the exception is
        ' swallowed, every flag stays False, and the result below is "not completed".
        vcount_errors = 0
        vabort = False
        vsuccess = False
        vnoadmin = False
        v64bit = False
        Try
            Dim vfs As FileStream = New FileStream(vlogdatei, FileMode.Open, FileAccess.Read, FileShare.Read)
            Dim sr As StreamReader = New StreamReader(vfs, System.Text.Encoding.Default)
            Dim vtext As String
            While sr.Peek <> -1
                vtext = sr.ReadLine()
                ' Every line containing ", error" in any letter case adds one to the count, so a
                ' single failure reported on several lines counts several times.
                If InStr(LCase(vtext), ", error") > 0 Then
                    vcount_errors = vcount_errors + 1
                End If
                ' Both sides are lowercased, so these two known messages match whatever case the
                ' log uses. They only affect the message shown when errors were counted.
                If InStr(LCase(vtext), LCase("Administrator privileges are required to run this tool")) > 0 Then
                    vnoadmin = True
                End If
                If InStr(LCase(vtext), LCase("Running 32-Bit process on a 64-Bit system is not supported")) > 0 Then
                    v64bit = True
                End If
                ' These two markers are matched case-sensitively, unlike the error text above.
                If InStr(vtext, "Ctrl+C: Exiting") > 0 Then
                    vabort = True
                End If
                If InStr(vtext, "USMT Completed") > 0 Then
                    vsuccess = True
                End If
                ' This marker sets the count back to 0, but error lines after it still count
                ' again.
                If InStr(vtext, "No error in migration process is recorded.") > 0 Then
                    vcount_errors = 0 ' falls vorher Fehler waren, vorherige jedoch ignorieren
                End If

            End While
            sr.Close()
            vfs.Close()
        Catch ex As Exception
        End Try

        ' Outcomes are checked in priority order: abort, then missing completion marker, then
        ' errors, then success. A log with both "Ctrl+C: Exiting" and "USMT Completed" is
        ' therefore reported as canceled.
        If vabort Then
            If Allgemein.vlanguage = "de" Then
                vmsg = "Backup wurde abgebrochen."
            Else
                vmsg = "Backup was canceled."
            End If
            MsgBox(vmsg, MsgBoxStyle.Critical, Allgemein.vcaption)
            vgrp.status(vmsg, True)
            Exit Sub
        End If

        ' "Not completed" is reported without the log-viewing prompt being skipped; only the abort
        ' case returns early.
        If vsuccess = False Then
            If Allgemein.vlanguage = "de" Then
                vmsg = "Backup nicht abgeschlossen!"
            Else
                vmsg = "Backup not completed!"
            End If
            MsgBox(vmsg, MsgBoxStyle.Critical, Allgemein.vcaption)
            vgrp.status(vmsg, True)
        ElseIf vcount_errors > 0 Then
            ' With errors counted, the admin hint takes precedence over the 64-bit hint, and a
            ' generic message is used when neither known text was found.
            If vnoadmin Then
                If Allgemein.vlanguage = "de" Then
                    vanswer = MsgBox("Fehler bei Backup! Programm muss als Administrator ausgeführt oder Benutzerkontensteuerung muss deaktiviert werden.", MsgBoxStyle.Critical, Allgemein.vcaption)
                    vgrp.status("Fehler bei Backup.", True)
                Else
                    vanswer = MsgBox("Error during backup! Program must run as Administrator or User Account Control must be disabled.", MsgBoxStyle.Critical, Allgemein.vcaption)
                    vgrp.status("Error during backup.", True)
                End If
            ElseIf v64bit Then
                If Allgemein.vlanguage = "de" Then
                    vanswer = MsgBox("Fehler bei Backup! Es handelt sich um ein ein 64-bit-System.", MsgBoxStyle.Critical, Allgemein.vcaption)
                    vgrp.status("Fehler bei Backup.", True)
                Else
                    vanswer = MsgBox("Error during backup! It is a 64-bit system.", MsgBoxStyle.Critical, Allgemein.vcaption)
                    vgrp.status("Error during backup.", True)
                End If
            Else
                If Allgemein.vlanguage = "de" Then
                    vanswer = MsgBox("Backup abgeschlossen, es sind jedoch Fehler aufgetreten.", MsgBoxStyle.Critical, Allgemein.vcaption)
                    vgrp.status("Fehler bei Backup.", True)
                Else
                    vanswer = MsgBox("Backup completed, however, errors have occurred.", MsgBoxStyle.Critical, Allgemein.vcaption)
                    vgrp.status("Error during backup.", True)
                End If
            End If
        Else
            If Allgemein.vlanguage = "de" Then
                vanswer = MsgBox("Backup abgeschlossen, es sind keine Fehler aufgetreten.", MsgBoxStyle.Information, Allgemein.vcaption)
            Else
                vanswer = MsgBox("Backup completed, no errors occurred.", MsgBoxStyle.Information, Allgemein.vcaption)
            End If

        End If

        ' No is the default here too. On Yes, the log opens in notepad.exe from the system
        ' directory.
        If Allgemein.vlanguage = "de" Then
            vanswer = MsgBox("Soll das Log '" & vlogdatei & "' angezeigt werden?", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, Allgemein.vcaption)
        Else
            vanswer = MsgBox("Should the log '" & vlogdatei & "' be displayed?", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, Allgemein.vcaption)
        End If
        If vanswer = MsgBoxResult.No Then Exit Sub
        Class_h.shell_run(System.Environment.SystemDirectory & "\notepad.exe", vlogdatei, vworkingdirectory, False, Allgemein.vcaption)

    End Sub

    ''' <summary>
    ''' Starts the program, arguments and working directory stored in Allgemein by backup(), then
    ''' blocks the calling thread until the process exits.
    ''' </summary>
    Public Sub ScanState_start()
        Dim vproc As New Process

        vproc.StartInfo.FileName = Allgemein.vprogramm
        vproc.StartInfo.Arguments = Allgemein.varguments
        vproc.StartInfo.WorkingDirectory = Allgemein.vworkingdirectory
        vproc.Start()
        vproc.WaitForExit()
        vproc.Dispose()


    End Sub

    ''' <summary>
    ''' Loops without end, waking every 30 seconds to show the size of USMT\USMT.mig and the elapsed
    ''' time. It marshals the label update to the UI thread through Invoke, so it is meant to run on
    ''' a separate thread; it stops only when that thread is ended.
    ''' </summary>
    Public Sub Fortschritt_start()

        While True
            Dim vverzeichnis As String
            ' The backup folder text is read again on each pass, so the file watched follows
            ' whatever the box holds at that moment.
            vverzeichnis = Allgemein.f.backup_directory.Text
            If Microsoft.VisualBasic.Right(vverzeichnis, 1) <> "\" Then vverzeichnis = vverzeichnis & "\"
            Dim vdatei As String = vverzeichnis & "USMT\USMT.mig"
            Dim vdauer_anzeige As String = ""
            Try
                Dim vstatus As String
                ' Time is shown only from 60 seconds on. For 3690 seconds the TimeSpan is 1 h 1
                ' min 30 s, which gives ", läuft seit 1 Stunde 1 Minute". Seconds are dropped, and
                ' hours beyond a full day roll over into TimeSpan.Days, which isn't shown.
                If Allgemein.vdauer_sekunden >= 60 Then
                    Dim vtimespan As TimeSpan = New TimeSpan(0, 0, Allgemein.vdauer_sekunden)
                    vdauer_anzeige = ", läuft seit "
                    If vtimespan.Hours > 0 Then
                        If vtimespan.Hours = 1 Then
                            vdauer_anzeige = vdauer_anzeige & "1 Stunde "
                        Else
                            vdauer_anzeige = vdauer_anzeige & vtimespan.Hours & " Stunden "
                        End If
                    End If
                    If vtimespan.Minutes = 1 Then
                        vdauer_anzeige = vdauer_anzeige & "1 Minute"
                    Else
                        vdauer_anzeige = vdauer_anzeige & vtimespan.Minutes & " Minuten "
                    End If

                End If
                vstatus = "Fortschritt: " & class_h_file.size_get_to_text(vdatei) & vdauer_anzeige
                ' Invoke runs SetText on the thread that owns the form, because the label can't be
                ' changed from a worker thread. Any failure, such as the form being gone, is
                ' swallowed and the loop goes on.
                Me.Invoke(New SetStatusDeligate(AddressOf SetText), New Object() {Allgemein.f.Status, vstatus})
            Catch ex As Exception

            End Try
            ' The counter is advanced by the sleep length, so it counts passes rather than
            ' measured time.
            Allgemein.vdauer_sekunden = Allgemein.vdauer_sekunden + 30

            Threading.Thread.Sleep(30000)
        End While

    End Sub

    Public Delegate Sub SetStatusDeligate(ByVal Status As Label, ByVal Text As String)
    ''' <summary>
    ''' Target of SetStatusDeligate. It sets the label and pumps pending messages so the new text is
    ''' painted at once.
    ''' </summary>
    Private Sub SetText(ByVal Status As Label, ByVal xtext As String)
        Status.Text = xtext
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Starts a real backup; the clipboard variant is backup_clipboard_Click.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        backup(False)
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Dim vd As New FolderBrowserDialog
        With vd
            If Allgemein.vlanguage = "de" Then
                .Description = "Backup Verzeichnis wählen"
            Else
                .Description = "Select Backup directory"
            End If

            ' New folders are allowed because the backup target may not exist yet. An invalid
            ' preset path is ignored, and the dialog then opens at its default.
            .ShowNewFolderButton = True
            Try
                .RootFolder = Environment.SpecialFolder.MyComputer
                .SelectedPath = backup_directory.Text
            Catch ex As Exception

            End Try

        End With
        ' The status is cleared only when a folder was actually chosen; Cancel leaves both the
        ' status and the text box unchanged.
        If vd.ShowDialog = Windows.Forms.DialogResult.OK Then
            Dim vgrp As USMT_GUI.Class_usmt_gui = New USMT_GUI.Class_usmt_gui
            vgrp.status("", True)
            backup_directory.Text = vd.SelectedPath

        End If
    End Sub

    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        Dim vd As New FolderBrowserDialog
        With vd
            If Allgemein.vlanguage = "de" Then
                .Description = "Windows Verzeichnis wählen (Offline)"
            Else
                .Description = "Select Windows directory (Offline)"
            End If

            ' No new-folder button here, since an offline migration needs an existing Windows
            ' folder.
            .ShowNewFolderButton = False
            Try
                .RootFolder = Environment.SpecialFolder.MyComputer
                .SelectedPath = backup_offline_windir.Text
            Catch ex As Exception

            End Try

        End With
        If vd.ShowDialog = Windows.Forms.DialogResult.OK Then
            backup_offline_windir.Text = vd.SelectedPath
        End If
    End Sub

    ''' <summary>
    ''' Picks the folder of an earlier backup for restore. Choosing one refills the user list from
    ''' the scan.log it contains.
    ''' </summary>
    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        Dim vd As New FolderBrowserDialog
        With vd
            If Allgemein.vlanguage = "de" Then
                .Description = "Backup Verzeichnis wählen"
            Else
                .Description = "Select backup directory"
            End If

            .ShowNewFolderButton = False
            Try
                .RootFolder = Environment.SpecialFolder.Desktop
                .SelectedPath = restore_directory.Text
            Catch ex As Exception

            End Try
        End With
        If vd.ShowDialog = Windows.Forms.DialogResult.OK Then
            Dim vgrp As USMT_GUI.Class_usmt_gui = New USMT_GUI.Class_usmt_gui
            vgrp.status("", True)
            restore_directory.Text = vd.SelectedPath
            restore_user_fill()
        End If

    End Sub

    ''' <summary>
    ''' Fills the restore user list from the "Users:" section of scan.log in the restore folder. The
    ''' list is cleared first, so an empty folder box, a missing log or a read failure all leave it
    ''' empty or partly filled, with no message.
    ''' </summary>
    Private Sub restore_user_fill()
        Try
            restore_user.Items.Clear()
            If Len(restore_directory.Text) = 0 Then Exit Sub
            Dim vlogdatei As String = restore_directory.Text
            If Not vlogdatei.EndsWith("\") Then vlogdatei = vlogdatei & "\"
            vlogdatei = vlogdatei & "scan.log"
            If class_h_file.exists(vlogdatei) = False Then Exit Sub
            Dim vfs As FileStream = Nothing
            Try
                Dim vtext As String
                vfs = New FileStream(vlogdatei, FileMode.Open, FileAccess.Read, FileShare.Read)
                Dim sr As StreamReader = New StreamReader(vfs, System.Text.Encoding.Default)
                Dim vstart As Boolean = False
                While sr.Peek <> -1
                    vtext = sr.ReadLine()
                    ' After the header, each line up to the first empty one is one user entry.
                    If vstart = True Then
                        If vtext = "" Then Exit While
                        Dim vuser As String
                        ' The user name is the text before the first comma, trimmed. For example,
                        ' "   PC1\Admin, 12 files" gives "PC1\Admin". A line without a comma makes
                        ' Left receive -1 and throw, which ends the reading with the names added
                        ' so far.
                        vuser = Microsoft.VisualBasic.Left(vtext, InStr(vtext, ",") - 1)
                        restore_user.Items.Add(Trim(vuser))
                    End If
                    ' The flag is set after the check above, so the "Users:" header line itself is
                    ' never added as a name.
                    If vtext.EndsWith("Users:") Then
                        vstart = True
                    End If

                End While
                sr.Close()
                vfs.Close()
            Catch ex As Exception
                ' Datei ist gesperrt
                If vfs IsNot Nothing Then vfs.Close()
            End Try
        Catch ex As Exception

        End Try

    End Sub
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        restore(False)
    End Sub

    ''' <summary>
    ''' Checks the restore fields, builds loadstate arguments from the same Rules grid as the
    ''' backup, and then either copies the command line or runs it and grades load.log. The order
    ''' mirrors backup(): OS version, folder, domain and user mappings, selected user, folder
    ''' existence, verbosity.
    ''' </summary>
    Private Sub restore(ByVal xclipboard As Boolean)
        ' xclipboard=true  Restore in Zwischenablage
        ' xclipboard=false Restore aus Verzeichnis
        Dim vgrp As USMT_GUI.Class_usmt_gui = New USMT_GUI.Class_usmt_gui
        vgrp.status("", False)

        Try
            ' A major version below 6 means an OS older than Windows Vista. If the version can't
            ' be read, the exception is ignored and the restore continues.
            If Class_h_environment.OSVersion.Version.Major < 6 Then
                If Allgemein.vlanguage = "de" Then
                    vgrp.status("Windows Vista oder höher erforderlich (Restore) .", True)
                Else
                    vgrp.status("Windows Vista or higher required (restore) .", True)
                End If
                Exit Sub
            End If
        Catch ex As Exception

        End Try


        If Len(restore_directory.Text) = 0 Then
            If Allgemein.vlanguage = "de" Then
                vgrp.status("Es wurde kein Verzeichnis gewählt.", True)
            Else
                vgrp.status("No directory was selected.", True)
            End If
            Exit Sub
        End If
        Dim vverzeichnis_restore As String
        vverzeichnis_restore = restore_directory.Text

        ' Each mapping needs both its old and new parts before any arguments are built.
        If restore_move_domain.Checked Then
            If Len(restore_move_domain_old.Text) = 0 Then
                If Allgemein.vlanguage = "de" Then
                    vgrp.status("Es wurde keine Domain (old) eingegeben.", True)
                Else
                    vgrp.status("No domain (old) was entered.", True)
                End If
                Exit Sub
            End If
            If Len(restore_move_domain_new.Text) = 0 Then
                If Allgemein.vlanguage = "de" Then
                    vgrp.status("Es wurde keine Domain (new) eingegeben.", True)
                Else
                    vgrp.status("No domain (new) was entered.", True)
                End If
                Exit Sub
            End If
        End If

        If restore_move_user.Checked Then
            If Len(restore_move_user_old.Text) = 0 Then
                If Allgemein.vlanguage = "de" Then
                    vgrp.status("Es wurde keine User (old) eingegeben.", True)
                Else
                    vgrp.status("No user (old) was entered.", True)
                End If
                Exit Sub
            End If
            If Len(restore_move_user_new.Text) = 0 Then
                If Allgemein.vlanguage = "de" Then
                    vgrp.status("Es wurde keine User (new) eingegeben.", True)
                Else
                    vgrp.status("No user (new) was entered", True)
                End If
                Exit Sub
            End If
        End If

        If restore_user_rdb.Checked Then
            If Len(restore_user.Text) = 0 Then
                If Allgemein.vlanguage = "de" Then
                    vgrp.status("Es wurde keine User gewählt.", True)
                Else
                    vgrp.status("No user was selected.", True)
                End If
                Exit Sub
            End If
        End If

        Try
            ' As in backup, the folder is checked only for a real run; clipboard mode builds the
            ' text even for a folder that doesn't exist here.
            If xclipboard = False Then
                If System.IO.Directory.Exists(vverzeichnis_restore) = False Then
                    If Allgemein.vlanguage = "de" Then
                        vgrp.status("Das Verzeichnis '" & vverzeichnis_restore & "' ist nicht vorhanden.", True)
                    Else
                        vgrp.status("The directory '" & vverzeichnis_restore & "' does not exist.", True)
                    End If
                    Exit Sub
                End If
            End If
        Catch ex As Exception
            If Allgemein.vlanguage = "de" Then
                vgrp.status("Auf das Verzeichnis '" & vverzeichnis_restore & "' kann nicht zugegriffen werden (" & Err.Description & ").", True)
            Else
                vgrp.status("The directory '" & vverzeichnis_restore & "' can not be accessed (" & Err.Description & ").", True)
            End If
            Exit Sub
        End Try

        If Len(restore_log_verbosity.Text) = 0 Then
            If Allgemein.vlanguage = "de" Then
                vgrp.status("Es wurde keine Ausführlichkeit (Log) gewählt.", True)
            Else
                vgrp.status("No verbosity level (log) was selected.", True)
            End If
            Exit Sub
        End If

        Dim vlog_verbosity As Integer
        Try
            ' Same conversion as in backup: non-numeric text becomes verbosity 0.
            vlog_verbosity = CType(restore_log_verbosity.Text, Integer)
        Catch ex As Exception
            vlog_verbosity = 0
        End Try

        Dim vprogramm As String
        Dim vverzeichnis As String = Allgemein.vverzeichnis
        Dim vworkingdirectory As String
        Dim vusmt_xbit As String
        ' This checkbox has the opposite sense to backup_x86: here unchecked selects x86, while in
        ' backup checked selects x86.
        If Allgemein.f.restore_x64.Checked = False Then
            vverzeichnis = vverzeichnis & "x86\"
            vusmt_xbit = "x86\"
        Else
            vverzeichnis = vverzeichnis & "amd64\"
            vusmt_xbit = "amd64\"
        End If
        vprogramm = vverzeichnis & "loadstate.exe"

        Dim vparams As String
        vworkingdirectory = Allgemein.vverzeichnis
        vparams = vverzeichnis_restore


        Try
            ' Same rule handling as the backup, so rule files are expected to fit both tools;
            ' "%usmt%\" is replaced by the restore bitness prefix.
            For i = 0 To Allgemein.f.Rules.RowCount - 1 Step 1
                If Allgemein.f.Rules("aktiv", i).Value = True Then
                    vparams = vparams & " /i:" & Replace(Allgemein.f.Rules("Datei", i).Value, "%usmt%\", vusmt_xbit, 1)
                End If
            Next
        Catch ex As Exception
            vparams = vparams & " /i:" & vusmt_xbit & "migdocs.xml /i:" & vusmt_xbit & "migapp.xml "
        End Try


        ' These two loadstate switches create local accounts that don't exist on the target and
        ' enable them.
        vparams = vparams & " /lac /lae"

        vparams = vparams & " /v:" & vlog_verbosity

        Dim vlogdatei As String
        vlogdatei = vverzeichnis_restore
        If Microsoft.VisualBasic.Right(vlogdatei, 1) <> "\" Then vlogdatei = vlogdatei & "\"
        ' load.log sits next to the backup's scan.log in the same store folder.
        vlogdatei = vlogdatei & "load.log"
        vparams = vparams & " /l:" & vlogdatei

        If restore_user_rdb.Checked Then
            ' The user picked or typed in restore_user is passed as typed, for example
            ' "/ui:PC1\Admin".
            vparams = vparams & " /ui:" & restore_user.Text
        End If

        If restore_move_domain.Checked Then
            vparams = vparams & " /md:" & restore_move_domain_old.Text & ":" & restore_move_domain_new.Text
        End If
        If restore_move_user.Checked Then
            vparams = vparams & " /mu:" & restore_move_user_old.Text & ":" & restore_move_user_new.Text
        End If


        If xclipboard Then
            Class_h.clipboard_copy_text(vprogramm & " " & vparams)
            Exit Sub
        End If

        Dim vanswer As Integer
        If Allgemein.vlanguage = "de" Then
            vanswer = MsgBox("Soll das Restore von '" & vverzeichnis_restore & "' gestartet werden?" & vbCrLf & vbCrLf & "Arguments: " & vparams, MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, Allgemein.vcaption)
        Else
            vanswer = MsgBox("Should restore from '" & vverzeichnis_restore & "' be started?" & vbCrLf & vbCrLf & "Arguments: " & vparams, MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, Allgemein.vcaption)
        End If
        If vanswer = MsgBoxResult.No Then Exit Sub

        Dim vsaved_at As DateTime
        ' The restore runs without the progress timer; only the start time is taken, for the log
        ' check below.
        vsaved_at = Now
        Class_h.shell_run(vprogramm, vparams, vworkingdirectory, False, Allgemein.vcaption)

        Dim vmsg As String
        vmsg = ""
        If class_h_file.exists(vlogdatei) = False Then
            If Allgemein.vlanguage = "de" Then
                vmsg = "Die Logdatei '" & vlogdatei & "' ist nicht vorhanden."
            Else
                vmsg = "The logfile '" & vlogdatei & "' does not exist."
            End If
            MsgBox(vmsg, MsgBoxStyle.Critical, Allgemein.vcaption)
            vgrp.status(vmsg, True)
            Exit Sub
        End If
        ' load.log is not deleted beforehand, so its write time alone tells an old log from a new
        ' one.
        If IO.File.GetLastWriteTime(vlogdatei) < vsaved_at Then
            If Allgemein.vlanguage = "de" Then
                vmsg = "Die Logdatei '" & vlogdatei & "' ist nicht aktuell."
            Else
                vmsg = "The logfile '" & vlogdatei & "' ist not up to date."
            End If
            MsgBox(vmsg, MsgBoxStyle.Critical, Allgemein.vcaption)
            vgrp.status(vmsg, True)
            Exit Sub
        End If

        ' The restore parse knows fewer markers than the backup one: there is no reset text and no
        ' admin or 64-bit hint.
        Dim vcount_errors As Integer
        Dim vabort As Boolean
        Dim vsuccess As Boolean
        vcount_errors = 0
        vabort = False
        vsuccess = False
        Try
            Dim vfs As FileStream = New FileStream(vlogdatei, FileMode.Open, FileAccess.Read, FileShare.Read)
            Dim sr As StreamReader = New StreamReader(vfs, System.Text.Encoding.Default)
            Dim vtext As String
            While sr.Peek <> -1
                vtext = sr.ReadLine()
                If InStr(LCase(vtext), ", error") > 0 Then
                    vcount_errors = vcount_errors + 1
                End If
                If InStr(vtext, "Ctrl+C: Exiting") > 0 Then
                    vabort = True
                End If
                If InStr(vtext, "USMT Completed") > 0 Then
                    vsuccess = True
                End If
            End While
            sr.Close()
            vfs.Close()
        Catch ex As Exception
        End Try

        ' Same priority as in backup: abort first, then missing completion marker, then error
        ' count.
        If vabort Then
            If Allgemein.vlanguage = "de" Then
                vmsg = "Restore wurde abgebrochen."
            Else
                vmsg = "Restore was canceled."
            End If

            MsgBox(vmsg, MsgBoxStyle.Critical, Allgemein.vcaption)
            vgrp.status(vmsg, True)
            Exit Sub
        End If

        If vsuccess = False Then
            If Allgemein.vlanguage = "de" Then
                vanswer = MsgBox("Restore nicht abgeschlossen!.", MsgBoxStyle.Critical, Allgemein.vcaption)
            Else
                vanswer = MsgBox("Restore not finished!.", MsgBoxStyle.Critical, Allgemein.vcaption)
            End If
        ElseIf vcount_errors > 0 Then
            If Allgemein.vlanguage = "de" Then
                vanswer = MsgBox("Restore abgeschlossen, es sind jedoch Fehler aufgetreten.", MsgBoxStyle.Critical, Allgemein.vcaption)
            Else
                vanswer = MsgBox("Restore completed, however, errors occurred.", MsgBoxStyle.Information, Allgemein.vcaption)
            End If
        Else
            If Allgemein.vlanguage = "de" Then
                vanswer = MsgBox("Restore abgeschlossen, es sind keine Fehler aufgetreten.", MsgBoxStyle.Information, Allgemein.vcaption)
            Else
                vanswer = MsgBox("Restore completed, no errors occurred.", MsgBoxStyle.Information, Allgemein.vcaption)
            End If

        End If

        If Allgemein.vlanguage = "de" Then
            vanswer = MsgBox("Soll das Log '" & vlogdatei & "' angezeigt werden?", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, Allgemein.vcaption)
        Else
            vanswer = MsgBox("Should the log '" & vlogdatei & "' be displayed?", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, Allgemein.vcaption)
        End If
        If vanswer = MsgBoxResult.No Then Exit Sub

        Class_h.shell_run(System.Environment.SystemDirectory & "\notepad.exe", vlogdatei, vworkingdirectory, False, Allgemein.vcaption)

    End Sub

    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs)
        System.Diagnostics.Process.Start("http://technet.microsoft.com/de-de/library/dd560781(v=WS.10).aspx")
    End Sub

    Private Sub LinkLabel2_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs)
        System.Diagnostics.Process.Start("http://technet.microsoft.com/de-de/library/dd560804(v=WS.10).aspx")
    End Sub



    ''' <summary>
    ''' Builds the restore command line and puts it on the clipboard without running it.
    ''' </summary>
    Private Sub restore_clipboard_Click(sender As Object, e As EventArgs) Handles restore_clipboard.Click

        restore(True)

    End Sub


    ''' <summary>
    ''' Builds the backup command line and puts it on the clipboard without running it.
    ''' </summary>
    Private Sub backup_clipboard_Click(sender As Object, e As EventArgs) Handles backup_clipboard.Click

        backup(True)
    End Sub

    ''' <summary>
    ''' Leaving the folder box reloads the user list, so a typed path is picked up as well as one
    ''' chosen in the dialog.
    ''' </summary>
    Private Sub restore_directory_Leave(sender As Object, e As EventArgs) Handles restore_directory.Leave
        restore_user_fill()
    End Sub


    Private Sub restore_user_SelectedIndexChanged(sender As Object, e As EventArgs) Handles restore_user.SelectedIndexChanged
        ' The user radio button is selected only while the box has focus. This way changes made by
        ' code, such as refilling the list, don't switch the mode.
        If restore_user.Focused = True Then
            restore_user_rdb.Checked = True
        End If
    End Sub

    Private Sub restore_user_TextChanged(sender As Object, e As EventArgs) Handles restore_user.TextChanged
        If restore_user.Focused = True Then
            restore_user_rdb.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Reads the header, drive list and user list from scan.log in the restore folder into the
    ''' restore_info form, then shows it. A missing folder text or log stops with a status message.
    ''' </summary>
    Private Sub restore_info_Click(sender As Object, e As EventArgs) Handles restore_info.Click

        Dim vgrp As USMT_GUI.Class_usmt_gui = New USMT_GUI.Class_usmt_gui

        Try

            vgrp.status("", True)
            If Len(restore_directory.Text) = 0 Then
                If Allgemein.vlanguage = "de" Then
                    vgrp.status("Es wurde kein Verzeichnis gewählt.", True)
                Else
                    vgrp.status("No directory was selected.", True)
                End If
                Exit Sub
            End If
            Dim vlogdatei As String
            vlogdatei = restore_directory.Text
            If Not vlogdatei.EndsWith("\") Then vlogdatei = vlogdatei & "\"
            vlogdatei = vlogdatei & "scan.log"
            If class_h_file.exists(vlogdatei) = False Then
                If Allgemein.vlanguage = "de" Then
                    vgrp.status("Die Datei '" & vlogdatei & "' ist nicht vorhanden.", True)
                Else
                    vgrp.status("The file '" & vlogdatei & "' does not exist.", True)
                End If
                Exit Sub
            End If

            ' An already loaded info form is reused: its text fields are overwritten below, and its
            ' lists are emptied here.
            If Class_h_Form.isloaded("restore_info") = False Then
                Allgemein.fi = New USMT_GUI.restore_info
            End If
            Allgemein.fi.Drives.Items.Clear()
            Allgemein.fi.Users.Items.Clear()


            Dim vfs As FileStream = Nothing
            Try
                Dim vtext As String
                vfs = New FileStream(vlogdatei, FileMode.Open, FileAccess.Read, FileShare.Read)
                Dim sr As StreamReader = New StreamReader(vfs, System.Text.Encoding.Default)
                Dim vstart As Boolean
                While sr.Peek <> -1
                    vtext = sr.ReadLine()
                    ' The value is the text after the 16-character marker "USMT Started at ",
                    ' trimmed.
                    If InStr(vtext, "USMT Started at ") > 0 Then
                        Dim v_time As String
                        v_time = Trim(Mid(vtext, InStr(vtext, "USMT Started at ") + 16))
                        Allgemein.fi.txt_zeitpunkt.Text = Trim(v_time)
                    End If

                    If InStr(vtext, "Computer name:") > 0 Then
                        ' Each of these fields takes everything after the first colon on the line,
                        ' trimmed.
                        Allgemein.fi.txt_computer.Text = Trim(Mid(vtext, InStr(vtext, ":") + 1))
                    End If

                    If InStr(vtext, "OS version:") > 0 Then
                        Allgemein.fi.txt_OS.Text = Trim(Mid(vtext, InStr(vtext, ":") + 1))
                    End If

                    If InStr(vtext, "Language:") > 0 Then
                        Allgemein.fi.txt_language.Text = Trim(Mid(vtext, InStr(vtext, ":") + 1))
                    End If

                    If InStr(vtext, "Architecture:") > 0 Then
                        Allgemein.fi.txt_Architecture.Text = Trim(Mid(vtext, InStr(vtext, ":") + 1))
                        ' Reaching "Architecture:" ends the header pass. If it never appears, this
                        ' pass reads to the end of the file and the drive and user passes find
                        ' nothing.
                        Exit While
                    End If
                End While
                vstart = False
                ' The three passes share one reader, so the drive section is only found after the
                ' header, and the user section only after the drives.
                While sr.Peek <> -1
                    vtext = sr.ReadLine()
                    If vstart Then
                        If vtext = "" Then Exit While
                        Allgemein.fi.Drives.Items.Add(Trim(vtext))
                    End If
                    If vtext.EndsWith("Drives:") Then
                        vstart = True
                    End If
                End While

                vstart = False
                While sr.Peek <> -1
                    vtext = sr.ReadLine()

                    If vstart Then
                        If vtext = "" Then Exit While

                        Dim vuser As String

                        ' Same name extraction as in restore_user_fill. A line without a comma
                        ' throws here and ends in the read-error message below, with the form left
                        ' unshown.
                        vuser = Microsoft.VisualBasic.Left(vtext, InStr(vtext, ",") - 1)
                        Allgemein.fi.Users.Items.Add(Trim(vuser))
                    End If
                    If vtext.EndsWith("Users:") Then
                        vstart = True
                    End If
                End While

                sr.Close()
                vfs.Close()
            Catch ex As Exception
                If vfs IsNot Nothing Then vfs.Close()
                If Allgemein.vlanguage = "de" Then
                    vgrp.status("Beim Einlesen der Datei '" & vlogdatei & "' ist ein Fehler aufgetreten (" & Err.Description & ").", True)
                Else
                    vgrp.status("An error occurred while reading file '" & vlogdatei & "' (" & Err.Description & ").", True)
                End If
                Exit Sub
            End Try

            ' The form is shown only after a full read; on a read error the method returns before
            ' this line.
            Allgemein.fi.Show()
        Catch ex As Exception
            If Allgemein.vlanguage = "de" Then
                vgrp.status("Beim Einlesen der Datei 'scan.log' ist ein Fehler aufgetreten (" & Err.Description & ").", True)
            Else
                vgrp.status("An error occurred while reading file 'scan.log' (" & Err.Description & ").", True)
            End If
        End Try

    End Sub

    Private Sub backup_user_TextChanged(sender As Object, e As EventArgs) Handles backup_user.TextChanged
        ' Typing in or picking from the backup user box selects single-user mode, but only when
        ' the user is working in that box.
        If backup_user.Focused = True Then
            RadioButton2.Checked = True
        End If
    End Sub

    Private Sub backup_user_SelectedIndexChanged(sender As Object, e As EventArgs) Handles backup_user.SelectedIndexChanged
        If backup_user.Focused = True Then
            RadioButton2.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Runs on the UI thread every 30 s (Interval 30000). It advances vdauer_sekunden by the
    ''' interval, and the text is in the current language.
    ''' </summary>
    Private Sub Timer_Fortschritt_Tick(sender As Object, e As EventArgs) Handles Timer_Fortschritt.Tick
        ' Integer division turns the interval in milliseconds into whole seconds.
        Allgemein.vdauer_sekunden = Allgemein.vdauer_sekunden + Timer_Fortschritt.Interval \ 1000
        Dim vverzeichnis As String
        vverzeichnis = Allgemein.f.backup_directory.Text
        If Microsoft.VisualBasic.Right(vverzeichnis, 1) <> "\" Then vverzeichnis = vverzeichnis & "\"
        Dim vdatei As String = vverzeichnis & "USMT\USMT.mig"

        Dim vdauer_anzeige As String = ""
        Try

            Dim vstatus As String
            ' For 7290 seconds (2 h 1 min 30 s), English gives ", running since 2 hours 1 minute".
            ' Below 60 seconds only the size is shown.
            If Allgemein.vdauer_sekunden >= 60 Then
                Dim vtimespan As TimeSpan = New TimeSpan(0, 0, Allgemein.vdauer_sekunden)
                If Allgemein.vlanguage = "de" Then
                    vdauer_anzeige = ", läuft seit "
                Else
                    vdauer_anzeige = ", running since "
                End If

                If vtimespan.Hours > 0 Then
                    If vtimespan.Hours = 1 Then
                        If Allgemein.vlanguage = "de" Then
                            vdauer_anzeige = vdauer_anzeige & "1 Stunde "
                        Else
                            vdauer_anzeige = vdauer_anzeige & "1 hour "
                        End If
                    Else
                        If Allgemein.vlanguage = "de" Then
                            vdauer_anzeige = vdauer_anzeige & vtimespan.Hours & " Stunden "
                        Else
                            vdauer_anzeige = vdauer_anzeige & vtimespan.Hours & " hours "
                        End If
                    End If
                End If
                If vtimespan.Minutes = 1 Then
                    If Allgemein.vlanguage = "de" Then
                        vdauer_anzeige = vdauer_anzeige & "1 Minute"
                    Else
                        vdauer_anzeige = vdauer_anzeige & "1 minute"
                    End If
                Else
                    If Allgemein.vlanguage = "de" Then
                        vdauer_anzeige = vdauer_anzeige & vtimespan.Minutes & " Minuten "
                    Else
                        vdauer_anzeige = vdauer_anzeige & vtimespan.Minutes & " minutes "
                    End If
                End If

            End If
            vstatus = ""
            If Allgemein.vlanguage = "de" Then
                vstatus = "Fortschritt: " & class_h_file.size_get_to_text(vdatei) & vdauer_anzeige
            Else
                vstatus = "Progress: " & class_h_file.size_get_to_text(vdatei) & vdauer_anzeige
            End If

            ' The tick already runs on the UI thread, so the label is set directly without Invoke.
            Status.Text = vstatus
            Status.ForeColor = Color.Navy
            Application.DoEvents()

        Catch ex As Exception

        End Try


    End Sub

    Private Sub LinkLabel1_LinkClicked_1(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        Try
            System.Diagnostics.Process.Start("https://docs.microsoft.com/en-us/windows/deployment/usmt/usmt-scanstate-syntax")
        Catch ex As Exception

        End Try
    End Sub

    Private Sub LinkLabel2_LinkClicked_1(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked
        Try
            System.Diagnostics.Process.Start("https://docs.microsoft.com/en-us/windows/deployment/usmt/usmt-loadstate-syntax")
        Catch ex As Exception

        End Try
    End Sub


    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        ' Only the language flag is set here; language_change in Class_usmt_gui updates the
        ' visible texts.
        Allgemein.vlanguage = "de"
        Dim vgrp As USMT_GUI.Class_usmt_gui = New USMT_GUI.Class_usmt_gui
        vgrp.language_change()
    End Sub

    Private Sub Button7_Click(sender As Object, e As EventArgs) Handles Button7.Click
        Allgemein.vlanguage = "en"
        Dim vgrp As USMT_GUI.Class_usmt_gui = New USMT_GUI.Class_usmt_gui
        vgrp.language_change()
    End Sub

    Private Sub LinkLabel3_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel3.LinkClicked
        Try
            System.Diagnostics.Process.Start("https://www.toolsite.example/tools/usmtgui/usmtgui.htm")
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Adds a chosen XML rule file to Allgemein.dt_Rules as an active row, unless the same path is
    ''' already listed. Any exception, including a failed filter, is swallowed and no message is
    ''' shown.
    ''' </summary>
    Private Sub Button8_Click(sender As Object, e As EventArgs) Handles Button8.Click
        Try
            Dim vfile
            Dim vd As New OpenFileDialog
            vd.InitialDirectory = Allgemein.vverzeichnis
            vd.Filter = "Rules (*.xml) | *.xml"
            vd.FilterIndex = 1
            If vd.ShowDialog = DialogResult.OK Then
                vfile = vd.FileName
            Else
                Exit Sub
            End If

            ' Zuerst prüfen, ob der Eintrag bereits vorhanden ist
            Dim vview As New System.Data.DataView
            vview.Table = Allgemein.dt_Rules
            vview.AllowDelete = True
            vview.AllowEdit = True
            vview.AllowNew = True

            ' Single quotes are doubled for the DataView filter syntax. For example, C:\It's\r.xml
            ' becomes 'C:\It''s\r.xml'. The comparison is on the full path text.
            vview.RowFilter = "Datei = '" & Replace(vfile, "'", "''") & "'"
            If vview.Count > 0 Then
                If Allgemein.vlanguage = "de" Then
                    MsgBox("Die Datei '" & vfile & "' ist bereits in der Liste vorhanden.", MsgBoxStyle.Critical, Allgemein.vcaption)
                Else
                    MsgBox("The file '" & vfile & "' already exists in the list.", MsgBoxStyle.Critical, Allgemein.vcaption)
                End If
                Exit Sub
            End If


            ' Before the table changes, each grid row's aktiv value is copied into the table row
            ' with the same ID. This keeps ticks set in the grid when the grid is bound to the
            ' table again below.
            For i = 0 To Rules.Rows.Count - 1 Step 1
                vview = New System.Data.DataView
                vview.Table = Allgemein.dt_Rules
                vview.AllowDelete = True
                vview.AllowEdit = True
                vview.AllowNew = True
                vview.RowFilter = "ID = " & Rules("ID", i).Value
                If vview.Count > 0 Then
                    vview(0)("aktiv") = Rules("aktiv", i).Value
                End If
            Next

            Dim vrow_neu As DataRow
            vrow_neu = Allgemein.dt_Rules.NewRow()
            ' The new file starts active, so it is used by the next backup or restore without a
            ' further click.
            vrow_neu("aktiv") = True
            vrow_neu("Datei") = vfile

            Allgemein.dt_Rules.Rows.Add(vrow_neu)
            vrow_neu = Allgemein.dt_Rules.NewRow
            ' Setting DataSource again redraws the grid with the new row. Rules_view is then
            ' called to apply the column settings.
            Allgemein.f.Rules.DataSource = Allgemein.dt_Rules

            Dim vgrp As USMT_GUI.Class_usmt_gui = New USMT_GUI.Class_usmt_gui
            vgrp.Rules_view()


        Catch ex As Exception

        End Try
    End Sub

    Private Sub Rules_DataBindingComplete(sender As Object, e As DataGridViewBindingCompleteEventArgs) Handles Rules.DataBindingComplete
        ' Mono builds the columns anew when the Rules tab is first shown, so their settings are made again.
        Dim vgrp As USMT_GUI.Class_usmt_gui = New USMT_GUI.Class_usmt_gui
        vgrp.Rules_view()
    End Sub

    Private Sub Rules_CellMouseEnter(sender As Object, e As DataGridViewCellEventArgs) Handles Rules.CellMouseEnter
        ' Shows a hand cursor over the aktiv checkbox column. Row-header cells have ColumnIndex
        ' -1, which makes Columns throw; the exception is swallowed and the cursor is left as it
        ' was.
        Try
            Dim vcolname As String
            vcolname = Rules.Columns(e.ColumnIndex).Name
            If vcolname = "aktiv" Then
                Rules.Cursor = Cursors.Hand
                Application.DoEvents()
            Else
                Rules.Cursor = Cursors.Default
                Application.DoEvents()
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Rules_lbl_Click(sender As Object, e As EventArgs) Handles Rules_lbl.Click

    End Sub
End Class
