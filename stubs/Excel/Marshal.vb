' STAND-IN for one member of the framework's Marshal: ReleaseComObject, which Mono refuses for any
' object that is not a COM object ("Value must be a Com object"), and so for the Excel stand-in's
' objects (stubs/Excel). Compiled as source into the parts that release their Excel objects
' (FKPrn, VALRADORPrint, XlsWriter): Visual Basic prefers this type to the framework's
' there. The stand-in's objects hold no COM reference, so there is nothing to release: the count
' left is 0.
Namespace Global.System.Runtime.InteropServices
    Friend NotInheritable Class Marshal
        Public Shared Function ReleaseComObject(ByVal o As Object) As Integer
            If o Is Nothing Then Throw New ArgumentNullException(NameOf(o))
            Return 0
        End Function
    End Class
End Namespace
