' Loads a taxonomy workbook into an in-memory DataSet and answers lookups against it. GetFileName
' chooses the .xlsx path. LoadDataset opens it with C1XLBook, CreateTables builds eleven typed
' tables, and LoadTables fills them one sheet at a time; each loader reads 1-based rows through
' GetCellText and reports progress through two reused event-argument objects. The three link-sheet
' loaders also fill the LinkRole table as a side effect, and LoadTableSchema then uses those rows
' to give schemas and schema items their IDs and titles. Every query method reads the Dataset
' field, so LoadDataset has to run first.
Imports System.IO
Imports System.Windows.Forms
Imports System.Xml
Imports C1.C1Excel
Public Class TaxonomyWorkbookClass
  ''' <summary>
  ''' Workbook path. GetFileName sets it and LoadDataset reads it.
  ''' </summary>
  Public FileName As String
  ''' <summary>
  ''' Replaced on each LoadDataset call. It stays Nothing until the first load, and only
  ''' GetCalculationList checks for that.
  ''' </summary>
  Public Dataset As DataSet

  Public Class TableLoadStartEventArgs
    Inherits EventArgs
    ''' <summary>
    ''' Name of the worksheet being loaded, taken from worksheet.Name.
    ''' </summary>
    Public TableName As String
    ''' <summary>
    ''' Row count from GetMaxRows. OnTableLoadStart also uses it to set how often TableLoading
    ''' fires.
    ''' </summary>
    Public Property TotalRecords As Integer
  End Class
  Public Event TableLoadStart As EventHandler(Of TableLoadStartEventArgs)
  Public Class TableLoadingEventArgs
    Inherits EventArgs
    ''' <summary>
    ''' 1-based worksheet row that was just reached, not a count of rows kept.
    ''' </summary>
    Public Property RecordNumber As Integer
  End Class
  Public Event TableLoading As EventHandler(Of TableLoadingEventArgs)

  ''' <summary>
  ''' One instance is reused for every raise, so a handler that keeps the argument object will see
  ''' it overwritten by the next table or row.
  ''' </summary>
  Private argStart As New TableLoadStartEventArgs
  Private argLoad As New TableLoadingEventArgs
  ''' <summary>
  ''' Calls to skip between TableLoading raises. It is recomputed for each table in
  ''' OnTableLoadStart.
  ''' </summary>
  Private RowCountTrigger As Integer
  ''' <summary>
  ''' Per-table counter of TableLoading calls. The loaders declare locals with the same name that
  ''' shadow this field, so only the event methods touch it.
  ''' </summary>
  Private RowCount As Integer

  ''' <summary>
  ''' Returns True and sets FileName only when the user confirms the dialog. On cancel, FileName
  ''' keeps its previous value.
  ''' </summary>
  Public Function GetFileName() As Boolean
    Dim dlg As New OpenFileDialog()
    dlg.Filter = "Excel|*.xlsx"
    dlg.Title = "Open an Excel Workbook File"
    If dlg.ShowDialog() = DialogResult.OK Then
      FileName = dlg.FileName
      Return True
    End If
    Return False
  End Function

  ''' <summary>
  ''' Builds a new single-table DataSet listing the elements of one presentation link role, joined
  ''' to their Elements row for the type. IsCalculated is True when the element is a parent in the
  ''' chosen calculation link role. Presentation rows whose name has no match in Elements are
  ''' dropped, and Elements holds only the "us-gaap" rows.
  ''' </summary>
  Public Function GetPresentationDataset(PresentationID As Integer, CalculationID As Integer) As DataSet
    Dim dsReturn As New DataSet
    dsReturn.Tables.Add("Accounts")
    Dim t As DataTable = dsReturn.Tables("Accounts")
    Dim r As DataRow
    t.Columns.Add("name", Type.GetType("System.String"))
    t.Columns.Add("label", Type.GetType("System.String"))
    t.Columns.Add("type", Type.GetType("System.String"))
    t.Columns.Add("linkroleindex", Type.GetType("System.Int32"))
    t.Columns.Add("depth", Type.GetType("System.Int16"))
    t.Columns.Add("order", Type.GetType("System.Decimal"))
    t.Columns.Add("IsCalculated", Type.GetType("System.Boolean"))
    Dim tElements As DataTable = Dataset.Tables("Elements")
    Dim tPresentation_Link As DataTable = Dataset.Tables("Presentation_Link")
    ' Sorted by parent so that Calc.Find can match a qualified "prefix:name" against the parent
    ' column of the chosen calculation role.
    Dim Calc As New DataView(Dataset.Tables("Calculation_Link"), "[linkroleindex]=" & CalculationID.ToString, "[parent]", DataViewRowState.CurrentRows)
    ' Inner join on name filtered to one link role. A name that occurs in several Elements rows
    ' yields one output row per match.
    Dim Query = From Presentation In tPresentation_Link
                Join Element In tElements On Presentation.Field(Of String)("name") Equals Element.Field(Of String)("name")
                Where Presentation.Field(Of Integer)("linkroleindex") = PresentationID
    Dim QueryElement = From e In Query
                       Select New With {.prefix = e.Element.Field(Of String)("prefix"),
                                        .label = e.Element.Field(Of String)("label"),
                                        .name = e.Element.Field(Of String)("name"),
                                        .type = e.Element.Field(Of String)("type"),
                                        .linkroleindex = e.Presentation.Field(Of Integer)("linkroleindex"),
                                        .Depth = e.Presentation.Field(Of Short)("depth"),
                                        .Order = e.Presentation.Field(Of Decimal)("order")}
    For Each e In QueryElement
      r = t.NewRow
      r("label") = e.label
      r("name") = e.name
      r("type") = e.type
      r("linkroleindex") = e.linkroleindex
      r("depth") = e.Depth
      r("order") = e.Order
      ' Builds the qualified key from the element's prefix and name, e.g. prefix "us-gaap" with
      ' name "Assets" gives "us-gaap:Assets". Find returns -1 when no row in the view has that
      ' parent.
      r("IsCalculated") = (Calc.Find(e.prefix & ":" & r("name")) > -1)
      t.Rows.Add(r)
    Next
    Return dsReturn
  End Function

  ''' <summary>
  ''' Disposes any previous DataSet before building the new one. If Workbook.Load throws, Dataset is
  ''' left as an empty DataSet with no tables and the exception propagates; the Finally block still
  ''' disposes the workbook.
  ''' </summary>
  Public Sub LoadDataset()
    Dim Workbook As New C1.C1Excel.C1XLBook
    If Dataset IsNot Nothing Then
      Dataset.Dispose()
    End If
    Dataset = New DataSet
    Try
      Workbook.Load(FileName)
      CreateTables(Dataset)
      LoadTables(Workbook, Dataset)
    Finally
      Workbook.Dispose()
    End Try
  End Sub

  ''' <summary>
  ''' Defines the schema of every table that LoadTables fills. Column names here must match the
  ''' names the loaders and query methods use as strings.
  ''' </summary>
  Private Sub CreateTables(ds As DataSet)
    ds.Tables.Add("Schema")
    ds.Tables.Add("SchemaItems")
    ds.Tables.Add("LinkRole")
    ds.Tables.Add("Elements")
    ds.Tables.Add("Presentation_Link")
    ds.Tables.Add("Calculation_Link")
    ds.Tables.Add("Definition_Link")
    ds.Tables.Add("Reference_Link")
    ds.Tables.Add("DTS")
    ds.Tables.Add("Linkbase_Summary")
    ds.Tables.Add("Other_Global_Definitions")

    Dim tSchema As DataTable = ds.Tables("Schema")
    Dim tSchemaItems As DataTable = ds.Tables("SchemaItems")
    Dim tLinkRole As DataTable = ds.Tables("LinkRole")
    Dim tElements As DataTable = ds.Tables("Elements")
    Dim tPresentation_Link As DataTable = ds.Tables("Presentation_Link")
    Dim tCalculation_Link As DataTable = ds.Tables("Calculation_Link")
    Dim tDefinition_Link As DataTable = ds.Tables("Definition_Link")
    Dim tReference_Link As DataTable = ds.Tables("Reference_Link")
    Dim tDTS As DataTable = ds.Tables("DTS")
    Dim tLinkbase_Summary As DataTable = ds.Tables("Linkbase_Summary")
    Dim tOther_Global_Definitions As DataTable = ds.Tables("Other_Global_Definitions")

    'fields for Schema table
    tSchema.Columns.Add("ID", Type.GetType("System.Int32"))
    tSchema.Columns.Add("Type", Type.GetType("System.String"))
    tSchema.Columns.Add("Title", Type.GetType("System.String"))
    tSchema.Columns.Add("TargetNamespace", Type.GetType("System.String"))
    tSchema.Columns.Add("Prefix", Type.GetType("System.String"))
    tSchema.Columns.Add("System_id", Type.GetType("System.String"))
    tSchema.Columns.Add("referenced_from", Type.GetType("System.String"))

    'fields for SchemaItems table
    tSchemaItems.Columns.Add("ID", Type.GetType("System.Int32"))
    tSchemaItems.Columns.Add("Title", Type.GetType("System.String"))
    tSchemaItems.Columns.Add("SchemaPrefix", Type.GetType("System.String"))
    tSchemaItems.Columns.Add("LinkRole", Type.GetType("System.String"))
    tSchemaItems.Columns.Add("Type", Type.GetType("System.String"))
    tSchemaItems.Columns.Add("TargetNamespace", Type.GetType("System.String"))
    tSchemaItems.Columns.Add("Prefix", Type.GetType("System.String"))
    tSchemaItems.Columns.Add("System_id", Type.GetType("System.String"))
    tSchemaItems.Columns.Add("referenced_from", Type.GetType("System.String"))

    'fields for LinkRole table
    tLinkRole.Columns.Add("SystemID", Type.GetType("System.String"))
    tLinkRole.Columns.Add("linkroleindex", Type.GetType("System.Int32"))
    tLinkRole.Columns.Add("linkrolesource", Type.GetType("System.String"))
    tLinkRole.Columns.Add("linkrole", Type.GetType("System.String"))
    tLinkRole.Columns.Add("definition", Type.GetType("System.String"))

    'fields for Elements table
    tElements.Columns.Add("prefix", Type.GetType("System.String"))
    tElements.Columns.Add("name", Type.GetType("System.String"))
    tElements.Columns.Add("type", Type.GetType("System.String"))
    tElements.Columns.Add("enumerations", Type.GetType("System.String"))
    tElements.Columns.Add("substitutionGroup", Type.GetType("System.String"))
    tElements.Columns.Add("balance", Type.GetType("System.String"))
    tElements.Columns.Add("periodType", Type.GetType("System.String"))
    tElements.Columns.Add("abstract", Type.GetType("System.Boolean"))
    tElements.Columns.Add("label", Type.GetType("System.String"))
    tElements.Columns.Add("documentation", Type.GetType("System.String"))
    tElements.Columns.Add("deprecatedLabel", Type.GetType("System.String"))
    tElements.Columns.Add("deprecatedDateLabel", Type.GetType("System.DateTime"))

    'fields for Presentation_Link table
    tPresentation_Link.Columns.Add("linkroleindex", Type.GetType("System.Int32"))
    tPresentation_Link.Columns.Add("prefix", Type.GetType("System.String"))
    tPresentation_Link.Columns.Add("name", Type.GetType("System.String"))
    tPresentation_Link.Columns.Add("label", Type.GetType("System.String"))
    tPresentation_Link.Columns.Add("depth", Type.GetType("System.Int16"))
    tPresentation_Link.Columns.Add("order", Type.GetType("System.Decimal"))
    tPresentation_Link.Columns.Add("priority", Type.GetType("System.Int16"))
    tPresentation_Link.Columns.Add("parent", Type.GetType("System.String"))
    tPresentation_Link.Columns.Add("arcrole", Type.GetType("System.String"))
    tPresentation_Link.Columns.Add("preferredLabel", Type.GetType("System.String"))
    tPresentation_Link.Columns.Add("systemid", Type.GetType("System.String"))

    'fields for Calculation_Link table
    tCalculation_Link.Columns.Add("linkroleindex", Type.GetType("System.Int32"))
    tCalculation_Link.Columns.Add("prefix", Type.GetType("System.String"))
    tCalculation_Link.Columns.Add("name", Type.GetType("System.String"))
    tCalculation_Link.Columns.Add("label", Type.GetType("System.String"))
    tCalculation_Link.Columns.Add("depth", Type.GetType("System.Int16"))
    tCalculation_Link.Columns.Add("order", Type.GetType("System.Decimal"))
    tCalculation_Link.Columns.Add("priority", Type.GetType("System.Int16"))
    tCalculation_Link.Columns.Add("weight", Type.GetType("System.Int16"))
    tCalculation_Link.Columns.Add("parent", Type.GetType("System.String"))
    tCalculation_Link.Columns.Add("arcrole", Type.GetType("System.String"))
    tCalculation_Link.Columns.Add("systemid", Type.GetType("System.String"))


    'fields for Definition_Link table
    tDefinition_Link.Columns.Add("linkroleindex", Type.GetType("System.Int32"))
    tDefinition_Link.Columns.Add("prefix", Type.GetType("System.String"))
    tDefinition_Link.Columns.Add("name", Type.GetType("System.String"))
    tDefinition_Link.Columns.Add("label", Type.GetType("System.String"))
    tDefinition_Link.Columns.Add("depth", Type.GetType("System.Int16"))
    tDefinition_Link.Columns.Add("order", Type.GetType("System.Decimal"))
    tDefinition_Link.Columns.Add("priority", Type.GetType("System.Int16"))
    tDefinition_Link.Columns.Add("parent", Type.GetType("System.String"))
    tDefinition_Link.Columns.Add("arcrole", Type.GetType("System.String"))
    tDefinition_Link.Columns.Add("targetRole", Type.GetType("System.String"))
    tDefinition_Link.Columns.Add("usable", Type.GetType("System.Boolean"))
    tDefinition_Link.Columns.Add("closed", Type.GetType("System.Boolean"))
    tDefinition_Link.Columns.Add("contextElement", Type.GetType("System.String"))
    tDefinition_Link.Columns.Add("systemid", Type.GetType("System.String"))

    'fields for Reference_Link table
    tReference_Link.Columns.Add("prefix", Type.GetType("System.String"))
    tReference_Link.Columns.Add("name", Type.GetType("System.String"))
    tReference_Link.Columns.Add("label", Type.GetType("System.String"))
    tReference_Link.Columns.Add("role", Type.GetType("System.String"))
    tReference_Link.Columns.Add("refPublisher", Type.GetType("System.String"))
    tReference_Link.Columns.Add("refName", Type.GetType("System.String"))
    tReference_Link.Columns.Add("refNumber", Type.GetType("System.String"))
    tReference_Link.Columns.Add("refSection", Type.GetType("System.String"))
    tReference_Link.Columns.Add("refSubsection", Type.GetType("System.String"))
    tReference_Link.Columns.Add("refURI", Type.GetType("System.String"))
    tReference_Link.Columns.Add("refURIDate", Type.GetType("System.String"))
    tReference_Link.Columns.Add("refArticle", Type.GetType("System.String"))
    tReference_Link.Columns.Add("refFootnote", Type.GetType("System.String"))
    tReference_Link.Columns.Add("refSentence", Type.GetType("System.String"))
    tReference_Link.Columns.Add("refParagraph", Type.GetType("System.String"))
    tReference_Link.Columns.Add("refSubparagraph", Type.GetType("System.String"))
    tReference_Link.Columns.Add("refChapter", Type.GetType("System.String"))
    tReference_Link.Columns.Add("codpartTopic", Type.GetType("System.String"))
    tReference_Link.Columns.Add("codpartSubTopic", Type.GetType("System.String"))
    tReference_Link.Columns.Add("codpartURI", Type.GetType("System.String"))
    tReference_Link.Columns.Add("codpartGlossary", Type.GetType("System.String"))
    tReference_Link.Columns.Add("base_schema", Type.GetType("System.String"))
    tReference_Link.Columns.Add("comment", Type.GetType("System.String"))

    'fields for DTS table
    tDTS.Columns.Add("Type", Type.GetType("System.String"))
    tDTS.Columns.Add("TargetNamespace", Type.GetType("System.String"))
    tDTS.Columns.Add("Prefix", Type.GetType("System.String"))
    tDTS.Columns.Add("System_id", Type.GetType("System.String"))
    tDTS.Columns.Add("referenced_from", Type.GetType("System.String"))

    'fields for Linkbase_Summary table
    tLinkbase_Summary.Columns.Add("linkbase_type", Type.GetType("System.String"))
    tLinkbase_Summary.Columns.Add("key", Type.GetType("System.String"))
    tLinkbase_Summary.Columns.Add("key_value", Type.GetType("System.String"))

    'fields for Other_Global_Definitions table
    tOther_Global_Definitions.Columns.Add("prefix", Type.GetType("System.String"))
    tOther_Global_Definitions.Columns.Add("name", Type.GetType("System.String"))
    tOther_Global_Definitions.Columns.Add("id", Type.GetType("System.String"))
    tOther_Global_Definitions.Columns.Add("type", Type.GetType("System.String"))
    tOther_Global_Definitions.Columns.Add("comment", Type.GetType("System.String"))

    'set the primary key on Calculation_Link
    Dim pk(2) As DataColumn
    pk(0) = tCalculation_Link.Columns("linkroleindex")
    pk(1) = tCalculation_Link.Columns("parent")
    pk(2) = tCalculation_Link.Columns("order")
    ' Composite key of role index, parent and order. Adding a second calculation row with the same
    ' three values throws during Rows.Add, and none of the three columns may be null.
    tCalculation_Link.PrimaryKey = pk
  End Sub

  ''' <summary>
  ''' Called once per sheet, before its rows are read. TotalRecords / 25 gives a Double that is
  ''' rounded when stored in the Integer, so 1000 rows gives a trigger of 40, while 12 rows gives
  ''' 0.48, which rounds to 0 and makes the event fire on every row.
  ''' </summary>
  Protected Overridable Sub OnTableLoadStart(e As TableLoadStartEventArgs)
    RowCountTrigger = e.TotalRecords / 25
    RowCount = 0
    RaiseEvent TableLoadStart(Me, e)
  End Sub

  ''' <summary>
  ''' TableLoading fires only once RowCount exceeds the trigger, and then the count resets. With a
  ''' trigger of 40 it fires on calls 41, 82 and so on, which is 24 times for a 1000-row sheet.
  ''' </summary>
  Protected Overridable Sub OnTableLoading(e As TableLoadingEventArgs)
    RowCount += 1
    If RowCount > RowCountTrigger Then
      RaiseEvent TableLoading(Me, e)
      RowCount = 0
    End If
  End Sub
  ''' <summary>
  ''' Fills the shared argStart instance before raising, so the TableName and TotalRecords seen by
  ''' handlers belong to the current sheet.
  ''' </summary>
  Private Sub RaiseTableLoadStartEvent(ByVal TableName As String, ByVal RowCount As Integer)
    argStart.TableName = TableName
    argStart.TotalRecords = RowCount
    OnTableLoadStart(argStart)

  End Sub
  ''' <summary>
  ''' Every loader calls this for each row it visits, whether or not that row ends up in a table.
  ''' </summary>
  Private Sub RaiseTableLoadingEvent(ByVal RowNumber As Integer)
    argLoad.RecordNumber = RowNumber
    OnTableLoading(argLoad)
  End Sub

  ''' <summary>
  ''' The order matters. The Presentation, Calculation and Definition loaders add the LinkRole rows,
  ''' and DTS must be loaded before LoadTableSchema, which reads both DTS and LinkRole. Sheet names
  ''' are matched exactly as written here.
  ''' </summary>
  Private Sub LoadTables(ByVal Workbook As C1XLBook, ByVal ds As DataSet)
    Dim tSchema As DataTable = ds.Tables("Schema")
    Dim tSchemaItems As DataTable = ds.Tables("SchemaItems")
    Dim tLinkRole As DataTable = ds.Tables("LinkRole")
    Dim tElements As DataTable = ds.Tables("Elements")
    Dim tPresentation_Link As DataTable = ds.Tables("Presentation_Link")
    Dim tCalculation_Link As DataTable = ds.Tables("Calculation_Link")
    Dim tDefinition_Link As DataTable = ds.Tables("Definition_Link")
    Dim tReference_Link As DataTable = ds.Tables("Reference_Link")
    Dim tDTS As DataTable = ds.Tables("DTS")
    Dim tLinkbase_Summary As DataTable = ds.Tables("Linkbase_Summary")
    Dim tOther_Global_Definitions As DataTable = ds.Tables("Other_Global_Definitions")

    LoadTableElements(tElements, Workbook.Sheets("Elements"))
    LoadTablePresentation_Link(tPresentation_Link, tLinkRole, Workbook.Sheets("Presentation Link"))
    LoadTableCalculation_Link(tCalculation_Link, tLinkRole, Workbook.Sheets("Calculation Link"))
    LoadTableDefinition_Link(tDefinition_Link, tLinkRole, Workbook.Sheets("Definition Link"))
    LoadTableReference_Link(tReference_Link, Workbook.Sheets("Reference Link"))
    LoadTableDTS(tDTS, Workbook.Sheets("DTS"))
    LoadTableSchema(tDTS, tSchema, tSchemaItems, tLinkRole)
    LoadTableLinkbase_Summary(tLinkbase_Summary, Workbook.Sheets("LinkBase Summary"))
    LoadTableOther_Global_Definitions(tOther_Global_Definitions, Workbook.Sheets("Other Global Definitions"))
  End Sub

  ''' <summary>
  ''' Takes three passes. The first splits DTS rows into schemas and the items that follow each
  ''' schema. The second gives each schema the ID and Title of the link role behind its first
  ''' presentation linkbase. The third gives each item the ID, Title and LinkRole of its own link
  ''' role. Where no match is found, ID is set to -1 and the text fields to "".
  ''' </summary>
  Public Sub LoadTableSchema(tDTS As DataTable, tSchema As DataTable, tSchemaItems As DataTable, tLinkRole As DataTable)
    Dim rSchema As DataRow = Nothing
    Dim foundRows() As DataRow
    Dim foundLinkRoles() As DataRow
    Dim rSchemaItem As DataRow = Nothing
    ' DTS rows are processed in sheet order. Each "XML Schema" row becomes the current schema, and
    ' any other row is attached to the most recent schema. Rows that appear before the first
    ' schema are dropped.
    For Each rDTS As DataRow In tDTS.Rows
      If rDTS.Item("Type") = "XML Schema" Then
        rSchema = tSchema.NewRow
        rSchema.Item("TargetNamespace") = rDTS.Item("TargetNamespace")
        rSchema.Item("Prefix") = rDTS.Item("Prefix")
        rSchema.Item("System_id") = rDTS.Item("System_id")
        rSchema.Item("referenced_from") = rDTS.Item("referenced_from")
        tSchema.Rows.Add(rSchema)
      Else
        If rSchema IsNot Nothing Then
          rSchemaItem = tSchemaItems.NewRow
          rSchemaItem.Item("SchemaPrefix") = rSchema.Item("Prefix")
          rSchemaItem.Item("Type") = rDTS.Item("Type")
          rSchemaItem.Item("TargetNamespace") = rDTS.Item("TargetNamespace")
          rSchemaItem.Item("Prefix") = rDTS.Item("Prefix")
          rSchemaItem.Item("System_id") = rDTS.Item("System_id")
          rSchemaItem.Item("referenced_from") = rDTS.Item("referenced_from")
          tSchemaItems.Rows.Add(rSchemaItem)
        End If
      End If
    Next
    ' The rSchema variable is reused here as the loop variable over the rows that were just added.
    For Each rSchema In tSchema.Rows
      ' Finds items referenced from this schema's System_id that are presentation linkbases. Only
      ' the first match is used.
      foundRows = tSchemaItems.Select("referenced_from='" & rSchema.Item("System_id") & "' AND Type='Presentation Linkbase'")
      If foundRows.Count > 0 Then
        foundLinkRoles = tLinkRole.Select("systemId='" & foundRows(0).Item("System_id") & "'")
        If foundLinkRoles.Count > 0 Then
          rSchema.Item("ID") = foundLinkRoles(0).Item("linkroleindex")
          rSchema.Item("Title") = foundLinkRoles(0).Item("definition")
        Else
          rSchema.Item("ID") = -1
          rSchema.Item("Title") = ""
        End If
      Else
        rSchema.Item("ID") = -1
        rSchema.Item("Title") = ""
      End If
    Next
    ' Matches each item's System_id against the system id that ProcessLinkRole read from below the
    ' LinkRole header. Items that are not link sheets, such as plain schemas, get -1.
    For Each rSchemaItem In tSchemaItems.Rows
      foundLinkRoles = tLinkRole.Select("systemId='" & rSchemaItem.Item("System_id") & "'")
      If foundLinkRoles.Count > 0 Then
        rSchemaItem.Item("ID") = foundLinkRoles(0).Item("linkroleindex")
        rSchemaItem.Item("Title") = foundLinkRoles(0).Item("definition")
        rSchemaItem.Item("LinkRole") = foundLinkRoles(0).Item("linkrole")
      Else
        rSchemaItem.Item("ID") = -1
        rSchemaItem.Item("Title") = ""
        rSchemaItem.Item("LinkRole") = ""
      End If
    Next

  End Sub
  ''' <summary>
  ''' Keeps only rows whose column A is "us-gaap" and maps columns 1–12 onto the Elements fields in
  ''' order.
  ''' </summary>
  Public Sub LoadTableElements(t As DataTable, worksheet As XLSheet)
    Dim RowNumber As Integer
    Dim prefix As String
    Dim name As String
    Dim type As String
    Dim enumerations As String
    Dim substitutionGroup As String
    Dim balance As String
    Dim periodType As String
    Dim abstract As String
    Dim label As String
    Dim documentation As String
    Dim deprecatedLabel As String
    Dim deprecatedDateLabel As String
    Dim r As DataRow
    ' Row count reported by the sheet. It is used as the inclusive 1-based upper bound of the
    ' loop.
    Dim RowCount As Integer = GetMaxRows(worksheet)
    RaiseTableLoadStartEvent(worksheet.Name, RowCount)
    For RowNumber = 1 To RowCount
      RaiseTableLoadingEvent(RowNumber)
      If GetCellText(worksheet, RowNumber, 1) = "us-gaap" Then
        r = t.NewRow
        prefix = GetCellText(worksheet, RowNumber, 1)
        name = GetCellText(worksheet, RowNumber, 2)
        type = GetCellText(worksheet, RowNumber, 3)
        enumerations = GetCellText(worksheet, RowNumber, 4)
        substitutionGroup = GetCellText(worksheet, RowNumber, 5)
        balance = GetCellText(worksheet, RowNumber, 6)
        periodType = GetCellText(worksheet, RowNumber, 7)
        abstract = GetCellText(worksheet, RowNumber, 8)
        label = GetCellText(worksheet, RowNumber, 9)
        documentation = GetCellText(worksheet, RowNumber, 10)
        deprecatedLabel = GetCellText(worksheet, RowNumber, 11)
        deprecatedDateLabel = GetCellText(worksheet, RowNumber, 12)

        r("prefix") = prefix
        r("name") = name
        r("type") = type
        r("enumerations") = enumerations
        r("substitutionGroup") = substitutionGroup
        r("balance") = balance
        r("periodType") = periodType
        ' Only the text "TRUE", in any case, becomes True. Any other text, including an empty
        ' cell, becomes False.
        r("abstract") = GetBoolean(abstract)
        r("label") = label
        r("documentation") = documentation
        r("deprecatedLabel") = deprecatedLabel
        ' An empty cell gives the default Date value. Text that Date.Parse cannot read throws and
        ' stops the whole load.
        r("deprecatedDateLabel") = GetDate(deprecatedDateLabel)
        t.Rows.Add(r)
      End If
    Next
  End Sub
  ''' <summary>
  ''' Reads the sheet as a sequence of blocks. A "LinkRole" row opens a block and sets the role
  ''' index for every data row after it. Empty rows and "prefix" header rows are skipped. Data rows
  ''' that come before the first LinkRole row get index 0.
  ''' </summary>
  Public Sub LoadTablePresentation_Link(t As DataTable, tLinkRole As DataTable, worksheet As XLSheet)
    Dim prefix As String
    Dim name As String
    Dim label As String
    Dim depth As String
    Dim order As String
    Dim priority As String
    Dim parent As String
    Dim arcrole As String
    Dim preferredLabel As String
    Dim systemid As String

    Dim LinkRoleIndex As Integer = 0
    ' Column that holds the system id for this sheet. ProcessLinkRole reads it six rows below the
    ' LinkRole row.
    Dim SystemIDColumn As Integer = 10
    Dim r As DataRow
    Dim RowCount As Integer = GetMaxRows(worksheet)
    RaiseTableLoadStartEvent(worksheet.Name, RowCount)
    Dim RowNumber As Integer
    Dim ColumnA As Object
    For RowNumber = 1 To RowCount
      RaiseTableLoadingEvent(RowNumber)
      ColumnA = GetCellText(worksheet, RowNumber, 1)
      ' ColumnA holds the raw cell value from GetCellText, so the cases compare against "" (a
      ' missing or empty cell) and the two marker texts.
      Select Case ColumnA
        Case ""
          'do nothing
        Case "LinkRole"
          LinkRoleIndex = ProcessLinkRole(tLinkRole, worksheet, RowNumber, SystemIDColumn)
          ' Changing the For counter here skips the definition row that ProcessLinkRole has
          ' already read. Together with the loop's own step, the next row examined is two below
          ' the LinkRole row.
          RowNumber += 1
        Case "prefix"
          'do nothing
        Case Else
          ' Columns 1–10 hold prefix, name, label, depth, order, priority, parent, arcrole,
          ' preferredLabel and systemid. Empty depth, order and priority become 0.
          r = t.NewRow
          prefix = GetCellText(worksheet, RowNumber, 1)
          name = GetCellText(worksheet, RowNumber, 2)
          label = GetCellText(worksheet, RowNumber, 3)
          depth = GetCellText(worksheet, RowNumber, 4)
          order = GetCellText(worksheet, RowNumber, 5)
          priority = GetCellText(worksheet, RowNumber, 6)
          parent = GetCellText(worksheet, RowNumber, 7)
          arcrole = GetCellText(worksheet, RowNumber, 8)
          preferredLabel = GetCellText(worksheet, RowNumber, 9)
          systemid = GetCellText(worksheet, RowNumber, 10)

          r("linkroleindex") = LinkRoleIndex
          r("prefix") = prefix
          r("name") = name
          r("label") = label
          r("depth") = GetInteger(depth)
          r("order") = GetDecimal(order)
          r("priority") = GetInteger(priority)
          r("parent") = parent
          r("arcrole") = arcrole
          r("preferredLabel") = preferredLabel
          r("systemid") = systemid

          t.Rows.Add(r)
      End Select
    Next
  End Sub
  ''' <summary>
  ''' Same block parsing as the presentation sheet. Here column 7 is weight, which moves parent,
  ''' arcrole and systemid one column to the right. A duplicate role, parent and order combination
  ''' hits the table's primary key and throws.
  ''' </summary>
  Public Sub LoadTableCalculation_Link(t As DataTable, tLinkRole As DataTable, worksheet As XLSheet)
    Dim prefix
    Dim name
    Dim label
    Dim depth
    Dim order
    Dim priority
    Dim weight
    Dim parent
    Dim arcrole
    Dim systemid
    Dim RowNumber As Integer
    Dim ColumnA As Object
    Dim r As DataRow
    Dim SystemIDColumn As Integer = 10
    Dim LinkRoleIndex As Integer = 0
    Dim RowCount As Integer = GetMaxRows(worksheet)
    RaiseTableLoadStartEvent(worksheet.Name, RowCount)
    For RowNumber = 1 To RowCount
      RaiseTableLoadingEvent(RowNumber)
      ColumnA = GetCellText(worksheet, RowNumber, 1)
      Select Case ColumnA
        Case ""
          ' skip empty rows
        Case "LinkRole"
          LinkRoleIndex = ProcessLinkRole(tLinkRole, worksheet, RowNumber, SystemIDColumn)
          RowNumber += 1
        Case "prefix"
          ' ignore header row
        Case Else
          r = t.NewRow
          prefix = GetCellText(worksheet, RowNumber, 1)
          name = GetCellText(worksheet, RowNumber, 2)
          label = GetCellText(worksheet, RowNumber, 3)
          depth = GetCellText(worksheet, RowNumber, 4)
          order = GetCellText(worksheet, RowNumber, 5)
          priority = GetCellText(worksheet, RowNumber, 6)
          ' Weight goes through GetInteger, so an empty cell gives 0 and a fractional value is
          ' rounded to a whole number.
          weight = GetCellText(worksheet, RowNumber, 7)
          parent = GetCellText(worksheet, RowNumber, 8)
          arcrole = GetCellText(worksheet, RowNumber, 9)
          systemid = GetCellText(worksheet, RowNumber, 10)
          r("linkroleindex") = LinkRoleIndex
          r("prefix") = prefix
          r("name") = name
          r("label") = label
          r("depth") = GetInteger(depth)
          r("order") = GetDecimal(order)
          r("priority") = GetInteger(priority)
          r("weight") = GetInteger(weight)
          r("parent") = parent
          r("arcrole") = arcrole
          r("systemid") = systemid

          t.Rows.Add(r)
      End Select

    Next
  End Sub
  ''' <summary>
  ''' Same block parsing again, with thirteen columns. The system id is in column 13, so
  ''' ProcessLinkRole is passed 13.
  ''' </summary>
  Public Sub LoadTableDefinition_Link(t As DataTable, tLinkRole As DataTable, worksheet As XLSheet)
    Dim prefix
    Dim name
    Dim label
    Dim depth
    Dim order
    Dim priority
    Dim parent
    Dim arcrole
    Dim targetRole
    Dim usable
    Dim closed
    Dim contextElement
    Dim systemid
    Dim r As DataRow
    Dim SystemIDColumn As Integer = 13
    Dim LinkRoleIndex As Integer = 0
    Dim RowNumber As Integer
    Dim ColumnA As Object
    Dim RowCount As Integer = GetMaxRows(worksheet)
    RaiseTableLoadStartEvent(worksheet.Name, RowCount)
    For RowNumber = 1 To RowCount
      RaiseTableLoadingEvent(RowNumber)
      ColumnA = GetCellText(worksheet, RowNumber, 1)
      Select Case ColumnA
        Case ""
          ' skip empty rows
        Case "LinkRole"
          LinkRoleIndex = ProcessLinkRole(tLinkRole, worksheet, RowNumber, SystemIDColumn)
          RowNumber += 1
        Case "prefix"
          ' ignore header row
        Case Else
          r = t.NewRow
          prefix = GetCellText(worksheet, RowNumber, 1)
          name = GetCellText(worksheet, RowNumber, 2)
          label = GetCellText(worksheet, RowNumber, 3)
          depth = GetCellText(worksheet, RowNumber, 4)
          order = GetCellText(worksheet, RowNumber, 5)
          priority = GetCellText(worksheet, RowNumber, 6)
          parent = GetCellText(worksheet, RowNumber, 7)
          arcrole = GetCellText(worksheet, RowNumber, 8)
          targetRole = GetCellText(worksheet, RowNumber, 9)
          ' usable and closed follow the GetBoolean rule, where only "TRUE" in any case gives
          ' True.
          usable = GetCellText(worksheet, RowNumber, 10)
          closed = GetCellText(worksheet, RowNumber, 11)
          contextElement = GetCellText(worksheet, RowNumber, 12)
          systemid = GetCellText(worksheet, RowNumber, 13)
          r("linkroleindex") = LinkRoleIndex
          r("prefix") = prefix
          r("name") = name
          r("label") = label
          r("depth") = GetInteger(depth)
          r("order") = GetDecimal(order)
          r("priority") = GetInteger(priority)
          r("parent") = parent
          r("arcrole") = arcrole
          r("targetRole") = targetRole
          r("usable") = GetBoolean(usable)
          r("closed") = GetBoolean(closed)
          r("contextElement") = contextElement
          r("systemid") = systemid

          t.Rows.Add(r)
      End Select
    Next
  End Sub
  ''' <summary>
  ''' Reads 23 text columns in order, with no conversion. LinkRole marker rows are skipped and not
  ''' tracked, so reference rows carry no link-role index.
  ''' </summary>
  Public Sub LoadTableReference_Link(t As DataTable, worksheet As XLSheet)
    Dim prefix As String
    Dim name As String
    Dim label As String
    Dim role As String
    Dim refPublisher As String
    Dim refName As String
    Dim refNumber As String
    Dim refSection As String
    Dim refSubsection As String
    Dim refURI As String
    Dim refURIDate As String
    Dim refArticle As String
    Dim refFootnote As String
    Dim refSentence As String
    Dim refParagraph As String
    Dim refSubparagraph As String
    Dim refChapter As String
    Dim codpartTopic As String
    Dim codpartSubTopic As String
    Dim codpartURI As String
    Dim codpartGlossary As String
    Dim base_schema As String
    Dim comment As String

    Dim r As DataRow
    Dim RowCount As Integer = GetMaxRows(worksheet)
    RaiseTableLoadStartEvent(worksheet.Name, RowCount)
    Dim RowNumber As Integer
    Dim ColumnA As Object
    For RowNumber = 1 To RowCount
      RaiseTableLoadingEvent(RowNumber)
      ColumnA = GetCellText(worksheet, RowNumber, 1)
      ' Blank, "LinkRole" and "prefix" rows are skipped; every other row is added as a reference.
      Select Case ColumnA
        Case ""
          ' skip empty rows
        Case "LinkRole"
          ' skip
        Case "prefix"
          ' ignore header row
        Case Else
          r = t.NewRow
          prefix = GetCellText(worksheet, RowNumber, 1)
          name = GetCellText(worksheet, RowNumber, 2)
          label = GetCellText(worksheet, RowNumber, 3)
          role = GetCellText(worksheet, RowNumber, 4)
          refPublisher = GetCellText(worksheet, RowNumber, 5)
          refName = GetCellText(worksheet, RowNumber, 6)
          refNumber = GetCellText(worksheet, RowNumber, 7)
          refSection = GetCellText(worksheet, RowNumber, 8)
          refSubsection = GetCellText(worksheet, RowNumber, 9)
          refURI = GetCellText(worksheet, RowNumber, 10)
          refURIDate = GetCellText(worksheet, RowNumber, 11)
          refArticle = GetCellText(worksheet, RowNumber, 12)
          refFootnote = GetCellText(worksheet, RowNumber, 13)
          refSentence = GetCellText(worksheet, RowNumber, 14)
          refParagraph = GetCellText(worksheet, RowNumber, 15)
          refSubparagraph = GetCellText(worksheet, RowNumber, 16)
          refChapter = GetCellText(worksheet, RowNumber, 17)
          codpartTopic = GetCellText(worksheet, RowNumber, 18)
          codpartSubTopic = GetCellText(worksheet, RowNumber, 19)
          codpartURI = GetCellText(worksheet, RowNumber, 20)
          codpartGlossary = GetCellText(worksheet, RowNumber, 21)
          base_schema = GetCellText(worksheet, RowNumber, 22)
          comment = GetCellText(worksheet, RowNumber, 23)
          r("prefix") = prefix
          r("name") = name
          r("label") = label
          r("role") = role
          r("refPublisher") = refPublisher
          r("refName") = refName
          r("refNumber") = refNumber
          r("refSection") = refSection
          r("refSubsection") = refSubsection
          r("refURI") = refURI
          r("refURIDate") = refURIDate
          r("refArticle") = refArticle
          r("refFootnote") = refFootnote
          r("refSentence") = refSentence
          r("refParagraph") = refParagraph
          r("refSubparagraph") = refSubparagraph
          r("refChapter") = refChapter
          r("codpartTopic") = codpartTopic
          r("codpartSubTopic") = codpartSubTopic
          r("codpartURI") = codpartURI
          r("codpartGlossary") = codpartGlossary
          r("base_schema") = base_schema
          r("comment") = comment

          t.Rows.Add(r)
          ' Processes pending window messages after each added row, so the interface keeps
          ' responding during a long sheet.
          Application.DoEvents()
      End Select
    Next
  End Sub
  ''' <summary>
  ''' Copies every row from row 1 onward, including blank and heading rows. LoadTableSchema depends
  ''' on these rows staying in sheet order.
  ''' </summary>
  Public Sub LoadTableDTS(t As DataTable, worksheet As XLSheet)
    Dim RowNumber As Integer
    Dim Type As String
    Dim TargetNamespace As String
    Dim Prefix As String
    Dim System_id As String
    Dim referenced_from As String
    Dim r As DataRow
    Dim RowCount As Integer = GetMaxRows(worksheet)
    RaiseTableLoadStartEvent(worksheet.Name, RowCount)
    ' No filtering is done here. A blank row becomes a row of empty strings.
    For RowNumber = 1 To RowCount
      RaiseTableLoadingEvent(RowNumber)
      r = t.NewRow
      Type = GetCellText(worksheet, RowNumber, 1)
      TargetNamespace = GetCellText(worksheet, RowNumber, 2)
      Prefix = GetCellText(worksheet, RowNumber, 3)
      System_id = GetCellText(worksheet, RowNumber, 4)
      referenced_from = GetCellText(worksheet, RowNumber, 5)

      r.Item("Type") = Type
      r.Item("TargetNamespace") = TargetNamespace
      r.Item("Prefix") = Prefix
      r.Item("System_id") = System_id
      r.Item("referenced_from") = referenced_from
      t.Rows.Add(r)
    Next
  End Sub
  ''' <summary>
  ''' Starts at row 2, so sheet row 1 is never read, and keeps only rows whose column A is
  ''' "us-gaap".
  ''' </summary>
  Public Sub LoadTableLinkbase_Summary(t As DataTable, worksheet As XLSheet)
    Dim RowNumber As Integer
    Dim linkbase_type As String
    Dim key As String
    Dim key_value As String
    Dim r As DataRow
    Dim RowCount As Integer = GetMaxRows(worksheet)
    RaiseTableLoadStartEvent(worksheet.Name, RowCount)
    ' Starting at 2 means progress reporting gets one fewer call than the sheet's row count.
    For RowNumber = 2 To RowCount
      RaiseTableLoadingEvent(RowNumber)
      If GetCellText(worksheet, RowNumber, 1) = "us-gaap" Then
        r = t.NewRow
        linkbase_type = GetCellText(worksheet, RowNumber, 1)
        key = GetCellText(worksheet, RowNumber, 2)
        key_value = GetCellText(worksheet, RowNumber, 3)
        r.Item("linkbase_type") = linkbase_type
        r.Item("key") = key
        r.Item("key_value") = key_value
        t.Rows.Add(r)
      End If
    Next
  End Sub
  ''' <summary>
  ''' Same pattern as the linkbase summary: sheet row 1 is never read, and only "us-gaap" rows with
  ''' five text columns are kept.
  ''' </summary>
  Public Sub LoadTableOther_Global_Definitions(t As DataTable, worksheet As XLSheet)
    Dim RowNumber As Integer
    Dim prefix As String
    Dim name As String
    Dim id As String
    Dim type As String
    Dim comment As String
    Dim r As DataRow
    Dim RowCount As Integer = GetMaxRows(worksheet)
    RaiseTableLoadStartEvent(worksheet.Name, RowCount)
    For RowNumber = 2 To RowCount
      RaiseTableLoadingEvent(RowNumber)
      If GetCellText(worksheet, RowNumber, 1) = "us-gaap" Then
        r = t.NewRow
        prefix = GetCellText(worksheet, RowNumber, 1)
        name = GetCellText(worksheet, RowNumber, 2)
        id = GetCellText(worksheet, RowNumber, 3)
        type = GetCellText(worksheet, RowNumber, 4)
        comment = GetCellText(worksheet, RowNumber, 5)
        r.Item("prefix") = prefix
        r.Item("name") = name
        r.Item("id") = id
        r.Item("type") = type
        r.Item("comment") = comment
        t.Rows.Add(r)
      End If
    Next
  End Sub
  ''' <summary>
  ''' ir is the LinkRole row. Column 2 of that row holds the role, column 2 of the next row holds
  ''' the definition, and SystemIDColumn six rows below holds the system id. The sheet name is
  ''' stored as the source so that the link-role lookups can filter on it. The return value becomes
  ''' the role index of the rows that follow.
  ''' </summary>
  Private Function ProcessLinkRole(tLinkRole As DataTable, worksheet As XLSheet, ir As Integer, SystemIDColumn As Integer) As Integer
    Dim linkrole As String
    Dim definition As String
    Dim systemid As String
    Dim linkrolesource As String
    Dim r As DataRow
    Dim p As Integer
    linkrole = GetCellText(worksheet, ir, 2)
    ' The definition is expected to start with the numeric index followed by a space.
    definition = GetCellText(worksheet, ir + 1, 2)
    systemid = GetCellText(worksheet, ir + 6, SystemIDColumn)
    linkrolesource = worksheet.Name
    p = definition.IndexOf(" ")
    ' Val reads the leading number of the text before the first space. For example, a definition
    ' of "100 Balance" gives p = 3, the substring "100" and the index 100.
    Dim LinkRoleIndex As Integer = Val(definition.Substring(0, p))

    r = tLinkRole.NewRow
    r("SystemID") = systemid
    r("linkroleindex") = LinkRoleIndex
    r("linkrolesource") = linkrolesource
    r("linkrole") = linkrole
    r("definition") = definition
    tLinkRole.Rows.Add(r)
    Return LinkRoleIndex
  End Function

  ''' <summary>
  ''' Returns, through r, the LinkRole rows that came from the sheet whose name is Source, for
  ''' example "Presentation Link".
  ''' </summary>
  Public Sub LoadLinkRoleRows(Source As String, ByRef r() As DataRow)
    Dim t As DataTable = Dataset.Tables("LinkRole")
    r = t.Select("linkrolesource='" & Source & "'")
  End Sub

  ''' <summary>
  ''' Hands back the table's DefaultView after changing its sort and filter. Anything else bound to
  ''' that same view sees the change, and each call replaces the previous filter.
  ''' </summary>
  Public Sub LoadLinkRoleDataView(Source As String, ByRef dv As DataView)
    dv = Dataset.Tables("LinkRole").DefaultView
    dv.Sort = "linkroleindex"
    dv.RowFilter = "linkrolesource='" & Source & "'"
  End Sub

  ''' <summary>
  ''' Returns the definition of the first LinkRole row that Select finds with this index, from any
  ''' sheet, or a fixed message when there is none. The same index can occur on more than one link
  ''' sheet.
  ''' </summary>
  Public Function GetLinkRoleDefinition(linkroleindex As Object) As String
    Dim t As DataTable = Dataset.Tables("LinkRole")
    Dim rows() As DataRow
    rows = t.Select("linkroleindex=" & linkroleindex.ToString)
    If rows.Count > 0 Then
      Return rows(0).Item("definition")
    Else
      Return "Definition not found"
    End If
  End Function

  ''' <summary>
  ''' Integer codes that ElementClass.balanceToInteger returns.
  ''' </summary>
  Public Enum balanceEnums As Integer
    none = 0
    debit = 1
    credit = 2
  End Enum
  ''' <summary>
  ''' Integer codes that ElementClass.periodTypeToInteger returns.
  ''' </summary>
  Public Enum periodTypeEnums As Integer
    none = 0
    duration = 1
    instant = 2
  End Enum

  ''' <summary>
  ''' Detached copy of one Elements row, plus IsCalculated, which GetElement fills in.
  ''' </summary>
  Public Class ElementClass
    Public prefix As String
    Public name As String
    Public type As String
    Public enumerations As String
    Public substitutionGroup As String
    Public balance As String
    Public periodType As String
    Public abstract As Boolean
    Public label As String
    Public documentation As String
    Public deprecatedLabel As String
    Public deprecatedDateLabel As Date
    Public IsCalculated As Boolean
    ''' <summary>
    ''' The match is exact and case-sensitive. Any other text, including "", returns none.
    ''' </summary>
    Public Function balanceToInteger()
      Select Case balance
        Case "debit"
          Return balanceEnums.debit
        Case "credit"
          Return balanceEnums.credit
      End Select
      Return balanceEnums.none
    End Function
    ''' <summary>
    ''' Same rule as balance: only "duration" and "instant" map, and anything else returns none.
    ''' </summary>
    Public Function periodTypeToInteger()
      Select Case periodType
        Case "duration"
          Return periodTypeEnums.duration
        Case "instant"
          Return periodTypeEnums.instant
      End Select
      Return periodTypeEnums.none
    End Function
  End Class
  ''' <summary>
  ''' Returns Nothing when no element has this name. Otherwise it copies the first matching row.
  ''' </summary>
  Public Function GetElement(Name As String) As ElementClass
    Dim t As DataTable = Dataset.Tables("Elements")
    Dim rows() As DataRow
    ' The name is placed inside quotes in the filter expression and compared as text.
    rows = t.Select("[name]='" & Name & "'")
    If rows.Count = 0 Then
      Return Nothing
    End If
    Dim e As New ElementClass
    e.prefix = rows(0).Item("prefix")
    e.name = rows(0).Item("name")
    e.type = rows(0).Item("type")
    e.enumerations = rows(0).Item("enumerations")
    e.substitutionGroup = rows(0).Item("substitutionGroup")
    e.balance = rows(0).Item("balance")
    e.periodType = rows(0).Item("periodType")
    e.abstract = rows(0).Item("abstract")
    e.label = rows(0).Item("label")
    e.documentation = rows(0).Item("documentation")
    e.deprecatedLabel = rows(0).Item("deprecatedLabel")
    e.deprecatedDateLabel = rows(0).Item("deprecatedDateLabel")
    Dim RowsC() As DataRow
    ' Unlike GetPresentationDataset, this checks every calculation role. The element counts as
    ' calculated if its "prefix:name" is a parent anywhere.
    RowsC = Dataset.Tables("Calculation_Link").Select("[parent]='" & rows(0).Item("prefix") & ":" & Name & "'")
    e.IsCalculated = (RowsC.Count > 0)

    Return e

  End Function

  ''' <summary>
  ''' Field-for-field copy of a Calculation_Link row. PopulateClass widens the Int16 depth, priority
  ''' and weight columns to Integer.
  ''' </summary>
  Public Class Calculation_LinkClass
    Public linkroleIndex As Integer
    Public prefix As String
    Public name As String
    Public label As String
    Public depth As Integer
    Public order As Decimal
    Public priority As Integer
    Public weight As Integer
    Public parent As String
    Public arcrole As String
    Public systemid As String
    Public Sub PopulateClass(r As DataRow)
      linkroleIndex = r.Item("linkroleindex")
      prefix = r.Item("prefix")
      name = r.Item("name")
      label = r.Item("label")
      depth = r.Item("depth")
      order = r.Item("order")
      priority = r.Item("priority")
      weight = r.Item("weight")
      parent = r.Item("parent")
      arcrole = r.Item("arcrole")
      systemid = r.Item("systemid")
    End Sub
  End Class
  ''' <summary>
  ''' One calculation linkbase that belongs to a presentation schema, as returned by
  ''' GetCalculationListBySchema.
  ''' </summary>
  Public Class CalculationListItemClass
    Public ID As Integer
    Public Type As String
    Public Title As String
    Public LinkRole As String
  End Class
  ''' <summary>
  ''' PresentationID is matched against Schema.ID, which LoadTableSchema set from the schema's
  ''' presentation link role index. The function returns that schema's calculation linkbase items
  ''' ordered by their own link role ID.
  ''' </summary>
  Public Function GetCalculationListBySchema(PresentationID As Object) As List(Of CalculationListItemClass)
    Dim ItemList As New List(Of CalculationListItemClass)
    Dim tSchema, tSchemaItems As DataTable
    Dim SchemaRows, SchemaItemRows As EnumerableRowCollection(Of DataRow)
    Dim CalcItem As CalculationListItemClass

    tSchema = Dataset.Tables("Schema")
    tSchemaItems = Dataset.Tables("SchemaItems")
    SchemaItemRows = tSchemaItems.AsEnumerable
    SchemaRows = tSchema.AsEnumerable
    ' Joins each item to the schema it is referenced from, using the System_id recorded in the DTS
    ' sheet.
    Dim Query = From ListItem In SchemaItemRows
                Join Schema In SchemaRows On ListItem.Field(Of String)("referenced_from") Equals Schema.Field(Of String)("System_ID")
                Order By ListItem.Field(Of Integer)("ID")
                Where Schema.Field(Of Integer)("ID") = PresentationID _
                And ListItem.Field(Of String)("Type") = "Calculation Linkbase"

    Dim QueryList = From e In Query
                    Select New With {.ID = e.ListItem.Field(Of Integer)("ID"),
                                     .Title = e.ListItem.Field(Of String)("Title"),
                                     .LinkRole = e.ListItem.Field(Of String)("LinkRole")}
    For Each e In QueryList
      CalcItem = New CalculationListItemClass
      CalcItem.ID = e.ID
      CalcItem.Title = e.Title
      CalcItem.LinkRole = e.LinkRole
      ItemList.Add(CalcItem)
    Next
    Return ItemList
  End Function

  ''' <summary>
  ''' Finds the first row named name in the calculation role CalculationID and collects the rows
  ''' below it into Items. The walk starts only at a child whose order is exactly 10. If no rows are
  ''' collected, Result is set back to Nothing. Nothing is done when no dataset is loaded or the
  ''' name is not found.
  ''' </summary>
  Public Sub GetCalculationList(CalculationID As Integer,
                                name As String,
                                ByRef Result As DataRow,
                                ByRef Items As List(Of DataRow))
    Dim CurrentIndex As Integer = 0
    If Dataset Is Nothing Then
      Exit Sub
    End If
    If Items Is Nothing Then
      Items = New List(Of DataRow)
    End If
    Dim t As DataTable = Dataset.Tables("Calculation_Link")
    ' Only the first match is used if the name occurs more than once in the role.
    Dim rows() As DataRow = t.Select("linkroleindex=" & CalculationID.ToString & " AND name='" & name & "'")
    If rows.Count > 0 Then
      Result = rows(0)
      Dim dv As New DataView(t)
      dv.RowFilter = "[linkroleindex]=" + CalculationID.ToString
      dv.Sort = "[parent], Order"
      ' The view is sorted on parent and then order, so Find needs both values. This key asks for
      ' the child of Result with order 10.
      Dim key() As Object = {Result.Item("prefix") & ":" & Result.Item("name"), 10}
      GetCalculationListRecursive(key, Items, dv, CurrentIndex)
      ' When the caller passes a list that already holds rows, Count is never 0 here, so Result is
      ' kept even if nothing new was added.
      If Items.Count = 0 Then
        Result = Nothing
      End If
    End If
  End Sub

  ''' <summary>
  ''' Walks the siblings that share ParentKey(0), starting from the order-10 row, and recurses into
  ''' each one. CurrentIndex is passed by reference across all levels and marks where the next row
  ''' is inserted.
  ''' </summary>
  Private Sub GetCalculationListRecursive(ByRef ParentKey() As Object, ByRef Items As List(Of DataRow), dv As DataView, ByRef CurrentIndex As Integer)
    Dim key(1) As Object
    Dim row As DataRow
    Dim rowIndex As Integer

    ' Every lookup asks for order 10, so a child list that has no order-10 row contributes
    ' nothing.
    key(1) = 10
    ' Siblings ordered before 10 sort ahead of the found row and are never visited.
    rowIndex = dv.Find(ParentKey)
    If rowIndex = -1 Then
      Exit Sub
    End If
    ' The view is sorted by parent, so all siblings are contiguous and the walk can stop at the
    ' first row with a different parent.
    While rowIndex < dv.Count
      row = dv.Item(rowIndex).Row
      If row.Item("parent") <> ParentKey(0) Then
        ' end of sub list
        Exit Sub
      End If
      ' Because descendants are inserted at the same CurrentIndex, they end up ahead of their
      ' parent. For example, with children A (order 10) and B (order 20), and A1 (order 10) under
      ' A, the list becomes A, then A1, A, then A1, A, B.
      Items.Insert(CurrentIndex, row)
      key(0) = row.Item("prefix") & ":" & row.Item("name")
      ' Looks for this row's own children before moving on to its next sibling.
      GetCalculationListRecursive(key, Items, dv, CurrentIndex)
      CurrentIndex += 1
      rowIndex += 1

    End While
  End Sub


#Region "conversion"
  ''' <summary>
  ''' Val reads the leading number and ignores the rest, so "12abc" gives 12 and "abc" gives 0. The
  ''' Double result is rounded to the Integer return type, so "2.5" gives 2.
  ''' </summary>
  Private Function GetInteger(s As String) As Integer
    If s = "" Then
      Return 0
    Else
      Return Val(s)
    End If
  End Function

  ''' <summary>
  ''' Empty text gives 0. Otherwise Val reads the number using "." as the decimal separator whatever
  ''' the culture, so "1.5" gives 1.5.
  ''' </summary>
  Private Function GetDecimal(s As String) As Decimal
    If s = "" Then
      Return 0
    Else
      Return Val(s)
    End If
  End Function

  ''' <summary>
  ''' The match is case-insensitive, so "true" and "TRUE" both give True. Values such as "1" or
  ''' "yes" give False.
  ''' </summary>
  Private Function GetBoolean(s As String) As Boolean
    Select Case s.ToUpper
      Case "TRUE"
        Return True
      Case Else
        Return False
    End Select
  End Function

  ''' <summary>
  ''' Empty text gives the default Date value (Date.MinValue). Other text is parsed with the current
  ''' culture's date format.
  ''' </summary>
  Private Function GetDate(s As String) As Date
    If s = "" Then
      Return CDate(Nothing)
    Else
      Return Date.Parse(s)
    End If
  End Function
#End Region
#Region "Worksheet cells"
  ''' <summary>
  ''' Row count as reported by the sheet. The loaders use it as the last 1-based row to visit.
  ''' </summary>
  Private Function GetMaxRows(worksheet As XLSheet) As Integer
    Return worksheet.Rows.Count
  End Function
  ''' <summary>
  ''' Takes 1-based row and column numbers. It has no declared return type, so it returns Object: ""
  ''' for a missing or empty cell, otherwise the raw cell value, which callers convert to String
  ''' when they assign it.
  ''' </summary>
  Private Function GetCellText(Worksheet As XLSheet, RowIndex As Integer, ColumnIndex As Integer)
    Dim objCell As XLCell
    ' Converts to the sheet's 0-based cell addressing, so row 1, column 1 is cell (0, 0).
    objCell = Worksheet.GetCell(RowIndex - 1, ColumnIndex - 1)
    If objCell Is Nothing Then
      Return ""
    End If
    If objCell.Value Is Nothing Then
      Return ""
    Else
      ' A numeric or date cell comes back as its own type. For example, a numeric 10 becomes "10"
      ' only when a caller stores it in a String.
      Return objCell.Value
    End If
  End Function
#End Region


End Class
