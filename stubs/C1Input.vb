' Stand-in for the ComponentOne C1Input library (namespace C1.Win.C1Input), written for
' TaxonomyViewer from its callers: a WinForms TextBox and Button. Only the members that the program
' uses.
Namespace C1.Win.C1Input

    Public Enum VerticalAlignEnum
        Top
        Middle
        Bottom
    End Enum

    Public Class C1TextBox
        Inherits TextBox
        Implements ISupportInitialize

        Public Property NullText As String
        Public Property VerticalAlign As VerticalAlignEnum

        ''' <summary>A value set is shown as the text of the box.</summary>
        Public WriteOnly Property Value As Object
            Set(value As Object)
                Text = If(value Is Nothing, "", value.ToString())
            End Set
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class C1Button
        Inherits Button
        Implements ISupportInitialize

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace
