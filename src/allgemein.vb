Imports System.IO
Imports System.Data.OleDb

Module Allgemein
  '------------------------------------------------------------------------------------------------------------------------------
  '  Versionsverwaltung
  '    0.12  20170824  Formularbereich zum Ausschliessen von Dateien (u.a. 'AppData\Local\Temp')
  '------------------------------------------------------------------------------------------------------------------------------
  '----------------------------------------------
  ' allgemeine Programm-Information
  '----------------------------------------------
  Public vversion As String = ""
  Public vcaption As String
  '----------------------------------------------
  ' Parameter für das Logging
  '----------------------------------------------
  Public vlog_eventlog As Boolean
  Public vlog_file As Boolean
  Public vlog_table As Boolean
  Public vlog_file_name As String
  Public dt_log As DataTable                ' DataTable für Logging
  Public dt_maps As DataTable              ' DataTable für Maps
  Public cl_al As New Class_Allgemein       ' Klasse mit allgemeinen Funktionen
  Public cl_h As New Class_h                ' Klasse mit allgemeinen Helper-Funktionen
  Public voffset_schatten As Integer        ' Offset für die Anzeige des Schattens bei Fullscreen-Eingabemaske
  Public vini_datei As String               ' vollständiger Dateiname der INI-Datei
  Public vverzeichnis As String             ' Verzeichnis, in dem das Programm läuft
  Public vusername As String                ' Name des Benutzers, der diese Anwendung laufen lässt
  Public vdomain As String                  ' Domäne, der der aktuelle Computer angehört
  Public vdauer_sekunden As Integer         ' abgelaufene Zeit in Sekunden (zu Beginn des Progammlaufes auf 0 initialisiert)
  Public xtext_fehler As String = ""
  Public vcopy As Boolean = False           ' Kopieren von Datensätzen (kein Insert!) aktiv?
  Public vexcel_use As Boolean
  Public excelworksheet                     ' Excel Worksheet
  Public vprogramm As String                ' Programm, dass extern ausgeführt werden soll
  Public varguments As String               ' Parameter für das externe Programm
  Public vworkingdirectory As String        ' Arbeitsverzeichnis für das externe Programm
  Public f As New start                     ' Formular mit Navigation
  Public fi As New restore_info             ' Formular mit Informationen zu log-Datei
  Public vlanguage As String                ' derzeit eingestellte Sprache
  Public ToolTip1 = New System.Windows.Forms.ToolTip ' allgemeiner Tooltip
  Public dt As New DataTable                ' allgemeine DataTable
  Public dt_Rules As New DataTable          ' Rules
  Public v_db As New OleDb.OleDbConnection  ' allgemeine Datenbank-Verbindung
  Public v_db_name As String                ' Name der Access-Datenbank (inkl. Verzeichnis)
  Public v_db_typ As Integer                ' DB-Typ (0=keine, 1=Access, 2=SQL-Server)
  Public v_db_server As String              ' Name des SQL-Servers (nur bei MSSQL)
  Public v_db_user As String = ""           ' festgelegter Datenbank-Benutzer (nur bei MSSQL)
  Public v_db_pwd As String = ""            ' festgelegtes Datenbank-Passwort (nur bei MSSQL)

  ''' <summary>
  ''' Startup runs in a fixed order, and any step that returns False ends the program before the
  ''' form is shown. vlanguage is set first because every later message picks German or English
  ''' from it.
  ''' </summary>
  Public Sub main()
    vversion = "0.12"
    vcaption = "USMT GUI"

    v_db_typ = 0
    vexcel_use = False

    ' Logfile-Eigenschaften
    vlog_eventlog = False
    vlog_file = True
    vlog_table = False
    ' The log file sits next to the program and takes the program's file name with its extension
    ' replaced by ".log".
    vlog_file_name = Class_h.programm_verzeichnis() + class_h_file.filename_without_extension_get(Class_h.programm_datei()) + ".log"

    ' Sprache ermitteln
    Dim vcurrentculture As System.Globalization.CultureInfo = System.Globalization.CultureInfo.CurrentCulture
    Try
      ' Only "de" gets German text. Every other language code falls through to the English
      ' messages.
      vlanguage = vcurrentculture.TwoLetterISOLanguageName
    Catch ex As Exception
      vlanguage = "en"
    End Try

    System.Windows.Forms.Application.EnableVisualStyles()

    If Not start_01() Then
      Application.Exit()
      Exit Sub
    End If

    If Not start_05() Then
      Application.Exit()
      Exit Sub
    End If

    If Not start_08() Then
      Application.Exit()
      Exit Sub
    End If

    start_10()

  End Sub
  Public Function start_01() As Boolean
    '-----------------------------------------------------------
    ' INI-Datei einlesen
    '-----------------------------------------------------------
    Dim x0Function As Boolean = False
    Dim xprogName As String

    xprogName = Class_h.programm_verzeichnis

    ' Programm nur einmal gleichzeitig aufrufen!
    '-------------------------------------------
    If Class_h_environment.Process_is_running(Class_h.programm_datei()) > 1 Then
      If vlanguage = "de" Then
        ' Programm läuft bereits ...
        MsgBox("Das Programm läuft bereits.")
      Else
        ' Program is already running ...
        MsgBox("The Program is already running.")
      End If
      GoTo Ende
    End If

    ' Defaults f. Pfad u.ä.
    vini_datei = xprogName + Class_h.programm_datei + ".ini"  ' vollständiger Pfad zur ini-Datei
    ' vverzeichnis is the program directory, whether or not an INI file exists.
    ' The rules folder and the backup directory are later built from it by plain concatenation,
    ' so it must end in a backslash.
    vverzeichnis = xprogName

    ' main sets v_db_typ to 0, so neither branch runs and no INI value is read.
    Select Case v_db_typ
      Case 1
        '------------------
        ' Read settings
        '------------------
        v_db_name = Class_h.ini_einlesen(vini_datei, "Datenbank")
        '------------------
        ' Check settings
        '------------------
        ' Access-Datenbank
        '-------------------
        If Not class_h_file.exists(vverzeichnis) Then
          MsgBox("In der Datei '" + class_h_file.filename_get(vini_datei) + "' ist keine Datenbank definiert (Datenbank= ...).", MsgBoxStyle.Critical, vcaption)
        End If
        v_db_name = vverzeichnis + "test.mdb"

      Case 2
        '--------------
        ' SQL-Server
        '--------------
        v_db_server = Class_h.ini_einlesen(vini_datei, "SQL_Server")
        v_db_name = Class_h.ini_einlesen(vini_datei, "SQL_DB")
        v_db_user = Class_h.ini_einlesen(vini_datei, "SQL_User")
        v_db_pwd = Class_h.ini_einlesen(vini_datei, "SQL_pwd")

        ' SQL-Server abfragen
        '---------------------
        If v_db_server = "" Then
          MsgBox("In der Datei '" + class_h_file.filename_get(vini_datei) + "' ist kein SQL-Server definiert (SQL_Server= ...).", MsgBoxStyle.Critical, vcaption)
          GoTo Ende
        End If
        ' Datenbank abfragen
        ' --------------------
        If v_db_name = "" Then
          MsgBox("In der Datei '" + class_h_file.filename_get(vini_datei) + "' ist keine SQL-Datenbank definiert (SQL_DB=...).", MsgBoxStyle.Critical, vcaption)
          GoTo Ende
        End If
    End Select

    If v_db_typ > 0 Then
      ' Datenbank-Zugriff testen
      If Not class_h_db.db_open() Then
        MsgBox("Auf die Datenbank '" + v_db_name + "' kann nicht zugegriffen werden (" + Class_h.error_description + ").", MsgBoxStyle.Critical, vcaption)
        GoTo Ende
      End If
      class_h_db.db_close()
    End If
    x0Function = True

Ende:
    Return x0Function
  End Function
  Public Function start_05() As Boolean
    '--------------------------------------------------------------------------------------------------------------------------------------------------------------------
    ' User-Data
    '--------------------------------------------------------------------------------------------------------------------------------------------------------------------
    Dim x0Function As Boolean = False

    ' verfügbare Benutzer (Domäne oder lokale) in Combobox einfügen
    '---------------------------------------------------------------
    Dim v_computer As String = My.Computer.Name
    ' The parent of the current profile is taken as the profile root, for example
    ' "C:\Users\admin" gives "C:\Users". Each subfolder of it becomes a selectable user.
    Dim v_computer_dir As String = Class_h_environment.EnvironmentVariable("USERPROFILE")
    Dim v_item As String
    ' Any error here, such as a missing variable or a folder that can't be read, is swallowed.
    ' The combobox then keeps whatever was added before the failure.
    Try
      v_computer_dir = IO.Directory.GetParent(v_computer_dir).ToString
      For Each x As String In IO.Directory.GetDirectories(v_computer_dir)

        v_item = Replace(x, v_computer_dir + IO.Path.DirectorySeparatorChar, "")

        ' Built-in and service profile folders are left out. The match is exact and
        ' case-sensitive, so a folder such as "default" would still be listed.
        Select Case v_item
          Case "All Users"
          Case "Classic .NET AppPool"
          Case "Default"
          Case "Default User"
          Case "DefaultAppPool"
          Case "Public"
          Case "LocalService"
          Case "NetworkService"
          Case Else
            f.backup_user.Items.Add(v_item)
        End Select

      Next
    Catch ex As Exception

    End Try

    ' aktuellen Computer ermitteln
    '------------------------------
    vusername = Environment.UserName
    vdomain = Environment.UserDomainName

    ' Wenn die Domäne der Computername ist, dann steht ein lokaler Windows-Benutzer an
    If vdomain = v_computer Then
      vdomain = ""
    End If

    If vdomain <> "" Then
      f.backup_user.Text = vdomain + "\" + vusername
      f.restore_move_domain_new.Text = vdomain
    Else
      f.backup_user.Text = vusername
    End If

    ' Hinweis, falls nicht als Administrator gestartet
    '--------------------------------------------------
    If Class_h_environment.isAdmin() Then
      ' When already elevated, the restart-as-admin controls are disabled.
      f.backup_isadmin.Enabled = False
      f.restore_isadmin.Enabled = False
    Else
      If vlanguage = "de" Then
        MsgBox("Das Programm sollte als 'lokaler Administrator' ausgeführt werden.", MsgBoxStyle.Information, vcaption)
      Else
        MsgBox("Program should be run as local admin.", MsgBoxStyle.Information, vcaption)
      End If
      Dim vantwort As Integer = 0
      If vlanguage = "de" Then
        ' Soll das Programm mit Administrator-Rechten neu gestartet werden ...
        vantwort = MsgBox("Soll das Programm neu gestartet werden (Administrator-Rechte)?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, vcaption)
      Else
        ' Should the programm be started with admin rights ...
        vantwort = MsgBox("Should the programm be restarted with admin rights?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, vcaption)
      End If
      ' Any answer except No restarts the program.
      If vantwort <> MsgBoxResult.No Then
        Dim xuac As New System.Diagnostics.ProcessStartInfo
        xuac.UseShellExecute = True
        xuac.WorkingDirectory = Environment.CurrentDirectory
        xuac.FileName = Application.ExecutablePath
        ' The "runas" verb needs UseShellExecute = True and brings up the UAC prompt. If the
        ' prompt is declined, Process.Start throws and the error message is shown.
        xuac.Verb = "runas"
        Try
          System.Diagnostics.Process.Start(xuac)
        Catch
          If vlanguage = "de" Then
            MsgBox("Beim Neustarten des Programms ist ein Fehler aufgetreten (" + Err.Description + ").", MsgBoxStyle.Critical, vcaption)
          Else
            MsgBox("An error occurred while restarting the program (" + Err.Description + ").", MsgBoxStyle.Critical, vcaption)
          End If
        End Try
        ' The current instance ends whether or not the elevated start succeeded. Returning False
        ' keeps main from going on to the form.
        Application.Exit()
        Return x0Function
      End If
    End If

    If Class_h_environment.OSVersion_64bit() Then
      f.backup_x64.Checked = True
      f.restore_x64.Checked = True
    End If

    f.backup_domain.Text = vdomain

    ' Backup-Verzeichnis erzeugen
    '-----------------------------
    Dim vverzeichnis_basis As String
    vverzeichnis_basis = IO.Directory.GetParent(vverzeichnis).ToString
    Try
      vverzeichnis_basis = IO.Directory.GetParent(vverzeichnis_basis).ToString
    Catch ex As Exception
      vverzeichnis_basis = IO.Directory.GetParent(vverzeichnis).ToString
    End Try
    ' A drive root such as "D:\" already ends in a backslash, so one is added only when missing.
    If Right(vverzeichnis_basis, 1) <> "\" Then
      vverzeichnis_basis = vverzeichnis_basis + "\"
    End If
    f.backup_directory.Text = vverzeichnis_basis + vusername

    ' Rückgabewert
    '--------------
    x0Function = True

    Return x0Function
  End Function
  Public Function start_08() As Boolean
    '-------------------------------------------------------------------------------------------------------------------------------------------------------------------
    ' Rules im Formular anzeigen
    '-------------------------------------------------------------------------------------------------------------------------------------------------------------------
    Dim x0Function As Boolean = False
    Dim x0Class As New Class_usmt_gui
    Dim x0row As System.Data.DataRow
    Dim x0col As System.Data.DataColumn

    ' neue Tabelle anlegen
    '----------------------
    dt_Rules.TableName = "Rules"
    ' Spalten definieren
    '-------------------
    ' ID - int
    x0col = New DataColumn
    x0col.ColumnName = "ID"
    x0col.DataType = System.Type.GetType("System.Int32")
    ' With the default seed 0 and step 1, the rows get IDs 0, 1, 2 and so on in the order they
    ' are added.
    x0col.AutoIncrement = True
    dt_Rules.Columns.Add(x0col)
    ' aktiv - bool
    x0col = New DataColumn
    x0col.ColumnName = "aktiv"
    x0col.DataType = System.Type.GetType("System.Boolean")
    dt_Rules.Columns.Add(x0col)
    ' Dateiname - string
    x0col = New DataColumn
    x0col.ColumnName = "Datei"
    x0col.DataType = System.Type.GetType("System.String")
    dt_Rules.Columns.Add(x0col)

    ' Standard-Rules modifizieren
    '--------------------------------------------------------
    x0row = dt_Rules.NewRow
    x0row.Item("aktiv") = True
    ' The two standard rules always come first and are stored with the literal "%usmt%" prefix,
    ' unexpanded.
    x0row.Item("Datei") = "%usmt%\migdocs.xml"
    dt_Rules.Rows.Add(x0row)
    x0row = dt_Rules.NewRow
    x0row.Item("aktiv") = True
    x0row.Item("Datei") = "%usmt%\migapp.xml"
    dt_Rules.Rows.Add(x0row)

    ' zusätzliche Rules aus Verzeichnis einlesen
    '--------------------------------------------
    If class_h_directory.exists(vverzeichnis + "rules") Then
      Dim xfile As String
      ' Every file in the rules folder whose name ends in ".xml", in any case, is added as an
      ' active rule after the standard ones. Subfolders are not searched.
      For Each xfile In IO.Directory.GetFiles(vverzeichnis + "rules")
        If LCase(Right(xfile, 4)) = ".xml" Then
          x0row = dt_Rules.NewRow
          x0row.Item("aktiv") = True
          x0row.Item("Datei") = xfile
          dt_Rules.Rows.Add(x0row)
        End If
      Next
    End If

    ' in Tabellenformat anzeigen
    '---------------------------
    With f.Rules
      ' The columns are generated from dt_Rules when it is bound. Rules_view runs afterwards so
      ' that it finds those columns.
      .AutoGenerateColumns = True
      .DataSource = dt_Rules
    End With
    x0Class.Rules_view()

    ' Zugriff auf Excel-Datenblatt einrichten (bei Bedarf)
    '------------------------------------------------------
    If vexcel_use Then
      Try
        excelworksheet = CreateObject("Excel.application")
      Catch ex As System.Exception
        xtext_fehler = "MS Excel kann nicht initialisiert werden (" + Err.Description + ")."
        MsgBox(xtext_fehler, MsgBoxStyle.Critical, vcaption)
        excelworksheet = Nothing
        GoTo Ende
      End Try
    End If

    ' Formular initialisieren
    '-------------------------
    x0Class.language_change()

    x0Function = True

Ende:
    Return x0Function
  End Function
  Public Sub start_10()
    '------------------------------------------------------------------------------------------------------------------------------------------------------------------------
    ' Formular mit Sub-Menüs anzeigen
    ' ---------------------------------------------
    f.version_lbl.Text = vversion
    f.Text = vcaption

    ' Formular anzeigen
    '-------------------
    Try
      ' Application.Run blocks until the form closes. An unhandled exception escaping the
      ' message loop only shows its text, and then the program ends.
      Application.Run(f)
    Catch ex As Exception
      MsgBox(Err.Description)
    End Try

  End Sub

End Module
