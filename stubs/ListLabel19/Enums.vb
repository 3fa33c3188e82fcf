' A stand-in for combit List & Label 19, written from the program's calls.
' The real designer/printer are a renderer; here they are only a plain stand-in.
Namespace combit.ListLabel19
    ' Kind of project passed to Design/Print.
    Public Enum LlProject
        List = 1
        Label = 2
        Card = 3
    End Enum

    ' Field types. The program casts 67108868 (a date in OLE format) to this type.
    Public Enum LlFieldType
        Text = 1
        Numeric = 2
        [Date] = 3
        [Boolean] = 4
        Drawing = 5
        Barcode = 6
        Html = 7
        RTF = 8
        Date_OLE = 67108868
    End Enum

    ' Options for Core.LlSetOption. The program also casts the integer 8 to this type.
    Public Enum LlOption
        HelpAvailable = 7
        SortVariables = 10
    End Enum

    ' Options for Core.LlSetOptionString.
    Public Enum LlOptionString
        ExportsAllowed = 1
    End Enum

    ' Extension types for Core.LlXSetParameter.
    Public Enum LlExtensionType
        Export = 1
    End Enum

    ' Designer actions. The program only adds integer casts (515, 519, 524, 726, 990).
    Public Enum LlDesignerAction
        None = 0
    End Enum
End Namespace
