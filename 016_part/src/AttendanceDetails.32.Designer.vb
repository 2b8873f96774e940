Option Strict Off
Option Explicit On

Partial Public Class AttendanceDetails
    Inherits Global.System.Data.DataSet
    
    Partial Public Class EmployeeAttendanceRow
        Inherits Global.System.Data.DataRow
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property EmployeeName() As String
            Get
                Try 
                    Return CType(Me(Me.tableEmployeeAttendance.EmployeeNameColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'EmployeeName' in table 'EmployeeAttendance' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableEmployeeAttendance.EmployeeNameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Department() As String
            Get
                Try 
                    Return CType(Me(Me.tableEmployeeAttendance.DepartmentColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Department' in table 'EmployeeAttendance' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableEmployeeAttendance.DepartmentColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Company() As String
            Get
                Try 
                    Return CType(Me(Me.tableEmployeeAttendance.CompanyColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Company' in table 'EmployeeAttendance' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableEmployeeAttendance.CompanyColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property _1() As String
            Get
                Try 
                    Return CType(Me(Me.tableEmployeeAttendance._1Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column '1' in table 'EmployeeAttendance' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableEmployeeAttendance._1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property _2() As String
            Get
                Try 
                    Return CType(Me(Me.tableEmployeeAttendance._2Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column '2' in table 'EmployeeAttendance' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableEmployeeAttendance._2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property _3() As String
            Get
                Try 
                    Return CType(Me(Me.tableEmployeeAttendance._3Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column '3' in table 'EmployeeAttendance' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableEmployeeAttendance._3Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property _4() As String
            Get
                Try 
                    Return CType(Me(Me.tableEmployeeAttendance._4Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column '4' in table 'EmployeeAttendance' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableEmployeeAttendance._4Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property _5() As String
            Get
                Try 
                    Return CType(Me(Me.tableEmployeeAttendance._5Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column '5' in table 'EmployeeAttendance' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableEmployeeAttendance._5Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property _6() As String
            Get
                Try 
                    Return CType(Me(Me.tableEmployeeAttendance._6Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column '6' in table 'EmployeeAttendance' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableEmployeeAttendance._6Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property _7() As String
            Get
                Try 
                    Return CType(Me(Me.tableEmployeeAttendance._7Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column '7' in table 'EmployeeAttendance' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableEmployeeAttendance._7Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property _8() As String
            Get
                Try 
                    Return CType(Me(Me.tableEmployeeAttendance._8Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column '8' in table 'EmployeeAttendance' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableEmployeeAttendance._8Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property _9() As String
            Get
                Try 
                    Return CType(Me(Me.tableEmployeeAttendance._9Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column '9' in table 'EmployeeAttendance' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableEmployeeAttendance._9Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property _10() As String
            Get
                Try 
                    Return CType(Me(Me.tableEmployeeAttendance._10Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column '10' in table 'EmployeeAttendance' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableEmployeeAttendance._10Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property _11() As String
            Get
                Try 
                    Return CType(Me(Me.tableEmployeeAttendance._11Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column '11' in table 'EmployeeAttendance' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableEmployeeAttendance._11Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property _12() As String
            Get
                Try 
                    Return CType(Me(Me.tableEmployeeAttendance._12Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column '12' in table 'EmployeeAttendance' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableEmployeeAttendance._12Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property _13() As String
            Get
                Try 
                    Return CType(Me(Me.tableEmployeeAttendance._13Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column '13' in table 'EmployeeAttendance' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableEmployeeAttendance._13Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property _14() As String
            Get
                Try 
                    Return CType(Me(Me.tableEmployeeAttendance._14Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column '14' in table 'EmployeeAttendance' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableEmployeeAttendance._14Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property _15() As String
            Get
                Try 
                    Return CType(Me(Me.tableEmployeeAttendance._15Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column '15' in table 'EmployeeAttendance' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableEmployeeAttendance._15Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property _16() As String
            Get
                Try 
                    Return CType(Me(Me.tableEmployeeAttendance._16Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column '16' in table 'EmployeeAttendance' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableEmployeeAttendance._16Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property _17() As String
            Get
                Try 
                    Return CType(Me(Me.tableEmployeeAttendance._17Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column '17' in table 'EmployeeAttendance' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableEmployeeAttendance._17Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property _18() As String
            Get
                Try 
                    Return CType(Me(Me.tableEmployeeAttendance._18Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column '18' in table 'EmployeeAttendance' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableEmployeeAttendance._18Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property _19() As String
            Get
                Try 
                    Return CType(Me(Me.tableEmployeeAttendance._19Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column '19' in table 'EmployeeAttendance' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableEmployeeAttendance._19Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property _20() As String
            Get
                Try 
                    Return CType(Me(Me.tableEmployeeAttendance._20Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column '20' in table 'EmployeeAttendance' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableEmployeeAttendance._20Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property _21() As String
            Get
                Try 
                    Return CType(Me(Me.tableEmployeeAttendance._21Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column '21' in table 'EmployeeAttendance' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableEmployeeAttendance._21Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property _22() As String
            Get
                Try 
                    Return CType(Me(Me.tableEmployeeAttendance._22Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column '22' in table 'EmployeeAttendance' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableEmployeeAttendance._22Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property _23() As String
            Get
                Try 
                    Return CType(Me(Me.tableEmployeeAttendance._23Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column '23' in table 'EmployeeAttendance' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableEmployeeAttendance._23Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property _24() As String
            Get
                Try 
                    Return CType(Me(Me.tableEmployeeAttendance._24Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column '24' in table 'EmployeeAttendance' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableEmployeeAttendance._24Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property _25() As String
            Get
                Try 
                    Return CType(Me(Me.tableEmployeeAttendance._25Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column '25' in table 'EmployeeAttendance' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableEmployeeAttendance._25Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property _26() As String
            Get
                Try 
                    Return CType(Me(Me.tableEmployeeAttendance._26Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column '26' in table 'EmployeeAttendance' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableEmployeeAttendance._26Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property _15d9() As String
            Get
                Try 
                    Return CType(Me(Me.tableEmployeeAttendance._15d9Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column '15d9' in table 'EmployeeAttendance' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableEmployeeAttendance._15d9Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property _16d9() As String
            Get
                Try 
                    Return CType(Me(Me.tableEmployeeAttendance._16d9Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column '16d9' in table 'EmployeeAttendance' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableEmployeeAttendance._16d9Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property _17d9() As String
            Get
                Try 
                    Return CType(Me(Me.tableEmployeeAttendance._17d9Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column '17d9' in table 'EmployeeAttendance' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableEmployeeAttendance._17d9Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property _18d9() As String
            Get
                Try 
                    Return CType(Me(Me.tableEmployeeAttendance._18d9Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column '18d9' in table 'EmployeeAttendance' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableEmployeeAttendance._18d9Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property _19d9() As String
            Get
                Try 
                    Return CType(Me(Me.tableEmployeeAttendance._19d9Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column '19d9' in table 'EmployeeAttendance' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableEmployeeAttendance._19d9Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property _20d9() As String
            Get
                Try 
                    Return CType(Me(Me.tableEmployeeAttendance._20d9Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column '20d9' in table 'EmployeeAttendance' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableEmployeeAttendance._20d9Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property _21d9() As String
            Get
                Try 
                    Return CType(Me(Me.tableEmployeeAttendance._21d9Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column '21d9' in table 'EmployeeAttendance' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableEmployeeAttendance._21d9Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property _22d9() As String
            Get
                Try 
                    Return CType(Me(Me.tableEmployeeAttendance._22d9Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column '22d9' in table 'EmployeeAttendance' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableEmployeeAttendance._22d9Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property _23d9() As String
            Get
                Try 
                    Return CType(Me(Me.tableEmployeeAttendance._23d9Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column '23d9' in table 'EmployeeAttendance' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableEmployeeAttendance._23d9Column) = value
            End Set
        End Property
        
    End Class
    
End Class
