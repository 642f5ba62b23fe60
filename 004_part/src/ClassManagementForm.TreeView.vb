' Builds and drives the class tree of ClassManagementForm. LoadTVWContent uses RunQuery to read
' STUDCLASS and TSESSION for the year in YearChoiceListBox. It fills level roots with class and
' session nodes, then adds the Virtual and Enhanced Virtual branches. The image index given to
' each node marks its kind, and the mouse-click handler reads those indexes, the root texts and
' CallerFormName to choose which menu items and buttons apply. The expand and collapse buttons act
' on the top two levels of the tree.
Imports Microsoft.VisualBasic.FileIO
Imports System.Drawing.Printing
Imports System.Math
Imports Microsoft.Reporting.WinForms

Partial Public Class ClassManagementForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds the tree for the chosen year: level roots holding classes and sessions, then
    ''' Virtual and, unless ClassMode is 1, Enhanced Virtual. Later steps and the click handler
    ''' read node text and image indexes back, so both must stay as built here.
    ''' </summary>
    Private Sub LoadTVWContent()
        Dim rsTemp As ADODB.Recordset
        Dim strSQL As String = ""

        ' The tree stays hidden while it is cleared and refilled, and it is shown again only after
        ' all branches are built.
        NodeTreeView.Visible = False

        With NodeTreeView.Nodes
            .Clear()

            rsTemp = New ADODB.Recordset
            'User Config to filter Student Level of Class
            If RunQuery(rsTemp, "SELECT DISTINCT StudLevel FROM STUDCLASS WHERE ClassType = 'C' AND Yr = " & Val(YearChoiceListBox.Text) & " ORDER BY StudLevel") Then
                Do While rsTemp.EOF = False
                    ' Level roots use image 0, and so do the Virtual and Enhanced Virtual roots
                    ' added below. The click handler treats image 0 as "root", so any node with
                    ' another image always has a parent.
                    .Add(New TreeNode(MainModule.Settings.SchoolLevelPrefix & " " & rsTemp.Fields(0).Value, 0, 0))
                    .Item(.Count - 1).ForeColor = System.Drawing.Color.BlueViolet
                    rsTemp.MoveNext()
                Loop
            End If

            ' Virtual and Enhanced Virtual are always added after the level roots, so later code
            ' finds them by position from the end of the root list rather than by text.
            .Add(New TreeNode("Virtual", 0, 0))
            .Item(.Count - 1).ForeColor = System.Drawing.Color.DarkRed
            If Not MainModule.Settings.ClassMode = 1 Then
                .Add(New TreeNode("Enhanced Virtual", 0, 0))
                .Item(.Count - 1).ForeColor = System.Drawing.Color.DarkOrange
            End If

        End With
        rsTemp.Close()

        For j As Integer = 0 To NodeTreeView.Nodes.Count - 1
            rsTemp = New ADODB.Recordset
            ' The level name is the root text with the trimmed level prefix cut off, and any
            ' single quote is doubled so the SQL literal stays intact. The loop also runs over the
            ' Virtual and Enhanced Virtual roots, and their text goes through the same cut.
            If RunQuery(rsTemp, "SELECT DISTINCT StudClass FROM STUDCLASS WHERE ClassType = 'C' AND Yr = " & Val(YearChoiceListBox.Text) & " AND StudLevel = '" & Replace(Mid(NodeTreeView.Nodes(j).Text, MainModule.Settings.SchoolLevelPrefix.Trim.Length + 1).Trim, "'", "''") & "' ORDER BY StudClass") Then
                Do While rsTemp.EOF = False
                    With NodeTreeView.Nodes(j).Nodes
                        ' Class nodes use image 8. Their text is SchoolClassPrefix, a hyphen and
                        ' the class name, and the session query below splits it again at the first
                        ' hyphen.
                        .Add(New TreeNode(MainModule.Settings.SchoolClassPrefix & "-" & rsTemp.Fields(0).Value, 8, 8))
                        ' EnsureVisible expands the parent root, so each level that has classes
                        ' ends up opened.
                        .Item(.Count - 1).EnsureVisible()
                    End With
                    rsTemp.MoveNext()
                Loop
            End If
            rsTemp.Close()
        Next

        For k As Integer = 0 To NodeTreeView.Nodes.Count - 1
            For i As Integer = 0 To NodeTreeView.Nodes(k).Nodes.Count - 1
                rsTemp = New ADODB.Recordset
                'User Config to filter subject and Test 
                If MainModule.ClassInfo.Index = 0 And MainModule.ClassInfo.Offset = 0 Then
                    ' The level is the root text after the level term, and the class is the child
                    ' text after its first hyphen. For example, "Form 3" gives 3 and "Class-2A"
                    ' gives 2A. Changing the node text built above, or a hyphen inside SchoolClassPrefix,
                    ' breaks these matches.
                    strSQL = "SELECT SSID,StudLevel,StudClass,Subject,Test FROM TSESSION WHERE ClassType = 'C' AND YR = " & Val(YearChoiceListBox.Text) & " AND StudLevel = '" & Replace(Mid(NodeTreeView.Nodes(k).Text, MainModule.Settings.SchoolLevelPrefix.Trim.Length + 1).Trim, "'", "''") & "' AND StudClass = '" & Replace(Mid(NodeTreeView.Nodes(k).Nodes(i).Text, InStr(NodeTreeView.Nodes(k).Nodes(i).Text, "-", vbTextCompare) + 1).Trim, "'", "''") & "' ORDER BY Subject,Test,SSID"
                ElseIf MainModule.ClassInfo.Index > 0 And MainModule.ClassInfo.Offset > 0 Then
                    strSQL = "SELECT SSID,StudLevel,StudClass,Subject,Test FROM TSESSION WHERE ClassType = 'C' AND YR = " & Val(YearChoiceListBox.Text) & " AND StudLevel = '" & Replace(Mid(NodeTreeView.Nodes(k).Text, MainModule.Settings.SchoolLevelPrefix.Trim.Length + 1).Trim, "'", "''") & "' AND StudClass = '" & Replace(Mid(NodeTreeView.Nodes(k).Nodes(i).Text, InStr(NodeTreeView.Nodes(k).Nodes(i).Text, "-", vbTextCompare) + 1).Trim, "'", "''") & "' AND Subject = '" & MainModule.ClassInfo.Index & "' AND Test = '" & MainModule.ClassInfo.Offset & "' ORDER BY Subject,Test,SSID"
                ElseIf MainModule.ClassInfo.Index = 0 And MainModule.ClassInfo.Offset > 0 Then
                    strSQL = "SELECT SSID,StudLevel,StudClass,Subject,Test FROM TSESSION WHERE ClassType = 'C' AND YR = " & Val(YearChoiceListBox.Text) & " AND StudLevel = '" & Replace(Mid(NodeTreeView.Nodes(k).Text, MainModule.Settings.SchoolLevelPrefix.Trim.Length + 1).Trim, "'", "''") & "' AND StudClass = '" & Replace(Mid(NodeTreeView.Nodes(k).Nodes(i).Text, InStr(NodeTreeView.Nodes(k).Nodes(i).Text, "-", vbTextCompare) + 1).Trim, "'", "''") & "' AND Test = '" & MainModule.ClassInfo.Offset & "' ORDER BY Subject,Test,SSID"
                ElseIf MainModule.ClassInfo.Index > 0 And MainModule.ClassInfo.Offset = 0 Then
                    strSQL = "SELECT SSID,StudLevel,StudClass,Subject,Test FROM TSESSION WHERE ClassType = 'C' AND YR = " & Val(YearChoiceListBox.Text) & " AND StudLevel = '" & Replace(Mid(NodeTreeView.Nodes(k).Text, MainModule.Settings.SchoolLevelPrefix.Trim.Length + 1).Trim, "'", "''") & "' AND StudClass = '" & Replace(Mid(NodeTreeView.Nodes(k).Nodes(i).Text, InStr(NodeTreeView.Nodes(k).Nodes(i).Text, "-", vbTextCompare) + 1).Trim, "'", "''") & "' AND Subject = '" & MainModule.ClassInfo.Index & "' ORDER BY Subject,Test,SSID"
                End If
                If RunQuery(rsTemp, strSQL) Then
                    Do While rsTemp.EOF = False
                        With NodeTreeView.Nodes(k).Nodes(i).Nodes
                            ' A class session with scan data gets image 7, and one without gets
                            ' image 3. Both get selected image 4.
                            If MainModule.ScanControl.ScanDataExist(CShort(rsTemp.Fields(0).Value), YearChoiceListBox.Text, rsTemp.Fields(1).Value, rsTemp.Fields(2).Value, "C") = True Then
                                ' The SSID is zero-padded to three digits, so 12 becomes "012",
                                ' and it is followed by the CodeName texts for subject (kind 1)
                                ' and test (kind 2), joined by hyphens.
                                .Add(New TreeNode(Format(rsTemp.Fields(0).Value, "000") & "-" & MainModule.ScanControl.CodeName(1, rsTemp.Fields(3).Value) & "-" & MainModule.ScanControl.CodeName(2, rsTemp.Fields(4).Value), 7, 4))
                            Else
                                .Add(New TreeNode(Format(rsTemp.Fields(0).Value, "000") & "-" & MainModule.ScanControl.CodeName(1, rsTemp.Fields(3).Value) & "-" & MainModule.ScanControl.CodeName(2, rsTemp.Fields(4).Value), 3, 4))
                            End If

                            .Item(.Count - 1).EnsureVisible()
                        End With
                        rsTemp.MoveNext()
                    Loop
                End If
                rsTemp.Close()
            Next
        Next

        rsTemp = New ADODB.Recordset
        ' Virtual sessions have no level or class, so they hang directly under the Virtual root as
        ' SSID and VirtualClassName.
        If RunQuery(rsTemp, "SELECT SSID,VirtualClassName FROM TSESSION WHERE ClassType = 'V' AND Yr = " & Val(YearChoiceListBox.Text) & " ORDER BY SSID") Then
            Do While rsTemp.EOF = False
                ' With ClassMode 1 there is no Enhanced Virtual root, so Virtual is the last root.
                ' Otherwise it is second to last.
                If MainModule.Settings.ClassMode = 1 Then
                    With NodeTreeView.Nodes(NodeTreeView.Nodes.Count - 1).Nodes
                        If MainModule.ScanControl.ScanDataExist(CShort(rsTemp.Fields(0).Value), YearChoiceListBox.Text, "V", "", "V") = True Then
                            ' Virtual sessions use image 2, which the click handler uses to
                            ' recognise them.
                            .Add(New TreeNode(Format(rsTemp.Fields(0).Value, "000") & "-" & rsTemp.Fields(1).Value, 2, 4))
                        Else
                            .Add(New TreeNode(Format(rsTemp.Fields(0).Value, "000") & "-" & rsTemp.Fields(1).Value, 2, 4))
                        End If

                        ' Here the first child, not the newest, is brought into view. This still
                        ' expands the Virtual root.
                        .Item(0).EnsureVisible()
                    End With
                Else
                    With NodeTreeView.Nodes(NodeTreeView.Nodes.Count - 2).Nodes
                        If MainModule.ScanControl.ScanDataExist(CShort(rsTemp.Fields(0).Value), YearChoiceListBox.Text, "V", "", "V") = True Then
                            .Add(New TreeNode(Format(rsTemp.Fields(0).Value, "000") & "-" & rsTemp.Fields(1).Value, 2, 4))
                        Else
                            .Add(New TreeNode(Format(rsTemp.Fields(0).Value, "000") & "-" & rsTemp.Fields(1).Value, 2, 4))
                        End If

                        .Item(0).EnsureVisible()
                    End With
                End If

                rsTemp.MoveNext()
            Loop
        End If
        rsTemp.Close()

        ' The Enhanced Virtual branch exists only when its root was added, and it is then the last
        ' root.
        If Not MainModule.Settings.ClassMode = 1 Then
        rsTemp = New ADODB.Recordset
        If RunQuery(rsTemp, "SELECT DISTINCT StudLevel FROM TSESSION WHERE ClassType = 'S' AND Yr = " & Val(YearChoiceListBox.Text) & " ORDER BY StudLevel") Then
            Do While rsTemp.EOF = False
                With NodeTreeView.Nodes(NodeTreeView.Nodes.Count - 1).Nodes
                    ' Enhanced Virtual level nodes reuse image 8, the class image. The click
                    ' handler tells them apart from classes only by their parent text "Enhanced
                    ' Virtual".
                    .Add(New TreeNode(MainModule.Settings.SchoolLevelPrefix & " " & rsTemp.Fields(0).Value, 8, 8))
                    .Item(.Count - 1).ForeColor = System.Drawing.Color.BlueViolet
                End With
                rsTemp.MoveNext()
            Loop
        End If
        rsTemp.Close()

        For j As Integer = 0 To NodeTreeView.Nodes(NodeTreeView.Nodes.Count - 1).Nodes.Count - 1
            rsTemp = New ADODB.Recordset
            ' Enhanced Virtual sessions are grouped by StudLevel. The level is cut from the level
            ' node text in the same way as for the class roots.
            If RunQuery(rsTemp, "SELECT SSID,VirtualClassName FROM TSESSION WHERE ClassType = 'S' AND Yr = " & Val(YearChoiceListBox.Text) & " AND StudLevel = '" & Replace(Mid(NodeTreeView.Nodes(NodeTreeView.Nodes.Count - 1).Nodes(j).Text, MainModule.Settings.SchoolLevelPrefix.Trim.Length + 1).Trim, "'", "''") & "' ORDER BY SSID") Then
                Do While rsTemp.EOF = False
                    With NodeTreeView.Nodes(NodeTreeView.Nodes.Count - 1).Nodes(j).Nodes
                        If MainModule.ScanControl.ScanDataExist(CShort(rsTemp.Fields(0).Value), YearChoiceListBox.Text, "S", "", "S") = True Then
                            ' Enhanced Virtual sessions use image 9.
                            .Add(New TreeNode(Format(rsTemp.Fields(0).Value, "000") & "-" & rsTemp.Fields(1).Value, 9, 4))
                        Else
                            .Add(New TreeNode(Format(rsTemp.Fields(0).Value, "000") & "-" & rsTemp.Fields(1).Value, 9, 4))
                        End If

                        .Item(.Count - 1).EnsureVisible()
                    End With
                    rsTemp.MoveNext()
                Loop
            End If
            rsTemp.Close()
        Next
        End If

        NodeTreeView.Visible = True
        If NodeTreeView.Nodes.Count > 0 Then
            LogMessage("+ " & eventCount & " time CM:LoadTVWContent:  ")
            ' Selecting the first root gives the form a current node after every reload, but only
            ' when at least one root exists.
            NodeTreeView.SelectedNode = NodeTreeView.Nodes(0)
        End If

        rsTemp = Nothing
    End Sub

    ' Untuk collapse node
    Private Sub btnCollapse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CollapseButton.Click
        LogMessage("CM: btnCollapse~")
        CollapseNodes()
    End Sub
    ' Untuk tutup node
    Private Sub CollapseNodes()
        For I As Int16 = 0 To NodeTreeView.Nodes.Count - 1
            NodeTreeView.Nodes(I).Collapse()
            For J As Int16 = 0 To NodeTreeView.Nodes(I).Nodes.Count - 1
                NodeTreeView.Nodes(I).Nodes(J).Collapse()
            Next
        Next

    End Sub
    'Buka node
    Private Sub ExpandNode()
        For I As Int16 = 0 To NodeTreeView.Nodes.Count - 1
            NodeTreeView.Nodes(I).Expand()
            For J As Int16 = 0 To NodeTreeView.Nodes(I).Nodes.Count - 1
                NodeTreeView.Nodes(I).Nodes(J).Expand()
            Next

        Next
    End Sub

    ' Untuk buka node
    Private Sub btnExpand_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExpandButton.Click
        LogMessage("CM:btnExpand~")
        ExpandNode()
    End Sub


    Private Sub tvwMAIN_NodeMouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles NodeTreeView.NodeMouseClick
        LogMessage("+ CM: TVM: nodemouseclick: ~")
        ' The menu items and the button are reset first, so the state left by the previous click
        ' never carries over to this node.
        ManageClassMenuItem.Visible = False
        ManageClassButton.Enabled = False
        ReshuffleMenuItem.Visible = False
        ' The selection-side work runs before the visibility rules below, on every click and with
        ' either mouse button.
        tvwMain_afterselect_coding(sender, e)
        ' Students are pasted into a class, a virtual session or an enhanced virtual session.
        ReshuffleMenuItem.Visible = CallerFormName <> "" And (e.Node.ImageIndex = 2 Or e.Node.ImageIndex = 9 Or (e.Node.ImageIndex = 8 AndAlso e.Node.Parent.Text <> "Enhanced Virtual"))
        If e.Button = Windows.Forms.MouseButtons.Right Then
            ' A right click does not select a node by itself, so it is selected here before the
            ' menu reads SelectedNode.
            NodeTreeView.SelectedNode = e.Node
            ' Right clicks on the Virtual and Enhanced Virtual roots open no menu at all.
            If NodeTreeView.SelectedNode.Text <> "Virtual" And NodeTreeView.SelectedNode.Text <> "Enhanced Virtual" Then
                If ClassManagementTabs.SelectedIndex = 0 Then 'Class
                    ' Renaming is offered only on the Class tab, and only for level roots (image
                    ' 0) and nodes with image 8. Image 8 covers both classes and Enhanced Virtual
                    ' levels.
                    If e.Node.ImageIndex = 0 Or e.Node.ImageIndex = 8 Then
                        RenameMenuItem.Visible = True
                    Else
                        RenameMenuItem.Visible = False
                    End If
                Else
                    RenameMenuItem.Visible = False
                End If
                ' Image 0 nodes are roots, so Parent is never read for them. The non-short-circuit
                ' And on the next line is only reached for child nodes, so Parent is always set
                ' there.
                If Not e.Node.ImageIndex = 0 Then
                    If e.Node.Parent.Text.Trim <> "Enhanced Virtual" And e.Node.ImageIndex = 8 Then
                        ' Manage Class is offered only for real class nodes, meaning image 8 nodes
                        ' whose parent is not the Enhanced Virtual root.
                        ManageClassMenuItem.Visible = True
                    ElseIf e.Node.ImageIndex = 2 Then
                        ManageClassMenuItem.Visible = False
                    ElseIf e.Node.ImageIndex = 9 Then
                        ManageClassMenuItem.Visible = False
                    Else
                        ManageClassMenuItem.Visible = False
                    End If
                Else
                    ' On a level root both reshuffle and manage options are withdrawn, even if
                    ' CallerFormName would allow reshuffling.
                    ReshuffleMenuItem.Visible = False
                    ManageClassMenuItem.Visible = False
                End If
                TreeContextMenu.Show(NodeTreeView, New Point(e.X, e.Y))
            End If
        End If
        ' The Manage Class button follows the same class-node rule as the menu item, but it is
        ' applied for both left and right clicks.
        If Not e.Node.ImageIndex = 0 Then
            If e.Node.Parent.Text.Trim <> "Enhanced Virtual" And e.Node.ImageIndex = 8 Then
                ManageClassButton.Enabled = True
            ElseIf e.Node.ImageIndex = 2 Then
                ManageClassButton.Enabled = False
            ElseIf e.Node.ImageIndex = 9 Then
                ManageClassButton.Enabled = False
            Else
                ManageClassButton.Enabled = False
            End If
        End If
    End Sub

End Class
