' Stand-in for the ComponentOne C1Command library (namespace C1.Win.C1Command), written for
' TaxonomyViewer from its callers: the docking tabs, built on the WinForms Panel, TabControl and
' TabPage. Only the members that the program uses; the look settings are kept and not drawn.
Namespace C1.Win.C1Command

    Public Enum DockingStyle
        Left
        Right
        Top
        Bottom
    End Enum

    <Flags>
    Public Enum ButtonLookFlags
        Text = 1
        Image = 2
    End Enum

    Public Enum TabSizeModeEnum
        Normal
    End Enum

    Public Enum TabStyleEnum
        Classic
    End Enum

    Public Enum VisualStyle
        Custom
    End Enum

    Public Class C1CommandDock
        Inherits Panel
        Implements ISupportInitialize

        Public Property DockingStyle As DockingStyle
        Public Property Id As Integer

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    ''' <summary>The tabs; each page shows its Text and its ImageIndex icon from ImageList.</summary>
    Public Class C1DockingTab
        Inherits TabControl
        Implements ISupportInitialize

        Public Property BorderStyle As BorderStyle
        Public Property CanAutoHide As Boolean
        Public Property CanMoveTabs As Boolean
        Public Property ShowCaption As Boolean
        Public Property TabLook As ButtonLookFlags
        Public Property TabSizeMode As TabSizeModeEnum
        Public Property TabsSpacing As Integer
        Public Property TabStyle As TabStyleEnum
        Public Property VisualStyle As VisualStyle
        Public Property VisualStyleBase As VisualStyle

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class C1DockingTabPage
        Inherits TabPage

        Public Property CaptionVisible As Boolean
    End Class

End Namespace
