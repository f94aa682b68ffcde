''' <summary>
''' Drives the main form through a test harness to check two things: that opening the sample
''' workbook reports each sheet as it loads and fills the statement list, and that viewing a
''' statement builds the element tree, the calculation choices and the window caption. Later tests
''' start from the balance sheet view. They check how selecting, right-clicking or hovering over a
''' tree node, or choosing another calculation, changes the detail fields, node icons and
''' calculation lines. Each test makes its own harness inside a Using block, so no form state
''' carries over between tests.
''' </summary>
Public Class LoadViewAndInspectTests
    <Fact>
    Public Sub LoadWorkbookNamesEachSheetAndListsTheStatements()
        Using H As New Harness
            Dim Sheets As New List(Of String)
            ' The handler reads the loading label at each table-start event, so the list records
            ' what the label showed as each sheet began, in load order.
            AddHandler H.Taxonomy.TableLoadStart, Sub(s, e) Sheets.Add(H.Form.LoadingTable.Text)
            Harness.AnswerFileDialog(Harness.Sample)
            H.StripItem("LoadExcelSchema").PerformClick()
            ' Loading finishes with the statement drop-down open, and it is closed again before
            ' the remaining checks.
            Assert.True(DirectCast(H.StripItem("StatementNumber"), ToolStripComboBox).DroppedDown)
            H.Form.StatementNumber.DroppedDown = False
            ' Sheet names appear as the label shows them, with spaces, unlike the underscored
            ' table names that WorkbookTests reads from the dataset.
            Assert.Equal({"Elements", "Presentation Link", "Calculation Link", "Definition Link", "Reference Link", "DTS", "LinkBase Summary", "Other Global Definitions"}, Sheets)
            Assert.Equal({"104000 - Statement - Statement of Financial Position", "124000 - Statement - Income Statement"}, H.Form.StatementNumber.Items.Select(Function(i) i.Text))
            ' Each item's Tag holds the numeric statement ID that also begins its text.
            Assert.Equal({104000, 124000}, H.Form.StatementNumber.Items.Select(Function(i) CInt(i.Tag)))
            ' The progress bar is hidden again once loading is done.
            Assert.False(H.Form.PB1.Visible)

            ' Loading the same sample a second time leaves exactly the same two statements, so the
            ' list is rebuilt rather than appended to.
            H.LoadSample()
            Assert.Equal({104000, 124000}, H.Form.StatementNumber.Items.Select(Function(i) CInt(i.Tag)))
        End Using
    End Sub

    <Fact>
    Public Sub ViewStatementFillsCalculationsTreeAndCaption()
        Using H As New Harness
            H.ViewBalanceSheet()
            ' Statement 104000 offers two calculations, 104000 and 104100, matching what
            ' GetCalculationListBySchema(104000) returns in WorkbookTests.
            Assert.Equal({"104000 - Statement - Statement of Financial Position", "104100 - Statement - Statement of Financial Position, Equity"}, H.Form.ComboBoxCalculationID.Items.Select(Function(i) i.Text))
            ' Leading spaces give each node's depth: Cash sits two levels down, under
            ' AssetsCurrentAbstract inside AssetsAbstract.
            Assert.Equal({"AssetsAbstract", " AssetsCurrentAbstract", "  Cash", "  AccountsReceivableNetCurrent", "  AssetsCurrent", " PropertyPlantAndEquipmentNet", " Assets",
                          "LiabilitiesAndStockholdersEquityAbstract", " AccountsPayableCurrent", " StockholdersEquity", " LiabilitiesAndStockholdersEquity", "CommonStockSharesOutstanding"}, H.TreeOutline())
            ' The icon key tells the node kind: an abstract heading shows Title, a plain
            ' contributor shows Posting, a total of the current calculation shows Calculated, and
            ' the share count shows Stock.
            Assert.Equal({"Title", "Posting", "Calculated", "Stock"}, {"AssetsAbstract", "Cash", "AssetsCurrent", "CommonStockSharesOutstanding"}.Select(Function(n) H.Node(n).ImageKey))
            ' The caption is the statement text followed by the tree's record count, here the 12
            ' entries listed above.
            Assert.Equal("104000 - Statement - Statement of Financial Position 12 records", H.Form.Text)
            ' After the tree is built, its first node is selected.
            Assert.Equal("AssetsAbstract", H.Form.TreeViewElements.SelectedNode.Name)

            ' Income statement 124000 has no calculation, so the combo holds a single placeholder
            ' and the display's CalculationID falls to -1.
            H.Form.StatementNumber.SelectedIndex = 1
            Assert.Equal({"No calculations"}, H.Form.ComboBoxCalculationID.Items.Select(Function(i) i.Text))
            Assert.Equal(-1, H.Form.CalculationDisplay2.CalculationID)
            Assert.Equal({"Revenues", "CostOfRevenue", "GrossProfit"}, H.TreeOutline())
            ' The count of 3 matches the tree entries, not the six presentation rows that
            ' WorkbookTests reads for 124000.
            Assert.Equal("124000 - Statement - Income Statement 3 records", H.Form.Text)
        End Using
    End Sub

    <Fact>
    Public Sub ChooseCalculationMarksItsTotals()
        Using H As New Harness
            H.ViewBalanceSheet()
            ' Index 1 is calculation 104100, the equity calculation.
            H.Form.ComboBoxCalculationID.SelectedIndex = 1
            Assert.Equal(104100, H.Form.CalculationDisplay2.CalculationID)
            ' In 104100 StockholdersEquity is the total, so it turns Calculated, while Assets is
            ' only a contributor there and goes back to Posting.
            Assert.Equal("Calculated", H.Node("StockholdersEquity").ImageKey)
            Assert.Equal("Posting", H.Node("Assets").ImageKey)
        End Using
    End Sub

    ''' <summary>
    ''' Renders each label of the display as its icon key without the Calculated suffix, then its
    ''' left offset, then its text, so "Plus 20 Cash" is a Plus line indented by 20 pixels.
    ''' </summary>
    Private Shared Function Lines(Display As CalculationDisplay) As String()
        Return Display.Controls.Cast(Of Label).Select(Function(l) l.ImageKey.Replace("Calculated", "") & " " & l.Left & " " & l.Text).ToArray()
    End Function

    <Fact>
    Public Sub InspectElementFillsPathDetailAndCalculation()
        Using H As New Harness
            H.ViewBalanceSheet()
            H.Form.TreeViewElements.SelectedNode = H.Node("AccountsReceivableNetCurrent")
            ' The path tree is rooted at the top ancestor of the selected node.
            Dim Path = H.Form.TreeViewFullPath.Nodes
            Assert.Equal("AssetsAbstract", Path(0).Name)
            ' AccountsReceivableNetCurrent sits two levels below AssetsAbstract, under
            ' AssetsCurrentAbstract.
            Assert.Equal("AccountsReceivableNetCurrent", Path(0).Nodes(0).Nodes(0).Name)
            ' The detail fields are read in a fixed order, and Enumerations stays empty for this
            ' monetary item.
            Assert.Equal({"us-gaap", "AccountsReceivableNetCurrent", "xbrli:monetaryItemType", "", "xbrli:item", "debit", "instant", "Accounts Receivable, Net, Current", "Amounts due from customers, less allowances.", "Receivables (deprecated label)"},
                         {H.Form.Prefix, H.Form.ElementName, H.Form.Type, H.Form.Enumerations, H.Form.SubstitutionGroup, H.Form.Balance, H.Form.PeriodType, H.Form.Label, H.Form.Documentation, H.Form.DeprecatedLabel}.Select(Function(t) t.Text))
            ' The deprecation label parses back to the same date the workbook stores in
            ' deprecatedDateLabel.
            Assert.Equal(New Date(2016, 6, 30), Date.Parse(H.Form.deprecatedDateLabel.Text))
            Assert.False(H.Form.Abstract.Checked)
            ' AccountsReceivableNetCurrent is not a total in calculation 104000, so no calculation
            ' lines are shown.
            Assert.Empty(H.Form.CalculationDisplay2.Controls)

            H.Form.TreeViewElements.SelectedNode = H.Node("Assets")
            ' Cash and receivables are indented 20 because they roll into Assets, Current, which
            ' is indented 10, and the Equals line for the Assets total sits at 0.
            Assert.Equal({"Plus 20 Cash", "Plus 20 Accounts Receivable, Net, Current", "Plus 10 Assets, Current", "Plus 10 Property, Plant and Equipment, Net", "Equals 0 Assets"}, Lines(H.Form.CalculationDisplay2))
            ' With five lines the display grows taller than five rows of 16 pixels to fit them.
            Assert.True(H.Form.CalculationDisplay2.Height > 5 * 16)

            H.Form.ComboBoxCalculationID.SelectedIndex = 1
            H.Form.TreeViewElements.SelectedNode = H.Node("StockholdersEquity")
            ' Under 104100 AccountsPayableCurrent carries weight -1, which appears as a Minus
            ' line.
            Assert.Equal({"Plus 10 Assets", "Minus 10 Accounts Payable, Current", "Equals 0 Stockholders' Equity"}, Lines(H.Form.CalculationDisplay2))
            ' The detail label follows the newly selected element.
            Assert.Equal("Stockholders' Equity", H.Form.Label.Text)
        End Using
    End Sub

    <Fact>
    Public Sub RightClickShowsDetailWithoutMovingTheSelection()
        Using H As New Harness
            H.ViewBalanceSheet()
            Dim Bounds = H.Node("Cash").Bounds
            ' The handler is called directly with a right-button click two pixels inside the Cash
            ' node's bounds, so the hit test lands on Cash.
            H.Invoke("TreeView1_MouseClick", H.Form.TreeViewElements, New MouseEventArgs(MouseButtons.Right, 1, Bounds.X + 2, Bounds.Y + 2, 0))
            Assert.Equal("Cash", H.Form.ElementName.Text)
            ' A right-click fills the detail fields but leaves the tree's selection where it was.
            Assert.Equal("AssetsAbstract", H.Form.TreeViewElements.SelectedNode.Name)
        End Using
    End Sub

    <Fact>
    Public Sub HoverShowsTheElementTooltip()
        Using H As New Harness
            H.ViewBalanceSheet()
            ' Fires the hover handler for a node, then reads the tooltip the form set on the tree.
            Dim Hover = Function(N As TreeNode)
                            H.Invoke("TreeView1_NodeMouseHover", H.Form.TreeViewElements, New TreeNodeMouseHoverEventArgs(N))
                            Return H.Form.C1SuperTooltip1.GetToolTip(H.Form.TreeViewElements)
                        End Function
            ' A non-abstract element shows its name, documentation and type, each on its own line.
            Assert.Equal("Cash" & vbLf & "Currency on hand and demand deposits." & vbLf & "xbrli:monetaryItemType", Hover(H.Node("Cash")))
            ' For AssetsAbstract the tooltip begins with its label and a note on abstract
            ' elements, and only that start is checked.
            Assert.StartsWith("Assets [Abstract]" & vbLf & "According to the definition of abstract", Hover(H.Node("AssetsAbstract")))
            ' AssetsCurrentAbstract instead gets its label with an [Abstract] prefix, followed by
            ' its type.
            Assert.Equal("[Abstract] Assets, Current" & vbLf & "xbrli:stringItemType", Hover(H.Node("AssetsCurrentAbstract")))
            ' A node whose name is not in the workbook gets fallback text instead of an error.
            Assert.Equal("Account not found" & vbLf & "Account information Not found", Hover(New TreeNode With {.Name = "NoSuchElement"}))
        End Using
    End Sub
End Class
