''' <summary>
''' Drives the Restore tab of the shared form: the loadstate command it builds, a restore of a store
''' made by a backup, the user list read from a store's scan.log, and the info window that shows
''' that log. vscan_log is a scan.log laid out for these readers, and Store_mit_Log writes it alone
''' into a fresh folder. Antworten answers the message boxes in the order they open, and Bereit
''' resets the tab's options before each test.
''' </summary>
Public Class RestoreTests

    ''' <summary>
    ''' Laid out like the log scanstate writes: prefixed header lines, then a drive list and a user
    ''' list, each ended by a blank line.
    ''' </summary>
    Const vscan_log As String = "USMT Started at 2026-12-01 10:00:00
Computer name: OLDPC
OS version: Windows 10
Language: de-DE
Architecture: amd64
Volume list, Drives:
C:\, Fixed, 500 GB
D:\, Removable, 32 GB

Profile list, Users:
OLDPC\alice, C:\Users\alice
CORP\bob, C:\Users\bob

USMT Completed
"

    ''' <summary>A store folder holding only the scan.log above.</summary>
    Shared Function Store_mit_Log() As String
        Dim vstore As String = Programm.Ordner_neu("scanlog")
        IO.Directory.CreateDirectory(vstore)
        IO.File.WriteAllText(vstore & "/scan.log", vscan_log)
        Return vstore
    End Function

    <Fact>
    Sub Restore_runs_loadstate_on_the_store_of_a_backup()
        Dim vstore As String = Programm.Ordner_neu("restore")
        ' A backup runs first, so the store holds USMT\USMT.mig with alice and bob for loadstate
        ' to read.
        BackupTests.Sichern(vstore)
        Dim f = Programm.Bereit()
        f.restore_directory.Text = vstore
        f.restore_move_user.Checked = True
        ' This gives /mu:DOMAIN\alice:carol. Because "carol" has no backslash, loadstate keeps the
        ' domain, so alice's line becomes DOMAIN\carol while bob's stays as it was.
        f.restore_move_user_old.Text = Environment.UserDomainName & "\alice"
        f.restore_move_user_new.Text = "carol"
        Using vantworten As New Antworten(MsgBoxResult.Yes, MsgBoxResult.Ok, MsgBoxResult.No)
            Programm.Klick(f.Button3)
            Assert.Equal("Restore completed, no errors occurred.", vantworten.Texte(1))
        End Using
        Dim vlog As String = IO.File.ReadAllText(vstore & "/load.log")
        Assert.Contains("\carol, ", vlog)
        Assert.Contains("\bob, ", vlog)
        Assert.DoesNotContain("\alice, ", vlog)
    End Sub

    <Fact>
    Sub Restore_of_a_folder_without_a_store_is_not_finished()
        Dim f = Programm.Bereit()
        ' The folder holds scan.log but no USMT\USMT.mig, so loadstate logs "Store not found" and
        ' writes no "USMT Completed" line.
        f.restore_directory.Text = Store_mit_Log()
        Using vantworten As New Antworten(MsgBoxResult.Yes, MsgBoxResult.Ok, MsgBoxResult.No)
            Programm.Klick(f.Button3)
            Assert.Equal("Restore not finished!.", vantworten.Texte(1))
        End Using
    End Sub

    <Fact>
    Sub Restore_syntax_follows_the_user_choice()
        Dim f = Programm.Bereit()
        f.restore_directory.Text = "/st"
        Dim vrules As String = " /i:amd64\migdocs.xml /i:amd64\migapp.xml /i:" & Allgemein.dt_Rules.Rows(2)("Datei")
        Assert.Equal(Programm.Ordner & "amd64\loadstate.exe /st" & vrules & " /lac /lae /v:0 /l:/st\load.log", Programm.Syntax(f.restore_clipboard))
        f.restore_user_rdb.Checked = True
        f.restore_user.Text = "CORP\bob"
        Assert.EndsWith(" /l:/st\load.log /ui:CORP\bob", Programm.Syntax(f.restore_clipboard))
        f.restore_move_domain.Checked = True
        f.restore_move_domain_old.Text = "OLD"
        f.restore_move_domain_new.Text = "NEW"
        ' The domain move replaces the single-user /ui: option; only one of them ends the line.
        Assert.EndsWith(" /l:/st\load.log /md:OLD:NEW", Programm.Syntax(f.restore_clipboard))
        f.restore_move_user.Checked = True
        f.restore_move_user_old.Text = "OLD\a"
        f.restore_move_user_new.Text = "b"
        f.restore_x86.Checked = True
        f.restore_log_verbosity.Text = "5"
        ' x86 changes both the tool and the folder of the standard rules; verbosity 5 gives /v:5.
        Assert.Equal(Programm.Ordner & "x86\loadstate.exe /st /i:x86\migdocs.xml /i:x86\migapp.xml /i:" & Allgemein.dt_Rules.Rows(2)("Datei") & " /lac /lae /v:5 /l:/st\load.log /mu:OLD\a:b", Programm.Syntax(f.restore_clipboard))
    End Sub

    <Fact>
    Sub Leaving_the_store_folder_lists_its_users()
        Dim f = Programm.Bereit()
        f.TabControl1.SelectedTab = f.TabPage2
        ' Focus moves from the folder box to Button3 after the text is set, and that move is what
        ' fills the user list here.
        f.restore_directory.Focus()
        f.restore_directory.Text = Store_mit_Log()
        f.Button3.Focus()
        ' Only the name before the comma of each user line is listed.
        Assert.Equal({"OLDPC\alice", "CORP\bob"}, f.restore_user.Items.Cast(Of String))
        f.restore_user.Focus()
        f.restore_user.SelectedIndex = 1
        Assert.True(f.restore_user_rdb.Checked)
        f.restore_directory.Focus()
        ' A folder that doesn't exist empties the list again.
        f.restore_directory.Text = Programm.Ordner_neu("leer")
        f.Button3.Focus()
        Assert.Empty(f.restore_user.Items)
    End Sub

    <Fact>
    Sub Info_window_shows_the_scan_log()
        Dim f = Programm.Bereit()
        f.restore_directory.Text = ""
        Programm.Klick(f.restore_info)
        Assert.Equal("No directory was selected.", f.Status.Text)
        f.restore_directory.Text = Programm.Ordner_neu("leer")
        Programm.Klick(f.restore_info)
        Assert.Equal("The file '" & f.restore_directory.Text & "\scan.log' does not exist.", f.Status.Text)
        f.restore_directory.Text = Store_mit_Log()
        Programm.Klick(f.restore_info)
        Try
            Assert.True(Allgemein.fi.Visible)
            Assert.Equal("2026-12-01 10:00:00", Allgemein.fi.txt_zeitpunkt.Text)
            Assert.Equal("OLDPC", Allgemein.fi.txt_computer.Text)
            Assert.Equal("Windows 10", Allgemein.fi.txt_OS.Text)
            Assert.Equal("de-DE", Allgemein.fi.txt_language.Text)
            Assert.Equal("amd64", Allgemein.fi.txt_Architecture.Text)
            ' Drive lines are shown whole, while users appear without their folder.
            Assert.Equal({"C:\, Fixed, 500 GB", "D:\, Removable, 32 GB"}, Allgemein.fi.Drives.Items.Cast(Of String))
            Assert.Equal({"OLDPC\alice", "CORP\bob"}, Allgemein.fi.Users.Items.Cast(Of String))
        Finally
            ' Closed so the info window doesn't stay open for the other tests.
            Allgemein.fi.Close()
        End Try
    End Sub

End Class
