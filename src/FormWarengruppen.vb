' Sets up a grid that maps article categories and payment methods to DATEV accounts, and saves the
' edits. On load it first fills the account-description dropdown from existing rows. It then adds
' a placeholder account row for each category and each payment method that has none, and fills the
' dataset tables. Free text typed into the description column is added to the dropdown list.
' Saving commits both binding sources, writes both account tables and closes the form.
Imports IntraSell_DLL

Public Class FormWarengruppen
    Private settings As New ClassSettings
    Private Sub FormWarengruppen_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try

            ' This runs before the placeholder inserts, so the list holds only descriptions that
            ' were already stored.
            FillOldData()

            ' The connection string is assigned before any adapter Fill below runs.
            My.Settings.intrasell_daten_2ConnectionString = settings.Read("intrasell_daten_2_ConnectionString")

            ' With MySQL "insert ignore", rows whose key already exists are skipped. Each category
            ' therefore gets one row with Id equal to its ArtKatNr, and reloading adds no
            ' duplicates.
            Dim strSQL As String = "insert ignore into impex_datev_konten (Id, KTO, KTO_BEZEICHNUNG,  ArtKatNr)  select ArtKatNr, '0000', 'Bitte eintragen', ArtKatNr from  `grartikel-kategorien`"
            ModuleCommons.RunSQL(strSQL)

            ModuleCommons.RunSQL("insert ignore into impex_datev_konten_zuordnung (ID, KTO, KTO_BEZEICHNUNG,  Zuordnung) select distinct 1, '2710', 'Tageslösung', 'Tageslösung'")
            ' Empty or null payment methods become 'Bar' first, so the next insert sees each
            ' method under a single name.
            ModuleCommons.RunSQL("update buchVorgang set zahlungsmethode = 'Bar' where zahlungsmethode is null or zahlungsmethode = '';")
            ' Adds one placeholder mapping per payment method that is not yet mapped. For example,
            ' if bookings use 'Karte' and no mapping has Zuordnung 'Karte', then ('0000', 'Bitte
            ' eintragen', 'Karte') is added.
            strSQL = "insert ignore into impex_datev_konten_zuordnung (KTO, KTO_BEZEICHNUNG,  Zuordnung) Select distinct '0000', 'Bitte eintragen', IFNULL(zahlungsmethode,'Bar') from buchVorgang where not exists (select 'X' from impex_datev_konten_zuordnung where Zuordnung = IFNULL(zahlungsmethode, 'Bar') );"
            ModuleCommons.RunSQL(strSQL)

            ' Constraints are off so the partial fill from FillByKategorien and the separate table
            ' loads are not rejected by dataset keys or relations.
            DsWarengruppen.EnforceConstraints = False
            Me.Grartikel_kategorienTableAdapter.Fill(Me.DsWarengruppen._grartikel_kategorien)
            Me.Impex_datev_kontenTableAdapter.FillByKategorien(Me.DsWarengruppen.impex_datev_konten)
            Me.Impex_datev_konten_zuordnungTableAdapter.Fill(Me.DsWarengruppen.impex_datev_konten_zuordnung)
        Catch ex As Exception
            HandleAppError(ex, Nothing, False)
        End Try
    End Sub

    Private Sub ButtonSpeichern_Click(sender As Object, e As EventArgs) Handles ButtonSpeichern.Click
        Try
            ' EndEdit commits the row still being edited so that Update below sees it.
            Me.ImpexdatevkontenBindingSource.EndEdit()
            Me.ImpexdatevkontenzuordnungBindingSource.EndEdit()
            Me.Impex_datev_kontenTableAdapter.Update(Me.DsWarengruppen)
            Me.Impex_datev_konten_zuordnungTableAdapter.Update(Me.DsWarengruppen)
            ' The form closes only after both updates succeed. On an exception it stays open with
            ' the edits kept.
            Me.Close()
        Catch ex As Exception
            HandleAppError(ex, Nothing, False)
        End Try
    End Sub

    Private Sub dgvWarengruppen_RowValidating(sender As Object, e As DataGridViewCellCancelEventArgs) Handles dgvWarengruppen.RowValidating
        Try

            ' Current is read late-bound, so a missing current row raises an exception that goes
            ' to HandleAppError.
            Dim myRow = ImpexdatevkontenBindingSource.Current.Row

        Catch ex As Exception
            HandleAppError(ex, Nothing, False)
        End Try
    End Sub

    Private Sub ImpexdatevkontenBindingSource_DataError(sender As Object, e As BindingManagerDataErrorEventArgs) Handles ImpexdatevkontenBindingSource.DataError

    End Sub

    Private Sub ImpexdatevkontenBindingSource_CurrentItemChanged(sender As Object, e As EventArgs) Handles ImpexdatevkontenBindingSource.CurrentItemChanged
        Try

            Dim myRow = ImpexdatevkontenBindingSource.Current.Row

        Catch ex As Exception
            HandleAppError(ex, Nothing, False)
        End Try
    End Sub

    Private Sub ImpexdatevkontenBindingSource_CurrentChanged(sender As Object, e As EventArgs) Handles ImpexdatevkontenBindingSource.CurrentChanged
        Try

            Dim myRow As dsWarengruppen.impex_datev_kontenRow
            myRow = ImpexdatevkontenBindingSource.Current.Row

        Catch ex As Exception
            HandleAppError(ex, Nothing, False)
        End Try
    End Sub

    Private Sub ButtonAbbrechen_Click(sender As Object, e As EventArgs) Handles ButtonAbbrechen.Click
        Me.Close()

    End Sub

    Public Sub FillOldData()
        Try


            Dim dt As DataTable = OpenRecordsetInMemory("select distinct KTO_BEZEICHNUNG from impex_datev_konten order by KTO_BEZEICHNUNG")
            For Each dr In dt.Rows
                Dim dispValue As String = dr("KTO_BEZEICHNUNG")
                If Not KTOBEZEICHNUNGDataGridViewComboBoxColumn.Items.Contains(dispValue) Then
                    KTOBEZEICHNUNGDataGridViewComboBoxColumn.Items.Add(dispValue)

                End If
            Next
        Catch ex As Exception
            HandleAppError(ex, Nothing, False)
        End Try

    End Sub

    Private Sub dgvWarengruppen_CellValidating(sender As Object, e As DataGridViewCellValidatingEventArgs) Handles dgvWarengruppen.CellValidating
        If e.ColumnIndex = KTOBEZEICHNUNGDataGridViewComboBoxColumn.DisplayIndex Then
            ' Since this column is our ComboBox, and we allowed it to
            ' not be limited to the list items, we should add the value
            ' entered by the user in case it is a new value.
            If Not KTOBEZEICHNUNGDataGridViewComboBoxColumn.Items.Contains(e.FormattedValue) Then
                KTOBEZEICHNUNGDataGridViewComboBoxColumn.Items.Add(e.FormattedValue)
            End If

        End If
    End Sub

    Private Sub dgvWarengruppen_EditingControlShowing(sender As Object, e As DataGridViewEditingControlShowingEventArgs) Handles dgvWarengruppen.EditingControlShowing
        ' Applies to the description column only, so other combo columns keep their list-only
        ' behaviour.
        If dgvWarengruppen.CurrentCellAddress.X = KTOBEZEICHNUNGDataGridViewComboBoxColumn.DisplayIndex Then
            Dim cbo As ComboBox = CType(e.Control, ComboBox)
            If cbo IsNot Nothing Then
                ' DropDown lets the user type a value not in the list. CellValidating then adds it
                ' to the items.
                cbo.DropDownStyle = ComboBoxStyle.DropDown
            End If
        End If
    End Sub

    ''' <summary>
    ''' Handling this event without code suppresses the grid's default error dialog.
    ''' </summary>
    Private Sub dgvWarengruppen_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles dgvWarengruppen.DataError

    End Sub
End Class
