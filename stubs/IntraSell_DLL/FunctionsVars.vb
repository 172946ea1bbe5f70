' Stand-in for the maker's library IntraSell_DLL: named program values (vars), kept in the table
' vars of the program's database (vars.sql beside this file).
Public Module FunctionsVars

    Public Function VarValue(name As String) As String
        Using conn = OpenConnection(), cmd As New MySqlCommand("select Wert from vars where Name = @name", conn)
            cmd.Parameters.AddWithValue("@name", name)
            Return If(cmd.ExecuteScalar(), "").ToString()
        End Using
    End Function

    Public Function VarValue_Default(name As String, defaultValue As String) As String
        Dim value = VarValue(name)
        Return If(value = "", defaultValue, value)
    End Function

    Public Sub SetVarValue(name As String, value As String)
        Using conn = OpenConnection(), cmd As New MySqlCommand("insert into vars (Name, Wert) values (@name, @value) on duplicate key update Wert = @value", conn)
            cmd.Parameters.AddWithValue("@name", name)
            cmd.Parameters.AddWithValue("@value", value)
            cmd.ExecuteNonQuery()
        End Using
    End Sub
End Module
