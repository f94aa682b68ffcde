' Stand-in for the ComponentOne C1SuperTooltip library (namespace C1.Win.C1SuperTooltip), written
' for TaxonomyViewer from its callers: a WinForms ToolTip that shows the program's HTML-like tooltip
' markup as plain text, with the tags left out. Only the members that the program uses.
Imports System.Net
Imports System.Text.RegularExpressions

Namespace C1.Win.C1SuperTooltip

    ''' <summary>An image that tooltip markup can name by its key.</summary>
    Public Class ImageEntry
        Public ReadOnly Property Key As String
        Public ReadOnly Property Image As Image

        Public Sub New(key As String, image As Image)
            Me.Key = key
            Me.Image = image
        End Sub
    End Class

    Public Class C1SuperTooltip
        Inherits ToolTip

        Public Sub New(container As IContainer)
            MyBase.New(container)
        End Sub

        Public ReadOnly Property Images As New List(Of ImageEntry)
        Public Property Font As Font
        Public Property HitTestVisible As Boolean
        Public Property MaximumWidth As Integer

        Public Shadows Sub SetToolTip(control As Control, markup As String)
            MyBase.SetToolTip(control, PlainText(markup))
        End Sub

        Public Shadows Sub Show(markup As String, control As Control)
            MyBase.Show(PlainText(markup), control)
        End Sub

        ''' <summary>
        ''' Line breaks for br tags, every other tag dropped, entities decoded, and one line for each
        ''' line of text that is left.
        ''' </summary>
        Private Shared Function PlainText(markup As String) As String
            Dim text = Regex.Replace(markup, "<br\s*/?>", vbLf, RegexOptions.IgnoreCase)
            text = WebUtility.HtmlDecode(Regex.Replace(text, "<[^>]*>", ""))
            Return String.Join(vbLf, From line In text.Split({vbCr, vbLf}, StringSplitOptions.None)
                                     Where line.Trim() <> ""
                                     Select line.Trim())
        End Function
    End Class

End Namespace
