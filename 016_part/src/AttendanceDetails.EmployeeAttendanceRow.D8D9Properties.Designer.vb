Partial Public Class AttendanceDetails
    Inherits Global.System.Data.DataSet
    
    Partial Public Class EmployeeAttendanceRow
        Inherits Global.System.Data.DataRow
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property _8d8() As String
            Get
                Try 
                    Return CType(Me(Me.tableEmployeeAttendance._8d8Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column '8d8' in table 'EmployeeAttendance' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableEmployeeAttendance._8d8Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property _9d8() As String
            Get
                Try 
                    Return CType(Me(Me.tableEmployeeAttendance._9d8Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column '9d8' in table 'EmployeeAttendance' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableEmployeeAttendance._9d8Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property _10d8() As String
            Get
                Try 
                    Return CType(Me(Me.tableEmployeeAttendance._10d8Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column '10d8' in table 'EmployeeAttendance' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableEmployeeAttendance._10d8Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property _11d8() As String
            Get
                Try 
                    Return CType(Me(Me.tableEmployeeAttendance._11d8Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column '11d8' in table 'EmployeeAttendance' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableEmployeeAttendance._11d8Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property _12d8() As String
            Get
                Try 
                    Return CType(Me(Me.tableEmployeeAttendance._12d8Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column '12d8' in table 'EmployeeAttendance' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableEmployeeAttendance._12d8Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property _13d8() As String
            Get
                Try 
                    Return CType(Me(Me.tableEmployeeAttendance._13d8Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column '13d8' in table 'EmployeeAttendance' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableEmployeeAttendance._13d8Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property _14d8() As String
            Get
                Try 
                    Return CType(Me(Me.tableEmployeeAttendance._14d8Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column '14d8' in table 'EmployeeAttendance' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableEmployeeAttendance._14d8Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property _15d8() As String
            Get
                Try 
                    Return CType(Me(Me.tableEmployeeAttendance._15d8Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column '15d8' in table 'EmployeeAttendance' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableEmployeeAttendance._15d8Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property _16d8() As String
            Get
                Try 
                    Return CType(Me(Me.tableEmployeeAttendance._16d8Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column '16d8' in table 'EmployeeAttendance' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableEmployeeAttendance._16d8Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property _17d8() As String
            Get
                Try 
                    Return CType(Me(Me.tableEmployeeAttendance._17d8Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column '17d8' in table 'EmployeeAttendance' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableEmployeeAttendance._17d8Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property _18d8() As String
            Get
                Try 
                    Return CType(Me(Me.tableEmployeeAttendance._18d8Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column '18d8' in table 'EmployeeAttendance' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableEmployeeAttendance._18d8Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property _19d8() As String
            Get
                Try 
                    Return CType(Me(Me.tableEmployeeAttendance._19d8Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column '19d8' in table 'EmployeeAttendance' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableEmployeeAttendance._19d8Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property _20d8() As String
            Get
                Try 
                    Return CType(Me(Me.tableEmployeeAttendance._20d8Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column '20d8' in table 'EmployeeAttendance' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableEmployeeAttendance._20d8Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property _21d8() As String
            Get
                Try 
                    Return CType(Me(Me.tableEmployeeAttendance._21d8Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column '21d8' in table 'EmployeeAttendance' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableEmployeeAttendance._21d8Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property _22d8() As String
            Get
                Try 
                    Return CType(Me(Me.tableEmployeeAttendance._22d8Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column '22d8' in table 'EmployeeAttendance' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableEmployeeAttendance._22d8Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property _23d8() As String
            Get
                Try 
                    Return CType(Me(Me.tableEmployeeAttendance._23d8Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column '23d8' in table 'EmployeeAttendance' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableEmployeeAttendance._23d8Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property _24d8() As String
            Get
                Try 
                    Return CType(Me(Me.tableEmployeeAttendance._24d8Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column '24d8' in table 'EmployeeAttendance' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableEmployeeAttendance._24d8Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property _25d8() As String
            Get
                Try 
                    Return CType(Me(Me.tableEmployeeAttendance._25d8Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column '25d8' in table 'EmployeeAttendance' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableEmployeeAttendance._25d8Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property _26d8() As String
            Get
                Try 
                    Return CType(Me(Me.tableEmployeeAttendance._26d8Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column '26d8' in table 'EmployeeAttendance' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableEmployeeAttendance._26d8Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property _27d8() As String
            Get
                Try 
                    Return CType(Me(Me.tableEmployeeAttendance._27d8Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column '27d8' in table 'EmployeeAttendance' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableEmployeeAttendance._27d8Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property _28d8() As String
            Get
                Try 
                    Return CType(Me(Me.tableEmployeeAttendance._28d8Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column '28d8' in table 'EmployeeAttendance' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableEmployeeAttendance._28d8Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property _29d8() As String
            Get
                Try 
                    Return CType(Me(Me.tableEmployeeAttendance._29d8Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column '29d8' in table 'EmployeeAttendance' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableEmployeeAttendance._29d8Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property _30d8() As String
            Get
                Try 
                    Return CType(Me(Me.tableEmployeeAttendance._30d8Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column '30d8' in table 'EmployeeAttendance' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableEmployeeAttendance._30d8Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property _31d8() As String
            Get
                Try 
                    Return CType(Me(Me.tableEmployeeAttendance._31d8Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column '31d8' in table 'EmployeeAttendance' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableEmployeeAttendance._31d8Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property _1d9() As String
            Get
                Try 
                    Return CType(Me(Me.tableEmployeeAttendance._1d9Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column '1d9' in table 'EmployeeAttendance' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableEmployeeAttendance._1d9Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property _2d9() As String
            Get
                Try 
                    Return CType(Me(Me.tableEmployeeAttendance._2d9Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column '2d9' in table 'EmployeeAttendance' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableEmployeeAttendance._2d9Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property _3d9() As String
            Get
                Try 
                    Return CType(Me(Me.tableEmployeeAttendance._3d9Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column '3d9' in table 'EmployeeAttendance' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableEmployeeAttendance._3d9Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property _4d9() As String
            Get
                Try 
                    Return CType(Me(Me.tableEmployeeAttendance._4d9Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column '4d9' in table 'EmployeeAttendance' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableEmployeeAttendance._4d9Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property _5d9() As String
            Get
                Try 
                    Return CType(Me(Me.tableEmployeeAttendance._5d9Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column '5d9' in table 'EmployeeAttendance' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableEmployeeAttendance._5d9Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property _6d9() As String
            Get
                Try 
                    Return CType(Me(Me.tableEmployeeAttendance._6d9Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column '6d9' in table 'EmployeeAttendance' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableEmployeeAttendance._6d9Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property _7d9() As String
            Get
                Try 
                    Return CType(Me(Me.tableEmployeeAttendance._7d9Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column '7d9' in table 'EmployeeAttendance' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableEmployeeAttendance._7d9Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property _8d9() As String
            Get
                Try 
                    Return CType(Me(Me.tableEmployeeAttendance._8d9Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column '8d9' in table 'EmployeeAttendance' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableEmployeeAttendance._8d9Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property _9d9() As String
            Get
                Try 
                    Return CType(Me(Me.tableEmployeeAttendance._9d9Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column '9d9' in table 'EmployeeAttendance' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableEmployeeAttendance._9d9Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property _10d9() As String
            Get
                Try 
                    Return CType(Me(Me.tableEmployeeAttendance._10d9Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column '10d9' in table 'EmployeeAttendance' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableEmployeeAttendance._10d9Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property _11d9() As String
            Get
                Try 
                    Return CType(Me(Me.tableEmployeeAttendance._11d9Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column '11d9' in table 'EmployeeAttendance' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableEmployeeAttendance._11d9Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property _12d9() As String
            Get
                Try 
                    Return CType(Me(Me.tableEmployeeAttendance._12d9Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column '12d9' in table 'EmployeeAttendance' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableEmployeeAttendance._12d9Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property _13d9() As String
            Get
                Try 
                    Return CType(Me(Me.tableEmployeeAttendance._13d9Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column '13d9' in table 'EmployeeAttendance' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableEmployeeAttendance._13d9Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property _14d9() As String
            Get
                Try 
                    Return CType(Me(Me.tableEmployeeAttendance._14d9Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column '14d9' in table 'EmployeeAttendance' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableEmployeeAttendance._14d9Column) = value
            End Set
        End Property
        
    End Class
    
End Class
