' Stand-in for System.Data.OleDb.OleDbConnection, which Mono does not implement (its constructor
' and finalizer throw). uiUploadAbsen only creates one from DSN, so the constructor is all it has.
Namespace Global.System.Data.OleDb
    Public Class OleDbConnection
        Public Sub New(ByVal connectionString As String)
        End Sub
    End Class
End Namespace
