Imports System.IO
Imports System.Text.RegularExpressions
Imports MySqlConnector

''' <summary>
''' The connection to the application's database. Its settings are read from Settings.txt in the
''' application folder (written by SettingsManagement and by the start script), one Key=Value per
''' line. "Server" may carry a port after a comma, as SQL Server writes it ("127.0.0.1,3306").
''' </summary>
Public Class DatabaseConnection

#Region " Settings "

    Public Const SettingsFileName As String = "Settings.txt"

    ''' <summary>The URL of the request that last reached the library from a page.</summary>
    Public Shared Property CurrentURL As String = ""

    ''' <summary>Shared connection objects of the library; pages dispose them at login.</summary>
    Public Shared objOLEConnection As MySqlConnection
    Public Shared objOLEConnectionTrans As MySqlTransaction
    Public Shared objOleDBCommand As MySqlCommand

    Public Shared ReadOnly Property DBName As String
        Get
            Return ReadSettings("")("Database")
        End Get
    End Property

    ''' <summary>"123" marks a database of face devices.</summary>
    Public Shared ReadOnly Property DBTypeCode As String
        Get
            Return ReadSettings("")("DBTypeCode")
        End Get
    End Property

    ''' <summary>
    ''' Reads the settings file; an empty path means Settings.txt in the application folder.
    ''' Missing keys read as "".
    ''' </summary>
    Friend Shared Function ReadSettings(ByVal strSettingsFilePath As String) As Dictionary(Of String, String)
        Dim dictSettings As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        For Each strKey As String In {"Provider", "Server", "Database", "Authentication", "UserName", "Password", "DBTypeCode", "PortNumber", "ServiceName"}
            dictSettings(strKey) = ""
        Next
        If strSettingsFilePath = "" Then
            strSettingsFilePath = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, SettingsFileName)
        End If
        If File.Exists(strSettingsFilePath) Then
            For Each strLine As String In File.ReadAllLines(strSettingsFilePath)
                Dim nPos As Integer = strLine.IndexOf("="c)
                If nPos > 0 Then
                    dictSettings(strLine.Substring(0, nPos).Trim()) = strLine.Substring(nPos + 1).Trim()
                End If
            Next
        End If
        Return dictSettings
    End Function

    Friend Shared Sub WriteSettings(ByVal dictSettings As Dictionary(Of String, String), Optional ByVal strSettingsFilePath As String = "")
        If strSettingsFilePath = "" Then
            strSettingsFilePath = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, SettingsFileName)
        End If
        File.WriteAllLines(strSettingsFilePath, dictSettings.Select(Function(kv) kv.Key & "=" & kv.Value).ToArray())
    End Sub

    Private Shared Function BuildConnectionString(ByVal strServer As String, ByVal strDatabase As String, ByVal strUserName As String, ByVal strPassword As String) As String
        Dim objBuilder As New MySqlConnectionStringBuilder()
        Dim arrServer As String() = strServer.Split(","c)
        objBuilder.Server = arrServer(0).Trim()
        If arrServer.Length > 1 Then
            objBuilder.Port = CUInt(arrServer(1).Trim())
        End If
        objBuilder.Database = strDatabase
        objBuilder.UserID = strUserName
        objBuilder.Password = strPassword
        objBuilder.AllowUserVariables = True
        objBuilder.ConvertZeroDateTime = True
        objBuilder.CharacterSet = "utf8mb4"
        Return objBuilder.ConnectionString
    End Function

#End Region

#Region " Connection "

    ''' <summary>An open connection to the database the settings file names.</summary>
    Friend Shared Function GetConnection(Optional ByVal strSettingsFilePath As String = "") As MySqlConnection
        Dim dictSettings As Dictionary(Of String, String) = ReadSettings(strSettingsFilePath)
        If dictSettings("Provider") = "Oracle" Then
            Throw New InvalidOperationException("No Oracle client is installed; the Oracle database " & dictSettings("ServiceName") & " on " & dictSettings("Server") & " can't be reached.")
        End If
        Dim objConnection As New MySqlConnection(BuildConnectionString(dictSettings("Server"), dictSettings("Database"), dictSettings("UserName"), dictSettings("Password")))
        objConnection.Open()
        Return objConnection
    End Function

    ''' <summary>Tries a connection with the given details; returns "" or the reason it failed.</summary>
    Public Shared Function TestSqlDB(ByVal strProvider As String, ByVal strServer As String, ByVal strDatabase As String, ByVal strAuthentication As String, ByVal strUserName As String, ByVal strPassword As String) As String
        Try
            Using objConnection As New MySqlConnection(BuildConnectionString(strServer, strDatabase, strUserName, strPassword))
                objConnection.Open()
            End Using
            Return ""
        Catch ex As Exception
            Return ex.Message
        End Try
    End Function

    ''' <summary>
    ''' No Oracle client is installed with this library, so the attempt goes as far as the server's
    ''' listener (port 1521 when none is given) and returns the reason it stopped there.
    ''' </summary>
    Public Shared Function TestOracleDB(ByVal strServer As String, ByVal strUserName As String, ByVal strPassword As String, ByVal strPortNumber As String, ByVal strServiceName As String) As String
        Try
            Dim intPort As Integer = If(strPortNumber.Trim() = "", 1521, CInt(strPortNumber))
            Using objClient As New Net.Sockets.TcpClient()
                If Not objClient.ConnectAsync(strServer, intPort).Wait(10000) Then
                    Return "No answer from " & strServer & ":" & intPort & "."
                End If
            End Using
            Return "No Oracle client is installed to sign in to " & strServiceName & " on " & strServer & ":" & intPort & "."
        Catch ex As Exception
            Return ex.GetBaseException().Message
        End Try
    End Function

#End Region

#Region " Commands "

    ''' <summary>
    ''' Turns a condition written for the Access/SQL Server database into one MariaDB runs:
    ''' #yyyy-MM-dd HH:mm# dates become quoted literals.
    ''' </summary>
    Friend Shared Function ToSqlCondition(ByVal strCondition As String) As String
        If strCondition Is Nothing Then
            Return ""
        End If
        Return Regex.Replace(strCondition, "#([0-9][0-9:/\- .APMapm]*)#", Function(m) "'" & CDate(m.Groups(1).Value).ToString("yyyy-MM-dd HH:mm:ss") & "'")
    End Function

    ''' <summary>A list of ids ("1,4,7") made safe to put in an IN (...); an empty list matches nothing.</summary>
    Friend Shared Function ToIdList(ByVal strIdList As String) As String
        Dim arrIds As String() = strIdList.Split({","c}, StringSplitOptions.RemoveEmptyEntries).Select(Function(strId) CLng(strId.Trim()).ToString()).ToArray()
        Return If(arrIds.Length = 0, "NULL", String.Join(",", arrIds))
    End Function

    Private Shared Function CreateCommand(ByVal objConnection As MySqlConnection, ByVal strSql As String, ByVal arrParameters As Object()) As MySqlCommand
        Dim objCommand As New MySqlCommand(strSql, objConnection)
        For nIndex As Integer = 0 To arrParameters.Length - 1 Step 2
            Dim objValue As Object = arrParameters(nIndex + 1)
            If TypeOf objValue Is Boolean Then
                ' Flags are stored as the database has always kept them: -1 true, 0 false.
                objValue = If(CBool(objValue), -1, 0)
            End If
            objCommand.Parameters.AddWithValue(CStr(arrParameters(nIndex)), If(objValue, DBNull.Value))
        Next
        Return objCommand
    End Function

    ''' <summary>Runs a query; parameters come as name, value pairs ("@Id", 3, ...).</summary>
    Friend Shared Function GetDataTable(ByVal strSql As String, ByVal ParamArray arrParameters As Object()) As DataTable
        Using objConnection As MySqlConnection = GetConnection()
            Return GetDataTable(objConnection, strSql, arrParameters)
        End Using
    End Function

    Friend Shared Function GetDataTable(ByVal objConnection As MySqlConnection, ByVal strSql As String, ByVal ParamArray arrParameters As Object()) As DataTable
        Dim dtResult As New DataTable
        Using objAdapter As New MySqlDataAdapter(CreateCommand(objConnection, strSql, arrParameters))
            objAdapter.Fill(dtResult)
        End Using
        Return dtResult
    End Function

    Friend Shared Function ExecuteNonQuery(ByVal strSql As String, ByVal ParamArray arrParameters As Object()) As Integer
        Using objConnection As MySqlConnection = GetConnection()
            Return CreateCommand(objConnection, strSql, arrParameters).ExecuteNonQuery()
        End Using
    End Function

    Friend Shared Function ExecuteNonQuery(ByVal objConnection As MySqlConnection, ByVal strSql As String, ByVal ParamArray arrParameters As Object()) As Integer
        Return CreateCommand(objConnection, strSql, arrParameters).ExecuteNonQuery()
    End Function

    ''' <summary>Runs an INSERT and returns the id the database gave the new row.</summary>
    Friend Shared Function ExecuteInsert(ByVal strSql As String, ByVal ParamArray arrParameters As Object()) As Integer
        Using objConnection As MySqlConnection = GetConnection()
            Dim objCommand As MySqlCommand = CreateCommand(objConnection, strSql, arrParameters)
            objCommand.ExecuteNonQuery()
            Return CInt(objCommand.LastInsertedId)
        End Using
    End Function

    Friend Shared Function ExecuteScalar(ByVal strSql As String, ByVal ParamArray arrParameters As Object()) As Object
        Using objConnection As MySqlConnection = GetConnection()
            Return CreateCommand(objConnection, strSql, arrParameters).ExecuteScalar()
        End Using
    End Function

#End Region

#Region " Data classes "

    ''' <summary>
    ''' The columns of a table that a data class holds: those with a property of the same name, or
    ''' of the name dictPropertyOfColumn gives the column.
    ''' </summary>
    Friend Shared Function StoredColumns(ByVal strTable As String, ByVal typData As Type, ByVal dictPropertyOfColumn As Dictionary(Of String, String)) As String()
        Dim arrColumns As New List(Of String)
        For Each dcColumn As DataColumn In GetDataTable("SELECT * FROM " & strTable & " LIMIT 0").Columns
            If typData.GetProperty(PropertyOfColumn(dcColumn.ColumnName, dictPropertyOfColumn)) IsNot Nothing Then
                arrColumns.Add(dcColumn.ColumnName)
            End If
        Next
        Return arrColumns.ToArray()
    End Function

    Private Shared Function PropertyOfColumn(ByVal strColumn As String, ByVal dictPropertyOfColumn As Dictionary(Of String, String)) As String
        If dictPropertyOfColumn IsNot Nothing AndAlso dictPropertyOfColumn.ContainsKey(strColumn) Then
            Return dictPropertyOfColumn(strColumn)
        End If
        Return strColumn
    End Function

    ''' <summary>Copies a row into a data class: each column into its property; NULLs leave the default.</summary>
    Friend Shared Sub LoadObject(ByVal drSource As DataRow, ByVal objTarget As Object, ByVal dictPropertyOfColumn As Dictionary(Of String, String))
        For Each dcColumn As DataColumn In drSource.Table.Columns
            Dim piProperty As Reflection.PropertyInfo = objTarget.GetType().GetProperty(PropertyOfColumn(dcColumn.ColumnName, dictPropertyOfColumn))
            If piProperty Is Nothing OrElse IsDBNull(drSource(dcColumn)) Then
                Continue For
            End If
            Dim objValue As Object = drSource(dcColumn)
            If piProperty.PropertyType Is GetType(Boolean) Then
                objValue = CInt(objValue) <> 0
            ElseIf Not piProperty.PropertyType.IsInstanceOfType(objValue) Then
                objValue = Convert.ChangeType(objValue, piProperty.PropertyType)
            End If
            piProperty.SetValue(objTarget, objValue, Nothing)
        Next
    End Sub

    ''' <summary>The parameters (@Column, value) of a data class's columns; an unset date is NULL.</summary>
    Friend Shared Function ObjectParameters(ByVal objSource As Object, ByVal arrColumns As String(), ByVal dictPropertyOfColumn As Dictionary(Of String, String)) As Object()
        Dim arrParameters As New List(Of Object)
        For Each strColumn As String In arrColumns
            Dim objValue As Object = objSource.GetType().GetProperty(PropertyOfColumn(strColumn, dictPropertyOfColumn)).GetValue(objSource, Nothing)
            If TypeOf objValue Is Date AndAlso CDate(objValue) = Date.MinValue Then
                objValue = Nothing
            End If
            arrParameters.Add("@" & strColumn)
            arrParameters.Add(objValue)
        Next
        Return arrParameters.ToArray()
    End Function

#End Region

End Class
