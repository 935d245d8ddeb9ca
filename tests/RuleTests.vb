Imports System.IO
Imports FenbeNor

''' <summary>The rules that the jobs rest on.</summary>
Public Class RuleTests
    Inherits PluginTest

    ''' <summary>
    ''' For every location and both Replace settings, two dimensions are drawn and selected and the
    ''' first note is applied; the final assert gives the expected text of each dimension.
    ''' </summary>
    <Fact>
    Public Sub OkWritesTheNoteByPositionAndMode()
        ' Used where dimension 1, drawn with no text of its own, shows its measured value.
        Dim measured = My.Resources.Resource_ReturnAfter2
        ' Dimension 2 is drawn with this text, so when not replacing its result keeps it.
        Dim held = "9" & My.Resources.Resource_ReturnMiddle & "9"
        ' Each tuple holds the location, the text both dimensions get when replacing, then
        ' dimension 1's and dimension 2's text when not; "Default" yields only the note.
        Dim cases = {
            ("BottomRight", My.Resources.Resource_ReturnAfter & "n", measured & My.Resources.Resource_ReturnMiddle & "n", held & My.Resources.Resource_ReturnMiddle2 & "n"),
            ("Right", "n" & My.Resources.Resource_ReturnBefore, "n" & My.Resources.Resource_ReturnMiddle & measured, "n" & My.Resources.Resource_ReturnMiddle2 & held),
            ("TopRight", "n" & My.Resources.Resource_ReturnAfter2, "n" & measured, "n" & held),
            ("Top", My.Resources.Resource_ReturnAfter2 & "n", measured & "n", held & "n"),
            ("Bottom", "n" & My.Resources.Resource_ReturnBefore2, "n" & My.Resources.Resource_Left_Return_Here & measured, "n" & My.Resources.Resource_Left_Return_Here & held),
            ("Left", My.Resources.Resource_Right_Return_Here & "n", measured & My.Resources.Resource_Left_Return_Here & "n", held & My.Resources.Resource_Left_Return_Here & "n"),
            ("Default", "n", "n", "n")}
        ' Each case applies this single note "n", since the form selects index 0.
        WriteNotes("n")
        For Each c In cases
            For Each replacing In {True, False}
                Draw("", held)
                SelectFirst(1, 2)
                RunDimNotes(Sub(f)
                                f.ListBox1.SelectedIndex = 0
                                f.ComboBoxLocation.SelectedItem = c.Item1
                                f.CheckBoxReplace.Checked = replacing
                                f.ButtonOK.PerformClick()
                            End Sub)
                ' Replacing drops each dimension's own text, so both end equal to the tuple's
                ' second item.
                Assert.Equal(If(replacing, {c.Item2, c.Item2}, {c.Item3, c.Item4}), {DimText(1), DimText(2)})
            Next
        Next
    End Sub

    ''' <summary>
    ''' Two runs of six dimensions try to note twelve, but only the first ten take the note.
    ''' </summary>
    <Fact>
    Public Sub TheEleventhDimensionOfASessionStopsTheTrial()
        WriteNotes("n;Top")
        Draw(Enumerable.Repeat("", 12).ToArray())
        ' The first run passes no answers; the second passes one OK for the dialog it raises.
        For Each first In {1, 7}
            SelectFirst(Enumerable.Range(first, 6).ToArray())
            RunDimNotes(Sub(f)
                            f.ListBox1.SelectedIndex = 0
                            f.ButtonOK.PerformClick()
                        End Sub, If(first = 1, {}, {Answer(DialogResult.OK)}))
        Next
        Dim noted = My.Resources.Resource_ReturnAfter2 & "n"
        ' Dimensions 11 and 12 keep the empty text they were drawn with.
        Assert.Equal(Enumerable.Repeat(noted, 10).Concat({"", ""}), Enumerable.Range(1, 12).Select(AddressOf DimText))
    End Sub

    ''' <summary>
    ''' Notes are added through the form, the file's rows are checked, two hand-written rows are
    ''' appended, and the file is reloaded.
    ''' </summary>
    <Fact>
    Public Sub TheNotesFileIsReadBackAsItWasWritten()
        ' Console reads get empty input instead of waiting.
        Console.SetIn(New StringReader(""))
        RunDimNotes(Sub(f)
                        f.ComboBoxLocation.SelectedItem = "Right"
                        f.CheckBoxReplace.Checked = True
                        f.ButtonAdd.PerformClick()
                        ' With questions cleared, the second and third adds each take only an
                        ' entered text.
                        f.CheckBoxQuestions.Checked = False
                        f.ButtonAdd.PerformClick()
                        f.ButtonAdd.PerformClick()
                        f.ButtonOK.PerformClick()
                    End Sub, Enter("asked"), Answer(DialogResult.Yes), Answer(DialogResult.Yes), Enter("unasked"), Enter("5"" wide"))
        Dim notesFile = Folder & My.Resources.Resource_UnslashedNoteFile
        Dim rows = File.ReadAllLines(notesFile)
        ' The first row carries three fields and the others two.
        Assert.Equal({3, 2, 2}, rows.Select(Function(row) row.Split(My.Resources.Resource_Semicolon(0)).Length))
        File.AppendAllLines(notesFile, {My.Resources.Resource_Semicolon & "Top", "bare"})
        Dim frm = RunDimNotes(Nothing)
        Dim d = My.Resources.Resource_Default
        ' The row with an empty note is not loaded, "bare" is, and the embedded quote survives the
        ' round trip.
        Assert.Equal({"asked", "unasked", "5"" wide", "bare"}, frm.ListBox1.Items.Cast(Of String)())
        Assert.Equal({"Right", d, d, d}, frm.sLocationList)
        Assert.Equal({My.Resources.Resource_ReplaceBoth, d, d, d}, frm.sReplaceList)
    End Sub

    <Fact>
    Public Sub Fnv1aHashesUtf16CodeUnits()
        Assert.Equal(&HE40C292CUI, Licensing.Fnv1aHasher.ComputeHash("a"))
        ' Null and empty input fold in no code units, so both return the FNV offset basis.
        Assert.Equal(2166136261UI, Licensing.Fnv1aHasher.ComputeHash(Nothing))
        Assert.Equal(2166136261UI, Licensing.Fnv1aHasher.ComputeHash(""))
        Assert.Equal(&H6C0B6C44UI, Licensing.Fnv1aHasher.ComputeHash("é"))
    End Sub
End Class
