Option Strict Off
Option Explicit On

Partial Public Class PayrollDetails
    Inherits Global.System.Data.DataSet
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class PayslipDetailsRow
        Inherits Global.System.Data.DataRow
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property CompanyAddress() As String
            Get
                Try 
                    Return CType(Me(Me.tablePayslipDetails.CompanyAddressColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CompanyAddress' in table 'PayslipDetails' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePayslipDetails.CompanyAddressColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Company() As String
            Get
                Try 
                    Return CType(Me(Me.tablePayslipDetails.CompanyColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Company' in table 'PayslipDetails' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePayslipDetails.CompanyColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Department() As String
            Get
                Try 
                    Return CType(Me(Me.tablePayslipDetails.DepartmentColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Department' in table 'PayslipDetails' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePayslipDetails.DepartmentColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Designation() As String
            Get
                Try 
                    Return CType(Me(Me.tablePayslipDetails.DesignationColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Designation' in table 'PayslipDetails' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePayslipDetails.DesignationColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Location() As String
            Get
                Try 
                    Return CType(Me(Me.tablePayslipDetails.LocationColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Location' in table 'PayslipDetails' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePayslipDetails.LocationColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property EmployementType() As String
            Get
                Try 
                    Return CType(Me(Me.tablePayslipDetails.EmployementTypeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'EmployementType' in table 'PayslipDetails' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePayslipDetails.EmployementTypeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property BankName() As String
            Get
                Try 
                    Return CType(Me(Me.tablePayslipDetails.BankNameColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BankName' in table 'PayslipDetails' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePayslipDetails.BankNameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property BankAccountNumber() As String
            Get
                Try 
                    Return CType(Me(Me.tablePayslipDetails.BankAccountNumberColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BankAccountNumber' in table 'PayslipDetails' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePayslipDetails.BankAccountNumberColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property PANNumber() As String
            Get
                Try 
                    Return CType(Me(Me.tablePayslipDetails.PANNumberColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PANNumber' in table 'PayslipDetails' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePayslipDetails.PANNumberColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property ESICNumber() As String
            Get
                Try 
                    Return CType(Me(Me.tablePayslipDetails.ESICNumberColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ESICNumber' in table 'PayslipDetails' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePayslipDetails.ESICNumberColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property PFNumber() As String
            Get
                Try 
                    Return CType(Me(Me.tablePayslipDetails.PFNumberColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PFNumber' in table 'PayslipDetails' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePayslipDetails.PFNumberColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property LOPDays() As String
            Get
                Try 
                    Return CType(Me(Me.tablePayslipDetails.LOPDaysColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'LOPDays' in table 'PayslipDetails' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePayslipDetails.LOPDaysColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property PayslipMonthYear() As String
            Get
                Try 
                    Return CType(Me(Me.tablePayslipDetails.PayslipMonthYearColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PayslipMonthYear' in table 'PayslipDetails' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePayslipDetails.PayslipMonthYearColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property TotalEarnings() As String
            Get
                Try 
                    Return CType(Me(Me.tablePayslipDetails.TotalEarningsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TotalEarnings' in table 'PayslipDetails' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePayslipDetails.TotalEarningsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property TotalDeductions() As String
            Get
                Try 
                    Return CType(Me(Me.tablePayslipDetails.TotalDeductionsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TotalDeductions' in table 'PayslipDetails' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePayslipDetails.TotalDeductionsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property NetSalary() As String
            Get
                Try 
                    Return CType(Me(Me.tablePayslipDetails.NetSalaryColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'NetSalary' in table 'PayslipDetails' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePayslipDetails.NetSalaryColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property NetSalaryInWords() As String
            Get
                Try 
                    Return CType(Me(Me.tablePayslipDetails.NetSalaryInWordsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'NetSalaryInWords' in table 'PayslipDetails' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePayslipDetails.NetSalaryInWordsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property EarningType() As String
            Get
                Try 
                    Return CType(Me(Me.tablePayslipDetails.EarningTypeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'EarningType' in table 'PayslipDetails' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePayslipDetails.EarningTypeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property EarningAmount() As String
            Get
                Try 
                    Return CType(Me(Me.tablePayslipDetails.EarningAmountColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'EarningAmount' in table 'PayslipDetails' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePayslipDetails.EarningAmountColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property DeductionType() As String
            Get
                Try 
                    Return CType(Me(Me.tablePayslipDetails.DeductionTypeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DeductionType' in table 'PayslipDetails' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePayslipDetails.DeductionTypeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property DeductionAmount() As String
            Get
                Try 
                    Return CType(Me(Me.tablePayslipDetails.DeductionAmountColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DeductionAmount' in table 'PayslipDetails' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePayslipDetails.DeductionAmountColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Basic() As String
            Get
                Try 
                    Return CType(Me(Me.tablePayslipDetails.BasicColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Basic' in table 'PayslipDetails' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePayslipDetails.BasicColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property HRA() As String
            Get
                Try 
                    Return CType(Me(Me.tablePayslipDetails.HRAColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'HRA' in table 'PayslipDetails' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePayslipDetails.HRAColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property DA() As String
            Get
                Try 
                    Return CType(Me(Me.tablePayslipDetails.DAColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DA' in table 'PayslipDetails' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePayslipDetails.DAColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Conveyance() As String
            Get
                Try 
                    Return CType(Me(Me.tablePayslipDetails.ConveyanceColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Conveyance' in table 'PayslipDetails' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePayslipDetails.ConveyanceColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property PT() As String
            Get
                Try 
                    Return CType(Me(Me.tablePayslipDetails.PTColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PT' in table 'PayslipDetails' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePayslipDetails.PTColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property TDS() As String
            Get
                Try 
                    Return CType(Me(Me.tablePayslipDetails.TDSColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TDS' in table 'PayslipDetails' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePayslipDetails.TDSColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property PF() As String
            Get
                Try 
                    Return CType(Me(Me.tablePayslipDetails.PFColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PF' in table 'PayslipDetails' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePayslipDetails.PFColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property PFEmployerContribution() As String
            Get
                Try 
                    Return CType(Me(Me.tablePayslipDetails.PFEmployerContributionColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PFEmployerContribution' in table 'PayslipDetails' is DBNull"& _ 
                            ".", e)
                End Try
            End Get
            Set
                Me(Me.tablePayslipDetails.PFEmployerContributionColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property ESIC() As String
            Get
                Try 
                    Return CType(Me(Me.tablePayslipDetails.ESICColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ESIC' in table 'PayslipDetails' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePayslipDetails.ESICColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property ESICEmployerContribution() As String
            Get
                Try 
                    Return CType(Me(Me.tablePayslipDetails.ESICEmployerContributionColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ESICEmployerContribution' in table 'PayslipDetails' is DBNul"& _ 
                            "l.", e)
                End Try
            End Get
            Set
                Me(Me.tablePayslipDetails.ESICEmployerContributionColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property OTHours() As String
            Get
                Try 
                    Return CType(Me(Me.tablePayslipDetails.OTHoursColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'OTHours' in table 'PayslipDetails' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePayslipDetails.OTHoursColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property OTPerHour() As String
            Get
                Try 
                    Return CType(Me(Me.tablePayslipDetails.OTPerHourColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'OTPerHour' in table 'PayslipDetails' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePayslipDetails.OTPerHourColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property TotalOT() As String
            Get
                Try 
                    Return CType(Me(Me.tablePayslipDetails.TotalOTColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TotalOT' in table 'PayslipDetails' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePayslipDetails.TotalOTColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property LOPPerDay() As String
            Get
                Try 
                    Return CType(Me(Me.tablePayslipDetails.LOPPerDayColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'LOPPerDay' in table 'PayslipDetails' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePayslipDetails.LOPPerDayColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property AbsentDays() As String
            Get
                Try 
                    Return CType(Me(Me.tablePayslipDetails.AbsentDaysColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'AbsentDays' in table 'PayslipDetails' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePayslipDetails.AbsentDaysColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property LWOPDays() As String
            Get
                Try 
                    Return CType(Me(Me.tablePayslipDetails.LWOPDaysColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'LWOPDays' in table 'PayslipDetails' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePayslipDetails.LWOPDaysColumn) = value
            End Set
        End Property
        
    End Class
    
End Class
