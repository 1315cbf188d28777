''' <summary>
''' Drives the Backup tab of the form that all tests share, as a user would, and checks the
''' scanstate command it builds and the outcome of running it. Sichern fills in a store and clicks
''' Button1 while Antworten answers each message box in turn and keeps its text for the asserts.
''' Bereit resets the tab's options, so a test that changes anything else, such as the timer
''' interval or the rules table, puts it back in Finally.
''' </summary>
Public Class BackupTests

    ''' <summary>Runs a backup of all users into a new store from Button1, saying yes to each question and no to the log.</summary>
    Shared Function Sichern(ByVal xstore As String) As List(Of String)
        Dim f = Programm.Bereit()
        f.backup_directory.Text = xstore
        ' Answers are used in the order the boxes open: Yes to both questions, OK to the
        ' completion notice, and No to showing the log, so no log window opens.
        Using vantworten As New Antworten(MsgBoxResult.Yes, MsgBoxResult.Yes, MsgBoxResult.Ok, MsgBoxResult.No)
            Programm.Klick(f.Button1)
            Return vantworten.Texte
        End Using
    End Function

    <Fact>
    Sub Backup_runs_scanstate_and_reports_its_log()
        Dim vstore As String = Programm.Ordner_neu("backup")
        ' The progress timer ticks while scanstate runs: the status line shows it.
        Allgemein.f.Timer_Fortschritt.Interval = 10
        Dim vtexte As List(Of String)
        Try
            vtexte = Sichern(vstore)
        Finally
            Allgemein.f.Timer_Fortschritt.Interval = 30000
        End Try
        Assert.StartsWith("Progress: ", Allgemein.f.Status.Text)
        Assert.Equal("Backup completed, no errors occurred.", vtexte(2))
        Assert.Equal("Should the log '" & vstore & "\scan.log' be displayed?", vtexte(3))
        Dim vlog As String = IO.File.ReadAllText(vstore & "/scan.log")
        ' Bereit points USERPROFILE at profile\alice, so scanstate lists each folder of the
        ' profile root as a "DOMAIN\name, folder" line.
        Assert.Contains("\alice, ", vlog)
        Assert.Contains("\bob, ", vlog)
        Assert.True(IO.File.Exists(vstore & "/USMT/USMT.mig"))
    End Sub

    <Fact>
    Sub Backup_with_a_missing_rule_file_reports_errors_and_empties_the_store_first()
        Programm.Bereit()
        Dim vstore As String = Programm.Ordner_neu("backup_fehler")
        IO.Directory.CreateDirectory(vstore)
        ' The store already holds a file, so the first question concerns the existing folder, and
        ' answering Yes empties it.
        IO.File.WriteAllText(vstore & "/alt.txt", "")
        ' A rule file that doesn't exist makes scanstate log an error line.
        Dim vrow As DataRow = Allgemein.dt_Rules.Rows.Add(Nothing, True, "/nowhere/missing.xml")
        Try
            Dim vtexte = Sichern(vstore)
            Assert.StartsWith("The directory '" & vstore & "' already exists.", vtexte(0))
            Assert.Equal("Backup completed, however, errors have occurred.", vtexte(2))
            Assert.Equal("Error during backup.", Allgemein.f.Status.Text)
            Assert.False(IO.File.Exists(vstore & "/alt.txt"))
        Finally
            ' Removed again because the syntax tests read the third rules row, Rows(2).
            Allgemein.dt_Rules.Rows.Remove(vrow)
        End Try
    End Sub

    <Fact>
    Sub Backup_syntax_follows_user_scope_and_options()
        Dim f = Programm.Bereit()
        f.backup_directory.Text = "/st"
        Dim vrules As String = " /i:amd64\migdocs.xml /i:amd64\migapp.xml /i:" & Allgemein.dt_Rules.Rows(2)("Datei")
        Assert.Equal(Programm.Ordner & "amd64\scanstate.exe /st" & vrules & " /v:0 /l:/st\scan.log /c /localonly", Programm.Syntax(f.backup_clipboard))

        f.RadioButton2.Checked = True
        f.backup_user.Text = "alice"
        ' For one user, /ue:*\* leaves everyone out and /ui: takes back only that user.
        Assert.EndsWith(" /c /ue:*\* /ui:alice /localonly", Programm.Syntax(f.backup_clipboard))

        f.RadioButton3.Checked = True
        f.backup_domain.Text = "CORP"
        Assert.EndsWith(" /c /ue:*\* /ui:CORP\* /localonly", Programm.Syntax(f.backup_clipboard))

        f.RadioButton1.Checked = True
        f.backup_x86.Checked = True
        f.back_log_verbosity.Text = "13"
        f.backup_efs_copy_raw.Checked = True
        f.backup_vsc.Checked = True
        f.backup_localonly.Checked = False
        f.backup_offline_windows.Checked = True
        f.backup_offline_windir.Text = "D:\Windows"
        Dim vsyntax As String = Programm.Syntax(f.backup_clipboard)
        Assert.StartsWith(Programm.Ordner & "x86\scanstate.exe /st /i:x86\migdocs.xml", vsyntax)
        Assert.EndsWith(" /v:13 /l:/st\scan.log /c /efs:copyraw /vsc /offlinewindir:""D:\Windows""", vsyntax)

        f.backup_offline_windows_old.Checked = True
        Assert.EndsWith(" /offlinewinold:""D:\Windows""", Programm.Syntax(f.backup_clipboard))
        Assert.Equal("", f.Status.Text)
    End Sub

    <Fact>
    Sub Progress_shows_the_store_size_and_the_running_time()
        Dim f = Programm.Bereit()
        Dim vstore As String = Programm.Ordner_neu("fortschritt")
        IO.Directory.CreateDirectory(vstore & "/USMT")
        ' 2048 bytes: size_get_to_text divides once by 1024, giving 2.00 KB in the current
        ' culture's number format.
        IO.File.WriteAllBytes(vstore & "/USMT/USMT.mig", New Byte(2047) {})
        f.backup_directory.Text = vstore
        Allgemein.vdauer_sekunden = 0
        ' Calls the private tick handler directly, so no timer interval has to pass.
        Programm.Handler("Timer_Fortschritt_Tick")
        Assert.Equal("Progress: 2" & Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator & "00 KB", f.Status.Text)
        Programm.Handler("Timer_Fortschritt_Tick")
        Programm.Handler("Timer_Fortschritt_Tick")
        ' After three ticks in all, the running time reads one minute.
        Assert.EndsWith(" KB, running since 1 minute", f.Status.Text)
    End Sub

    <Fact>
    Sub Choosing_a_user_selects_single_user()
        Dim f = Programm.Bereit()
        f.TabControl1.SelectedTab = f.TabPage1
        f.backup_user.Focus()
        f.backup_user.SelectedIndex = f.backup_user.Items.IndexOf("bob")
        Assert.True(f.RadioButton2.Checked)
    End Sub

End Class
