' Stand-in for Microsoft.VisualBasic.Compatibility (the VB6 compatibility library), which is not
' to be had here. It holds only the member that the program calls.
Namespace Global.Microsoft.VisualBasic.Compatibility

    Public Module VB6
        ' The instance handle of the program's module.
        Public Function GetHInstance() As IntPtr
            Return System.Runtime.InteropServices.Marshal.GetHINSTANCE(System.Reflection.Assembly.GetExecutingAssembly().ManifestModule)
        End Function
    End Module

End Namespace
