' Lets the user pick one type from a list of TypeInfo entries and reports it through SelectedType.
' OnLoad turns each entry into a row and loads its icon from an image embedded in the type's own
' assembly, falling back to the "Default" key, which DefaultImage maintains. Double-click and OK
' both go through Accept, which closes with OK only once a row is selected.
Imports System.Windows.Forms
Imports Transcribe.Engine

Friend Class FactoryForm

    Private _types As List(Of TypeInfo)

    Public Sub New(ByVal types As List(Of TypeInfo))
        MyBase.New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        _types = types
    End Sub

    ''' <summary>
    ''' Replacing removes the old "Default" entry first so the key is never added twice; setting
    ''' Nothing just clears it.
    ''' </summary>
    Public Property DefaultImage() As Image
        Get
            If imlTypeImages.Images.ContainsKey("Default") Then
                Return imlTypeImages.Images.Item("Default")
            Else
                Return Nothing
            End If
        End Get
        Set(ByVal value As Image)
            If imlTypeImages.Images.ContainsKey("Default") Then
                imlTypeImages.Images.RemoveByKey("Default")
            End If

            If Not (value Is Nothing) Then
                imlTypeImages.Images.Add("Default", value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Reads the first selected row only; Nothing means no row is selected.
    ''' </summary>
    Public ReadOnly Property SelectedType() As Type
        Get
            If lvwTypes.SelectedItems.Count = 0 Then
                Return Nothing
            Else
                Return CType(lvwTypes.SelectedItems(0), TypeInfoListViewItem).TypeInfo.Type
            End If
        End Get
    End Property

#Region " EventHandlers "
    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        MyBase.OnLoad(e)

        Dim tilvi As TypeInfoListViewItem

        ' Rows come from the list given to the constructor, and each icon is resolved before its
        ' row is added.
        For Each ti In _types
            tilvi = New TypeInfoListViewItem(ti)
            LoadImageForTypeInfoListViewItem(tilvi)

            lvwTypes.Items.Add(tilvi)
        Next
    End Sub

    Private Sub LoadImageForTypeInfoListViewItem(ByVal tilvi As TypeInfoListViewItem)
        ' Rows sharing an image key load the embedded image only once; later ones reuse the entry
        ' already in the list.
        If Not lvwTypes.SmallImageList.Images.ContainsKey(tilvi.ImageKey) Then
            ' Need to get the image
            ' First, get the appropriate attribute
            Dim fa As FactoryAttribute = AttributeHelper.GetAttribute(Of FactoryAttribute)(tilvi.TypeInfo.Type)

            If fa Is Nothing Then
                tilvi.ImageKey = "Default"
                Return
            End If

            Dim sourceAssembly As System.Reflection.Assembly = tilvi.TypeInfo.Type.Assembly
            ' The resource name is looked up relative to the type's namespace; a missing resource
            ' gives Nothing rather than an error.
            Dim aStream As IO.Stream = sourceAssembly.GetManifestResourceStream(tilvi.TypeInfo.Type, fa.ImageResourceName)

            If aStream Is Nothing Then
                tilvi.ImageKey = "Default"
                Return
            End If

            Try
                Dim img As Image = Image.FromStream(aStream)
                lvwTypes.SmallImageList.Images.Add(tilvi.ImageKey, img)
            Catch ex As Exception
                ' if the image can't be loaded, then use the default
                tilvi.ImageKey = "Default"
                Return
            End Try
        End If
    End Sub

    Private Sub lvwTypes_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwTypes.DoubleClick
        Accept()
    End Sub

    Private Sub btnOk_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOk.Click
        Accept()
    End Sub

    Private Sub Accept()
        ' Without a selection the form stays open; setting DialogResult on the modal form closes
        ' it.
        If lvwTypes.SelectedItems.Count = 0 Then
            MessageBox.Show("You must select an item", "Choose Item", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            Me.DialogResult = DialogResult.OK
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = DialogResult.Cancel
    End Sub
#End Region

End Class
