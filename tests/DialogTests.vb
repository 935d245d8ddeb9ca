Imports System.IO
Imports Autodesk.AutoCAD.EditorInput
Imports FenbeNor

''' <summary>One test for each thing the plug-in does, through the host's load and the DIMNOTES command.</summary>
Public Class DialogTests
    Inherits PluginTest

    <Fact>
    Public Sub LoadZeroesTheCountSetsUpTheLicenceAndWritesTheLoadedMessage()
        ' Set to 7 so that the zero asserted below can only come from the load that Draw runs.
        DimNotes.cnt = 7
        ' Cleared so that the NotNull check proves Initialize made a licence.
        Licensing.Startup.ActiveLicense = Nothing
        ' With no texts, Draw loads the plug-in on an empty drawing, running Initialize again
        ' after the constructor's load.
        Draw()
        Assert.Equal(0, DimNotes.cnt)
        Assert.NotNull(Licensing.Startup.ActiveLicense)
        Assert.Contains(Licensing.Startup.GetAssemblyInfo.ProductName, Output.ToString())
        ' Matches this test's extra Initialize with its Terminate.
        Call New DimNotes().Terminate()
    End Sub

    <Fact>
    Public Sub DimNotesHandsThePickFirstSetToTheDialog()
        ' Entities 1 and 3 become the pick-first set, which DimNotesCommand reads through
        ' SelectImplied before it shows the dialog.
        SelectFirst(1, 3)
        Dim frm = RunDimNotes(Nothing)
        Assert.Equal(PromptStatus.OK, frm.selectionRes.Status)
        Assert.Equal({1, 3}, frm.selectionRes.Value.GetObjectIds().Select(Function(id) id.Number))
        ' With nothing picked, the result has Error status and no set, because
        ' PromptSelectionResult gives OK only for a non-empty list.
        SelectFirst()
        Assert.Equal(PromptStatus.Error, RunDimNotes(Nothing).selectionRes.Status)
    End Sub

    <Fact>
    Public Sub TheDialogOpensWithTheSettingsTheNotesFolderAndTheNoteUsedLast()
        Dim appData = NewFolder()
        ' On Unix, .NET takes the application-data folder from XDG_CONFIG_HOME, so the default
        ' notes folder goes into a fresh folder.
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", appData)
        My.Settings.NotePath = My.Resources.Resource_Default
        My.Settings.NoteLocation = "Top"
        My.Settings.ReplaceLocation = True
        My.Settings.Questions = False
        My.Settings.FormSize = New Drawing.Size(400, 500)
        Dim registerShown As Boolean
        Dim frm = RunDimNotes(Sub(f) registerShown = f.ButtonRegister.Visible)
        ' Cleared before any assert can throw, so a failure does not leave later tests using this
        ' folder.
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", Nothing)
        Assert.Equal(appData & My.Resources.Resource_UnslashedNoteFolder, My.Settings.NotePath)
        Assert.True(Directory.Exists(My.Settings.NotePath))
        ' Each stored setting shows on its control, and the stored FormSize width of 400 becomes
        ' the dialog's width.
        Assert.Equal({"Top", "True", "False", "400"}, {frm.ComboBoxLocation.Text, CStr(frm.CheckBoxReplace.Checked), CStr(frm.CheckBoxQuestions.Checked), CStr(frm.Width)})
        ' Read while the dialog is open: because the licence library answers unlicensed, Register
        ' is shown.
        Assert.True(registerShown)

        My.Settings.NotePath = Folder
        My.Settings.SelectedNote = "b"
        WriteNotes("a", "b")
        ' The list fills from the notes file in file order, and SelectedNote picks the row whose
        ' text is b.
        frm = RunDimNotes(Nothing)
        Assert.Equal({"a", "b"}, frm.ListBox1.Items.Cast(Of String)())
        Assert.Equal("b", frm.ListBox1.SelectedItem)
    End Sub

    ''' <summary>Also the rule: a stored mode counts in any case, and any other value leaves the box as it was.</summary>
    <Fact>
    Public Sub SelectingANoteShowsItsPositionAndReplaceMode()
        ' Rows a, c, b and c are selected in turn. The lower-case Replace in a checks the box (Top
        ' True), the x in c keeps it checked (Right True), the Append in b clears it (Left False),
        ' and the x in c keeps it cleared (Right False).
        WriteNotes("a;Top;" & My.Resources.Resource_Replace.ToLower(), "b;Left;" & My.Resources.Resource_Append.ToLower(), "c;Right;x")
        Dim shown As New List(Of String)
        RunDimNotes(Sub(f)
                        For Each i In {0, 2, 1, 2}
                            f.ListBox1.SelectedIndex = i
                            shown.Add(f.ComboBoxLocation.Text & " " & f.CheckBoxReplace.Checked)
                        Next
                    End Sub)
        Assert.Equal({"Top True", "Right True", "Left False", "Right False"}, shown)
    End Sub

    <Fact>
    Public Sub AddAsksForTheTextAndWithQuestionsWhetherThePositionAndModeAreTheNotes()
        ' The clicks take replies in queue order. The first two each ask for text and both
        ' questions. The third gets empty text, adds nothing and asks nothing. The fourth, with
        ' questions off, asks only for text.
        Dim frm = RunDimNotes(Sub(f)
                                  f.ComboBoxLocation.SelectedItem = "Top"
                                  f.CheckBoxReplace.Checked = True
                                  f.ButtonAdd.PerformClick()
                                  f.ButtonAdd.PerformClick()
                                  f.ButtonAdd.PerformClick()
                                  f.CheckBoxQuestions.Checked = False
                                  f.ButtonAdd.PerformClick()
                              End Sub,
                              Enter("yes"), Answer(DialogResult.Yes), Answer(DialogResult.Yes),
                              Enter("no"), Answer(DialogResult.No), Answer(DialogResult.No),
                              Enter(""), Enter("unasked"))
        Dim d = My.Resources.Resource_Default
        Assert.Equal({"yes", "no", "unasked"}, frm.ListBox1.Items.Cast(Of String)())
        ' Only Yes answers keep the shown position and mode; refused and unasked adds store
        ' Resource_Default for both, even with Top and Replace shown.
        Assert.Equal({"Top", d, d}, frm.sLocationList)
        Assert.Equal({My.Resources.Resource_ReplaceBoth, d, d}, frm.sReplaceList)
    End Sub

    <Fact>
    Public Sub EditAsksTheSameQuestionsAndUnaskedTakesThePositionAndModeShown()
        WriteNotes("a")
        Dim d = My.Resources.Resource_Default
        Dim stored As New List(Of String)
        RunDimNotes(Sub(f)
                        ' The Replace box stays unchecked because the base class saved
                        ' ReplaceLocation False, so an accepted mode is Resource_ReplaceAppend.
                        f.ListBox1.SelectedIndex = 0
                        f.ComboBoxLocation.SelectedItem = "Bottom"
                        For Each questions In {True, True, False, False}
                            f.CheckBoxQuestions.Checked = questions
                            f.ButtonEdit.PerformClick()
                            stored.Add(f.ListBox1.Items(0) & " " & f.sLocationList(0) & " " & (f.sReplaceList(0) = My.Resources.Resource_ReplaceAppend))
                        Next
                    End Sub,
                    Enter("asked"), Answer(DialogResult.Yes), Answer(DialogResult.Yes),
                    Enter("refused"), Answer(DialogResult.No), Answer(DialogResult.No),
                    Enter("unasked"), Enter(""))
        ' Unlike Add, an unasked Edit takes the shown Bottom and append mode. A refused Edit keeps
        ' neither, and empty text at the fourth click leaves the note as it was.
        Assert.Equal({"asked Bottom True", "refused  False", "unasked Bottom True", "unasked Bottom True"}, stored)
    End Sub

    ''' <summary>Also the rule: the note above is selected, the first when the first goes, and the lists stay parallel.</summary>
    <Fact>
    Public Sub DeleteSelectsTheNoteAbove()
        ' Deleting b at index 1 selects a at 0. Deleting d at index 2 selects c at 1. Deleting a
        ' at index 0 leaves c selected at 0. Each time, sLocationList loses the same entry.
        WriteNotes("a;Right", "b;Left", "c;Top", "d;Bottom")
        Dim after As New List(Of String)
        RunDimNotes(Sub(f)
                        For Each i In {1, 2, 0}
                            f.ListBox1.SelectedIndex = i
                            f.ButtonDelete.PerformClick()
                            after.Add(f.ListBox1.SelectedIndex & " " & String.Join(",", f.ListBox1.Items.Cast(Of String)()) & " " & String.Join(",", f.sLocationList))
                        Next
                    End Sub)
        Assert.Equal({"0 a,c,d Right,Top,Bottom", "1 a,c Right,Top", "0 c Top"}, after)
    End Sub

    <Fact>
    Public Sub NotesFolderWritesTheOldFolderThenReadsTheNewOne()
        Dim other = NewFolder()
        File.WriteAllText(other & My.Resources.Resource_UnslashedNoteFile, "there")
        Dim frm As frmDimNotes = Nothing
        ' The notes held, including the added "here", are saved into the old folder before the new
        ' folder's file is read.
        RunDimNotes(Sub(f)
                        frm = f
                        f.CheckBoxQuestions.Checked = False
                        f.ButtonAdd.PerformClick()
                        f.ButtonSettings.PerformClick()
                    End Sub,
                    Enter("here"), Sub(dialog)
                                       frm.FolderBrowserDialog1.SelectedPath = other
                                       dialog.DialogResult = DialogResult.OK
                                   End Sub)
        Assert.Equal(other, My.Settings.NotePath)
        Assert.Equal({"there"}, frm.ListBox1.Items.Cast(Of String)())
        Assert.Contains("here", File.ReadAllText(Folder & My.Resources.Resource_UnslashedNoteFile))
    End Sub

    <Fact>
    Public Sub OkAsksForDimensionsAndWritesTheNoteIntoThemAndSavesTheSettings()
        ' GetSelection reads this line. Entities 1 and 2 are dimensions, but 3 is the LINE the
        ' base class draws, and the DIMENSION filter drops it, so it stays untouched.
        Console.SetIn(New StringReader("1 2 3"))
        RunDimNotes(Sub(f)
                        f.CheckBoxQuestions.Checked = False
                        f.ButtonAdd.PerformClick()
                        f.ListBox1.SelectedIndex = 0
                        f.ComboBoxLocation.SelectedItem = "Top"
                        f.CheckBoxReplace.Checked = True
                        f.ButtonOK.PerformClick()
                    End Sub, Enter("n"))
        Assert.Contains(My.Resources.Resource_SelectDimensions, Output.ToString())
        Assert.Equal({My.Resources.Resource_ReturnAfter2 & "n", My.Resources.Resource_ReturnAfter2 & "n"}, {DimText(1), DimText(2)})
        Assert.Equal("LINE", Drawing.Entities(2).DxfName)
        ' Reload rereads the saved settings, so these checks see what OK saved rather than values
        ' held in memory.
        My.Settings.Reload()
        Assert.Equal({"n", "True", "False"}, {My.Settings.SelectedNote, CStr(My.Settings.ReplaceLocation), CStr(My.Settings.Questions)})
        Assert.True(File.Exists(Folder & My.Resources.Resource_UnslashedNoteFile))
    End Sub

    <Fact>
    Public Sub ReSelectAsksAgainAndOkUsesThatSelection()
        WriteNotes("n;Default")
        ' The pick-first set holds 1, but ButtonSelect asks again and reads 2, so only dimension 2
        ' gets the note and its empty text becomes n.
        SelectFirst(1)
        Console.SetIn(New StringReader("2"))
        RunDimNotes(Sub(f)
                        f.ButtonSelect.PerformClick()
                        f.ListBox1.SelectedIndex = 0
                        f.ButtonOK.PerformClick()
                    End Sub)
        Assert.Equal({"", "n"}, {DimText(1), DimText(2)})
    End Sub

    <Fact>
    Public Sub CancelSavesAndChangesNothing()
        WriteNotes("n;Default")
        Dim notes = File.ReadAllText(Folder & My.Resources.Resource_UnslashedNoteFile)
        SelectFirst(1, 2)
        ' Cancel saves nothing: the Replace change, the deletion and the pick-first dimensions are
        ' all left untouched.
        Dim frm = RunDimNotes(Sub(f)
                                  f.ListBox1.SelectedIndex = 0
                                  f.CheckBoxReplace.Checked = True
                                  f.ButtonDelete.PerformClick()
                                  f.ButtonCancel.PerformClick()
                              End Sub)
        Assert.False(frm.Visible)
        Assert.Equal({"", ""}, {DimText(1), DimText(2)})
        Assert.Equal(notes, File.ReadAllText(Folder & My.Resources.Resource_UnslashedNoteFile))
        My.Settings.Reload()
        Assert.False(My.Settings.ReplaceLocation)
    End Sub

    <Fact>
    Public Sub RegisterStaysWhileTheLicenceLibraryRefusesTheKey()
        Dim shown As Boolean
        ' No replies are queued, so RunDimNotes closes any window the click opens. License answers
        ' every key with its unlicensed value, so the button stays visible.
        RunDimNotes(Sub(f)
                        f.ButtonRegister.PerformClick()
                        shown = f.ButtonRegister.Visible
                    End Sub)
        Assert.True(shown)
    End Sub
End Class
