Option Strict Off
Option Explicit On

Partial Public Class PayrollDetails
    Inherits Global.System.Data.DataSet
    
    Partial Public Class PayslipEarningsRow
        Inherits Global.System.Data.DataRow
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tablePayslipEarnings = CType(Me.Table,PayslipEarningsDataTable)
        End Sub
        
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class ReimbursementDetailsRow
        Inherits Global.System.Data.DataRow
        
        Private tableReimbursementDetails As ReimbursementDetailsDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableReimbursementDetails = CType(Me.Table,ReimbursementDetailsDataTable)
        End Sub
        
    End Class
    
End Class
