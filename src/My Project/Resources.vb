Namespace My.Resources
    ''' <summary>
    ''' The resource names that frmDimNotes uses, each joined to its string in StringTable.
    ''' </summary>
    Friend Module Resources
        ''' <summary>
        ''' Each property here reads its text from StringTable at every get and keeps nothing
        ''' itself, so each read makes one call into StringTable.
        ''' </summary>
        Friend ReadOnly Property Resource_Licensed As String
            Get
                Return StringTable.StringResources.GetString59()
            End Get
        End Property
        Friend ReadOnly Property Resource_Text As String
            Get
                Return StringTable.StringResources.GetString60()
            End Get
        End Property
        Friend ReadOnly Property Resource_FormLocation As String
            Get
                Return StringTable.StringResources.GetString61()
            End Get
        End Property
        ''' <summary>
        ''' The tests use this one value in three ways: as a NotePath setting, which the dialog
        ''' swaps on opening for the configuration folder joined to Resource_UnslashedNoteFolder,
        ''' and as the stored position and the stored mode of a note whose questions were refused or
        ''' not asked at Add.
        ''' </summary>
        Friend ReadOnly Property Resource_Default As String
            Get
                Return StringTable.StringResources.GetString62()
            End Get
        End Property
        ''' <summary>
        ''' Joined with &amp; straight onto the configuration folder, with nothing between them, to
        ''' give the default notes folder, which the dialog then creates.
        ''' </summary>
        Friend ReadOnly Property Resource_UnslashedNoteFolder As String
            Get
                Return StringTable.StringResources.GetString63()
            End Get
        End Property
        ''' <summary>
        ''' Joined with &amp; straight onto the notes folder to name the notes file, which holds one
        ''' note a line; the tests read and write the file at that path.
        ''' </summary>
        Friend ReadOnly Property Resource_UnslashedNoteFile As String
            Get
                Return StringTable.StringResources.GetString64()
            End Get
        End Property
        ''' <summary>
        ''' Separates the fields of a row in the notes file: text, then position, then replace mode.
        ''' The tests build their rows by putting this in place of each ';'.
        ''' </summary>
        Friend ReadOnly Property Resource_Semicolon As String
            Get
                Return StringTable.StringResources.GetString2()
            End Get
        End Property
        Friend ReadOnly Property Resource_DoubleQuotes As String
            Get
                Return StringTable.StringResources.GetString65()
            End Get
        End Property
        Friend ReadOnly Property Resource_SemicolonQuote As String
            Get
                Return StringTable.StringResources.GetString66()
            End Get
        End Property
        Friend ReadOnly Property Resource_Dimension As String
            Get
                Return StringTable.StringResources.GetString15()
            End Get
        End Property
        ''' <summary>
        ''' Written to the command line when OK asks for the dimensions, as the OK test checks in
        ''' the console output.
        ''' </summary>
        Friend ReadOnly Property Resource_SelectDimensions As String
            Get
                Return StringTable.StringResources.GetString16()
            End Get
        End Property
        Friend ReadOnly Property Resource_MsgBox As String
            Get
                Return StringTable.StringResources.GetString67()
            End Get
        End Property
        Friend ReadOnly Property Resource_ReturnAfter As String
            Get
                Return StringTable.StringResources.GetString68()
            End Get
        End Property
        Friend ReadOnly Property Resource_ReturnBefore As String
            Get
                Return StringTable.StringResources.GetString69()
            End Get
        End Property
        ''' <summary>
        ''' In the OK test, position Top with Replace checked turns each selected dimension's text
        ''' into this text followed by the note, so note n gives this then n.
        ''' </summary>
        Friend ReadOnly Property Resource_ReturnAfter2 As String
            Get
                Return StringTable.StringResources.GetString70()
            End Get
        End Property
        Friend ReadOnly Property Resource_ReturnBefore2 As String
            Get
                Return StringTable.StringResources.GetString71()
            End Get
        End Property
        Friend ReadOnly Property Resource_Right_Return_Here As String
            Get
                Return StringTable.StringResources.GetString72()
            End Get
        End Property
        Friend ReadOnly Property Resource_ReturnMiddle As String
            Get
                Return StringTable.StringResources.GetString73()
            End Get
        End Property
        Friend ReadOnly Property Resource_ReturnMiddle2 As String
            Get
                Return StringTable.StringResources.GetString74()
            End Get
        End Property
        Friend ReadOnly Property Resource_Left_Return_Here As String
            Get
                Return StringTable.StringResources.GetString75()
            End Get
        End Property
        Friend ReadOnly Property Resource_AddNote As String
            Get
                Return StringTable.StringResources.GetString76()
            End Get
        End Property
        Friend ReadOnly Property Resource_TitleAddNote As String
            Get
                Return StringTable.StringResources.GetString77()
            End Get
        End Property
        Friend ReadOnly Property Resource_PositionOfNote1 As String
            Get
                Return StringTable.StringResources.GetString78()
            End Get
        End Property
        Friend ReadOnly Property Resource_PositionOfNote2 As String
            Get
                Return StringTable.StringResources.GetString79()
            End Get
        End Property
        Friend ReadOnly Property Resource_ReplaceNote As String
            Get
                Return StringTable.StringResources.GetString80()
            End Get
        End Property
        Friend ReadOnly Property Resource_OverwriteNote As String
            Get
                Return StringTable.StringResources.GetString81()
            End Get
        End Property
        ''' <summary>
        ''' Stored in sReplaceList for a note added with Replace checked when both questions get
        ''' Yes.
        ''' </summary>
        Friend ReadOnly Property Resource_ReplaceBoth As String
            Get
                Return StringTable.StringResources.GetString82()
            End Get
        End Property
        ''' <summary>
        ''' Stored in sReplaceList at Edit when Replace is unchecked and the questions are answered
        ''' Yes or are not asked.
        ''' </summary>
        Friend ReadOnly Property Resource_ReplaceAppend As String
            Get
                Return StringTable.StringResources.GetString83()
            End Get
        End Property
        Friend ReadOnly Property Resource_SelectNotePath As String
            Get
                Return StringTable.StringResources.GetString84()
            End Get
        End Property
        Friend ReadOnly Property Resource_HTTPJtbcad As String
            Get
                Return StringTable.StringResources.GetString85()
            End Get
        End Property
        ''' <summary>
        ''' A row's mode field is compared with this and with Resource_Append in any letter case. A
        ''' match checks or clears the Replace box, and any other value leaves the box as it was.
        ''' </summary>
        Friend ReadOnly Property Resource_Replace As String
            Get
                Return StringTable.StringResources.GetString86()
            End Get
        End Property
        Friend ReadOnly Property Resource_Append As String
            Get
                Return StringTable.StringResources.GetString87()
            End Get
        End Property
    End Module
End Namespace
