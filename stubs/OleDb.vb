' Stand-in for System.Data.OleDb.OleDbConnection, compiled in only off Windows:
' Mono's OleDbConnection throws NotImplementedException when it is created, which would stop the
' program before main runs. There is no OLE DB provider here: Open only succeeds when the
' "Data Source" of the connection string is an existing file.
Namespace OleDb

    Public Class OleDbConnection
        Public Property ConnectionString As String = ""

        Public Sub Open()
            Dim vquelle As String = ""
            For Each xteil As String In ConnectionString.Split(";"c)
                If LCase(Trim(xteil)).StartsWith("data source=") Then vquelle = Trim(Mid(Trim(xteil), 13))
            Next
            If Not IO.File.Exists(vquelle) Then
                Throw New InvalidOperationException("No OLE DB provider can open '" & vquelle & "' here.")
            End If
        End Sub

        Public Sub Close()
        End Sub
    End Class

End Namespace
