''' <summary>
''' Checks MainForm's start state, Exit, the column chooser and the About box. RunProgram starts the
''' application's own message loop and uses a timer on that same thread to find the visible MainForm
''' and hand it to the test body, which must close the form so that Run returns. The dialog tests
''' open modal windows through the menu and answer them with Dialogs.Answering while those windows
''' run their own loops. Values are captured inside the callbacks and asserted only after the loop
''' has ended.
''' </summary>
Public Class MainFormTests

    ' Starts the program as its Sub Main does, runs OnShown on the startup form, and returns once
    ' the program has ended.
    Private Shared Sub RunProgram(ByVal OnShown As Action(Of MainForm))
        ' Global. reaches the program's own My namespace rather than the test project's.
        Dim Program As New Global.ViewDeletedADObjects.My.MyApplication
        Using Tick As New Timer With {.Interval = 50}
            AddHandler Tick.Tick, Sub()
                                      Dim Main As MainForm = Application.OpenForms.OfType(Of MainForm).FirstOrDefault()
                                      If Main IsNot Nothing AndAlso Main.Visible Then
                                          ' The timer stops before OnShown runs, so a later tick
                                          ' cannot call it a second time while the callback's
                                          ' windows pump messages.
                                          Tick.Stop()
                                          OnShown(Main)
                                      End If
                                  End Sub
            Tick.Start()
            ' Run blocks until the startup form closes.
            Program.Run(New String() {})
        End Using
    End Sub

    <Fact>
    Public Sub StartShowsTheTypesWithAllSelected()
        ' Values are only captured inside the callback, so that a failing assertion cannot leave
        ' the program running.
        Dim Types As Object() = Nothing, Selected As Object = Nothing, Status As String = Nothing
        RunProgram(Sub(Main)
                       Types = Main.TypeBox.Items.Cast(Of Object).ToArray()
                       Selected = Main.TypeBox.SelectedItem
                       Status = Main.StatusLbl.Text
                       Main.Close()
                   End Sub)
        ' All is expected first, then the kinds in alphabetical order.
        Assert.Equal(New Object() {ObjectType.All, ObjectType.Contact, ObjectType.Computer, ObjectType.Group, ObjectType.OU, ObjectType.User}, Types)
        Assert.Equal(ObjectType.All, Selected)
        Assert.Equal("Ready", Status)
    End Sub

    <Fact>
    Public Sub ExitEndsTheProgram()
        Dim Closed As Boolean
        RunProgram(Sub(Main)
                       Main.ExitToolStripMenuItem.PerformClick()
                       ' IsDisposed is read right after the click. If Exit did not close the form,
                       ' it is closed here so that RunProgram still returns.
                       Closed = Main.IsDisposed
                       If Not Closed Then Main.Close()
                   End Sub)
        Assert.True(Closed)
    End Sub

    <Fact>
    Public Sub SelectColumnsOkAppliesTheMovesAndCancelChangesNothing()
        Using Main As New MainForm
            Main.Show()
            Dim Listed As New List(Of Object)
            ' Opens the column chooser, records every column name it lists, moves SID to hidden
            ' and GUID to visible, and then clicks the button that the caller picks.
            Dim MoveSidAndGuidThen = Function(Button As Func(Of SelectColumnsDialog, Button)) Dialogs.Answering(
                Sub() Main.SelectColumnsToolStripMenuItem.PerformClick(),
                Sub(Box)
                    Dim Dialog As SelectColumnsDialog = DirectCast(Box, SelectColumnsDialog)
                    Listed.AddRange(Dialog.HiddenListbox.Items.Cast(Of Object).Concat(Dialog.VisibleListbox.Items.Cast(Of Object)))
                    Dialog.VisibleListbox.SelectedItem = "SID"
                    Dialog.MoveToHiddenBtn.PerformClick()
                    Dialog.HiddenListbox.SelectedItem = "GUID"
                    Dialog.MoveToVisibleBtn.PerformClick()
                    Button(Dialog).PerformClick()
                End Sub)

            MoveSidAndGuidThen(Function(Dialog) Dialog.CancelBtn)
            ' Cancel is expected to leave SID shown and GUID hidden, as they are at start.
            Assert.True(Main.SidCol.Visible)
            Assert.False(Main.GuidCol.Visible)
            ' The image column is never listed.
            Assert.Equal({"Created", "Deleted", "GUID", "Last Known Location", "Name", "SID", "Type"}, Listed.Cast(Of String).OrderBy(Function(Name) Name))

            MoveSidAndGuidThen(Function(Dialog) Dialog.OKBtn)
            Assert.False(Main.SidCol.Visible)
            Assert.True(Main.GuidCol.Visible)
            ' The image column is in neither list, and it is expected to stay visible.
            Assert.True(Main.ImageCol.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub AboutShowsTheVersionAndOkClosesIt()
        Using Main As New MainForm
            Main.Show()
            Dim Version As String = Nothing, Result As DialogResult
            Dialogs.Answering(Sub() Main.AboutToolStripMenuItem.PerformClick(),
                              Sub(Box)
                                  Dim About As AboutForm = DirectCast(Box, AboutForm)
                                  Version = About.VersionLbl.Text
                                  About.OKBtn.PerformClick()
                                  ' DialogResult is read after the click, before the window has
                                  ' closed.
                                  Result = About.DialogResult
                              End Sub)
            Assert.Equal("Version " & GetType(MainForm).Assembly.GetName().Version.ToString(), Version)
            Assert.Equal(DialogResult.OK, Result)
            ' After OK, no About window is expected to remain open.
            Assert.Empty(Application.OpenForms.OfType(Of AboutForm))
        End Using
    End Sub
End Class
