Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.Runtime

<Assembly: ExtensionApplication(GetType(FenbeNor.DimNotes))>
<Assembly: CommandClass(GetType(FenbeNor.DimNotes))>

Namespace FenbeNor
''' <summary>
''' The plug-in's start: the host creates it on load and runs its DIMNOTES command.
''' </summary>
Public Class DimNotes
    Implements IExtensionApplication

    ''' <summary>The dimensions noted this session, counted against the trial.</summary>
    Public Shared cnt As Integer

    Public Sub Initialize() Implements IExtensionApplication.Initialize
        Licensing.Startup.Initialize()
    End Sub

    Public Sub Terminate() Implements IExtensionApplication.Terminate
        Licensing.Startup.Shutdown()
    End Sub

    'Open the dialog with what was selected before the command.
    <CommandMethod("DimNotes", CommandFlags.UsePickSet)>
    Public Sub DimNotesCommand()
        Dim frm As New frmDimNotes
        frm.selectionRes = Application.DocumentManager.MdiActiveDocument.Editor.SelectImplied()
        Application.ShowModalDialog(frm)
    End Sub

End Class
End Namespace
