''' <summary>
''' The Calculations tab: the calculation of the element named by Result in the calculation link
''' role CalculationID, one line for each item with its sign, indented by its depth below the total,
''' then the total with an equals sign. It shows nothing when the element is no total in that role.
''' The control sizes itself to its lines, so the panel that holds it can scroll.
''' </summary>
Public Class CalculationDisplay
    Inherits UserControl

    Private ReadOnly Signs As New ImageList
    Private CalculationIDValue As Integer
    Private ResultValue As String

    Public Property Taxonomy As TaxonomyWorkbookClass
    Public Property HorizontalSpacing As Integer
    Public Property VerticalSpacing As Integer
    Public Property TabWidth As Integer

    Public Sub New()
        Signs.Images.Add("CalculatedPlus", My.Resources.CalculatedPlus)
        Signs.Images.Add("CalculatedMinus", My.Resources.CalculatedMinus)
        Signs.Images.Add("CalculatedEquals", My.Resources.CalculatedEquals)
    End Sub

    Public Property CalculationID As Integer
        Get
            Return CalculationIDValue
        End Get
        Set(value As Integer)
            CalculationIDValue = value
            ShowCalculation()
        End Set
    End Property

    ''' <summary>The name of the element whose calculation is shown.</summary>
    Public Property Result As String
        Get
            Return ResultValue
        End Get
        Set(value As String)
            ResultValue = value
            ShowCalculation()
        End Set
    End Property

    Private Sub ShowCalculation()
        Dim Total As DataRow = Nothing
        Dim Items As List(Of DataRow) = Nothing

        While Controls.Count > 0
            Controls(0).Dispose()
        End While
        Size = New Size(0, 0)
        If Taxonomy Is Nothing Then Exit Sub

        Taxonomy.GetCalculationList(CalculationID, Result, Total, Items)
        If Total Is Nothing Then Exit Sub

        Dim Top As Integer = VerticalSpacing
        For Each Item As DataRow In Items
            AddLine(If(Item("weight") < 0, "CalculatedMinus", "CalculatedPlus"), Item("label"), (Item("depth") - Total("depth")) * TabWidth, Top)
        Next
        AddLine("CalculatedEquals", Total("label"), 0, Top)
    End Sub

    Private Sub AddLine(Sign As String, Text As String, Indent As Integer, ByRef Top As Integer)
        Dim Line As New Label With {.AutoSize = True, .Location = New Point(Indent, Top), .Text = Text,
            .ImageList = Signs, .ImageKey = Sign, .ImageAlign = ContentAlignment.MiddleLeft,
            .TextAlign = ContentAlignment.MiddleLeft, .MinimumSize = New Size(0, Signs.ImageSize.Height),
            .Padding = New Padding(Signs.ImageSize.Width + HorizontalSpacing, 0, 0, 0)}
        Controls.Add(Line)
        Top = Line.Bottom + VerticalSpacing
        Size = New Size(Math.Max(Width, Line.Right + HorizontalSpacing), Top)
    End Sub
End Class
