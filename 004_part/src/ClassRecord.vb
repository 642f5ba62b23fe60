''' <summary>
''' The class and level selected in ClassManagementForm's tree.
''' </summary>
Public Structure ClassRecord
    Public SelectedClass As String
    Public SelectedLevel As String
End Structure
