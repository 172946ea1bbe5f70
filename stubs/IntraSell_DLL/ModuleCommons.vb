' Stand-in for the maker's library IntraSell_DLL: SQL on the database that the setting
' intrasell_daten_2_ConnectionString names, and the error message to the user.
Public Module ModuleCommons

    Friend Function OpenConnection() As MySqlConnection
        Dim conn As New MySqlConnection(New ClassSettings().Read("intrasell_daten_2_ConnectionString"))
        conn.Open()
        Return conn
    End Function

    Public Sub RunSQL(sql As String)
        Using conn = OpenConnection(), cmd As New MySqlCommand(sql, conn)
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    Public Function OpenRecordsetInMemory(sql As String) As DataTable
        Dim dt As New DataTable
        Using conn = OpenConnection(), adapter As New MySqlDataAdapter(sql, conn)
            adapter.Fill(dt)
        End Using
        Return dt
    End Function

    Public Sub HandleAppError(ex As Exception, owner As IWin32Window, silent As Boolean)
        Console.Error.WriteLine(ex.ToString())
        If Not silent Then
            MessageBox.Show(owner, ex.Message, "Fehler", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub
End Module
