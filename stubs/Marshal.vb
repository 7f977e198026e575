' Stand-in, not the framework's class: under Mono, Marshal.ReleaseComObject refuses every object
' that is not a COM object, and the Excel stand-in in stubs/Excel holds no COM objects. Declared in
' the framework's namespace, this class takes precedence over mscorlib's in this program, so its
' calls stay as they are. There is nothing to release: it returns the count 0.
Namespace Global.System.Runtime.InteropServices
    Friend NotInheritable Class Marshal
        Public Shared Function ReleaseComObject(ByVal o As Object) As Integer
            Return 0
        End Function
    End Class
End Namespace
