''' <summary>
''' Typed DataSet of the Warengruppen screen: the categories, their accounts and the accounts of
''' the payment methods.
''' </summary>
Partial Public Class dsWarengruppen
    Inherits DataSet

    ''' <summary>
    ''' The table name keeps the hyphen of the database table, because TableAdapterBase.Update looks
    ''' the table up in the DataSet under exactly that name.
    ''' </summary>
    Public ReadOnly Property _grartikel_kategorien As New DataTable("grartikel-kategorien")
    ''' <summary>
    ''' This is the typed table, so Fill and NewRow on it create impex_datev_kontenRow objects
    ''' instead of plain DataRows.
    ''' </summary>
    Public ReadOnly Property impex_datev_konten As New impex_datev_kontenDataTable
    Public ReadOnly Property impex_datev_konten_zuordnung As New DataTable("impex_datev_konten_zuordnung")

    Public Sub New()
        ' Column names match the ones the adapters select, so Fill puts the values into these
        ' typed columns instead of adding columns of its own.
        _grartikel_kategorien.Columns.Add("ArtKatNr", GetType(Integer))
        _grartikel_kategorien.Columns.Add("Name", GetType(String))
        impex_datev_konten.Columns.Add("ID", GetType(Integer))
        impex_datev_konten.Columns.Add("KTO", GetType(String))
        impex_datev_konten.Columns.Add("KTO_BEZEICHNUNG", GetType(String))
        ' ArtKatNr ties an account to a category, but no DataRelation is declared; only the
        ' adapter's SELECT keeps the two tables in step.
        impex_datev_konten.Columns.Add("ArtKatNr", GetType(Integer))
        impex_datev_konten_zuordnung.Columns.Add("ID", GetType(Integer))
        impex_datev_konten_zuordnung.Columns.Add("Zuordnung", GetType(String))
        impex_datev_konten_zuordnung.Columns.Add("KTO", GetType(String))
        impex_datev_konten_zuordnung.Columns.Add("KTO_BEZEICHNUNG", GetType(String))
        ' The tables must be in Tables, because Update(dataSet, tableName) finds its table there
        ' by name.
        Tables.AddRange({_grartikel_kategorien, impex_datev_konten, impex_datev_konten_zuordnung})
    End Sub

    Public Class impex_datev_kontenDataTable
        Inherits DataTable

        Public Sub New()
            MyBase.New("impex_datev_konten")
        End Sub

        ''' <summary>
        ''' GetRowType and NewRowFromBuilder must name the same row class, or rows built by the
        ''' table would not match the type it reports.
        ''' </summary>
        Protected Overrides Function GetRowType() As Type
            Return GetType(impex_datev_kontenRow)
        End Function

        Protected Overrides Function NewRowFromBuilder(builder As DataRowBuilder) As DataRow
            Return New impex_datev_kontenRow(builder)
        End Function
    End Class

    Public Class impex_datev_kontenRow
        Inherits DataRow

        ''' <summary>
        ''' The constructor is Friend, so rows come only from the table's builder.
        ''' </summary>
        Friend Sub New(builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub
    End Class
End Class

Namespace dsWarengruppenTableAdapters

    ''' <summary>
    ''' Fills a table of dsWarengruppen from its SELECT and writes its changes back, on the
    ''' database of My.Settings.intrasell_daten_2ConnectionString.
    ''' </summary>
    Public MustInherit Class TableAdapterBase
        ''' <summary>
        ''' This must equal the DataTable's name in dsWarengruppen, since Update writes only the
        ''' table of that name.
        ''' </summary>
        Private ReadOnly tableName As String
        Private ReadOnly selectSql As String

        ''' <summary>
        ''' The default is False. The tables declare no primary key, so a second Fill without
        ''' clearing adds the same rows again.
        ''' </summary>
        Public Property ClearBeforeFill As Boolean

        Protected Sub New(tableName As String, selectSql As String)
            Me.tableName = tableName
            Me.selectSql = selectSql
        End Sub

        Private Function NewAdapter() As MySqlDataAdapter
            ' Each call builds a fresh adapter on the connection string, and the adapter opens and
            ' closes the connection itself.
            Return New MySqlDataAdapter(selectSql, My.Settings.intrasell_daten_2ConnectionString)
        End Function

        Public Function Fill(dataTable As DataTable) As Integer
            If ClearBeforeFill Then dataTable.Clear()
            Return NewAdapter().Fill(dataTable)
        End Function

        Public Function Update(dataSet As dsWarengruppen) As Integer
            Dim adapter = NewAdapter()
            ' The builder gives the adapter the INSERT, UPDATE and DELETE of its SELECT.
            Dim builder As New MySqlCommandBuilder(adapter)
            ' Only rows whose RowState shows a change are written, and the result is the number of
            ' rows affected.
            Return adapter.Update(dataSet, tableName)
        End Function
    End Class

    Public Class grartikel_kategorienTableAdapter
        Inherits TableAdapterBase

        Public Sub New()
            ' The backticks are needed because MySQL reads an unquoted hyphen as a minus sign.
            MyBase.New("grartikel-kategorien", "select ArtKatNr, Name from `grartikel-kategorien`")
        End Sub
    End Class

    Public Class impex_datev_kontenTableAdapter
        Inherits TableAdapterBase

        Public Sub New()
            ' The subquery loads only accounts whose ArtKatNr names an existing category, so
            ' accounts without a category are never loaded, changed or deleted here.
            MyBase.New("impex_datev_konten", "select ID, KTO, KTO_BEZEICHNUNG, ArtKatNr from impex_datev_konten where ArtKatNr in (select ArtKatNr from `grartikel-kategorien`)")
        End Sub

        ''' <summary>The account rows of the categories that exist.</summary>
        Public Function FillByKategorien(dataTable As DataTable) As Integer
            ' This is a plain Fill, so ClearBeforeFill applies here as well.
            Return Fill(dataTable)
        End Function
    End Class

    Public Class impex_datev_konten_zuordnungTableAdapter
        Inherits TableAdapterBase

        Public Sub New()
            MyBase.New("impex_datev_konten_zuordnung", "select ID, Zuordnung, KTO, KTO_BEZEICHNUNG from impex_datev_konten_zuordnung")
        End Sub
    End Class
End Namespace
