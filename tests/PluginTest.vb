Imports System.IO
Imports Autodesk.AutoCAD.DatabaseServices
Imports FenbeNor

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Loads the plug-in as the host does, on a drawing and a notes folder of the test's own, runs
''' DIMNOTES and answers the modal windows that the dialog opens, in turn.
''' </summary>
Public MustInherit Class PluginTest
    Protected ReadOnly Folder As String = NewFolder()
    Protected ReadOnly Output As New StringWriter
    Protected Drawing As Database

    Protected Sub New()
        My.Settings.NotePath = Folder
        My.Settings.SelectedNote = ""
        My.Settings.NoteLocation = "Default"
        My.Settings.ReplaceLocation = False
        My.Settings.Questions = True
        My.Settings.Save()
        Console.SetOut(Output)
        Draw("", "", Nothing)
    End Sub

    Protected Shared Function NewFolder() As String
        Return Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName
    End Function

    ''' <summary>Makes a drawing of dimensions with these texts (Nothing: a LINE) and loads the plug-in on it.</summary>
    Protected Sub Draw(ParamArray texts As String())
        Drawing = New Database
        For Each dimensionText In texts
            Drawing.Entities.Add(If(dimensionText Is Nothing, New Entity("LINE"), New Dimension(dimensionText)))
        Next
        HostApplicationServices.WorkingDatabase = Drawing
        Autodesk.AutoCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument = New Autodesk.AutoCAD.ApplicationServices.Document(Drawing)
        Call New DimNotes().Initialize()
    End Sub

    Protected Function DimText(n As Integer) As String
        Return DirectCast(Drawing.Entities(n - 1), Dimension).DimensionText
    End Function

    Protected Sub SelectFirst(ParamArray numbers As Integer())
        Autodesk.AutoCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument.Editor.SetImpliedSelection(numbers.Select(Function(n) New ObjectId(n)).ToArray())
    End Sub

    ''' <summary>Writes the notes file of the test's folder, one row a line, fields split by the semicolon.</summary>
    Protected Sub WriteNotes(ParamArray rows As String())
        File.WriteAllLines(Folder & My.Resources.Resource_UnslashedNoteFile, rows.Select(Function(row) row.Replace(";", My.Resources.Resource_Semicolon)))
    End Sub

    ''' <summary>
    ''' Runs DIMNOTES: act works in the open dialog, which is closed after it if still open. A second
    ''' timer answers the windows that act opens, as a timer doesn't tick inside its own tick.
    ''' </summary>
    Protected Function RunDimNotes(act As Action(Of frmDimNotes), ParamArray replies As Action(Of Form)()) As frmDimNotes
        Dim answers As New Queue(Of Action(Of Form))(replies)
        Dim shown As frmDimNotes = Nothing
        Dim answered As New HashSet(Of Form)
        Dim failure As Exception = Nothing
        Using dialogTimer As New Timer With {.Interval = 50}, answerTimer As New Timer With {.Interval = 50}
            AddHandler dialogTimer.Tick,
                Sub()
                    shown = Application.OpenForms.OfType(Of frmDimNotes)().FirstOrDefault(Function(f) f.Visible)
                    If shown Is Nothing Then Return
                    dialogTimer.Stop()
                    Try
                        If act IsNot Nothing Then act(shown)
                    Catch ex As Exception
                        failure = ex
                    End Try
                    If shown.Visible Then shown.Close()
                End Sub
            AddHandler answerTimer.Tick,
                Sub()
                    For Each f In Application.OpenForms.Cast(Of Form)().ToList()
                        If f.Visible AndAlso TypeOf f IsNot frmDimNotes AndAlso answered.Add(f) Then
                            If answers.Count > 0 Then answers.Dequeue()(f) Else f.Close()
                        End If
                    Next
                End Sub
            dialogTimer.Start()
            answerTimer.Start()
            Call New DimNotes().DimNotesCommand()
        End Using
        If failure IsNot Nothing Then Throw failure
        Assert.Empty(answers)
        Return shown
    End Function

    ''' <summary>Types text into an InputBox and clicks its OK.</summary>
    Protected Shared Function Enter(typed As String) As Action(Of Form)
        Return Sub(f)
                   f.Controls.OfType(Of TextBox)().First().Text = typed
                   f.AcceptButton.PerformClick()
               End Sub
    End Function

    Protected Shared Function Answer(result As DialogResult) As Action(Of Form)
        Return Sub(f) f.DialogResult = result
    End Function
End Class
