' Stand-in for the ComponentOne C1SplitContainer library (namespace C1.Win.C1SplitContainer),
' written for TaxonomyViewer from its callers: side-by-side panels on a WinForms Panel. Only the
' members that the program uses.
Namespace C1.Win.C1SplitContainer

    Public Enum PanelDockStyle
        Left
        Top
        Right
        Bottom
    End Enum

    ''' <summary>
    ''' Once initialised, the panel that starts at the left edge takes the width that the others
    ''' leave, and the others keep their width at the right; a hidden panel leaves its room to it.
    ''' </summary>
    Public Class C1SplitContainer
        Inherits Panel
        Implements ISupportInitialize

        Public ReadOnly Property Panels As New List(Of C1SplitterPanel)
        Public Property CollapsingCueColor As Color

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            For Each panel As Control In Panels
                Controls.Add(panel)
                If panel.Left = 0 Then
                    panel.Dock = DockStyle.Fill
                    panel.BringToFront()
                Else
                    panel.Dock = DockStyle.Right
                End If
            Next
        End Sub
    End Class

    Public Class C1SplitterPanel
        Inherits Panel

        Public Shadows Property Dock As PanelDockStyle
        Public Property KeepRelativeSize As Boolean
        Public Property SizeRatio As Double
    End Class

End Namespace
