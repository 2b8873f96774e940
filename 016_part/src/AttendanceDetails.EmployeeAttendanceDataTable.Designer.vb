Partial Public Class AttendanceDetails
    Inherits Global.System.Data.DataSet
    
    Partial Public Class ReportDetailsDataTable
        Inherits Global.System.Data.TypedTableBase(Of ReportDetailsRow)
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(ReportDetailsRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.ReportDetailsRowChangedEvent) Is Nothing) Then
                RaiseEvent ReportDetailsRowChanged(Me, New ReportDetailsRowChangeEvent(CType(e.Row,ReportDetailsRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.ReportDetailsRowChangingEvent) Is Nothing) Then
                RaiseEvent ReportDetailsRowChanging(Me, New ReportDetailsRowChangeEvent(CType(e.Row,ReportDetailsRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.ReportDetailsRowDeletedEvent) Is Nothing) Then
                RaiseEvent ReportDetailsRowDeleted(Me, New ReportDetailsRowChangeEvent(CType(e.Row,ReportDetailsRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.ReportDetailsRowDeletingEvent) Is Nothing) Then
                RaiseEvent ReportDetailsRowDeleting(Me, New ReportDetailsRowChangeEvent(CType(e.Row,ReportDetailsRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub RemoveReportDetailsRow(ByVal row As ReportDetailsRow)
            Me.Rows.Remove(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Shared Function GetTypedTableSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
            Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType()
            Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence()
            Dim ds As AttendanceDetails = New AttendanceDetails()
            Dim any1 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
            any1.Namespace = "http://www.w3.org/2001/XMLSchema"
            any1.MinOccurs = New Decimal(0)
            any1.MaxOccurs = Decimal.MaxValue
            any1.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any1)
            Dim any2 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
            any2.Namespace = "urn:schemas-microsoft-com:xml-diffgram-v1"
            any2.MinOccurs = New Decimal(1)
            any2.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any2)
            Dim attribute1 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute()
            attribute1.Name = "namespace"
            attribute1.FixedValue = ds.Namespace
            type.Attributes.Add(attribute1)
            Dim attribute2 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute()
            attribute2.Name = "tableTypeName"
            attribute2.FixedValue = "ReportDetailsDataTable"
            type.Attributes.Add(attribute2)
            type.Particle = sequence
            Dim dsSchema As Global.System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable
            If xs.Contains(dsSchema.TargetNamespace) Then
                Dim s1 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
                Dim s2 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
                Try 
                    Dim schema As Global.System.Xml.Schema.XmlSchema = Nothing
                    dsSchema.Write(s1)
                    Dim schemas As Global.System.Collections.IEnumerator = xs.Schemas(dsSchema.TargetNamespace).GetEnumerator
                    Do While schemas.MoveNext
                        schema = CType(schemas.Current,Global.System.Xml.Schema.XmlSchema)
                        s2.SetLength(0)
                        schema.Write(s2)
                        If (s1.Length = s2.Length) Then
                            s1.Position = 0
                            s2.Position = 0
                            
                            Do While ((s1.Position <> s1.Length)  _
                                        AndAlso (s1.ReadByte = s2.ReadByte))
                                
                                
                            Loop
                            If (s1.Position = s1.Length) Then
                                Return type
                            End If
                        End If
                        
                    Loop
                Finally
                    If (Not (s1) Is Nothing) Then
                        s1.Close
                    End If
                    If (Not (s2) Is Nothing) Then
                        s2.Close
                    End If
                End Try
            End If
            xs.Add(dsSchema)
            Return type
        End Function
    End Class
    
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.Serializable(),  _
     Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema")>  _
    Partial Public Class EmployeeAttendanceDataTable
        Inherits Global.System.Data.TypedTableBase(Of EmployeeAttendanceRow)
        
        Private columnEmployeeId As Global.System.Data.DataColumn
        
        Private columnEmployeeCode As Global.System.Data.DataColumn
        
        Private columnEmployeeName As Global.System.Data.DataColumn
        
        Private columnDepartment As Global.System.Data.DataColumn
        
        Private columnCompany As Global.System.Data.DataColumn
        
        Private column1 As Global.System.Data.DataColumn
        
        Private column2 As Global.System.Data.DataColumn
        
        Private column3 As Global.System.Data.DataColumn
        
        Private column4 As Global.System.Data.DataColumn
        
        Private column5 As Global.System.Data.DataColumn
        
        Private column6 As Global.System.Data.DataColumn
        
        Private column7 As Global.System.Data.DataColumn
        
        Private column8 As Global.System.Data.DataColumn
        
        Private column9 As Global.System.Data.DataColumn
        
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
        
        Private column28 As Global.System.Data.DataColumn
        
        Private column29 As Global.System.Data.DataColumn
        
        Private column30 As Global.System.Data.DataColumn
        
        Private column31 As Global.System.Data.DataColumn
        
        Private column1d1 As Global.System.Data.DataColumn
        
        Private column2d1 As Global.System.Data.DataColumn
        
        Private column3d1 As Global.System.Data.DataColumn
        
        Private column4d1 As Global.System.Data.DataColumn
        
        Private column5d1 As Global.System.Data.DataColumn
        
        Private column6d1 As Global.System.Data.DataColumn
        
        Private column7d1 As Global.System.Data.DataColumn
        
        Private column8d1 As Global.System.Data.DataColumn
        
        Private column9d1 As Global.System.Data.DataColumn
        
        Private column10d1 As Global.System.Data.DataColumn
        
        Private column11d1 As Global.System.Data.DataColumn
        
        Private column12d1 As Global.System.Data.DataColumn
        
        Private column13d1 As Global.System.Data.DataColumn
        
        Private column14d1 As Global.System.Data.DataColumn
        
        Private column15d1 As Global.System.Data.DataColumn
        
        Private column16d1 As Global.System.Data.DataColumn
        
        Private column17d1 As Global.System.Data.DataColumn
        
        Private column18d1 As Global.System.Data.DataColumn
        
        Private column19d1 As Global.System.Data.DataColumn
        
        Private column20d1 As Global.System.Data.DataColumn
        
        Private column21d1 As Global.System.Data.DataColumn
        
        Private column22d1 As Global.System.Data.DataColumn
        
        Private column23d1 As Global.System.Data.DataColumn
        
        Private column24d1 As Global.System.Data.DataColumn
        
        Private column25d1 As Global.System.Data.DataColumn
        
        Private column26d1 As Global.System.Data.DataColumn
        
        Private column27d1 As Global.System.Data.DataColumn
        
        Private column28d1 As Global.System.Data.DataColumn
        
        Private column29d1 As Global.System.Data.DataColumn
        
        Private column30d1 As Global.System.Data.DataColumn
        
        Private column31d1 As Global.System.Data.DataColumn
        
        Private column1d2 As Global.System.Data.DataColumn
        
        Private column2d2 As Global.System.Data.DataColumn
        
        Private column3d2 As Global.System.Data.DataColumn
        
        Private column4d2 As Global.System.Data.DataColumn
        
        Private column5d2 As Global.System.Data.DataColumn
        
        Private column6d2 As Global.System.Data.DataColumn
        
        Private column7d2 As Global.System.Data.DataColumn
        
        Private column8d2 As Global.System.Data.DataColumn
        
        Private column9d2 As Global.System.Data.DataColumn
        
        Private column10d2 As Global.System.Data.DataColumn
        
        Private column11d2 As Global.System.Data.DataColumn
        
        Private column12d2 As Global.System.Data.DataColumn
        
        Private column13d2 As Global.System.Data.DataColumn
        
        Private column14d2 As Global.System.Data.DataColumn
        
        Private column15d2 As Global.System.Data.DataColumn
        
        Private column16d2 As Global.System.Data.DataColumn
        
        Private column31d6 As Global.System.Data.DataColumn
        
        Private column30d6 As Global.System.Data.DataColumn
        
        Private column29d6 As Global.System.Data.DataColumn
        
        Private column28d6 As Global.System.Data.DataColumn
        
        Private column27d6 As Global.System.Data.DataColumn
        
        Private column26d6 As Global.System.Data.DataColumn
        
        Private column25d6 As Global.System.Data.DataColumn
        
        Private column23d6 As Global.System.Data.DataColumn
        
        Private column24d6 As Global.System.Data.DataColumn
        
        Private column22d6 As Global.System.Data.DataColumn
        
        Private column21d6 As Global.System.Data.DataColumn
        
        Private column20d6 As Global.System.Data.DataColumn
        
        Private column19d6 As Global.System.Data.DataColumn
        
        Private column18d6 As Global.System.Data.DataColumn
        
        Private column17d6 As Global.System.Data.DataColumn
        
        Private column16d6 As Global.System.Data.DataColumn
        
        Private column15d6 As Global.System.Data.DataColumn
        
        Private column14d6 As Global.System.Data.DataColumn
        
        Private column13d6 As Global.System.Data.DataColumn
        
        Private column12d6 As Global.System.Data.DataColumn
        
        Private column11d6 As Global.System.Data.DataColumn
        
        Private column10d6 As Global.System.Data.DataColumn
        
        Private column9d6 As Global.System.Data.DataColumn
        
        Private column8d6 As Global.System.Data.DataColumn
        
        Private column7d6 As Global.System.Data.DataColumn
        
        Private column6d6 As Global.System.Data.DataColumn
        
        Private column5d6 As Global.System.Data.DataColumn
        
        Private column4d6 As Global.System.Data.DataColumn
        
        Private column3d6 As Global.System.Data.DataColumn
        
        Private column2d6 As Global.System.Data.DataColumn
        
        Private column1d6 As Global.System.Data.DataColumn
        
        Private column31d5 As Global.System.Data.DataColumn
        
        Private column30d5 As Global.System.Data.DataColumn
        
        Private column29d5 As Global.System.Data.DataColumn
        
        Private column28d5 As Global.System.Data.DataColumn
        
        Private column27d5 As Global.System.Data.DataColumn
        
        Private column26d5 As Global.System.Data.DataColumn
        
        Private column25d5 As Global.System.Data.DataColumn
        
        Private column24d5 As Global.System.Data.DataColumn
        
        Private column23d5 As Global.System.Data.DataColumn
        
        Private column22d5 As Global.System.Data.DataColumn
        
        Private column21d5 As Global.System.Data.DataColumn
        
        Private column20d5 As Global.System.Data.DataColumn
        
        Private column19d5 As Global.System.Data.DataColumn
        
        Private column18d5 As Global.System.Data.DataColumn
        
        Private column17d5 As Global.System.Data.DataColumn
        
        Private column16d5 As Global.System.Data.DataColumn
        
        Private column15d5 As Global.System.Data.DataColumn
        
        Private column14d5 As Global.System.Data.DataColumn
        
        Private column13d5 As Global.System.Data.DataColumn
        
        Private column12d5 As Global.System.Data.DataColumn
        
        Private column11d5 As Global.System.Data.DataColumn
        
        Private column10d5 As Global.System.Data.DataColumn
        
        Private column9d5 As Global.System.Data.DataColumn
        
        Private column8d5 As Global.System.Data.DataColumn
        
        Private column7d5 As Global.System.Data.DataColumn
        
        Private column6d5 As Global.System.Data.DataColumn
        
        Private column5d5 As Global.System.Data.DataColumn
        
        Private column4d5 As Global.System.Data.DataColumn
        
        Private column3d5 As Global.System.Data.DataColumn
        
        Private column2d5 As Global.System.Data.DataColumn
        
        Private column1d5 As Global.System.Data.DataColumn
        
        Private column31d3 As Global.System.Data.DataColumn
        
        Private column30d3 As Global.System.Data.DataColumn
        
        Private column29d3 As Global.System.Data.DataColumn
        
        Private column28d3 As Global.System.Data.DataColumn
        
        Private column27d3 As Global.System.Data.DataColumn
        
        Private column26d3 As Global.System.Data.DataColumn
        
        Private column25d3 As Global.System.Data.DataColumn
        
        Private column24d3 As Global.System.Data.DataColumn
        
        Private column23d3 As Global.System.Data.DataColumn
        
        Private column22d3 As Global.System.Data.DataColumn
        
        Private column21d3 As Global.System.Data.DataColumn
        
        Private column20d3 As Global.System.Data.DataColumn
        
        Private column19d3 As Global.System.Data.DataColumn
        
        Private column18d3 As Global.System.Data.DataColumn
        
        Private column17d3 As Global.System.Data.DataColumn
        
        Private column16d3 As Global.System.Data.DataColumn
        
        Private column15d3 As Global.System.Data.DataColumn
        
        Private column14d3 As Global.System.Data.DataColumn
        
        Private column13d3 As Global.System.Data.DataColumn
        
        Private column12d3 As Global.System.Data.DataColumn
        
        Private column11d3 As Global.System.Data.DataColumn
        
        Private column10d3 As Global.System.Data.DataColumn
        
        Private column9d3 As Global.System.Data.DataColumn
        
        Private column8d3 As Global.System.Data.DataColumn
        
        Private column7d3 As Global.System.Data.DataColumn
        
        Private column6d3 As Global.System.Data.DataColumn
        
        Private column5d3 As Global.System.Data.DataColumn
        
        Private column4d3 As Global.System.Data.DataColumn
        
        Private column3d3 As Global.System.Data.DataColumn
        
        Private column2d3 As Global.System.Data.DataColumn
        
        Private column1d3 As Global.System.Data.DataColumn
        
        Private column28d4 As Global.System.Data.DataColumn
        
        Private column31d4 As Global.System.Data.DataColumn
        
        Private column30d4 As Global.System.Data.DataColumn
        
        Private column29d4 As Global.System.Data.DataColumn
        
        Private column27d4 As Global.System.Data.DataColumn
        
        Private column26d4 As Global.System.Data.DataColumn
        
        Private column25d4 As Global.System.Data.DataColumn
        
        Private column24d4 As Global.System.Data.DataColumn
        
        Private column23d4 As Global.System.Data.DataColumn
        
        Private column22d4 As Global.System.Data.DataColumn
        
        Private column21d4 As Global.System.Data.DataColumn
        
        Private column20d4 As Global.System.Data.DataColumn
        
        Private column19d4 As Global.System.Data.DataColumn
        
        Private column18d4 As Global.System.Data.DataColumn
        
        Private column17d4 As Global.System.Data.DataColumn
        
        Private column16d4 As Global.System.Data.DataColumn
        
        Private column15d4 As Global.System.Data.DataColumn
        
        Private column14d4 As Global.System.Data.DataColumn
        
        Private column13d4 As Global.System.Data.DataColumn
        
        Private column12d4 As Global.System.Data.DataColumn
        
        Private column11d4 As Global.System.Data.DataColumn
        
        Private column10d4 As Global.System.Data.DataColumn
        
        Private column9d4 As Global.System.Data.DataColumn
        
        Private column8d4 As Global.System.Data.DataColumn
        
        Private column7d4 As Global.System.Data.DataColumn
        
        Private column6d4 As Global.System.Data.DataColumn
        
        Private column5d4 As Global.System.Data.DataColumn
        
        Private column4d4 As Global.System.Data.DataColumn
        
        Private column3d4 As Global.System.Data.DataColumn
        
        Private column2d4 As Global.System.Data.DataColumn
        
        Private column1d4 As Global.System.Data.DataColumn
        
        Private column31d2 As Global.System.Data.DataColumn
        
        Private column30d2 As Global.System.Data.DataColumn
        
        Private column29d2 As Global.System.Data.DataColumn
        
        Private column28d2 As Global.System.Data.DataColumn
        
        Private column27d2 As Global.System.Data.DataColumn
        
        Private column26d2 As Global.System.Data.DataColumn
        
        Private column25d2 As Global.System.Data.DataColumn
        
        Private column24d2 As Global.System.Data.DataColumn
        
        Private column23d2 As Global.System.Data.DataColumn
        
        Private column22d2 As Global.System.Data.DataColumn
        
        Private column21d2 As Global.System.Data.DataColumn
        
        Private column20d2 As Global.System.Data.DataColumn
        
        Private column19d2 As Global.System.Data.DataColumn
        
        Private column18d2 As Global.System.Data.DataColumn
        
        Private column1d7 As Global.System.Data.DataColumn
        
        Private column2d7 As Global.System.Data.DataColumn
        
        Private column3d7 As Global.System.Data.DataColumn
        
        Private column4d7 As Global.System.Data.DataColumn
        
        Private column5d7 As Global.System.Data.DataColumn
        
        Private column6d7 As Global.System.Data.DataColumn
        
        Private column7d7 As Global.System.Data.DataColumn
        
        Private column8d7 As Global.System.Data.DataColumn
        
        Private column9d7 As Global.System.Data.DataColumn
        
        Private column10d7 As Global.System.Data.DataColumn
        
        Private column11d7 As Global.System.Data.DataColumn
        
        Private column12d7 As Global.System.Data.DataColumn
        
        Private column13d7 As Global.System.Data.DataColumn
        
        Private column14d7 As Global.System.Data.DataColumn
        
        Private column15d7 As Global.System.Data.DataColumn
        
        Private column16d7 As Global.System.Data.DataColumn
        
        Private column17d7 As Global.System.Data.DataColumn
        
        Private column18d7 As Global.System.Data.DataColumn
        
        Private column19d7 As Global.System.Data.DataColumn
        
        Private column20d7 As Global.System.Data.DataColumn
        
        Private column21d7 As Global.System.Data.DataColumn
        
        Private column22d7 As Global.System.Data.DataColumn
        
        Private column23d7 As Global.System.Data.DataColumn
        
        Private column24d7 As Global.System.Data.DataColumn
        
        Private column27d7 As Global.System.Data.DataColumn
        
        Private column26d7 As Global.System.Data.DataColumn
        
        Private column25d7 As Global.System.Data.DataColumn
        
        Private column28d7 As Global.System.Data.DataColumn
        
        Private column30d7 As Global.System.Data.DataColumn
        
        Private column29d7 As Global.System.Data.DataColumn
        
        Private column31d7 As Global.System.Data.DataColumn
        
        Private column17d2 As Global.System.Data.DataColumn
        
        Private columnPresentDays As Global.System.Data.DataColumn
        
        Private columnAbsentDays As Global.System.Data.DataColumn
        
        Private columnHolidays As Global.System.Data.DataColumn
        
        Private columnWeeklyOff As Global.System.Data.DataColumn
        
        Private columnLeaveDays As Global.System.Data.DataColumn
        
        Private columnWeeklyOffPresent As Global.System.Data.DataColumn
        
        Private columnHolidayPresent As Global.System.Data.DataColumn
        
        Private columnLogRecords As Global.System.Data.DataColumn
        
        Private columnCL As Global.System.Data.DataColumn
        
        Private columnSL As Global.System.Data.DataColumn
        
        Private columnPL As Global.System.Data.DataColumn
        
        Private columnOtherLeave As Global.System.Data.DataColumn
        
        Private columnSex As Global.System.Data.DataColumn
        
        Private columnAge As Global.System.Data.DataColumn
        
        Private columnShiftBeginTime As Global.System.Data.DataColumn
        
        Private columnShiftEndTime As Global.System.Data.DataColumn
        
        Private columnLeaveBalance As Global.System.Data.DataColumn
        
        Private columnLeaveTaken As Global.System.Data.DataColumn
        
        Private columnBreakBeginTime As Global.System.Data.DataColumn
        
        Private columnBreakEndTime As Global.System.Data.DataColumn
        
        Private columnBreakDuration As Global.System.Data.DataColumn
        
        Private columnTotalWeekendHours As Global.System.Data.DataColumn
        
        Private columnDaysOnWhichWeekEndWorked As Global.System.Data.DataColumn
        
        Private columnDesignation As Global.System.Data.DataColumn
        
        Private columnMonthName As Global.System.Data.DataColumn
        
        Private columnDOJ As Global.System.Data.DataColumn
        
        Private columnGrade As Global.System.Data.DataColumn
        
        Private columnTeam As Global.System.Data.DataColumn
        
        Private columnLocation As Global.System.Data.DataColumn
        
        Private columnCategory As Global.System.Data.DataColumn
        
        Private columnEmployementType As Global.System.Data.DataColumn
        
        Private columnPayDays As Global.System.Data.DataColumn
        
        Private columnLateBy As Global.System.Data.DataColumn
        
        Private columnEarlyBy As Global.System.Data.DataColumn
        
        Private columnTotalDays As Global.System.Data.DataColumn
        
        Private columnCompanyLogo As Global.System.Data.DataColumn
        
        Private column1d8 As Global.System.Data.DataColumn
        
        Private column2d8 As Global.System.Data.DataColumn
        
        Private column3d8 As Global.System.Data.DataColumn
        
        Private column4d8 As Global.System.Data.DataColumn
        
        Private column5d8 As Global.System.Data.DataColumn
        
        Private column6d8 As Global.System.Data.DataColumn
        
        Private column7d8 As Global.System.Data.DataColumn
        
        Private column8d8 As Global.System.Data.DataColumn
        
        Private column9d8 As Global.System.Data.DataColumn
        
        Private column10d8 As Global.System.Data.DataColumn
        
        Private column11d8 As Global.System.Data.DataColumn
        
        Private column12d8 As Global.System.Data.DataColumn
        
        Private column13d8 As Global.System.Data.DataColumn
        
        Private column14d8 As Global.System.Data.DataColumn
        
        Private column15d8 As Global.System.Data.DataColumn
        
        Private column16d8 As Global.System.Data.DataColumn
        
        Private column17d8 As Global.System.Data.DataColumn
        
        Private column18d8 As Global.System.Data.DataColumn
        
        Private column19d8 As Global.System.Data.DataColumn
        
        Private column20d8 As Global.System.Data.DataColumn
        
        Private column21d8 As Global.System.Data.DataColumn
        
        Private column22d8 As Global.System.Data.DataColumn
        
        Private column23d8 As Global.System.Data.DataColumn
        
        Private column24d8 As Global.System.Data.DataColumn
        
        Private column25d8 As Global.System.Data.DataColumn
        
        Private column26d8 As Global.System.Data.DataColumn
        
        Private column27d8 As Global.System.Data.DataColumn
        
        Private column28d8 As Global.System.Data.DataColumn
        
        Private column29d8 As Global.System.Data.DataColumn
        
        Private column30d8 As Global.System.Data.DataColumn
        
        Private column31d8 As Global.System.Data.DataColumn
        
        Private column1d9 As Global.System.Data.DataColumn
        
        Private column2d9 As Global.System.Data.DataColumn
        
        Private column3d9 As Global.System.Data.DataColumn
        
        Private column4d9 As Global.System.Data.DataColumn
        
        Private column5d9 As Global.System.Data.DataColumn
        
        Private column6d9 As Global.System.Data.DataColumn
        
        Private column7d9 As Global.System.Data.DataColumn
        
        Private column8d9 As Global.System.Data.DataColumn
        
        Private column9d9 As Global.System.Data.DataColumn
        
        Private column10d9 As Global.System.Data.DataColumn
        
        Private column11d9 As Global.System.Data.DataColumn
        
        Private column12d9 As Global.System.Data.DataColumn
        
        Private column13d9 As Global.System.Data.DataColumn
        
        Private column14d9 As Global.System.Data.DataColumn
        
        Private column15d9 As Global.System.Data.DataColumn
        
        Private column16d9 As Global.System.Data.DataColumn
        
        Private column17d9 As Global.System.Data.DataColumn
        
        Private column18d9 As Global.System.Data.DataColumn
        
        Private column19d9 As Global.System.Data.DataColumn
        
        Private column20d9 As Global.System.Data.DataColumn
        
        Private column21d9 As Global.System.Data.DataColumn
        
        Private column22d9 As Global.System.Data.DataColumn
        
        Private column23d9 As Global.System.Data.DataColumn
        
        Private column24d9 As Global.System.Data.DataColumn
        
        Private column25d9 As Global.System.Data.DataColumn
        
        Private column26d9 As Global.System.Data.DataColumn
        
        Private column27d9 As Global.System.Data.DataColumn
        
        Private column28d9 As Global.System.Data.DataColumn
        
        Private column29d9 As Global.System.Data.DataColumn
        
        Private column30d9 As Global.System.Data.DataColumn
        
        Private column31d9 As Global.System.Data.DataColumn
        
        Private columnShiftCountSummary As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "EmployeeAttendance"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New
            Me.TableName = table.TableName
            If (table.CaseSensitive <> table.DataSet.CaseSensitive) Then
                Me.CaseSensitive = table.CaseSensitive
            End If
            If (table.Locale.ToString <> table.DataSet.Locale.ToString) Then
                Me.Locale = table.Locale
            End If
            If (table.Namespace <> table.DataSet.Namespace) Then
                Me.Namespace = table.Namespace
            End If
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property EmployeeIdColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnEmployeeId
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property EmployeeCodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnEmployeeCode
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property EmployeeNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnEmployeeName
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property DepartmentColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDepartment
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property CompanyColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCompany
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property _1Column() As Global.System.Data.DataColumn
            Get
                Return Me.column1
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property _2Column() As Global.System.Data.DataColumn
            Get
                Return Me.column2
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property _3Column() As Global.System.Data.DataColumn
            Get
                Return Me.column3
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property _4Column() As Global.System.Data.DataColumn
            Get
                Return Me.column4
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property _5Column() As Global.System.Data.DataColumn
            Get
                Return Me.column5
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property _6Column() As Global.System.Data.DataColumn
            Get
                Return Me.column6
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property _7Column() As Global.System.Data.DataColumn
            Get
                Return Me.column7
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property _8Column() As Global.System.Data.DataColumn
            Get
                Return Me.column8
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property _9Column() As Global.System.Data.DataColumn
            Get
                Return Me.column9
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property _10Column() As Global.System.Data.DataColumn
            Get
                Return Me.column10
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property _11Column() As Global.System.Data.DataColumn
            Get
                Return Me.column11
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property _12Column() As Global.System.Data.DataColumn
            Get
                Return Me.column12
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property _13Column() As Global.System.Data.DataColumn
            Get
                Return Me.column13
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property _14Column() As Global.System.Data.DataColumn
            Get
                Return Me.column14
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property _15Column() As Global.System.Data.DataColumn
            Get
                Return Me.column15
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property _16Column() As Global.System.Data.DataColumn
            Get
                Return Me.column16
            End Get
        End Property
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event EmployeeAttendanceRowChanging As EmployeeAttendanceRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event EmployeeAttendanceRowChanged As EmployeeAttendanceRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event EmployeeAttendanceRowDeleting As EmployeeAttendanceRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event EmployeeAttendanceRowDeleted As EmployeeAttendanceRowChangeEventHandler
        
    End Class
    
End Class
