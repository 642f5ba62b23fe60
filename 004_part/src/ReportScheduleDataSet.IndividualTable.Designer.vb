Option Strict Off
Option Explicit On

Partial Public Class ReportScheduleDataSet
    Inherits Global.System.Data.DataSet
    
    Partial Public Class PIndividualDataTable
        Inherits Global.System.Data.TypedTableBase(Of PIndividualRow)
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Private Sub InitClass()
            Me._identityNoColumn = New Global.System.Data.DataColumn("IdentityNo", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me._identityNoColumn)
            Me._identityFormatNoColumn = New Global.System.Data.DataColumn("IdentityFormatNo", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me._identityFormatNoColumn)
            Me._identityNameColumn = New Global.System.Data.DataColumn("IdentityName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me._identityNameColumn)
            Me._studentNameColumn = New Global.System.Data.DataColumn("StudentName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me._studentNameColumn)
            Me.marksColumn = New Global.System.Data.DataColumn("Marks", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.marksColumn)
            Me.titleColumn = New Global.System.Data.DataColumn("Title", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.titleColumn)
            Me.column01 = New Global.System.Data.DataColumn("01", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.column01.ExtendedProperties.Add("Generator_ColumnVarNameInTable", "column01")
            Me.column01.ExtendedProperties.Add("Generator_UserColumnName", "01")
            Me.Columns.Add(Me.column01)
            Me.column02 = New Global.System.Data.DataColumn("02", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.column02.ExtendedProperties.Add("Generator_ColumnVarNameInTable", "column02")
            Me.column02.ExtendedProperties.Add("Generator_UserColumnName", "02")
            Me.Columns.Add(Me.column02)
            Me.column03 = New Global.System.Data.DataColumn("03", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.column03.ExtendedProperties.Add("Generator_ColumnVarNameInTable", "column03")
            Me.column03.ExtendedProperties.Add("Generator_UserColumnName", "03")
            Me.Columns.Add(Me.column03)
            Me.column04 = New Global.System.Data.DataColumn("04", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.column04.ExtendedProperties.Add("Generator_ColumnVarNameInTable", "column04")
            Me.column04.ExtendedProperties.Add("Generator_UserColumnName", "04")
            Me.Columns.Add(Me.column04)
            Me.column05 = New Global.System.Data.DataColumn("05", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.column05.ExtendedProperties.Add("Generator_ColumnVarNameInTable", "column05")
            Me.column05.ExtendedProperties.Add("Generator_UserColumnName", "05")
            Me.Columns.Add(Me.column05)
            Me._column06 = New Global.System.Data.DataColumn("06", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me._column06.ExtendedProperties.Add("Generator_ColumnVarNameInTable", "column06")
            Me._column06.ExtendedProperties.Add("Generator_UserColumnName", "06")
            Me.Columns.Add(Me._column06)
            Me.column07 = New Global.System.Data.DataColumn("07", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.column07.ExtendedProperties.Add("Generator_ColumnVarNameInTable", "column07")
            Me.column07.ExtendedProperties.Add("Generator_UserColumnName", "07")
            Me.Columns.Add(Me.column07)
            Me.column08 = New Global.System.Data.DataColumn("08", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.column08.ExtendedProperties.Add("Generator_ColumnVarNameInTable", "column08")
            Me.column08.ExtendedProperties.Add("Generator_UserColumnName", "08")
            Me.Columns.Add(Me.column08)
            Me.column09 = New Global.System.Data.DataColumn("09", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.column09.ExtendedProperties.Add("Generator_ColumnVarNameInTable", "column09")
            Me.column09.ExtendedProperties.Add("Generator_UserColumnName", "09")
            Me.Columns.Add(Me.column09)
            Me.column10 = New Global.System.Data.DataColumn("10", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.column10.ExtendedProperties.Add("Generator_ColumnVarNameInTable", "column10")
            Me.column10.ExtendedProperties.Add("Generator_UserColumnName", "10")
            Me.Columns.Add(Me.column10)
            Me.column11 = New Global.System.Data.DataColumn("11", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.column11.ExtendedProperties.Add("Generator_ColumnVarNameInTable", "column11")
            Me.column11.ExtendedProperties.Add("Generator_UserColumnName", "11")
            Me.Columns.Add(Me.column11)
            Me.column12 = New Global.System.Data.DataColumn("12", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.column12.ExtendedProperties.Add("Generator_ColumnVarNameInTable", "column12")
            Me.column12.ExtendedProperties.Add("Generator_UserColumnName", "12")
            Me.Columns.Add(Me.column12)
            Me.column13 = New Global.System.Data.DataColumn("13", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.column13.ExtendedProperties.Add("Generator_ColumnVarNameInTable", "column13")
            Me.column13.ExtendedProperties.Add("Generator_UserColumnName", "13")
            Me.Columns.Add(Me.column13)
            Me.column14 = New Global.System.Data.DataColumn("14", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.column14.ExtendedProperties.Add("Generator_ColumnVarNameInTable", "column14")
            Me.column14.ExtendedProperties.Add("Generator_UserColumnName", "14")
            Me.Columns.Add(Me.column14)
            Me.column15 = New Global.System.Data.DataColumn("15", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.column15.ExtendedProperties.Add("Generator_ColumnVarNameInTable", "column15")
            Me.column15.ExtendedProperties.Add("Generator_UserColumnName", "15")
            Me.Columns.Add(Me.column15)
            Me.column16 = New Global.System.Data.DataColumn("16", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.column16.ExtendedProperties.Add("Generator_ColumnVarNameInTable", "column16")
            Me.column16.ExtendedProperties.Add("Generator_UserColumnName", "16")
            Me.Columns.Add(Me.column16)
            Me.column17 = New Global.System.Data.DataColumn("17", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.column17.ExtendedProperties.Add("Generator_ColumnVarNameInTable", "column17")
            Me.column17.ExtendedProperties.Add("Generator_UserColumnName", "17")
            Me.Columns.Add(Me.column17)
            Me.column18 = New Global.System.Data.DataColumn("18", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.column18.ExtendedProperties.Add("Generator_ColumnVarNameInTable", "column18")
            Me.column18.ExtendedProperties.Add("Generator_UserColumnName", "18")
            Me.Columns.Add(Me.column18)
            Me.column19 = New Global.System.Data.DataColumn("19", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.column19.ExtendedProperties.Add("Generator_ColumnVarNameInTable", "column19")
            Me.column19.ExtendedProperties.Add("Generator_UserColumnName", "19")
            Me.Columns.Add(Me.column19)
            Me.column20 = New Global.System.Data.DataColumn("20", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.column20.ExtendedProperties.Add("Generator_ColumnVarNameInTable", "column20")
            Me.column20.ExtendedProperties.Add("Generator_UserColumnName", "20")
            Me.Columns.Add(Me.column20)
            Me.column21 = New Global.System.Data.DataColumn("21", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.column21.ExtendedProperties.Add("Generator_ColumnVarNameInTable", "column21")
            Me.column21.ExtendedProperties.Add("Generator_UserColumnName", "21")
            Me.Columns.Add(Me.column21)
            Me.column22 = New Global.System.Data.DataColumn("22", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.column22.ExtendedProperties.Add("Generator_ColumnVarNameInTable", "column22")
            Me.column22.ExtendedProperties.Add("Generator_UserColumnName", "22")
            Me.Columns.Add(Me.column22)
            Me.column23 = New Global.System.Data.DataColumn("23", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.column23.ExtendedProperties.Add("Generator_ColumnVarNameInTable", "column23")
            Me.column23.ExtendedProperties.Add("Generator_UserColumnName", "23")
            Me.Columns.Add(Me.column23)
            Me.column24 = New Global.System.Data.DataColumn("24", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.column24.ExtendedProperties.Add("Generator_ColumnVarNameInTable", "column24")
            Me.column24.ExtendedProperties.Add("Generator_UserColumnName", "24")
            Me.Columns.Add(Me.column24)
            Me.column25 = New Global.System.Data.DataColumn("25", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.column25.ExtendedProperties.Add("Generator_ColumnVarNameInTable", "column25")
            Me.column25.ExtendedProperties.Add("Generator_UserColumnName", "25")
            Me.Columns.Add(Me.column25)
            Me.column26 = New Global.System.Data.DataColumn("26", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.column26.ExtendedProperties.Add("Generator_ColumnVarNameInTable", "column26")
            Me.column26.ExtendedProperties.Add("Generator_UserColumnName", "26")
            Me.Columns.Add(Me.column26)
            Me.column27 = New Global.System.Data.DataColumn("27", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.column27.ExtendedProperties.Add("Generator_ColumnVarNameInTable", "column27")
            Me.column27.ExtendedProperties.Add("Generator_UserColumnName", "27")
            Me.Columns.Add(Me.column27)
            Me._column28 = New Global.System.Data.DataColumn("28", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me._column28.ExtendedProperties.Add("Generator_ColumnVarNameInTable", "column28")
            Me._column28.ExtendedProperties.Add("Generator_UserColumnName", "28")
            Me.Columns.Add(Me._column28)
            Me._column29 = New Global.System.Data.DataColumn("29", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me._column29.ExtendedProperties.Add("Generator_ColumnVarNameInTable", "column29")
            Me._column29.ExtendedProperties.Add("Generator_UserColumnName", "29")
            Me.Columns.Add(Me._column29)
            Me.column30 = New Global.System.Data.DataColumn("30", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.column30.ExtendedProperties.Add("Generator_ColumnVarNameInTable", "column30")
            Me.column30.ExtendedProperties.Add("Generator_UserColumnName", "30")
            Me.Columns.Add(Me.column30)
            Me.column31 = New Global.System.Data.DataColumn("31", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.column31.ExtendedProperties.Add("Generator_ColumnVarNameInTable", "column31")
            Me.column31.ExtendedProperties.Add("Generator_UserColumnName", "31")
            Me.Columns.Add(Me.column31)
            Me.column32 = New Global.System.Data.DataColumn("32", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.column32.ExtendedProperties.Add("Generator_ColumnVarNameInTable", "column32")
            Me.column32.ExtendedProperties.Add("Generator_UserColumnName", "32")
            Me.Columns.Add(Me.column32)
            Me.column33 = New Global.System.Data.DataColumn("33", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.column33.ExtendedProperties.Add("Generator_ColumnVarNameInTable", "column33")
            Me.column33.ExtendedProperties.Add("Generator_UserColumnName", "33")
            Me.Columns.Add(Me.column33)
            Me.column34 = New Global.System.Data.DataColumn("34", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.column34.ExtendedProperties.Add("Generator_ColumnVarNameInTable", "column34")
            Me.column34.ExtendedProperties.Add("Generator_UserColumnName", "34")
            Me.Columns.Add(Me.column34)
            Me.column35 = New Global.System.Data.DataColumn("35", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.column35.ExtendedProperties.Add("Generator_ColumnVarNameInTable", "column35")
            Me.column35.ExtendedProperties.Add("Generator_UserColumnName", "35")
            Me.Columns.Add(Me.column35)
            Me.column36 = New Global.System.Data.DataColumn("36", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.column36.ExtendedProperties.Add("Generator_ColumnVarNameInTable", "column36")
            Me.column36.ExtendedProperties.Add("Generator_UserColumnName", "36")
            Me.Columns.Add(Me.column36)
            Me.column37 = New Global.System.Data.DataColumn("37", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.column37.ExtendedProperties.Add("Generator_ColumnVarNameInTable", "column37")
            Me.column37.ExtendedProperties.Add("Generator_UserColumnName", "37")
            Me.Columns.Add(Me.column37)
            Me.column38 = New Global.System.Data.DataColumn("38", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.column38.ExtendedProperties.Add("Generator_ColumnVarNameInTable", "column38")
            Me.column38.ExtendedProperties.Add("Generator_UserColumnName", "38")
            Me.Columns.Add(Me.column38)
            Me.column39 = New Global.System.Data.DataColumn("39", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.column39.ExtendedProperties.Add("Generator_ColumnVarNameInTable", "column39")
            Me.column39.ExtendedProperties.Add("Generator_UserColumnName", "39")
            Me.Columns.Add(Me.column39)
            Me.column40 = New Global.System.Data.DataColumn("40", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.column40.ExtendedProperties.Add("Generator_ColumnVarNameInTable", "column40")
            Me.column40.ExtendedProperties.Add("Generator_UserColumnName", "40")
            Me.Columns.Add(Me.column40)
            Me.column41 = New Global.System.Data.DataColumn("41", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.column41.ExtendedProperties.Add("Generator_ColumnVarNameInTable", "column41")
            Me.column41.ExtendedProperties.Add("Generator_UserColumnName", "41")
            Me.Columns.Add(Me.column41)
            Me.column42 = New Global.System.Data.DataColumn("42", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.column42.ExtendedProperties.Add("Generator_ColumnVarNameInTable", "column42")
            Me.column42.ExtendedProperties.Add("Generator_UserColumnName", "42")
            Me.Columns.Add(Me.column42)
            Me.column43 = New Global.System.Data.DataColumn("43", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.column43.ExtendedProperties.Add("Generator_ColumnVarNameInTable", "column43")
            Me.column43.ExtendedProperties.Add("Generator_UserColumnName", "43")
            Me.Columns.Add(Me.column43)
            Me.column44 = New Global.System.Data.DataColumn("44", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.column44.ExtendedProperties.Add("Generator_ColumnVarNameInTable", "column44")
            Me.column44.ExtendedProperties.Add("Generator_UserColumnName", "44")
            Me.Columns.Add(Me.column44)
            Me.column45 = New Global.System.Data.DataColumn("45", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.column45.ExtendedProperties.Add("Generator_ColumnVarNameInTable", "column45")
            Me.column45.ExtendedProperties.Add("Generator_UserColumnName", "45")
            Me.Columns.Add(Me.column45)
            Me.column46 = New Global.System.Data.DataColumn("46", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.column46.ExtendedProperties.Add("Generator_ColumnVarNameInTable", "column46")
            Me.column46.ExtendedProperties.Add("Generator_UserColumnName", "46")
            Me.Columns.Add(Me.column46)
            Me.column47 = New Global.System.Data.DataColumn("47", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.column47.ExtendedProperties.Add("Generator_ColumnVarNameInTable", "column47")
            Me.column47.ExtendedProperties.Add("Generator_UserColumnName", "47")
            Me.Columns.Add(Me.column47)
            Me.column48 = New Global.System.Data.DataColumn("48", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.column48.ExtendedProperties.Add("Generator_ColumnVarNameInTable", "column48")
            Me.column48.ExtendedProperties.Add("Generator_UserColumnName", "48")
            Me.Columns.Add(Me.column48)
            Me.column49 = New Global.System.Data.DataColumn("49", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.column49.ExtendedProperties.Add("Generator_ColumnVarNameInTable", "column49")
            Me.column49.ExtendedProperties.Add("Generator_UserColumnName", "49")
            Me.Columns.Add(Me.column49)
            Me.column50 = New Global.System.Data.DataColumn("50", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.column50.ExtendedProperties.Add("Generator_ColumnVarNameInTable", "column50")
            Me.column50.ExtendedProperties.Add("Generator_UserColumnName", "50")
            Me.Columns.Add(Me.column50)
            Me.column51 = New Global.System.Data.DataColumn("51", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.column51.ExtendedProperties.Add("Generator_ColumnVarNameInTable", "column51")
            Me.column51.ExtendedProperties.Add("Generator_UserColumnName", "51")
            Me.Columns.Add(Me.column51)
            Me.column52 = New Global.System.Data.DataColumn("52", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.column52.ExtendedProperties.Add("Generator_ColumnVarNameInTable", "column52")
            Me.column52.ExtendedProperties.Add("Generator_UserColumnName", "52")
            Me.Columns.Add(Me.column52)
            Me.column53 = New Global.System.Data.DataColumn("53", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.column53.ExtendedProperties.Add("Generator_ColumnVarNameInTable", "column53")
            Me.column53.ExtendedProperties.Add("Generator_UserColumnName", "53")
            Me.Columns.Add(Me.column53)
            Me.column54 = New Global.System.Data.DataColumn("54", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.column54.ExtendedProperties.Add("Generator_ColumnVarNameInTable", "column54")
            Me.column54.ExtendedProperties.Add("Generator_UserColumnName", "54")
            Me.Columns.Add(Me.column54)
            Me.column55 = New Global.System.Data.DataColumn("55", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.column55.ExtendedProperties.Add("Generator_ColumnVarNameInTable", "column55")
            Me.column55.ExtendedProperties.Add("Generator_UserColumnName", "55")
            Me.Columns.Add(Me.column55)
            Me.column56 = New Global.System.Data.DataColumn("56", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.column56.ExtendedProperties.Add("Generator_ColumnVarNameInTable", "column56")
            Me.column56.ExtendedProperties.Add("Generator_UserColumnName", "56")
            Me.Columns.Add(Me.column56)
            Me.column57 = New Global.System.Data.DataColumn("57", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.column57.ExtendedProperties.Add("Generator_ColumnVarNameInTable", "column57")
            Me.column57.ExtendedProperties.Add("Generator_UserColumnName", "57")
            Me.Columns.Add(Me.column57)
            Me.column58 = New Global.System.Data.DataColumn("58", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.column58.ExtendedProperties.Add("Generator_ColumnVarNameInTable", "column58")
            Me.column58.ExtendedProperties.Add("Generator_UserColumnName", "58")
            Me.Columns.Add(Me.column58)
            Me.column59 = New Global.System.Data.DataColumn("59", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.column59.ExtendedProperties.Add("Generator_ColumnVarNameInTable", "column59")
            Me.column59.ExtendedProperties.Add("Generator_UserColumnName", "59")
            Me.Columns.Add(Me.column59)
            Me.column60 = New Global.System.Data.DataColumn("60", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.column60.ExtendedProperties.Add("Generator_ColumnVarNameInTable", "column60")
            Me.column60.ExtendedProperties.Add("Generator_UserColumnName", "60")
            Me.Columns.Add(Me.column60)
            Me._identityNoColumn.MaxLength = 100
            Me._identityFormatNoColumn.MaxLength = 255
            Me._identityNameColumn.MaxLength = 255
            Me._studentNameColumn.MaxLength = 100
            Me.marksColumn.MaxLength = 100
            Me.titleColumn.MaxLength = 255
            Me.column01.MaxLength = 20
            Me.column02.MaxLength = 20
            Me.column03.MaxLength = 20
            Me.column04.MaxLength = 20
            Me.column05.MaxLength = 20
            Me._column06.MaxLength = 20
            Me.column07.MaxLength = 20
            Me.column08.MaxLength = 20
            Me.column09.MaxLength = 20
            Me.column10.MaxLength = 20
            Me.column11.MaxLength = 20
            Me.column12.MaxLength = 20
            Me.column13.MaxLength = 20
            Me.column14.MaxLength = 20
            Me.column15.MaxLength = 20
            Me.column16.MaxLength = 20
            Me.column17.MaxLength = 20
            Me.column18.MaxLength = 20
            Me.column19.MaxLength = 20
            Me.column20.MaxLength = 20
            Me.column21.MaxLength = 20
            Me.column22.MaxLength = 20
            Me.column23.MaxLength = 20
            Me.column24.MaxLength = 20
            Me.column25.MaxLength = 20
            Me.column26.MaxLength = 20
            Me.column27.MaxLength = 20
            Me._column28.MaxLength = 20
            Me._column29.MaxLength = 20
            Me.column30.MaxLength = 20
            Me.column31.MaxLength = 20
            Me.column32.MaxLength = 20
            Me.column33.MaxLength = 20
            Me.column34.MaxLength = 20
            Me.column35.MaxLength = 20
            Me.column36.MaxLength = 20
            Me.column37.MaxLength = 20
            Me.column38.MaxLength = 20
            Me.column39.MaxLength = 20
            Me.column40.MaxLength = 20
            Me.column41.MaxLength = 20
            Me.column42.MaxLength = 20
            Me.column43.MaxLength = 20
            Me.column44.MaxLength = 20
            Me.column45.MaxLength = 20
            Me.column46.MaxLength = 20
            Me.column47.MaxLength = 20
            Me.column48.MaxLength = 20
            Me.column49.MaxLength = 20
            Me.column50.MaxLength = 20
            Me.column51.MaxLength = 20
            Me.column52.MaxLength = 20
            Me.column53.MaxLength = 20
            Me.column54.MaxLength = 20
            Me.column55.MaxLength = 20
            Me.column56.MaxLength = 20
            Me.column57.MaxLength = 20
            Me.column58.MaxLength = 20
            Me.column59.MaxLength = 20
            Me.column60.MaxLength = 20
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Function NewPIndividualRow() As PIndividualRow
            Return CType(Me.NewRow,PIndividualRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New PIndividualRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(PIndividualRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.PIndividualRowChangedEvent) Is Nothing) Then
                RaiseEvent PIndividualRowChanged(Me, New PIndividualRowChangeEvent(CType(e.Row,PIndividualRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.PIndividualRowChangingEvent) Is Nothing) Then
                RaiseEvent PIndividualRowChanging(Me, New PIndividualRowChangeEvent(CType(e.Row,PIndividualRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.PIndividualRowDeletedEvent) Is Nothing) Then
                RaiseEvent PIndividualRowDeleted(Me, New PIndividualRowChangeEvent(CType(e.Row,PIndividualRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.PIndividualRowDeletingEvent) Is Nothing) Then
                RaiseEvent PIndividualRowDeleting(Me, New PIndividualRowChangeEvent(CType(e.Row,PIndividualRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Sub RemovePIndividualRow(ByVal row As PIndividualRow)
            Me.Rows.Remove(row)
        End Sub
        
    End Class
    
End Class
