Imports System.Reflection

Public Class StartTests
    <Fact>
    Public Sub StartOpensForm1WithItsStatusBarTreeAndTabs()
        ' Runs the application's protected OnCreateMainForm through reflection, then reads
        ' MainForm from the framework base class, so the form is built without starting the
        ' message loop.
        Dim App As New My.MyApplication
        GetType(My.MyApplication).GetMethod("OnCreateMainForm", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(App, Nothing)
        Dim Form As Form1 = GetType(Microsoft.VisualBasic.ApplicationServices.WindowsFormsApplicationBase).GetProperty("MainForm", BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic).GetValue(App)
        Using Form
            Form.Show()
            ' Lets pending show and layout messages run before the form is inspected.
            Application.DoEvents()
            Assert.True(Form.Visible)
            Assert.Equal(0, Form.TreeViewElements.Nodes.Count)
            ' The tree's path separator is a tab rather than the default backslash.
            Assert.Equal(vbTab, Form.TreeViewElements.PathSeparator)
            Assert.False(Form.PB1.Visible)
            Assert.Equal({"Selected", "Path", "Calculations", "Search", "Detail"}, Form.C1DockingTab1.TabPages.Cast(Of TabPage).Select(Function(p) p.Text))
            ' The element panel has a width and lies to the left of the tab panel.
            Assert.True(Form.C1SplitterPanelElements.Width > 0 AndAlso Form.C1SplitterPanelTabs.Left > Form.C1SplitterPanelElements.Left)
            Assert.True(Form.C1StatusBar1.Visible)
        End Using
    End Sub
End Class
