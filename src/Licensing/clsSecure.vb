' Runs the plug-in's start-up sequence. Initialize zeroes a counter, builds the shared
' ActiveLicense from a LicenseOptions block, then prints a load message to the active drawing.
' Several option values and all of the message text come from StringResources, so the first call
' here also runs that class's one-time byte transform. Fnv1aHasher is a separate 32-bit FNV-1a
' string hash.
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.Geometry
Imports Autodesk.AutoCAD.EditorInput
Imports FENROTOR_World

Namespace Licensing

Friend Class Startup
    Public Shared ActiveLicense As FENROTOR_World.License

    Public Const ProductKey As String = "YOUR-PRODUCT-KEY"

    ''' <summary>
    ''' The load message comes last, after SetupLicense has assigned ActiveLicense.
    ''' </summary>
    Friend Shared Sub Initialize()
        FenbeNor.DimNotes.cnt = 0

        SetupLicense()

        ShowLoadedMessage()
    End Sub

    ''' <summary>
    ''' Limited-use trial mode with a limit of 30; the third string goes to NewLicense separately
    ''' from the options object.
    ''' </summary>
    Private Shared Sub SetupLicense()
        'License Validation Options
        ActiveLicense = FENROTOR_World.License.NewLicense(New FENROTOR_World.LicenseOptions With {
            .AppPath = My.Application.Info.DirectoryPath,
            .iCode = StringTable.StringResources.GetString88(),
            .ProductName = GetAssemblyInfo.ProductName,
            .ProductVersion = GetAssemblyInfo.Version,
            .AcadAppCOM = Autodesk.AutoCAD.ApplicationServices.Application.AcadApplication,
            .SpecialKey = StringTable.StringResources.GetString89(),
            .TrialMode = FENROTOR_World.License.TrialMode.LimitedUse,
            .TrialLimit = 30
            }, StringTable.StringResources.GetString90())
    End Sub

    Friend Shared Function GetAssemblyInfo() As Global.Microsoft.VisualBasic.ApplicationServices.AssemblyInfo
        ' Return assembly information.
        Return New Global.Microsoft.VisualBasic.ApplicationServices.AssemblyInfo(System.Reflection.Assembly.GetExecutingAssembly())
    End Function

    ''' <summary>
    ''' Writes nothing when no drawing is open, because MdiActiveDocument is then Nothing.
    ''' </summary>
    Private Shared Sub ShowLoadedMessage()
        Dim doc As Autodesk.AutoCAD.ApplicationServices.Document = Autodesk.AutoCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument
        If (doc IsNot Nothing) Then
            doc.Editor.WriteMessage(StringTable.StringResources.GetString91() + GetAssemblyInfo.ProductName + StringTable.StringResources.GetString92() + GetAssemblyInfo.CompanyName + StringTable.StringResources.GetString93())
        End If
    End Sub

    Friend Shared Sub Shutdown()

    End Sub

End Class

Friend NotInheritable Class Fnv1aHasher
    ''' <summary>
    ''' Hashes UTF-16 code units, not UTF-8 bytes. Nothing and an empty string both return the
    ''' offset basis 2166136261, and "a" gives 3826002220, the standard FNV-1a value.
    ''' </summary>
    Friend Shared Function ComputeHash(ByVal text As String) As UInt32
        Dim hash As UInt32 = 2166136261UI
        If text IsNot Nothing Then
            For i As Integer = 0 To text.Length - 1
                'hash = (hash ^ string[i]) * FNV_PRIME
                hash = CUInt(((CULng(AscW(text.Chars(i))) Xor hash) * 16777619UL) And &HFFFFFFFFUL)
            Next
        End If
        Return hash
    End Function

End Class

End Namespace
