Imports MicroFour.StrataFrame.Business
Imports MicroFour.StrataFrame.UI.Windows.Forms
Imports Npgsql

' Starts the program through its own Sub Main and drives Form1 as a user does.
Module Tests
    ''' <summary>
    ''' Shared state that RunAll fills in once Form1 is open and that every test and helper below
    ''' reads.
    ''' </summary>
    Private passed, failed As Integer
    Private form As SampleBrowse.Form1
    Private bar As MaintenanceFormToolStrip
    Private first, last As Textbox

    Sub Main()
        ' Exceptions from event handlers are then raised out of the message loop rather than shown
        ' in the modal error dialog, which would otherwise stall an unattended run.
        Application.SetUnhandledExceptionMode(UnhandledExceptionMode.ThrowException)
        ' Scheduled before Program.Main, because Main blocks inside Application.Run until RunAll
        ' closes the form; only then are the totals printed.
        Later(AddressOf RunAll)
        SampleBrowse.Program.Main()
        Console.WriteLine($"{passed} passed, {failed} failed")
        Environment.Exit(If(failed = 0, 0, 1))
    End Sub

    ' Runs the action once the message loop about to start (Form1's or a dialog's) is running.
    Sub Later(action As Action)
        ' A Windows Forms timer ticks on the UI thread from whichever message loop is running,
        ' including a modal dialog's, and it is stopped on the first tick so the action runs once.
        Dim t As New Timer With {.Interval = 100, .Enabled = True}
        AddHandler t.Tick, Sub(s, e)
                               t.Stop()
                               action()
                           End Sub
    End Sub

    Sub RunAll()
        ' Form1 is the only open form when the first tick fires.
        form = CType(Application.OpenForms(0), SampleBrowse.Form1)
        ' A failure in these lookups happens outside Run, so it is not counted and ends the
        ' program instead.
        bar = form.Controls.OfType(Of MaintenanceFormToolStrip)().Single()
        first = form.Controls.OfType(Of Textbox)().Single(Function(b) b.BindingField = "cust_FirstName")
        last = form.Controls.OfType(Of Textbox)().Single(Function(b) b.BindingField = "cust_LastName")
        Run("Form1 opens with Search and both text boxes bound to CustomersBO1", Sub()
            ' The browse button is found by its caption, so it must read Search; the Browse helper
            ' clicks it by that text too.
            Check(bar.Items.Cast(Of ToolStripItem)().Any(Function(i) i.Text = "Search"), "no Search")
            Check(TypeOf form.PrimaryBusinessObject Is SampleBrowse.CustomersBO, "no CustomersBO")
            For Each box In {first, last}
                Check(box.DataBindings("Text").DataSource Is form.PrimaryBusinessObject.Source, "not bound")
            Next
        End Sub)
        Run("Buttons with no customers loaded do no harm", Sub()
            For Each b In {"First", "Previous", "Next", "Last", "Save", "Undo", "Delete"}
                ' With no rows loaded, Delete returns early because Source.Current is Nothing.
                Click(b)
            Next
            Check(first.Text & last.Text = "", "boxes filled")
        End Sub)
        Run("Search lists matches as Last, First and OK shows the chosen one", Sub()
            ' Search appends % to each non-empty value and uses ILIKE, so "Sm" matches every last
            ' name beginning with those letters, in any case.
            Dim listed = String.Join("|", Browse("Sm", "Smith, John", "OK"))
            Check(listed = "Smith, Jane|Smith, John|Smithers, Waylon", listed)
            Check(first.Text & " " & last.Text = "John Smith", first.Text)
        End Sub)
        Run("No match lists nothing; OK with none chosen and Cancel leave the form", Sub()
            ' With nothing selected, OK leaves the target untouched because SelectedItems.Count is
            ' 0; Cancel never copies anything. The expected John Smith comes from the previous
            ' test, so the tests depend on running in this order.
            Check(Browse("Nobody", Nothing, "OK").Length = 0, "listed")
            Browse("Sm", "Smith, Jane", "Cancel")
            Check(first.Text & " " & last.Text = "John Smith", first.Text)
        End Sub)
        Run("First, Next, Last and Previous move through the customers found", Sub()
            ' An empty search value adds no condition, so the WHERE clause stays TRUE and every
            ' customer is loaded.
            Browse("", "Brown, Bob", "OK")
            Dim rows = form.PrimaryBusinessObject.CurrentDataTable.Rows
            ' Each pair holds a button and the row index it should show; for example, with 5 rows,
            ' Last shows index 4 and Previous shows index 3. This needs at least two rows.
            For Each [step] In {("First", 0), ("Next", 1), ("Last", rows.Count - 1), ("Previous", rows.Count - 2)}
                Click([step].Item1)
                Check(first.Text = CStr(rows([step].Item2)("cust_FirstName")), [step].Item1)
            Next
        End Sub)
        Run("Typing edits, Save writes it and Undo shows the stored value", Sub()
            Browse("Brown", "Brown, Bob", "OK")
            ' The binding updates on every property change, so setting Text writes to the current
            ' row at once.
            first.Text = "Robert"
            Click("Save")
            Check(Count("Robert") = 1, "not saved")
            first.Text = "Rob"
            ' Save accepted "Robert", so CancelEdit plus RejectChanges return to that value and
            ' not to "Bob".
            Click("Undo")
            Check(first.Text = "Robert", first.Text)
            ' Restores the stored name so the database ends as it started and the test can run
            ' again.
            first.Text = "Bob"
            Click("Save")
        End Sub)
        Run("New with Save inserts a customer and Delete removes it", Sub()
            Click("New")
            Check(first.Text & last.Text = "", "not blank")
            first.Text = "Zed"
            last.Text = "Zebra"
            Click("Save")
            Check(Count("Zed") = 1, "not inserted")
            Click("Delete")
            ' Count queries the table directly, which proves the insert and delete reached the
            ' database.
            Check(Count("Zed") = 0, "not deleted")
        End Sub)
        form.Close()
    End Sub

    ''' <summary>
    ''' Any exception counts as a failure, including one from Check, and later tests still run.
    ''' </summary>
    Sub Run(name As String, test As Action)
        Try
            test()
            passed += 1
            Console.WriteLine("PASS " & name)
        Catch ex As Exception
            failed += 1
            Console.WriteLine("FAIL " & name & ": " & ex.ToString())
        End Try
    End Sub

    Sub Check(ok As Boolean, what As String)
        If Not ok Then Throw New Exception(what)
    End Sub

    Sub Click(text As String)
        ' Single requires each toolbar caption to be unique.
        bar.Items.Cast(Of ToolStripItem)().Single(Function(i) i.Text = text).PerformClick()
    End Sub

    Function Descendants(c As Control) As IEnumerable(Of Control)
        ' Depth-first: each child comes before its own descendants, so controls nested in panels
        ' are found as well.
        Return c.Controls.Cast(Of Control)().SelectMany(Function(x) {x}.Concat(Descendants(x)))
    End Function

    ' Opens the browse dialog from the toolbar, types the last name, searches, picks a row and presses a button.
    Function Browse(lastName As String, pick As String, button As String) As String()
        Dim listed As String() = Nothing
        ' Scheduled before the click because the click opens a modal dialog and does not return
        ' until it closes; the action runs inside the dialog's loop.
        Later(Sub()
                  ' The dialog opened last is the last entry in OpenForms.
                  Dim all = Descendants(Application.OpenForms(Application.OpenForms.Count - 1)).ToList()
                  Dim label = all.OfType(Of Label)().Single(Function(l) l.Text = "Last Name:")
                  ' The dialog adds each text box right after its label in the same panel, so the
                  ' label's next sibling is the Last Name box.
                  label.Parent.Controls(label.Parent.Controls.IndexOf(label) + 1).Text = lastName
                  ' The Search button's handler runs synchronously, so the list is filled before
                  ' it is read below.
                  all.OfType(Of Button)().Single(Function(b) b.Text = "Search").PerformClick()
                  Dim items = all.OfType(Of ListView)().Single().Items.Cast(Of ListViewItem)()
                  listed = items.Select(Function(i) i.Text).ToArray()
                  If pick IsNot Nothing Then items.Single(Function(i) i.Text = pick).Selected = True
                  ' Buttons with a DialogResult close the dialog and set its result; the copy into
                  ' Form1's business object follows only after ShowDialog returns.
                  all.OfType(Of Button)().Single(Function(b) b.Text = button).PerformClick()
              End Sub)
        ' listed is assigned inside the timer action, which finishes before this click returns.
        Click("Search")
        Return listed
    End Function

    Function Count(firstName As String) As Long
        Using c As New NpgsqlConnection(BusinessLayer.ConnectionString), cmd As New NpgsqlCommand("SELECT count(*) FROM Customers WHERE cust_FirstName = @f", c)
            c.Open()
            cmd.Parameters.AddWithValue("f", firstName)
            Return CLng(cmd.ExecuteScalar())
        End Using
    End Function
End Module
