''' <summary>
''' Starts the program once for all tests with its own start steps (as Allgemein.main does before
''' Application.Run), beside a "rules" folder and a profile root with the users alice and bob, and
''' shows the window. Bereit() puts the Backup and Restore tabs back to their designer defaults.
''' </summary>
Module Programm
    Public ReadOnly Ordner As String = Class_h.programm_verzeichnis()
    Public ReadOnly Profile As String = IO.Path.Combine(IO.Path.GetTempPath(), "usmtgui_test", "profile")
    Public Gestartet As Boolean
    Public Backup_Verzeichnis As String
    Private vversucht As Boolean

    Function Bereit() As start
        If Not vversucht Then
            vversucht = True
            IO.Directory.CreateDirectory(Ordner & "rules")
            IO.File.WriteAllText(Ordner & "rules\extra.xml", "<migration />")
            IO.Directory.CreateDirectory(IO.Path.Combine(Profile, "alice"))
            IO.Directory.CreateDirectory(IO.Path.Combine(Profile, "bob"))
            Environment.SetEnvironmentVariable("USERPROFILE", IO.Path.Combine(Profile, "alice"))
            Allgemein.vlanguage = "en"
            Gestartet = Allgemein.start_01() AndAlso Allgemein.start_05() AndAlso Allgemein.start_08()
            Backup_Verzeichnis = Allgemein.f.backup_directory.Text
            Allgemein.f.Show()
        End If
        Dim f As start = Allgemein.f
        f.RadioButton1.Checked = True
        f.backup_x64.Checked = True
        f.backup_online.Checked = True
        f.backup_offline_windir.Text = ""
        f.backup_efs_copy_raw.Checked = False
        f.backup_vsc.Checked = False
        f.backup_localonly.Checked = True
        f.back_log_verbosity.Text = "0"
        f.restore_defualt.Checked = True
        f.restore_x64.Checked = True
        f.restore_log_verbosity.Text = "0"
        f.Status.Text = ""
        Return f
    End Function

    ''' <summary>A new, empty folder for a store.</summary>
    Function Ordner_neu(ByVal xname As String) As String
        Dim vpfad As String = IO.Path.Combine(IO.Path.GetTempPath(), "usmtgui_test", xname)
        If IO.Directory.Exists(vpfad) Then IO.Directory.Delete(vpfad, True)
        Return vpfad
    End Function

    ''' <summary>Clicks the button as a user does, on its own tab.</summary>
    Sub Klick(ByVal xbutton As Button)
        Dim vseite As Control = xbutton
        While Not TypeOf vseite Is TabPage
            vseite = vseite.Parent
        End While
        Allgemein.f.TabControl1.SelectedTab = vseite
        xbutton.PerformClick()
    End Sub

    ''' <summary>What the button puts on the clipboard.</summary>
    Function Syntax(ByVal xbutton As Button) As String
        Clipboard.SetText("-")
        Klick(xbutton)
        Return Clipboard.GetText()
    End Function

    ''' <summary>Runs a private handler of the form, such as a timer tick.</summary>
    Sub Handler(ByVal xname As String)
        GetType(start).GetMethod(xname, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Allgemein.f, New Object() {Allgemein.f, EventArgs.Empty})
    End Sub
End Module

''' <summary>
''' Answers each message box that opens while it lives with the next of the given answers (OK when
''' none is left), and keeps their texts.
''' </summary>
Class Antworten
    Implements IDisposable
    Public ReadOnly Texte As New List(Of String)
    Private ReadOnly vantworten As Queue(Of MsgBoxResult)
    Private ReadOnly verledigt As New List(Of Form)
    Private WithEvents vtimer As New Timer With {.Interval = 50}

    Sub New(ByVal ParamArray xantworten() As MsgBoxResult)
        vantworten = New Queue(Of MsgBoxResult)(xantworten)
        vtimer.Start()
    End Sub

    Private Sub vtimer_Tick(sender As Object, e As EventArgs) Handles vtimer.Tick
        For Each xform As Form In New List(Of Form)(Application.OpenForms.Cast(Of Form))
            If xform.GetType().Name = "MessageBoxForm" AndAlso Not verledigt.Contains(xform) Then
                verledigt.Add(xform)
                Texte.Add(xform.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(xform))
                xform.DialogResult = If(vantworten.Count > 0, vantworten.Dequeue(), MsgBoxResult.Ok)
            End If
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        vtimer.Dispose()
    End Sub
End Class
