''' <summary>
''' Loads the sample workbook straight into TaxonomyWorkbookClass, with no form, and checks the
''' dataset tables it builds and its lookup methods. Each test calls Loaded for a fresh instance,
''' which sets FileName and then calls LoadDataset. The checks cover row counts, typed values in
''' single rows, the link role and schema tables, and lookups by statement ID and element name.
''' </summary>
Public Class WorkbookTests
    Private Shared Function Loaded() As TaxonomyWorkbookClass
        Dim Taxonomy As New TaxonomyWorkbookClass With {.FileName = Harness.Sample}
        Taxonomy.LoadDataset()
        Return Taxonomy
    End Function

    ''' <summary>
    ''' Turns one column into strings, row by row, in table order.
    ''' </summary>
    Private Shared Function Column(Table As DataTable, Name As String) As String()
        Return Table.Rows.Cast(Of DataRow).Select(Function(r) r(Name).ToString()).ToArray()
    End Function

    <Fact>
    Public Sub LoadDatasetFillsTheTablesAsTheSampleHoldsThem()
        Dim Tables = Loaded().Dataset.Tables
        ' Each count belongs to one dataset table, and the table names use underscores where the
        ' sheet labels have spaces.
        Assert.Equal({19, 21, 11, 2, 2, 8, 3, 1}, {"Elements", "Presentation_Link", "Calculation_Link", "Definition_Link", "Reference_Link", "DTS", "Linkbase_Summary", "Other_Global_Definitions"}.Select(Function(t) Tables(t).Rows.Count))
        ' No element row is named DocumentType after loading.
        Assert.DoesNotContain("DocumentType", Column(Tables("Elements"), "name"))

        Dim Receivable = Tables("Elements").Select("name='AccountsReceivableNetCurrent'").Single()
        Assert.Equal(New Date(2016, 6, 30), Receivable("deprecatedDateLabel"))
        Assert.True(Tables("Elements").Select("name='AssetsAbstract'").Single()("abstract"))
        ' An element with no deprecation date holds Date.MinValue rather than a database null.
        Assert.Equal(Date.MinValue, Tables("Elements").Select("name='Cash'").Single()("deprecatedDateLabel"))

        Dim Payable = Tables("Calculation_Link").Select("linkroleindex=104100 AND name='AccountsPayableCurrent'").Single()
        ' Weight -1 marks a subtracted item, and the parent keeps its prefix.
        Assert.Equal({"-1", "20", "us-gaap:StockholdersEquity", "stm/us-gaap-stm-sfp-eq-cal-2016.xml"}, {"weight", "order", "parent", "systemid"}.Select(Function(c) Payable(c).ToString()))
        Assert.Equal({"True", "False", "stm/us-gaap-stm-sfp-def-2016.xml"}, {"usable", "closed", "systemid"}.Select(Function(c) Tables("Definition_Link").Rows(0)(c).ToString()))

        ' LinkRole pairs each statement ID with its link source: presentation roles first, then
        ' calculation, then definition.
        Assert.Equal({"104000 Presentation Link", "124000 Presentation Link", "104000 Calculation Link", "104100 Calculation Link", "104000 Definition Link"},
                     Tables("LinkRole").Rows.Cast(Of DataRow).Select(Function(r) r("linkroleindex") & " " & r("linkrolesource")))
        ' Schema has one row per statement, so 104100 is not a statement of its own and shows up
        ' only among SchemaItems.
        Assert.Equal({"104000", "124000"}, Column(Tables("Schema"), "ID"))
        Assert.Equal({"104000", "104000", "104100", "104000", "124000"}, Column(Tables("SchemaItems"), "ID"))
        ' The types line up with the IDs above, one per SchemaItems row.
        Assert.Equal({"Presentation Linkbase", "Calculation Linkbase", "Calculation Linkbase", "Definition Linkbase", "Presentation Linkbase"}, Column(Tables("SchemaItems"), "Type"))
    End Sub

    <Fact>
    Public Sub LookupsAnswerFromTheLoadedWorkbook()
        Dim Taxonomy = Loaded()
        ' Calculation ID -1 asks for the presentation with no calculation, the same value the form
        ' shows when a statement has none.
        Dim Accounts = Taxonomy.GetPresentationDataset(124000, -1).Tables(0)
        Assert.Equal({"IncomeStatementAbstract", "StatementTable", "StatementLineItems", "Revenues", "CostOfRevenue", "GrossProfit"}, Column(Accounts, "name"))
        ' Depth counts levels from the statement root, so the three line items share depth 3.
        Assert.Equal({"0", "1", "2", "3", "3", "3"}, Column(Accounts, "depth"))
        ' With calculation 104000, only the totals of that calculation are flagged IsCalculated.
        Assert.Equal({"AssetsCurrent", "Assets", "LiabilitiesAndStockholdersEquity"},
                     Taxonomy.GetPresentationDataset(104000, 104000).Tables(0).Select("IsCalculated").Select(Function(r) CStr(r("name"))))

        Assert.Equal({"104000 http://fasb.org/us-gaap/role/statement/StatementOfFinancialPosition", "104100 http://fasb.org/us-gaap/role/statement/StatementOfFinancialPositionEquity"},
                     Taxonomy.GetCalculationListBySchema(104000).Select(Function(c) c.ID & " " & c.LinkRole))
        ' Income statement 124000 has no calculation, which gives an empty list.
        Assert.Empty(Taxonomy.GetCalculationListBySchema(124000))

        Dim Equity = Taxonomy.GetElement("StockholdersEquity")
        Assert.Equal({"us-gaap", "credit", "instant", "Stockholders' Equity"}, {Equity.prefix, Equity.balance, Equity.periodType, Equity.label})
        ' IsCalculated on the element holds without naming a calculation, and StockholdersEquity
        ' is a total in 104100.
        Assert.True(Equity.IsCalculated)
        ' The conversions map the balance and period type strings to their enum members.
        Assert.Equal({TaxonomyWorkbookClass.balanceEnums.credit, TaxonomyWorkbookClass.periodTypeEnums.instant}, {Equity.balanceToInteger(), Equity.periodTypeToInteger()})
        Assert.False(Taxonomy.GetElement("Cash").IsCalculated)
        ' An unknown name returns Nothing rather than throwing.
        Assert.Null(Taxonomy.GetElement("NoSuchElement"))

        Assert.Equal("124000 - Statement - Income Statement", Taxonomy.GetLinkRoleDefinition(124000))
        ' An unknown statement ID gives fallback text.
        Assert.Equal("Definition not found", Taxonomy.GetLinkRoleDefinition(999999))
    End Sub
End Class
