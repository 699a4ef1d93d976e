' Drives the real HMLocations form the way the main menu shows it, against the test database
' that run.sh names in HM_TEST_CONN, and reads the database back.
Public Class HMLocationsTests
    Implements IDisposable

    ''' <summary>
    ''' Open creates this form, and Dispose relies on every test having called Open first.
    ''' </summary>
    Private f As HMLocations

    ''' <summary>
    ''' xUnit builds a new instance for each test, so every test starts from the same three rows.
    ''' Truncate also resets the auto-increment, which gives them codes 1, 2 and 3; the tests rely
    ''' on Emergency being 2 and the next insert being 4.
    ''' </summary>
    Public Sub New()
        sConnString = Environment.GetEnvironmentVariable("HM_TEST_CONN")
        Sql("truncate table hmlocations")
        Sql("insert into hmlocations (hmlocadesc) values ('Main Ward'),('Emergency'),('Ward B')")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        f.Dispose()
    End Sub

    ''' <summary>
    ''' ExecuteScalar returns the first column of the first row. Counts come back as Long, which is
    ''' why the asserts compare against 3L and 4L.
    ''' </summary>
    Private Function Sql(ByVal query As String) As Object
        Using oConn As New MySqlConnection(sConnString)
            oConn.Open()
            Return New MySqlCommand(query, oConn).ExecuteScalar()
        End Using
    End Function

    ''' <summary>
    ''' access becomes sAccess. As these tests assert, the first character gates New and the second
    ''' gates Edit.
    ''' </summary>
    Private Sub Open(ByVal access As String)
        sUserId = "nurse1"
        sCompName = "General Hospital"
        sMenudesc = "Locations"
        sAccess = access
        sComponentPath = Path.GetDirectoryName(GetType(HMLocations).Assembly.Location)
        f = New HMLocations
        f.Show()
        ' Lets queued window messages run before the test inspects the shown form.
        Application.DoEvents()
    End Sub

    Private Sub Raise(ByVal onEvent As String, ByVal e As EventArgs)
        ' The DataGridView's protected On* methods are called through reflection to raise its
        ' events as if the user had acted.
        GetType(DataGridView).GetMethod(onEvent, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f.GridFind, {e})
    End Sub

    Private Sub DoubleClickRow(ByVal row As Integer)
        ' Both the cell double-click and the plain double-click are raised, so whichever one the
        ' form handles fires.
        Raise("OnCellDoubleClick", New DataGridViewCellEventArgs(0, row))
        Raise("OnDoubleClick", EventArgs.Empty)
    End Sub

    Private Function ListedNames() As String()
        ' Reads column 1, the description, of each row in grid order.
        Return f.GridFind.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(1).Value)).ToArray()
    End Function

    ' Clicks the button, closes the modal message box that the click shows and returns its title.
    Private Function ClickAndCloseMessageBox(ByVal button As ToolStripButton) As String
        ' Stays Nothing if no other form shows up while the click runs.
        Dim title As String = Nothing
        Dim oTimer As New Timer With {.Interval = 100}
        ' The click blocks inside the box's modal loop. That loop keeps pumping messages, so this
        ' UI-thread timer still ticks, finds the first open form other than f, records its title
        ' and closes it.
        AddHandler oTimer.Tick, Sub()
                                    Dim box = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(w) w IsNot f)
                                    If box IsNot Nothing Then
                                        oTimer.Stop()
                                        title = box.Text
                                        box.Close()
                                    End If
                                End Sub
        oTimer.Start()
        button.PerformClick()
        oTimer.Dispose()
        Return title
    End Function

    <Fact>
    Public Sub Open_ShowsTitleEveryLocationAndTheAccessStringsNewRight()
        Open("10")
        Assert.Equal("Locations @ General Hospital (nurse1) Ver. 1.0.0.0", f.Text)
        Assert.Equal({"hmlocacode", "hmlocadesc"}, f.GridFind.Columns.Cast(Of DataGridViewColumn).Select(Function(c) c.Name).ToArray())
        Assert.Equal({"Main Ward", "Emergency", "Ward B"}, ListedNames())
        Assert.True(f.cmdNew.Enabled)
        ' With access "10" the edit right is off, so choosing a row leaves Edit disabled.
        DoubleClickRow(0)
        Assert.False(f.cmdEdt.Enabled)
    End Sub

    <Fact>
    Public Sub Find_NarrowsTheListAndRefreshReloadsItAndClearsTheDetails()
        Open("11")
        ' Typing alone filters the list. "ward" matches "Main Ward" and "Ward B" despite the
        ' different letter case.
        f.FindStr.Text = "ward"
        Assert.Equal({"Main Ward", "Ward B"}, ListedNames())
        ' A row added behind the form's back appears only after Find_Now, which shows the list is
        ' reread from the database.
        Sql("insert into hmlocations (hmlocadesc) values ('Ward C')")
        f.Find_Now.PerformClick()
        Assert.Equal({"Main Ward", "Ward B", "Ward C"}, ListedNames())
        Sql("insert into hmlocations (hmlocadesc) values ('Ward D')")
        DoubleClickRow(1)
        ' Refresh keeps the "ward" filter, since Emergency stays out, and picks up Ward D. It also
        ' clears the chosen location and disables Edit.
        f.btnRefresh.PerformClick()
        Assert.Equal({"Main Ward", "Ward B", "Ward C", "Ward D"}, ListedNames())
        Assert.Equal("", f.hmlocadesc.Text)
        Assert.False(f.cmdEdt.Enabled)
    End Sub

    <Fact>
    Public Sub View_ShowsTheChosenLocationReadOnlyAndTheAccessStringsEditRight()
        Open("01")
        Assert.False(f.cmdNew.Enabled)
        DoubleClickRow(1)
        ' Row 1 of the unfiltered list is Emergency, which has code 2 after the truncate.
        Assert.Equal("2", f.hmlocacode.Text)
        Assert.Equal("Emergency", f.hmlocadesc.Text)
        Assert.True(f.hmlocadesc.ReadOnly)
        Assert.True(f.cmdEdt.Enabled)
    End Sub

    <Fact>
    Public Sub Add_SavesANewLocationWithANewCodeAndReloadsTheList()
        Open("11")
        f.cmdNew.PerformClick()
        ' A new record shows code 0, the value mlocations_update treats as an insert.
        Assert.Equal("0", f.hmlocacode.Text)
        Assert.False(f.hmlocadesc.ReadOnly)
        f.hmlocadesc.Text = "Radiology"
        f.cmdSav.PerformClick()
        Assert.Equal(4L, Sql("select count(*) from hmlocations"))
        ' Saving also stamps updtuser with sUserId and sets updtdate to a time within the last two
        ' minutes.
        Assert.Equal("nurse1", Sql("select updtuser from hmlocations where hmlocacode=4 and hmlocadesc='Radiology'"))
        Assert.InRange(CDate(Sql("select updtdate from hmlocations where hmlocacode=4")), Now.AddMinutes(-2), Now)
        Assert.Equal({"Main Ward", "Emergency", "Ward B", "Radiology"}, ListedNames())
        Assert.False(f.cmdSav.Enabled)
    End Sub

    <Fact>
    Public Sub Add_WithAnEmptyNameWarnsAndWritesNothing()
        Open("11")
        f.cmdNew.PerformClick()
        ' A name of only spaces counts as empty. Save stays enabled so the user can correct it.
        f.hmlocadesc.Text = "   "
        Assert.Equal("WARNING", ClickAndCloseMessageBox(f.cmdSav))
        Assert.Equal(3L, Sql("select count(*) from hmlocations"))
        Assert.True(f.cmdSav.Enabled)
    End Sub

    <Fact>
    Public Sub Edit_ChangesTheChosenLocationAndAddsNoRow()
        Open("11")
        DoubleClickRow(1)
        ' The filter changes and Find_Now reloads the list in the middle of the edit. The save
        ' must still update code 2 and add no row.
        f.FindStr.Text = "m"
        f.cmdEdt.PerformClick()
        Assert.False(f.hmlocadesc.ReadOnly)
        f.hmlocadesc.Text = "Emergency Room"
        f.Find_Now.PerformClick()
        f.cmdSav.PerformClick()
        Assert.Equal("Emergency Room", Sql("select hmlocadesc from hmlocations where hmlocacode=2"))
        Assert.Equal(3L, Sql("select count(*) from hmlocations"))
    End Sub

    <Fact>
    Public Sub Undo_DropsTheChangeAndGoesBackToBrowsing()
        Open("11")
        DoubleClickRow(1)
        f.cmdEdt.PerformClick()
        f.hmlocadesc.Text = "Emergency Room"
        ' Undo leaves the database untouched and returns to browsing.
        f.cmdRev.PerformClick()
        Assert.Equal("Emergency", Sql("select hmlocadesc from hmlocations where hmlocacode=2"))
        Assert.True(f.hmlocadesc.ReadOnly)
        Assert.False(f.cmdSav.Enabled)
        Assert.True(f.cmdNew.Enabled)
    End Sub

    <Fact>
    Public Sub Enter_InATextBoxIsTakenAndWithNothingFocusedLeavesTheScreenOpen()
        Open("11")
        ' ProcessCmdKey is protected, so it is reached through reflection. &H100 is the Win32
        ' key-down message.
        Dim processCmdKey = GetType(HMLocations).GetMethod("ProcessCmdKey", BindingFlags.NonPublic Or BindingFlags.Instance)
        Dim args As Object() = {Message.Create(f.Handle, &H100, New IntPtr(Keys.Enter), IntPtr.Zero), Keys.Enter}
        f.ActiveControl = Nothing
        ' With nothing focused, Enter is not consumed and the screen stays open. With the find box
        ' focused, the form takes the key.
        Assert.False(processCmdKey.Invoke(f, args))
        f.ActiveControl = f.FindStr
        Assert.True(processCmdKey.Invoke(f, args))
    End Sub

    <Fact>
    Public Sub Copy_FromTheListsMenuPutsTheSelectedCellOnTheClipboard()
        Open("11")
        f.GridFind.CurrentCell = f.GridFind.Rows(1).Cells(1)
        ' A right-click on cell (1,1) is what attaches ContextMenuStrip1 to the grid.
        Raise("OnCellMouseClick", New DataGridViewCellMouseEventArgs(1, 1, 5, 5, New MouseEventArgs(MouseButtons.Right, 1, 0, 0, 0)))
        Assert.Same(f.ContextMenuStrip1, f.GridFind.ContextMenuStrip)
        f.CopyToolStripMenuItem.PerformClick()
        Assert.Equal("Emergency", Clipboard.GetText())
    End Sub

    <Fact>
    Public Sub Save_RefusedByTheDatabaseShowsItsErrorAndWritesNothing()
        Open("11")
        DoubleClickRow(1)
        f.cmdEdt.PerformClick()
        ' Sixty characters are more than the database accepts, so it refuses the save. The error
        ' appears under the title MODHMLOCATIONS, and its text is kept in sErrMessage.
        f.hmlocadesc.Text = New String("x"c, 60)
        Assert.Equal("MODHMLOCATIONS", ClickAndCloseMessageBox(f.cmdSav))
        Assert.Contains("too long", sErrMessage)
        Assert.Equal("Emergency", Sql("select hmlocadesc from hmlocations where hmlocacode=2"))
    End Sub

    <Fact>
    Public Sub Close_ClosesTheScreen()
        Open("11")
        f.cmdExt.PerformClick()
        ' Exit closes the non-modal form, and a closed non-modal form is disposed.
        Assert.True(f.IsDisposed)
    End Sub
End Class
