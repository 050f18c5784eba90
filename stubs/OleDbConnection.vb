' Stand-in for System.Data.OleDb.OleDbConnection, compiled in where the build is not on Windows:
' Mono's OleDbConnection throws NotImplementedException as it is constructed, and the Jet engine
' that the connection strings name does not exist on Linux. It keeps the connection string and
' opens nothing; only the members that the windows call are here.
Namespace Global.System.Data.OleDb
    Public Class OleDbConnection
        Public ReadOnly ConnectionString As String

        Public Sub New(ByVal connectionString As String)
            Me.ConnectionString = connectionString
        End Sub

        Public Sub Close()
        End Sub
    End Class
End Namespace
