Imports System.Reflection

''' <summary>Drives the forms of the code under test: modal windows are answered from a timer.</summary>
Friend Module Ui
    ''' <summary>
    ''' Runs act; each modal window that opens meanwhile goes to answer (once), and its caption and
    ''' message are returned in order.
    ''' </summary>
    Function WhileModal(ByVal act As Action, ByVal answer As Action(Of Form)) As List(Of String)
        Dim seen As New List(Of String)
        Dim handled As New HashSet(Of Form), shown As New HashSet(Of Form)
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                   ' Answered on the tick after it shows, once it has loaded.
                                   If f.Modal AndAlso f.Visible AndAlso Not shown.Add(f) AndAlso handled.Add(f) Then
                                       seen.Add(f.Text & ": " & CStr(Member(f, "msgbox_text")))
                                       answer(f)
                                   End If
                               Next
                           End Sub
        t.Start()
        Try
            act()
        Finally
            t.Stop()
            t.Dispose()
        End Try
        Return seen
    End Function

    ''' <summary>Clicks the button of a message box or dialog that gives this result.</summary>
    Sub Click(ByVal f As Form, ByVal result As DialogResult)
        For Each b In All(f).OfType(Of Button)()
            If b.DialogResult = result Then b.PerformClick() : Return
        Next
        f.DialogResult = result
    End Sub

    Function All(ByVal c As Control) As IEnumerable(Of Control)
        Return c.Controls.Cast(Of Control).SelectMany(Function(x) {x}.Concat(All(x)))
    End Function

    ''' <summary>A field or property of any access, by name (Friend controls of the forms).</summary>
    Function Member(ByVal o As Object, ByVal name As String) As Object
        Dim t As Type = o.GetType()
        Do While t IsNot Nothing
            Dim p = t.GetProperty(name, BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.DeclaredOnly)
            If p IsNot Nothing Then Return p.GetValue(o)
            Dim f = t.GetField(name, BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.DeclaredOnly)
            If f IsNot Nothing Then Return f.GetValue(o)
            t = t.BaseType
        Loop
        Return Nothing
    End Function

    Sub SetMember(ByVal o As Object, ByVal name As String, ByVal value As Object)
        Dim t As Type = o.GetType()
        Do While t IsNot Nothing
            Dim f = t.GetField(name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.DeclaredOnly)
            If f IsNot Nothing Then f.SetValue(o, value) : Return
            t = t.BaseType
        Loop
        Throw New MissingFieldException(o.GetType().Name, name)
    End Sub

    ''' <summary>Calls a private event handler of a form as its control would.</summary>
    Sub Raise(ByVal o As Object, ByVal handler As String, ByVal e As Object)
        o.GetType().GetMethod(handler, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).Invoke(o, {o, e})
    End Sub

    Function TempDir() As String
        Dim d As String = IO.Path.Combine(IO.Path.GetTempPath(), "measures-" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(d)
        Return d
    End Function
End Module
