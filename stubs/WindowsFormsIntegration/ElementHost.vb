' Stand-in for WPF's ElementHost (WindowsFormsIntegration.dll is not part of Mono): a plain
' Windows Forms control with the same name and namespace, so that the obbeVik form can be created.
Namespace System.Windows.Forms.Integration
    Public Class ElementHost
        Inherits System.Windows.Forms.Control
    End Class
End Namespace
