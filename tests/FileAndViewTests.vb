Imports System.IO
Imports System.Reflection

''' <summary>
''' Each test opens its own Form1 through Harness, clicks status bar items found by name, and checks
''' the tree, the form's fields or the files written; Using disposes the form even when an assertion
''' fails.
''' </summary>
Public Class FileAndViewTests
    <Fact>
    Public Sub ExpandButtonCollapsesAndExpandsTheWholeTree()
        Using H As New Harness
            H.ViewBalanceSheet()
            ' AllNodes is a function, so each call walks the tree again after a click and picks up
            ' every node that has children, reached by name through TreeOutline.
            Dim AllNodes = Function() H.Form.TreeViewElements.Nodes.Find("", True).Concat(H.TreeOutline().Select(Function(n) H.Node(n.Trim()))).Where(Function(n) n.Nodes.Count > 0)
            H.StripItem("Expand").PerformClick()
            Assert.All(AllNodes(), Sub(n) Assert.False(n.IsExpanded))
            ' A node is selected before the second click so the test can also check that expanding
            ' the whole tree keeps that selection.
            H.Form.TreeViewElements.SelectedNode = H.Node("LiabilitiesAndStockholdersEquityAbstract")
            H.StripItem("Expand").PerformClick()
            Assert.All(AllNodes(), Sub(n) Assert.True(n.IsExpanded))
            Assert.Equal("LiabilitiesAndStockholdersEquityAbstract", H.Form.TreeViewElements.SelectedNode.Name)
        End Using
    End Sub

    <Fact>
    Public Sub FilterShowsLineItemsWhenPressedAndAllButTheFirstRowWhenReleased()
        Using H As New Harness
            H.ViewBalanceSheet()
            ' The first click presses Filter and the outline starts at AssetsAbstract; the second
            ' click releases it, and the rows above come back, giving 14 nodes headed by
            ' StatementTable.
            H.StripItem("Filter").PerformClick()
            Assert.True(H.Form.Filter.Pressed)
            Assert.Equal("AssetsAbstract", H.TreeOutline()(0))
            H.StripItem("Filter").PerformClick()
            Assert.False(H.Form.Filter.Pressed)
            Assert.Equal({"StatementTable", " StatementLineItems", "  AssetsAbstract", "   AssetsCurrentAbstract"}, H.TreeOutline().Take(4))
            Assert.Equal(14, H.TreeOutline().Length)

            ' A statement with only its first row leaves nothing to show.
            Dim Table = H.Taxonomy.Dataset.Tables("Presentation_Link")
            ' DataTable.Select returns an array of rows, so removing rows from the table inside
            ' this loop does not upset the iteration.
            For Each Row In Table.Select("linkroleindex=124000 AND name<>'IncomeStatementAbstract'")
                Table.Rows.Remove(Row)
            Next
            ' Choosing index 1 shows statement 124000, which now has only its first row, so the
            ' tree is empty and the title reports 0 records.
            H.Form.StatementNumber.SelectedIndex = 1
            Assert.Empty(H.TreeOutline())
            Assert.Equal("124000 - Statement - Income Statement 0 records", H.Form.Text)
        End Using
    End Sub

    <Fact>
    Public Sub TooltipsAndTabsTogglesSwitchThemOnAndOff()
        Using H As New Harness
            ' ShowToolTips is a toggle, so each click flips the tooltip's Active state.
            H.StripItem("ShowToolTips").PerformClick()
            Assert.True(H.Form.C1SuperTooltip1.Active)
            H.StripItem("ShowToolTips").PerformClick()
            Assert.False(H.Form.C1SuperTooltip1.Active)

            H.StripItem("ShowTabs").PerformClick()
            ' DoEvents lets the pending layout run, so the panel widths reflect the hidden or
            ' shown tabs panel before they are compared.
            Application.DoEvents()
            Assert.False(H.Form.C1SplitterPanelTabs.Visible)
            Assert.Equal(H.Form.C1SplitContainerMain.ClientSize.Width, H.Form.C1SplitterPanelElements.Width)
            H.StripItem("ShowTabs").PerformClick()
            Application.DoEvents()
            Assert.True(H.Form.C1SplitterPanelTabs.Visible)
            Assert.True(H.Form.C1SplitterPanelElements.Width < H.Form.C1SplitContainerMain.ClientSize.Width)
        End Using
    End Sub

    ''' <summary>
    ''' The dialog answer is queued before the click because the click opens a modal dialog that
    ''' blocks until the timer answers it; each call uses a fresh temporary file and deletes it
    ''' after reading.
    ''' </summary>
    Private Shared Function SavedLines(H As Harness, Button As String) As String()
        Dim Path = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString() & ".txt")
        Harness.AnswerFileDialog(Path)
        H.StripItem(Button).PerformClick()
        Dim Lines = File.ReadAllLines(Path)
        File.Delete(Path)
        Return Lines
    End Function

    <Fact>
    Public Sub SaveWritesTheSelectionFileFromTheMenuAndTheSaveButton()
        Using H As New Harness
            ' With no statement chosen, Save opens no dialog and writes nothing.
            Dim Path = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString() & ".txt")
            ' Disposing the timer drops the answer that no dialog took, so it cannot answer the
            ' dialog of a later click.
            Using Harness.AnswerFileDialog(Path)
                H.StripItem("Save").PerformClick()
            End Using
            Assert.False(File.Exists(Path))

            H.ViewBalanceSheet()
            H.Node("Assets").Checked = True
            H.Node("Cash").Checked = True
            ' Both the menu item and the Save button must write these same five lines: three
            ' header lines, then the checked elements.
            Dim Expected = {"<JalnoVexElementListing>", "<PresentationLink>", "<StatementID>104000</StatementID>", "Cash", "Assets"}
            Assert.Equal(Expected, SavedLines(H, "FileSave"))
            Assert.Equal(Expected, SavedLines(H, "Save"))
        End Using
    End Sub

    ''' <summary>
    ''' OpenFile writes the given lines to a temporary file and opens it through FileOpen, answering
    ''' the dialog the same way SavedLines does.
    ''' </summary>
    Private Shared Sub OpenFile(H As Harness, ParamArray Lines() As String)
        Dim Path = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString() & ".txt")
        File.WriteAllLines(Path, Lines)
        Harness.AnswerFileDialog(Path)
        H.StripItem("FileOpen").PerformClick()
        File.Delete(Path)
    End Sub

    <Fact>
    Public Sub OpenSelectsTheStatementAndChecksTheListedElements()
        Using H As New Harness
            H.LoadSample()
            ' Index 1 is chosen first so that opening the file can be seen to switch back to
            ' statement 104000 at index 0.
            H.Form.StatementNumber.SelectedIndex = 1
            ' NotInTheTree has no node, so only Cash and Assets end up checked and listed in
            ' ElementsSelected.
            OpenFile(H, "<JalnoVexElementListing>", "<PresentationLink>", "<StatementID>104000</StatementID>", "Cash", "NotInTheTree", "Assets")
            Assert.Equal(0, H.Form.StatementNumber.SelectedIndex)
            Assert.True(H.Node("Cash").Checked AndAlso H.Node("Assets").Checked)
            Assert.Equal({"Cash", "Assets"}, H.Form.ElementsSelected.Items.Cast(Of DataRowView).Select(Function(r) CStr(r("name"))))

            ' The rejection message is read from the console, so its output is redirected here;
            ' Finally restores the old writer even if opening throws.
            Dim Output As New StringWriter
            Dim Before = Console.Out
            Console.SetOut(Output)
            Try
                OpenFile(H, "<StatementID>124000</StatementID>", "Revenues")
            Finally
                Console.SetOut(Before)
            End Try
            Assert.Equal("Not a JalnoVex Element File!", Output.ToString().Trim())
            ' A rejected file leaves the chosen statement and the two selected elements as they
            ' were.
            Assert.Equal(0, H.Form.StatementNumber.SelectedIndex)
            Assert.Equal(2, H.Form.ElementsSelected.Items.Count)
        End Using
    End Sub

    <Fact>
    Public Sub FileMenuEnablesSelectionFilesOnlyOnceAWorkbookIsLoaded()
        Using H As New Harness
            Dim Menu = DirectCast(H.StripItem("FileMenu"), ToolStripDropDownButton)
            ' The Enabled states are read while the drop-down is open, before and after a workbook
            ' is loaded.
            Menu.ShowDropDown()
            Assert.False(H.StripItem("FileOpen").Enabled Or H.StripItem("FileSave").Enabled)
            Menu.HideDropDown()
            H.LoadSample()
            Menu.ShowDropDown()
            Assert.True(H.StripItem("FileOpen").Enabled And H.StripItem("FileSave").Enabled)
            Menu.HideDropDown()
        End Using
    End Sub

    <Fact>
    Public Sub FocusShowsTheOpenFileHintWhileTooltipsAreOn()
        Using H As New Harness
            H.StripItem("ShowToolTips").PerformClick()
            ' The private focus handler is invoked directly, as the window gaining focus would
            ' call it.
            H.Invoke("Form1_GotFocus", H.Form, EventArgs.Empty)
            ' ToolTip keeps the window it shows in a private field, read here by reflection to see
            ' the text that was shown and whether it is visible.
            Dim Window As Control = GetType(ToolTip).GetField("tooltip_window", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(H.Form.C1SuperTooltip1)
            Assert.Equal("open file", Window.Text)
            Assert.True(Window.Visible)
        End Using
    End Sub
End Class
