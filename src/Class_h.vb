''' <summary>
''' Allgemeine Helper-Funktionen (Programm, INI-Datei, Zwischenablage, externe Programme).
''' </summary>
Public Class Class_h

    ''' <summary>Text of the last error (db_open, shell_run).</summary>
    Public Shared error_description As String = ""

    ''' <summary>The folder the program runs from, ending in "\".</summary>
    Public Shared Function programm_verzeichnis() As String
        Return IO.Path.GetDirectoryName(GetType(Class_h).Assembly.Location) & "\"
    End Function

    ''' <summary>The program's own name, without extension (USMTGUI).</summary>
    Public Shared Function programm_datei() As String
        Return GetType(Class_h).Assembly.GetName().Name
    End Function

    ''' <summary>The value of "xschluessel=value" in the INI file, "" when absent.</summary>
    Public Shared Function ini_einlesen(ByVal xdatei As String, ByVal xschluessel As String) As String
        If Not class_h_file.exists(xdatei) Then Return ""
        For Each xzeile As String In IO.File.ReadAllLines(xdatei)
            Dim vpos As Integer = InStr(xzeile, "=")
            If vpos > 0 AndAlso LCase(Trim(Left(xzeile, vpos - 1))) = LCase(xschluessel) Then
                Return Trim(Mid(xzeile, vpos + 1))
            End If
        Next
        Return ""
    End Function

    Public Shared Sub clipboard_copy_text(ByVal xtext As String)
        Clipboard.SetText(xtext)
    End Sub

    ''' <summary>
    ''' Starts the program and returns when it has exited; the message loop keeps running while it
    ''' waits. A program that cannot be started is reported in a message box.
    ''' </summary>
    Public Shared Sub shell_run(ByVal xprogramm As String, ByVal xarguments As String, ByVal xworkingdirectory As String, ByVal xhidden As Boolean, ByVal xcaption As String)
        Try
            Dim vproc As New Process
            vproc.StartInfo.FileName = xprogramm
            ' Mono splits the arguments like a Unix shell, where a backslash escapes the next
            ' character: doubled, each one reaches the program as it does on Windows.
            vproc.StartInfo.Arguments = If(Environment.OSVersion.Platform = PlatformID.Unix, Replace(xarguments, "\", "\\"), xarguments)
            vproc.StartInfo.WorkingDirectory = IO.Path.GetFullPath(xworkingdirectory)
            vproc.StartInfo.UseShellExecute = False
            If xhidden Then vproc.StartInfo.WindowStyle = ProcessWindowStyle.Hidden
            vproc.Start()
            Do
                Threading.Thread.Sleep(50)
                Application.DoEvents()
            Loop Until vproc.HasExited
            vproc.Dispose()
        Catch ex As Exception
            error_description = ex.Message
            If Allgemein.vlanguage = "de" Then
                MsgBox("'" & xprogramm & "' kann nicht gestartet werden (" & ex.Message & ").", MsgBoxStyle.Critical, xcaption)
            Else
                MsgBox("'" & xprogramm & "' can not be started (" & ex.Message & ").", MsgBoxStyle.Critical, xcaption)
            End If
        End Try
    End Sub

End Class

Public Class class_h_file

    Public Shared Function exists(ByVal xpfad As String) As Boolean
        Return IO.File.Exists(xpfad)
    End Function

    Public Shared Function filename_get(ByVal xpfad As String) As String
        Return IO.Path.GetFileName(xpfad)
    End Function

    Public Shared Function filename_without_extension_get(ByVal xname As String) As String
        Return IO.Path.GetFileNameWithoutExtension(xname)
    End Function

    ''' <summary>The size of the file as text (Bytes, KB, MB, GB); 0 Bytes while it does not exist.</summary>
    Public Shared Function size_get_to_text(ByVal xpfad As String) As String
        Dim vgroesse As Double = 0
        If exists(xpfad) Then vgroesse = New IO.FileInfo(xpfad).Length
        If vgroesse < 1024 Then Return vgroesse & " Bytes"
        For Each xeinheit As String In New String() {"KB", "MB", "GB"}
            vgroesse = vgroesse / 1024
            If vgroesse < 1024 Or xeinheit = "GB" Then Return Format(vgroesse, "0.00") & " " & xeinheit
        Next
        Return ""
    End Function

End Class

Public Class class_h_directory

    Public Shared Function exists(ByVal xpfad As String) As Boolean
        Return IO.Directory.Exists(xpfad)
    End Function

End Class

Public Class Class_h_environment

    ''' <summary>How many processes of that name run.</summary>
    Public Shared Function Process_is_running(ByVal xname As String) As Integer
        Dim vanzahl As Integer = Process.GetProcessesByName(xname).Length
        ' Under Mono the process of a program bears the runtime's name ("mono", "mono-sgen"): it is
        ' counted by the program file on its command line.
        If Environment.OSVersion.Platform = PlatformID.Unix Then
            For Each xproc As Process In Process.GetProcesses()
                Try
                    If xproc.ProcessName.StartsWith("mono") Then
                        For Each xarg As String In IO.File.ReadAllText("/proc/" & xproc.Id & "/cmdline").Split(ChrW(0))
                            If LCase(IO.Path.GetFileName(xarg)) = LCase(xname & ".exe") Then
                                vanzahl = vanzahl + 1
                                Exit For
                            End If
                        Next
                    End If
                Catch ex As Exception
                    ' the process has ended meanwhile
                End Try
            Next
        End If
        Return vanzahl
    End Function

    Public Shared Function EnvironmentVariable(ByVal xname As String) As String
        Return Environment.GetEnvironmentVariable(xname)
    End Function

    Public Shared Function isAdmin() As Boolean
        Dim vprincipal As New Security.Principal.WindowsPrincipal(Security.Principal.WindowsIdentity.GetCurrent())
        Return vprincipal.IsInRole(Security.Principal.WindowsBuiltInRole.Administrator)
    End Function

    Public Shared Function OSVersion_64bit() As Boolean
        Return Environment.Is64BitOperatingSystem
    End Function

    Public Shared Function OSVersion() As OperatingSystem
        Return Environment.OSVersion
    End Function

End Class

''' <summary>
''' Opens and closes Allgemein.v_db for the database kinds of start_01 (1 = Access, 2 = SQL Server).
''' </summary>
Public Class class_h_db

    Public Shared Function db_open() As Boolean
        If Allgemein.v_db_typ = 1 Then
            Allgemein.v_db.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Allgemein.v_db_name
        Else
            Allgemein.v_db.ConnectionString = "Provider=SQLOLEDB;Data Source=" & Allgemein.v_db_server & ";Initial Catalog=" & Allgemein.v_db_name
            If Allgemein.v_db_user = "" Then
                Allgemein.v_db.ConnectionString &= ";Integrated Security=SSPI"
            Else
                Allgemein.v_db.ConnectionString &= ";User ID=" & Allgemein.v_db_user & ";Password=" & Allgemein.v_db_pwd
            End If
        End If
        Try
            Allgemein.v_db.Open()
            Return True
        Catch ex As Exception
            Class_h.error_description = ex.Message
            Return False
        End Try
    End Function

    Public Shared Sub db_close()
        Allgemein.v_db.Close()
    End Sub

End Class

Public Class Class_h_Form

    ''' <summary>Whether an open form has that name.</summary>
    Public Shared Function isloaded(ByVal xformname As String) As Boolean
        For Each xform As Form In Application.OpenForms
            If xform.Name = xformname Then Return True
        Next
        Return False
    End Function

End Class
