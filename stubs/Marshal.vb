' Stand-in for the COM release calls of System.Runtime.InteropServices.Marshal that the program
' makes after its COM automation (ReleaseComObject after Access CompactRepair, FinalReleaseComObject
' after the Windows Script Host shortcut). There is no COM here: the objects are the program's own
' stand-ins (OfficeApplications.vb, IWshRuntimeLibrary.vb), which Mono's Marshal refuses ("Value
' must be a Com object."), so releasing holds nothing and leaves no reference counted. Only the
' members the program calls.
Namespace Global.System.Runtime.InteropServices

    Public NotInheritable Class Marshal

        ''' <summary>Returns the references left on the object: none, as nothing is counted.</summary>
        Public Shared Function ReleaseComObject(ByVal o As Object) As Integer
            If o Is Nothing Then Throw New ArgumentNullException("o")
            Return 0
        End Function

        Public Shared Function FinalReleaseComObject(ByVal o As Object) As Integer
            If o Is Nothing Then Throw New ArgumentNullException("o")
            Return 0
        End Function
    End Class
End Namespace
