''' <summary>
''' Starts the program through Programm.Bereit and the Allgemein start steps, then checks the filled
''' window, the refusal of a second copy, INI handling, language switching and link clicks; changes
''' to shared state are undone in Finally blocks.
''' </summary>
Public Class StartTests

    <Fact>
    Sub Start_fills_the_window()
        Dim f = Programm.Bereit()
        Assert.True(Programm.Gestartet)
        Dim vrules As New List(Of String)
        For i = 0 To f.Rules.RowCount - 1
            Assert.Equal(True, f.Rules("aktiv", i).Value)
            vrules.Add(f.Rules("Datei", i).Value)
        Next
        ' The two default rules come first, with the %usmt% placeholder left unexpanded; a third
        ' rule file ending in extra.xml follows.
        Assert.Equal({"%usmt%\migdocs.xml", "%usmt%\migapp.xml"}, vrules.Take(2))
        Assert.Equal(3, vrules.Count)
        Assert.EndsWith("extra.xml", vrules(2))
        Assert.Equal("Backup directory", f.Label1.Text)
        Dim vprogramm As String = IO.Path.GetDirectoryName(GetType(start).Assembly.Location)
        ' The expected folder is the parent of the program folder plus the user name: an assembly
        ' in /opt/usmt/bin gives /opt/usmt\bob for user bob.
        Assert.Equal(IO.Path.GetDirectoryName(vprogramm) & "\" & Environment.UserName, Programm.Backup_Verzeichnis)
        Assert.Contains("alice", f.backup_user.Items.Cast(Of String))
        Assert.Contains("bob", f.backup_user.Items.Cast(Of String))
        Assert.True(f.backup_x64.Checked)
    End Sub

    <Fact>
    Sub A_second_start_says_the_program_is_already_running()
        Programm.Bereit()
        Dim vprozesse As New List(Of Process)
        Try
            For i = 1 To 2
                ' Two copies of the program are launched under mono first, so start_01 finds it
                ' already running.
                vprozesse.Add(Process.Start(New ProcessStartInfo("mono", """" & GetType(start).Assembly.Location & """") With {.UseShellExecute = False}))
            Next
            Using vantworten As New Antworten()
                Assert.False(Allgemein.start_01())
                Assert.Equal({"The Program is already running."}, vantworten.Texte)
            End Using
        Finally
            ' The launched copies are killed even when an assertion fails.
            vprozesse.ForEach(Sub(x) x.Kill())
        End Try
    End Sub

    <Fact>
    Sub Start_beside_an_INI_file_keeps_the_program_folder()
        Programm.Bereit()
        Dim vini As String = Programm.Ordner & "USMTGUI.ini"
        IO.File.WriteAllText(vini, "[USMTGUI]" & vbLf & "Datenbank=" & vbLf)
        Try
            ' Cleared so the assertion below proves that start_01 sets the folder itself.
            Allgemein.vverzeichnis = Nothing
            Assert.True(Allgemein.start_01())
            Assert.Equal(Programm.Ordner, Allgemein.vverzeichnis)
            Assert.True(Allgemein.start_05())
            Assert.Equal(Programm.Backup_Verzeichnis, Allgemein.f.backup_directory.Text)
        Finally
            IO.File.Delete(vini)
        End Try
    End Sub

    <Fact>
    Sub Language_buttons_switch_texts_and_tooltips()
        Dim f = Programm.Bereit()
        Try
            Programm.Klick(f.Button6)
            Assert.Equal("Backup Verzeichnis", f.Label1.Text)
            Assert.Equal("einzelner Benutzer", f.RadioButton2.Text)
            Assert.Equal("Verzeichnis wählen (Offline)", Allgemein.ToolTip1.GetToolTip(f.Button5))
            Programm.Klick(f.Button7)
            Assert.Equal("Backup directory", f.Label1.Text)
            Assert.Equal("single user", f.RadioButton2.Text)
            Assert.Equal("Select directory (Offline)", Allgemein.ToolTip1.GetToolTip(f.Button5))
        Finally
            ' Only the language flag is reset; the texts stay as Button7 left them, in English.
            Allgemein.vlanguage = "en"
        End Try
    End Sub

    <Fact>
    Sub Links_without_a_browser_do_not_stop_the_program()
        Dim f = Programm.Bereit()
        For Each xlink As LinkLabel In {f.LinkLabel1, f.LinkLabel2, f.LinkLabel3}
            ' OnLinkClicked is protected, so reflection raises the click for each label's first
            ' link; the test passes when no exception escapes.
            GetType(LinkLabel).GetMethod("OnLinkClicked", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(xlink, New Object() {New LinkLabelLinkClickedEventArgs(xlink.Links(0))})
        Next
    End Sub

End Class
