' Holds a connection string and provider type, both serialized as XML attributes. It creates the
' provider once and builds a schema by merging a previously loaded schema with the entities the
' provider reports. GetSchema refreshes only on its first call, while LoadSchema replaces the base
' schema and refreshes immediately. Merging keeps existing entities and columns and adds clones of
' those not yet present.
Imports System.Xml.Serialization

Public Class TargetProviderInfo
    Private _connectionString As String
    Private _providerType As Type
    Private _provider As TargetProvider

    Private _loadedSchema As TargetEntityCollection
    Private _schema As TargetEntityCollection

    Sub New()

    End Sub

    Sub New(ByVal connectionString As String, ByVal providerType As Type)
        _connectionString = connectionString
        _providerType = providerType
    End Sub

    <XmlAttribute("connectionString")> _
    Public Property ConnectionString() As String
        Get
            Return _connectionString
        End Get
        Set(ByVal value As String)
            _connectionString = value
        End Set
    End Property

    <XmlIgnore()> _
    Public Property ProviderType() As Type
        Get
            Return _providerType
        End Get
        Set(ByVal value As Type)
            _providerType = value
        End Set
    End Property

    <XmlAttribute("provider")> _
    Public Property ProviderTypeName() As String
        Get
            ' Uses only the simple assembly name, unlike TargetEntity, which stores the full one.
            Return String.Format("{0}, {1}", ProviderType.FullName, ProviderType.Assembly.GetName().Name)
        End Get
        Set(ByVal value As String)
            ' Lookup is case-sensitive and does not throw; an unresolved name leaves ProviderType
            ' as Nothing.
            _providerType = Type.GetType(value, False, False)
        End Set
    End Property

    Public Function GetProvider() As TargetProvider
        If _provider Is Nothing Then
            ' Cached after the first call, so later changes to ConnectionString or ProviderType do
            ' not reach the existing provider.
            _provider = CType(Activator.CreateInstance(ProviderType, ConnectionString), TargetProvider)
        End If
        Return _provider
    End Function

    Public Function GetSchema() As TargetEntityCollection

        If _schema Is Nothing Then RefreshSchema()

        Return _schema

    End Function

    Public Sub RefreshSchema()

        Dim others As TargetEntityCollection

        others = GetProvider().GetEntities()

        If _loadedSchema Is Nothing Then
            _schema = New TargetEntityCollection
        Else
            ' Reuses the loaded collection object itself, so merged entities and columns are added
            ' into the instance given to LoadSchema.
            _schema = _loadedSchema
        End If

        For Each other As TargetEntity In others
            ' Example: loaded Orders(Id) plus reported Orders(Id, Date) and Customers gives
            ' Orders(Id, Date) and a cloned Customers. Entities found only in the loaded schema
            ' remain.
            If _schema.Contains(other.Name) Then

                Dim entity As TargetEntity = _schema(other.Name)

                For Each col As TargetColumn In other.Columns
                    If Not entity.Columns.Contains(col.Name) Then
                        entity.Columns.Add(col.Clone())
                    End If
                Next

            Else
                _schema.Add(other.Clone())
            End If
        Next

    End Sub

    Public Sub LoadSchema(ByVal schema As TargetEntityCollection)

        ' Any later RefreshSchema merges into this collection as well.
        _loadedSchema = schema

        RefreshSchema()

    End Sub

End Class
