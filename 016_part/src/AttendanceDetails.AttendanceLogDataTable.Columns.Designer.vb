Option Strict Off
Option Explicit On

Partial Public Class AttendanceDetails
    Inherits Global.System.Data.DataSet
    
    Partial Public Class AttendanceLogDataTable
        Inherits Global.System.Data.TypedTableBase(Of AttendanceLogRow)
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property EmployementTypeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnEmployementType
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
        Public ReadOnly Property CategoryColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCategory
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
        Public ReadOnly Property AttendanceDateColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAttendanceDate
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property ShiftDurationColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnShiftDuration
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property ShiftNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnShiftName
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property ShiftBeginTimeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnShiftBeginTime
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property ShiftEndTimeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnShiftEndTime
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property InTimeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnInTime
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property OutTimeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOutTime
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property DurationColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDuration
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property LateByColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnLateBy
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property EarlyByColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnEarlyBy
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property PunchRecordsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPunchRecords
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property OverTimeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOverTime
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property DesignationColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDesignation
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property StatusCodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnStatusCode
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property StatusColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnStatus
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property PresentColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPresent
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property AbsentColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAbsent
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property WeeklyOffColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnWeeklyOff
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property HolidayColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnHoliday
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property IsOnLeaveColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnIsOnLeave
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property LeaveTypeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnLeaveType
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property LeaveRemarksColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnLeaveRemarks
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property LeaveDurationColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnLeaveDuration
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property OutdoorDurationColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOutdoorDuration
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property OutDoorRemarksColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOutDoorRemarks
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property Duration1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnDuration1
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property IsMissedOutPunchColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnIsMissedOutPunch
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property TotalColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTotal
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property DayStatusColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDayStatus
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property IsApprovedColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnIsApproved
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property ApprovedByColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnApprovedBy
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property RemarksColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRemarks
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property InDurationColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnInDuration
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property OutDurationColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOutDuration
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property WeeklyOffPresentColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnWeeklyOffPresent
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property HolidayPresentColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnHolidayPresent
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property IsonODColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnIsonOD
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property InDeviceColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnInDevice
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property OutDeviceColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOutDevice
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property GradeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnGrade
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property TeamColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTeam
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property LocationColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnLocation
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property LastPunchColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnLastPunch
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property DirectionColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDirection
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property CompanyLogoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCompanyLogo
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property IsCompanyLogoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnIsCompanyLogo
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property CompanyPictureColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCompanyPicture
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
         Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Default ReadOnly Property Item(ByVal index As Integer) As AttendanceLogRow
            Get
                Return CType(Me.Rows(index),AttendanceLogRow)
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overloads Sub AddAttendanceLogRow(ByVal row As AttendanceLogRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overloads Function AddAttendanceLogRow( _
                    ByVal EmployeeCode As String,  _
                    ByVal EmployeeName As String,  _
                    ByVal EmployementType As String,  _
                    ByVal Department As String,  _
                    ByVal Category As String,  _
                    ByVal Company As String,  _
                    ByVal AttendanceDate As String,  _
                    ByVal ShiftDuration As String,  _
                    ByVal ShiftName As String,  _
                    ByVal ShiftBeginTime As String,  _
                    ByVal ShiftEndTime As String,  _
                    ByVal InTime As String,  _
                    ByVal OutTime As String,  _
                    ByVal Duration As String,  _
                    ByVal LateBy As String,  _
                    ByVal EarlyBy As String,  _
                    ByVal PunchRecords As String,  _
                    ByVal OverTime As String,  _
                    ByVal Designation As String,  _
                    ByVal StatusCode As String,  _
                    ByVal Status As String,  _
                    ByVal Present As String,  _
                    ByVal Absent As String,  _
                    ByVal WeeklyOff As String,  _
                    ByVal Holiday As String,  _
                    ByVal IsOnLeave As String,  _
                    ByVal LeaveType As String,  _
                    ByVal LeaveRemarks As String,  _
                    ByVal LeaveDuration As String,  _
                    ByVal OutdoorDuration As String,  _
                    ByVal OutDoorRemarks As String,  _
                    ByVal Duration1 As String,  _
                    ByVal IsMissedOutPunch As String,  _
                    ByVal Total As String,  _
                    ByVal DayStatus As String,  _
                    ByVal IsApproved As String,  _
                    ByVal ApprovedBy As String,  _
                    ByVal Remarks As String,  _
                    ByVal InDuration As String,  _
                    ByVal OutDuration As String,  _
                    ByVal WeeklyOffPresent As String,  _
                    ByVal HolidayPresent As String,  _
                    ByVal IsonOD As String,  _
                    ByVal InDevice As String,  _
                    ByVal OutDevice As String,  _
                    ByVal Grade As String,  _
                    ByVal Team As String,  _
                    ByVal Location As String,  _
                    ByVal LastPunch As String,  _
                    ByVal Direction As String,  _
                    ByVal CompanyLogo As String,  _
                    ByVal IsCompanyLogo As String,  _
                    ByVal CompanyPicture() As Byte) As AttendanceLogRow
            Dim rowAttendanceLogRow As AttendanceLogRow = CType(Me.NewRow,AttendanceLogRow)
            Dim columnValuesArray() As Object = New Object() {EmployeeCode, EmployeeName, EmployementType, Department, Category, Company, AttendanceDate, ShiftDuration, ShiftName, ShiftBeginTime, ShiftEndTime, InTime, OutTime, Duration, LateBy, EarlyBy, PunchRecords, OverTime, Designation, StatusCode, Status, Present, Absent, WeeklyOff, Holiday, IsOnLeave, LeaveType, LeaveRemarks, LeaveDuration, OutdoorDuration, OutDoorRemarks, Duration1, IsMissedOutPunch, Total, DayStatus, IsApproved, ApprovedBy, Remarks, InDuration, OutDuration, WeeklyOffPresent, HolidayPresent, IsonOD, InDevice, OutDevice, Grade, Team, Location, LastPunch, Direction, CompanyLogo, IsCompanyLogo, CompanyPicture}
            rowAttendanceLogRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowAttendanceLogRow)
            Return rowAttendanceLogRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As AttendanceLogDataTable = CType(MyBase.Clone,AttendanceLogDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New AttendanceLogDataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Friend Sub InitVars()
            Me.columnEmployeeCode = MyBase.Columns("EmployeeCode")
            Me.columnEmployeeName = MyBase.Columns("EmployeeName")
            Me.columnEmployementType = MyBase.Columns("EmployementType")
            Me.columnDepartment = MyBase.Columns("Department")
            Me.columnCategory = MyBase.Columns("Category")
            Me.columnCompany = MyBase.Columns("Company")
            Me.columnAttendanceDate = MyBase.Columns("AttendanceDate")
            Me.columnShiftDuration = MyBase.Columns("ShiftDuration")
            Me.columnShiftName = MyBase.Columns("ShiftName")
            Me.columnShiftBeginTime = MyBase.Columns("ShiftBeginTime")
            Me.columnShiftEndTime = MyBase.Columns("ShiftEndTime")
            Me.columnInTime = MyBase.Columns("InTime")
            Me.columnOutTime = MyBase.Columns("OutTime")
            Me.columnDuration = MyBase.Columns("Duration")
            Me.columnLateBy = MyBase.Columns("LateBy")
            Me.columnEarlyBy = MyBase.Columns("EarlyBy")
            Me.columnPunchRecords = MyBase.Columns("PunchRecords")
            Me.columnOverTime = MyBase.Columns("OverTime")
            Me.columnDesignation = MyBase.Columns("Designation")
            Me.columnStatusCode = MyBase.Columns("StatusCode")
            Me.columnStatus = MyBase.Columns("Status")
            Me.columnPresent = MyBase.Columns("Present")
            Me.columnAbsent = MyBase.Columns("Absent")
            Me.columnWeeklyOff = MyBase.Columns("WeeklyOff")
            Me.columnHoliday = MyBase.Columns("Holiday")
            Me.columnIsOnLeave = MyBase.Columns("IsOnLeave")
            Me.columnLeaveType = MyBase.Columns("LeaveType")
            Me.columnLeaveRemarks = MyBase.Columns("LeaveRemarks")
            Me.columnLeaveDuration = MyBase.Columns("LeaveDuration")
            Me.columnOutdoorDuration = MyBase.Columns("OutdoorDuration")
            Me.columnOutDoorRemarks = MyBase.Columns("OutDoorRemarks")
            Me.columnDuration1 = MyBase.Columns("Duration1")
            Me.columnIsMissedOutPunch = MyBase.Columns("IsMissedOutPunch")
            Me.columnTotal = MyBase.Columns("Total")
            Me.columnDayStatus = MyBase.Columns("DayStatus")
            Me.columnIsApproved = MyBase.Columns("IsApproved")
            Me.columnApprovedBy = MyBase.Columns("ApprovedBy")
            Me.columnRemarks = MyBase.Columns("Remarks")
            Me.columnInDuration = MyBase.Columns("InDuration")
            Me.columnOutDuration = MyBase.Columns("OutDuration")
            Me.columnWeeklyOffPresent = MyBase.Columns("WeeklyOffPresent")
            Me.columnHolidayPresent = MyBase.Columns("HolidayPresent")
            Me.columnIsonOD = MyBase.Columns("IsonOD")
            Me.columnInDevice = MyBase.Columns("InDevice")
            Me.columnOutDevice = MyBase.Columns("OutDevice")
            Me.columnGrade = MyBase.Columns("Grade")
            Me.columnTeam = MyBase.Columns("Team")
            Me.columnLocation = MyBase.Columns("Location")
            Me.columnLastPunch = MyBase.Columns("LastPunch")
            Me.columnDirection = MyBase.Columns("Direction")
            Me.columnCompanyLogo = MyBase.Columns("CompanyLogo")
            Me.columnIsCompanyLogo = MyBase.Columns("IsCompanyLogo")
            Me.columnCompanyPicture = MyBase.Columns("CompanyPicture")
        End Sub
        
    End Class
    
End Class
