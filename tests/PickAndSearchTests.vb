''' <summary>
''' Checks the Selected and Search tabs of the main form against the balance sheet view. Checking
''' tree nodes fills the selected-elements list, whose entries link back to the tree, and changing
''' the statement empties that list. Search moves the tree selection forward and back through
''' matching elements, with Enter repeating the last direction, and it lists every match. Search
''' text containing an apostrophe or a bracket is matched as written.
''' </summary>
Public Class PickAndSearchTests
    ''' <summary>
    ''' Reads the name column of the DataRowView items bound to the list.
    ''' </summary>
    Private Shared Function Selected(H As Harness) As String()
        Return H.Form.ElementsSelected.Items.Cast(Of DataRowView).Select(Function(r) CStr(r("name"))).ToArray()
    End Function

    <Fact>
    Public Sub CheckedElementsAreListedInTreeOrder()
        Using H As New Harness
            H.ViewBalanceSheet()
            H.Node("Assets").Checked = True
            H.Node("StockholdersEquity").Checked = True
            H.Node("Cash").Checked = True
            ' The list follows tree order, not checking order: Cash was checked last but comes
            ' first.
            Assert.Equal({"Cash", "Assets", "StockholdersEquity"}, Selected(H))
            ' Checking a box does not move the tree selection.
            Assert.Equal("AssetsAbstract", H.Form.TreeViewElements.SelectedNode.Name)

            H.Node("Assets").Checked = False
            Assert.Equal({"Cash", "StockholdersEquity"}, Selected(H))

            H.Form.ElementsSelected.SelectedIndex = 1
            ' Choosing an entry in the list selects the matching tree node.
            Assert.Equal("StockholdersEquity", H.Form.TreeViewElements.SelectedNode.Name)

            ' Paints the first entry onto an off-screen 300 by 20 bitmap through the owner-draw
            ' handler, and the test passes as long as drawing completes without throwing.
            Using Picture As New Bitmap(300, 20), G = Graphics.FromImage(Picture)
                H.Invoke("ElementsSelected_DrawItem", H.Form.ElementsSelected, New DrawItemEventArgs(G, H.Form.Font, New Rectangle(0, 0, 300, 20), 0, DrawItemState.None))
            End Using
            H.Form.ElementsSelected.Refresh()

            ' Switching the statement clears every checked element, so the list is empty.
            H.Form.StatementNumber.SelectedIndex = 1
            Assert.Empty(Selected(H))
        End Using
    End Sub

    <Fact>
    Public Sub SearchMovesForwardBackAndByEnter()
        Using H As New Harness
            H.ViewBalanceSheet()
            H.Form.C1DockingTab1.SelectedTab = H.Form.C1DockingTabPage2
            H.Form.SearchTerm.Text = "ASSETS"
            ' The search ignores case and starts after the selected node, AssetsAbstract, so the
            ' first hit is AssetsCurrentAbstract.
            H.Form.SearchForward.PerformClick()
            Assert.Equal("AssetsCurrentAbstract", H.Form.TreeViewElements.SelectedNode.Name)
            H.Form.SearchForward.PerformClick()
            Assert.Equal("AssetsCurrent", H.Form.TreeViewElements.SelectedNode.Name)
            ' Enter repeats the last direction: after a forward search it moves on to Assets, and
            ' after the backward search below it moves back to AssetsCurrentAbstract.
            H.Invoke("SearchTerm_KeyPress", H.Form.SearchTerm, New KeyPressEventArgs(ChrW(Keys.Return)))
            Assert.Equal("Assets", H.Form.TreeViewElements.SelectedNode.Name)
            H.Form.SearchBackward.PerformClick()
            Assert.Equal("AssetsCurrent", H.Form.TreeViewElements.SelectedNode.Name)
            H.Invoke("SearchTerm_KeyPress", H.Form.SearchTerm, New KeyPressEventArgs(ChrW(Keys.Return)))
            Assert.Equal("AssetsCurrentAbstract", H.Form.TreeViewElements.SelectedNode.Name)

            ' The match list holds all four hits in tree order, including AssetsAbstract, which
            ' the stepping passed over.
            Assert.Equal({"Assets [Abstract]", "[Abstract] Assets, Current", "Assets, Current", "Assets"}, H.Form.SearchList.Items.Cast(Of DataRowView).Select(Function(r) CStr(r("label"))))
            ' Picking index 3 selects the matching node in the tree.
            H.Form.SearchList.SelectedIndex = 3
            Assert.Equal("Assets", H.Form.TreeViewElements.SelectedNode.Name)

            ' Past the last match, at the end of the tree, the selection stays.
            H.Form.TreeViewElements.SelectedNode = H.Node("StockholdersEquity")
            H.Form.SearchForward.PerformClick()
            Assert.Equal("StockholdersEquity", H.Form.TreeViewElements.SelectedNode.Name)
        End Using
    End Sub

    <Fact>
    Public Sub SearchTextWithQuoteOrBracketIsMatchedAsWritten()
        Using H As New Harness
            H.ViewBalanceSheet()
            H.Form.C1DockingTab1.SelectedTab = H.Form.C1DockingTabPage2
            ' The apostrophe here and the bracket below must be matched as plain characters.
            H.Form.SearchTerm.Text = "Stockholders' Equity"
            H.Form.SearchForward.PerformClick()
            ' The first forward hit after AssetsAbstract is the liabilities heading, and three
            ' elements match in all.
            Assert.Equal("LiabilitiesAndStockholdersEquityAbstract", H.Form.TreeViewElements.SelectedNode.Name)
            Assert.Equal(3, H.Form.SearchList.Items.Count)

            H.Form.SearchTerm.Text = "[Line"
            H.Form.SearchForward.PerformClick()
            ' Statement [Line Items] is found in the list but has no node in the tree outline, so
            ' the selection stays where the previous search left it.
            Assert.Equal({"Statement [Line Items]"}, H.Form.SearchList.Items.Cast(Of DataRowView).Select(Function(r) CStr(r("label"))))
            Assert.Equal("LiabilitiesAndStockholdersEquityAbstract", H.Form.TreeViewElements.SelectedNode.Name)
        End Using
    End Sub
End Class
