' Keeps a user-editable list of dimension notes in a delimited text file and writes a chosen note
' into the text of selected AutoCAD dimensions. Each note in ListBox1 is paired by index with one
' entry in sLocationList and one in sReplaceList. FillList rebuilds all three from the file,
' WriteList saves them back, and the add, edit and delete handlers change them together so the
' indexes stay aligned. ButtonOK saves the list and settings, gets or reuses the dimension
' selection held in selectionRes, then rewrites each dimension's text inside one transaction
' according to the location combo box and the replace check box.
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Runtime
Imports System.IO
Imports Microsoft.VisualBasic.FileIO

Namespace FenbeNor
Public Class frmDimNotes

    ''' <summary>
    ''' Shared by ButtonSelect and ButtonOK. ButtonOK reads its Status without a check, so it must
    ''' hold a result before OK is pressed; being public, it can be set from outside before the form
    ''' is shown.
    ''' </summary>
    Public selectionRes As PromptSelectionResult

    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Entry i holds the location name for note i in ListBox1. Load, add and delete touch this
    ''' list, sReplaceList and the list box together, because WriteList and SelectedIndexChanged
    ''' index all three by the list box position.
    ''' </summary>
    Public sLocationList As New List(Of String)
    ''' <summary>
    ''' Replace mode for each note, at the same index as the note. Resource_Default means no stored
    ''' mode, and WriteList then leaves out the third field.
    ''' </summary>
    Public sReplaceList As New List(Of String)

    'On Create load in list of notes.
    Private Sub frmDimNotes_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The register button stays visible only while the license query does not return the
        ' licensed marker.
        ButtonRegister.Visible = Not Licensing.Startup.ActiveLicense.Licensed(False, False, False) = My.Resources.Resource_Licensed
        ' Binds a form property to a user setting, both named through resources, so the value is
        ' kept with My.Settings.
        Me.DataBindings.Add(New Binding(My.Resources.Resource_Text, My.MySettings.Default, My.Resources.Resource_FormLocation))

        ' When NotePath still holds the default marker, a notes folder under the roaming
        ' application data folder is created and stored as the path. CreateDirectory does nothing
        ' if the folder already exists.
        If My.Settings.NotePath = My.Resources.Resource_Default Then
            Dim sTemp As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & My.Resources.Resource_UnslashedNoteFolder
            Directory.CreateDirectory(sTemp)
            My.Settings.NotePath = sTemp
        End If
        ' Runs after NotePath is settled, because FillList builds the file name from it.
        FillList()

        Try
            ' Restores the note picked last time. A match raises SelectedIndexChanged, which loads
            ' that note's location and replace mode.
            If My.Settings.SelectedNote <> My.Resources.Resource_Default Then
                ListBox1.SelectedItem = My.Settings.SelectedNote
            End If
        Catch ex As Autodesk.AutoCAD.Runtime.Exception

        End Try

    End Sub

    'Read list of notes in form.
    Private Sub FillList()
        ' A missing file leaves the list box and both lists as they were. Otherwise each line is
        ' split into delimited fields, with quoted fields allowed because the parser accepts them
        ' by default. Field 0 is the note, field 1 the location and field 2 the replace mode, and
        ' Resource_Default fills any absent field.
        Try
            If File.Exists(My.Settings.NotePath + My.Resources.Resource_UnslashedNoteFile) Then


                Using FileParser As New TextFieldParser(My.Settings.NotePath + My.Resources.Resource_UnslashedNoteFile)
                    FileParser.TextFieldType = FieldType.Delimited
                    FileParser.SetDelimiters(My.Resources.Resource_Semicolon)
                    ' Clearing happens only after the file is open, and every kept row adds to all
                    ' three lists or to none, so they stay the same length.
                    ListBox1.Items.Clear()
                    sLocationList.Clear()
                    sReplaceList.Clear()
                    Dim currentrow As String()
                    'Loop through lines
                    While Not FileParser.EndOfData
                        Try
                            ' The parser raises MalformedLineException for a line it cannot split,
                            ' and that line is skipped while reading continues.
                            currentrow = FileParser.ReadFields()

                            ' A row whose note equals Resource_Default is dropped. For example, a
                            ' row with two fields keeps its note and location and gets
                            ' Resource_Default as its replace mode.
                            If currentrow(0) <> My.Resources.Resource_Default Then

                                ListBox1.Items.Add(currentrow(0))

                                If currentrow.Length > 1 Then
                                    sLocationList.Add(currentrow(1))
                                Else
                                    sLocationList.Add(My.Resources.Resource_Default)
                                End If
                                If currentrow.Length > 2 Then
                                    sReplaceList.Add(currentrow(2))
                                Else
                                    sReplaceList.Add(My.Resources.Resource_Default)
                                End If
                            End If

                        Catch ex As MalformedLineException

                        End Try
                    End While

                End Using
            End If

        Catch ex As Autodesk.AutoCAD.Runtime.Exception

        End Try
    End Sub

    'Write list of notes out to file.
    Private Sub WriteList()

        ' Overwrites the note file, since append is False, with one line per list box item. The
        ' note is wrapped in Resource_DoubleQuotes with inner quotes doubled, the escape that the
        ' quote-aware parser in FillList reads back as a single quote.
        Using writer As New StreamWriter(My.Settings.NotePath + My.Resources.Resource_UnslashedNoteFile, False)
            ' Walks the parallel lists in step with the For Each over the list box items.
            Dim iCnt As Integer = 0
            Dim writeline As String
            For Each item As String In ListBox1.Items
                writeline = My.Resources.Resource_DoubleQuotes + item.Replace(My.Resources.Resource_DoubleQuotes, My.Resources.Resource_DoubleQuotes + My.Resources.Resource_DoubleQuotes) + My.Resources.Resource_DoubleQuotes
                writeline = writeline + My.Resources.Resource_SemicolonQuote + sLocationList(iCnt) + My.Resources.Resource_DoubleQuotes

                ' A mode equal to Resource_Default is left out, so the line has two fields and
                ' FillList restores Resource_Default for it.
                If sReplaceList(iCnt) <> My.Resources.Resource_Default Then
                    writeline = writeline + My.Resources.Resource_SemicolonQuote + sReplaceList(iCnt) + My.Resources.Resource_DoubleQuotes
                End If
                writer.WriteLine(writeline)
                iCnt = iCnt + 1
            Next
            writer.Close()
        End Using
    End Sub

    'Apply note to the selected dimensions
    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click

        Dim sText As String = CStr(ListBox1.SelectedItem)

        Dim doc As Document = Autodesk.AutoCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument
        Dim ed As Editor = doc.Editor
        Dim db As Database = HostApplicationServices.WorkingDatabase

        Try
            ' The remembered note, the note file and the settings are written before any drawing
            ' change, so they persist even if the dimension edit fails or the prompt is cancelled.
            My.Settings.SelectedNote = CStr(ListBox1.SelectedItem)
            WriteList()

            My.Settings.Save()

            'Change existing selection to only select dimensions.
            If selectionRes.Status = PromptStatus.Error Then
                Dim dims(0) As TypedValue
                dims(0) = New TypedValue(DxfCode.Start, My.Resources.Resource_Dimension)
                Dim selFilter As New SelectionFilter(dims)
                Dim selOpts As New PromptSelectionOptions
                selOpts.MessageForAdding = My.Resources.Resource_SelectDimensions
                selectionRes = ed.GetSelection(selOpts, selFilter)
            Else
                'If selection already exists make sure none of these items are dimensions.
                Try
                    ' Otherwise the held selection is reused, and the editor's implied selection
                    ' is replaced with a one-element ObjectId array. Any AutoCAD error from that
                    ' call is ignored.
                    Dim tmpObjIds(0) As ObjectId
                    ed.SetImpliedSelection(tmpObjIds)
                Catch ex As Autodesk.AutoCAD.Runtime.Exception
                End Try
            End If

            'If there is a selection then change notes.
            If selectionRes.Status = PromptStatus.OK Then
                ' One transaction covers every dimension, so the edits are committed together or,
                ' on an AutoCAD exception, aborted together.
                Dim tr As Transaction = doc.TransactionManager.StartTransaction()
                Try
                    For Each objId As ObjectId In selectionRes.Value.GetObjectIds()
                        ' The entity is opened for write before its type is known, and the
                        ' Dimension test below guards the cast.
                        Dim ent As Entity = CType(tr.GetObject(objId, OpenMode.ForWrite), Entity)
                        If TypeOf ent Is Dimension Then
                            ' DimNotes.cnt is not reset here. Once it passes 10 and the license
                            ' check does not return the licensed marker, a message is shown and
                            ' the loop stops, while earlier edits are still committed. Example:
                            ' with cnt at 9 and three dimensions selected, the first raises it to
                            ' 10 and is edited, and the second raises it to 11 and stops the loop.
                            DimNotes.cnt = DimNotes.cnt + 1

                            If DimNotes.cnt > 10 AndAlso Licensing.Startup.ActiveLicense.Licensed(False, False, True) <> My.Resources.Resource_Licensed Then
                                MsgBox(My.Resources.Resource_MsgBox)
                                Exit For
                            End If
                            Dim dim1 As Dimension = ent
                            ' Picking the default note sets the override to Resource_Default,
                            ' whatever the location or mode.
                            If sText = My.Resources.Resource_Default Then
                                dim1.DimensionText = My.Resources.Resource_Default
                            Else
                                ' In replace mode the existing override is discarded and rebuilt
                                ' from sText and a resource fragment chosen by the location name.
                                ' A location name that matches no case leaves the text unchanged.
                                If CheckBoxReplace.Checked Then
                                    Select Case ComboBoxLocation.Text
                                        Case "BottomRight"
                                            dim1.DimensionText = My.Resources.Resource_ReturnAfter & sText
                                        Case "Right"
                                            dim1.DimensionText = sText & My.Resources.Resource_ReturnBefore
                                        Case "TopRight"
                                            dim1.DimensionText = sText & My.Resources.Resource_ReturnAfter2
                                        Case "Top"
                                            dim1.DimensionText = My.Resources.Resource_ReturnAfter2 & sText
                                        Case "Bottom"
                                            dim1.DimensionText = sText & My.Resources.Resource_ReturnBefore2
                                        Case "Left"
                                            dim1.DimensionText = My.Resources.Resource_Right_Return_Here & sText
                                        Case "Default"
                                            dim1.DimensionText = sText
                                    End Select
                                Else
                                    ' Append mode keeps the current override. An override equal to
                                    ' Resource_Default is first replaced with
                                    ' Resource_ReturnAfter2, so the note is joined to a
                                    ' non-default text.
                                    If dim1.DimensionText = My.Resources.Resource_Default Then dim1.DimensionText = My.Resources.Resource_ReturnAfter2
                                    Select Case ComboBoxLocation.Text
                                        Case "BottomRight"
                                            ' When the text already contains
                                            ' Resource_ReturnMiddle, Resource_ReturnMiddle2 is
                                            ' used as the joiner instead.
                                            If dim1.DimensionText.Contains(My.Resources.Resource_ReturnMiddle) Then
                                                dim1.DimensionText = dim1.DimensionText + My.Resources.Resource_ReturnMiddle2 & sText
                                            Else
                                                dim1.DimensionText = dim1.DimensionText & My.Resources.Resource_ReturnMiddle & sText
                                            End If
                                        Case "Right"
                                            If dim1.DimensionText.Contains(My.Resources.Resource_ReturnMiddle) Then
                                                dim1.DimensionText = sText & My.Resources.Resource_ReturnMiddle2 & dim1.DimensionText
                                            Else
                                                dim1.DimensionText = sText & My.Resources.Resource_ReturnMiddle & dim1.DimensionText
                                            End If
                                        ' TopRight and Top join with no separator, putting the
                                        ' note directly before or after the current text.
                                        Case "TopRight"
                                            dim1.DimensionText = sText & dim1.DimensionText
                                        Case "Top"
                                            dim1.DimensionText = dim1.DimensionText & sText
                                        Case "Bottom"
                                            dim1.DimensionText = sText & My.Resources.Resource_Left_Return_Here & dim1.DimensionText
                                        Case "Left"
                                            dim1.DimensionText = dim1.DimensionText & My.Resources.Resource_Left_Return_Here & sText
                                        Case "Default"
                                            dim1.DimensionText = sText
                                    End Select

                                End If
                            End If
                        End If
                        ent.Dispose()
                    Next
                    tr.Commit()
                Catch ex As Autodesk.AutoCAD.Runtime.Exception
                    ' Abort undoes every dimension change made by this click, and the message goes
                    ' to the command line.
                    ed.WriteMessage(ex.Message)
                    tr.Abort()
                Finally
                    tr.Dispose()
                End Try
            End If
        Catch ex As Autodesk.AutoCAD.Runtime.Exception
            ed.WriteMessage(ex.Message)
        End Try
        ' The form closes whether or not anything was changed.
        Me.Close()

    End Sub

    'Add note
    Private Sub ButtonAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonAdd.Click
        Try
            ' An input equal to Resource_Default adds nothing. Each accepted note adds exactly one
            ' entry to the list box and one to each parallel list, whatever the answers, so the
            ' indexes stay aligned.
            Dim sTemp As String = InputBox(My.Resources.Resource_AddNote, My.Resources.Resource_TitleAddNote, My.Resources.Resource_Default)
            If sTemp <> My.Resources.Resource_Default Then
                ListBox1.Items.Add(sTemp)

                ' With questions on, the user confirms storing the current location. With
                ' questions off, or on No, Resource_Default is stored.
                If CheckBoxQuestions.Checked Then
                    Dim sMessa As String
                    sMessa = My.Resources.Resource_PositionOfNote1 + ComboBoxLocation.Text + My.Resources.Resource_PositionOfNote2
                    If MessageBox.Show(sMessa, My.Resources.Resource_TitleAddNote, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                        sLocationList.Add(ComboBoxLocation.Text)
                    Else
                        sLocationList.Add(My.Resources.Resource_Default)
                    End If
                Else
                    sLocationList.Add(My.Resources.Resource_Default)
                End If

                Dim sMessb As String
                If CheckBoxReplace.Checked Then
                    sMessb = My.Resources.Resource_ReplaceNote
                Else
                    sMessb = My.Resources.Resource_OverwriteNote
                End If

                ' A Yes stores the mode that matches the replace check box: Resource_ReplaceBoth
                ' when it is checked, Resource_ReplaceAppend when it is not. Without questions,
                ' Resource_Default is stored.
                If CheckBoxQuestions.Checked Then
                    If MessageBox.Show(sMessb, My.Resources.Resource_TitleAddNote, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                        If CheckBoxReplace.Checked Then
                            sReplaceList.Add(My.Resources.Resource_ReplaceBoth)
                        Else
                            sReplaceList.Add(My.Resources.Resource_ReplaceAppend)
                        End If
                    Else
                        sReplaceList.Add(My.Resources.Resource_Default)
                    End If
                Else
                    sReplaceList.Add(My.Resources.Resource_Default)
                End If

            End If
        Catch ex As Autodesk.AutoCAD.Runtime.Exception

        End Try
    End Sub

    'Delete note
    Private Sub ButtonDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonDelete.Click
        ' Removes the same index from all three lists. The two parallel lists go first, because
        ' removing the list box item changes SelectedIndex.
        If ListBox1.SelectedIndex <> -1 Then
            Dim i As Integer = ListBox1.SelectedIndex
            Try

                sLocationList.RemoveAt(ListBox1.SelectedIndex)
                sReplaceList.RemoveAt(ListBox1.SelectedIndex)
                ListBox1.Items.RemoveAt(ListBox1.SelectedIndex)
            Catch ex As Autodesk.AutoCAD.Runtime.Exception

            End Try
            ' Selection moves to the item before the deleted one, or to the new first item when
            ' the first was deleted. Example: deleting index 3 selects 2, and deleting index 0
            ' selects 0.
            If i = 0 Then
                i = 1
            End If
            If ListBox1.Items.Count > 0 Then
                ListBox1.SelectedIndex = i - 1

            End If
        End If
    End Sub

    'Edit Note
    Private Sub ButtonEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonEdit.Click
        If ListBox1.SelectedIndex <> -1 Then
            Try
                ' The input box opens with the current note as its default text. An answer equal
                ' to Resource_Default leaves the note and its stored values unchanged.
                Dim sTemp As String = InputBox(My.Resources.Resource_AddNote, My.Resources.Resource_TitleAddNote, CStr(ListBox1.SelectedItem))
                If sTemp <> My.Resources.Resource_Default Then
                    If CheckBoxQuestions.Checked Then
                        If MessageBox.Show(My.Resources.Resource_PositionOfNote1 + ComboBoxLocation.Text + My.Resources.Resource_PositionOfNote2, My.Resources.Resource_TitleAddNote, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                            sLocationList(ListBox1.SelectedIndex) = ComboBoxLocation.Text
                        Else
                            sLocationList(ListBox1.SelectedIndex) = My.Resources.Resource_Default
                        End If
                    Else
                        ' Without questions the current location is stored directly, unlike
                        ' ButtonAdd, which stores Resource_Default in that case.
                        sLocationList(ListBox1.SelectedIndex) = ComboBoxLocation.Text
                    End If

                    Dim sMessb As String
                    If CheckBoxReplace.Checked Then
                        sMessb = My.Resources.Resource_ReplaceNote
                    Else
                        sMessb = My.Resources.Resource_OverwriteNote
                    End If

                    If CheckBoxQuestions.Checked Then
                        If MessageBox.Show(sMessb, My.Resources.Resource_TitleAddNote, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                            If CheckBoxReplace.Checked Then
                                sReplaceList(ListBox1.SelectedIndex) = My.Resources.Resource_ReplaceBoth
                            Else
                                sReplaceList(ListBox1.SelectedIndex) = My.Resources.Resource_ReplaceAppend
                            End If
                        Else
                            sReplaceList(ListBox1.SelectedIndex) = My.Resources.Resource_Default
                        End If
                    Else
                        ' Without questions the replace mode always follows the check box.
                        If CheckBoxReplace.Checked Then
                            sReplaceList(ListBox1.SelectedIndex) = My.Resources.Resource_ReplaceBoth
                        Else
                            sReplaceList(ListBox1.SelectedIndex) = My.Resources.Resource_ReplaceAppend
                        End If
                    End If
                    ' The item text is replaced last, after both parallel lists were updated at
                    ' the same index.
                    ListBox1.Items(ListBox1.SelectedIndex) = sTemp
                End If

            Catch ex As Autodesk.AutoCAD.Runtime.Exception

            End Try
        End If
    End Sub

    'Select dimensions again in case they were changed
    Private Sub ButtonSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSelect.Click

        ' Prompts for a fresh dimension selection and keeps it in selectionRes for ButtonOK. A
        ' cancelled prompt leaves a status that is neither Error nor OK, so ButtonOK then edits
        ' nothing and does not prompt again.
        Dim ed As Editor = Autodesk.AutoCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument.Editor
        Dim dims(0) As TypedValue
        dims(0) = New TypedValue(DxfCode.Start, My.Resources.Resource_Dimension)
        Dim selFilter As New SelectionFilter(dims)
        Dim selOpts As New PromptSelectionOptions
        selOpts.MessageForAdding = My.Resources.Resource_SelectDimensions
        selectionRes = ed.GetSelection(selOpts, selFilter)
    End Sub

    Private Sub ButtonSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSettings.Click
        ' The current list is saved to the old folder before NotePath changes, then reloaded from
        ' the new folder. If the new folder has no note file, FillList leaves the current list in
        ' place, and it is written there at the next save.
        FolderBrowserDialog1.SelectedPath = My.Settings.NotePath
        FolderBrowserDialog1.Description = My.Resources.Resource_SelectNotePath

        Dim result As DialogResult = FolderBrowserDialog1.ShowDialog()

        If result = DialogResult.OK Then
            WriteList()
            My.Settings.NotePath = FolderBrowserDialog1.SelectedPath
            FillList()
        End If
    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        ' Opens the web address held in a resource through the shell's default handler.
        System.Diagnostics.Process.Start(My.Resources.Resource_HTTPJtbcad)
    End Sub


    Private Sub ButtonRegister_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonRegister.Click

        ' Asks the license component for an activation key, passing the form's window handle. The
        ' register button is hidden once the component reports the licensed marker.
        If Licensing.Startup.ActiveLicense.EnterActivationKey(My.Resources.Resource_Default, CLng(Me.Handle)) = My.Resources.Resource_Licensed Then
            ButtonRegister.Visible = False
        End If

    End Sub

    Private Sub ListBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox1.SelectedIndexChanged
        If ListBox1.SelectedIndex <> -1 Then
            ' Syncs the location combo box and the replace check box with the selected note's
            ' stored values. A mode that matches neither Resource_Replace nor Resource_Append
            ' after upper-casing leaves the check box as it is.
            ComboBoxLocation.SelectedItem = sLocationList(ListBox1.SelectedIndex)
            If sReplaceList(ListBox1.SelectedIndex).ToUpper = My.Resources.Resource_Replace Then
                CheckBoxReplace.Checked = True
            ElseIf sReplaceList(ListBox1.SelectedIndex).ToUpper = My.Resources.Resource_Append Then
                CheckBoxReplace.Checked = False
            End If
        End If
    End Sub


End Class
End Namespace
