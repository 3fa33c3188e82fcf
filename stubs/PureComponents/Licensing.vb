' Stand-in for the PureComponents EntrySet/ActionSet controls, written from the program's calls.
Namespace PureComponents.EntrySet
    Public Class Licensing
        Public Shared RunTimeLicenseKey As String
    End Class
End Namespace

Namespace PureComponents.ActionSet
    Public Class Licensing
        Public Shared RunTimeLicenseKey As String
    End Class
End Namespace
