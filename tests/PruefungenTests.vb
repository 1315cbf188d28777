''' <summary>
''' Checks that the Backup and Restore tabs refuse incomplete input before anything is copied or
''' run. Meldung puts "-" on the clipboard and clicks a clipboard button; afterwards the "-" must
''' still be there and the status line red, so the returned text is the check's message. Each test
''' fixes one field at a time, so every step reaches the next check in the order the form makes
''' them.
''' </summary>
Public Class PruefungenTests

    ''' <summary>Clicks the button and returns the status line, in red, with the clipboard untouched.</summary>
    Shared Function Meldung(ByVal xbutton As Button) As String
        ' A "-" still on the clipboard proves the button stopped before copying a command.
        Assert.Equal("-", Programm.Syntax(xbutton))
        Assert.Equal(Drawing.Color.Red, Allgemein.f.Status.ForeColor)
        Return Allgemein.f.Status.Text
    End Function

    <Fact>
    Sub Backup_checks_stop_before_anything_starts()
        Dim f = Programm.Bereit()
        f.backup_directory.Text = ""
        Assert.Equal("No backup directory was selected.", Meldung(f.backup_clipboard))
        f.backup_directory.Text = "/st"
        f.back_log_verbosity.Text = ""
        Assert.Equal("No verbosity level (Log) was selected.", Meldung(f.backup_clipboard))
        f.back_log_verbosity.Text = "0"
        ' With the single-user scope, an empty user box is the next thing reported.
        f.RadioButton2.Checked = True
        f.backup_user.Text = ""
        Assert.Equal("No user was entered.", Meldung(f.backup_clipboard))
        f.RadioButton3.Checked = True
        f.backup_domain.Text = ""
        Assert.Equal("No domain-name was entered.", Meldung(f.backup_clipboard))
        f.RadioButton1.Checked = True
        f.backup_offline_windows_old.Checked = True
        Assert.Equal("No directory (Offline Migration) was selected.", Meldung(f.backup_clipboard))
    End Sub

    <Fact>
    Sub Restore_checks_stop_before_anything_starts()
        Dim f = Programm.Bereit()
        f.restore_directory.Text = ""
        Assert.Equal("No directory was selected.", Meldung(f.restore_clipboard))
        f.restore_directory.Text = "/st"
        ' Moving a domain needs both names; each empty one is reported in turn, old before new.
        f.restore_move_domain.Checked = True
        f.restore_move_domain_old.Text = ""
        f.restore_move_domain_new.Text = "NEW"
        Assert.Equal("No domain (old) was entered.", Meldung(f.restore_clipboard))
        f.restore_move_domain_old.Text = "OLD"
        f.restore_move_domain_new.Text = ""
        Assert.Equal("No domain (new) was entered.", Meldung(f.restore_clipboard))
        f.restore_move_user.Checked = True
        f.restore_move_user_old.Text = ""
        f.restore_move_user_new.Text = "b"
        Assert.Equal("No user (old) was entered.", Meldung(f.restore_clipboard))
        f.restore_move_user_old.Text = "OLD\a"
        f.restore_move_user_new.Text = ""
        Assert.Equal("No user (new) was entered", Meldung(f.restore_clipboard))
        f.restore_user_rdb.Checked = True
        f.restore_user.Text = ""
        Assert.Equal("No user was selected.", Meldung(f.restore_clipboard))
        f.restore_defualt.Checked = True
        f.restore_log_verbosity.Text = ""
        Assert.Equal("No verbosity level (log) was selected.", Meldung(f.restore_clipboard))
        f.restore_log_verbosity.Text = "0"
        ' Ordner_neu deletes the folder and doesn't recreate it, so the restore folder is missing.
        f.restore_directory.Text = Programm.Ordner_neu("fehlt")
        Using vantworten As New Antworten()
            Programm.Klick(f.Button3)
            ' No message box opened: the missing folder is caught before any question, and only
            ' the status line reports it.
            Assert.Empty(vantworten.Texte)
        End Using
        Assert.Equal("The directory '" & f.restore_directory.Text & "' does not exist.", f.Status.Text)
    End Sub

    <Fact>
    Sub Tool_checks_look_in_the_chosen_architecture_folder()
        Dim f = Programm.Bereit()
        ' The folder holds only x86\scanstate.exe and amd64\loadstate.exe, each an empty file,
        ' because only their presence matters here.
        Dim vordner As String = Programm.Ordner_neu("werkzeug") & "/"
        IO.Directory.CreateDirectory(vordner & "x86")
        IO.Directory.CreateDirectory(vordner & "amd64")
        IO.File.WriteAllText(vordner & "x86/scanstate.exe", "")
        IO.File.WriteAllText(vordner & "amd64/loadstate.exe", "")
        Dim vgrp As New Class_usmt_gui
        Try
            ' Class_usmt_gui looks for the tools under Allgemein.vverzeichnis, in the folder of
            ' the architecture picked on the form.
            Allgemein.vverzeichnis = vordner
            f.backup_x86.Checked = True
            Assert.True(vgrp.programm_backup_exists())
            f.backup_x64.Checked = True
            ' x64 means the amd64 folder, which holds no scanstate.exe.
            Assert.False(vgrp.programm_backup_exists())
            Assert.True(vgrp.programm_restore_exists())
            f.restore_x86.Checked = True
            Assert.False(vgrp.programm_restore_exists())
        Finally
            ' Reset to the program folder so the other tests find the tools beside the program
            ' again.
            Allgemein.vverzeichnis = Programm.Ordner
        End Try
    End Sub

End Class
