Public Class uiBase
    Inherits UserControl

    Protected tbl_MstSetting As New DataTable
    Protected tbl_MstSettingProgram As New DataTable

    'Set by the host: the database connection string, the web service address and the signed-in user
    Public Property DSN As String
    Public Property ServiceUrl As String
    Public Property UserName As String

    ''' <summary>
    ''' Replaces the rows of tbl with what the stored procedure returns for the values given.
    ''' </summary>
    Public Sub DataFillFromCache(ByVal tbl As DataTable, ByVal procedureName As String, ByVal ParamArray values() As Object)
        Using cn As New MySqlConnection(DSN), cmd As New MySqlCommand("", cn), da As New MySqlDataAdapter(cmd)
            Dim names(values.Length - 1) As String
            For i As Integer = 0 To values.Length - 1
                names(i) = "@p" & i
                cmd.Parameters.AddWithValue(names(i), values(i))
            Next
            cmd.CommandText = "CALL " & procedureName & "(" & String.Join(",", names) & ")"
            tbl.Clear()
            da.Fill(tbl)
        End Using
    End Sub
End Class
