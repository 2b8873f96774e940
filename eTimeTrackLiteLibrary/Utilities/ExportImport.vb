Namespace Utilities
    ''' <summary>
    ''' Builds the CSV lines of the employee and salary structure exports, in the column order the
    ''' export headers (and the imports reading them back) use. Commas and line breaks inside a
    ''' value become spaces, since the imports split each line on commas.
    ''' </summary>
    Public Class ExportImport

        ''' <summary>EmployeeCode, EmployeeName, DeviceCode ... VerificationType of one employee row.</summary>
        Public Shared Function FormatEmployeeRecord(ByVal dtEmployees As DataTable, ByVal intRowIndex As Integer, ByVal strDateFormat As String) As String
            Dim drEmployee As DataRow = dtEmployees.Rows(intRowIndex)
            Dim arrFields As New List(Of String)
            For Each strColumn As String In New String() {"EmployeeCode", "EmployeeName", "EmployeeCodeInDevice", "CompanySName", "DepartmentSName",
                    "SubDepartment", "Division", "Location", "Designation", "Grade", "Team", "CategorySName", "EmployementType", "Gender"}
                arrFields.Add(FormatValue(drEmployee(strColumn)))
            Next
            arrFields.Add(FormatDate(drEmployee("DOJ"), strDateFormat))
            arrFields.Add(FormatDate(drEmployee("DOC"), strDateFormat))
            arrFields.Add(FormatValue(drEmployee("EmployeeRFIDNumber")))
            arrFields.Add(FormatValue(drEmployee("ShiftRoaster")))
            arrFields.Add(FormatValue(drEmployee("EmployeesStatus")))
            arrFields.Add(FormatDate(drEmployee("DOR"), strDateFormat))
            arrFields.Add(FormatValue(drEmployee("DeviceExpiryRule")))
            arrFields.Add(FormatDate(drEmployee("DeviceExpiryStartDate"), strDateFormat))
            arrFields.Add(FormatDate(drEmployee("DeviceExpiryEndDate"), strDateFormat))
            arrFields.Add(GetVeriFicationTypeName(FormatValue(drEmployee("VerificationType"))))
            Return String.Join(",", arrFields)
        End Function

        ''' <summary>EmployeeCode, FatherName, MotherName ... LoginName of one employee row.</summary>
        Public Shared Function FormatEmployeeRecordOther(ByVal dtEmployees As DataTable, ByVal intRowIndex As Integer, ByVal strDateFormat As String) As String
            Dim drEmployee As DataRow = dtEmployees.Rows(intRowIndex)
            Dim arrFields As New List(Of String)
            For Each strColumn As String In New String() {"EmployeeCode", "FatherName", "MotherName", "ContactNo", "eMail"}
                arrFields.Add(FormatValue(drEmployee(strColumn)))
            Next
            arrFields.Add(FormatDate(drEmployee("DOB"), strDateFormat))
            For Each strColumn As String In New String() {"PlaceOfBirth", "Nomenee1", "Nomenee2", "ResidentialAddress", "PermanentAddress", "BloodGroup", "Remarks", "LoginName"}
                arrFields.Add(FormatValue(drEmployee(strColumn)))
            Next
            Return String.Join(",", arrFields)
        End Function

        ''' <summary>EmployeeCode, EffectiveDate, Basic ... OTPerHour, LOP of one salary structure row.</summary>
        Public Shared Function FormatEmployeeSalaryStructureRecord(ByVal dtSalaryStructures As DataTable, ByVal intRowIndex As Integer, ByVal strDateFormat As String) As String
            Dim drSalaryStructure As DataRow = dtSalaryStructures.Rows(intRowIndex)
            Dim arrFields As New List(Of String)
            arrFields.Add(FormatValue(drSalaryStructure("EmployeeCode")))
            arrFields.Add(FormatDate(drSalaryStructure("EffectiveDate"), strDateFormat))
            For Each strColumn As String In New String() {"Basic", "HRA", "DA", "Conveyance", "TDS", "PF", "PFEmployerContribution", "ESIC",
                    "ESICEmployerContribution", "PT", "OTPerHour", "LOP"}
                arrFields.Add(FormatValue(drSalaryStructure(strColumn)))
            Next
            Return String.Join(",", arrFields)
        End Function

        ''' <summary>The name of a verification type code, as the employee import reads it back.</summary>
        Public Shared Function GetVeriFicationTypeName(ByVal strVerificationType As String) As String
            Select Case strVerificationType
                Case "1"
                    Return "Finger"
                Case "2"
                    Return "User ID"
                Case "3"
                    Return "Password"
                Case "4"
                    Return "Card"
                Case "5"
                    Return "Finger or Password"
                Case "6"
                    Return "Finger or Card"
                Case "7"
                    Return "Card or Password"
                Case "8"
                    Return "User ID and Finger"
                Case "9"
                    Return "Finger and Password"
                Case "10"
                    Return "Card and Finger"
                Case "11"
                    Return "Card and Password"
                Case "12"
                    Return "Finger and Card and Password"
                Case "13"
                    Return "User ID and Finger and Password"
                Case "14"
                    Return "User ID and Finger or Card and Finger"
                Case "15"
                    Return "Face"
                Case "16"
                    Return "Face and Finger"
                Case "17"
                    Return "Face and Password"
                Case "18"
                    Return "Face and Card"
                Case "19"
                    Return "Face and Finger and Card"
                Case "20"
                    Return "Face and Finger and Password"
                Case "25"
                    Return "Palm"
                Case "26"
                    Return "Palm and Card"
                Case "27"
                    Return "Palm and Face"
                Case "28"
                    Return "Palm and Finger"
                Case "29"
                    Return "Palm and Finger and Face"
                Case "200"
                    Return "Other"
                Case "-1"
                    Return "Apply Group Mode"
                Case Else
                    Return "Finger or Face or Card or Password"
            End Select
        End Function

        Private Shared Function FormatValue(ByVal objValue As Object) As String
            If IsDBNull(objValue) OrElse objValue Is Nothing Then
                Return ""
            End If
            Return objValue.ToString().Replace(",", " ").Replace(vbCr, " ").Replace(vbLf, " ")
        End Function

        Private Shared Function FormatDate(ByVal objValue As Object, ByVal strDateFormat As String) As String
            If IsDBNull(objValue) OrElse objValue Is Nothing OrElse Not IsDate(objValue) Then
                Return FormatValue(objValue)
            End If
            Return CDate(objValue).ToString(strDateFormat)
        End Function

    End Class
End Namespace
