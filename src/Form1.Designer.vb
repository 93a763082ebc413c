Imports MicroFour.StrataFrame.UI.Windows.Forms

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits MicroFour.StrataFrame.UI.Windows.Forms.StandardForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim BrowseResultsPopulationSettings1 As MicroFour.StrataFrame.UI.Windows.Forms.BrowseResultsPopulationSettings = New MicroFour.StrataFrame.UI.Windows.Forms.BrowseResultsPopulationSettings
        Dim BrowseColumnItem1 As MicroFour.StrataFrame.UI.Windows.Forms.BrowseColumnItem = New MicroFour.StrataFrame.UI.Windows.Forms.BrowseColumnItem
        Dim BrowseDialogLayoutSettings1 As MicroFour.StrataFrame.UI.Windows.Forms.BrowseDialogLayoutSettings = New MicroFour.StrataFrame.UI.Windows.Forms.BrowseDialogLayoutSettings
        Dim SearchFieldItem1 As MicroFour.StrataFrame.UI.Windows.Forms.SearchFieldItem = New MicroFour.StrataFrame.UI.Windows.Forms.SearchFieldItem
        Dim SearchFieldItem2 As MicroFour.StrataFrame.UI.Windows.Forms.SearchFieldItem = New MicroFour.StrataFrame.UI.Windows.Forms.SearchFieldItem
        Me.MaintenanceFormToolStrip1 = New MicroFour.StrataFrame.UI.Windows.Forms.MaintenanceFormToolStrip
        Me.BrowseDialog1 = New MicroFour.StrataFrame.UI.Windows.Forms.BrowseDialog(Me.components)
        Me.CustomersBO1 = New SampleBrowse.CustomersBO(Me.components)
        Me.Textbox1 = New MicroFour.StrataFrame.UI.Windows.Forms.Textbox
        Me.Textbox2 = New MicroFour.StrataFrame.UI.Windows.Forms.Textbox
        Me.SuspendLayout()
        '
        'MaintenanceFormToolStrip1
        '
        Me.MaintenanceFormToolStrip1.AllowMerge = False
        Me.MaintenanceFormToolStrip1.BrowseButtonText = "Search"
        Me.MaintenanceFormToolStrip1.BrowseDialog = Me.BrowseDialog1
        Me.MaintenanceFormToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.MaintenanceFormToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MaintenanceFormToolStrip1.Name = "MaintenanceFormToolStrip1"
        Me.MaintenanceFormToolStrip1.ParentContainer = Me
        Me.MaintenanceFormToolStrip1.Size = New System.Drawing.Size(615, 25)
        Me.MaintenanceFormToolStrip1.TabIndex = 0
        Me.MaintenanceFormToolStrip1.Text = "MaintenanceFormToolStrip1"
        Me.MaintenanceFormToolStrip1.UseAlternateThemeColors = True
        '
        'BrowseDialog1
        '
        Me.BrowseDialog1.AllowHideResults = False
        BrowseColumnItem1.ColumnHeaderText = "Customer Name"
        BrowseColumnItem1.ColumnHeaderWidth = 200
        BrowseColumnItem1.ColumnTextAlignment = System.Windows.Forms.HorizontalAlignment.Left
        BrowseColumnItem1.DefaultSort = System.Windows.Forms.SortOrder.Ascending
        BrowseColumnItem1.FormatString = "{1}, {0}"
        BrowseColumnItem1.PopulationType = CType(0, MicroFour.StrataFrame.UI.ListViewColumnPopulationType)
        BrowseColumnItem1.RegExPattern = ""
        BrowseColumnItem1.RegExReplacementValue = ""
        BrowseResultsPopulationSettings1.BrowseColumns.AddRange(New MicroFour.StrataFrame.UI.Windows.Forms.BrowseColumnItem() {BrowseColumnItem1})
        BrowseResultsPopulationSettings1.DisplayFieldNames.AddRange(New String() {"cust_FirstName", "cust_LastName"})
        Me.BrowseDialog1.BrowseResultsLayout = BrowseResultsPopulationSettings1
        Me.BrowseDialog1.BusinessObjectToPopulate = Me.CustomersBO1
        Me.BrowseDialog1.BusinessObjectType = "SampleBrowse.CustomersBO"
        BrowseDialogLayoutSettings1.AllowFormResize = True
        BrowseDialogLayoutSettings1.BottomPanelContents = CType(0, MicroFour.StrataFrame.UI.BrowseDialogLayoutType)
        BrowseDialogLayoutSettings1.FormSize = New System.Drawing.Size(650, 500)
        BrowseDialogLayoutSettings1.LeftSplitterDistance = 175
        BrowseDialogLayoutSettings1.ShowBottomPanel = False
        BrowseDialogLayoutSettings1.ShowSidePanel = False
        BrowseDialogLayoutSettings1.SidePanelContents = CType(2, MicroFour.StrataFrame.UI.BrowseDialogLayoutType)
        BrowseDialogLayoutSettings1.SideSplitterDistance = 450
        BrowseDialogLayoutSettings1.TopPanelContents = CType(1, MicroFour.StrataFrame.UI.BrowseDialogLayoutType)
        Me.BrowseDialog1.FormLayout = BrowseDialogLayoutSettings1
        SearchFieldItem1.AllowAdvanced = True
        SearchFieldItem1.DefaultSearchStyle = CType(0, MicroFour.StrataFrame.UI.BrowseDialogAllSearchTypes)
        SearchFieldItem1.EnumType = ""
        SearchFieldItem1.FieldLabelText = "Last Name:"
        SearchFieldItem1.FieldMask = ""
        SearchFieldItem1.FieldName = "cust_LastName"
        SearchFieldItem1.InitialValue = ""
        SearchFieldItem1.PopulationDataSourceSettings = Nothing
        SearchFieldItem1.SecurityKey = ""
        SearchFieldItem1.Visible = True
        SearchFieldItem2.AllowAdvanced = True
        SearchFieldItem2.DefaultSearchStyle = CType(0, MicroFour.StrataFrame.UI.BrowseDialogAllSearchTypes)
        SearchFieldItem2.EnumType = ""
        SearchFieldItem2.FieldLabelText = "First Name:"
        SearchFieldItem2.FieldMask = ""
        SearchFieldItem2.FieldName = "cust_FirstName"
        SearchFieldItem2.InitialValue = ""
        SearchFieldItem2.PopulationDataSourceSettings = Nothing
        SearchFieldItem2.SecurityKey = ""
        SearchFieldItem2.Visible = True
        Me.BrowseDialog1.SearchFields.AddRange(New MicroFour.StrataFrame.UI.Windows.Forms.SearchFieldItem() {SearchFieldItem1, SearchFieldItem2})
        '
        'CustomersBO1
        '
        Me.CustomersBO1.ParentContainer = Me
        Me.CustomersBO1.SynchronizingObject = Me
        '
        'Textbox1
        '
        Me.Textbox1.BindingEditable = True
        Me.Textbox1.BindingField = "cust_FirstName"
        Me.Textbox1.BusinessObject = Me.CustomersBO1
        Me.Textbox1.BusinessObjectEvaluated = True
        Me.Textbox1.Location = New System.Drawing.Point(23, 49)
        Me.Textbox1.Name = "Textbox1"
        Me.Textbox1.Size = New System.Drawing.Size(232, 20)
        Me.Textbox1.TabIndex = 1
        '
        'Textbox2
        '
        Me.Textbox2.BindingEditable = True
        Me.Textbox2.BindingField = "cust_LastName"
        Me.Textbox2.BusinessObject = Me.CustomersBO1
        Me.Textbox2.BusinessObjectEvaluated = True
        Me.Textbox2.Location = New System.Drawing.Point(23, 75)
        Me.Textbox2.Name = "Textbox2"
        Me.Textbox2.Size = New System.Drawing.Size(232, 20)
        Me.Textbox2.TabIndex = 2
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(615, 507)
        Me.Controls.Add(Me.Textbox2)
        Me.Controls.Add(Me.Textbox1)
        Me.Controls.Add(Me.MaintenanceFormToolStrip1)
        Me.Name = "Form1"
        Me.PrimaryBusinessObject = Me.CustomersBO1
        Me.Text = "Form1"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MaintenanceFormToolStrip1 As MicroFour.StrataFrame.UI.Windows.Forms.MaintenanceFormToolStrip
    Friend WithEvents BrowseDialog1 As MicroFour.StrataFrame.UI.Windows.Forms.BrowseDialog
    Friend WithEvents CustomersBO1 As SampleBrowse.CustomersBO
    Friend WithEvents Textbox2 As MicroFour.StrataFrame.UI.Windows.Forms.Textbox
    Friend WithEvents Textbox1 As MicroFour.StrataFrame.UI.Windows.Forms.Textbox

End Class
