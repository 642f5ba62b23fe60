''' <summary>
''' One question of an AnswerSheet: the key and scanned answers and the marks allotted to it.
''' </summary>
Public Structure AnswerItem
    Public strKeyAnswer As String
    Public strScanAnswer As String
    Public sngMaxMarks As Single
    Public sngNegMarkingAlloc As Single
    Public sngMinMarkingAlloc As Single
    Public sngPartMarkingAlloc As Single
    Public sngTotalMarkAllocated As Single
End Structure
