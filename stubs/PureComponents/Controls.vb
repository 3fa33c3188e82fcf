' Stand-in for the PureComponents EntrySet/ActionSet controls, written from the program's calls.
Namespace PureComponents.EntrySet.Controls
    Public Class EditBox
        Inherits TextBox
    End Class

    Public Class ControlHighlight
        Inherits Component
        Implements ISupportInitialize

        Public Property DescriptionControl As Control
        Public Property FocusBackColor As Color = Color.Yellow
        Public Property FocusBorderColor As Color = Color.Red
        Public Property HostingForm As Form

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class
End Namespace
