' Stand-in for System.Windows.Forms.Integration.ElementHost, the WPF host control, which Mono
' does not have. It is a plain control that shows its back colour; it hosts no WPF content.
Namespace System.Windows.Forms.Integration

    Public Class ElementHost
        Inherits Control
        Public Property BackColorTransparent As Boolean
    End Class
End Namespace
