' Stand-in for the ComponentOne C1SuperTooltip library (namespace C1.Win.C1SuperTooltip), written
' for TaxonomyViewer from its callers: a WinForms ToolTip that shows the program's HTML-like tooltip
' markup as plain text, with the tags left out and the lines wrapped. Only the members that the
' program uses.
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

        ''' <summary>Tips show in a window that is not the active one too, as under a display with no window manager.</summary>
        Public Sub New(container As IContainer)
            MyBase.New(container)
            ShowAlways = True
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
        ''' line of text that is left, wrapped between words at MaximumWidth.
        ''' </summary>
        Private Function PlainText(markup As String) As String
            Dim text = Regex.Replace(markup, "<br\s*/?>", vbLf, RegexOptions.IgnoreCase)
            text = WebUtility.HtmlDecode(Regex.Replace(text, "<[^>]*>", ""))
            Dim lines As New List(Of String)
            For Each line In text.Split({vbCr, vbLf}, StringSplitOptions.RemoveEmptyEntries)
                Dim wrapped = ""
                For Each word In line.Split({" "c}, StringSplitOptions.RemoveEmptyEntries)
                    If wrapped <> "" AndAlso MaximumWidth > 0 AndAlso TextRenderer.MeasureText(wrapped & " " & word, If(Font, Control.DefaultFont)).Width > MaximumWidth Then
                        lines.Add(wrapped)
                        wrapped = word
                    Else
                        wrapped = If(wrapped = "", word, wrapped & " " & word)
                    End If
                Next
                If wrapped <> "" Then lines.Add(wrapped)
            Next
            Return String.Join(vbLf, lines)
        End Function
    End Class

End Namespace
