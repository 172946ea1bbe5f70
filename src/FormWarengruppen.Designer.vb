<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FormWarengruppen
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.dgvWarengruppen = New System.Windows.Forms.DataGridView()
        Me.ButtonSpeichern = New System.Windows.Forms.Button()
        Me.ButtonAbbrechen = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GrartikelkategorienBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.DsWarengruppen = New IntraSell_Steuerberater.dsWarengruppen()
        Me.ImpexdatevkontenBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.Impex_datev_kontenTableAdapter = New IntraSell_Steuerberater.dsWarengruppenTableAdapters.impex_datev_kontenTableAdapter()
        Me.Grartikel_kategorienTableAdapter = New IntraSell_Steuerberater.dsWarengruppenTableAdapters.grartikel_kategorienTableAdapter()
        Me.dgvZuordnung = New System.Windows.Forms.DataGridView()
        Me.ImpexdatevkontenzuordnungBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.Impex_datev_konten_zuordnungTableAdapter = New IntraSell_Steuerberater.dsWarengruppenTableAdapters.impex_datev_konten_zuordnungTableAdapter()
        Me.IDDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ArtKatNr = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ArtKatNrDataGridViewComboBoxColumn = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.KTODataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.KTOBEZEICHNUNGDataGridViewComboBoxColumn = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.IDDataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ZuordnungDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.KTODataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.KTOBEZEICHNUNGDataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        CType(Me.dgvWarengruppen, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GrartikelkategorienBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DsWarengruppen, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ImpexdatevkontenBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvZuordnung, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ImpexdatevkontenzuordnungBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dgvWarengruppen
        '
        Me.dgvWarengruppen.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvWarengruppen.AllowUserToAddRows = False
        Me.dgvWarengruppen.AutoGenerateColumns = False
        Me.dgvWarengruppen.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvWarengruppen.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.IDDataGridViewTextBoxColumn, Me.ArtKatNr, Me.ArtKatNrDataGridViewComboBoxColumn, Me.KTODataGridViewTextBoxColumn, Me.KTOBEZEICHNUNGDataGridViewComboBoxColumn})
        Me.dgvWarengruppen.DataSource = Me.ImpexdatevkontenBindingSource
        Me.dgvWarengruppen.Location = New System.Drawing.Point(12, 43)
        Me.dgvWarengruppen.Name = "dgvWarengruppen"
        Me.dgvWarengruppen.Size = New System.Drawing.Size(663, 320)
        Me.dgvWarengruppen.TabIndex = 0
        '
        'ButtonSpeichern
        '
        Me.ButtonSpeichern.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonSpeichern.Location = New System.Drawing.Point(554, 580)
        Me.ButtonSpeichern.Name = "ButtonSpeichern"
        Me.ButtonSpeichern.Size = New System.Drawing.Size(120, 39)
        Me.ButtonSpeichern.TabIndex = 1
        Me.ButtonSpeichern.Text = "&Speichern"
        Me.ButtonSpeichern.UseVisualStyleBackColor = True
        '
        'ButtonAbbrechen
        '
        Me.ButtonAbbrechen.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonAbbrechen.Location = New System.Drawing.Point(428, 580)
        Me.ButtonAbbrechen.Name = "ButtonAbbrechen"
        Me.ButtonAbbrechen.Size = New System.Drawing.Size(120, 39)
        Me.ButtonAbbrechen.TabIndex = 2
        Me.ButtonAbbrechen.Text = "&Abbrechen"
        Me.ButtonAbbrechen.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(567, 13)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Der Steuerberater kann hier die korrekte Konten eintragen und die Daten direkt in" &
    "s Buchhaltungsprogramm importieren."
        '
        'GrartikelkategorienBindingSource
        '
        Me.GrartikelkategorienBindingSource.DataMember = "grartikel-kategorien"
        Me.GrartikelkategorienBindingSource.DataSource = Me.DsWarengruppen
        '
        'DsWarengruppen
        '
        Me.DsWarengruppen.DataSetName = "dsWarengruppen"
        Me.DsWarengruppen.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'ImpexdatevkontenBindingSource
        '
        Me.ImpexdatevkontenBindingSource.DataMember = "impex_datev_konten"
        Me.ImpexdatevkontenBindingSource.DataSource = Me.DsWarengruppen
        '
        'Impex_datev_kontenTableAdapter
        '
        Me.Impex_datev_kontenTableAdapter.ClearBeforeFill = True
        '
        'Grartikel_kategorienTableAdapter
        '
        Me.Grartikel_kategorienTableAdapter.ClearBeforeFill = True
        '
        'dgvZuordnung
        '
        Me.dgvZuordnung.AllowUserToAddRows = False
        Me.dgvZuordnung.AutoGenerateColumns = False
        Me.dgvZuordnung.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvZuordnung.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.IDDataGridViewTextBoxColumn1, Me.ZuordnungDataGridViewTextBoxColumn, Me.KTODataGridViewTextBoxColumn1, Me.KTOBEZEICHNUNGDataGridViewTextBoxColumn1})
        Me.dgvZuordnung.DataSource = Me.ImpexdatevkontenzuordnungBindingSource
        Me.dgvZuordnung.Location = New System.Drawing.Point(12, 401)
        Me.dgvZuordnung.Name = "dgvZuordnung"
        Me.dgvZuordnung.Size = New System.Drawing.Size(663, 173)
        Me.dgvZuordnung.TabIndex = 4
        '
        'ImpexdatevkontenzuordnungBindingSource
        '
        Me.ImpexdatevkontenzuordnungBindingSource.DataMember = "impex_datev_konten_zuordnung"
        Me.ImpexdatevkontenzuordnungBindingSource.DataSource = Me.DsWarengruppen
        '
        'Impex_datev_konten_zuordnungTableAdapter
        '
        Me.Impex_datev_konten_zuordnungTableAdapter.ClearBeforeFill = True
        '
        'IDDataGridViewTextBoxColumn
        '
        Me.IDDataGridViewTextBoxColumn.DataPropertyName = "ID"
        Me.IDDataGridViewTextBoxColumn.HeaderText = "ID"
        Me.IDDataGridViewTextBoxColumn.Name = "IDDataGridViewTextBoxColumn"
        Me.IDDataGridViewTextBoxColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.IDDataGridViewTextBoxColumn.Visible = False
        '
        'ArtKatNr
        '
        Me.ArtKatNr.DataPropertyName = "ArtKatNr"
        Me.ArtKatNr.HeaderText = "ArtKatNr"
        Me.ArtKatNr.Name = "ArtKatNr"
        '
        'ArtKatNrDataGridViewComboBoxColumn
        '
        Me.ArtKatNrDataGridViewComboBoxColumn.DataPropertyName = "ArtKatNr"
        Me.ArtKatNrDataGridViewComboBoxColumn.DataSource = Me.GrartikelkategorienBindingSource
        Me.ArtKatNrDataGridViewComboBoxColumn.DisplayMember = "Name"
        Me.ArtKatNrDataGridViewComboBoxColumn.HeaderText = "Kategorie / Warengruppe"
        Me.ArtKatNrDataGridViewComboBoxColumn.Name = "ArtKatNrDataGridViewComboBoxColumn"
        Me.ArtKatNrDataGridViewComboBoxColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ArtKatNrDataGridViewComboBoxColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.ArtKatNrDataGridViewComboBoxColumn.ValueMember = "ArtKatNr"
        '
        'KTODataGridViewTextBoxColumn
        '
        Me.KTODataGridViewTextBoxColumn.DataPropertyName = "KTO"
        Me.KTODataGridViewTextBoxColumn.HeaderText = "Konto"
        Me.KTODataGridViewTextBoxColumn.Name = "KTODataGridViewTextBoxColumn"
        '
        'KTOBEZEICHNUNGDataGridViewComboBoxColumn
        '
        Me.KTOBEZEICHNUNGDataGridViewComboBoxColumn.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.KTOBEZEICHNUNGDataGridViewComboBoxColumn.DataPropertyName = "KTO_BEZEICHNUNG"
        Me.KTOBEZEICHNUNGDataGridViewComboBoxColumn.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.ComboBox
        Me.KTOBEZEICHNUNGDataGridViewComboBoxColumn.DisplayStyleForCurrentCellOnly = True
        Me.KTOBEZEICHNUNGDataGridViewComboBoxColumn.HeaderText = "Konto Bezeichnung"
        Me.KTOBEZEICHNUNGDataGridViewComboBoxColumn.Items.AddRange(New Object() {"Speisen", "Alkoholfreie Getränke", "Alkoholosche Getränke"})
        Me.KTOBEZEICHNUNGDataGridViewComboBoxColumn.Name = "KTOBEZEICHNUNGDataGridViewComboBoxColumn"
        Me.KTOBEZEICHNUNGDataGridViewComboBoxColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.KTOBEZEICHNUNGDataGridViewComboBoxColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(15, 26)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(114, 13)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Konten / Erlösgruppen"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(15, 385)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(104, 13)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Konten nach Zahlart"
        '
        'IDDataGridViewTextBoxColumn1
        '
        Me.IDDataGridViewTextBoxColumn1.DataPropertyName = "ID"
        Me.IDDataGridViewTextBoxColumn1.HeaderText = "ID"
        Me.IDDataGridViewTextBoxColumn1.Name = "IDDataGridViewTextBoxColumn1"
        Me.IDDataGridViewTextBoxColumn1.Visible = False
        '
        'ZuordnungDataGridViewTextBoxColumn
        '
        Me.ZuordnungDataGridViewTextBoxColumn.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.ZuordnungDataGridViewTextBoxColumn.DataPropertyName = "Zuordnung"
        Me.ZuordnungDataGridViewTextBoxColumn.HeaderText = "Zuordnung"
        Me.ZuordnungDataGridViewTextBoxColumn.Name = "ZuordnungDataGridViewTextBoxColumn"
        '
        'KTODataGridViewTextBoxColumn1
        '
        Me.KTODataGridViewTextBoxColumn1.DataPropertyName = "KTO"
        Me.KTODataGridViewTextBoxColumn1.HeaderText = "Konto"
        Me.KTODataGridViewTextBoxColumn1.Name = "KTODataGridViewTextBoxColumn1"
        '
        'KTOBEZEICHNUNGDataGridViewTextBoxColumn1
        '
        Me.KTOBEZEICHNUNGDataGridViewTextBoxColumn1.DataPropertyName = "KTO_BEZEICHNUNG"
        Me.KTOBEZEICHNUNGDataGridViewTextBoxColumn1.HeaderText = "Konto Bezeichnung"
        Me.KTOBEZEICHNUNGDataGridViewTextBoxColumn1.Name = "KTOBEZEICHNUNGDataGridViewTextBoxColumn1"
        Me.KTOBEZEICHNUNGDataGridViewTextBoxColumn1.Width = 300
        '
        'FormWarengruppen
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(687, 631)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.dgvZuordnung)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ButtonAbbrechen)
        Me.Controls.Add(Me.ButtonSpeichern)
        Me.Controls.Add(Me.dgvWarengruppen)
        Me.Name = "FormWarengruppen"
        Me.Text = "Warengruppen"
        CType(Me.dgvWarengruppen, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GrartikelkategorienBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DsWarengruppen, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImpexdatevkontenBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvZuordnung, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImpexdatevkontenzuordnungBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents dgvWarengruppen As DataGridView
    Friend WithEvents DsWarengruppen As dsWarengruppen
    Friend WithEvents ImpexdatevkontenBindingSource As BindingSource
    Friend WithEvents Impex_datev_kontenTableAdapter As dsWarengruppenTableAdapters.impex_datev_kontenTableAdapter
    Friend WithEvents GrartikelkategorienBindingSource As BindingSource
    Friend WithEvents Grartikel_kategorienTableAdapter As dsWarengruppenTableAdapters.grartikel_kategorienTableAdapter
    Friend WithEvents ButtonSpeichern As Button
    Friend WithEvents ButtonAbbrechen As Button
    Friend WithEvents Label1 As Label
    Friend WithEvents dgvZuordnung As DataGridView
    Friend WithEvents ImpexdatevkontenzuordnungBindingSource As BindingSource
    Friend WithEvents Impex_datev_konten_zuordnungTableAdapter As dsWarengruppenTableAdapters.impex_datev_konten_zuordnungTableAdapter
    Friend WithEvents IDDataGridViewTextBoxColumn As DataGridViewTextBoxColumn
    Friend WithEvents ArtKatNr As DataGridViewTextBoxColumn
    Friend WithEvents ArtKatNrDataGridViewComboBoxColumn As DataGridViewComboBoxColumn
    Friend WithEvents KTODataGridViewTextBoxColumn As DataGridViewTextBoxColumn
    Friend WithEvents KTOBEZEICHNUNGDataGridViewComboBoxColumn As DataGridViewComboBoxColumn
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents IDDataGridViewTextBoxColumn1 As DataGridViewTextBoxColumn
    Friend WithEvents ZuordnungDataGridViewTextBoxColumn As DataGridViewTextBoxColumn
    Friend WithEvents KTODataGridViewTextBoxColumn1 As DataGridViewTextBoxColumn
    Friend WithEvents KTOBEZEICHNUNGDataGridViewTextBoxColumn1 As DataGridViewTextBoxColumn
End Class
