' Starts the application: enables visual styles, creates the plugin manager from the executable
' path, then opens the prepare form.
Imports System.Windows.Forms
Imports System.IO
Imports Transcribe.Engine

Module Main

    <STAThread()> _
    Public Sub Main()
        Application.EnableVisualStyles()
        Application.DoEvents()

        PluginManager.CreateInstance(Application.ExecutablePath)

        TranscribeUIManager.InitialiseInstance()
        TranscribeUIManager.TranscribeUI.ShowPrepare()
    End Sub


End Module
