Imports System.Collections.Generic
Imports System.Reflection
Imports System.Windows.Forms

' What the tests do on the screen as a user would: answer the forms and message boxes the program shows.
Public Module Ui

    ' Answers each form this thread shows, once, after the tick, so that modal dialogs can nest.
    Public Function Watch(answer As Action(Of Form)) As Timer
        Dim answered As New HashSet(Of Form)
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms
                                   If Not f.InvokeRequired AndAlso f.Visible AndAlso answered.Add(f) Then
                                       f.BeginInvoke(New MethodInvoker(Sub() answer(f)))
                                   End If
                               Next
                           End Sub
        t.Start()
        Return t
    End Function

    ' A form's Friend control, by name.
    Public Function Part(f As Form, name As String) As Control
        Return CType(f.GetType().GetProperty(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f), Control)
    End Function
End Module
