''' <summary>
''' Searches Active Directory for deleted (tombstoned) objects of the type chosen in TypeBox and
''' lists them in ResultsDGV, along with menu handlers for update checks, links, the about box and
''' column selection. RefreshBtn_Click clears the grid, disables the controls and starts FindObjects
''' on a background thread with the selected ObjectType. FindObjects builds an LDAP filter, copies
''' each result's attributes into a DeletedObject and passes it to AddObjectToDGV. AddObjectToDGV,
''' ShowErrorMessage and FinishedSearch each re-invoke themselves on the UI thread when called from
''' the worker. FinishedSearch always runs when the search ends, re-enabling the controls and
''' sorting by name.
''' </summary>
Public Class MainForm

    ''' <summary>
    ''' Clicking again cannot start a second concurrent search, because the button and type box stay
    ''' disabled until FinishedSearch re-enables them.
    ''' </summary>
    Private Sub RefreshBtn_Click(sender As System.Object, e As System.EventArgs) Handles RefreshBtn.Click

        'Clear results
        ResultsDGV.Rows.Clear()

        'Create the master thread to search AD
        Dim FoundObjectsThread As New Threading.Thread(AddressOf FindObjects)

        ' A background thread does not keep the process alive, so closing the form mid-search
        ' still lets the application exit.
        FoundObjectsThread.IsBackground = True

        'Disable UI
        RefreshBtn.Enabled = False
        TypeBox.Enabled = False
        StatusLbl.Text = "Searching..."
        ProgBar.Visible = True
        ResultsDGV.Enabled = False
        TypeLbl.Enabled = False

        'Start thread
        FoundObjectsThread.Start(TypeBox.SelectedItem)

    End Sub

    ''' <summary>
    ''' Runs on the worker thread; every grid, label or message box update goes through the
    ''' Invoke-wrapping methods below.
    ''' </summary>
    Private Sub FindObjects(ByVal TypeArg As Object)

        ' Declared outside the Try so the Finally block can dispose it whether the search
        ' succeeded, failed or exited early.
        Dim DeletedADObjects As DirectoryServices.SearchResultCollection = Nothing
        Try
            ' TypeBox only holds boxed ObjectType values (see MainForm_Load), so this cast matches
            ' the items added there. Other is never offered.
            Dim ObjectTypeToFind As ObjectType = DirectCast(TypeArg, ObjectType)

            ' With no path given, the entry binds to the default directory root of the current
            ' domain.
            Using RootLDAP As New DirectoryServices.DirectoryEntry

                Using ADSearcher As New DirectoryServices.DirectorySearcher(RootLDAP)


                    ' A non-zero page size makes the search paged, so result sets larger than the
                    ' server's per-query limit come back in full.
                    ADSearcher.PageSize = 1000
                    ' Tombstoned objects are only returned when this is set; the isDeleted filters
                    ' below would otherwise match nothing.
                    ADSearcher.Tombstone = True

                    'Setup filters based on object type
                    If ObjectTypeToFind = ObjectType.User Then
                        ' Computer objects also carry the user class, so they are excluded
                        ' explicitly to keep this to user accounts.
                        ADSearcher.Filter = "(&(isDeleted=TRUE)(objectClass=user)(objectClass=person)(!(objectClass=computer)))"
                    ElseIf ObjectTypeToFind = ObjectType.Computer Then
                        ADSearcher.Filter = "(&(isDeleted=TRUE)(objectClass=computer))"
                    ElseIf ObjectTypeToFind = ObjectType.Contact Then
                        ADSearcher.Filter = "(&(isDeleted=TRUE)(objectClass=contact))"
                    ElseIf ObjectTypeToFind = ObjectType.Group Then
                        ADSearcher.Filter = "(&(isDeleted=TRUE)(objectClass=group))"
                    ElseIf ObjectTypeToFind = ObjectType.OU Then
                        ADSearcher.Filter = "(&(isDeleted=TRUE)(objectClass=organizationalUnit))"
                    ElseIf ObjectTypeToFind = ObjectType.All Then
                        ' No class restriction here, so every tombstoned object is returned,
                        ' including classes that end up as Other.
                        ADSearcher.Filter = "isDeleted=TRUE"
                    End If

                    Try
                        DeletedADObjects = ADSearcher.FindAll
                    Catch ex As Exception
                        ShowErrorMessage("Unable to find objects due to the following error: " & ex.Message)
                        ' Exit Sub still runs the outer Finally, so the UI is re-enabled and the
                        ' Nothing collection is skipped.
                        Exit Sub
                    End Try

                    'Search through results
                    Dim CurrentDeletedObject As DirectoryServices.SearchResult
                    ' Each attribute below is read in its own Try, so one bad or missing attribute
                    ' only affects that field and the row is still added.
                    For Each CurrentDeletedObject In DeletedADObjects

                        Dim FoundObject As New DeletedObject

                        'Try to get name attribute
                        Try
                            'Split at new lines so arbitary data does not end up in name!
                            FoundObject.Name = CurrentDeletedObject.Properties("name")(0).ToString.Split(New Char() {ControlChars.Lf})(0)
                        Catch ex As Exception
                            ' The exception text becomes the displayed name so the object still
                            ' appears in the grid.
                            FoundObject.Name = ex.Message
                        End Try


                        'GUID
                        Try
                            If CurrentDeletedObject.Properties.Contains("objectGuid") Then
                                ' objectGuid comes back as a byte array; when the attribute is
                                ' absent the field is left at whatever DeletedObject holds by
                                ' default.
                                FoundObject.ObjectGuid = New Guid(DirectCast(CurrentDeletedObject.Properties("objectGuid")(0), Byte())).ToString
                            End If
                        Catch ex As Exception
                            FoundObject.ObjectGuid = ex.Message
                        End Try

                        'SID
                        Try
                            If CurrentDeletedObject.Properties.Contains("objectSid") Then
                                ' Parses the binary SID starting at offset 0 into its S-1-...
                                ' string form.
                                Dim SidObject As New Security.Principal.SecurityIdentifier(DirectCast(CurrentDeletedObject.Properties("objectSid")(0), Byte()), 0)
                                FoundObject.ObjectSid = SidObject.ToString
                            Else
                                FoundObject.ObjectSid = "Attribute not found"
                            End If
                        Catch ex As Exception
                            FoundObject.ObjectSid = ex.Message
                        End Try

                        'Created date
                        Try
                            ' A failure raises one message box per affected object and leaves
                            ' Created at its default value.
                            FoundObject.Created = TimeZone.CurrentTimeZone.ToLocalTime(CDate(CurrentDeletedObject.Properties("whenCreated")(0)))
                        Catch ex As Exception
                            ShowErrorMessage("Unable to retrieve whenCreated attribute for """ & FoundObject.Name & """ due to the following error: " & ex.Message)
                        End Try

                        'Deleted date (whenChanged)
                        Try
                            ' whenChanged is the last modification time, which for a tombstone is
                            ' taken here as the deletion time.
                            FoundObject.Deleted = TimeZone.CurrentTimeZone.ToLocalTime(CDate(CurrentDeletedObject.Properties("whenChanged")(0)))
                        Catch ex As Exception
                            ShowErrorMessage("Unable to retrieve whenChanged date for """ & FoundObject.Name & """ due to the following error: " & ex.Message)
                        End Try

                        'Type
                        Try

                            'Get all object classes

                            Dim AllObjectClasses As DirectoryServices.ResultPropertyValueCollection = CurrentDeletedObject.Properties("objectClass")
                            ' Builds a comma-separated class list without the generic top and leaf
                            ' classes, e.g. top, person, organizationalPerson, user gives "person,
                            ' organizationalPerson, user".
                            Dim ObjectClassStr As String = String.Empty
                            For i As Integer = 0 To AllObjectClasses.Count - 1
                                If AllObjectClasses(i).ToString <> "top" AndAlso AllObjectClasses(i).ToString <> "leaf" Then
                                    ObjectClassStr &= AllObjectClasses(i).ToString
                                    If i <> AllObjectClasses.Count - 1 Then ObjectClassStr &= ", "
                                End If
                            Next

                            'Now determine object type(s)

                            If ObjectClassStr.Contains("computer") Then
                                FoundObject.Type = ObjectType.Computer
                            ElseIf ObjectClassStr.Contains("contact") Then
                                FoundObject.Type = ObjectType.Contact
                            ElseIf ObjectClassStr.Contains("group") AndAlso Not ObjectClassStr.Contains("groupPolicy") Then
                                FoundObject.Type = ObjectType.Group
                            ElseIf ObjectClassStr.Contains("organizationalUnit") Then
                                FoundObject.Type = ObjectType.OU
                            ElseIf ObjectClassStr.Contains("user") Then
                                FoundObject.Type = ObjectType.User
                            Else
                                FoundObject.Type = ObjectType.Other
                                ' The class list is kept only for Other so the grid can show which
                                ' classes the object had.
                                FoundObject.ObjectClass = ObjectClassStr
                            End If

                        Catch ex As Exception
                            ShowErrorMessage("Error detecting object type for """ & FoundObject.Name & """ : " & ex.Message)
                            ' On failure the object is still shown, with the unknown-type icon.
                            FoundObject.Type = ObjectType.Other
                        End Try

                        'Last known parent
                        Try
                            If CurrentDeletedObject.Properties.Contains("lastKnownParent") Then
                                ' lastKnownParent holds the distinguished name of the container
                                ' the object sat in before deletion.
                                FoundObject.LastKnownLocation = CurrentDeletedObject.Properties("lastKnownParent")(0).ToString
                            Else
                                FoundObject.LastKnownLocation = "Attribute not found"
                            End If
                        Catch ex As Exception
                            FoundObject.LastKnownLocation = ex.Message
                        End Try

                        'Now add to grid!

                        AddObjectToDGV(FoundObject)

                    Next

                End Using

            End Using

        Catch ex As Exception
            ShowErrorMessage("Unexpected error in background thread: " & ex.Message)
        Finally
            'Re-enable UI
            FinishedSearch()
            ' Runs after FinishedSearch has returned, since that call blocks on the UI thread;
            ' SearchResultCollection holds unmanaged search resources that need releasing.
            If DeletedADObjects IsNot Nothing Then DeletedADObjects.Dispose()
        End Try

    End Sub

    Private Sub AddObjectToDGV(ByVal DeletedObjectInfo As DeletedObject)

        If Me.InvokeRequired Then
            ' Re-enters this method on the UI thread, then exits so the row is not also added from
            ' the worker.
            Me.Invoke(New Action(Of DeletedObject)(AddressOf AddObjectToDGV), DeletedObjectInfo)
            Exit Sub
        Else
            Try
                'Add a blank row
                ResultsDGV.Rows.Add()

                'Choose image
                Select Case DeletedObjectInfo.Type
                    Case ObjectType.Computer
                        ResultsDGV.Rows(ResultsDGV.RowCount - 1).Cells("ImageCol").Value = My.Resources.monitor_16
                    Case ObjectType.Contact
                        ResultsDGV.Rows(ResultsDGV.RowCount - 1).Cells("ImageCol").Value = My.Resources.account_mail_16
                    Case ObjectType.Group
                        ResultsDGV.Rows(ResultsDGV.RowCount - 1).Cells("ImageCol").Value = My.Resources.group_16
                    Case ObjectType.User
                        ResultsDGV.Rows(ResultsDGV.RowCount - 1).Cells("ImageCol").Value = My.Resources.user_16
                    Case ObjectType.OU
                        ResultsDGV.Rows(ResultsDGV.RowCount - 1).Cells("ImageCol").Value = My.Resources.files_16
                    Case Else
                        ResultsDGV.Rows(ResultsDGV.RowCount - 1).Cells("ImageCol").Value = My.Resources.help_16
                End Select

                'Type
                If DeletedObjectInfo.Type = ObjectType.Other Then
                    ' Other rows show their class list in the type column, e.g. "Other (foo,
                    ' bar)".
                    ResultsDGV.Rows(ResultsDGV.RowCount - 1).Cells("TypeCol").Value = "Other (" & DeletedObjectInfo.ObjectClass & ")"
                Else
                    ResultsDGV.Rows(ResultsDGV.RowCount - 1).Cells("TypeCol").Value = DeletedObjectInfo.Type.ToString
                End If

                'Name
                ResultsDGV.Rows(ResultsDGV.RowCount - 1).Cells("NameCol").Value = DeletedObjectInfo.Name
                'Created
                ResultsDGV.Rows(ResultsDGV.RowCount - 1).Cells("CreatedCol").Value = DeletedObjectInfo.Created
                'Deleted
                ResultsDGV.Rows(ResultsDGV.RowCount - 1).Cells("DeletedCol").Value = DeletedObjectInfo.Deleted
                'Last known loc
                ResultsDGV.Rows(ResultsDGV.RowCount - 1).Cells("ParentCol").Value = DeletedObjectInfo.LastKnownLocation
                'SID
                ResultsDGV.Rows(ResultsDGV.RowCount - 1).Cells("SidCol").Value = DeletedObjectInfo.ObjectSid
                'GUID
                ResultsDGV.Rows(ResultsDGV.RowCount - 1).Cells("GuidCol").Value = DeletedObjectInfo.ObjectGuid
            Catch ex As Exception
                ' Shown directly because this branch already runs on the UI thread.
                MessageBox.Show("Error adding object to results grid: " & ex.Message, "Error Adding Object To Results Grid", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try

        End If

    End Sub

    Private Sub FinishedSearch()

        If Me.InvokeRequired Then
            ' Same marshalling pattern as AddObjectToDGV, without the explicit Exit Sub because
            ' the Else branch already separates the paths.
            Me.Invoke(New MethodInvoker(AddressOf FinishedSearch))
        Else
            ProgBar.Visible = False
            StatusLbl.Text = "Ready"
            TypeBox.Enabled = True
            ResultsDGV.Enabled = True
            TypeLbl.Enabled = True
            RefreshBtn.Enabled = True
            ' Rows arrive in server order, so sorting happens once here after all rows are added.
            ResultsDGV.Sort(ResultsDGV.Columns("NameCol"), System.ComponentModel.ListSortDirection.Ascending)
        End If

    End Sub

    Private Sub ShowErrorMessage(ByVal Message As String)

        If Me.InvokeRequired Then
            Me.Invoke(New Action(Of String)(AddressOf ShowErrorMessage), Message)
            Exit Sub
        Else
            ' Blocks the calling worker until the user dismisses the message, since Invoke waits
            ' for it.
            MessageBox.Show(Message, "Error Encountered", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

    End Sub

    Private Sub MainForm_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        ' The items are boxed ObjectType values, which FindObjects casts back; the combo box shows
        ' each enum name as its text.
        TypeBox.Items.Add(ObjectType.All)
        TypeBox.Items.Add(ObjectType.Contact)
        TypeBox.Items.Add(ObjectType.Computer)
        TypeBox.Items.Add(ObjectType.Group)
        TypeBox.Items.Add(ObjectType.OU)
        TypeBox.Items.Add(ObjectType.User)

        ' Index 0 is All, so a search started without changing the selection returns every deleted
        ' object.
        TypeBox.SelectedIndex = 0

        'Set date columns to date type
        ResultsDGV.Columns("CreatedCol").ValueType = GetType(Date)
        ResultsDGV.Columns("DeletedCol").ValueType = GetType(Date)
    End Sub

    Private Sub ExitToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        Me.Close()
    End Sub

    Private Sub CheckForUpdatesToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles CheckForUpdatesToolStripMenuItem.Click
        Try
            If IsUpdateAvailable(False) Then
                If MessageBox.Show("A new version of this application is available, would you like to download it now?", "New Version Available", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                    'Open URL
                    Try
                        Process.Start("http://www.vendor.example/Software/ViewDeletedADObjects/Download.html")
                    Catch ex As Exception
                        MessageBox.Show("Error launching browser, please manually navigate to http://www.vendor.example/Software/ViewDeletedADObjects/Download.html", "Error Launching Browser", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End Try

                End If
            Else
                MessageBox.Show("You are using the latest version of this application", "No Update Available", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

        Catch ex As Exception
            MessageBox.Show("Error checking for updates: " & ex.Message, "Unable To Check For Updates", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Shared so it can be called without a form instance; any difference from the installed
    ''' version string counts as an update, not only a newer one.
    ''' </summary>
    Friend Shared Function IsUpdateAvailable(ByVal Silent As Boolean) As Boolean
        'Returns false if silent mode enabled and error occurred!
        Try
            'Create request
            Dim MyRequest As New Net.WebClient
            Dim VersionInfo As String = MyRequest.DownloadString("http://www.vendor.example/Software/ViewDeletedADObjects/LatestVersion.txt")
            ' An empty download is treated as an error, so it follows the same Silent rules as a
            ' network failure.
            If String.IsNullOrEmpty(VersionInfo) Then Throw New ApplicationException("Could not find valid version information file online - please report this error to support@vendor.example")
            Dim InstalledVersion As String = My.Application.Info.Version.ToString
            Return (InstalledVersion <> VersionInfo.Trim())
        Catch ex As Exception
            If Silent Then
                Return False
            Else
                ' A bare Throw rethrows the original exception with its stack, so the caller's
                ' message box shows the real cause.
                Throw
            End If

        End Try

    End Function

    Private Sub VisitMyWebsiteToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles VisitMyWebsiteToolStripMenuItem.Click
        Try
            Process.Start("http://www.vendor.example")
        Catch ex As Exception
            MessageBox.Show("Error launching default browser, please manually navigate to http://www.vendor.example", "Error Launching Browser", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub SendFeedbackToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles SendFeedbackToolStripMenuItem.Click
        Try
            ' The running version is put in the subject line.
            Process.Start("mailto:feedback@vendor.example?subject=View Deleted AD Objects Feedback (Version " & My.Application.Info.Version.ToString & ")")
        Catch ex As Exception
            MessageBox.Show("Unable to launch default mail client - please manually send your email to feedback@vendor.example", "Error Launching Email Client", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub

    Private Sub AboutToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles AboutToolStripMenuItem.Click
        ' Using disposes the modal dialog once it closes.
        Using abt As New AboutForm
            abt.ShowDialog()
        End Using
    End Sub


    Private Sub SelectColumnsToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles SelectColumnsToolStripMenuItem.Click
        SelectColumns()
    End Sub

    ''' <summary>
    ''' Columns are matched to the dialog's lists by header text, so two columns with the same
    ''' header would always share visibility.
    ''' </summary>
    Private Sub SelectColumns()

        Using frmSel As New SelectColumnsDialog

            For Each dgvColumn As DataGridViewColumn In ResultsDGV.Columns
                ' The image column is left out of both lists, so it can never be hidden through
                ' this dialog.
                If dgvColumn.CellType IsNot GetType(DataGridViewImageCell) Then

                    If dgvColumn.Visible Then
                        frmSel.VisibleListbox.Items.Add(dgvColumn.HeaderText)
                    Else
                        frmSel.HiddenListbox.Items.Add(dgvColumn.HeaderText)
                    End If

                End If
            Next

            If frmSel.ShowDialog = Windows.Forms.DialogResult.OK Then
                'Update columns
                For Each gridColumn As DataGridViewColumn In ResultsDGV.Columns
                    ' A column is visible unless its header is in the hidden list, which also
                    ' makes the image column visible on every OK.
                    gridColumn.Visible = Not frmSel.HiddenListbox.Items.Contains(gridColumn.HeaderText)
                Next
            End If
        End Using
    End Sub

    ''' <summary>
    ''' A second menu item opens the same column dialog.
    ''' </summary>
    Private Sub SelectColumnsToolStripMenuItem1_Click(sender As System.Object, e As System.EventArgs) Handles SelectColumnsToolStripMenuItem1.Click
        SelectColumns()
    End Sub
End Class
