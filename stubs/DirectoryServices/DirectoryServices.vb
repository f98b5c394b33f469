' Stand-in for the framework's System.DirectoryServices and for Active Directory itself: Mono's
' version has no DirectorySearcher.Tombstone and hands every value back as a string, and no domain
' controller can be had here. The "default domain" is a directory file in LDIF, named by the
' environment variable DIRECTORY_LDIF. Only the members that the program calls are here.
Imports System.Collections.ObjectModel
Imports System.Globalization
Imports System.IO
Imports System.Text

Public Class DirectoryEntry
    Implements IDisposable

    ' A DirectoryEntry with no path binds to the default domain.
    Friend ReadOnly Path As String = Environment.GetEnvironmentVariable("DIRECTORY_LDIF")

    Public Sub Dispose() Implements IDisposable.Dispose
    End Sub
End Class

Public Class DirectorySearcher
    Implements IDisposable

    ' The directory's size limit: a search that does not page gets at most this many results.
    Private Const SizeLimit As Integer = 1000

    Private ReadOnly SearchRoot As DirectoryEntry
    Public Property PageSize As Integer
    Public Property Tombstone As Boolean
    Public Property Filter As String

    Public Sub New(ByVal SearchRoot As DirectoryEntry)
        Me.SearchRoot = SearchRoot
    End Sub

    Public Function FindAll() As SearchResultCollection
        If SearchRoot.Path Is Nothing Then Throw New InvalidOperationException("The specified domain either does not exist or could not be contacted.")
        Dim Found As New List(Of SearchResult)
        For Each Entry As ResultPropertyCollection In ReadLdif(SearchRoot.Path)
            ' Deleted objects only come back from a search that asks for them.
            If (Tombstone OrElse Not Matches("isDeleted=TRUE", Entry)) AndAlso Matches(Filter, Entry) Then Found.Add(New SearchResult(Entry))
        Next
        If PageSize = 0 AndAlso Found.Count > SizeLimit Then Found.RemoveRange(SizeLimit, Found.Count - SizeLimit)
        Return New SearchResultCollection(Found)
    End Function

    ' Records are apart by blank lines; a line that starts with one space goes on from the line
    ' before; lines that start with # are comments.
    Private Shared Function ReadLdif(ByVal Path As String) As List(Of ResultPropertyCollection)
        Dim Lines As New List(Of String)
        For Each Line As String In File.ReadAllLines(Path)
            If Line.StartsWith(" ") AndAlso Lines.Count > 0 Then
                Lines(Lines.Count - 1) &= Line.Substring(1)
            Else
                Lines.Add(Line)
            End If
        Next
        Dim Records As New List(Of ResultPropertyCollection)
        Dim Current As New ResultPropertyCollection
        For Each Line As String In Lines.Concat({""})
            If Line.Trim() = "" Then
                If Current.Count > 0 Then Records.Add(Current)
                Current = New ResultPropertyCollection
            ElseIf Not Line.StartsWith("#") Then
                Current.Add(Line)
            End If
        Next
        Return Records
    End Function

    ' The LDAP filter forms that the program uses: (&...), (!...) and (name=value), where a value
    ' matches any value of the attribute, case aside. A filter without outer parentheses is read
    ' as if it had them.
    Private Shared Function Matches(ByVal Filter As String, ByVal Entry As ResultPropertyCollection) As Boolean
        If Not Filter.StartsWith("(") Then Filter = "(" & Filter & ")"
        Dim Inner As String = Filter.Substring(1, Filter.Length - 2)
        If Inner.StartsWith("&") Then Return Parts(Inner.Substring(1)).All(Function(Part) Matches(Part, Entry))
        If Inner.StartsWith("!") Then Return Not Matches(Inner.Substring(1), Entry)
        Dim EqualsAt As Integer = Inner.IndexOf("="c)
        Return Entry(Inner.Substring(0, EqualsAt)).Any(Function(Value) String.Equals(Value.ToString(), Inner.Substring(EqualsAt + 1), StringComparison.OrdinalIgnoreCase))
    End Function

    ' Splits "(a)(b)(c)" into its filters.
    Private Shared Iterator Function Parts(ByVal Filters As String) As IEnumerable(Of String)
        Dim Depth, Start As Integer
        For i As Integer = 0 To Filters.Length - 1
            If Filters(i) = "("c Then
                If Depth = 0 Then Start = i
                Depth += 1
            ElseIf Filters(i) = ")"c Then
                Depth -= 1
                If Depth = 0 Then Yield Filters.Substring(Start, i - Start + 1)
            End If
        Next
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
    End Sub
End Class

Public Class SearchResultCollection
    Inherits ReadOnlyCollection(Of SearchResult)
    Implements IDisposable

    Friend Sub New(ByVal Results As IList(Of SearchResult))
        MyBase.New(Results)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
    End Sub
End Class

Public Class SearchResult
    Public ReadOnly Property Properties As ResultPropertyCollection
    Friend Sub New(ByVal Properties As ResultPropertyCollection)
        Me.Properties = Properties
    End Sub
End Class

Public Class ResultPropertyCollection
    Private ReadOnly Values As New Dictionary(Of String, List(Of Object))(StringComparer.OrdinalIgnoreCase)

    ' An absent name gives an empty collection, so that Item(name)(0) throws.
    Default Public ReadOnly Property Item(ByVal Name As String) As ResultPropertyValueCollection
        Get
            Dim Found As List(Of Object) = Nothing
            Values.TryGetValue(Name, Found)
            Return New ResultPropertyValueCollection(If(Found, New List(Of Object)))
        End Get
    End Property

    Public Function Contains(ByVal Name As String) As Boolean
        Return Values.ContainsKey(Name)
    End Function

    Friend ReadOnly Property Count As Integer
        Get
            Return Values.Count
        End Get
    End Property

    ' Adds one LDIF line, "name: value" or "name:: base64", typed as the Windows component gives
    ' it; a repeated name adds a value.
    Friend Sub Add(ByVal Line As String)
        Dim ColonAt As Integer = Line.IndexOf(":"c)
        Dim Name As String = Line.Substring(0, ColonAt)
        Dim Text As String = Line.Substring(ColonAt + 1)
        Dim Bytes As Byte() = If(Text.StartsWith(":"), Convert.FromBase64String(Text.Substring(1).Trim()), Encoding.UTF8.GetBytes(Text.TrimStart()))
        Dim Value As Object
        Select Case Name.ToLowerInvariant()
            Case "objectguid", "objectsid"
                Value = Bytes
            Case "whencreated", "whenchanged"
                ' Generalized time, e.g. 20240102030405.0Z, in UTC.
                Value = Date.ParseExact(Encoding.UTF8.GetString(Bytes), "yyyyMMddHHmmss'.0Z'", CultureInfo.InvariantCulture, DateTimeStyles.AssumeUniversal Or DateTimeStyles.AdjustToUniversal)
            Case Else
                Value = Encoding.UTF8.GetString(Bytes)
        End Select
        If Not Values.ContainsKey(Name) Then Values(Name) = New List(Of Object)
        Values(Name).Add(Value)
    End Sub
End Class

Public Class ResultPropertyValueCollection
    Inherits ReadOnlyCollection(Of Object)

    Friend Sub New(ByVal Values As IList(Of Object))
        MyBase.New(Values)
    End Sub
End Class
