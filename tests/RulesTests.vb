''' <summary>
''' Checks that an unticked rule's file is dropped from the command lines that Syntax builds for
''' both clipboard buttons.
''' </summary>
Public Class RulesTests

    <Fact>
    Sub Only_ticked_rules_reach_the_command_lines()
        Dim f = Programm.Bereit()
        f.TabControl1.SelectedTab = f.TabPage5
        Assert.False(f.Rules.Columns("ID").Visible)
        f.backup_directory.Text = "/st"
        f.restore_directory.Text = "/st"
        ' Row 1 holds migapp.xml, so only that file should disappear from the lines.
        f.Rules("aktiv", 1).Value = False
        Try
            For Each xbutton As Button In {f.backup_clipboard, f.restore_clipboard}
                Dim vsyntax As String = Programm.Syntax(xbutton)
                Assert.Contains(" /i:amd64\migdocs.xml /i:" & Allgemein.dt_Rules.Rows(2)("Datei") & " ", vsyntax)
                Assert.DoesNotContain("migapp.xml", vsyntax)
            Next
        Finally
            ' Re-ticked so Start_fills_the_window still finds every rule active.
            f.Rules("aktiv", 1).Value = True
        End Try
    End Sub

End Class
