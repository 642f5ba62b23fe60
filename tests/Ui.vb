Imports System.Collections.Generic
Imports System.Linq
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

    ' The rows of a query, their columns (as many as its select list names) joined by spaces.
    Public Function Rows(sql As String) As String
        Dim rs As New ADODB.Recordset, result As New List(Of String)
        Dim columns = Mid(sql, 8, InStr(sql, " FROM") - 8).Split(","c).Length
        RunQuery(rs, sql)
        Do Until rs.EOF
            result.Add(String.Join(" ", Enumerable.Range(0, columns).Select(Function(i) CStr(rs.Fields(i).Value & ""))))
            rs.MoveNext()
        Loop
        rs.Close()
        Return String.Join(";", result)
    End Function

    ' Runs a step under a regional format that writes the day first and counts years from the Buddhist era (th-TH).
    Public Sub InThaiFormat(work As Action)
        Dim culture = Threading.Thread.CurrentThread.CurrentCulture
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("th-TH")
        Try
            work()
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = culture
        End Try
    End Sub

    ' The tree node at a path of node texts ("Level 1/Class-A").
    Public Function Node(tree As TreeView, path As String) As TreeNode
        Dim nodes = tree.Nodes, found As TreeNode = Nothing
        For Each name In path.Split("/"c)
            found = nodes.Cast(Of TreeNode).First(Function(t) t.Text = name)
            nodes = found.Nodes
        Next
        Return found
    End Function

    ' The text of a message box the program shows.
    Public Function MessageText(f As Form) As String
        Return CStr(f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f))
    End Function

    ' Clicks a button of the main window's toolbar, by name.
    Public Sub ClickToolbar(main As MainForm, name As String)
        GetType(ToolBar).GetMethod("OnButtonClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(main.tbrMAIN, {New ToolBarButtonClickEventArgs(main.tbrMAIN.Buttons(name))})
    End Sub

    ' A form's Friend control, by name.
    Public Function Part(f As Form, name As String) As Control
        Return CType(f.GetType().GetProperty(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f), Control)
    End Function
End Module
