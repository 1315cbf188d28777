' Stand-in for Microsoft's scanstate.exe and loadstate.exe (USMT, part of the Windows ADK), which
' can't be had here. The build places this one program as x86\ and amd64\ scanstate.exe and
' loadstate.exe beside USMTGUI.exe, and it acts by its own file name. It migrates no data:
' scanstate writes STORE\USMT\USMT.mig naming the users and rule files it took, loadstate reads
' it back, and both write the log lines that USMTGUI reads, from their arguments and this machine.
Module usmt_stub

    Function Main(ByVal args() As String) As Integer
        Dim vprogramm As String = Reflection.Assembly.GetExecutingAssembly().Location
        Dim vscan As Boolean = LCase(IO.Path.GetFileNameWithoutExtension(vprogramm)) = "scanstate"
        Dim vstore As String = "", vlog As String = "", vui As String = "", vmd As String = "", vmu As String = ""
        Dim vue As Boolean = False
        Dim vrules As New List(Of String)
        For Each xarg As String In args
            ' An option is "/name" or "/name:value"; anything else, such as "/home/store", is the store.
            Dim vname As String = LCase(Mid(xarg, 2, InStr(xarg & ":", ":") - 2))
            If Not xarg.StartsWith("/") Or vname = "" Or vname Like "*[!a-z]*" Then
                vstore = xarg
                Continue For
            End If
            Dim vwert As String = Mid(xarg, InStr(xarg & ":", ":") + 1)
            Select Case vname
                Case "i" : vrules.Add(vwert)
                Case "l" : vlog = vwert
                Case "ue" : vue = True
                Case "ui" : vui = vwert
                Case "md" : vmd = vwert
                Case "mu" : vmu = vwert
            End Select
        Next
        If vlog = "" Or vstore = "" Then
            Console.Error.WriteLine("Usage: " & IO.Path.GetFileName(vprogramm) & " STORE [/i:RULE]... /l:LOG ...")
            Return 1
        End If

        Dim vzeilen As New List(Of String)
        Dim vfehler As New List(Of String)
        Dim vzeit As String = Now.ToString("yyyy-MM-dd HH:mm:ss")
        vzeilen.Add("USMT Started at " & vzeit)
        vzeilen.Add("Computer name: " & Environment.MachineName)
        vzeilen.Add("OS version: " & Environment.OSVersion.ToString)
        vzeilen.Add("Language: " & Globalization.CultureInfo.CurrentCulture.Name)
        vzeilen.Add("Architecture: " & IO.Path.GetFileName(IO.Path.GetDirectoryName(vprogramm)))
        For Each xrule As String In vrules
            If Not IO.File.Exists(IO.Path.GetFullPath(xrule)) Then vfehler.Add(vzeit & ", Error  Rule file not found: " & xrule)
        Next

        Dim vmig As String = IO.Path.Combine(vstore, "USMT", "USMT.mig")
        Dim vuser As New List(Of String)
        Dim vgelesen As Boolean = True
        If vscan Then
            vzeilen.Add("Drives:")
            For Each xdrive As IO.DriveInfo In IO.DriveInfo.GetDrives()
                If xdrive.IsReady Then vzeilen.Add(xdrive.Name & ", " & xdrive.DriveType.ToString & ", " & xdrive.TotalSize & " Bytes")
            Next
            vzeilen.Add("")
            ' The profile root is USERPROFILE's parent folder, as USMTGUI reads it.
            Dim vprofile As String = Environment.GetEnvironmentVariable("USERPROFILE")
            If vprofile <> "" Then vprofile = IO.Path.GetDirectoryName(vprofile)
            If vprofile <> "" AndAlso IO.Directory.Exists(vprofile) Then
                For Each xdir As String In IO.Directory.GetDirectories(vprofile)
                    vuser.Add(Environment.UserDomainName & "\" & IO.Path.GetFileName(xdir) & ", " & xdir)
                Next
            End If
        ElseIf IO.File.Exists(vmig) Then
            For Each xzeile As String In IO.File.ReadAllLines(vmig)
                If xzeile.StartsWith("User: ") Then vuser.Add(Mid(xzeile, 7))
            Next
        Else
            vgelesen = False
            vfehler.Add(vzeit & ", Error  Store not found: " & vmig)
        End If

        ' /ue:*\* leaves out every user; /ui: takes back those whose name fits (user, DOMAIN\user, DOMAIN\*).
        vuser = vuser.FindAll(Function(x) (vui = "" And Not vue) OrElse eingeschlossen(x, vui))
        For i As Integer = 0 To vuser.Count - 1
            vuser(i) = verschoben(vuser(i), vmd, vmu)
        Next
        vzeilen.Add("Users:")
        vzeilen.AddRange(vuser)
        vzeilen.Add("")

        If vscan Then
            IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(vmig))
            Dim vinhalt As New List(Of String)
            vinhalt.AddRange(vuser.ConvertAll(Function(x) "User: " & x))
            vinhalt.AddRange(vrules.ConvertAll(Function(x) "Rule: " & x))
            IO.File.WriteAllLines(vmig, vinhalt)
        End If

        vzeilen.AddRange(vfehler)
        If vfehler.Count = 0 Then vzeilen.Add("No error in migration process is recorded.")
        If vgelesen Then vzeilen.Add("USMT Completed")
        IO.File.WriteAllLines(vlog, vzeilen)
        Return vfehler.Count
    End Function

    ''' <summary>Whether the user line "DOMAIN\user, profile" fits the /ui: pattern.</summary>
    Function eingeschlossen(ByVal xzeile As String, ByVal xmuster As String) As Boolean
        Dim vname As String = LCase(Left(xzeile, InStr(xzeile, ",") - 1))
        Return vname Like LCase(xmuster) Or Mid(vname, InStr(vname, "\") + 1) Like LCase(xmuster)
    End Function

    ''' <summary>Applies /md:OLD:NEW (domain) and /mu:OLD:NEW (user) to the user line.</summary>
    Function verschoben(ByVal xzeile As String, ByVal xmd As String, ByVal xmu As String) As String
        Dim vpos As Integer = InStr(xzeile, ",")
        Dim vname As String = Left(xzeile, vpos - 1)
        Dim vdomain As String = Left(vname, InStr(vname, "\") - 1)
        If xmd <> "" AndAlso LCase(vdomain) = LCase(Split(xmd, ":")(0)) Then
            vname = Split(xmd, ":")(1) & Mid(vname, Len(vdomain) + 1)
        End If
        If xmu <> "" AndAlso LCase(vname) = LCase(Split(xmu, ":")(0)) Then
            Dim vneu As String = Split(xmu, ":")(1)
            If InStr(vneu, "\") = 0 Then vneu = Left(vname, InStr(vname, "\")) & vneu
            vname = vneu
        End If
        Return vname & Mid(xzeile, vpos)
    End Function

End Module
