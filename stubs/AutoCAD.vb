' Stand-in for the CAD host's API (the host can't be had here): only the members that the
' plug-in and the stand-in host call. The drawing is a list of entities; entity n has ObjectId n.

Namespace Autodesk.AutoCAD.ApplicationServices
    Public NotInheritable Class Application
        ''' <summary>
        ''' This is Nothing until something sets it, unlike AutoCAD, whose AcadApplication is
        ''' read-only and gives the running application's COM object.
        ''' </summary>
        Public Shared Property AcadApplication As Object
        Public Shared ReadOnly Property DocumentManager As New DocumentCollection

        Public Shared Function ShowModalDialog(form As Form) As DialogResult
            Return form.ShowDialog()
        End Function
    End Class

    Namespace Core
        Public NotInheritable Class Application
            Public Shared ReadOnly Property DocumentManager As DocumentCollection
                Get
                    Return ApplicationServices.Application.DocumentManager
                End Get
            End Property
        End Class
    End Namespace

    Public Class DocumentCollection
        Public Property MdiActiveDocument As Document
    End Class

    Public Class Document
        Public ReadOnly Property Editor As EditorInput.Editor
        Public ReadOnly Property TransactionManager As DatabaseServices.TransactionManager

        Public Sub New(db As DatabaseServices.Database)
            Editor = New EditorInput.Editor(db)
            TransactionManager = New DatabaseServices.TransactionManager(db)
        End Sub
    End Class
End Namespace

Namespace Autodesk.AutoCAD.DatabaseServices
    Public NotInheritable Class HostApplicationServices
        Public Shared Property WorkingDatabase As Database
    End Class

    Public Class Database
        Public ReadOnly Property Entities As New List(Of Entity)

        Public Function GetEntity(id As ObjectId) As Entity
            Return Entities(id.Number - 1)
        End Function
    End Class

    Public Class TransactionManager
        Private ReadOnly db As Database

        Public Sub New(db As Database)
            Me.db = db
        End Sub

        Public Function StartTransaction() As Transaction
            Return New Transaction(db)
        End Function
    End Class

    ''' <summary>Hands out the drawing's own entities; Abort, or Dispose before Commit, puts back the dimension texts.</summary>
    Public Class Transaction
        Implements IDisposable

        Private ReadOnly db As Database
        Private ReadOnly oldTexts As New Dictionary(Of Dimension, String)

        Public Sub New(db As Database)
            Me.db = db
        End Sub

        ''' <summary>
        ''' The open mode is ignored and every entity can be changed, unlike AutoCAD, which throws
        ''' when an object opened ForRead is modified.
        ''' </summary>
        Public Function GetObject(id As ObjectId, mode As OpenMode) As Entity
            Dim ent As Entity = db.GetEntity(id)
            Dim dimension = TryCast(ent, Dimension)
            If dimension IsNot Nothing AndAlso Not oldTexts.ContainsKey(dimension) Then oldTexts(dimension) = dimension.DimensionText
            Return ent
        End Function

        Public Sub Commit()
            oldTexts.Clear()
        End Sub

        ''' <summary>
        ''' Only dimension texts are put back, unlike AutoCAD, whose abort undoes every change to
        ''' any object opened in the transaction.
        ''' </summary>
        Public Sub Abort()
            For Each pair In oldTexts
                pair.Key.DimensionText = pair.Value
            Next
            oldTexts.Clear()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Abort()
        End Sub
    End Class

    Public Structure ObjectId
        Public ReadOnly Number As Integer

        Public Sub New(number As Integer)
            Me.Number = number
        End Sub

        Public ReadOnly Property IsNull As Boolean
            Get
                Return Number = 0
            End Get
        End Property
    End Structure

    Public Enum OpenMode
        ForWrite
    End Enum

    Public Class Entity
        Implements IDisposable

        Public ReadOnly Property DxfName As String

        Public Sub New(dxfName As String)
            Me.DxfName = dxfName
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    Public Class Dimension
        Inherits Entity

        Public Property DimensionText As String

        Public Sub New(text As String)
            MyBase.New("DIMENSION")
            DimensionText = text
        End Sub
    End Class

    Public Enum DxfCode
        Start = 0
    End Enum

    Public Structure TypedValue
        Public ReadOnly TypeCode As DxfCode
        Public ReadOnly Value As Object

        Public Sub New(typeCode As DxfCode, value As Object)
            Me.TypeCode = typeCode
            Me.Value = value
        End Sub
    End Structure
End Namespace

Namespace Autodesk.AutoCAD.EditorInput
    ''' <summary>Asks for entity numbers on the console and keeps the pick-first set.</summary>
    Public Class Editor
        Private ReadOnly db As DatabaseServices.Database
        Private pickFirst As New List(Of DatabaseServices.ObjectId)

        Public Sub New(db As DatabaseServices.Database)
            Me.db = db
        End Sub

        Public Sub WriteMessage(message As String)
            Console.Write(message)
        End Sub

        ''' <summary>Reads entity numbers from one console line and keeps those the filter takes.</summary>
        Public Function GetSelection(options As PromptSelectionOptions, filter As SelectionFilter) As PromptSelectionResult
            WriteMessage(options.MessageForAdding)
            Dim ids As New List(Of DatabaseServices.ObjectId)
            For Each word In If(Console.ReadLine(), "").Split({" "c, ","c}, StringSplitOptions.RemoveEmptyEntries)
                Dim n As Integer
                If Integer.TryParse(word, n) AndAlso n >= 1 AndAlso n <= db.Entities.Count AndAlso filter.Takes(db.Entities(n - 1)) Then
                    ids.Add(New DatabaseServices.ObjectId(n))
                End If
            Next
            Return New PromptSelectionResult(ids)
        End Function

        Public Function SelectImplied() As PromptSelectionResult
            Return New PromptSelectionResult(pickFirst)
        End Function

        Public Sub SetImpliedSelection(ids As DatabaseServices.ObjectId())
            pickFirst = ids.Where(Function(id) Not id.IsNull).ToList()
        End Sub
    End Class

    Public Class PromptSelectionOptions
        Public Property MessageForAdding As String
    End Class

    Public Class SelectionFilter
        Private ReadOnly values As DatabaseServices.TypedValue()

        Public Sub New(values As DatabaseServices.TypedValue())
            Me.values = values
        End Sub

        ''' <summary>
        ''' Only DXF code 0 entries are checked, by exact name ignoring case, and every other code
        ''' passes. AutoCAD applies every code and accepts comma lists and wildcards in a type name.
        ''' </summary>
        Friend Function Takes(ent As DatabaseServices.Entity) As Boolean
            Return values.All(Function(v) v.TypeCode <> DatabaseServices.DxfCode.Start OrElse
                                  String.Equals(CStr(v.Value), ent.DxfName, StringComparison.OrdinalIgnoreCase))
        End Function
    End Class

    Public Enum PromptStatus
        [Error] = -5001
        OK = 5100
    End Enum

    Public Class PromptSelectionResult
        Public ReadOnly Property Status As PromptStatus
        Public ReadOnly Property Value As SelectionSet

        Public Sub New(ids As List(Of DatabaseServices.ObjectId))
            Status = If(ids.Count > 0, PromptStatus.OK, PromptStatus.Error)
            If ids.Count > 0 Then Value = New SelectionSet(ids.ToArray())
        End Sub
    End Class

    Public Class SelectionSet
        Private ReadOnly ids As DatabaseServices.ObjectId()

        Public Sub New(ids As DatabaseServices.ObjectId())
            Me.ids = ids
        End Sub

        Public Function GetObjectIds() As DatabaseServices.ObjectId()
            Return ids
        End Function
    End Class
End Namespace

Namespace Autodesk.AutoCAD.Runtime
    Public Class Exception
        Inherits System.Exception
    End Class

    Public Interface IExtensionApplication
        Sub Initialize()
        Sub Terminate()
    End Interface

    <AttributeUsage(AttributeTargets.Assembly)>
    Public NotInheritable Class ExtensionApplicationAttribute
        Inherits Attribute

        Public ReadOnly Property Type As Type

        Public Sub New(type As Type)
            Me.Type = type
        End Sub
    End Class

    <AttributeUsage(AttributeTargets.Assembly)>
    Public NotInheritable Class CommandClassAttribute
        Inherits Attribute

        Public ReadOnly Property Type As Type

        Public Sub New(type As Type)
            Me.Type = type
        End Sub
    End Class

    <Flags>
    Public Enum CommandFlags
        UsePickSet = 2
    End Enum

    <AttributeUsage(AttributeTargets.Method)>
    Public NotInheritable Class CommandMethodAttribute
        Inherits Attribute

        Public ReadOnly Property GlobalName As String
        Public ReadOnly Property Flags As CommandFlags

        Public Sub New(globalName As String, flags As CommandFlags)
            Me.GlobalName = globalName
            Me.Flags = flags
        End Sub
    End Class
End Namespace
