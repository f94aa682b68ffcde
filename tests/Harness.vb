Imports System.Reflection

''' <summary>
''' Opens Form1 as the program does and reaches its private handlers and fields, the way a person's
''' clicks reach them.
''' </summary>
Public Class Harness
    Implements IDisposable

    Public Shared ReadOnly Sample As String = IO.Path.GetFullPath(IO.Path.Combine(IO.Path.GetDirectoryName(GetType(Harness).Assembly.Location), "..", "..", "..", "..", "samples", "taxonomy-sample.xlsx"))
    Public ReadOnly Form As New Form1

    Public Sub New()
        Form.Show()
        Application.DoEvents()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Form.Dispose()
    End Sub

    Public Function Field(Name As String) As Object
        Return GetType(Form1).GetField(Name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).GetValue(Form)
    End Function

    Public Function Invoke(Name As String, ParamArray Args() As Object) As Object
        Try
            Return GetType(Form1).GetMethod(Name, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(Form, Args)
        Catch ex As TargetInvocationException
            Throw ex.InnerException
        End Try
    End Function

    Public ReadOnly Property Taxonomy As TaxonomyWorkbookClass
        Get
            Return Field("Taxonomy")
        End Get
    End Property

    ''' <summary>The ToolStrip item that shows a status bar item, for a click.</summary>
    Public Function StripItem(Name As String) As ToolStripItem
        Dim Items = Form.C1StatusBar1.Items.Cast(Of ToolStripItem)
        Return Items.Concat(Items.OfType(Of ToolStripDropDownItem).SelectMany(Function(m) m.DropDownItems.Cast(Of ToolStripItem))).Single(Function(i) i.Name = Name)
    End Function

    ''' <summary>File › Load Excel schema file, with the sample chosen in the dialog.</summary>
    Public Sub LoadSample()
        AnswerFileDialog(Sample)
        StripItem("LoadExcelSchema").PerformClick()
        Form.StatementNumber.DroppedDown = False
    End Sub

    ''' <summary>Loads the sample and views the statement of financial position.</summary>
    Public Sub ViewBalanceSheet()
        LoadSample()
        Form.StatementNumber.SelectedIndex = 0
    End Sub

    Public Function Node(Name As String) As TreeNode
        Return Form.TreeViewElements.Nodes.Find(Name, True).First()
    End Function

    ''' <summary>The names of the tree's nodes in tree order, each indented by its level.</summary>
    Public Function TreeOutline() As String()
        Dim Lines As New List(Of String)
        Dim Walk As Action(Of TreeNodeCollection) = Sub(Nodes)
                                                        For Each N As TreeNode In Nodes
                                                            Lines.Add(New String(" "c, N.Level) & N.Name)
                                                            Walk(N.Nodes)
                                                        Next
                                                    End Sub
        Walk(Form.TreeViewElements.Nodes)
        Return Lines.ToArray()
    End Function

    ''' <summary>
    ''' Answers the next modal file dialog as a person would: types the path as the file name and
    ''' presses its Open or Save button. Disposing the returned timer drops an answer no dialog took.
    ''' </summary>
    Public Shared Function AnswerFileDialog(Path As String) As Timer
        Dim Answer As New Timer With {.Interval = 50}
        AddHandler Answer.Tick, Sub()
                                    Dim Dialog = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f.Modal)
                                    If Dialog Is Nothing Then Exit Sub
                                    Answer.Dispose()
                                    Dim Controls = Dialog.Controls.Cast(Of Control).SelectMany(Function(c) c.Controls.Cast(Of Control).Concat({c}))
                                    Controls.OfType(Of ComboBox).First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = Path
                                    Dialog.AcceptButton.PerformClick()
                                End Sub
        Answer.Start()
        Return Answer
    End Function
End Class
