' Stand-in for the licence library (the real one can't be had here). It always refuses: every
' call answers the same unlicensed value, whatever key, setting, date or argument it is given.
Namespace FENROTOR_World
    Public Class LicenseOptions
        Public Property AppPath As String
        Public Property iCode As String
        Public Property ProductName As String
        Public Property ProductVersion As Version
        Public Property AcadAppCOM As Object
        Public Property SpecialKey As String
        Public Property TrialMode As License.TrialMode
        Public Property TrialLimit As Integer
    End Class

    Public Class License
        Private Const Unlicensed As String = "Unlicensed"

        Public Enum TrialMode
            LimitedUse
        End Enum

        Public Shared Function NewLicense(options As LicenseOptions, key As String) As License
            Return New License
        End Function

        Public Function Licensed(a As Boolean, b As Boolean, c As Boolean) As String
            Return Unlicensed
        End Function

        Public Function EnterActivationKey(key As String, windowHandle As Long) As String
            Return Unlicensed
        End Function
    End Class
End Namespace
