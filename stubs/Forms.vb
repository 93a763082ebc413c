' Stand-in for the Windows Forms controls of the outside framework that the files import:
' the maintenance form, its toolbar, the bound text box and the browse (search) dialog.
Imports System.ComponentModel
Imports MicroFour.StrataFrame.Business

Namespace MicroFour.StrataFrame.UI
    Public Enum ListViewColumnPopulationType
        FormattedString
    End Enum

    Public Enum BrowseDialogLayoutType
        SearchFields
    End Enum

    Public Enum BrowseDialogAllSearchTypes
        BeginsWith
    End Enum
End Namespace

Namespace MicroFour.StrataFrame.UI.Windows.Forms
    Public Class StandardForm
        Inherits Form
        Public Property PrimaryBusinessObject As BusinessLayer
    End Class

    Public Class Textbox
        Inherits System.Windows.Forms.TextBox
        ''' <summary>
        ''' BindingEditable and BusinessObjectEvaluated are ignored in this stub: the box is bound
        ''' once, when it is created, and stays editable whatever state the business object is in.
        ''' </summary>
        Public Property BindingEditable As Boolean
        Public Property BindingField As String
        Public Property BusinessObject As BusinessLayer
        Public Property BusinessObjectEvaluated As Boolean

        Protected Overrides Sub OnCreateControl()
            MyBase.OnCreateControl()
            DataBindings.Add("Text", BusinessObject.Source, BindingField, False, DataSourceUpdateMode.OnPropertyChanged)
        End Sub
    End Class

    Public Class MaintenanceFormToolStrip
        Inherits ToolStrip
        Public Property BrowseDialog As BrowseDialog
        Public Property ParentContainer As ContainerControl
        ''' <summary>
        ''' UseAlternateThemeColors is never read, so this stub's toolbar keeps the default
        ''' ToolStrip colours.
        ''' </summary>
        Public Property UseAlternateThemeColors As Boolean
        Private ReadOnly browseButton As ToolStripItem = Items.Add("Browse", Nothing, Sub() BrowseDialog.ShowDialog())

        Public Sub New()
            MyBase.New()
            Items.Add("First", Nothing, Sub() Bo.Source.MoveFirst())
            Items.Add("Previous", Nothing, Sub() Bo.Source.MovePrevious())
            Items.Add("Next", Nothing, Sub() Bo.Source.MoveNext())
            Items.Add("Last", Nothing, Sub() Bo.Source.MoveLast())
            Items.Add("New", Nothing, Sub() Bo.Add())
            Items.Add("Save", Nothing, Sub() Bo.Save())
            Items.Add("Undo", Nothing, Sub() Bo.Undo())
            Items.Add("Delete", Nothing, Sub() Bo.DeleteCurrentRow())
        End Sub

        Public Property BrowseButtonText As String
            Get
                Return browseButton.Text
            End Get
            Set(value As String)
                browseButton.Text = value
            End Set
        End Property

        Private ReadOnly Property Bo As BusinessLayer
            Get
                Return CType(ParentContainer, StandardForm).PrimaryBusinessObject
            End Get
        End Property
    End Class

    Public Class BrowseColumnItem
        Public Property ColumnHeaderText As String
        Public Property ColumnHeaderWidth As Integer
        Public Property ColumnTextAlignment As HorizontalAlignment
        Public Property DefaultSort As SortOrder
        Public Property FormatString As String
        Public Property PopulationType As ListViewColumnPopulationType
        Public Property RegExPattern As String
        Public Property RegExReplacementValue As String
    End Class

    Public Class BrowseResultsPopulationSettings
        Public ReadOnly Property BrowseColumns As New List(Of BrowseColumnItem)
        Public ReadOnly Property DisplayFieldNames As New List(Of String)
    End Class

    Public Class BrowseDialogLayoutSettings
        Public Property AllowFormResize As Boolean
        Public Property BottomPanelContents As BrowseDialogLayoutType
        Public Property FormSize As Size
        Public Property LeftSplitterDistance As Integer
        Public Property ShowBottomPanel As Boolean
        Public Property ShowSidePanel As Boolean
        Public Property SidePanelContents As BrowseDialogLayoutType
        Public Property SideSplitterDistance As Integer
        Public Property TopPanelContents As BrowseDialogLayoutType
    End Class

    Public Class SearchFieldItem
        Public Property AllowAdvanced As Boolean
        Public Property DefaultSearchStyle As BrowseDialogAllSearchTypes
        Public Property EnumType As String
        Public Property FieldLabelText As String
        Public Property FieldMask As String
        Public Property FieldName As String
        Public Property InitialValue As String
        Public Property PopulationDataSourceSettings As Object
        Public Property SecurityKey As String
        Public Property Visible As Boolean
    End Class

    Public Class BrowseDialog
        Inherits Component
        Public Property AllowHideResults As Boolean
        Public Property BrowseResultsLayout As BrowseResultsPopulationSettings
        Public Property BusinessObjectToPopulate As BusinessLayer
        Public Property BusinessObjectType As String
        Public Property FormLayout As BrowseDialogLayoutSettings
        Public ReadOnly Property SearchFields As New List(Of SearchFieldItem)

        Public Sub New(container As IContainer)
            container.Add(Me)
        End Sub

        Public Function ShowDialog() As DialogResult
            ' Only visible fields, their labels, names and initial values, column headers, widths
            ' and alignment, the first column's sort order, form size and resizability are used
            ' here; AllowHideResults, the panel and splitter settings, regex and population
            ' settings, field masks, security keys and DefaultSearchStyle are ignored, and every
            ' search is a case-insensitive begins-with match.
            Dim type = AppDomain.CurrentDomain.GetAssemblies().Select(Function(a) a.GetType(BusinessObjectType)).First(Function(t) t IsNot Nothing)
            Dim found = CType(Activator.CreateInstance(type), BusinessLayer)
            Dim fields = SearchFields.Where(Function(s) s.Visible).ToArray()
            Dim boxes = fields.Select(Function(s) New System.Windows.Forms.TextBox With {.Text = s.InitialValue}).ToArray()
            Dim columns = BrowseResultsLayout.BrowseColumns
            Dim list As New ListView With {.Dock = DockStyle.Fill, .View = View.Details, .FullRowSelect = True, .MultiSelect = False, .Sorting = columns(0).DefaultSort}
            Dim top As New FlowLayoutPanel With {.Dock = DockStyle.Top, .AutoSize = True}
            Dim bottom As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .AutoSize = True, .FlowDirection = FlowDirection.RightToLeft}
            Dim search As New Button With {.Text = "Search"}
            For Each c In columns
                list.Columns.Add(c.ColumnHeaderText, c.ColumnHeaderWidth, c.ColumnTextAlignment)
            Next
            For i = 0 To fields.Length - 1
                top.Controls.Add(New Label With {.Text = fields(i).FieldLabelText, .AutoSize = True})
                top.Controls.Add(boxes(i))
            Next
            top.Controls.Add(search)
            bottom.Controls.Add(New Button With {.Text = "Cancel", .DialogResult = DialogResult.Cancel})
            bottom.Controls.Add(New Button With {.Text = "OK", .DialogResult = DialogResult.OK})
            AddHandler search.Click,
                Sub()
                    found.Search(fields.Select(Function(s) s.FieldName).ToArray(), boxes.Select(Function(b) b.Text).ToArray())
                    list.Items.Clear()
                    For Each row As DataRow In found.CurrentDataTable.Rows
                        Dim values = BrowseResultsLayout.DisplayFieldNames.Select(Function(n) row(n)).ToArray()
                        list.Items.Add(New ListViewItem(columns.Select(Function(c) String.Format(c.FormatString, values)).ToArray()) With {.Tag = row})
                    Next
                End Sub
            Using f As New Form With {.Text = "Browse", .Size = FormLayout.FormSize, .FormBorderStyle = If(FormLayout.AllowFormResize, FormBorderStyle.Sizable, FormBorderStyle.FixedDialog)}
                AddHandler list.ItemActivate, Sub() f.DialogResult = DialogResult.OK
                f.Controls.AddRange({list, top, bottom})
                ShowDialog = f.ShowDialog()
            End Using
            If ShowDialog = DialogResult.OK AndAlso list.SelectedItems.Count > 0 Then
                Dim target = BusinessObjectToPopulate
                target.CurrentDataTable.Clear()
                target.CurrentDataTable.Merge(found.CurrentDataTable)
                target.Source.Position = found.CurrentDataTable.Rows.IndexOf(CType(list.SelectedItems(0).Tag, DataRow))
            End If
        End Function
    End Class
End Namespace
