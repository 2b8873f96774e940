Option Strict Off
Option Explicit On

Partial Public Class PayrollDetails
    Inherits Global.System.Data.DataSet
    
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Public Delegate Sub PayslipDetailsRowChangeEventHandler(ByVal sender As Object, ByVal e As PayslipDetailsRowChangeEvent)
    
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Public Delegate Sub PayslipEarningsRowChangeEventHandler(ByVal sender As Object, ByVal e As PayslipEarningsRowChangeEvent)
    
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Public Delegate Sub LoanDetailsRowChangeEventHandler(ByVal sender As Object, ByVal e As LoanDetailsRowChangeEvent)
    
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Public Delegate Sub ReimbursementDetailsRowChangeEventHandler(ByVal sender As Object, ByVal e As ReimbursementDetailsRowChangeEvent)
    
    Partial Public Class PayslipDetailsDataTable
        Inherits Global.System.Data.TypedTableBase(Of PayslipDetailsRow)
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property TotalEarningsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTotalEarnings
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property TotalDeductionsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTotalDeductions
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property NetSalaryColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnNetSalary
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property NetSalaryInWordsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnNetSalaryInWords
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property EarningTypeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnEarningType
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property EarningAmountColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnEarningAmount
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property DeductionTypeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDeductionType
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property DeductionAmountColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDeductionAmount
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property BasicColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBasic
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property HRAColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnHRA
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property DAColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDA
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property ConveyanceColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnConveyance
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property PTColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPT
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property TDSColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTDS
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property PFColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPF
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property PFEmployerContributionColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPFEmployerContribution
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property ESICColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnESIC
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property ESICEmployerContributionColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnESICEmployerContribution
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property OTHoursColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOTHours
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property OTPerHourColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOTPerHour
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property TotalOTColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTotalOT
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property LOPPerDayColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnLOPPerDay
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property AbsentDaysColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAbsentDays
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property LWOPDaysColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnLWOPDays
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property TotalLOPColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTotalLOP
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
        Public ReadOnly Property HolidaysColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnHolidays
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property OtDaysColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOtDays
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property DaysWorkedColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDaysWorked
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property LeaveRecordsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnLeaveRecords
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property PLSanctionCountColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPLSanctionCount
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property CLSanctionCountColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCLSanctionCount
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property SLSanctionCountColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSLSanctionCount
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property OtherLeaveSanctionCountColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOtherLeaveSanctionCount
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property PLConsumedCountColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPLConsumedCount
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property CLConsumedCountColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCLConsumedCount
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property SLConsumedCountColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSLConsumedCount
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property OtherLeaveConsumedCountColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOtherLeaveConsumedCount
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property LoanBalanceColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnLoanBalance
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property AdvanceBalanceColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAdvanceBalance
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property IsEarningTaxableColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnIsEarningTaxable
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property IsDeductionTaxableColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnIsDeductionTaxable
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
        Friend Sub InitVars()
            Me.columnEmployeeName = MyBase.Columns("EmployeeName")
            Me.columnEmployeeCode = MyBase.Columns("EmployeeCode")
            Me.columnCompanyAddress = MyBase.Columns("CompanyAddress")
            Me.columnCompany = MyBase.Columns("Company")
            Me.columnDepartment = MyBase.Columns("Department")
            Me.columnDesignation = MyBase.Columns("Designation")
            Me.columnLocation = MyBase.Columns("Location")
            Me.columnEmployementType = MyBase.Columns("EmployementType")
            Me.columnBankName = MyBase.Columns("BankName")
            Me.columnBankAccountNumber = MyBase.Columns("BankAccountNumber")
            Me.columnPANNumber = MyBase.Columns("PANNumber")
            Me.columnESICNumber = MyBase.Columns("ESICNumber")
            Me.columnPFNumber = MyBase.Columns("PFNumber")
            Me.columnLOPDays = MyBase.Columns("LOPDays")
            Me.columnPayslipMonthYear = MyBase.Columns("PayslipMonthYear")
            Me.columnTotalEarnings = MyBase.Columns("TotalEarnings")
            Me.columnTotalDeductions = MyBase.Columns("TotalDeductions")
            Me.columnNetSalary = MyBase.Columns("NetSalary")
            Me.columnNetSalaryInWords = MyBase.Columns("NetSalaryInWords")
            Me.columnEarningType = MyBase.Columns("EarningType")
            Me.columnEarningAmount = MyBase.Columns("EarningAmount")
            Me.columnDeductionType = MyBase.Columns("DeductionType")
            Me.columnDeductionAmount = MyBase.Columns("DeductionAmount")
            Me.columnBasic = MyBase.Columns("Basic")
            Me.columnHRA = MyBase.Columns("HRA")
            Me.columnDA = MyBase.Columns("DA")
            Me.columnConveyance = MyBase.Columns("Conveyance")
            Me.columnPT = MyBase.Columns("PT")
            Me.columnTDS = MyBase.Columns("TDS")
            Me.columnPF = MyBase.Columns("PF")
            Me.columnPFEmployerContribution = MyBase.Columns("PFEmployerContribution")
            Me.columnESIC = MyBase.Columns("ESIC")
            Me.columnESICEmployerContribution = MyBase.Columns("ESICEmployerContribution")
            Me.columnOTHours = MyBase.Columns("OTHours")
            Me.columnOTPerHour = MyBase.Columns("OTPerHour")
            Me.columnTotalOT = MyBase.Columns("TotalOT")
            Me.columnLOPPerDay = MyBase.Columns("LOPPerDay")
            Me.columnAbsentDays = MyBase.Columns("AbsentDays")
            Me.columnLWOPDays = MyBase.Columns("LWOPDays")
            Me.columnTotalLOP = MyBase.Columns("TotalLOP")
            Me.columnWeeklyOff = MyBase.Columns("WeeklyOff")
            Me.columnHolidays = MyBase.Columns("Holidays")
            Me.columnOtDays = MyBase.Columns("OTDays")
            Me.columnDaysWorked = MyBase.Columns("DaysWorked")
            Me.columnLeaveRecords = MyBase.Columns("LeaveRecords")
            Me.columnPLSanctionCount = MyBase.Columns("PLSanctionCount")
            Me.columnCLSanctionCount = MyBase.Columns("CLSanctionCount")
            Me.columnSLSanctionCount = MyBase.Columns("SLSanctionCount")
            Me.columnOtherLeaveSanctionCount = MyBase.Columns("OtherLeaveSanctionCount")
            Me.columnPLConsumedCount = MyBase.Columns("PLConsumedCount")
            Me.columnCLConsumedCount = MyBase.Columns("CLConsumedCount")
            Me.columnSLConsumedCount = MyBase.Columns("SLConsumedCount")
            Me.columnOtherLeaveConsumedCount = MyBase.Columns("OtherLeaveConsumedCount")
            Me.columnLoanBalance = MyBase.Columns("LoanBalance")
            Me.columnAdvanceBalance = MyBase.Columns("AdvanceBalance")
            Me.columnIsEarningTaxable = MyBase.Columns("IsEarningTaxable")
            Me.columnIsDeductionTaxable = MyBase.Columns("IsDeductionTaxable")
            Me.columnCompanyLogo = MyBase.Columns("CompanyLogo")
        End Sub
        
    End Class
    
End Class
