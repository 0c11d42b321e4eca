' Lets the user choose how one source column feeds the import target: as a plain field copy, as a
' value looked up in another target entity, or as an incrementing number. The column passed to the
' constructor is the shared state. OnLoad fills every list from the project's target schema and
' then shows the tab and values of the column's current mapper. The lookup-source handler refills
' the two lookup field lists whenever the lookup entity changes. OK builds a new mapper from
' whichever tab is active and stores it on the column, while Cancel closes without touching the
' column.
Imports Transcribe.Engine

Public Class ConfigureColumnMappingForm
    Private _column As SourceDataColumn
    Private _mapper As ColumnMapper

    ''' <summary>
    ''' The column must be set here, because OnLoad reads its table, importable table and mapper
    ''' without checking for Nothing.
    ''' </summary>
    Public Sub New(ByVal column As SourceDataColumn)
        InitializeComponent()
        _column = column
    End Sub

    Public ReadOnly Property Column() As SourceDataColumn
        Get
            Return _column
        End Get
    End Property

    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        MyBase.OnLoad(e)

        txtSourceTable.Text = Column.Table.TableName
        txtSourceField.Text = Column.ColumnName
        txtTargetEntity.Text = Column.ImportableTable.Source.TargetEntityName

        ' The lists are filled before the current mapper is shown, because the SelectedItem
        ' assignments below pick from the items already in each list.
        Dim targetInfo As TargetProviderInfo = Column.ImportableTable.Source.Project.TargetInfo
        For Each tempTable As TargetEntity In targetInfo.GetSchema()
            cboLookupSource.Items.Add(tempTable.Name)
        Next

        ' All three target-field lists offer the columns of the entity this table imports into,
        ' looked up in the schema by that entity's name.
        For Each tempColumn As TargetColumn In targetInfo.GetSchema()(Column.ImportableTable.Source.TargetEntityName).Columns
            cboIncrementTargetField.Items.Add(tempColumn.Name)
            cboStandardTargetField.Items.Add(tempColumn.Name)
            cboLookupTargetField.Items.Add(tempColumn.Name)
        Next

        ' If the mapper is Nothing or of another type, no branch runs, so the default tab stays
        ' selected and every field stays empty.
        If TypeOf Column.Mapper Is SimpleColumnMapper Then
            tbcMapping.SelectedTab = tbpStandard

            cboStandardTargetField.SelectedItem = DirectCast(Column.Mapper, SimpleColumnMapper).Destination
            txtStandardDefaultValue.Text = DirectCast(Column.Mapper, SimpleColumnMapper).DefaultValue
        ElseIf TypeOf Column.Mapper Is LookupColumnMapper Then
            tbcMapping.SelectedTab = tbpLookup

            ' Selecting the lookup source raises SelectedIndexChanged, which fills the lookup
            ' field and value lists, so the next two selections can find their items.
            cboLookupSource.SelectedItem = DirectCast(Column.Mapper, LookupColumnMapper).LookupEntity
            cboLookupField.SelectedItem = DirectCast(Column.Mapper, LookupColumnMapper).LookupField
            cboLookupValueField.SelectedItem = DirectCast(Column.Mapper, LookupColumnMapper).ResultField
            cboLookupTargetField.SelectedItem = DirectCast(Column.Mapper, LookupColumnMapper).Destination
            txtLookupDefaultValue.Text = DirectCast(Column.Mapper, LookupColumnMapper).DefaultValue
        ElseIf TypeOf Column.Mapper Is IncrementColumnMapper Then
            tbcMapping.SelectedTab = tbpIncrement

            ' NumericUpDown throws on values outside its Minimum and Maximum, which here span
            ' every Integer.
            nudIncrementStart.Value = DirectCast(Column.Mapper, IncrementColumnMapper).Start
            nudIncrementStep.Value = DirectCast(Column.Mapper, IncrementColumnMapper).Step
            cboIncrementTargetField.SelectedItem = DirectCast(Column.Mapper, IncrementColumnMapper).Destination
            txtIncrementDefault.Text = DirectCast(Column.Mapper, IncrementColumnMapper).DefaultValue
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Close()
    End Sub

    Private Sub cboLookupSource_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboLookupSource.SelectedIndexChanged
        ' Both lookup lists are cleared first so that columns from an earlier lookup entity do not
        ' pile up with the new entity's columns.
        Dim targetInfo As TargetProviderInfo = Column.ImportableTable.Source.Project.TargetInfo

        'Clear Lookup options
        cboLookupValueField.Items.Clear()
        cboLookupField.Items.Clear()

        'Get Fields
        For Each tempColumn As TargetColumn In targetInfo.GetSchema()(cboLookupSource.Text).Columns
            cboLookupValueField.Items.Add(tempColumn.Name)
            cboLookupField.Items.Add(tempColumn.Name)
        Next
    End Sub

    ''' <summary>
    ''' The active tab alone decides the mapper type, and the combo Text is read, so a typed value
    ''' that is not in the list is still accepted.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim mapper As ColumnMapper
        'Determine Active Tab
        If tbcMapping.SelectedTab Is tbpStandard Then
            'Create Standard Mapper
            mapper = New SimpleColumnMapper(cboStandardTargetField.Text, txtStandardDefaultValue.Text)
        ElseIf tbcMapping.SelectedTab Is tbpLookup Then
            'Create Lookup Mapper
            mapper = New LookupColumnMapper(cboLookupTargetField.Text, txtLookupDefaultValue.Text, cboLookupSource.Text, cboLookupField.Text, cboLookupValueField.Text)
        ElseIf tbcMapping.SelectedTab Is tbpIncrement Then
            'Create Increment Mapper
            mapper = New IncrementColumnMapper(cboIncrementTargetField.Text, Convert.ToInt32(nudIncrementStart.Value), Convert.ToInt32(nudIncrementStep.Value)) With {.DefaultValue = txtIncrementDefault.Text}
        Else
            'Create No Mapper
            mapper = Nothing
        End If

        ' This replaces the column's previous mapper outright, and a tab outside the three known
        ' ones clears the mapping to Nothing.
        Column.Mapper = mapper

        Close()
    End Sub
End Class
