''' <summary>
''' Shows the program's name and version, read from its assembly. OK closes the box.
''' </summary>
Public Class AboutForm

    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        MyBase.OnLoad(e)

        Dim name As Reflection.AssemblyName = GetType(AboutForm).Assembly.GetName()
        lblName.Text = name.Name
        lblVersion.Text = String.Format("Version {0}", name.Version)
    End Sub
End Class
