Option Strict Off
Option Explicit On

Partial Public Class ReportScheduleDataSet
    Inherits Global.System.Data.DataSet
    
    Partial Public Class PIndividualDataTable
        Inherits Global.System.Data.TypedTableBase(Of PIndividualRow)
        
        Private _identityNoColumn As Global.System.Data.DataColumn
        
        Private _identityFormatNoColumn As Global.System.Data.DataColumn
        
        Private _identityNameColumn As Global.System.Data.DataColumn
        
        Private _studentNameColumn As Global.System.Data.DataColumn
        
        Private marksColumn As Global.System.Data.DataColumn
        
        Private titleColumn As Global.System.Data.DataColumn
        
        Private column01 As Global.System.Data.DataColumn
        
        Private column02 As Global.System.Data.DataColumn
        
        Private column03 As Global.System.Data.DataColumn
        
        Private column04 As Global.System.Data.DataColumn
        
        Private column05 As Global.System.Data.DataColumn
        
        Private _column06 As Global.System.Data.DataColumn
        
        Private column07 As Global.System.Data.DataColumn
        
        Private column08 As Global.System.Data.DataColumn
        
        Private column09 As Global.System.Data.DataColumn
        
        Private column10 As Global.System.Data.DataColumn
        
        Private column11 As Global.System.Data.DataColumn
        
        Private column12 As Global.System.Data.DataColumn
        
        Private column13 As Global.System.Data.DataColumn
        
        Private column14 As Global.System.Data.DataColumn
        
        Private column15 As Global.System.Data.DataColumn
        
        Private column16 As Global.System.Data.DataColumn
        
        Private column17 As Global.System.Data.DataColumn
        
        Private column18 As Global.System.Data.DataColumn
        
        Private column19 As Global.System.Data.DataColumn
        
        Private column20 As Global.System.Data.DataColumn
        
        Private column21 As Global.System.Data.DataColumn
        
        Private column22 As Global.System.Data.DataColumn
        
        Private column23 As Global.System.Data.DataColumn
        
        Private column24 As Global.System.Data.DataColumn
        
        Private column25 As Global.System.Data.DataColumn
        
        Private column26 As Global.System.Data.DataColumn
        
        Private column27 As Global.System.Data.DataColumn
        
        Private _column28 As Global.System.Data.DataColumn
        
        Private _column29 As Global.System.Data.DataColumn
        
        Private column30 As Global.System.Data.DataColumn
        
        Private column31 As Global.System.Data.DataColumn
        
        Private column32 As Global.System.Data.DataColumn
        
        Private column33 As Global.System.Data.DataColumn
        
        Private column34 As Global.System.Data.DataColumn
        
        Private column35 As Global.System.Data.DataColumn
        
        Private column36 As Global.System.Data.DataColumn
        
        Private column37 As Global.System.Data.DataColumn
        
        Private column38 As Global.System.Data.DataColumn
        
        Private column39 As Global.System.Data.DataColumn
        
        Private column40 As Global.System.Data.DataColumn
        
        Private column41 As Global.System.Data.DataColumn
        
        Private column42 As Global.System.Data.DataColumn
        
        Private column43 As Global.System.Data.DataColumn
        
        Private column44 As Global.System.Data.DataColumn
        
        Private column45 As Global.System.Data.DataColumn
        
        Private column46 As Global.System.Data.DataColumn
        
        Private column47 As Global.System.Data.DataColumn
        
        Private column48 As Global.System.Data.DataColumn
        
        Private column49 As Global.System.Data.DataColumn
        
        Private column50 As Global.System.Data.DataColumn
        
        Private column51 As Global.System.Data.DataColumn
        
        Private column52 As Global.System.Data.DataColumn
        
        Private column53 As Global.System.Data.DataColumn
        
        Private column54 As Global.System.Data.DataColumn
        
        Private column55 As Global.System.Data.DataColumn
        
        Private column56 As Global.System.Data.DataColumn
        
        Private column57 As Global.System.Data.DataColumn
        
        Private column58 As Global.System.Data.DataColumn
        
        Private column59 As Global.System.Data.DataColumn
        
        Private column60 As Global.System.Data.DataColumn
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Event PIndividualRowDeleting As PIndividualRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Event PIndividualRowDeleted As PIndividualRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Overloads Sub AddPIndividualRow(ByVal row As PIndividualRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Overloads Function AddPIndividualRow( _
                    ByVal IdentityNo As String,  _
                    ByVal IdentityFormatNo As String,  _
                    ByVal IdentityName As String,  _
                    ByVal StudentName As String,  _
                    ByVal Marks As String,  _
                    ByVal Title As String,  _
                    ByVal _01 As String,  _
                    ByVal _02 As String,  _
                    ByVal _03 As String,  _
                    ByVal _04 As String,  _
                    ByVal _05 As String,  _
                    ByVal _06 As String,  _
                    ByVal _07 As String,  _
                    ByVal _08 As String,  _
                    ByVal _09 As String,  _
                    ByVal _10 As String,  _
                    ByVal _11 As String,  _
                    ByVal _12 As String,  _
                    ByVal _13 As String,  _
                    ByVal _14 As String,  _
                    ByVal _15 As String,  _
                    ByVal _16 As String,  _
                    ByVal _17 As String,  _
                    ByVal _18 As String,  _
                    ByVal _19 As String,  _
                    ByVal _20 As String,  _
                    ByVal _21 As String,  _
                    ByVal _22 As String,  _
                    ByVal _23 As String,  _
                    ByVal _24 As String,  _
                    ByVal _25 As String,  _
                    ByVal _26 As String,  _
                    ByVal _27 As String,  _
                    ByVal _28 As String,  _
                    ByVal _29 As String,  _
                    ByVal _30 As String,  _
                    ByVal _31 As String,  _
                    ByVal _32 As String,  _
                    ByVal _33 As String,  _
                    ByVal _34 As String,  _
                    ByVal _35 As String,  _
                    ByVal _36 As String,  _
                    ByVal _37 As String,  _
                    ByVal _38 As String,  _
                    ByVal _39 As String,  _
                    ByVal _40 As String,  _
                    ByVal _41 As String,  _
                    ByVal _42 As String,  _
                    ByVal _43 As String,  _
                    ByVal _44 As String,  _
                    ByVal _45 As String,  _
                    ByVal _46 As String,  _
                    ByVal _47 As String,  _
                    ByVal _48 As String,  _
                    ByVal _49 As String,  _
                    ByVal _50 As String,  _
                    ByVal _51 As String,  _
                    ByVal _52 As String,  _
                    ByVal _53 As String,  _
                    ByVal _54 As String,  _
                    ByVal _55 As String,  _
                    ByVal _56 As String,  _
                    ByVal _57 As String,  _
                    ByVal _58 As String,  _
                    ByVal _59 As String,  _
                    ByVal _60 As String) As PIndividualRow
            Dim rowPIndividualRow As PIndividualRow = CType(Me.NewRow,PIndividualRow)
            Dim columnValuesArray() As Object = New Object() {IdentityNo, IdentityFormatNo, IdentityName, StudentName, Marks, Title, _01, _02, _03, _04, _05, _06, _07, _08, _09, _10, _11, _12, _13, _14, _15, _16, _17, _18, _19, _20, _21, _22, _23, _24, _25, _26, _27, _28, _29, _30, _31, _32, _33, _34, _35, _36, _37, _38, _39, _40, _41, _42, _43, _44, _45, _46, _47, _48, _49, _50, _51, _52, _53, _54, _55, _56, _57, _58, _59, _60}
            rowPIndividualRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowPIndividualRow)
            Return rowPIndividualRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As PIndividualDataTable = CType(MyBase.Clone,PIndividualDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New PIndividualDataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Friend Sub InitVars()
            Me._identityNoColumn = MyBase.Columns("IdentityNo")
            Me._identityFormatNoColumn = MyBase.Columns("IdentityFormatNo")
            Me._identityNameColumn = MyBase.Columns("IdentityName")
            Me._studentNameColumn = MyBase.Columns("StudentName")
            Me.marksColumn = MyBase.Columns("Marks")
            Me.titleColumn = MyBase.Columns("Title")
            Me.column01 = MyBase.Columns("01")
            Me.column02 = MyBase.Columns("02")
            Me.column03 = MyBase.Columns("03")
            Me.column04 = MyBase.Columns("04")
            Me.column05 = MyBase.Columns("05")
            Me._column06 = MyBase.Columns("06")
            Me.column07 = MyBase.Columns("07")
            Me.column08 = MyBase.Columns("08")
            Me.column09 = MyBase.Columns("09")
            Me.column10 = MyBase.Columns("10")
            Me.column11 = MyBase.Columns("11")
            Me.column12 = MyBase.Columns("12")
            Me.column13 = MyBase.Columns("13")
            Me.column14 = MyBase.Columns("14")
            Me.column15 = MyBase.Columns("15")
            Me.column16 = MyBase.Columns("16")
            Me.column17 = MyBase.Columns("17")
            Me.column18 = MyBase.Columns("18")
            Me.column19 = MyBase.Columns("19")
            Me.column20 = MyBase.Columns("20")
            Me.column21 = MyBase.Columns("21")
            Me.column22 = MyBase.Columns("22")
            Me.column23 = MyBase.Columns("23")
            Me.column24 = MyBase.Columns("24")
            Me.column25 = MyBase.Columns("25")
            Me.column26 = MyBase.Columns("26")
            Me.column27 = MyBase.Columns("27")
            Me._column28 = MyBase.Columns("28")
            Me._column29 = MyBase.Columns("29")
            Me.column30 = MyBase.Columns("30")
            Me.column31 = MyBase.Columns("31")
            Me.column32 = MyBase.Columns("32")
            Me.column33 = MyBase.Columns("33")
            Me.column34 = MyBase.Columns("34")
            Me.column35 = MyBase.Columns("35")
            Me.column36 = MyBase.Columns("36")
            Me.column37 = MyBase.Columns("37")
            Me.column38 = MyBase.Columns("38")
            Me.column39 = MyBase.Columns("39")
            Me.column40 = MyBase.Columns("40")
            Me.column41 = MyBase.Columns("41")
            Me.column42 = MyBase.Columns("42")
            Me.column43 = MyBase.Columns("43")
            Me.column44 = MyBase.Columns("44")
            Me.column45 = MyBase.Columns("45")
            Me.column46 = MyBase.Columns("46")
            Me.column47 = MyBase.Columns("47")
            Me.column48 = MyBase.Columns("48")
            Me.column49 = MyBase.Columns("49")
            Me.column50 = MyBase.Columns("50")
            Me.column51 = MyBase.Columns("51")
            Me.column52 = MyBase.Columns("52")
            Me.column53 = MyBase.Columns("53")
            Me.column54 = MyBase.Columns("54")
            Me.column55 = MyBase.Columns("55")
            Me.column56 = MyBase.Columns("56")
            Me.column57 = MyBase.Columns("57")
            Me.column58 = MyBase.Columns("58")
            Me.column59 = MyBase.Columns("59")
            Me.column60 = MyBase.Columns("60")
        End Sub
        
    End Class
    
End Class
