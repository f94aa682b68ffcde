' Runs a Windows form for browsing a taxonomy workbook. After a workbook is loaded, the user picks
' a statement and a calculation, and the rows of that statement's presentation dataset are built
' into a tree whose nesting follows each row's depth column. Selecting a node fills the detail
' fields, a one-branch path tree and the calculation view. Checking a node adds its element to a
' side list kept in tree order, which can be saved to a text file and loaded again. Label searches
' walk the tree forward or backward in display order, and a filtered search list bound to the same
' dataset jumps to nodes by name. The flags Initializing and ModifyingSelectedItem stop event
' handlers from reacting while the form or the side list is being changed.
Imports System.Runtime.InteropServices

Public Class Form1
    ' TFlags for text extents
    Public Const TFlags As TextFormatFlags = TextFormatFlags.NoPadding

    ''' <summary>
    ''' Link role index of the statement shown; StatementNumber_SelectedIndexChanged replaces it
    ''' with the chosen item's Tag, and LoadTreeViewElements passes it with CalculationID to fetch
    ''' the dataset.
    ''' </summary>
    Public PresentationID As Int32 = 124100 ' STatement of Income 
    ''' <summary>
    ''' Set afresh on each tree load from the calculation combo, or -1 when that combo has no
    ''' selection.
    ''' </summary>
    Public CalculationID As Int32
    ''' <summary>
    ''' The form's single workbook object: its progress events are wired in Form1_Load, and
    ''' CalculationDisplay2 is given this same instance.
    ''' </summary>
    Private Taxonomy As New TaxonomyWorkbookClass
    ''' <summary>
    ''' Passed to Taxonomy.LoadLinkRoleDataView and then enumerated to list the statements by their
    ''' definition text.
    ''' </summary>
    Private MyLinkRoleDataView As System.Data.DataView
    ''' <summary>
    ''' View over the tree dataset's first table, filtered by the search term; SearchList is bound
    ''' to it, so its row positions match SearchList indices.
    ''' </summary>
    Private MySearchListDataView As System.Data.DataView
    ''' <summary>
    ''' Holds one row per checked tree node, kept in ascending Index (tree order) by
    ''' TreeView1_AfterCheck; SaveFile writes these rows out.
    ''' </summary>
    Private ElementsSelectedTable As System.Data.DataTable
    Private TreeViewDataset As System.Data.DataSet
    ''' <summary>
    ''' The search button clicked last; pressing Enter in the search box repeats that direction, or
    ''' searches forward when no button has been clicked yet.
    ''' </summary>
    Private LastSearchButton = Nothing
    ''' <summary>
    ''' The term the search list was last built for; it is cleared on each tree load so the next
    ''' forward search rebuilds the list from the new dataset.
    ''' </summary>
    Private LastSearchTerm As String = ""
    ''' <summary>
    ''' Either the name of the marker row after which the tree starts, or "Show all" to skip only
    ''' the first row; Filter_Click sets it.
    ''' </summary>
    Private ExcludeItemsText As String = ""
    Private TreeViewExpanded As Boolean = True
    ''' <summary>
    ''' True until Form1_Load finishes, so ExcludeItems_SelectedIndexChanged does not load a tree
    ''' during setup.
    ''' </summary>
    Private Initializing As Boolean = True
    ''' <summary>
    ''' Raised around changes to ElementsSelectedTable so that the list's SelectedIndexChanged and
    ''' DrawItem handlers ignore the intermediate states.
    ''' </summary>
    Private ModifyingSelectedItem As Boolean = False
    ''' <summary>
    ''' File name the save dialog offers by default.
    ''' </summary>
    Private TextfileName As String = "JalnoVexAccounts"

    ''' <summary>
    ''' Applying the "explorer" theme to a tree view's handle gives it the Windows Explorer look;
    ''' the null part list applies the theme to the whole control.
    ''' </summary>
    <DllImport("uxtheme.dll", EntryPoint:="SetWindowTheme", ExactSpelling:=True, CharSet:=CharSet.Unicode)>
    Private Shared Function SetWindowTheme(hWnd As IntPtr, appName As String, partList As String) As Integer
    End Function

    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The progress handlers are attached here, before any workbook load, so the table events
        ' raised by LoadDataset can drive PB1.
        AddHandler Taxonomy.TableLoadStart, AddressOf InitializeProgressBar
        AddHandler Taxonomy.TableLoading, AddressOf UpdateProgressBar

        ' These column names are the keys used by TreeView1_AfterCheck, ElementsSelected_DrawItem
        ' and SaveFile; balance and periodType hold the Int16 codes that the draw handler compares
        ' with the workbook's enums.
        ElementsSelectedTable = New System.Data.DataTable
        ElementsSelectedTable.Columns.Add("Index", GetType(System.Int32))
        ElementsSelectedTable.Columns.Add("name", GetType(System.String))
        ElementsSelectedTable.Columns.Add("label", GetType(System.String))
        ElementsSelectedTable.Columns.Add("type", GetType(System.String))
        ElementsSelectedTable.Columns.Add("balance", GetType(System.Int16))
        ElementsSelectedTable.Columns.Add("periodType", GetType(System.Int16))
        ElementsSelectedTable.Columns.Add("IsCalculated", GetType(System.Boolean))
        ElementsSelected.DataSource = ElementsSelectedTable
        ElementsSelected.DisplayMember = "label"
        ElementsSelected.ValueMember = "name"
        SetWindowTheme(TreeViewElements.Handle, "explorer", Nothing)
        SetWindowTheme(TreeViewFullPath.Handle, "explorer", Nothing)
        ' With a tab separator, TreeNode.FullPath joins the labels with tabs rather than
        ' backslashes.
        TreeViewElements.PathSeparator = vbTab
        PB1.Visible = False
        LoadingTable.Visible = False
        CalculationDisplay2.Taxonomy = Taxonomy
        C1CommandDockTabs.Dock = DockStyle.Fill

        TreeViewElements.Nodes.Clear()
        ' The tree starts empty, with the marker filter turned on.
        ExcludeItemsText = "StatementLineItems"

        ' Default filename is C:\Users\<username>\Documents
        Taxonomy.FileName = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\Taxonomy_2016"
        Initializing = False
    End Sub

    ''' <summary>
    ''' Runs at the start of each table the workbook loads: it shows the table name and resets the
    ''' bar, and DoEvents lets the label and bar repaint while the synchronous load continues on the
    ''' UI thread.
    ''' </summary>
    Private Sub InitializeProgressBar(sender As Object, e As TaxonomyWorkbookClass.TableLoadStartEventArgs)
        LoadingTable.Text = e.TableName
        PB1.Value = 0
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Advances PB1 by one Step for each TableLoading event and repaints through DoEvents.
    ''' </summary>
    Private Sub UpdateProgressBar(sender As Object, e As TaxonomyWorkbookClass.TableLoadingEventArgs)
        PB1.PerformStep()
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Clears the rows bound to ElementsSelected with the flag raised, so the list's change and
    ''' draw handlers skip the emptying.
    ''' </summary>
    Private Sub ClearElementsSelected()
        ModifyingSelectedItem = True
        ElementsSelected.DataSource.Rows.Clear()
        ModifyingSelectedItem = False
    End Sub

    ''' <summary>
    ''' Rebuilds TreeViewElements from the presentation dataset. The reader first skips ahead to the
    ''' start point chosen by ExcludeItemsText. Each outer-level row then becomes a root node, and
    ''' TreeViewElementsAddNode hangs the deeper rows beneath it. Index numbers the nodes in reading
    ''' order and is stored in each node's Tag.
    ''' </summary>
    Private Sub LoadTreeViewElements()
        Application.UseWaitCursor = True
        ' Load up the tree view with the specified statement ID (PresentationID)
        If ComboBoxCalculationID.SelectedIndex > -1 Then
            ' The calculation item's Tag holds its ID, or -1 for the "No calculations" item added
            ' by StatementNumber_SelectedIndexChanged.
            CalculationID = ComboBoxCalculationID.SelectedItem.Tag
        Else
            CalculationID = -1
        End If

        TreeViewDataset = Taxonomy.GetPresentationDataset(PresentationID, CalculationID)
        ' Forces LoadSearchList to rebuild its view against this new dataset.
        LastSearchTerm = ""

        Dim mydatatable As System.Data.DataTable = TreeViewDataset.Tables(0)
        Dim r As System.Data.DataTableReader = mydatatable.CreateDataReader
        Dim depth As Integer
        Dim Index As Integer = 0

        If r.HasRows Then
            TreeViewElements.Nodes.Clear()

            ' advance to the next level 3 element (not account item)
            If ExcludeItemsText = "Show all" Then
                ' advance reader one only
                If Not r.Read Then
                    r.Close()
                End If
            Else
                ' Filtered mode reads rows until it reaches the one whose name equals the marker.
                ' If no such row exists, the reader closes and the tree stays empty. Example: rows
                ' named A, StatementLineItems, B start the tree at B.
                Do
                    If Not r.Read Then
                        r.Close()
                        Exit Do
                    End If

                    If (r("name") = ExcludeItemsText) Then
                        Exit Do
                    End If
                Loop
            End If

            If Not r.IsClosed Then
                ' advance to start of items (skip title item)
                If r.Read() Then
                    ' Each pass makes one root node from the current row. TreeViewElementsAddNode
                    ' then consumes the deeper rows after it and returns at the first row at this
                    ' depth or shallower. That row is left unread, so the next pass turns it into
                    ' the next root.
                    Do
                        If r IsNot Nothing Then
                            Dim myChildNode = New TreeNode
                            myChildNode.Name = CType(r("name"), String)
                            myChildNode.Text = CType(r("label"), String)
                            myChildNode.Tag = Index

                            myChildNode.ImageKey = GetTypeImageName(CType(r("type"), String), r("IsCalculated"))
                            myChildNode.SelectedImageKey = myChildNode.ImageKey

                            Index += 1
                            depth = CType(r("depth"), Integer)
                            TreeViewElements.Nodes.Add(myChildNode)
                            ' The read must happen before the call, because
                            ' TreeViewElementsAddNode looks at the current row first; when no row
                            ' follows, this root has no children and the loop ends.
                            If Not r.Read Then
                                r.Close()
                                Exit Do
                            End If

                            TreeViewElementsAddNode(Nothing, myChildNode, depth, r, Index)
                            ' A closed reader means the rows ran out inside the recursion; this
                            ' check decides the exit, and the function's result is not used.
                            If r.IsClosed Then
                                Exit Do
                            End If
                        End If
                    Loop
                End If

                ' TreeViewExpanded keeps the Expand button's state across reloads.
                If TreeViewExpanded Then
                    TreeViewElements.ExpandAll()
                End If

                ' Setting SelectedNode raises AfterSelect, which fills the path, detail and
                ' calculation views for the first node. With no rows after the skipped one, the
                ' tree stays empty.
                If TreeViewElements.Nodes.Count <> 0 Then
                    TreeViewElements.SelectedNode = TreeViewElements.Nodes.Item(0)
                    TreeViewElements.TopNode.EnsureVisible()
                End If
            Else
                r.Close()
            End If
        Else
            r.Close()
        End If

        ' Display the statement definition and number of elements in the form caption
        Me.Text = Taxonomy.GetLinkRoleDefinition(PresentationID) & " " &
            FormatNumber(TreeViewElements.GetNodeCount(True), 0, TriState.UseDefault, TriState.UseDefault, TriState.True) & " records"
        Application.UseWaitCursor = False
    End Sub

    ''' <summary>
    ''' Adds the rows that follow ParentNode and lie deeper than Depth as its descendants. Rows at
    ''' Depth+1 become children, and a deeper row recurses with the newest child as its parent.
    ''' Returns False when a shallower row ends the group, leaving that row current and unread for
    ''' the caller. Returns True when the reader runs out, and every caller stops on True. Index is
    ''' shared ByRef, so numbering continues across levels.
    ''' </summary>
    Private Function TreeViewElementsAddNode(GrandParentNode As System.Windows.Forms.TreeNode, ParentNode As System.Windows.Forms.TreeNode, Depth As System.Int32, ByRef r As System.Data.DataTableReader, ByRef Index As Int32) As Boolean
        Dim ChildNode As System.Windows.Forms.TreeNode = Nothing
        Dim ChildDepth As Integer

        ChildDepth = Depth + 1
        ' ParentNode is Nothing when a row skips a level, such as depth 3 followed by 5: no
        ' depth-4 child exists yet. A "Missing" node with Tag -1 is put under GrandParentNode, and
        ' the depth-5 row hangs under it. It takes no Index, and its -1 Tag makes
        ' TreeView1_AfterCheck ignore it.
        If ParentNode Is Nothing Then
            ' Root element of statement
            ParentNode = New TreeNode
            ParentNode.Text = "Missing"
            ParentNode.Tag = -1
            GrandParentNode.Nodes.Add(ParentNode)
        End If

        Do

            ' Example with depths A3, B4, C5, D4, E3 and Depth 3: B goes under A; C recurses and
            ' goes under B; D makes that call return False and then goes under A; E returns False
            ' to LoadTreeViewElements, which makes E a root.
            If r("depth") > ChildDepth Then
                If TreeViewElementsAddNode(ParentNode, ChildNode, ChildDepth, r, Index) Then Return True
            End If

            If r("depth") < ChildDepth Then
                ' end of group; return to higher level
                Return False
            End If

            If r("depth") = ChildDepth Then
                ChildNode = New TreeNode
                ChildNode.Name = CType(r("name"), String)
                ChildNode.Text = CType(r("label"), String)
                If CType(r("IsCalculated"), Boolean) Then
                    ChildNode.ImageKey = "Calculated"
                Else
                    ChildNode.ImageKey = GetTypeImageName(CType(r("type"), String), r("IsCalculated"))
                End If
                ChildNode.SelectedImageKey = ChildNode.ImageKey
                ChildNode.Tag = Index
                Index += 1
                ParentNode.Nodes.Add(ChildNode)
            End If

            ' The next row is read only after the current one is placed; the depth tests at the
            ' top of the loop then decide where it goes.
            If Not r.Read() Then
                r.Close()
                Exit Do
            End If

        Loop

        Return True
    End Function

    ''' <summary>
    ''' Fills the StatementNumber combo with one item per presentation link role. Each item shows
    ''' the definition and carries the linkroleindex in its Tag, which the selection handler and
    ''' FileOpen_Click compare against. The text area is sized to the widest index text plus 2
    ''' pixels.
    ''' </summary>
    Private Sub LoadStatementNumber()
        Dim Width As Integer
        Dim NewItem As C1.Win.C1Ribbon.RibbonItem
        Dim g As Graphics = Me.CreateGraphics()

        Taxonomy.LoadLinkRoleDataView("Presentation Link", MyLinkRoleDataView)

        StatementNumber.Items.Clear()
        For Each rowView As System.Data.DataRowView In MyLinkRoleDataView
            NewItem = StatementNumber.Items.Add(rowView.Row("definition"))
            NewItem.Tag = rowView.Row("linkroleindex")

            Width = Math.Max(Width, MeasureTextSize(rowView.Row("linkroleindex").ToString(), g, Font, TFlags).Width)
        Next

        StatementNumber.TextAreaWidth = Width + 2
        g.Dispose()
    End Sub

    ''' <summary>
    ''' Moves the selection to the next node after the selected one, in top-to-bottom order, whose
    ''' label contains the search text in any case. The search stops at the last node without
    ''' wrapping, so the selection is unchanged when nothing matches. An empty search text matches
    ''' every node, so Enter simply steps to the next node.
    ''' </summary>
    Private Sub SearchNodesNext()
        ' Search next tree node with matching label from current (selected) node 
        ' ignoring case

        Dim CurNode As TreeNode
        Dim FoundNode As TreeNode

        If TreeViewElements.GetNodeCount(True) = 0 Then Exit Sub

        ' Convert Search
        Dim SearchText As String = SearchTerm.Text.ToUpper()

        ' Get current node; start at first node if there is none selected
        CurNode = TreeViewElements.SelectedNode
        If CurNode Is Nothing Then
            CurNode = TreeViewElements.Nodes(0)
        End If

        ' Skip over current node and look 
        ' at child nodes first
        If CurNode.Nodes.Count <> 0 Then
            CurNode = CurNode.Nodes(0) 'First child
        Else
            If CurNode.NextNode IsNot Nothing Then
                CurNode = CurNode.NextNode
            Else
                ' With no children and no next sibling, the next node is the next sibling of the
                ' nearest ancestor that has one; Nothing means the selected node was the last one,
                ' and the search ends.
                CurNode = GetNextNodeRecursive(CurNode)
            End If

        End If
        If CurNode Is Nothing Then Exit Sub

        ' Now loop for the next highest node after current node looking for children
        ' Recursively search for the first parent of CurNode that has a sibling
        FoundNode = SearchNodesNextRecursive(CurNode, SearchText)
        ' See if our search item is still there. A rebuilt list selects its first row, and so
        ' that row's node, before the found node is selected.
        LoadSearchList()
        If FoundNode IsNot Nothing Then
            If Not FoundNode.IsExpanded Then
                FoundNode.Expand()
            End If

            TreeViewElements.SelectedNode = FoundNode
        End If
    End Sub

    ''' <summary>
    ''' Walks the tree from Node in top-to-bottom order, testing Node first. Returns the first node
    ''' whose uppercased label contains SearchText, or Nothing at the end of the tree. Descending
    ''' into a first child is a recursive call whose result is returned directly, because that call
    ''' carries on past the child's subtree into later siblings and ancestors' siblings.
    ''' </summary>
    Private Function SearchNodesNextRecursive(Node As TreeNode, SearchText As String) As TreeNode
        If Node.Text.ToUpper.Contains(SearchText) Then
            Return Node
        End If

        Do
            If Node.Nodes.Count <> 0 Then
                Return SearchNodesNextRecursive(Node.Nodes(0), SearchText)
            End If

            ' If this is the last node at this level,
            ' get the parent node
            Dim Parent As TreeNode = Node.Parent

            ' Now try the next sibling
            Node = Node.NextNode
            If Node Is Nothing AndAlso Parent IsNot Nothing Then
                ' if no sibling, then find parent's next sibling recursively
                Node = GetNextNodeRecursive(Parent)
            End If

            If Node Is Nothing Then
                Return Nothing
            End If

            If Node.Text.ToUpper.Contains(SearchText) Then
                Return Node
            End If
        Loop
    End Function

    ''' <summary>
    ''' Returns the node that follows Node's whole subtree: its next sibling, or else the next
    ''' sibling of the closest ancestor that has one. Example: for the last child of the last child
    ''' of root R, where R has a next sibling S, it returns S.
    ''' </summary>
    Private Function GetNextNodeRecursive(Node As TreeNode) As TreeNode
        ' recurive loop to search for next node if
        ' current node has no children
        Dim Parent As TreeNode = Node.Parent
        Dim NextNode As TreeNode = Node.NextNode

        If NextNode Is Nothing Then
            If Parent Is Nothing Then
                Return Nothing ' last node
            Else
                Return GetNextNodeRecursive(Parent) ' last child; check parent
            End If
        Else
            Return NextNode ' found a node
        End If
    End Function

    ''' <summary>
    ''' Works like SearchNodesNext in reverse order. It starts at the node just before the selection
    ''' and tests each predecessor back to the first root, without wrapping. Unlike the forward
    ''' search, it does not rebuild the search list.
    ''' </summary>
    Private Sub SearchNodesPrev()
        ' Search previous tree node with matching label from current (selected) node 
        ' ignoring case

        Dim CurNode As TreeNode
        Dim FoundNode As TreeNode

        If TreeViewElements.GetNodeCount(True) = 0 Then Exit Sub

        ' Convert Search
        Dim SearchText As String = SearchTerm.Text.ToUpper()

        ' Get current node; start at last node if there is none selected
        CurNode = TreeViewElements.SelectedNode
        If CurNode Is Nothing Then
            CurNode = GetLastNodeRecursive(TreeViewElements.Nodes(0))
        End If

        ' Find predecessor node
        CurNode = GetPrevNodeRecursive(CurNode)
        If CurNode Is Nothing Then Exit Sub

        ' Now loop for the previous node before current node looking for a match
        FoundNode = SearchNodesPrevLoop(CurNode, SearchText)
        If FoundNode IsNot Nothing Then
            If Not FoundNode.IsExpanded Then
                FoundNode.Expand()
            End If
            TreeViewElements.SelectedNode = FoundNode
        End If
    End Sub

    Private Function SearchNodesPrevLoop(Node As TreeNode, SearchText As String) As TreeNode
        ' Loop to look for node with matching label from node provided to first node
        ' ignoring case
        If Node.Text.ToUpper.Contains(SearchText) Then
            Return Node
        End If

        Do
            ' Each predecessor is the deepest last descendant of the previous sibling, or else the
            ' parent, which is exactly the reverse of the forward order.
            Node = GetPrevNodeRecursive(Node)

            If Node Is Nothing Then Return Nothing
            If Node.Text.ToUpper.Contains(SearchText) Then Return Node

        Loop
    End Function

    ''' <summary>
    ''' Returns the deepest last descendant of the previous sibling. With no previous sibling, the
    ''' parent is returned; Nothing is returned at the first root.
    ''' </summary>
    Private Function GetPrevNodeRecursive(Node As TreeNode) As TreeNode
        Dim Parent As TreeNode = Node.Parent
        Dim PrevNode As TreeNode = Node.PrevNode

        ' recursive loop to search for the previous node
        If PrevNode Is Nothing Then
            If Parent Is Nothing Then
                Return Nothing ' first node
            Else
                Return Parent ' first child; the parent comes before it
            End If
        Else
            Return GetLastNodeRecursive(PrevNode) ' found a node; go last child
        End If
    End Function

    ''' <summary>
    ''' Returns the node itself when it has no children; otherwise it follows last children
    ''' downward. Example: R with children A and B, where B has children C and D, gives D.
    ''' </summary>
    Private Function GetLastNodeRecursive(ParentNode As TreeNode) As TreeNode
        ' Drill down to last child node level descending
        If ParentNode.Nodes.Count <> 0 Then
            Return GetLastNodeRecursive(ParentNode.Nodes(ParentNode.Nodes.Count - 1))
        End If

        Return ParentNode
    End Function

    ''' <summary>
    ''' Toggles TreeViewExpanded; the button image names the action the next click will perform.
    ''' ExpandAll can move the view, so the earlier selection is set again while layout is
    ''' suspended.
    ''' </summary>
    Private Sub Expand_Click(sender As Object, e As EventArgs) Handles Expand.Click
        Dim TemporaryNode As TreeNode = TreeViewElements.SelectedNode
        TreeViewExpanded = Not TreeViewExpanded
        If TreeViewExpanded Then
            Expand.SmallImageKey = "ExpandFalse"
            TreeViewElements.SuspendLayout()
            TreeViewElements.ExpandAll()
            If TemporaryNode IsNot Nothing Then
                TreeViewElements.SelectedNode = TemporaryNode
            End If
            TreeViewElements.ResumeLayout()

        Else
            Expand.SmallImageKey = "ExpandTrue"
            TreeViewElements.CollapseAll()
        End If
    End Sub

    ''' <summary>
    ''' Builds the rich tooltip for the element under the mouse. The static LastHoverElementName
    ''' stops the text from being rebuilt while the mouse stays on the same element, so the tooltip
    ''' changes only when the pointer reaches a different element.
    ''' </summary>
    Private Sub TreeView1_NodeMouseHover(sender As Object, e As System.Windows.Forms.TreeNodeMouseHoverEventArgs) Handles TreeViewElements.NodeMouseHover
        Static LastHoverElementName As String = ""
        Dim Brief As String
        Dim Definition As String
        Dim img As String
        Dim TypeName As String
        Dim Element As TaxonomyWorkbookClass.ElementClass
        Dim ActiveNode As TreeNode

        Definition = ""
        img = ""
        TypeName = ""
        ActiveNode = e.Node

        If ActiveNode IsNot Nothing Then
            If ActiveNode.Name IsNot Nothing Then
                If LastHoverElementName <> ActiveNode.Name Then
                    LastHoverElementName = ActiveNode.Name

                    Element = Taxonomy.GetElement(LastHoverElementName)
                    If Element IsNot Nothing Then
                        ' With empty documentation, a label where "[Abstract]" is not at position
                        ' 0 gets the resource definition, and a label that starts with it gets
                        ' none; otherwise the documentation text is shown.
                        If Element.documentation = "" Then
                            If Element.label.IndexOf("[Abstract]") <> 0 Then
                                Definition = My.Resources.DefinitionOfAbstract
                            End If
                        Else
                            Definition = Element.documentation
                        End If

                        TypeName = Element.type
                        ' Spaces are removed from the type name before it picks the image; False
                        ' is passed, so this tooltip never shows the calculated image.
                        TypeName = TypeName.Replace(" ", "")
                        img = GetTypeImageName(TypeName, False)

                        Brief = "<table><tr>
                               <td><parm><img src='res://Info'></parm></td>
                               <td><b><parm>" & Element.label & "</parm></b></td>
                               </tr></table>
                               <parm><hr noshade size=1 style='margin:2' color=darker></parm>
                               <div style='margin:1 12'>
                               <parm>" & Definition & "</parm></div>
                               <parm><hr noshade size=1 style='margin:2' color=darker></parm>
                               <table><tr>
                               <td><parm><img src='res://" & img & "'></parm></td>
                               <td><b><parm>" & TypeName & "</parm></b></td>
                               </tr></table>"
                    Else
                        Brief = "<table><tr>
                                   <td><parm><img src='res://Warning'></parm></td>
                                   <td><b><parm>Account not found</parm></b></td>
                                   </tr></table>
                                   <parm><hr noshade size=1 style='margin:2' color=darker></parm>
                                   <div style ='margin:1 12'><parm>
                                   Account information Not found
                                   </parm></div>
                                   <parm><hr noshade size=1 style='margin:2' color=darker></parm>
                                   <table><tr>
                                   <td><parm></parm></td>
                                   <td><b><parm></parm></b></td>
                                   </tr></table>"
                    End If

                    ' SetToolTip is given the tree view itself, so one tooltip serves every node
                    ' and is replaced each time the hovered element changes.
                    C1SuperTooltip1.SetToolTip(sender, Brief)
                End If
            End If
        End If
    End Sub

    Private Sub SearchForward_Click(sender As Object, e As EventArgs) Handles SearchForward.Click
        LastSearchButton = SearchForward
        SearchNodesNext()
    End Sub

    Private Sub SearchBackward_Click(sender As Object, e As EventArgs) Handles SearchBackward.Click
        LastSearchButton = SearchBackward
        SearchNodesPrev()
    End Sub

    ''' <summary>
    ''' A right-click fills the detail fields for the node under the pointer without changing the
    ''' selection; a click on empty space passes Nothing, which LoadElementForm ignores.
    ''' </summary>
    Private Sub TreeView1_MouseClick(sender As Object, e As MouseEventArgs) Handles TreeViewElements.MouseClick
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Dim myNode As TreeNode = TreeViewElements.GetNodeAt(e.Location)
            LoadElementForm(myNode)
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the search list only when the search text differs from the one it was last built
    ''' for. The filter is a DataView Like expression on the label column, and setting CaseSensitive
    ''' to False on the table makes it ignore case, as the tree search does.
    ''' </summary>
    Private Sub LoadSearchList()
        If LastSearchTerm = SearchTerm.Text Then
            Exit Sub
        End If

        LastSearchTerm = SearchTerm.Text

        Dim myTable As DataTable = TreeViewDataset.Tables(0)
        myTable.CaseSensitive = False
        MySearchListDataView = TreeViewDataset.DefaultViewManager.CreateDataView(myTable)
        ' Escape quotes and wildcard characters in the search text
        Dim FilterText As New System.Text.StringBuilder
        ' Each quote is doubled, and each [, ], * or % is wrapped in brackets so it matches
        ' literally. Example: 50% [net] becomes 50[%] [[]net[]], which gives the filter label Like
        ' '%50[%] [[]net[]]%'.
        For Each c As Char In SearchTerm.Text
            Select Case c
                Case "'"c
                    FilterText.Append("''")
                Case "["c, "]"c, "*"c, "%"c
                    FilterText.Append("[").Append(c).Append("]")
                Case Else
                    FilterText.Append(c)
            End Select
        Next
        MySearchListDataView.RowFilter = "label Like '%" & FilterText.ToString() & "%'"
        ' The view is kept in MySearchListDataView so that SearchList_SelectedIndexChanged can
        ' index it by position.
        SearchList.DataSource = MySearchListDataView
        SearchList.ValueMember = "name"
        SearchList.DisplayMember = "label"
    End Sub

    ''' <summary>
    ''' Copies the element's fields into the detail controls; a node with no matching element leaves
    ''' the previous values in place.
    ''' </summary>
    Private Sub LoadElementForm(Node As TreeNode)
        If Node IsNot Nothing Then
            If Node.Name IsNot Nothing Then
                Dim e As TaxonomyWorkbookClass.ElementClass
                e = Taxonomy.GetElement(Node.Name)
                If e IsNot Nothing Then
                    With e
                        Prefix.Value = .prefix
                        ElementName.Value = .name
                        Type.Value = .type
                        Enumerations.Value = .enumerations
                        SubstitutionGroup.Value = .substitutionGroup
                        Balance.Value = .balance
                        PeriodType.Value = .periodType
                        Abstract.Checked = .abstract
                        Label.Value = .label
                        Documentation.Value = .documentation
                        DeprecatedLabel.Value = .deprecatedLabel
                        deprecatedDateLabel.Value = .deprecatedDateLabel.ToString() ' Date
                    End With
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Every selection change refreshes the detail fields and the path tree, and points the
    ''' calculation view at the node's element name. FindElement, the searches and
    ''' LoadTreeViewElements all reach those views through this handler.
    ''' </summary>
    Private Sub TreeView1_AfterSelect(sender As Object, e As System.Windows.Forms.TreeViewEventArgs) Handles TreeViewElements.AfterSelect
        LoadFullPath()
        CalculationDisplay2.Result = TreeViewElements.SelectedNode.Name
    End Sub

    ''' <summary>
    ''' Keeps ElementsSelectedTable in step with the check boxes. A check inserts a row ordered by
    ''' the node's Index, and an uncheck removes the row with the node's name. Missing-level nodes
    ''' are skipped by their -1 Tag.
    ''' </summary>
    Private Sub TreeView1_AfterCheck(sender As Object, e As System.Windows.Forms.TreeViewEventArgs) Handles TreeViewElements.AfterCheck
        Dim Added As Boolean = True
        Dim mytable As System.Data.DataTable = CType(ElementsSelected.DataSource, DataTable)
        Dim myrow As DataRow
        Dim j As Int32
        Dim Element As TaxonomyWorkbookClass.ElementClass

        If e.Node.Tag = -1 Then Exit Sub ' exclude root node

        If e.Node.Checked Then
            ' check box selected
            Element = Taxonomy.GetElement(e.Node.Name)
            j = 0

            myrow = mytable.NewRow
            myrow("Index") = e.Node.Tag
            myrow("label") = e.Node.Text
            myrow("name") = e.Node.Name
            myrow("type") = Element.type
            myrow("balance") = Element.balanceToInteger()
            myrow("periodType") = Element.periodTypeToInteger()
            myrow("IsCalculated") = Element.IsCalculated

            ModifyingSelectedItem = True
            ElementsSelected.SelectionMode = SelectionMode.None
            ' The row goes in before the first row with a larger Index, so the table stays in tree
            ' order; if no row is larger, it is appended. Example: with Index values 2 and 7,
            ' checking node 5 inserts it at j = 1, and checking node 9 appends it at j = 2.
            For j = 0 To mytable.Rows.Count - 1
                If mytable.Rows(j)("Index") > myrow("Index") Then
                    mytable.Rows.InsertAt(myrow, j)
                    Added = False
                    Exit For
                End If
            Next

            If Added = True Then
                mytable.Rows.Add(myrow)
                j = mytable.Rows.Count - 1
            End If

            ElementsSelected.SelectionMode = SelectionMode.One
            ' The new row is selected while ModifyingSelectedItem is still True, so
            ' ElementsSelected_SelectedIndexChanged does not call FindElement for it.
            ElementsSelected.SelectedIndex = j
            ModifyingSelectedItem = False
        Else
            ' Exit For after the removal is required, because the row collection cannot be
            ' enumerated further once it has changed.
            For Each r In mytable.Rows
                If r("name") = e.Node.Name Then
                    ModifyingSelectedItem = True
                    mytable.Rows.Remove(r)
                    ModifyingSelectedItem = False
                    Exit For
                End If
            Next

        End If

    End Sub

    ''' <summary>
    ''' Rebuilds TreeViewFullPath as a single branch from the root down to the selected node,
    ''' copying only Name and Text. Parents are gathered from the selected node upward and then
    ''' added in reverse. Example: selecting C under B under A collects C, B, A and builds A &gt; B
    ''' &gt; C.
    ''' </summary>
    Private Sub LoadFullPath()
        LoadElementForm(TreeViewElements.SelectedNode)
        ' get the path of the current treeview selection
        Dim ListOfNodes As New List(Of TreeNode)
        Dim TopMarker = 0
        Dim TopNode, TempNode, PrevNode As TreeNode

        TreeViewFullPath.Nodes.Clear()
        TopNode = TreeViewElements.SelectedNode

        While (TopNode IsNot Nothing)
            ListOfNodes.Add(TopNode)
            TopNode = TopNode.Parent
        End While

        If ListOfNodes.Count > 0 Then
            TopNode = New TreeNode
            TopNode.Name = ListOfNodes(ListOfNodes.Count - 1).Name
            TopNode.Text = ListOfNodes(ListOfNodes.Count - 1).Text
            TreeViewFullPath.Nodes.Add(TopNode)
            PrevNode = TopNode
            For TopMarker = ListOfNodes.Count - 2 To 0 Step -1
                TempNode = New TreeNode
                TempNode.Name = ListOfNodes(TopMarker).Name
                TempNode.Text = ListOfNodes(TopMarker).Text
                PrevNode.Nodes.Add(TempNode)
                PrevNode = TempNode
            Next

            TreeViewFullPath.ExpandAll()
        End If
    End Sub

    Private Sub SearchTerm_KeyPress(sender As Object, e As KeyPressEventArgs) Handles SearchTerm.KeyPress
        ' Search for next node if ENTER key pressed
        If e.KeyChar = ChrW(Keys.Return) Then
            ' Enter repeats the direction of the last search button clicked.
            If LastSearchButton Is Nothing Then LastSearchButton = SearchForward
            If LastSearchButton.Equals(SearchBackward) Then
                SearchNodesPrev()
            Else
                SearchNodesNext()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Reloads the tree only after loading has finished; during Form1_Load the Initializing flag
    ''' blocks it.
    ''' </summary>
    Private Sub ExcludeItems_SelectedIndexChanged(sender As Object, e As EventArgs)
        If Initializing = False Then
            LoadTreeViewElements()
        End If
    End Sub

    Private Sub SearchList_SelectedIndexChanged(sender As Object, e As EventArgs) Handles SearchList.SelectedIndexChanged
        ' Get selected item from search list
        If SearchList.SelectedIndex < 0 Then Exit Sub
        ' SearchList is bound to MySearchListDataView, so the list index is also the row's
        ' position in the view.
        Dim sel As System.Data.DataRowView = MySearchListDataView(SearchList.SelectedIndex)
        If sel IsNot Nothing Then
            Dim s As String = sel("name")
            FindElement(s)
        End If
    End Sub

    Private Sub Filter_Click(sender As Object, e As EventArgs) Handles Filter.Click
        ' apply or remove the filter
        If Filter.Pressed Then
            ' With Filter pressed, the tree starts after the StatementLineItems marker row; with
            ' it released, only the first row is skipped.
            ExcludeItemsText = "StatementLineItems"
        Else
            ExcludeItemsText = "Show all"
        End If
        LoadTreeViewElements()
    End Sub

    ''' <summary>
    ''' Switching statements clears the checked elements, takes the new PresentationID from the
    ''' item's Tag and lists that statement's calculations. When there are none, a "No calculations"
    ''' item with Tag -1 is added.
    ''' </summary>
    Private Sub StatementNumber_SelectedIndexChanged(sender As Object, e As EventArgs) Handles StatementNumber.SelectedIndexChanged
        Dim NewIndex As Integer = StatementNumber.SelectedIndex
        Dim Width As Integer
        Dim OldIndex As Integer = ComboBoxCalculationID.SelectedIndex
        Dim CalcIDList As List(Of TaxonomyWorkbookClass.CalculationListItemClass)
        Dim NewItem As C1.Win.C1Ribbon.RibbonItem
        Dim g As Graphics = Me.CreateGraphics()

        ComboBoxCalculationID.Items.Clear()
        If NewIndex > -1 Then
            ClearElementsSelected()
            PresentationID = StatementNumber.SelectedItem.Tag
            CalcIDList = Taxonomy.GetCalculationListBySchema(PresentationID)
            For Each ci As TaxonomyWorkbookClass.CalculationListItemClass In CalcIDList
                NewItem = ComboBoxCalculationID.Items.Add(ci.Title)
                NewItem.Tag = ci.ID
                NewItem.ToolTip = ci.LinkRole
                Width = Math.Max(Width, MeasureTextSize(ci.ID.ToString(), g, Font, TFlags).Width)
            Next

            If CalcIDList.Count = 0 Then
                NewItem = ComboBoxCalculationID.Items.Add("No calculations")
                NewItem.Tag = -1
                NewItem.ToolTip = "No calculation linkbase included with this schema"
                Width = MeasureTextSize("No calculations", g, Font, TFlags).Width
            End If

            ' Sizes the text area to the widest ID text measured above plus 2 pixels, or to the
            ' width of the placeholder text when there are no calculations.
            ComboBoxCalculationID.TextAreaWidth = Width + 2
            ' When the index changes, ComboBoxCalculationID_SelectedIndexChanged reloads the tree;
            ' when the old index was already 0, that change may not be raised, so the tree is
            ' loaded here directly.
            ComboBoxCalculationID.SelectedIndex = 0
            If OldIndex = ComboBoxCalculationID.SelectedIndex Then
                LoadTreeViewElements()
            End If
        End If

        g.Dispose()
    End Sub

    ''' <summary>
    ''' Sends the chosen calculation ID, or -1 with no selection, to the calculation view, then
    ''' reloads the tree, which reads the same Tag into CalculationID.
    ''' </summary>
    Private Sub ComboBoxCalculationID_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxCalculationID.SelectedIndexChanged
        If ComboBoxCalculationID.SelectedItem Is Nothing Then
            CalculationDisplay2.CalculationID = -1
        Else
            CalculationDisplay2.CalculationID = ComboBoxCalculationID.SelectedItem.Tag
        End If
        LoadTreeViewElements()
    End Sub

    ''' <summary>
    ''' Turns the image names from GetTypeImageName into bitmaps for the owner-drawn list; "Warning"
    ''' and any name not listed here fall to the warning image.
    ''' </summary>
    Private Function GetTypeImage(ImageName As String) As System.Drawing.Image
        ' Get account type image given the account type
        Select Case ImageName
            Case "Title"
                Return My.Resources.typeTitle
            Case "Calculated"
                Return My.Resources.typeCalculated
            Case "Posting"
                Return My.Resources.typePosting
            Case "Stock"
                Return My.Resources.typeStock
            Case "Date"
                Return My.Resources.typeDate
            Case "Unknown"
                Return My.Resources.typeUnknown
            Case Else
                Return My.Resources.Warning
        End Select
    End Function

    ''' <summary>
    ''' Maps an XBRL item type to an image key, and IsCalculated takes precedence over the type.
    ''' Matching is exact. Example: xbrli:monetaryItemType gives "Posting", num:perShareItemType
    ''' gives "Stock", and a type not listed gives "Warning".
    ''' </summary>
    Private Function GetTypeImageName(type As String, IsCalculated As Boolean) As String
        ' Get account type image given the account type
        If IsCalculated Then Return "Calculated"

        Select Case type
            Case "xbrli:stringItemType", "xbrli:normalizedStringItemType"
                Return "Title"
            Case "xbrli:monetaryItemType", "xbrli:integerItemType", "xbrli:decimalItemType", "xbrli:positiveIntegerItemType"
                Return "Posting"
            Case "xbrli:sharesItemType", "num:perShareItemType"
                Return "Stock"
            Case "xbrli:dateItemType", "xbrli:gYearItemType", "xbrli:gYearMonthItemType", "xbrli:gMonthDayItemType"
                Return "Date"
            Case "xbrli:anyURIItemType", "xbrli:booleanItemType", "xbrli:durationItemType", "xbrli:pureItemType"
                Return "Unknown"
            Case Else
                Return "Warning"
        End Select
    End Function

    ''' <summary>
    ''' Measures the text once without a Graphics to get a proposed size, then measures again
    ''' against g with that size and Flags; the NoPadding in TFlags leaves out the side padding that
    ''' TextRenderer would otherwise add.
    ''' </summary>
    Private Function MeasureTextSize(s As String, g As Graphics, f As Font, Optional Flags As TextFormatFlags = TFlags) As Size
        Dim FirstEstimate As New Size

        ' uses 2 step sizing - first a quick estimate, then more accurate but much slower method
        FirstEstimate = TextRenderer.MeasureText(s, f)

        Return TextRenderer.MeasureText(g, s, f, FirstEstimate, Flags)
    End Function

    ''' <summary>
    ''' Selecting a row in the side list selects its node in the tree by name, unless the change
    ''' comes from code that has raised ModifyingSelectedItem.
    ''' </summary>
    Private Sub ElementsSelected_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ElementsSelected.SelectedIndexChanged
        Dim myrow As DataRow

        If ModifyingSelectedItem Then Exit Sub
        If ElementsSelected.SelectedIndex < 0 Then Exit Sub

        myrow = ElementsSelected.DataSource.Rows(ElementsSelected.SelectedIndex)
        If myrow IsNot Nothing Then
            FindElement(myrow.Item("name"))
        End If
    End Sub

    ''' <summary>
    ''' Owner-draws each side-list row as three icons (type, balance, period type) followed by the
    ''' label, moving Offset right by each icon's width plus 2 pixels. Example: with 16-pixel icons,
    ''' the label starts 54 pixels after Bounds.Left plus the form's left padding. Errors while
    ''' drawing are shown in a message box.
    ''' </summary>
    Private Sub ElementsSelected_DrawItem(sender As Object, e As System.Windows.Forms.DrawItemEventArgs) Handles ElementsSelected.DrawItem
        If ModifyingSelectedItem Then Exit Sub
        If e.Index = -1 Then Exit Sub
        Dim data = ElementsSelected.Items(e.Index)
        Dim g As Graphics = e.Graphics
        Try
            ' A row already removed from the table is in the Detached state and is not drawn.
            If data.row.RowState = DataRowState.Detached Then Exit Sub
            Debug.Print(data.row.RowState.ToString)
            Dim LabelSize As Size = MeasureTextSize(data("label"), g, Font)

            e.DrawBackground()
            Dim Offset As Int32
            Dim img As System.Drawing.Image
            Dim top As Int32
            Dim r As Rectangle

            img = GetTypeImage(GetTypeImageName(data("type"), data("IsCalculated")))
            Offset = e.Bounds.Left + Padding.Left
            top = e.Bounds.Top + ((e.Bounds.Height / 2) - (img.Width / 2))
            r = New Rectangle(New Point(Offset, top), img.Size)
            g.DrawImageUnscaledAndClipped(img, r)
            Offset += img.Width + 2

            ' The balance and periodType columns hold the integers that balanceToInteger and
            ' periodTypeToInteger stored in TreeView1_AfterCheck, compared here with the
            ' workbook's enums; any other value draws a blank image so the columns stay aligned.
            Select Case data("balance")
                Case TaxonomyWorkbookClass.balanceEnums.credit
                    img = My.Resources.balanceCredit
                Case TaxonomyWorkbookClass.balanceEnums.debit
                    img = My.Resources.balanceDebit
                Case Else
                    img = My.Resources.ImageBlank
            End Select
            top = e.Bounds.Top + ((e.Bounds.Height / 2) - (img.Width / 2))
            r = New Rectangle(New Point(Offset, top), img.Size)
            g.DrawImageUnscaledAndClipped(img, r)
            Offset += img.Width + 2

            Select Case data("periodType")
                Case TaxonomyWorkbookClass.periodTypeEnums.duration
                    img = My.Resources.periodTypeDuration
                Case TaxonomyWorkbookClass.periodTypeEnums.instant
                    img = My.Resources.periodTypeInstant
                Case Else
                    img = My.Resources.ImageBlank
            End Select
            top = e.Bounds.Top + ((e.Bounds.Height / 2) - (img.Width / 2))
            r = New Rectangle(New Point(Offset, top), img.Size)
            g.DrawImageUnscaledAndClipped(img, r)
            Offset += img.Width + 2

            top = e.Bounds.Top + ((e.Bounds.Height / 2) - (LabelSize.Height / 2))
            Dim p = New Point(Offset, top)
            g.DrawString(data("label"), Font, Brushes.Black, p)

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Looks for nodes whose Name equals SearchName at every level and selects the first one, which
    ''' raises AfterSelect; the Boolean result tells FileOpen_Click whether a node was found.
    ''' </summary>
    Private Function FindElement(SearchName As String) As Boolean
        Dim foundNode As TreeNode()

        ' Finds element and selects it
        foundNode = TreeViewElements.Nodes.Find(SearchName, True)

        If foundNode.Count > 0 Then
            TreeViewElements.SelectedNode = foundNode(0)
            Return True
        End If
        Return False
    End Function

    Private Sub Filesave_Click(sender As Object, e As EventArgs) Handles FileSave.Click
        SaveFile()
    End Sub

    ''' <summary>
    ''' Reads the format SaveFile writes. The first line is a header that must match exactly, and
    ''' the second line is read and ignored. The third line carries the statement ID between
    ''' StatementID tags, and one element name follows per line.
    ''' </summary>
    Private Sub FileOpen_Click(sender As Object, e As EventArgs) Handles FileOpen.Click
        ' Open a text file with element names on each line, and sets the selected statement as needed
        Dim ElementName As String
        Dim VerifyStatementLoaded As Boolean = False
        Dim filename As String
        Dim OFD1 = New OpenFileDialog()
        OFD1.Filter = "Text file|*.txt"
        OFD1.Title = "Open a Text File"

        If OFD1.ShowDialog = DialogResult.OK Then
            filename = OFD1.FileName
            Try

                Using sr As New System.IO.StreamReader(filename)
                    ElementName = sr.ReadLine()
                    If ElementName <> "<JalnoVexElementListing>" Then
                        Throw New Exception("Not a JalnoVex Element File!")
                    End If

                    ElementName = sr.ReadLine ' <PresentationLink>
                    ElementName = sr.ReadLine()
                    ' 13 is the length of "<StatementID>", so the text after the opening tag
                    ' remains, and the next line cuts it at the closing tag. Example:
                    ' <StatementID>42</StatementID> gives 42, and Val reads the leading number.
                    ElementName = ElementName.Substring(ElementName.IndexOf("<StatementID>") + 13)
                    ElementName = ElementName.Substring(0, ElementName.IndexOf("</StatementID>"))
                    Dim id As Int32 = Val(ElementName)

                    ' Selecting the statement item raises StatementNumber_SelectedIndexChanged,
                    ' which clears the checked list and rebuilds the tree before any name below is
                    ' looked up.
                    For Each item As C1.Win.C1Ribbon.RibbonItem In StatementNumber.Items
                        If item.Tag = id Then
                            StatementNumber.SelectedItem = item
                            VerifyStatementLoaded = True
                            Exit For
                        End If
                    Next

                    If VerifyStatementLoaded Then
                        While Not sr.EndOfStream
                            ElementName = sr.ReadLine
                            ' Checking the found node raises TreeView1_AfterCheck, which adds its
                            ' row in tree order; names that are not in the tree are passed over.
                            If FindElement(ElementName) Then
                                TreeViewElements.SelectedNode.Checked = True
                            End If
                        End While
                    End If
                End Using

            Catch ex As Exception
                Console.WriteLine(ex.Message)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Writes the format that FileOpen_Click reads, so any change to one must be matched in the
    ''' other. Rows come out in tree order because AfterCheck keeps them sorted. With no statement
    ''' chosen there is nothing to save, and no dialog opens.
    ''' </summary>
    Private Sub SaveFile()
        ' Save a list of accounts selected for later reload
        If StatementNumber.SelectedItem Is Nothing Then Exit Sub
        Dim SFD1 As New SaveFileDialog()

        SFD1.Filter = "Text file|*.txt"
        SFD1.Title = "Save a Text File"
        SFD1.FileName = TextfileName

        If SFD1.ShowDialog() = DialogResult.OK AndAlso SFD1.FileName <> "" Then
            Using sw As New System.IO.StreamWriter(SFD1.FileName)
                ' Add some text to the file.
                sw.WriteLine("<JalnoVexElementListing>")
                sw.WriteLine("<PresentationLink>")
                ' Presentation link title is important as it defines which reports group these elements
                sw.WriteLine("<StatementID>" & StatementNumber.SelectedItem.Tag.ToString & "</StatementID>")
                ' element ID is the name of the element in the us-gaap namespace.  id=1
                For Each r As DataRow In ElementsSelectedTable.Rows
                    sw.WriteLine(r("name"))
                Next
            End Using
        End If
    End Sub

    ''' <summary>
    ''' Loads the workbook chosen through Taxonomy.GetFileName with the progress controls shown.
    ''' During LoadDataset the table events reset and step PB1, and DoEvents keeps the form
    ''' repainting. Afterwards the statement list is filled and dropped down so that a statement can
    ''' be picked.
    ''' </summary>
    Private Sub ExcelFileOpenFileOpen_Click(sender As Object, e As EventArgs) Handles LoadExcelSchema.Click
        ' Opens the 'taxonomy dataset.xlsx' file
        ' It will look there for the extracted .CSV documents created by the XBRL extractor tool
        If Taxonomy.GetFileName Then
            ' PB1 shows 12 until the first TableLoadStart event resets it to 0.
            PB1.Value = 12
            LoadingTable.Text = "Reading file"
            PB1.Visible = True
            LoadingTable.Visible = True
            Cursor = Cursors.WaitCursor
            Application.DoEvents()
            Taxonomy.LoadDataset()
            LoadStatementNumber()
            Cursor = Cursors.Default
            PB1.Visible = False
            LoadingTable.Visible = False
            StatementNumber.DroppedDown = True
        End If
    End Sub

    Private Sub Save_Click(sender As Object, e As EventArgs) Handles Save.Click
        ' Save Text file
        SaveFile()
    End Sub

    Private Sub ShowToolTips_Click(sender As Object, e As EventArgs) Handles ShowToolTips.Click
        ' Toggles the tooltips on or off
        C1SuperTooltip1.Active = ShowToolTips.Pressed
    End Sub

    Private Sub ShowTabs_Click(sender As Object, e As EventArgs) Handles ShowTabs.Click
        ' Toggles the visibility of the tab group
        C1SplitterPanelTabs.Visible = ShowTabs.Pressed
    End Sub

    Private Sub FileMenu_DropDown(sender As Object, e As EventArgs) Handles FileMenu.DropDown
        ' Disable some menu options if the file is not open
        Dim WorkbookLoaded As Boolean

        ' Checked each time the menu drops down, so Open and Save are enabled only once a dataset
        ' has been loaded.
        WorkbookLoaded = Taxonomy.Dataset IsNot Nothing
        FileOpen.Enabled = WorkbookLoaded
        FileSave.Enabled = WorkbookLoaded
    End Sub

    ' Show some tooltips to help the user navigate around the app
    Private Sub Form1_GotFocus(sender As Object, e As EventArgs) Handles MyBase.GotFocus
        ' Shows the "open file" hint on the status bar each time the form gets focus.
        C1SuperTooltip1.Show("open file", C1StatusBar1)
    End Sub

End Class
