Imports System.Security.Principal
Imports System.Text

''' <summary>
''' Drives MainForm's search against small LDIF domains written to temporary files, then checks the
''' grid's columns and the messages the search shows. Each test points DIRECTORY_LDIF at its own
''' file, and that environment variable is process-wide, so it is state that all the tests share.
''' </summary>
Public Class FindTests

    ''' <summary>
    ''' The record named Ann always gets this GUID, so a test can compare the first row's GUID cell
    ''' with it; every other record gets a fresh GUID.
    ''' </summary>
    Private Shared ReadOnly AnnGuid As New Guid("3e905d61-8f74-4a01-8d43-6c5ecfb0a194")

    ' One LDIF record of a deleted object, its name holding a line feed as the directory renames
    ' it, unless Live.
    Private Shared Function Record(ByVal Name As String, ByVal Classes As String, Optional ByVal Sid As String = Nothing, Optional ByVal Parent As String = Nothing,
                                   Optional ByVal Live As Boolean = False, Optional ByVal WhenCreated As String = "20240102030405.0Z") As String
        Dim Guid As Guid = If(Name = "Ann", AnnGuid, Guid.NewGuid())
        Dim Text As New StringBuilder("dn: CN=" & Name & ",DC=test" & vbLf)
        ' The name is written base64-encoded (the "name::" form) because a deleted object's name
        ' holds a line feed, which a plain LDIF line cannot carry. The reader decodes it back to
        ' the whole string, yet the tests expect the Name column to show only the part before the
        ' line feed.
        Text.Append("name:: " & Convert.ToBase64String(Encoding.UTF8.GetBytes(If(Live, Name, Name & vbLf & "DEL:" & Guid.ToString()))) & vbLf)
        For Each ObjectClass As String In Classes.Split(" "c)
            Text.Append("objectClass: " & ObjectClass & vbLf)
        Next
        ' The reader keeps objectGUID as raw bytes, and ToByteArray's byte order is what lets the
        ' GUID cell match AnnGuid.ToString().
        Text.Append("objectGUID:: " & Convert.ToBase64String(Guid.ToByteArray()) & vbLf)
        If Sid IsNot Nothing Then
            ' SecurityIdentifier turns the S-1-5-21-... text into its binary form, which the
            ' reader keeps as bytes; the SID column is expected to show the same text again.
            Dim Identifier As New SecurityIdentifier(Sid)
            Dim Bytes(Identifier.BinaryLength - 1) As Byte
            Identifier.GetBinaryForm(Bytes, 0)
            Text.Append("objectSid:: " & Convert.ToBase64String(Bytes) & vbLf)
        End If
        ' WhenCreated:=Nothing leaves the attribute out. The reader then returns an empty
        ' collection for whenCreated, and reading its first value throws.
        If WhenCreated IsNot Nothing Then Text.Append("whenCreated: " & WhenCreated & vbLf)
        Text.Append("whenChanged: 20240506070809.0Z" & vbLf)
        ' The Live record has no isDeleted line, so the searcher would return it to a search
        ' without Tombstone as well; the tests expect it in no result.
        If Not Live Then Text.Append("isDeleted: TRUE" & vbLf)
        ' Long lines go on in the next line, after one space.
        If Parent IsNot Nothing Then Text.Append("lastKnownParent: " & Parent.Insert(10, vbLf & " ") & vbLf)
        ' The blank line ends the record, so records can simply be concatenated into one domain.
        Return Text.Append(vbLf).ToString()
    End Function

    ''' <summary>
    ''' One record of each kind that MainForm offers, plus a live user and a dnsNode of no listed
    ''' kind, all out of name order. The leading "#" line is a comment that ReadLdif skips.
    ''' </summary>
    Private Shared ReadOnly Domain As String = "# a small domain" & vbLf &
        Record("Live", "top person organizationalPerson user", "S-1-5-21-1-2-3-1100", "OU=Sales,DC=test", Live:=True) &
        Record("host", "top dnsNode") &
        Record("Eng", "top organizationalUnit", Parent:="DC=test,DC=local") &
        Record("Dev", "top group", "S-1-5-21-1-2-3-1107", "OU=Sales,DC=test") &
        Record("Cat", "top person organizationalPerson contact", Parent:="OU=Sales,DC=test") &
        Record("Box", "top person organizationalPerson user computer", "S-1-5-21-1-2-3-1106", "CN=Computers,DC=test") &
        Record("Ann", "top person organizationalPerson user", "S-1-5-21-1-2-3-1105", "OU=Sales,DC=test")

    ' Makes Ldif, written to a temporary file, the default domain.
    Private Shared Sub UseDomain(ByVal Ldif As String)
        ' Each call writes a new temporary file, so no test reads another test's domain.
        Dim Path As String = IO.Path.GetTempFileName()
        IO.File.WriteAllText(Path, Ldif)
        Environment.SetEnvironmentVariable("DIRECTORY_LDIF", Path)
    End Sub

    ' Runs Find for Type; returns the messages it shows.
    Private Shared Function Find(ByVal Main As MainForm, ByVal Type As ObjectType) As List(Of String)
        Main.TypeBox.SelectedItem = Type
        Return ClickFind(Main)
    End Function

    ''' <summary>
    ''' RefreshBtn is expected to be disabled while the search runs. PumpUntil keeps the message
    ''' loop going until the button is enabled again, or throws after 20 seconds, while Closing
    ''' closes each message box and collects its text.
    ''' </summary>
    Private Shared Function ClickFind(ByVal Main As MainForm) As List(Of String)
        Return Dialogs.Closing(Sub()
                                   Main.RefreshBtn.PerformClick()
                                   Dialogs.PumpUntil(Function() Main.RefreshBtn.Enabled)
                               End Sub)
    End Function

    Private Shared Function Column(ByVal Main As MainForm, ByVal Name As String) As Object()
        ' The values of one named column, in row order.
        Return Main.ResultsDGV.Rows.Cast(Of DataGridViewRow).Select(Function(Row) Row.Cells(Name).Value).ToArray()
    End Function

    <Fact>
    Public Sub FindAllListsEveryDeletedObjectSortedByName()
        Using Main As New MainForm
            Main.Show()
            UseDomain(Domain)
            ' The search is expected to show no message at all.
            Assert.Empty(Find(Main, ObjectType.All))
            ' The live record is absent, and the remaining rows come sorted by name.
            Assert.Equal({"Ann", "Box", "Cat", "Dev", "Eng", "host"}, Column(Main, "NameCol"))
            ' An object of no known kind is expected to show "Other" with its last objectClass
            ' value.
            Assert.Equal({"User", "Computer", "Contact", "Group", "OU", "Other (dnsNode)"}, Column(Main, "TypeCol"))
            ' Objects with no objectSid or no lastKnownParent show "Attribute not found" rather
            ' than failing.
            Assert.Equal({"S-1-5-21-1-2-3-1105", "S-1-5-21-1-2-3-1106", "Attribute not found", "S-1-5-21-1-2-3-1107", "Attribute not found", "Attribute not found"}, Column(Main, "SidCol"))
            Assert.Equal({"OU=Sales,DC=test", "CN=Computers,DC=test", "OU=Sales,DC=test", "OU=Sales,DC=test", "DC=test,DC=local", "Attribute not found"}, Column(Main, "ParentCol"))
            Assert.Equal(AnnGuid.ToString(), Main.ResultsDGV.Rows(0).Cells("GuidCol").Value)
            ' whenCreated is parsed as UTC, and the cell is expected to hold it converted to local
            ' time.
            Assert.Equal(New Date(2024, 1, 2, 3, 4, 5, DateTimeKind.Utc).ToLocalTime(), Main.ResultsDGV.Rows(0).Cells("CreatedCol").Value)
            ' The Deleted column is expected to come from whenChanged.
            Assert.Equal(New Date(2024, 5, 6, 7, 8, 9, DateTimeKind.Utc).ToLocalTime(), Main.ResultsDGV.Rows(0).Cells("DeletedCol").Value)
            Assert.Equal("Ready", Main.StatusLbl.Text)
            Assert.False(Main.ProgBar.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub EachTypeFindsOnlyItsKind()
        Using Main As New MainForm
            Main.Show()
            UseDomain(Domain)
            ' All is left out of this loop because it returns every kind.
            For Each Type As ObjectType In {ObjectType.User, ObjectType.Computer, ObjectType.Contact, ObjectType.Group, ObjectType.OU}
                Find(Main, Type)
                Assert.Equal({Type.ToString()}, Column(Main, "TypeCol"))
            Next
        End Using
    End Sub

    <Fact>
    Public Sub AnObjectWithoutWhenCreatedIsReportedAndStillListed()
        Using Main As New MainForm
            Main.Show()
            UseDomain(Record("Ann", "top user", WhenCreated:=Nothing))
            Dim Messages As List(Of String) = Find(Main, ObjectType.All)
            ' The missing attribute gives exactly one message, and the object is still listed.
            Assert.StartsWith("Unable to retrieve whenCreated attribute for ""Ann"" due to the following error: ", Assert.Single(Messages))
            Assert.Equal({"Ann"}, Column(Main, "NameCol"))
        End Using
    End Sub

    <Fact>
    Public Sub AFailedSearchIsReportedAndFindComesBack()
        Using Main As New MainForm
            Main.Show()
            ' No file exists at this path, so File.ReadAllLines in FindAll throws during the
            ' search.
            Environment.SetEnvironmentVariable("DIRECTORY_LDIF", IO.Path.Combine(IO.Path.GetTempPath(), "no such domain.ldif"))
            Dim Messages As List(Of String) = ClickFind(Main)
            Assert.StartsWith("Unable to find objects due to the following error: ", Assert.Single(Messages))
            ' After the failure the grid stays empty, and the controls and status come back for
            ' another search.
            Assert.Empty(Main.ResultsDGV.Rows)
            Assert.True(Main.TypeBox.Enabled)
            Assert.Equal("Ready", Main.StatusLbl.Text)
        End Using
    End Sub
End Class
