' Stand-in for the ComponentOne C1Ribbon library (namespace C1.Win.C1Ribbon), written for
' TaxonomyViewer from its callers: the status bar and its items, built on the WinForms StatusStrip
' and its ToolStrip items. Only the members that the program uses.
Imports System.Collections.ObjectModel

Namespace C1.Win.C1Ribbon

    Public Enum VisualStyle
        Custom
    End Enum

    Public Enum RibbonComboBoxStyle
        DropDown
        DropDownList
    End Enum

    ''' <summary>
    ''' The strip at the bottom of the form: LeftPaneItems from the left edge, RightPaneItems at the
    ''' right edge, with a spring label between them.
    ''' </summary>
    Public Class C1StatusBar
        Inherits StatusStrip
        Implements ISupportInitialize

        Private ReadOnly Spacer As New ToolStripStatusLabel With {.Spring = True}

        Public ReadOnly Property LeftPaneItems As RibbonItemCollection
        Public ReadOnly Property RightPaneItems As RibbonItemCollection
        Public Property VisualStyle As VisualStyle

        Public Sub New()
            Items.Add(Spacer)
            LeftPaneItems = New RibbonItemCollection(Sub(item) Items.Insert(Items.IndexOf(Spacer), item.StripItem))
            RightPaneItems = New RibbonItemCollection(Sub(item) Items.Add(item.StripItem))
        End Sub

        ''' <summary>The list that each item's SmallImageKey is looked up in.</summary>
        Public Property SmallImageList As ImageList
            Get
                Return ImageList
            End Get
            Set(value As ImageList)
                ImageList = value
            End Set
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    ''' <summary>
    ''' Items of a pane, a menu or a combo box; each one added is handed to the control that shows it.
    ''' </summary>
    Public Class RibbonItemCollection
        Inherits Collection(Of RibbonItem)

        Private ReadOnly Added As Action(Of RibbonItem)
        Private ReadOnly Cleared As Action

        Friend Sub New(added As Action(Of RibbonItem), Optional cleared As Action = Nothing)
            Me.Added = added
            Me.Cleared = cleared
        End Sub

        ''' <summary>Adds a plain item with this text and returns it.</summary>
        Public Overloads Function Add(text As String) As RibbonItem
            Dim item As New RibbonButton With {.Text = text}
            Add(item)
            Return item
        End Function

        Protected Overrides Sub InsertItem(index As Integer, item As RibbonItem)
            MyBase.InsertItem(index, item)
            Added(item)
        End Sub

        Protected Overrides Sub ClearItems()
            MyBase.ClearItems()
            Cleared?.Invoke()
        End Sub
    End Class

    ''' <summary>
    ''' An item of the status bar, shown by the ToolStrip item that each kind of item creates.
    ''' </summary>
    Public MustInherit Class RibbonItem
        Inherits Component

        Friend ReadOnly StripItem As ToolStripItem

        Public Event Click As EventHandler

        Protected Sub New(stripItem As ToolStripItem)
            Me.StripItem = stripItem
            AddHandler stripItem.Click, Sub(sender, e) RaiseEvent Click(Me, e)
        End Sub

        Public Property Name As String
            Get
                Return StripItem.Name
            End Get
            Set(value As String)
                StripItem.Name = value
            End Set
        End Property

        Public Property Text As String
            Get
                Return StripItem.Text
            End Get
            Set(value As String)
                StripItem.Text = value
            End Set
        End Property

        Public Property Tag As Object

        Public WriteOnly Property ToolTip As String
            Set(value As String)
                StripItem.ToolTipText = value
            End Set
        End Property

        Public Property Visible As Boolean
            Get
                Return StripItem.Available
            End Get
            Set(value As Boolean)
                StripItem.Visible = value
            End Set
        End Property

        Public WriteOnly Property Enabled As Boolean
            Set(value As Boolean)
                StripItem.Enabled = value
            End Set
        End Property

        Public WriteOnly Property SmallImage As Image
            Set(value As Image)
                StripItem.Image = value
            End Set
        End Property

        Public WriteOnly Property SmallImageKey As String
            Set(value As String)
                StripItem.ImageKey = value
            End Set
        End Property

        Public Overrides Function ToString() As String
            Return Text
        End Function
    End Class

    Public Class RibbonButton
        Inherits RibbonItem

        Public Sub New()
            MyBase.New(New ToolStripButton)
        End Sub
    End Class

    ''' <summary>A button that flips Pressed on each click, before Click is raised.</summary>
    Public Class RibbonToggleButton
        Inherits RibbonItem

        Public Sub New()
            MyBase.New(New ToolStripButton With {.CheckOnClick = True})
        End Sub

        Public Property Pressed As Boolean
            Get
                Return DirectCast(StripItem, ToolStripButton).Checked
            End Get
            Set(value As Boolean)
                DirectCast(StripItem, ToolStripButton).Checked = value
            End Set
        End Property
    End Class

    Public Class RibbonSeparator
        Inherits RibbonItem

        Public Sub New()
            MyBase.New(New ToolStripSeparator)
        End Sub
    End Class

    Public Class RibbonLabel
        Inherits RibbonItem

        Public Sub New()
            MyBase.New(New ToolStripStatusLabel)
        End Sub

        Public Property MinTextWidth As Integer
    End Class

    ''' <summary>A menu that drops down its Items and raises DropDown before it opens.</summary>
    Public Class RibbonMenu
        Inherits RibbonItem

        Public ReadOnly Property Items As RibbonItemCollection

        Public Event DropDown As EventHandler

        Public Sub New()
            MyBase.New(New ToolStripDropDownButton)
            Dim menu = DirectCast(StripItem, ToolStripDropDownButton)
            Items = New RibbonItemCollection(Sub(item) menu.DropDownItems.Add(item.StripItem))
            AddHandler menu.DropDownOpening, Sub(sender, e) RaiseEvent DropDown(Me, e)
        End Sub
    End Class

    Public Class RibbonProgressBar
        Inherits RibbonItem

        Public Sub New()
            MyBase.New(New ToolStripProgressBar)
        End Sub

        Private ReadOnly Property Bar As ToolStripProgressBar
            Get
                Return DirectCast(StripItem, ToolStripProgressBar)
            End Get
        End Property

        Public WriteOnly Property Maximum As Integer
            Set(value As Integer)
                Bar.Maximum = value
            End Set
        End Property

        Public WriteOnly Property [Step] As Integer
            Set(value As Integer)
                Bar.Step = value
            End Set
        End Property

        Public WriteOnly Property Value As Integer
            Set(value As Integer)
                Bar.Value = value
            End Set
        End Property

        Public Sub PerformStep()
            Bar.PerformStep()
        End Sub
    End Class

    ''' <summary>
    ''' A drop-down list of RibbonItems, shown by their Text. SelectedIndexChanged is raised whenever
    ''' the selection changes, by the person or by code.
    ''' </summary>
    Public Class RibbonComboBox
        Inherits RibbonItem

        Public ReadOnly Property Items As RibbonItemCollection

        Public Event SelectedIndexChanged As EventHandler

        Public Sub New()
            MyBase.New(New ToolStripComboBox)
            Items = New RibbonItemCollection(AddressOf ShowItem, Sub() Box.Items.Clear())
            AddHandler Box.SelectedIndexChanged, Sub(sender, e) RaiseEvent SelectedIndexChanged(Me, e)
        End Sub

        Private ReadOnly Property Box As ToolStripComboBox
            Get
                Return DirectCast(StripItem, ToolStripComboBox)
            End Get
        End Property

        ''' <summary>The list drops down wide enough for the longest item, measured in the form's font that it draws in.</summary>
        Private Sub ShowItem(item As RibbonItem)
            Box.Items.Add(item)
            Box.DropDownWidth = Math.Max(Box.DropDownWidth, TextRenderer.MeasureText(item.Text, Box.Owner.FindForm().Font).Width + SystemInformation.VerticalScrollBarWidth)
        End Sub

        Public Property SelectedIndex As Integer
            Get
                Return Box.SelectedIndex
            End Get
            Set(value As Integer)
                Box.SelectedIndex = value
            End Set
        End Property

        Public Property SelectedItem As RibbonItem
            Get
                Return DirectCast(Box.SelectedItem, RibbonItem)
            End Get
            Set(value As RibbonItem)
                Box.SelectedItem = value
            End Set
        End Property

        Public WriteOnly Property DroppedDown As Boolean
            Set(value As Boolean)
                Box.DroppedDown = value
            End Set
        End Property

        ''' <summary>
        ''' The width of the text beside the drop-down button, as measured in the form's font: the box
        ''' draws in that font and adds its borders, text margins and button.
        ''' </summary>
        Public WriteOnly Property TextAreaWidth As Integer
            Set(value As Integer)
                Box.Font = Box.Owner.FindForm().Font
                Box.Width = value + 4 * SystemInformation.Border3DSize.Width + SystemInformation.VerticalScrollBarWidth
            End Set
        End Property

        Public WriteOnly Property DropDownStyle As RibbonComboBoxStyle
            Set(value As RibbonComboBoxStyle)
                Box.DropDownStyle = If(value = RibbonComboBoxStyle.DropDownList, ComboBoxStyle.DropDownList, ComboBoxStyle.DropDown)
            End Set
        End Property
    End Class

End Namespace
