' Forms under Mono's X11 driver must not be made on two threads at once.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>The test database (App.config) emptied and filled for each test.</summary>
Module TestDatabase

    Public Sub Reset(ParamArray statements() As String)
        For Each table In {"`grartikel-kategorien`", "impex_datev_konten", "impex_datev_konten_zuordnung", "buchVorgang", "vars"}
            RunSQL("truncate table " & table)
        Next
        For Each statement In statements
            RunSQL(statement)
        Next
    End Sub

    ''' <summary>Each row of the query as its values joined by "|".</summary>
    Public Function Rows(sql As String) As String()
        Return OpenRecordsetInMemory(sql).Rows.Cast(Of DataRow).Select(Function(r) String.Join("|", r.ItemArray)).ToArray()
    End Function
End Module
