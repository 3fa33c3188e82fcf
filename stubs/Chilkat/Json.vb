' A stand-in for the Chilkat .NET library. The program uses these two classes only as field types,
' so they are empty here.
Namespace Chilkat
    Public Class JsonArray
    End Class

    Public Class JsonObject
    End Class
End Namespace
