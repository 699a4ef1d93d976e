Imports System.IO
Imports MySql.Data.MySqlClient
Public Class HMLocations
    ''' <summary>
    ''' Declared as VariantType but only compared to Empty (0) and Null (1) elsewhere; this
    ''' local-level field is reset on load, and cmdsav_Click declares its own local of the same
    ''' name.
    ''' </summary>
    Dim ActiInit As VariantType
    ''' <summary>
    ''' CurRec is Null (1) once a record has been picked from the grid or is being edited, and Empty
    ''' (0) when no record is current; ButtRefr and RefrForm test it with &gt; 0 and &lt;= 0.
    ''' </summary>
    Dim CurRec As VariantType
    ''' <summary>
    ''' AddMode is Null (1) while a new or existing record is being entered and Empty (0) while
    ''' browsing; ActiForm makes the description read-only exactly when AddMode &lt; 1.
    ''' </summary>
    Dim AddMode As VariantType
    Dim mQuery As String
    Dim MaxCode As VariantType
    Dim CurrCode As VariantType

    ''' <summary>
    ''' Holds the latest search result from hmlocations_getdata; the grid is bound to its
    ''' DefaultView.
    ''' </summary>
    Dim dtFindHelpData As DataTable
    Dim mFindQuery As String
    Dim mFindCond As String
    ''' <summary>
    ''' Permission flags read from the first four characters of sAccess at load, e.g. "1101" allows
    ''' add, edit and print but not delete.
    ''' </summary>
    Dim AlowAdd As Boolean
    Dim AlowEdt As Boolean
    Dim AlowDel As Boolean
    Dim AlowPrnt As Boolean
    ''' <summary>
    ''' Turns Enter into Tab for text boxes, combo boxes and date pickers so Enter moves focus;
    ''' returning True stops the Enter from reaching the control itself.
    ''' </summary>
    Protected Overloads Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        Dim keyPressed As Keys = DirectCast(msg.WParam.ToInt32(), Keys)

        Select Case keyPressed
            Case Keys.Enter
                ' With no active control there is nothing to advance from, so the key goes to
                ' default handling.
                If Me.ActiveControl Is Nothing Then Return MyBase.ProcessCmdKey(msg, keyData)
                Dim oWhatControl As String = Me.ActiveControl.GetType().Name.Trim().ToUpper()

                If oWhatControl = "TextBox".ToUpper Then
                    SendKeys.Send("{tab}")
                    Return True
                ElseIf oWhatControl = "ComboBox".ToUpper Then
                    SendKeys.Send("{tab}")
                    Return True
                ElseIf oWhatControl = "DateTimePicker".ToUpper Then
                    SendKeys.Send("{tab}")
                    Return True
                Else
                    Return MyBase.ProcessCmdKey(msg, keyData)
                End If

            Case Else
                Return MyBase.ProcessCmdKey(msg, keyData)
        End Select
    End Function

    Private Sub HMLocations_Load(sender As Object, e As EventArgs) Handles Me.Load

        Dim sVers As String
        Dim sAssemblyName As String
        Dim ofileVersion As Object

        sVers = ""
        sAssemblyName = Me.[GetType]().Assembly.GetName().Name
        sAssemblyName = sAssemblyName & ".dll"

        ' The version part of the title stays empty when the component DLL is not found under
        ' sComponentPath.
        If File.Exists(sComponentPath & "\" & sAssemblyName) Then
            ofileVersion = FileVersionInfo.GetVersionInfo(sComponentPath & "\" & sAssemblyName)
            sVers = ofileVersion.FileVersion.ToString()
        End If

        Me.Text = sMenudesc & " @ " & sCompName & " (" & sUserId & ") Ver. " & sVers
        ' Mid returns an empty string past the end, so a shorter sAccess simply leaves the later
        ' rights off.
        AlowAdd = Mid(sAccess, 1, 1) = "1"
        AlowEdt = Mid(sAccess, 2, 1) = "1"
        AlowDel = Mid(sAccess, 3, 1) = "1"
        AlowPrnt = Mid(sAccess, 4, 1) = "1"
        ActiInit = VariantType.Empty
        CurRec = VariantType.Empty
        AddMode = VariantType.Empty

        ' Fills the search grid first; CurRec is Empty here, so FindNow also resets the code box
        ' to 0.
        FindNow()

        hmlocacode.Text = ""
        Call RefrForm()
        Call ActiForm()
    End Sub

    ''' <summary>
    ''' Clears the description when browsing or starting a new record, then reloads it from
    ''' hmlocations_getdata only if CurRec is Null (a record was picked). During an edit (AddMode
    ''' and CurRec both Null) the outer test fails and the typed text is kept.
    ''' </summary>
    Private Sub RefrForm()
        Dim xTable As DataTable
        If AddMode = VariantType.Empty Or
            (AddMode = VariantType.Null And CurRec = VariantType.Empty) Then
            hmlocadesc.Text = ""

            If CurRec <= 0 Then

            Else
                ' Search text is passed empty so the lookup is by the numeric code alone; only the
                ' first returned row is used.
                xTable = HMWebAPIs.hmlocations_getdata(Val(hmlocacode.Text), "")

                If xTable.Rows.Count >= 1 Then
                    If IsDBNull(xTable.Rows(0).Item("hmlocadesc")) Then
                    Else
                        hmlocadesc.Text = xTable.Rows(0).Item("hmlocadesc")
                    End If
                End If
            End If
        End If


    End Sub

    ''' <summary>
    ''' Applies the mode to the controls: button states via ButtRefr, then the description editable
    ''' only while AddMode is Null.
    ''' </summary>
    Private Sub ActiForm()
        ButtRefr()

        hmlocadesc.ReadOnly = AddMode < 1
        If AddMode = VariantType.Empty Then
            Cntr.Enabled = True
        Else
            Cntr.Enabled = True

            hmlocadesc.Focus()
        End If
    End Sub

    ''' <summary>
    ''' All buttons are disabled first so each mode only has to switch on what it allows; Exit stays
    ''' available in every mode.
    ''' </summary>
    Private Sub ButtRefr()
        cmdNew.Enabled = False
        cmdEdt.Enabled = False
        cmdSav.Enabled = False
        cmdRev.Enabled = False
        cmdExt.Enabled = True

        If AddMode = VariantType.Empty Then
            cmdNew.Enabled = AlowAdd
            ' Edit requires both the edit right and a current record (CurRec Null = 1 > 0).
            cmdEdt.Enabled = AlowEdt And CurRec > 0
            cmdSav.Enabled = False
            cmdRev.Enabled = False
            cmdExt.Enabled = True
        Else
            cmdSav.Enabled = True
            cmdRev.Enabled = True
        End If
    End Sub

    Private Sub cmdNew_Click(sender As Object, e As EventArgs) Handles cmdNew.Click
        ' Code 0 marks the record as new; cmdsav_Click sends this code to the update call.
        hmlocacode.Text = 0
        CurRec = VariantType.Empty
        AddMode = VariantType.Null

        Call RefrForm()
        Call ActiForm()
    End Sub

    Private Sub cmdEdt_Click(sender As Object, e As EventArgs) Handles cmdEdt.Click
        ' CurRec is set to Null with AddMode so RefrForm, if called, would not clear the
        ' description being edited.
        AddMode = VariantType.Null
        CurRec = VariantType.Null
        Call ActiForm()
    End Sub

    Private Sub cmdsav_Click(sender As Object, e As EventArgs) Handles cmdSav.Click
        Dim ActiInit As VariantType

        sIsErrors = 0
        ' The only check is a non-blank description; on failure focus returns to it and nothing is
        ' sent.
        If sIsErrors <= 0 And Len(Trim(hmlocadesc.Text)) <= 0 Then
            ActiInit = MsgBox("Name not properly entered!", vbOKOnly, "WARNING")
            sIsErrors = sIsErrors + 1
        End If

        If sIsErrors > 0 Then
            hmlocadesc.Focus()
            Exit Sub
        End If

        mQuery = ""
        ' Builds a column=value list for the update call. Apostrophes are stripped before
        ' escaping, and the update date is written as yyyy/MM/dd HH:mm, e.g. 2:05 PM becomes
        ' 14:05.
        mQuery = mQuery & "hmlocadesc='" & MySqlHelper.EscapeString(Trim(Replace(hmlocadesc.Text, "'", ""))) & "',"
        mQuery = mQuery & "inactuser=null,inactdate=null,"
        mQuery = mQuery & "iscancel=0,cancuser='',cancdate=null,"
        mQuery = mQuery & "updtuser='" & MySqlHelper.EscapeString(sUserId) & "',updtdate='" & Format(Now, "yyyy/MM/dd HH:mm") & "' "

        ' A non-empty return is treated as an error; the form then stays in entry mode so the user
        ' can retry or revert.
        sErrMessage = HMWebAPIs.mlocations_update(hmlocacode.Text, mQuery)
        If Len(Trim(sErrMessage)) > 0 Then
            MsgBox(sErrMessage & " " & mQuery)
        Else
            ' After a successful save the form returns to browse mode and the grid is re-queried
            ' to show the change.
            AddMode = VariantType.Empty
            CurRec = VariantType.Empty
            hmlocacode.Text = 0

            FindNow()
            Call RefrForm()
            Call ActiForm()
        End If
    End Sub

    ''' <summary>
    ''' Revert discards the entry by resetting to browse mode and reloading the search list.
    ''' </summary>
    Private Sub cmdrev_Click(sender As Object, e As EventArgs) Handles cmdRev.Click
        CurRec = VariantType.Empty
        AddMode = VariantType.Empty
        hmlocacode.Text = 0

        FindNow()
        Call RefrForm()
        Call ActiForm()
    End Sub

    Private Sub cmdrefr_Click(sender As Object, e As EventArgs) Handles btnRefresh.Click
        CurRec = VariantType.Empty
        AddMode = VariantType.Empty
        hmlocacode.Text = 0


        FindNow()
        Call RefrForm()
        Call ActiForm()
    End Sub

    Private Sub cmdext_Click(sender As Object, e As EventArgs) Handles cmdExt.Click
        Close()
    End Sub

    Private Sub Find_Now_Click(sender As Object, e As EventArgs) Handles Find_Now.Click
        Call FindNow()
    End Sub

    ''' <summary>
    ''' Code 0 with the search text asks hmlocations_getdata for the matching list; it runs on every
    ''' keystroke in FindStr.
    ''' </summary>
    Private Sub FindNow()
        If CurRec = VariantType.Empty Then
            hmlocacode.Text = 0
        End If
        dtFindHelpData = HMWebAPIs.hmlocations_getdata(0, Trim(FindStr.Text))
        GridFind.DataSource = dtFindHelpData.DefaultView
        SetupGridFindView()
    End Sub

    Private Sub SetupGridFindView()
        With GridFind.ColumnHeadersDefaultCellStyle
            .BackColor = Color.Navy
            .ForeColor = Color.White
            .Font = New Font(GridFind.Font, FontStyle.Bold)
            .Alignment = DataGridViewContentAlignment.MiddleCenter
        End With

        With GridFind
            .ReadOnly = True
            .AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.DisplayedCellsExceptHeaders
            .ColumnHeadersBorderStyle = DataGridViewHeaderBorderStyle.Single
            .CellBorderStyle = DataGridViewCellBorderStyle.Single
            .GridColor = Color.Black
            .RowHeadersVisible = False
            .SelectionMode = DataGridViewSelectionMode.CellSelect
            .MultiSelect = False

            ' Assumes the result has at least two columns, the code first and the description
            ' second; fewer columns would throw here.
            .Columns(0).Width = 70
            .Columns(0).DefaultCellStyle.BackColor = Color.Lavender

            .Columns(1).Width = 250
            .Columns(1).DefaultCellStyle.BackColor = Color.Lavender
        End With
    End Sub

    Private Sub Findstr_TextChanged(sender As Object, e As EventArgs) Handles FindStr.TextChanged
        Call FindNow()

    End Sub


    Private Sub GridFind_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles GridFind.CellDoubleClick
        ' RowIndex is -1 for the column header, which is excluded here.
        If GridFind.Rows.Count > 0 And Not e.RowIndex < 0 Then
            With GridFind
                ' Errors while reading the cell are ignored, leaving the previous code in the box.
                On Error Resume Next
                If IsDBNull(.Rows(e.RowIndex).Cells(0).Value) Then
                Else
                    hmlocacode.Text = Val(.Rows(e.RowIndex).Cells(0).Value)
                End If
                On Error GoTo 0
            End With
        End If

        ' A zero code (or a non-numeric cell, which Val turns into 0) leaves the form unchanged;
        ' otherwise the record is loaded in browse mode.
        If Val(hmlocacode.Text) = 0 Then

        Else
            CurRec = VariantType.Null
            AddMode = VariantType.Empty

            Call RefrForm()
            Call ActiForm()
        End If
    End Sub

    Private Sub gridfind_DoubleClick(sender As Object, e As EventArgs) Handles GridFind.DoubleClick
        ' The grid's last row is excluded from selection.
        If GridFind.SelectedRows.Count > 0 AndAlso GridFind.SelectedRows(0).Index <> GridFind.Rows.Count - 1 Then
            With GridFind
                On Error Resume Next
                If IsDBNull(.SelectedRows(0).Cells(0).Value) Then
                Else
                    hmlocacode.Text = Trim(.SelectedRows(0).Cells(0).Value)
                End If
                On Error GoTo 0
            End With
        End If

        If Val(hmlocacode.Text) = 0 Then

        Else
            CurRec = VariantType.Null
            AddMode = VariantType.Empty

            Call RefrForm()
            Call ActiForm()
        End If
    End Sub

    Private Sub GridFind_CellMouseClick(ByVal sender As Object, ByVal e As DataGridViewCellMouseEventArgs) Handles GridFind.CellMouseClick
        ' The copy menu is attached only after a cell has been selected by a click.
        If GridFind.SelectedCells.Count > 0 Then
            GridFind.ContextMenuStrip = ContextMenuStrip1
        End If
    End Sub

    Private Sub copyToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CopyToolStripMenuItem.Click
        GridFind_CopyToClipboard()
    End Sub

    Private Sub GridFind_CopyToClipboard()
        If GridFind.GetCellCount(DataGridViewElementStates.Selected) > 0 Then        'Invoke the built-in copy funtionality.
            Try
                ' The clipboard can be held by another process, which raises ExternalException;
                ' the message is shown instead of failing.
                Clipboard.SetDataObject(GridFind.GetClipboardContent())
            Catch ex As System.Runtime.InteropServices.ExternalException
                MsgBox(ex.Message)
            End Try
        End If
    End Sub

    Private Sub GridFind_KeyDown(sender As Object, e As KeyEventArgs) Handles GridFind.KeyDown
        ' Only Ctrl alone counts; Ctrl+Shift+C does not match because Modifiers must equal Control
        ' exactly.
        If e.Modifiers = Keys.Control Then
            Select Case e.KeyCode
                Case Keys.C
                    GridFind_CopyToClipboard()
            End Select
        End If
    End Sub
End Class
