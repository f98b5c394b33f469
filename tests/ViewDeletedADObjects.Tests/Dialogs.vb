Imports System.Reflection

''' <summary>
''' Modal windows stop the test thread until they close, so a timer on that thread answers them
''' while their own message loop runs.
''' </summary>
Friend Module Dialogs

    ''' <summary>Runs Action, and answers each modal window it opens; returns their texts.</summary>
    Function Answering(ByVal Action As Action, ByVal Answer As Action(Of Form)) As List(Of String)
        Dim Texts As New List(Of String)
        Dim Answered As New HashSet(Of Form)
        Using Tick As New Timer With {.Interval = 50}
            AddHandler Tick.Tick, Sub()
                                      For Each Open As Form In Application.OpenForms.Cast(Of Form).ToList()
                                          If Open.Modal AndAlso Open.Visible AndAlso Answered.Add(Open) Then
                                              Texts.Add(MessageText(Open))
                                              Answer(Open)
                                          End If
                                      Next
                                  End Sub
            Tick.Start()
            Action()
        End Using
        Return Texts
    End Function

    ''' <summary>Runs Action and closes each message box it shows; returns their texts.</summary>
    Function Closing(ByVal Action As Action) As List(Of String)
        Return Answering(Action, Sub(Box) Box.Close())
    End Function

    ' Mono's message box is a form that keeps its message in this field.
    Private Function MessageText(ByVal Box As Form) As String
        Dim Field As FieldInfo = Box.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
        Return If(Field Is Nothing, Box.Text, CStr(Field.GetValue(Box)))
    End Function

    ''' <summary>Keeps the message loop going until Done, as the running program would.</summary>
    Sub PumpUntil(ByVal Done As Func(Of Boolean))
        Dim Watch As Stopwatch = Stopwatch.StartNew()
        Do Until Done()
            If Watch.Elapsed.TotalSeconds > 20 Then Throw New TimeoutException()
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
    End Sub
End Module
