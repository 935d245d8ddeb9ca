' Stand-in for the CAD host program: started as `acad.exe PLUGIN.dll DRAWING.txt`, it loads the
' plug-in the way the host does and runs its typed commands at a `Command:` prompt. The drawing is
' a text file, one entity a line: its DXF name, and for a DIMENSION a tab and its text.
Imports System.IO
Imports System.Reflection
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Runtime

Module Host
    <STAThread>
    Sub Main(args As String())
        Dim db As New Database
        For Each line In File.ReadAllLines(args(1))
            Dim fields = line.Split({ControlChars.Tab}, 2)
            If fields(0) = "DIMENSION" Then
                db.Entities.Add(New Dimension(If(fields.Length > 1, fields(1), "")))
            Else
                db.Entities.Add(New Entity(fields(0)))
            End If
        Next
        HostApplicationServices.WorkingDatabase = db
        Dim doc As New Document(db)
        Application.DocumentManager.MdiActiveDocument = doc

        Dim plugin = Assembly.LoadFrom(args(0))
        ' A plug-in without the ExtensionApplication attribute fails here because
        ' GetCustomAttribute gives Nothing. AutoCAD still loads such an assembly and registers its
        ' commands.
        Dim extension = DirectCast(Activator.CreateInstance(plugin.GetCustomAttribute(Of ExtensionApplicationAttribute)().Type), IExtensionApplication)
        extension.Initialize()
        Dim commands As New Dictionary(Of String, Action)(StringComparer.OrdinalIgnoreCase)
        For Each commandClass In plugin.GetCustomAttributes(Of CommandClassAttribute)()
            Dim instance = Activator.CreateInstance(commandClass.Type)
            For Each method In commandClass.Type.GetMethods()
                Dim command = method.GetCustomAttribute(Of CommandMethodAttribute)()
                If command IsNot Nothing Then commands(command.GlobalName) = Sub() method.Invoke(instance, Nothing)
            Next
        Next

        Do
            Console.Write(vbLf & "Command: ")
            Dim name = Console.ReadLine()?.Trim()
            If name Is Nothing OrElse name.ToUpperInvariant() = "QUIT" Then Exit Do
            If name.ToUpperInvariant() = "SELECT" Then
                Dim picked = doc.Editor.GetSelection(New PromptSelectionOptions With {.MessageForAdding = "Select objects: "}, New SelectionFilter({}))
                doc.Editor.SetImpliedSelection(If(picked.Value?.GetObjectIds(), {}))
            ElseIf commands.ContainsKey(name) Then
                commands(name)()
            ElseIf name <> "" Then
                Console.Write("Unknown command """ & name & """.")
            End If
        Loop

        extension.Terminate()
        Console.WriteLine()
        For n = 1 To db.Entities.Count
            Dim dimension = TryCast(db.Entities(n - 1), Dimension)
            Console.WriteLine(n & " " & db.Entities(n - 1).DxfName & If(dimension Is Nothing, "", ControlChars.Tab & dimension.DimensionText))
        Next
    End Sub
End Module
