' Runs the application's background device-sync loop and its error hooks. Application_Start adds
' cache entries whose expiry queues CacheItemRemovedCallback on a pool thread. While the
' "eTimeWebService1" entry stays cached, that loop mirrors recent punches to a parallel database
' and then calls ProcessDeviceLogs, which drains the pending device transaction, user, photo and
' MUAI dumps before running the timed FTP/WebDAV log export and the absentee SMS job. Shared
' fields hold settings that the loaders reload on every pass, so those loads must run before the
' steps that read them. Each dump row is checked with CheckDeviceExists and deleted once handled
' or rejected; rows whose handler returns False stay for the next pass. A separate ProcessSFTPData
' path imports employee CSV files fetched over SFTP.
Imports System.Web
Imports System.Web.Caching
Imports System.IO
Imports WinSCP
Imports eTimeTrackLiteLibrary.Data.Common
Imports System.Text
Imports eTimeTrackLiteLibrary.Data.Admin
Imports eTimeTrackLiteLibrary.Data.Master
Imports eTimeTrackLiteLibrary.Utilities
Imports eTimeTrackLiteLibrary.Manage
Imports Newtonsoft.Json
Imports eTimeTrackLiteLibrary.Data

Namespace ASP
''' <summary>
''' The fields are Shared because ASP.NET can create several instances of this class, and the
''' background loop and every instance must read the same settings objects and verify-mode
''' dictionary.
''' </summary>
Public Class global_asax
    Inherits System.Web.HttpApplication

    ''' <summary>
    ''' Key of the entry that RegisterCacheEntry adds with a ten-second sliding expiry; nothing else
    ''' in this class uses the constant.
    ''' </summary>
    Const torraNiaCacheItemKey As String = "torraNiaCacheItem"
    ''' <summary>
    ''' Parallel-database export settings, replaced on each pass by GetParallelDatabaseExportDetails
    ''' and read by the mirror step, AddMonthwiseDeviceLogs and AddAttendancePhoto. It stays Nothing
    ''' until the first load succeeds, and a read made before then throws and is caught by the
    ''' surrounding Try.
    ''' </summary>
    Private Shared oParallelDatabaseDetails As ParallelDatabaseDetails
    Private Shared timer As System.Timers.Timer
    Private Shared timer1 As System.Timers.Timer
    ''' <summary>
    ''' FTP/WebDAV export settings, reloaded by GetFTPFormatSettings on each pass.
    ''' UploadAttLogsFileOnFTPServer may set its Port to 443 in place, and that value lasts until
    ''' the next reload.
    ''' </summary>
    Private Shared oFTPFormatSettings As FormatSettings
    ''' <summary>
    ''' Absentee SMS settings, reloaded by GetSMSDetails and read only by the SMS step of
    ''' ProcessDeviceLogs.
    ''' </summary>
    Private Shared oSMSAlertDetails As SMSDetails
    ''' <summary>
    ''' Error text from whichever of the three settings loaders ran last; each load overwrites it,
    ''' and nothing in this class reads it back.
    ''' </summary>
    Private Shared ErrorMessage As String = ""
    ''' <summary>
    ''' Maps verify-mode codes, held as strings such as "15", to display names. LoadVerificationMode
    ''' swaps in a new dictionary on each pass, and a lookup with a code it lacks throws
    ''' KeyNotFoundException.
    ''' </summary>
    Private Shared dictVerifyMode As New Dictionary(Of String, String)
    ''' <summary>
    ''' Removal callback for the "eTimeWebService" entry. It wraps CacheItemRemovedCallback in
    ''' ThreadPool.QueueUserWorkItem, so the cache's removal thread returns at once instead of
    ''' running the endless loop itself.
    ''' </summary>
    Private Shared OnCacheRemove As CacheItemRemovedCallback = Nothing

    Public Sub Application_Start(ByVal sender As Object, ByVal e As EventArgs)
        writetoLogs("Application_Start")

        ' The first request's URL is kept in Application state because the background loop has no
        ' request of its own; every ServiceManagement call below passes
        ' Application("GlobalPageRequestURL") as its page argument.
        Application("GlobalPageRequestURL") = HttpContext.Current.Request.Url.ToString()
        ServiceManagement.CurrentPageURL = HttpContext.Current.Request.Url.ToString()

        ' The "eTimeWebService" entry expires at once, and its removal starts the loop. (Mono's
        ' cache timer, set in whole milliseconds, can wake a fraction early for a one-second entry
        ' and then stops for good.)
        RegisterCacheEntry(0)

    End Sub

    Public Sub Application_End(ByVal sender As Object, ByVal e As EventArgs)
        ' Application.Clear empties Application state, including the stored request URL; the
        ' Shared fields keep their values.
        Application.Clear()
    End Sub


    ''' <summary>
    ''' Adds three cache entries and returns True in every case, including when an exception is
    ''' caught; the caller does not use the result. The seconds argument sets the absolute expiry of
    ''' "eTimeWebService" and is also the value stored under both eTimeWebService keys, so
    ''' RegisterCacheEntry(0) makes the first entry expire straight away.
    ''' </summary>
    Private Function RegisterCacheEntry(ByVal seconds As Integer) As Boolean
        Try
            writetoLogs("RegisterCacheEntry")

            ' Cache.Add leaves an existing entry with this key in place. This entry has no
            ' absolute expiry and a ten-second sliding one, so it is dropped after ten seconds
            ' without a read, and that removal also queues CacheItemRemovedCallback on a pool
            ' thread.
            HttpContext.Current.Cache.Add(torraNiaCacheItemKey, "torraNiaService", Nothing, DateTime.MaxValue, TimeSpan.FromSeconds(10), CacheItemPriority.Normal, New CacheItemRemovedCallback(Sub(k, v, r) System.Threading.ThreadPool.QueueUserWorkItem(Sub(o) CacheItemRemovedCallback(k, v, r))))
            ' OnCacheRemove must be assigned before the Insert below, which passes it. If it were
            ' still Nothing there, "eTimeWebService" would expire without a callback and the loop
            ' would not start from that entry.
            OnCacheRemove = New CacheItemRemovedCallback(Sub(k, v, r) System.Threading.ThreadPool.QueueUserWorkItem(Sub(o) CacheItemRemovedCallback(k, v, r)))

            'The item is put in cache with a expiration time that depends
            'of the number of seconds passed in and it will call
            'CacheItemRemovedCallback method when removed
            writetoLogs("eTimeWebService")
            ' Absolute expiry after the given seconds, with NotRemovable priority. The item is
            ' therefore not scavenged under memory pressure and leaves only by timing out. The
            ' timeout starts CacheItemRemovedCallback on a pool thread, which has no HttpContext,
            ' so the loop doesn't hold the cache while it runs.
            HttpRuntime.Cache.Insert("eTimeWebService", seconds, Nothing, DateTime.Now.AddSeconds(seconds), Cache.NoSlidingExpiration, CacheItemPriority.NotRemovable, OnCacheRemove)
            writetoLogs("eTimeWebService1")
            ' "eTimeWebService1" is the run flag that the loop tests at the top of every pass: it
            ' has no expiry, NotRemovable priority and no callback. Removing it from the cache
            ' ends the loop once the pass that is running finishes.
            HttpRuntime.Cache.Insert("eTimeWebService1", seconds, Nothing, DateTime.MaxValue, Cache.NoSlidingExpiration, CacheItemPriority.NotRemovable, Nothing)
        Catch ex As Exception
            ' Failures are written to the log only when logging is switched on, and the method
            ' still returns True.
            writetoLogs(ex.Message)
        End Try
        Return (True)
    End Function

    ''' <summary>
    ''' Background loop. It never returns while "eTimeWebService1" is in the cache, and it holds its
    ''' pool thread for the whole life of the application. Each pass mirrors the punches of the
    ''' last 31 days to the parallel database, then runs ProcessDeviceLogs, then waits one second;
    ''' ProcessDeviceLogs adds five more.
    ''' </summary>
    Public Sub CacheItemRemovedCallback(ByVal key As String, ByVal value As Object, ByVal reason As CacheItemRemovedReason)
        'Here the business part, we are going to launch the Parallel Database Data Download batch process
        writetoLogs("CacheItemRemovedCallback")
        ' Passes are spaced by the one-second sleep at the end of this loop, the five-second sleep
        ' at the end of ProcessDeviceLogs, and the time the work itself takes.
        While True
            ' HttpRuntime.Cache is used rather than HttpContext.Current.Cache because this code
            ' runs on a pool thread, where HttpContext.Current is Nothing.
            If System.Web.HttpRuntime.Cache("eTimeWebService1") Is Nothing Then
                Exit While

            End If
            writetoLogs("ParalellDBServiceCallback1")
            Dim strServiceSettingsFilePath As String = ""

            Try
                Dim strWebFolderPath As String = ""
                ' Settings.txt must sit directly in the application base directory. When it is
                ' absent, strWebFolderPath stays empty, and that empty path is what the settings
                ' loader and GetDeviceLogListForParallelDB receive.
                Dim objDeviceInfoDirectory As New DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory & "")
                Dim arrFilesInWebFolder() As FileInfo

                arrFilesInWebFolder = objDeviceInfoDirectory.GetFiles("*.txt")

                For Each objFile As FileInfo In arrFilesInWebFolder
                    If objFile.Name = "Settings.txt" Then
                        strWebFolderPath = objFile.FullName
                    End If
                Next

                writetoLogs("ParalellDBServiceCallback2")
                Dim ParallelDBLogsDs As New DataSet
                Dim service As New ErrorObj
                ' Reloads the shared parallel-database settings. If the load throws, the previous
                ' settings stay; on the very first pass they are still Nothing, the
                ' IsParallelDatabaseDowload test below throws, and the outer Catch moves straight
                ' on to ProcessDeviceLogs.
                GetParallelDatabaseExportDetails(strWebFolderPath)
                writetoLogs("ParalellDBServiceCallback3")
                ' Mirroring runs only when IsParallelDatabaseDowload is non-zero.
                If oParallelDatabaseDetails.IsParallelDatabaseDowload <> 0 Then

                    ' Fills ParallelDBLogsDs with device logs from 31 days before now up to now;
                    ' the window moves with the clock on each pass.
                    ServiceManagement.GetDeviceLogListForParallelDB(strWebFolderPath, Application("GlobalPageRequestURL"), ParallelDBLogsDs, Now.AddDays(-31), Now, service)
                    Try
                        ' Tables(0) must exist, and an empty result skips the row loop. An
                        ' exception in per-row code outside the inner Try blocks, such as a
                        ' non-numeric DeviceId or a LogDate that is not a date, is caught here and
                        ' ends the mirror step for every remaining row of this pass.
                        If ParallelDBLogsDs.Tables(0).Rows.Count > 0 Then
                            Dim cnt As Integer


                            For cnt = 0 To ParallelDBLogsDs.Tables(0).Rows.Count - 1
                                Dim dvdevices As New DeviceLogs
                                Dim objerr As New ErrorObj

                                Dim Showlogdate As String = ""
                                ' LogDate and DownloadDate are rewritten as 24-hour "yyyy-MM-dd
                                ' HH:mm:ss" strings before they are handed to the upload.
                                Showlogdate = CType(ParallelDBLogsDs.Tables(0).Rows(cnt).Item("LogDate"), Date).ToString("yyyy-MM-dd HH:mm:ss")
                                ' DeviceId is converted through its text, so a column holding
                                ' digits as a string is read just as well as a numeric column.
                                dvdevices.DeviceId = CType(ParallelDBLogsDs.Tables(0).Rows(cnt).Item("DeviceId").ToString, Integer)

                                dvdevices.DeviceSName = ParallelDBLogsDs.Tables(0).Rows(cnt).Item("DeviceSName").ToString

                                dvdevices.DeviceSerialNumber = ParallelDBLogsDs.Tables(0).Rows(cnt).Item("SerialNumber").ToString
                                dvdevices.DownloadDate = Convert.ToDateTime(ParallelDBLogsDs.Tables(0).Rows(cnt).Item("DownloadDate")).ToString("yyyy-MM-dd HH:mm:ss")
                                dvdevices.DeviceEmpCode = ParallelDBLogsDs.Tables(0).Rows(cnt).Item("UserId").ToString

                                dvdevices.EmployeeCode = ParallelDBLogsDs.Tables(0).Rows(cnt).Item("EmployeeCode").ToString

                                dvdevices.LogDateInString = Showlogdate
                                dvdevices.WorkCode = ParallelDBLogsDs.Tables(0).Rows(cnt).Item("WorkCode").ToString
                                Try
                                    ' C5 holds the verify mode. If it is not an integer, the row
                                    ' keeps the DeviceLogs default. If it parses but the
                                    ' dictionary lacks that code, VerifyMode is set and
                                    ' VerifyModeName stays unset.
                                    dvdevices.VerifyMode = CType(ParallelDBLogsDs.Tables(0).Rows(cnt).Item("C5").ToString, Integer)
                                    dvdevices.VerifyModeName = dictVerifyMode(dvdevices.VerifyMode.ToString)
                                Catch ex As Exception

                                End Try

                                Try

                                    ' C4 holds the punch direction id. When it is not an integer,
                                    ' the Direction text decides instead: exactly "in" gives 0,
                                    ' and any other value, empty included, gives 1.
                                    dvdevices.PunchDirectionId = CType(ParallelDBLogsDs.Tables(0).Rows(cnt).Item("C4").ToString, Integer)

                                Catch ex As Exception
                                    If ParallelDBLogsDs.Tables(0).Rows(cnt).Item("Direction").ToString = "in" Then
                                        dvdevices.PunchDirectionId = 0
                                    Else
                                        dvdevices.PunchDirectionId = 1
                                    End If

                                End Try

                                ' C1 is copied into DeviceDirection as text, without any check.
                                dvdevices.DeviceDirection = CType(ParallelDBLogsDs.Tables(0).Rows(cnt).Item("C1").ToString, String)


                                Try
                                    Dim strTableName As String
                                    Dim strDeviceLogId As String
                                    Dim strFileName As String
                                    ' TableName, DeviceLogId and FileName identify the source row
                                    ' of the punch. Any failure from here to the end of the row,
                                    ' including a missing column, is swallowed for this row only,
                                    ' and the loop goes on to the next one.
                                    strTableName = ParallelDBLogsDs.Tables(0).Rows(cnt).Item("TableName").ToString
                                    strDeviceLogId = ParallelDBLogsDs.Tables(0).Rows(cnt).Item("DeviceLogId").ToString
                                    strFileName = ParallelDBLogsDs.Tables(0).Rows(cnt).Item("FileName").ToString
                                    objerr = New ErrorObj
                                    Dim Photo As Byte() = Nothing


                                    ' Photo is left as Nothing unless GetDeviceLogPhotoById fills
                                    ' it with the stored image bytes for this log row.
                                    DeviceManagement.GetDeviceLogPhotoById(Photo, strTableName, strDeviceLogId, objerr, "0", "0")
                                    Dim filename11 As String = "" 'Save logs and insert image and update link

                                    ' With AttPhoto set (neither empty nor a single space), a row
                                    ' without a photo is skipped and is not marked. With AttPhoto
                                    ' blank, every row is uploaded, with or without a photo.
                                    If oParallelDatabaseDetails.AttPhoto <> "" And oParallelDatabaseDetails.AttPhoto <> " " Then
                                        If Not Photo Is Nothing Then

                                            Dim FnameValue As String = ""
                                            DeviceManagement.UploadAttPhotoToParallelDatabase(dvdevices, Photo, oParallelDatabaseDetails, FnameValue)
                                            ' An empty FnameValue after the upload is the
                                            ' condition for marking the source row through
                                            ' UpdateDeviceLogC6.
                                            If FnameValue = "" Then
                                                ServiceManagement.UpdateDeviceLogC6(strWebFolderPath, Application("GlobalPageRequestURL"), strDeviceLogId, strTableName)
                                            End If

                                        End If

                                    Else
                                        Dim FnameValue As String = ""
                                        DeviceManagement.UploadAttPhotoToParallelDatabase(dvdevices, Photo, oParallelDatabaseDetails, FnameValue)
                                        If FnameValue = "" Then
                                            ServiceManagement.UpdateDeviceLogC6(strWebFolderPath, Application("GlobalPageRequestURL"), strDeviceLogId, strTableName)
                                        End If
                                    End If


                                Catch ex As Exception

                                End Try

                            Next
                        End If


                    Catch ex As Exception
                    End Try

                End If

            Catch ex As Exception
            End Try

            Try
                Dim strPath As String = System.AppDomain.CurrentDomain.BaseDirectory
                ' Substring(1, LastIndexOf("/")) needs a "/" in the base directory path. With
                ' none, LastIndexOf gives -1, Substring throws, and the Catch below skips
                ' ProcessDeviceLogs for this pass.
                strPath = strPath.Substring(1, strPath.LastIndexOf("/"))
                ' ProcessDeviceLogs receives the base directory itself and looks up Settings.txt
                ' inside it on its own.
                strServiceSettingsFilePath = AppDomain.CurrentDomain.BaseDirectory & ""

                writetoLogs("ProcessDeviceLogs")
                ProcessDeviceLogs(strServiceSettingsFilePath)


            Catch ex As Exception
            End Try
            System.Threading.Thread.Sleep(1000)
        End While

    End Sub

    ''' <summary>
    ''' Builds a fresh dictionary and assigns it to the shared field before filling it, so a lookup
    ''' made elsewhere between these two steps finds it empty. It has no Try, so a failure from
    ''' GetVerificationMode goes up to the caller.
    ''' </summary>
    Private Sub LoadVerificationMode(ByVal sSource As String)
        dictVerifyMode = New Dictionary(Of String, String)

        ServiceManagement.GetVerificationMode(dictVerifyMode, sSource, Application("GlobalPageRequestURL").ToString())
    End Sub

    'To maintain Logs in Text file
    Public Sub writetoLogs(ByVal txt As String)
        ' Logging is switched on only by the presence of WriteLogs.txt in the base directory;
        ' without that file every call returns at once. Entries are appended to Logs.txt in the
        ' same folder.
        If File.Exists(System.AppDomain.CurrentDomain.BaseDirectory & "\WriteLogs.txt") = False Then
            Exit Sub
        End If

        Try
            Dim strPath As String = System.AppDomain.CurrentDomain.BaseDirectory & "\Logs.txt"
            ' File.AppendText creates Logs.txt when needed. Any I/O failure, for example the file
            ' being held by another writer, drops that one entry silently.
            Dim writer As StreamWriter = File.AppendText(strPath)
            ' hh is a 12-hour field and the pattern has no AM/PM marker, so 01:00 and 13:00 are
            ' written alike.
            writer.WriteLine(Now.ToString("dd-MMM-yyyy hh:mm:ss") & " : " & txt)
            writer.Close()
        Catch ex As Exception
        End Try
    End Sub

    '''
    ''' This method was added to process the pending device logs data to live DB
    '''
    Public Sub ProcessDeviceLogs(ByVal strWebFolderPath As Object)
        Dim strDeviceInfoSubDirectoryPath As String
        Dim strErrorFilesPath As String = strWebFolderPath.ToString & "\ErrorFiles"
        Dim objErrorObj As New ErrorObj
        Dim arrFilesInWebFolder() As IO.FileInfo
        strDeviceInfoSubDirectoryPath = ""
        Dim objDeviceInfoDirectory As IO.DirectoryInfo
        Dim ServiceSettingsFilePath As String = ""
        ' strWebFolderPath arrives as an Object and is converted to a path string by late binding;
        ' the loop passes the application base directory.
        objDeviceInfoDirectory = New IO.DirectoryInfo(strWebFolderPath)
        arrFilesInWebFolder = objDeviceInfoDirectory.GetFiles("*.txt")
        ' ServiceSettingsFilePath becomes the full path of Settings.txt, or stays empty when the
        ' folder has none. It is the sSource argument of every service call below.
        For Each objFile As IO.FileInfo In arrFilesInWebFolder
            If objFile.Name = "Settings.txt" Then
                ServiceSettingsFilePath = objFile.FullName
            End If
        Next
        If objDeviceInfoDirectory.Exists Then
            ' The DeviceInfo subfolder path is looked up as well; when the folder does not exist
            ' the path stays empty.
            For Each objSubDir As IO.DirectoryInfo In objDeviceInfoDirectory.GetDirectories
                If objSubDir.Name = "DeviceInfo" Then
                    strDeviceInfoSubDirectoryPath = objSubDir.FullName
                End If
            Next
        End If
        ' These four loads must run before the sections below. AddMonthwiseDeviceLogs and
        ' AddAttendancePhoto read the parallel-database settings, the MUAI section reads
        ' dictVerifyMode, and the FTP and SMS steps read their own objects. A failed settings load
        ' leaves the previous object in place. LoadVerificationMode has no Try of its own, so an
        ' exception from it ends this whole call.
        GetParallelDatabaseExportDetails(ServiceSettingsFilePath)
        GetFTPFormatSettings(ServiceSettingsFilePath)
        GetSMSDetails(ServiceSettingsFilePath)
        LoadVerificationMode(ServiceSettingsFilePath)
        objErrorObj = New ErrorObj
        writetoLogs("TransactionsDUMP")
        ' Drains the device transaction dump. An exception not caught per row, such as a file name
        ' with fewer than three "_" parts, ends the section for all remaining rows; those rows are
        ' picked up again on the next pass.
        Try
            Dim DeviceTransactionsDs As New DataSet
            ServiceManagement.GetDeviceTransactionDump(DeviceTransactionsDs, ServiceSettingsFilePath, Application("GlobalPageRequestURL").ToString)
            Dim tablecount As Integer = 0
            For tablecount = 0 To DeviceTransactionsDs.Tables(0).Rows.Count - 1
                ' DeviceTransactionName and DeviceTransactionData must be strings; a DBNull value
                ' throws and ends the section.
                Dim strFileName As String = CType(DeviceTransactionsDs.Tables(0).Rows(tablecount).Item("DeviceTransactionName"), String)
                Dim strData As String = CType(DeviceTransactionsDs.Tables(0).Rows(tablecount).Item("DeviceTransactionData"), String)
                ' Each Replace turns pairs of tabs into one, so a run of n tabs becomes ceil(n/2)
                ' tabs. Five passes reduce runs of up to 32 tabs to one tab: for example, 5 tabs
                ' become 3, then 2, then 1.
                strData = strData.Replace(vbTab & vbTab, vbTab)
                strData = strData.Replace(vbTab & vbTab, vbTab)
                strData = strData.Replace(vbTab & vbTab, vbTab)
                strData = strData.Replace(vbTab & vbTab, vbTab)
                strData = strData.Replace(vbTab & vbTab, vbTab)
                ' File names are split on "_". Part 1 is the device's last sync stamp and part 2
                ' its serial number, so "T_500_SN7" gives LastSyncTime "500" and serial "SN7";
                ' part 0 is not read.
                Dim strseperatedFileName() As String = strFileName.Split("_")
                Dim LastSyncTime As String = strseperatedFileName(1).ToString
                Dim IsDirty As Boolean = False
                objErrorObj = New ErrorObj
                Dim DeviceId As Integer = 0
                Dim MasterID As Integer = 0
                Dim FaceDeviceType As String = ""
                Dim ValidActivatedDevice As Boolean = False
                Dim IsLogDirty As Boolean
                Dim Activated_Devices As String = ""
                ' A known and activated device has its logs inserted. A known but unactivated
                ' device has its row deleted and its status set to "W-Error". An unknown serial
                ' number has its row deleted with no status update.
                If CheckDeviceExists(strseperatedFileName(2).ToString, DeviceId, ServiceSettingsFilePath, strErrorFilesPath, MasterID, FaceDeviceType, ValidActivatedDevice) = True Then
                    If ValidActivatedDevice = True Then
                        Activated_Devices = "Valid"
                        ' AddMonthwiseDeviceLogs returns False only for an insert error that is
                        ' not a duplicate key. The row then stays for a retry on the next pass,
                        ' and the stamp is not moved.
                        If AddMonthwiseDeviceLogs(DeviceId, strData, IsLogDirty, IsDirty, strseperatedFileName(2).ToString, ServiceSettingsFilePath, strErrorFilesPath, MasterID) = True Then
                            ' Within this branch, IsLogDirty is False only for an uploadphoto
                            ' payload. Every other accepted payload advances the device's
                            ' transaction stamp to LastSyncTime.
                            If IsLogDirty = True Then
                                If UpdateDeviceTransactionStamp(strseperatedFileName(2).ToString, LastSyncTime, ServiceSettingsFilePath) = False Then
                                End If
                            End If
                            ' The row is deleted after the stamp update. If something throws in
                            ' between, the row is processed again on the next pass, and
                            ' duplicate-key errors on that replay count as success.
                            ServiceManagement.DeleteTransaction(CInt(DeviceTransactionsDs.Tables(0).Rows(tablecount).Item("DeviceTransactionId")), ServiceSettingsFilePath, Application("GlobalPageRequestURL").ToString)
                        End If
                    Else
                        Activated_Devices = "W-Error"
                        ServiceManagement.DeleteTransaction(CInt(DeviceTransactionsDs.Tables(0).Rows(tablecount).Item("DeviceTransactionId")), ServiceSettingsFilePath, Application("GlobalPageRequestURL").ToString)
                    End If
                    Try
                        ' The activation status is written for every known device, once for each
                        ' of its rows, and a failure to write it does not stop the loop.
                        ServiceManagement.UpdateDeviceValidActivationStaus(strseperatedFileName(2).ToString, Activated_Devices, ServiceSettingsFilePath, Application("GlobalPageRequestURL").ToString)
                    Catch ex As Exception

                    End Try
                Else
                    ServiceManagement.DeleteTransaction(CInt(DeviceTransactionsDs.Tables(0).Rows(tablecount).Item("DeviceTransactionId")), ServiceSettingsFilePath, Application("GlobalPageRequestURL").ToString)
                End If
                strData = Nothing
            Next
            DeviceTransactionsDs.Dispose()
            DeviceTransactionsDs = Nothing
        Catch ex As Exception
        End Try

        writetoLogs("UsersDUMP")
        ' Drains the device user dump. Names are split as for transactions: part 1 is the
        ' operation stamp and part 2 the serial number.
        Try
            Dim DeviceUsersDs As New DataSet
            ServiceManagement.GetDeviceUserDump(DeviceUsersDs, ServiceSettingsFilePath, Application("GlobalPageRequestURL").ToString)
            Dim tablecount As Integer = 0
            For tablecount = 0 To DeviceUsersDs.Tables(0).Rows.Count - 1
                Dim strUserFileName As String = CType(DeviceUsersDs.Tables(0).Rows(tablecount).Item("DeviceUserName"), String)
                Dim strData As String = CType(DeviceUsersDs.Tables(0).Rows(tablecount).Item("DeviceUserData"), String)
                Dim strseperatedFileName() As String = strUserFileName.Split("_")
                Dim OpStamp As String = strseperatedFileName(1).ToString
                Dim DeviceId As Integer = 0
                Dim DMasterID As Integer = 0
                Dim FaceDeviceType As String = ""
                Dim ValidActivatedDevice As Boolean = False
                Dim Activated_Devices As String = ""
                If CheckDeviceExists(strseperatedFileName(2).ToString, DeviceId, ServiceSettingsFilePath, strErrorFilesPath, DMasterID, FaceDeviceType, ValidActivatedDevice) = True Then
                    If ValidActivatedDevice = True Then
                        Activated_Devices = "Valid"
                        ' AddDeviceOperationLogs stores the payload's OPLOG lines; its result does
                        ' not decide whether the row is deleted.
                        If AddDeviceOperationLogs(strData, strseperatedFileName(2).ToString, ServiceSettingsFilePath, strErrorFilesPath) = False Then
                        End If
                        ' The user row is deleted only when every line that ExecuteOperation
                        ' dispatched succeeded. On False the row stays, and on the next pass the
                        ' lines before the failing one are applied again.
                        If ExecuteOperation(strseperatedFileName(2).ToString, strData, ServiceSettingsFilePath, strErrorFilesPath, DeviceId, DMasterID, FaceDeviceType) = True Then
                            ServiceManagement.DeleteUser(CInt(DeviceUsersDs.Tables(0).Rows(tablecount).Item("DeviceUserId")), ServiceSettingsFilePath, Application("GlobalPageRequestURL").ToString)
                        End If
                        objErrorObj = New ErrorObj
                        ' The operation stamp is updated whether or not ExecuteOperation
                        ' succeeded.
                        If UpdateDeviceOpStamp(strseperatedFileName(2).ToString, OpStamp, ServiceSettingsFilePath) = True Then
                        End If
                    Else
                        ServiceManagement.DeleteUser(CInt(DeviceUsersDs.Tables(0).Rows(tablecount).Item("DeviceUserId")), ServiceSettingsFilePath, Application("GlobalPageRequestURL").ToString)
                        Activated_Devices = "W-Error"
                    End If
                    Try
                        ServiceManagement.UpdateDeviceValidActivationStaus(strseperatedFileName(2).ToString, Activated_Devices, ServiceSettingsFilePath, Application("GlobalPageRequestURL").ToString)
                    Catch ex As Exception

                    End Try
                Else
                    ServiceManagement.DeleteUser(CInt(DeviceUsersDs.Tables(0).Rows(tablecount).Item("DeviceUserId")), ServiceSettingsFilePath, Application("GlobalPageRequestURL").ToString)
                End If
            Next
            DeviceUsersDs.Dispose()
            DeviceUsersDs = Nothing
        Catch ex As Exception
        End Try

        writetoLogs("Attendance Photo Dump")
        ' Drains the attendance photo dump. Names are split on "_": part 0 is "photostamp"
        ' followed by the stamp, matched in any case, and part 1 is the serial number. So
        ' "PhotoStamp42_SN7" gives stamp "42" and serial "SN7".
        Try
            Dim AttendancePhotosDs As New DataSet
            ServiceManagement.GetAttendancePhotoDump(AttendancePhotosDs, ServiceSettingsFilePath, Application("GlobalPageRequestURL").ToString)
            Dim tablecount As Integer = 0
            For tablecount = 0 To AttendancePhotosDs.Tables(0).Rows.Count - 1
                Dim strAttendancePhotoName As String = CType(AttendancePhotosDs.Tables(0).Rows(tablecount).Item("AttendancePhotoName"), String)
                Dim bytAttendancePhotodata() As Byte = CType(AttendancePhotosDs.Tables(0).Rows(tablecount).Item("AttendancePhotoData"), Byte())
                ' The bytes are decoded as ASCII only so that the text header lines can be parsed.
                ' The raw bytes are also passed to AddAttendancePhoto, which cuts the image from
                ' their end.
                Dim strData As String = System.Text.Encoding.ASCII.GetString(bytAttendancePhotodata)
                Dim strseperatedFileName() As String = strAttendancePhotoName.Split("_")
                'strseperatedFileName(0) 'Photostamp
                Dim PhotoStamp As String = strseperatedFileName(0).ToString.ToLower.Replace("photostamp", "")
                Dim DeviceId As Integer = 0
                Dim DMasterID As Integer = 0
                Dim FaceDeviceType As String = ""
                Dim ValidActivatedDevice As Boolean = False
                Dim Activated_Devices As String = ""
                If CheckDeviceExists(strseperatedFileName(1).ToString, DeviceId, ServiceSettingsFilePath, strErrorFilesPath, DMasterID, FaceDeviceType, ValidActivatedDevice) = True Then
                    If ValidActivatedDevice = True Then
                        Activated_Devices = "Valid"
                        ' AddAttendancePhoto returns False only when handling an uploadphoto
                        ' payload throws; in that case the row stays in the dump.
                        If AddAttendancePhoto(strseperatedFileName(1).ToString, strData, ServiceSettingsFilePath, strErrorFilesPath, bytAttendancePhotodata, DeviceId) = True Then
                            ServiceManagement.DeleteAttendancePhoto(CInt(AttendancePhotosDs.Tables(0).Rows(tablecount).Item("AttendancePhotoId")), ServiceSettingsFilePath, Application("GlobalPageRequestURL").ToString)
                        End If

                        objErrorObj = New ErrorObj
                        ' The photo stamp is advanced even when the photo row was kept for a
                        ' retry.
                        If UpdateDeviceAttendancePhotoStamp(strseperatedFileName(1).ToString, PhotoStamp, ServiceSettingsFilePath) = True Then

                        End If
                    Else
                        ServiceManagement.DeleteAttendancePhoto(CInt(AttendancePhotosDs.Tables(0).Rows(tablecount).Item("AttendancePhotoId")), ServiceSettingsFilePath, Application("GlobalPageRequestURL").ToString)
                        Activated_Devices = "W-Error"
                    End If
                    Try
                        ServiceManagement.UpdateDeviceValidActivationStaus(strseperatedFileName(1).ToString, Activated_Devices, ServiceSettingsFilePath, Application("GlobalPageRequestURL").ToString)
                    Catch ex As Exception

                    End Try
                Else
                    ServiceManagement.DeleteAttendancePhoto(CInt(AttendancePhotosDs.Tables(0).Rows(tablecount).Item("AttendancePhotoId")), ServiceSettingsFilePath, Application("GlobalPageRequestURL").ToString)
                End If
            Next
            AttendancePhotosDs.Dispose()
            AttendancePhotosDs = Nothing
        Catch ex As Exception

        End Try

        writetoLogs("upload logs to FTP/SFTP")
        ' IsReportGenerated is False at this point on every call, so the export block always runs,
        ' and its own time test decides whether anything is sent.
        Dim IsReportGenerated As Boolean = False
        If IsReportGenerated = False Then
            Try
                ' Nothing is exported unless EnableFTPSettings is exactly "1". If the settings
                ' object was never loaded, this test throws and the Catch skips the export step.
                If oFTPFormatSettings.EnableFTPSettings = "1" Then
                    Dim lastruntime As String = ""
                    lastruntime = oFTPFormatSettings.LastRunTime
                    ' A LastRunTime containing "1900" has that text replaced by the current year,
                    ' so the export window starts in the current year instead.
                    If lastruntime.Contains("1900") Then
                        lastruntime = lastruntime.Replace("1900", CType(Now, Date).Year)
                    End If

                    ' The next run is due on the day after LastRunTime, at the hour and minute of
                    ' DailyRunTime. With LastRunTime on day D and DailyRunTime 06:30, the export
                    ' fires on the first pass after 06:30 on day D+1.
                    Dim LastruntimeDate As DateTime = DateAdd(DateInterval.Day, 1, CType(lastruntime, Date))
                    Dim lastruntimeFinal As DateTime = CDate(String.Concat(LastruntimeDate.ToString("yyyy-MM-dd"), " ", CType(oFTPFormatSettings.DailyRunTime, Date).ToString("HH"), ":", CType(oFTPFormatSettings.DailyRunTime, Date).ToString("mm")))

                    If System.DateTime.Compare(Now, lastruntimeFinal) > 0 Then
                        ' A "Custom" report exports every day from the last run day to today, one
                        ' file per day, with the fields chosen in the settings. Any other
                        ' FTPReportType uses the fixed format below and covers today only.
                        If oFTPFormatSettings.FTPReportType = "Custom" Then

                            Dim FromDate As String = CType(lastruntime, Date).ToString("yyyy-MM-dd")
                            Dim ToDate As String = CType(Now, Date).ToString("yyyy-MM-dd")
                            Dim dv As New DataView
                            Dim objErrorObj1 As New ErrorObj
                            Dim DVNew As New DataView
                            Dim csvFilter As String = ""
                            ' The filter uses DataView date literals between # marks and covers
                            ' the span from midnight of FromDate to 23:59:59 of ToDate.
                            csvFilter = " Logdate>=#" & FromDate & " 00:00# and Logdate<=#" & ToDate & " 23:59:59#"
                            ServiceManagement.GetEmployeeLogsForCustomExport(DVNew, "", csvFilter, objErrorObj1, FromDate, ToDate, ServiceSettingsFilePath, Application("GlobalPageRequestURL").ToString)

                            Dim IsReportCreated As Boolean = False
                            If objErrorObj.Message = "" Then
                                If DVNew.Count > 0 Then
                                    Dim dtCustomRept As DateTime
                                    IsReportGenerated = True
                                    dtCustomRept = CDate(FromDate)
                                    ' Walks the days one at a time. Each day re-filters a copy of
                                    ' the full result, and a day with no rows writes and sends no
                                    ' file.
                                    While dtCustomRept <= CDate(ToDate)
                                        Dim dtcustomRecords As DataTable = DVNew.ToTable
                                        Dim dvCustomRecords As New DataView(dtcustomRecords, " Logdate>=#" & CType(dtCustomRept, Date).ToString("yyyy-MM-dd 00:00") & "# and Logdate<=#" & CType(dtCustomRept, Date).ToString("yyyy-MM-dd 23:59") & "# ", "", DataViewRowState.CurrentRows)
                                        If dvCustomRecords.Count > 0 Then
                                            Dim cnt As Integer = 0
                                            Dim AttLogsSB As New StringBuilder
                                            ' The local file name is the base directory, the
                                            ' trimmed PrefixFileName, the day formatted with the
                                            ' FileName setting used as a date format string, a dot
                                            ' and FileExtenstion. With prefix "ATT", FileName
                                            ' "ddMMyyyy" and extension "txt", the name is ATT
                                            ' followed by eight digits for the day and then
                                            ' ".txt".
                                            Dim FileName As String = String.Concat(AppDomain.CurrentDomain.BaseDirectory, "\", Trim(oFTPFormatSettings.PrefixFileName), CType(dtCustomRept, Date).ToString(oFTPFormatSettings.FileName), ".", oFTPFormatSettings.FileExtenstion)
                                            Dim SerialNumber1 As String
                                            Dim DeviceFName As String
                                            Dim EmployeeDeviceCode As String
                                            Dim RecEmpCode As String
                                            Dim DateTimeStamp As String
                                            Dim Direction1 As String
                                            Dim DeviceDirection As String
                                            Dim LogFormat As String

                                            While dvCustomRecords.Count > cnt
                                                SerialNumber1 = ""
                                                Try
                                                    ' SerialNumber and DeviceFName may be DBNull, in
                                                    ' which case a failed cast leaves them empty.
                                                    ' UserId, EmployeeCode, LogDate and Direction must
                                                    ' hold values, or the export step's Catch ends the
                                                    ' export.
                                                    SerialNumber1 = CType(dvCustomRecords.Item(cnt).Item("SerialNumber"), String)
                                                Catch ex As Exception

                                                End Try
                                                DeviceFName = ""
                                                Try
                                                    DeviceFName = CType(dvCustomRecords.Item(cnt).Item("DeviceFName"), String)
                                                Catch ex As Exception

                                                End Try
                                                EmployeeDeviceCode = CType(dvCustomRecords.Item(cnt).Item("UserId"), String)
                                                RecEmpCode = CType(dvCustomRecords.Item(cnt).Item("EmployeeCode"), String)

                                                DateTimeStamp = CType(dvCustomRecords.Item(cnt).Item("LogDate"), String)
                                                Direction1 = CType(dvCustomRecords.Item(cnt).Item("Direction"), String)

                                                ' The Direction text maps to a code and a mode for
                                                ' CreateFormat: "in" gives "0" and "in", "out" gives
                                                ' "1" and "out", and anything else gives "0" and
                                                ' "altinout", which makes CreateFormat infer the
                                                ' direction from the employee's previous punch.
                                                If Direction1 = "in" Then
                                                    Direction1 = "0"
                                                    DeviceDirection = "in"
                                                ElseIf Direction1 = "out" Then
                                                    Direction1 = "1"
                                                    DeviceDirection = "out"
                                                Else
                                                    DeviceDirection = "altinout"
                                                    Direction1 = "0"
                                                End If

                                                LogFormat = ""
                                                ' This separator has to match the one CreateFormat
                                                ' appends, because it is trimmed from the end of the
                                                ' finished line below.
                                                Dim Field_Sepeartor As String = oFTPFormatSettings.FieldSeperator
                                                Dim FieldSpearatorStr As String = ""
                                                If Field_Sepeartor = "Comma" Then
                                                    FieldSpearatorStr = ","
                                                ElseIf Field_Sepeartor = "Space" Then
                                                    FieldSpearatorStr = " "
                                                ElseIf Field_Sepeartor = "Tab" Then
                                                    FieldSpearatorStr = vbTab
                                                ElseIf Field_Sepeartor = "None" Then
                                                    FieldSpearatorStr = ""
                                                End If
                                                ' The eight CreateFormat calls each append one
                                                ' configured field and its separator to LogFormat,
                                                ' in order. A field name that matches no known kind
                                                ' adds nothing.
                                                CreateFormat(oFTPFormatSettings.Field_1_Name, oFTPFormatSettings.Field_1_Format, oFTPFormatSettings.Out_Dir_txtbox_Value, SerialNumber1, DeviceFName, EmployeeDeviceCode, RecEmpCode, DateTimeStamp, Direction1, DeviceDirection, LogFormat, ServiceSettingsFilePath, Application("GlobalPageRequestURL").ToString)
                                                CreateFormat(oFTPFormatSettings.Field_2_Name, oFTPFormatSettings.Field_2_Format, oFTPFormatSettings.Out_Dir_txtbox_Value, SerialNumber1, DeviceFName, EmployeeDeviceCode, RecEmpCode, DateTimeStamp, Direction1, DeviceDirection, LogFormat, ServiceSettingsFilePath, Application("GlobalPageRequestURL").ToString)
                                                CreateFormat(oFTPFormatSettings.Field_3_Name, oFTPFormatSettings.Field_3_Format, oFTPFormatSettings.Out_Dir_txtbox_Value, SerialNumber1, DeviceFName, EmployeeDeviceCode, RecEmpCode, DateTimeStamp, Direction1, DeviceDirection, LogFormat, ServiceSettingsFilePath, Application("GlobalPageRequestURL").ToString)
                                                CreateFormat(oFTPFormatSettings.Field_4_Name, oFTPFormatSettings.Field_4_Format, oFTPFormatSettings.Out_Dir_txtbox_Value, SerialNumber1, DeviceFName, EmployeeDeviceCode, RecEmpCode, DateTimeStamp, Direction1, DeviceDirection, LogFormat, ServiceSettingsFilePath, Application("GlobalPageRequestURL").ToString)
                                                CreateFormat(oFTPFormatSettings.Field_5_Name, oFTPFormatSettings.Field_5_Format, oFTPFormatSettings.Out_Dir_txtbox_Value, SerialNumber1, DeviceFName, EmployeeDeviceCode, RecEmpCode, DateTimeStamp, Direction1, DeviceDirection, LogFormat, ServiceSettingsFilePath, Application("GlobalPageRequestURL").ToString)
                                                CreateFormat(oFTPFormatSettings.Field_6_Name, oFTPFormatSettings.Field_6_Format, oFTPFormatSettings.Out_Dir_txtbox_Value, SerialNumber1, DeviceFName, EmployeeDeviceCode, RecEmpCode, DateTimeStamp, Direction1, DeviceDirection, LogFormat, ServiceSettingsFilePath, Application("GlobalPageRequestURL").ToString)
                                                CreateFormat(oFTPFormatSettings.Field_7_Name, oFTPFormatSettings.Field_7_Format, oFTPFormatSettings.Out_Dir_txtbox_Value, SerialNumber1, DeviceFName, EmployeeDeviceCode, RecEmpCode, DateTimeStamp, Direction1, DeviceDirection, LogFormat, ServiceSettingsFilePath, Application("GlobalPageRequestURL").ToString)
                                                CreateFormat(oFTPFormatSettings.Field_8_Name, oFTPFormatSettings.Field_8_Format, oFTPFormatSettings.Out_Dir_txtbox_Value, SerialNumber1, DeviceFName, EmployeeDeviceCode, RecEmpCode, DateTimeStamp, Direction1, DeviceDirection, LogFormat, ServiceSettingsFilePath, Application("GlobalPageRequestURL").ToString)
                                                ' A line that already appears in Logs\ under the
                                                ' FileName setting is left out of the file.
                                                If CheckDuplicateValue(LogFormat, oFTPFormatSettings.FileName) = False Then
                                                    ' TrimEnd removes the separator left after the last
                                                    ' field.
                                                    LogFormat = LogFormat.TrimEnd(FieldSpearatorStr)
                                                    If cnt = 0 Then
                                                        AttLogsSB.Append(LogFormat)
                                                    Else
                                                        AttLogsSB.AppendLine()
                                                        AttLogsSB.Append(LogFormat)
                                                    End If
                                                End If
                                                cnt = cnt + 1
                                            End While
                                            ' If a day's upload fails, later days are not tried
                                            ' and UpdateFTPUploadSettings is not called for this
                                            ' run.
                                            UploadAttLogsFileOnFTPServer(FileName, AttLogsSB.ToString, IsReportCreated)
                                            If IsReportCreated = False Then
                                                Exit While
                                            End If
                                        End If
                                        dtCustomRept = DateAdd(DateInterval.Day, 1, dtCustomRept)
                                    End While
                                    ' Only the result of the last day that was uploaded decides
                                    ' whether UpdateFTPUploadSettings runs.
                                    If IsReportCreated = True Then
                                        objErrorObj1 = New ErrorObj
                                        ServiceManagement.UpdateFTPUploadSettings(objErrorObj1, ServiceSettingsFilePath, Application("GlobalPageRequestURL").ToString)
                                    End If
                                End If
                            End If
                            dv.Dispose()
                            DVNew.Dispose()
                            dv = Nothing
                            DVNew = Nothing
                            IsReportGenerated = False
                        Else
                            ' The fixed-format export covers only today's punches. It leaves out
                            ' device 1 and, when one is found, the mobile device id returned by
                            ' GetMobileDeviceId.
                            Dim DevLocationId As Integer = 0
                            Try
                                Dim objMobileErrorObj As New ErrorObj
                                Dim DeviceIdStr As String = CType(DevLocationId, String)
                                ServiceManagement.GetMobileDeviceId(DeviceIdStr, ServiceSettingsFilePath, Application("GlobalPageRequestURL").ToString)
                                ' A missing or non-numeric mobile device id leaves DevLocationId
                                ' at 0, so only device 1 is excluded.
                                DevLocationId = CType(DeviceIdStr, Integer)
                            Catch ex As Exception

                            End Try
                            Dim FromDate As String = CType(Now, Date).ToString("yyyy-MM-dd")
                            Dim ToDate As String = CType(Now, Date).ToString("yyyy-MM-dd")

                            Dim dv As New DataView
                            Dim objErrorObj1 As New ErrorObj
                            Dim DVNew As New DataView
                            Dim csvFilter As String = ""
                            If DevLocationId > 0 Then
                                csvFilter = " Logdate>=#" & FromDate & " 00:00# and Logdate<=#" & ToDate & " 23:59:59# and DeviceId not in(1," & DevLocationId & ") "
                            Else
                                csvFilter = " Logdate>=#" & FromDate & " 00:00# and Logdate<=#" & ToDate & " 23:59:59# and DeviceId <> 1 "
                            End If
                            ServiceManagement.GetEmployeeLogsForCustomExport(DVNew, "", csvFilter, objErrorObj1, FromDate, ToDate, ServiceSettingsFilePath, Application("GlobalPageRequestURL").ToString)

                            If objErrorObj.Message = "" Then
                                If DVNew.Count > 0 Then
                                    Dim dtCustomRept As DateTime
                                    IsReportGenerated = True
                                    dtCustomRept = CDate(FromDate)
                                    While dtCustomRept <= CDate(ToDate)
                                        Dim dtcustomRecords As DataTable = DVNew.ToTable
                                        Dim dvCustomRecords As New DataView(dtcustomRecords, " Logdate>=#" & CType(dtCustomRept, Date).ToString("yyyy-MM-dd 00:00") & "# and Logdate<=#" & CType(dtCustomRept, Date).ToString("yyyy-MM-dd 23:59") & "# ", "", DataViewRowState.CurrentRows)
                                        If dvCustomRecords.Count > 0 Then
                                            Dim cnt As Integer = 0
                                            Dim AttLogsSB As New StringBuilder
                                            ' The file name is a fixed prefix, the day as
                                            ' ddMMyyyy, and ".csv".
                                            Dim FileName As String = AppDomain.CurrentDomain.BaseDirectory & "\MUMBAI_" & CType(dtCustomRept, Date).ToString("ddMMyyyy") & ".csv"
                                            Dim SerialNumber1 As String
                                            Dim DeviceFName As String
                                            Dim EmployeeDeviceCode As String
                                            Dim RecEmpCode As String
                                            Dim DateTimeStamp As String
                                            Dim Direction1 As String
                                            Dim DeviceDirection As String
                                            Dim LogFormat As String
                                            Dim strDeviceName As String
                                            Dim strDeviceNameInt As Integer
                                            Dim strDeviceNameFormat As String
                                            While dvCustomRecords.Count > cnt
                                                SerialNumber1 = ""
                                                Try
                                                    SerialNumber1 = CType(dvCustomRecords.Item(cnt).Item("SerialNumber"), String)
                                                Catch ex As Exception
                                                End Try
                                                DeviceFName = ""
                                                Try
                                                    DeviceFName = CType(dvCustomRecords.Item(cnt).Item("DeviceFName"), String)
                                                Catch ex As Exception
                                                End Try

                                                EmployeeDeviceCode = CType(dvCustomRecords.Item(cnt).Item("UserId"), String)
                                                RecEmpCode = CType(dvCustomRecords.Item(cnt).Item("EmployeeCode"), String)
                                                DateTimeStamp = CType(dvCustomRecords.Item(cnt).Item("LogDate"), String)
                                                strDeviceName = CType(dvCustomRecords.Item(cnt).Item("DeviceSName"), String)
                                                strDeviceNameInt = 0
                                                strDeviceNameFormat = ""
                                                ' The user code is zero-padded to eight characters,
                                                ' so "123" becomes "00000123". A code of eight or
                                                ' more characters leaves strDeviceNameFormat empty;
                                                ' it is not copied.
                                                If EmployeeDeviceCode.Length < 8 Then
                                                    strDeviceNameFormat = EmployeeDeviceCode.PadLeft(8, CType("0", Char))
                                                End If
                                                Try
                                                    ' A numeric device short name with fewer than four
                                                    ' digits is zero-padded, so "7" becomes "0007"; a
                                                    ' non-numeric name is kept as it is.
                                                    strDeviceNameInt = CType(strDeviceName, Integer)
                                                    If strDeviceNameInt.ToString.Length < 4 Then
                                                        strDeviceName = strDeviceName.PadLeft(4, CType("0", Char))
                                                    End If
                                                Catch ex As Exception

                                                End Try
                                                Direction1 = CType(dvCustomRecords.Item(cnt).Item("Direction"), String)
                                                ' Only "in" and "out" punches are written, as P10
                                                ' and P20; punches with any other direction are
                                                ' dropped from this export.
                                                If Direction1 = "in" Then
                                                    DeviceDirection = "P10"
                                                ElseIf Direction1 = "out" Then
                                                    DeviceDirection = "P20"
                                                Else
                                                    DeviceDirection = "altinout"
                                                End If
                                                LogFormat = ""
                                                ' Each line is fixed-width text with no separators:
                                                ' the direction code, the device name, the punch
                                                ' date as yyyyMMdd and time as HHmmss, the current
                                                ' date and time in the same forms, then the padded
                                                ' user code twice. For an in punch on device "7" by
                                                ' user "123", the line starts "P100007" and ends
                                                ' "0000012300000123".
                                                If DeviceDirection <> "altinout" Then
                                                    LogFormat = LogFormat & DeviceDirection
                                                    LogFormat = LogFormat + strDeviceName
                                                    LogFormat = LogFormat & CType(DateTimeStamp, Date).ToString("yyyyMMdd")
                                                    LogFormat = LogFormat & CType(DateTimeStamp, Date).ToString("HHmmss")
                                                    LogFormat = LogFormat & Now.ToString("yyyyMMdd")
                                                    LogFormat = LogFormat & Now.ToString("HHmmss")
                                                    LogFormat = LogFormat & strDeviceNameFormat
                                                    LogFormat = LogFormat & strDeviceNameFormat
                                                    If CheckDuplicateValue(LogFormat, oFTPFormatSettings.FileName) = False Then
                                                        If cnt = 0 Then
                                                            AttLogsSB.Append(LogFormat)
                                                        Else
                                                            AttLogsSB.AppendLine()
                                                            AttLogsSB.Append(LogFormat)
                                                        End If
                                                    End If
                                                End If
                                                cnt = cnt + 1
                                            End While
                                            ' The upload result is not checked here, and
                                            ' UpdateFTPUploadSettings runs after the day loop
                                            ' regardless.
                                            UploadAttLogsFileOnFTPServer(FileName, AttLogsSB.ToString, False)
                                        End If
                                        dvCustomRecords.Dispose()
                                        dvCustomRecords = Nothing
                                        dtCustomRept = DateAdd(DateInterval.Day, 1, dtCustomRept)
                                    End While
                                    objErrorObj1 = New ErrorObj
                                    ServiceManagement.UpdateFTPUploadSettings(objErrorObj1, ServiceSettingsFilePath, Application("GlobalPageRequestURL").ToString)
                                End If
                            End If
                            IsReportGenerated = False
                        End If
                    End If
                End If
            Catch ex As Exception
                IsReportGenerated = False
            End Try

        End If
        'end of  upload logs to ftp/SFTP

        writetoLogs("SMS")

        Try
            ' The absentee SMS job runs only when SMSForAbsentees is True; a settings object that
            ' never loaded throws here and the Catch skips the job.
            If oSMSAlertDetails.SMSForAbsentees = True Then
                Dim IsSMSSent As Boolean = False
                ' LastRunDate, AbsentBeginTime and AbsentEndTime must parse as dates. Only the
                ' date part of the first and the hour and minute of the other two are used.
                Dim strAbsentDate As String = CType(oSMSAlertDetails.LastRunDate, Date).ToString("yyyy-MM-dd")


                Dim strBeginTime As String = CType(oSMSAlertDetails.AbsentBeginTime, Date).ToString("HH:mm")
                Dim strEndTime As String = CType(oSMSAlertDetails.AbsentEndTime, Date).ToString("HH:mm")

                Dim BeginTime As DateTime = CType(strBeginTime, Date)
                Dim EndTime As DateTime = CType(strEndTime, Date)

                ' lastruntimeFinal is midnight of the day after LastRunDate. The job waits until
                ' then and also until the time of day lies between AbsentBeginTime and
                ' AbsentEndTime, both inclusive. With LastRunDate on day D and a 09:00–10:00
                ' window, it first runs at 09:00 on day D+1. A window whose begin is later than
                ' its end matches no time.
                Dim lastruntimeFinal As DateTime = CDate(DateAdd(DateInterval.Day, 1, CType(strAbsentDate, Date)).ToString("yyyy-MM-dd"))

                If System.DateTime.Compare(Now, lastruntimeFinal) > 0 Then
                    If (Now.TimeOfDay >= BeginTime.TimeOfDay) Then
                        If (Now.TimeOfDay <= EndTime.TimeOfDay) Then
                            ' Attendance is recalculated for all employees from that midnight up
                            ' to today before the absentee messages for the same range are sent.
                            ServiceManagement.CalculateAttendanceProcess(CType(lastruntimeFinal.ToString("yyyy-MM-dd"), Date), CType(Now.ToString("yyyy-MM-dd"), Date), "EmployeeId>0", ServiceSettingsFilePath, Application("GlobalPageRequestURL").ToString)
                            objErrorObj = New ErrorObj

                            ServiceManagement.SendAbsenteeSMS(objErrorObj, oSMSAlertDetails, ServiceSettingsFilePath, Application("GlobalPageRequestURL").ToString, lastruntimeFinal.ToString("yyyy-MM-dd"), Now.ToString("yyyy-MM-dd"))
                        End If
                    End If
                End If

            End If


        Catch ex As Exception

        End Try

        writetoLogs("MUAI")
        ' Drains the MUAI transaction dump, whose payloads are JSON arrays of LogData; part 1 of
        ' the file name is the serial number.
        Try
            '=============================================================================================================================
            Dim DeviceTransactionsDs As New DataSet
            ServiceManagement.GetMUAIDeviceTransactionDump(DeviceTransactionsDs, ServiceSettingsFilePath, Application("GlobalPageRequestURL").ToString)
            Dim tablecount As Integer = 0

            For tablecount = 0 To DeviceTransactionsDs.Tables(0).Rows.Count - 1
                Dim strFileName As String = CType(DeviceTransactionsDs.Tables(0).Rows(tablecount).Item("DeviceTransactionName"), String)
                Dim strData As String = CType(DeviceTransactionsDs.Tables(0).Rows(tablecount).Item("DeviceTransactionData"), String)
                Dim strseperatedFileName() As String = strFileName.Split("_")
                Dim IsDirty As Boolean = False
                objErrorObj = New ErrorObj
                Dim DeviceId As Integer = 0
                Dim MasterID As Integer = 0
                Dim FaceDeviceType As String = ""
                Dim ValidActivatedDevice As Boolean = False
                Dim Activated_Devices As String = ""
                If CheckDeviceExists(strseperatedFileName(1).ToString, DeviceId, ServiceSettingsFilePath, strErrorFilesPath, MasterID, FaceDeviceType, ValidActivatedDevice) = True Then
                    If ValidActivatedDevice = True Then
                        Activated_Devices = "Valid"
                        '==========================================================================
                        Dim DeviceLogsList As New List(Of LogData)
                        ' A body that is not a JSON array of LogData, or that is the JSON value
                        ' null, throws and ends the section for all remaining rows.
                        DeviceLogsList = JsonConvert.DeserializeObject(Of List(Of LogData))(strData)
                        If DeviceLogsList.Count > 0 Then
                            Dim dev_Lcnt As Integer = 0
                            Dim strdev_LogData As String = ""
                            Dim verificationmode As String
                            While dev_Lcnt <= DeviceLogsList.Count - 1
                                ' Entries with an empty UserCode, or with a Direction of "illegal"
                                ' in any case, are skipped.
                                If DeviceLogsList(dev_Lcnt).UserCode <> "" And DeviceLogsList(dev_Lcnt).Direction.ToLower <> "illegal" Then

                                    ' VerificationMode 0, 1 and 2 map to codes 15, 18 and 4, and
                                    ' any other number keeps 15. The code must be a key of
                                    ' dictVerifyMode, or the lookup below throws and ends the
                                    ' section.
                                    verificationmode = "15"
                                    If Trim(DeviceLogsList(dev_Lcnt).VerificationMode.ToString) = 0 Then
                                        verificationmode = "15"
                                    ElseIf Trim(DeviceLogsList(dev_Lcnt).VerificationMode.ToString) = 1 Then
                                        verificationmode = "18"
                                    ElseIf Trim(DeviceLogsList(dev_Lcnt).VerificationMode.ToString) = 2 Then
                                        verificationmode = "4"
                                    End If
                                    Dim dtmDevice As New DeviceLogs
                                    'DeviceId, SerialNumber, LogDateTime, Direction, VerifyCode, PunchDirectionId, WorkCode, DeviceEmpCode, EmployeeCode
                                    dtmDevice.DeviceId = DeviceId
                                    dtmDevice.PunchDirectionId = 0
                                    dtmDevice.DeviceDirection = "in"
                                    ' Any Direction containing "out", in any case, is an out punch
                                    ' with id 1; everything else is an in punch with id 0.
                                    If DeviceLogsList(dev_Lcnt).Direction.ToLower.Contains("out") Then
                                        dtmDevice.DeviceDirection = "out"
                                        dtmDevice.PunchDirectionId = 1
                                    End If

                                    dtmDevice.DeviceEmpCode = Trim(DeviceLogsList(dev_Lcnt).UserCode.ToString)
                                    ' PunchDate is parsed in the current culture and stored as
                                    ' "yyyy-MM-dd HH:mm:ss"; DownloadDate is the current time, to
                                    ' the minute.
                                    dtmDevice.LogDateInString = CType(DeviceLogsList(dev_Lcnt).PunchDate.ToString, DateTime).ToString("yyyy-MM-dd HH:mm:ss")
                                    dtmDevice.WorkCode = "0"
                                    dtmDevice.DownloadDate = Now.ToString("yyyy-MM-dd HH:mm")
                                    dtmDevice.VerifyMode = CType(verificationmode, Integer)
                                    dtmDevice.VerifyModeName = dictVerifyMode(dtmDevice.VerifyMode.ToString)

                                    ' Each entry is inserted on its own, and the insert error in
                                    ' objErrorObj is not examined.
                                    DeviceManagement.AddDeviceLogs(dtmDevice, objErrorObj)
                                    dtmDevice = Nothing

                                End If
                                dev_Lcnt = dev_Lcnt + 1
                            End While
                            ' The row is deleted only when the list had at least one entry; an
                            ' empty array keeps the row in the dump.
                            ServiceManagement.DeleteTransaction(CInt(DeviceTransactionsDs.Tables(0).Rows(tablecount).Item("DeviceTransactionId")), ServiceSettingsFilePath, Application("GlobalPageRequestURL").ToString)
                        End If


                        '==========================================================================
                    Else
                        Activated_Devices = "W-Error"
                        ServiceManagement.DeleteTransaction(CInt(DeviceTransactionsDs.Tables(0).Rows(tablecount).Item("DeviceTransactionId")), ServiceSettingsFilePath, Application("GlobalPageRequestURL").ToString)
                    End If
                    Try
                        ServiceManagement.UpdateDeviceValidActivationStaus(strseperatedFileName(1).ToString, Activated_Devices, ServiceSettingsFilePath, Application("GlobalPageRequestURL").ToString)
                    Catch ex As Exception

                    End Try

                Else
                    ServiceManagement.DeleteTransaction(CInt(DeviceTransactionsDs.Tables(0).Rows(tablecount).Item("DeviceTransactionId")), ServiceSettingsFilePath, Application("GlobalPageRequestURL").ToString)
                End If
                strData = Nothing

            Next
            DeviceTransactionsDs.Dispose()
            DeviceTransactionsDs = Nothing
            '=============================================================================================================================
        Catch ex As Exception
            'continue
        End Try


        ' Drains the MUAI user dump. Each JSON entry carries a base64 UTF-8 user code and name, a
        ' card number and an optional photo string.
        Try
            '***********************************************************************USERS DUMP**********************************************


            Dim DeviceUsersDs As New DataSet
            ServiceManagement.GetMUAIDeviceUserDump(DeviceUsersDs, ServiceSettingsFilePath, Application("GlobalPageRequestURL").ToString)
            Dim tablecount As Integer = 0
            For tablecount = 0 To DeviceUsersDs.Tables(0).Rows.Count - 1
                Dim strUserFileName As String = CType(DeviceUsersDs.Tables(0).Rows(tablecount).Item("DeviceUserName"), String)
                Dim strData As String = CType(DeviceUsersDs.Tables(0).Rows(tablecount).Item("DeviceUserData"), String)
                Dim strseperatedFileName() As String = strUserFileName.Split("_")
                Dim DeviceId As Integer = 0
                Dim DMasterID As Integer = 0
                Dim FaceDeviceType As String = ""
                Dim ValidActivatedDevice As Boolean = False
                Dim Activated_Devices As String = ""
                If CheckDeviceExists(strseperatedFileName(1).ToString, DeviceId, ServiceSettingsFilePath, strErrorFilesPath, DMasterID, FaceDeviceType, ValidActivatedDevice) = True Then
                    If ValidActivatedDevice = True Then
                        '----------------------------------------------------------------------------
                        Dim objMUAIErrorObj As New ErrorObj
                        Activated_Devices = "Valid"

                        Dim DeviceUsersList As New List(Of UsersData)
                        DeviceUsersList = JsonConvert.DeserializeObject(Of List(Of UsersData))(strData)

                        Dim slavedevices As New DataView
                        ' Only a master device (DMasterID 1) has its slaves looked up. For any
                        ' other device slavedevices stays empty, so no add-user commands are
                        ' queued.
                        If DMasterID = 1 Then 'Master device
                            DeviceManagement.GetSlaveDeviceListByMaster(slavedevices, CType(DeviceId, String), objMUAIErrorObj)
                        End If

                        If DeviceUsersList.Count > 0 Then
                            Dim dev_Lcnt As Integer = 0
                            While dev_Lcnt <= DeviceUsersList.Count - 1

                                Dim dtmDevice As New Employee
                                objMUAIErrorObj = New ErrorObj
                                Dim strError As String = ""
                                Dim pr As String = "0"
                                Dim rfid As String = ""
                                Dim vg As String = ""
                                Dim Templatesval As String = ""
                                Dim BioVersion As String = "10"
                                Dim BioIndex As String = "121"
                                Dim devicecode As String = ""
                                Dim employeename As String = ""
                                Dim bytes As Byte() = Nothing
                                ' UserCode and UserName must be valid base64, or
                                ' Convert.FromBase64String throws and ends the section.
                                bytes = Convert.FromBase64String(DeviceUsersList(dev_Lcnt).UserCode.ToString())
                                devicecode = (System.Text.Encoding.UTF8.GetString(bytes))
                                bytes = Nothing
                                bytes = Convert.FromBase64String(DeviceUsersList(dev_Lcnt).UserName.ToString())
                                employeename = (System.Text.Encoding.UTF8.GetString(bytes))
                                dtmDevice.DeviceCode = devicecode
                                dtmDevice.EmployeeName = employeename
                                rfid = DeviceUsersList(dev_Lcnt).CardNumber.ToString()
                                vg = "0"
                                dtmDevice.DeviceExpiryRule = 0
                                dtmDevice.DeviceExpirySartDate = "2000-01-01"
                                dtmDevice.DeviceExpiryEndDate = "2025-01-01"

                                ' A non-empty photo string is stored encrypted with Encryption64;
                                ' ExecuteDeviceCommands_AddUserToMAIDevice decrypts it again with
                                ' the same key.
                                If DeviceUsersList(dev_Lcnt).UserPhotoBase64string.ToString() <> "" Then
                                    Templatesval = Encryption64.Encrypt(DeviceUsersList(dev_Lcnt).UserPhotoBase64string.ToString(), "YOUR_ENCRYPTION_KEY")

                                End If
                                Dim masterEmpId As Integer = 0
                                ' Users whose device code does not resolve to an employee id are
                                ' skipped: nothing is saved and no command is queued.
                                DeviceManagement.getEmployeeIdbyDeviceCodeForWeb(dtmDevice.DeviceCode, 1, masterEmpId, objMUAIErrorObj, 0, DeviceId, DMasterID, "", 0) ''Get Employeeid
                                If masterEmpId > 0 Then

                                    objMUAIErrorObj = New ErrorObj
                                    DeviceManagement.InsertIntoDeviceUsers(DeviceId, masterEmpId, vg, objMUAIErrorObj)

                                    objMUAIErrorObj = New ErrorObj
                                    DeviceManagement.SaveEmployeeBioForWebMUAIDevice(masterEmpId, dtmDevice.EmployeeName, rfid, Templatesval, BioIndex, BioVersion, objMUAIErrorObj)

                                    ' Queues an add-user command to each slave of a master device
                                    ' so that the user is copied to those devices.
                                    ExecuteDeviceCommands_AddUserToMAIDevice(dtmDevice.DeviceCode, dtmDevice.EmployeeName, rfid, Templatesval, slavedevices)


                                End If
                                dev_Lcnt = dev_Lcnt + 1
                            End While
                        End If

                        ' The row is deleted once its list has been walked, including when the
                        ' list was empty.
                        ServiceManagement.DeleteUser(CInt(DeviceUsersDs.Tables(0).Rows(tablecount).Item("DeviceUserId")), ServiceSettingsFilePath, Application("GlobalPageRequestURL").ToString)
                        slavedevices.Dispose()
                        slavedevices = Nothing
                    Else
                        ServiceManagement.DeleteUser(CInt(DeviceUsersDs.Tables(0).Rows(tablecount).Item("DeviceUserId")), ServiceSettingsFilePath, Application("GlobalPageRequestURL").ToString)
                        Activated_Devices = "W-Error"
                    End If

                    Try
                        ServiceManagement.UpdateDeviceValidActivationStaus(strseperatedFileName(1).ToString, Activated_Devices, ServiceSettingsFilePath, Application("GlobalPageRequestURL").ToString)
                    Catch ex As Exception

                    End Try

                Else
                    ServiceManagement.DeleteUser(CInt(DeviceUsersDs.Tables(0).Rows(tablecount).Item("DeviceUserId")), ServiceSettingsFilePath, Application("GlobalPageRequestURL").ToString)
                End If
            Next
            DeviceUsersDs.Dispose()
            DeviceUsersDs = Nothing
            '***********************************************************************************************************************************
        Catch ex As Exception
            'continue
        End Try
        System.Threading.Thread.Sleep(5000)
    End Sub

#Region "FTP/SFTP Upload"

    Public Sub UploadAttLogsFileOnFTPServer(ByVal SourceFileName As String, ByVal sb As String, Optional ByRef IsSuccess As Boolean = False)
        Try
            If oFTPFormatSettings.SettingsType = "FTP" Then
                Dim client As New System.Net.WebClient
                Dim SourceFileInfo As New IO.FileInfo(SourceFileName)
                Dim fhost As String
                Dim fdir As String
                Dim fpass As String
                Dim fuser As String
                Dim HostAddress As String
                fhost = oFTPFormatSettings.HostName 'server
                fuser = oFTPFormatSettings.UserName 'Username
                fpass = oFTPFormatSettings.UserPassword 'Password
                client.Credentials = New System.Net.NetworkCredential(fuser, fpass) ' setting login and pass to the FTP
                Dim myProxy As System.Net.WebProxy
                Dim proxyaddress As String
                Dim proxyuser As String
                Dim proxypassword As String
                If oFTPFormatSettings.EnableProxy = "1" Then
                    proxyaddress = "http://" & oFTPFormatSettings.ProxyAddress 'Proxy Server
                    proxyuser = oFTPFormatSettings.ProxyUserName 'Proxy Username
                    proxypassword = oFTPFormatSettings.ProxyPassword 'Proxy Password
                    myProxy = New System.Net.WebProxy()
                    myProxy.Address = New Uri(proxyaddress)
                    myProxy.Credentials = New System.Net.NetworkCredential(proxyuser, proxypassword)
                    client.Proxy = myProxy
                End If
                fdir = oFTPFormatSettings.Directory 'Folder in FTP
                If oFTPFormatSettings.Port <> "" Then
                    fhost = fhost & ":" & oFTPFormatSettings.Port
                End If
                HostAddress = "ftp://" & fhost & "/" & fdir & "/" & SourceFileInfo.Name
                Dim fr As FileStream
                Dim fw As StreamWriter
                ' Any earlier file of the same name is deleted first, so the file ends up holding
                ' only this call's text plus the line break that WriteLine adds.
                If File.Exists(SourceFileName) = True Then
                    File.Delete(SourceFileName)
                End If
                If File.Exists(SourceFileName) = False Then
                    fr = New FileStream(SourceFileName, FileMode.Append, FileAccess.Write)
                    fw = New StreamWriter(fr)
                    fw.BaseStream.Seek(0, SeekOrigin.End)
                Else
                    fr = New FileStream(SourceFileName, FileMode.Truncate, FileAccess.Write)
                    fw = New StreamWriter(fr)
                    fw.BaseStream.Seek(0, SeekOrigin.End)
                End If
                fw.WriteLine(sb.ToString())
                fw.Close()
                fr.Close()
                ' IsSuccess is set before the upload and cleared only if UploadFile throws.
                IsSuccess = True
                Try
                    client.UploadFile(HostAddress, SourceFileName) 'Source File
                Catch ex As Exception
                    IsSuccess = False
                End Try

                ' The local file is removed whether or not the upload worked.
                If File.Exists(SourceFileName) = True Then
                    File.Delete(SourceFileName)
                End If

            ElseIf oFTPFormatSettings.SettingsType = "SFTP" Then
            ElseIf oFTPFormatSettings.SettingsType = "WebDav" Then
                Dim client As New System.Net.WebClient
                Dim SourceFileInfo As New IO.FileInfo(SourceFileName)
                Dim fhost As String
                Dim fdir As String
                Dim fpass As String
                Dim fuser As String
                Dim HostAddress As String
                fhost = oFTPFormatSettings.HostName 'server
                fuser = oFTPFormatSettings.UserName 'Username
                fpass = oFTPFormatSettings.UserPassword 'Password
                client.Credentials = New System.Net.NetworkCredential(fuser, fpass) ' setting login and pass to the FTP
                Dim myProxy As System.Net.WebProxy
                Dim proxyaddress As String
                Dim proxyuser As String
                Dim proxypassword As String
                If oFTPFormatSettings.EnableProxy = "1" Then
                    proxyaddress = "http://" & oFTPFormatSettings.ProxyAddress 'Proxy Server
                    proxyuser = oFTPFormatSettings.ProxyUserName 'Proxy Username
                    proxypassword = oFTPFormatSettings.ProxyPassword 'Proxy Password
                    myProxy = New System.Net.WebProxy()
                    myProxy.Address = New Uri(proxyaddress)
                    myProxy.Credentials = New System.Net.NetworkCredential(proxyuser, proxypassword)
                    client.Proxy = myProxy
                End If

                fdir = oFTPFormatSettings.Directory 'Folder in FTP
                HostAddress = "ftp://" & fhost & "/" & fdir & "/" & SourceFileInfo.Name
                Dim fr As FileStream
                Dim fw As StreamWriter
                If File.Exists(SourceFileName) = True Then
                    File.Delete(SourceFileName)
                End If
                If File.Exists(SourceFileName) = False Then
                    fr = New FileStream(SourceFileName, FileMode.Append, FileAccess.Write)
                    fw = New StreamWriter(fr)
                    fw.BaseStream.Seek(0, SeekOrigin.End)
                Else
                    fr = New FileStream(SourceFileName, FileMode.Truncate, FileAccess.Write)
                    fw = New StreamWriter(fr)
                    fw.BaseStream.Seek(0, SeekOrigin.End)
                End If
                fw.WriteLine(sb.ToString())
                fw.Close()
                fr.Close()
                ' An empty Port is set to 443 on the shared settings object itself, so that value
                ' stays until GetFTPFormatSettings reloads the settings on the next pass.
                If oFTPFormatSettings.Port = "" Then
                    oFTPFormatSettings.Port = "443"
                End If

                ' Unlike the FTP branch, this branch passes the HostName setting to
                ' UploadHTTPSFile as a full URL, and that method applies Port and Directory.
                IsSuccess = UploadHTTPSFile(oFTPFormatSettings.HostName, oFTPFormatSettings.Port, oFTPFormatSettings.UserName, oFTPFormatSettings.UserPassword, oFTPFormatSettings.Directory, SourceFileName)
                If File.Exists(SourceFileName) = True Then
                    File.Delete(SourceFileName)
                End If
            End If

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Returns True when LogFormat equals a whole line of Logs\&lt;FileName&gt; under the base
    ''' directory. Returns False when no line matches or the file cannot be opened, for example
    ''' because it does not exist. The Logs folder is created first if it is missing.
    ''' </summary>
    Public Function CheckDuplicateValue(ByVal LogFormat As String, ByVal FileName As String) As Boolean

        If IO.Directory.Exists(AppDomain.CurrentDomain.BaseDirectory & "Logs") = False Then
            IO.Directory.CreateDirectory(AppDomain.CurrentDomain.BaseDirectory & "Logs")
        End If
        Dim FilePath As String = AppDomain.CurrentDomain.BaseDirectory & "Logs\" & FileName
        Dim fileExists As Boolean = False
        Dim Lcount As Integer = 0
        Try
            Using sr As StreamReader = File.OpenText(FilePath)
                Dim s As String = sr.ReadLine()
                While s IsNot Nothing
                    ' The comparison is exact, and the search stops at the first matching line.
                    If s = LogFormat Then
                        Return True
                    End If
                    s = sr.ReadLine()
                End While
                sr.Dispose()
                sr.Close()
            End Using
        Catch ex As Exception
            Return False
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Appends one field of an export line, followed by the separator, to the ByRef LogFormat.
    ''' objDropDownList names the field kind; objTextBoxField is its width, date format, in-label or
    ''' fixed text; objTextField2 is the out-label. sSource and sPreviousPage are used only for the
    ''' altinout lookup. An unknown kind appends nothing, not even a separator.
    ''' </summary>
    Public Function CreateFormat(ByVal objDropDownList As String, ByVal objTextBoxField As String, ByVal objTextField2 As String, ByVal DeviceId As String, ByVal DeviceName As String, ByVal EmployeeCodeinDevice As String, ByVal EmployeeCode As String, ByVal PunchDateTime As String, ByVal LogDirection As String, ByVal DeviceDirection As String, ByRef LogFormat As String, ByVal sSource As String, ByVal sPreviousPage As String)
        Dim FieldSpearatorStr As String
        Dim Field_Sepeartor As String = oFTPFormatSettings.FieldSeperator
        FieldSpearatorStr = ""
        ' The FieldSeperator names map to a comma, a space, a tab or nothing; an unrecognised name
        ' also gives no separator.
        If Field_Sepeartor = "Comma" Then
            FieldSpearatorStr = ","
        ElseIf Field_Sepeartor = "Space" Then
            FieldSpearatorStr = " "
        ElseIf Field_Sepeartor = "Tab" Then
            FieldSpearatorStr = vbTab
        ElseIf Field_Sepeartor = "None" Then
            FieldSpearatorStr = ""
        End If


        If objDropDownList = "Device SerialNumber" Then
            LogFormat = LogFormat & FormatFieldValue(DeviceId, objTextBoxField) & FieldSpearatorStr
        ElseIf objDropDownList = "Device Name" Then
            LogFormat = LogFormat & FormatFieldValue(DeviceName, objTextBoxField) & FieldSpearatorStr
        ElseIf objDropDownList = "Employee Code" Then
            LogFormat = LogFormat & FormatFieldValue(EmployeeCode, objTextBoxField) & FieldSpearatorStr
        ElseIf objDropDownList = "Employee Device Code" Then
            LogFormat = LogFormat & FormatFieldValue(EmployeeCodeinDevice, objTextBoxField) & FieldSpearatorStr
        ElseIf objDropDownList = "Punch Date Time" Then
            ' "Punch Date Time" uses objTextBoxField as a .NET date format string, so
            ' "yyyyMMddHHmm" gives twelve digits.
            LogFormat = LogFormat & CType(PunchDateTime, Date).ToString(objTextBoxField) & FieldSpearatorStr
        ElseIf objDropDownList = "Direction" Then
            Dim DirectionINField As String = objTextBoxField
            Dim DirectionOUTField As String = objTextField2
            ' For "inout", LogDirection is compared with 0 and 1 as a number; any other value
            ' appends nothing.
            If DeviceDirection = "inout" Then
                If LogDirection = 0 Then
                    LogFormat = LogFormat & DirectionINField & FieldSpearatorStr
                ElseIf LogDirection = 1 Then
                    LogFormat = LogFormat & DirectionOUTField & FieldSpearatorStr
                End If
            ElseIf DeviceDirection = "altinout" Then
                Dim LastDirection As String = ""
                Dim ServiceErr As New ErrorObj
                ' For "altinout", the field is the opposite of the employee's previous direction
                ' as returned by GetLastDirection, so a punch after an "in" is written as out. If
                ' the lookup returns neither "in" nor "out", the field and its separator are both
                ' left out.
                LastDirection = ServiceManagement.GetLastDirection(CType(PunchDateTime, Date), EmployeeCodeinDevice, ServiceErr, sSource, sPreviousPage)
                If LastDirection = "in" Then
                    LogFormat = LogFormat & DirectionOUTField & FieldSpearatorStr
                ElseIf LastDirection = "out" Then
                    LogFormat = LogFormat & DirectionINField & FieldSpearatorStr
                End If
            ElseIf DeviceDirection = "in" Then
                LogFormat = LogFormat & DirectionINField & FieldSpearatorStr
            ElseIf DeviceDirection = "out" Then
                LogFormat = LogFormat & DirectionOUTField & FieldSpearatorStr
            End If
        ElseIf objDropDownList = "Time in Minutes" Then
            Dim TimeMinutestr As String = ""
            ' "Time in Minutes" is the hour times 60 plus the minutes, so 13:45 gives 825; the
            ' result is then zero-padded to the configured width.
            TimeMinutestr = FormatFieldValue(CType(CType(CType(PunchDateTime, Date).ToString("HH"), Integer) * 60 + CType(CType(PunchDateTime, Date).ToString("mm"), Integer), String), objTextBoxField)
            LogFormat = LogFormat & TimeMinutestr & FieldSpearatorStr
        ElseIf objDropDownList = "Reserved Field" Then
            ' "Reserved Field" writes the configured text exactly as it stands.
            Dim ReservedString As String = objTextBoxField
            LogFormat = LogFormat & ReservedString & FieldSpearatorStr
        End If
    End Function

    ''' <summary>
    ''' Left-pads FieldValue with zeros to Fieldlength characters, so "42" with width "5" gives
    ''' "00042". A longer value is returned unchanged, an empty width skips padding, and a
    ''' non-numeric width throws.
    ''' </summary>
    Public Function FormatFieldValue(ByVal FieldValue As String, ByVal Fieldlength As String) As String

        If Fieldlength <> "" Then
            FieldValue = FieldValue.PadLeft(CType(Fieldlength, Integer), CType("0", Char))
        End If
        FormatFieldValue = FieldValue
    End Function
#End Region

    ''' <summary>
    ''' Returns True exactly when the update reports an empty error message.
    ''' </summary>
    Public Function UpdateDeviceTransactionStamp(ByVal SerialNumber As String, ByVal TransactionStamp As String, ByVal sSource As String) As Boolean
        Dim objErrorObj As New ErrorObj
        ServiceManagement.UpdateDeviceTransactionStampBySerialNumber(SerialNumber, TransactionStamp, objErrorObj, sSource, Application("GlobalPageRequestURL").ToString)
        If Not objErrorObj.Message = "" Then
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Resolves a serial number to DeviceId, MasterId and FaceDeviceType, and decides
    ''' ValidActivatedDevice. Returns False when the lookup reports an error or finds no device
    ''' (DeviceId 0), and True otherwise, whatever the activation outcome. ValidActivatedDevice
    ''' starts False and becomes True when the stored activation code equals the actual one, or when
    ''' the activation service call fails or returns an empty string.
    ''' </summary>
    Public Function CheckDeviceExists(ByVal SerialNumber As String, ByRef DeviceId As Integer, ByVal sSource As String, ByVal DirPath As String, ByRef MasterId As Integer, ByRef FaceDeviceType As String, ByRef ValidActivatedDevice As Boolean) As Boolean
        Dim objErrorObj As New ErrorObj
        DeviceId = 0
        Dim DeviceActivationCode As String = ""
        Dim DeviceCodeDirectory As String = ""
        ValidActivatedDevice = False
        ServiceManagement.GetDeviceIdBySerialNumber(SerialNumber, DeviceId, objErrorObj, sSource, Application("GlobalPageRequestURL").ToString, MasterId, FaceDeviceType, DeviceCodeDirectory)

        If Not objErrorObj.Message = "" Then
            Return False
        End If
        If DeviceId <> 0 Then

            Dim strDeviceResponse As String = ""
            Dim dtSource As New DataTable("SourceTableName")
            '**********************************Checking Activation Code*********************
            ServiceManagement.GetActualDeviceActivationCode(SerialNumber, DeviceActivationCode)
            ' When the stored code in DeviceCodeDirectory differs from the code returned by
            ' GetActualDeviceActivationCode, the remote activation service is asked, with a
            ' ten-second timeout, using a metadata table built from the master settings.
            If DeviceCodeDirectory <> DeviceActivationCode Then
                Dim objMasterSettings As New MasterSettings
                ServiceManagement.GetMasterSettingsDetails(objMasterSettings, objErrorObj, sSource, Application("GlobalPageRequestURL").ToString, False)
                DeviceManagement.CreateMetaDatatableForDeviceActivationService(dtSource, SerialNumber, objMasterSettings)

                Try
                    Dim objActivationService As New DeviceActivationReference.DeviceActivationCodeWebService
                    objActivationService.Timeout = 10000
                    strDeviceResponse = objActivationService.CheckForDeviceActivationCode(dtSource, DeviceCodeDirectory)
                    ' A non-empty DeviceCodeDirectory after the service call is saved as the
                    ' device's activation code.
                    If DeviceCodeDirectory <> "" Then
                        objErrorObj = New ErrorObj
                        ServiceManagement.UpdateDeviceActivationCodeBySerialNumber(DeviceId, DeviceCodeDirectory, objErrorObj, sSource, Application("GlobalPageRequestURL").ToString)
                    End If
                Catch ex As Exception
                    ' A failed or timed-out call leaves the response empty, and the test below
                    ' then treats the device as valid.
                    strDeviceResponse = ""
                End Try

                objMasterSettings = Nothing

            Else
                strDeviceResponse = "Already exists in DB"
            End If
            ' There are three cases. Codes equal from the start give the "Already exists in DB"
            ' response and the device is valid. A non-empty service response is valid only if the
            ' codes now match. An empty response is valid.
            If strDeviceResponse <> "" Then
                If DeviceCodeDirectory = DeviceActivationCode Then
                    ValidActivatedDevice = True
                End If
            Else
                ValidActivatedDevice = True
            End If

            dtSource.Dispose()
            dtSource = Nothing
            '*******************************************************************************
            Return True
        Else

            Return False
        End If
    End Function

    ''' <summary>
    ''' Inserts one transaction payload's punches through AddDeviceLogsForWebMonthwise, passing the
    ''' parallel-database settings and the verify-mode names. Payloads containing "CMD=uploadphoto"
    ''' are accepted without any insert and without setting isDirty. isDirty comes back True on
    ''' success and on duplicate-key errors, which count as already stored; any other error sets it
    ''' False and returns False, so the caller keeps the row.
    ''' </summary>
    Public Function AddMonthwiseDeviceLogs(ByVal DeviceId As Integer, ByVal strData As String, ByRef isDirty As Boolean, ByRef IsErrorOccured As Boolean, ByVal SerialNo As String, ByVal sSource As String, ByVal DirPath As String, ByVal MasterId As Integer) As Boolean
        If strData.Contains("CMD=uploadphoto") = True Then
            Return True
        End If

        Dim objErrorObj As New ErrorObj
        Dim lcnt As Integer = 0
        ServiceManagement.AddDeviceLogsForWebMonthwise(DeviceId, strData, isDirty, objErrorObj, oParallelDatabaseDetails, sSource, SerialNo, Application("GlobalPageRequestURL").ToString, MasterId, dictVerifyMode)
        isDirty = True
        If Not objErrorObj.Message = "" Then
            ' ErrorOccured's result is not used here; the PRIMARY KEY test that follows makes the
            ' decision.
            ErrorOccured(objErrorObj, strData, SerialNo, sSource, "AddMonthwiseDeviceLogs", DirPath)
            If objErrorObj.Message.Contains("PRIMARY KEY") Then
                Return True
            Else
                isDirty = False
                Return False
            End If
        End If
        Return True
    End Function

    ''' <summary>
    ''' Classifies an ErrorObj by its message only. A message containing PRIMARY KEY returns False,
    ''' treating the record as already stored; any other non-empty message returns True; an empty
    ''' message returns False. Callers treat True as a failure that stops their current payload.
    ''' </summary>
    Public Function ErrorOccured(ByVal objErrorObj As ErrorObj, ByVal StrData As String, ByVal SerialNo As String, ByVal sSource As String, ByVal FunName As String, ByVal DirPath As String) As Boolean
        If objErrorObj.Message.Contains("PRIMARY KEY") Then
            'It is treated as normal text - records already exists
            Return False
        ElseIf Not objErrorObj.Message = "" Then
            Return True
        End If

        Return False
    End Function

    ''' <summary>
    ''' Follows the same result rule as UpdateDeviceTransactionStamp, applied to the device's
    ''' operation stamp.
    ''' </summary>
    Public Function UpdateDeviceOpStamp(ByVal SerialNumber As String, ByVal OpStamp As String, ByVal sSource As String) As Boolean
        Dim objErrorObj As New ErrorObj
        ServiceManagement.UpdateDeviceOpStampBySerialNumber(SerialNumber, OpStamp, objErrorObj, sSource, Application("GlobalPageRequestURL").ToString)
        If Not objErrorObj.Message = "" Then
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Splits a user-dump payload into lines and hands each line to the handler named by its tag.
    ''' The first handler that returns False stops the walk and makes the whole call return False,
    ''' so the caller keeps the dump row.
    ''' </summary>
    Public Function ExecuteOperation(ByVal SerialNumber As String, ByVal strData As String, ByVal sSource As String, ByVal DirPath As String, ByVal DeviceId As String, ByVal MasterId As String, ByVal FaceDeviceType As String) As Boolean
        ' LF becomes CRLF and the text is split on CR, so every element after the first starts
        ' with an LF. For example, "USER PIN=1" LF "FP PIN=1" LF splits into "USER PIN=1", LF+"FP
        ' PIN=1" and a lone LF.
        strData = strData.Replace(vbLf, vbCrLf)

        Dim strData1() As String = strData.Split(Chr(13))
        Dim x As Integer
        ' The loop stops one element short of the end, so the text after the final CR is not
        ' examined; that text is empty, apart from its LF, when the payload ends with a newline.
        For x = 0 To strData1.Length - 2
            Dim EachLine As String = strData1(x)
            Dim strTemp() As String = EachLine.Split(CType(vbTab, Char))
            If strTemp(0).Contains("USER PIN") Then 'OK
                If AddUsers(SerialNumber, strData1(x), sSource, DirPath, DeviceId, MasterId) = False Then
                    Return False
                End If
            ElseIf strTemp(0).Contains("FP PIN") Then 'OK
                If AddUserFPs(SerialNumber, strData1(x), sSource, DirPath, DeviceId, MasterId) = False Then
                    Return False
                End If
            ElseIf strTemp(0).Contains("OPLOG 9") Then
                Continue For
            ElseIf strTemp(0).Contains("OPLOG 13") Then 'Clear all data
                If DeleteAllUsers() = False Then
                    Return False
                End If
            ElseIf strTemp(0).Contains("BIODATA Pin") Then
                If AddUserBiodata(SerialNumber, strData1(x), sSource, DirPath, DeviceId, MasterId, FaceDeviceType) = False Then
                    Return False
                End If
            ElseIf strTemp(0).Contains("FACE PIN") Then ' Face templates OK
                If AddUserFaces(SerialNumber, strData1(x), sSource, DirPath, DeviceId, MasterId) = False Then
                    Return False
                End If
            ElseIf strTemp(0).Contains("BIOPHOTO PIN") Then ' Face templates
                If AddUserFaces(SerialNumber, strData1(x), sSource, DirPath, DeviceId, MasterId) = False Then
                    Return False
                End If
            ElseIf strTemp(0).Contains("USERPIC PIN") Then  '  Userpic OK
                If AddUserPic(SerialNumber, strData1(x), sSource, DirPath, DeviceId, MasterId) = False Then
                    Return False
                End If
            End If
        Next
        Return True
    End Function

    Public Function DeleteAllUsers() As Boolean
        Dim objErrorObj As New ErrorObj

        Return True
    End Function

    ''' <summary>
    ''' Saves each USER PIN line in strData as an employee's device data and, for a master device,
    ''' queues Add User commands to its slaves. Returns False only when an exception escapes a line;
    ''' errors reported through objErrorObj are passed to ErrorOccured but do not stop the loop.
    ''' </summary>
    Public Function AddUsers(ByVal SerialNo As String, ByVal strData As String, ByVal sSource As String, ByVal DirPath As String, ByVal DeviceId As String, ByVal MasterId As String) As Boolean
        Dim objErrorObj As New ErrorObj
        Dim passwd As String = ""
        Dim pr As String = "0"
        Dim Card As String = ""
        Dim grp As String = ""
        Dim Templatesval As String = ""
        Dim vbpwd As String = "9"
        Dim strFPS As New ArrayList
        strData = strData.Replace(vbLf, vbCrLf)

        Dim strDevLines() As String = strData.Split(vbCr)
        Dim objslavedevices As New DataView

        ' MasterId arrives as a string and is converted. The value 1 marks a master device, and
        ' only then are its slave devices loaded.
        If CType(MasterId, Double) = 1 Then
            ServiceManagement.GetSlaveDeviceListByMaster(objslavedevices, DeviceId, objErrorObj, sSource, Application("GlobalPageRequestURL").ToString)
        End If


        objErrorObj = New ErrorObj
        Dim lcount As Integer
        Try
            For lcount = 0 To strDevLines.Length - 1
                Dim strTempDevModel() As String = strDevLines(lcount).Split(CType("=", Char))
                If strTempDevModel(0).Contains("USER PIN") Then
                    strDevLines(lcount) = strDevLines(lcount).Replace(vbTab, vbTab)
                    Dim str() As String = strDevLines(lcount).Split(vbTab)
                    Dim dtmuser As New Employee
                    objErrorObj = New ErrorObj
                    ' Field 0 holds "USER PIN=<code>" and field 1 holds "Name=<name>". A line with
                    ' no tab makes str(1) throw, which ends the whole call with False.
                    dtmuser.DeviceCode = str(0).Replace("USER PIN=", "")
                    dtmuser.DeviceCode = Trim(dtmuser.DeviceCode.Replace(vbLf, ""))
                    dtmuser.EmployeeName = Trim(str(1).Replace("Name=", ""))
                    ' Card and Grp are reset for every line, but passwd and pr are declared
                    ' outside the loop, so a line without Passwd= or Pri= keeps the value from the
                    ' previous line.
                    Card = ""
                    grp = "0"

                    Dim intk As Integer
                    Try
                        For intk = 0 To str.Length - 1
                            If str(intk).Contains("Passwd=") Then
                                passwd = str(intk).Replace("Passwd=", "")
                            ElseIf str(intk).Contains("Vice") Then
                                Continue For
                            ElseIf str(intk).Contains("Card=") Then
                                Card = str(intk).Replace("Card=", "")
                                Card = Card.Replace("Vice", "")
                            ElseIf str(intk).Contains("Grp=") Then
                                grp = str(intk).Replace("Grp=", "")
                            ElseIf str(intk).Contains("Pri=") Then
                                pr = str(intk).Replace("Pri=", "")
                            End If
                        Next
                    Catch ex As Exception

                    End Try
                    dtmuser.DeviceExpiryRule = 0
                    dtmuser.DeviceExpirySartDate = "2000-01-01"
                    dtmuser.DeviceExpiryEndDate = "2025-01-01"
                    Try
                        ' Expiry fields are read by position, at fields 9 to 11. A rule other than
                        ' 1, or a line too short to have them, keeps rule 0 and the default start
                        ' and end dates.
                        dtmuser.DeviceExpiryRule = CType(Trim(str(9).Replace("Expires=", "")), Integer)
                        If dtmuser.DeviceExpiryRule = 1 Then
                            dtmuser.DeviceExpirySartDate = CType(Trim(str(10).Replace("StartDatetime=", "")), String)
                            dtmuser.DeviceExpiryEndDate = CType(Trim(str(11).Replace("EndDatetime=", "")), String)
                        Else
                            dtmuser.DeviceExpiryRule = 0
                        End If
                    Catch ex As Exception

                    End Try
                    Dim masterEmpId As Integer = 0
                    ' pr must be an integer, or the line throws and the call returns False.
                    Dim slaveEmpId As Integer = CType(pr, Integer)
                    Dim deviceEmpId As Integer = CType(pr, Integer)
                    ' The device code is resolved to masterEmpId. The user is then linked to the
                    ' device, and the name, password, card and group are saved, including for the
                    ' slaves in objslavedevices.
                    ServiceManagement.getEmployeeIdbyDeviceCodeForWeb(sSource, dtmuser.DeviceCode, 1, masterEmpId, objErrorObj, deviceEmpId, Application("GlobalPageRequestURL").ToString(), DeviceId, MasterId, "", 0)
                    objErrorObj = New ErrorObj
                    ServiceManagement.InsertToDeviceUsers(sSource, DeviceId, masterEmpId, grp, objErrorObj, Application("GlobalPageRequestURL").ToString)

                    objErrorObj = New ErrorObj
                    ' The fingerprint list is empty here, the version is "9" and the index is -1;
                    ' fingerprints arrive on FP PIN lines handled by AddUserFPs.
                    ServiceManagement.SaveEmployeeBioForWeb(sSource, masterEmpId, dtmuser.EmployeeName, passwd, Card, CType(grp, Integer), strFPS, Templatesval, vbpwd, _
                     objErrorObj, Application("GlobalPageRequestURL").ToString, objslavedevices, dtmuser.DeviceCode, dtmuser.DeviceExpiryRule.ToString, _
                     dtmuser.DeviceExpirySartDate, dtmuser.DeviceExpiryEndDate, -1)

                    ' dbPr is the privilege sent to the slaves. It is taken from slaveEmpId when
                    ' the two ids differ, and that privilege is then also saved for the employee.
                    Dim dbPr As Integer = deviceEmpId
                    If slaveEmpId <> deviceEmpId Then
                        pr = CType(slaveEmpId, String)
                        dbPr = CType(pr, Integer)
                        ServiceManagement.SaveEmployeePrivilege(masterEmpId, pr, objErrorObj, sSource, Application("GlobalPageRequestURL").ToString)
                    End If

                    ' Slave commands are queued only when the employee id resolved and the device
                    ' has at least one slave.
                    If masterEmpId > 0 Then
                        'Update those users which are not added earlier as empid does not exists
                        Try
                            If objslavedevices.Count > 0 Then
                                ExecuteDeviceCommands_AddUser(dtmuser.DeviceCode, dtmuser.EmployeeName, dbPr, passwd, Card, grp, objslavedevices, sSource, dtmuser.DeviceExpiryRule.ToString, dtmuser.DeviceExpirySartDate, dtmuser.DeviceExpiryEndDate)
                            End If

                        Catch ex As Exception
                        End Try
                    End If
                    ' The error result is not checked, so processing goes on to the next line.
                    ErrorOccured(objErrorObj, strDevLines(lcount) + "/" + strData, SerialNo, sSource, "AddUsers", DirPath)
                End If
            Next
        Catch ex As Exception
            ' lcount still holds the index of the failing line, so that line and the whole payload
            ' are passed to ErrorOccured.
            objErrorObj = New ErrorObj
            objErrorObj.Message = "AddUser: " + ex.Message
            ErrorOccured(objErrorObj, strDevLines(lcount) + "/" + strData, SerialNo, sSource, "AddUsers", DirPath)

            Return False
        End Try
        objslavedevices.Dispose()
        objslavedevices = Nothing
        strFPS = Nothing

        Return True
    End Function

    ''' <summary>
    ''' Saves each FP PIN line as one fingerprint template. Fields are read by position: 0 is PIN, 1
    ''' FID, 2 Size and 4 TMP; field 3 is not read. The first line whose save reports an error other
    ''' than a duplicate key, or any exception, returns False.
    ''' </summary>
    Public Function AddUserFPs(ByVal SerialNo As String, ByVal strData As String, ByVal sSource As String, ByVal DirPath As String, ByVal DeviceId As String, ByVal MasterId As String) As Boolean
        Dim objErrorObj As New ErrorObj
        Dim passwd As String = ""
        Dim vg As String = "0"
        Dim Card As String = ""
        Dim DuressBit As Integer = 0
        Dim Templatesval As String = ""
        Dim vbpwd As String = "9"
        Dim TemplateValue As String = ""
        Dim Size As Integer = 0
        Dim FingerIndex As String = ""
        Dim Values As String
        strData = strData.Replace(vbLf, vbCrLf)
        Dim strDevLines() As String = strData.Split(vbCr) 'Call the procedure for processlogs by each device
        Dim objslavedevices As New DataView
        If CType(MasterId, Double) = 1 Then
            ServiceManagement.GetSlaveDeviceListByMaster(objslavedevices, DeviceId, objErrorObj, sSource, Application("GlobalPageRequestURL").ToString)
        End If
        Dim lcount As Integer
        Try
            For lcount = 0 To strDevLines.Length - 1
                Dim strTempDevModel() As String = strDevLines(lcount).Split(CType("=", Char))
                If strTempDevModel(0).Contains("FP PIN") Then
                    Dim strFPS As New ArrayList
                    Dim dtmuser As New Employee
                    objErrorObj = New ErrorObj
                    strDevLines(lcount) = strDevLines(lcount).Replace(vbTab, vbTab)
                    Dim str() As String = strDevLines(lcount).Split(vbTab)
                    dtmuser.DeviceCode = str(0).Replace("FP PIN=", "")
                    dtmuser.DeviceCode = Trim(dtmuser.DeviceCode.Replace(vbLf, ""))
                    FingerIndex = str(1).Replace("FID=", "")
                    ' Size is converted from text by late binding; a non-numeric Size throws and
                    ' the call returns False.
                    Size = str(2).Replace("Size=", "")
                    ' The template version is "9" for sizes under 700 and "10" otherwise, so
                    ' Size=512 gives 9 and Size=1024 gives 10.
                    If Size < 700 Then
                        vbpwd = "9"
                    Else
                        vbpwd = "10"
                    End If
                    TemplateValue = str(4).Replace("TMP=", "")
                    strFPS.Add(TemplateValue)
                    Dim masterEmpId As Integer = 0
                    ServiceManagement.getEmployeeIdbyDeviceCodeForWeb(sSource, dtmuser.DeviceCode, 1, masterEmpId, objErrorObj, CType(vg, Integer), Application("GlobalPageRequestURL").ToString(), DeviceId, MasterId, "", 0)
                    objErrorObj = New ErrorObj
                    Values = ""
                    ' Each template is saved with the finger index taken from FID; name, password
                    ' and card are passed empty and the expiry rule as "-1".
                    ServiceManagement.SaveEmployeeBioForWeb(sSource, masterEmpId, Values, passwd, Card, DuressBit, strFPS, Templatesval, vbpwd, objErrorObj, Application("GlobalPageRequestURL").ToString, _
                        objslavedevices, dtmuser.DeviceCode, "-1", "", "", CType(FingerIndex, Integer))
                    If ErrorOccured(objErrorObj, strDevLines(lcount) + "/" + strData, SerialNo, sSource, "AddUserFPs", DirPath) = True Then
                        Return False
                    End If
                End If
            Next
        Catch ex As Exception
            objErrorObj = New ErrorObj
            objErrorObj.Message = "AddUserFPs: " + ex.Message
            ErrorOccured(objErrorObj, strDevLines(lcount) + "/" + strData, SerialNo, sSource, "AddUserFPs", DirPath)
            Return False
        End Try
        objslavedevices.Dispose()
        objslavedevices = Nothing
        Return True
    End Function

    ''' <summary>
    ''' Saves face templates from FACE PIN lines and face photos from BIOPHOTO PIN lines as
    ''' encrypted "Face" biodata, through SaveEmployeeFace and SaveEmployeeAndroidFace respectively.
    ''' Returns False on the first classified error or on any exception.
    ''' </summary>
    Public Function AddUserFaces(ByVal SerialNo As String, ByVal strData As String, ByVal sSource As String, ByVal DirPath As String, ByVal DeviceId As String, ByVal MasterId As String) As Boolean
        Dim objErrorObj As New ErrorObj
        Dim passwd As String = ""
        Dim vg As String = "0"
        Dim grp As String = ""
        Dim pr As Integer = 0
        Dim Templatesval As String = ""
        Dim vbpwd As String = "9"
        Dim TemplateValue As String = ""
        Dim Size As Integer = 0
        Dim strFPS As ArrayList = Nothing
        Dim FingerIndex As String = ""
        Dim Values As String
        strData = strData.Replace(vbLf, vbCrLf)
        Dim strDevLines() As String = strData.Split(vbCr) 'Call the procedure for processlogs by each device
        Dim objslavedevices As New DataView
        If CType(MasterId, Double) = 1 Then
            ServiceManagement.GetSlaveDeviceListByMaster(objslavedevices, DeviceId, objErrorObj, sSource, Application("GlobalPageRequestURL").ToString)
        End If
        Dim lcount As Integer
        Try
            For lcount = 0 To strDevLines.Length - 1
                Dim strTempDevModel() As String = strDevLines(lcount).Split(CType("=", Char))
                If strTempDevModel(0).Contains("FACE PIN") Then 'OK Dt: 2013-07-11
                    Dim lsttemplates As New List(Of BioDataBioTemplate)
                    Dim objtemplates As New BioDataBioTemplate
                    Dim dtmuser As New Employee
                    objErrorObj = New ErrorObj
                    strDevLines(lcount) = strDevLines(lcount).Replace(vbTab, vbTab)
                    Dim str() As String = strDevLines(lcount).Split(vbTab)
                    dtmuser.DeviceCode = str(0).Replace("FACE PIN=", "")
                    dtmuser.DeviceCode = Trim(dtmuser.DeviceCode.Replace(vbLf, ""))
                    FingerIndex = str(1).Replace("FID=", "")
                    Try
                        ' FACE lines use the upper-case key SIZE=. An unreadable size defaults to
                        ' 1648, which selects version 10.
                        Size = CType(str(2).Replace("SIZE=", ""), Integer)
                    Catch ex As Exception
                        Size = 1648
                    End Try

                    If Size < 700 Then
                        vbpwd = "9"
                    Else
                        vbpwd = "10"
                    End If
                    TemplateValue = str(4).Replace("TMP=", "")
                    Values = TemplateValue
                    ' The template is encrypted with Encryption64 before it is stored.
                    Templatesval = Encryption64.Encrypt(Values, "YOUR_ENCRYPTION_KEY")

                    objtemplates.Biotype = "Face"
                    objtemplates.Version = vbpwd
                    objtemplates.BiodataIndex = CType(FingerIndex, Integer)
                    objtemplates.BiodataTemplate = Templatesval
                    lsttemplates.Add(objtemplates)

                    Dim masterEmpId As Integer = 0
                    ServiceManagement.getEmployeeIdbyDeviceCodeForWeb(sSource, dtmuser.DeviceCode, 1, masterEmpId, objErrorObj, CType(vg, Integer), Application("GlobalPageRequestURL").ToString(), DeviceId, MasterId, "", 0)
                    objErrorObj = New ErrorObj
                    Values = ""
                    ServiceManagement.SaveEmployeeFace(sSource, masterEmpId, lsttemplates, objErrorObj, Application("GlobalPageRequestURL").ToString, objslavedevices, dtmuser.DeviceCode)

                    If ErrorOccured(objErrorObj, strDevLines(lcount) + "/" + strData, SerialNo, sSource, "AddUserFaces", DirPath) = True Then
                        Return False
                    End If
                ElseIf strTempDevModel(0).Contains("BIOPHOTO PIN") Then 'WORKING
                    Dim lsttemplates As New List(Of BioDataBioTemplate)
                    Dim objtemplates As New BioDataBioTemplate
                    Dim dtmuser As New Employee
                    objErrorObj = New ErrorObj
                    strDevLines(lcount) = strDevLines(lcount).Replace(vbTab, vbTab)
                    Dim str() As String = strDevLines(lcount).Split(vbTab)
                    dtmuser.DeviceCode = str(0).Replace("BIOPHOTO PIN=", "")
                    dtmuser.DeviceCode = Trim(dtmuser.DeviceCode.Replace(vbLf, ""))
                    ' BIOPHOTO entries always use biodata index 121. Size is field 3 with the key
                    ' Size= and defaults to 309520; the image is field 4, after Content=.
                    FingerIndex = "121"
                    Try
                        Size = CType(str(3).Replace("Size=", ""), Integer)
                    Catch ex As Exception
                        Size = 309520
                    End Try


                    If Size < 700 Then
                        vbpwd = "9"
                    Else
                        vbpwd = "10"
                    End If
                    TemplateValue = str(4).Replace("Content=", "")
                    Values = TemplateValue
                    Templatesval = Encryption64.Encrypt(Values, "YOUR_ENCRYPTION_KEY")

                    objtemplates.Biotype = "Face"
                    objtemplates.Version = vbpwd
                    objtemplates.BiodataIndex = CType(FingerIndex, Integer)
                    objtemplates.BiodataTemplate = Templatesval

                    lsttemplates.Add(objtemplates)

                    Dim masterEmpId As Integer = 0
                    ServiceManagement.getEmployeeIdbyDeviceCodeForWeb(sSource, dtmuser.DeviceCode, 1, masterEmpId, objErrorObj, CType(vg, Integer), Application("GlobalPageRequestURL").ToString(), DeviceId, MasterId, "", 0)
                    objErrorObj = New ErrorObj
                    Values = ""
                    ServiceManagement.SaveEmployeeAndroidFace(sSource, masterEmpId, lsttemplates, objErrorObj, Application("GlobalPageRequestURL").ToString, objslavedevices, dtmuser.DeviceCode)

                    If ErrorOccured(objErrorObj, strDevLines(lcount) + "/" + strData, SerialNo, sSource, "AddUserFaces", DirPath) = True Then
                        Return False
                    End If
                End If
            Next
        Catch ex As Exception
            objErrorObj = New ErrorObj
            objErrorObj.Message = "AddUserFaces: " + ex.Message
            ErrorOccured(objErrorObj, strDevLines(lcount) + "/" + strData, SerialNo, sSource, "AddUserFaces", DirPath)
            Return False
        End Try
        objslavedevices.Dispose()
        objslavedevices = Nothing
        Return True
    End Function

    ''' <summary>
    ''' Saves BIODATA Pin lines as fingerprint or palm templates. Fields are read by position: 0 is
    ''' Pin, 1 No (Android only), 2 Index, 3 Valid, 6 MajorVer and 9 Tmp. Errors are reported under
    ''' the name AddUserPalms.
    ''' </summary>
    Public Function AddUserBiodata(ByVal SerialNo As String, ByVal strData As String, ByVal sSource As String, ByVal DirPath As String, ByVal DeviceId As String, ByVal MasterId As String, ByVal FaceDeviceType As String) As Boolean
        Dim objErrorObj As New ErrorObj
        Dim passwd As String = ""
        Dim vg As String = "0"
        Dim grp As String = ""
        Dim pr As Integer = 0
        Dim psw As String = ""
        Dim Majorver As String = "5.0"
        Dim Templatesval As String = ""
        Dim FingerIndex As String = ""
        Dim Values As String

        strData = strData.Replace(vbLf, vbCrLf)
        Dim strDevLines() As String = strData.Split(vbCr) 'Call the procedure for processlogs by each device
        Dim objslavedevices As New DataView
        If CType(MasterId, Double) = 1 Then
            ServiceManagement.GetSlaveDeviceListByMaster(objslavedevices, DeviceId, objErrorObj, sSource, Application("GlobalPageRequestURL").ToString)
        End If
        Dim lcount As Integer
        Try
            For lcount = 0 To strDevLines.Length - 1
                Dim strTempDevModel() As String = strDevLines(lcount).Split(CType("=", Char))
                If strTempDevModel(0).Contains("BIODATA Pin") Then 'OK Dt: 2013-07-11
                    Dim lsttemplates As New List(Of BioDataBioTemplate)
                    Dim objtemplates As New BioDataBioTemplate
                    Dim dtmuser As New Employee
                    objErrorObj = New ErrorObj
                    strDevLines(lcount) = strDevLines(lcount).Replace(vbTab, vbTab)

                    Dim str() As String = strDevLines(lcount).Split(vbTab)
                    Dim strdtmuser As String = str(0).Trim.ToString
                    Dim strdtmusers() As String = strdtmuser.Split(CType("=", Char))

                    ' The device code is the text after the first "=". With no "=" in field 0 this
                    ' throws and the call returns False.
                    dtmuser.DeviceCode = strdtmusers(1).ToString
                    dtmuser.DeviceCode = Trim(dtmuser.DeviceCode.Replace(vbLf, ""))
                    FingerIndex = str(2).Replace("Index=", "")
                    ' For Android face devices, a No= value in field 1 replaces the Index value as
                    ' the biodata index.
                    If FaceDeviceType = "Android" Then
                        If str(1).ToString.Contains("No") Then
                            FingerIndex = str(1).Replace("No=", "")
                        End If
                    End If

                    Majorver = str(6).Replace("MajorVer=", "")

                    ' A MajorVer without a dot gets ".0" added, so "12" becomes "12.0".
                    If Majorver.Contains(".") Then
                    Else
                        Majorver += ".0"
                    End If

                    Templatesval = str(9).Replace("Tmp=", "")

                    objtemplates.Biotype = ""
                    objtemplates.BiodataType = ""
                    ' The type is found by searching the whole payload, not just this line:
                    ' "Type=1" is tested first, then "Type=8". With neither, Biotype and
                    ' BiodataType stay empty.
                    If strData.Contains("Type=1") Then
                        objtemplates.Biotype = "Fingerprint"
                        objtemplates.BiodataType = "1"
                    ElseIf strData.Contains("Type=8") Then
                        objtemplates.Biotype = "Palm"
                        objtemplates.BiodataType = "8"
                    End If
                    objtemplates.Version = Majorver
                    objtemplates.Valid = CType(str(3).Replace("Valid=", ""), Integer)
                    objtemplates.BiodataIndex = CType(FingerIndex, Integer)
                    objtemplates.BiodataTemplate = Templatesval
                    lsttemplates.Add(objtemplates)

                    Dim masterEmpId As Integer = 0

                    ' A parsed code that still contains the tag text is skipped without saving.
                    If dtmuser.DeviceCode.Contains("BIODATA Pin") = True Then
                        Continue For
                    Else
                        ServiceManagement.getEmployeeIdbyDeviceCodeForWeb(sSource, dtmuser.DeviceCode, 1, masterEmpId, objErrorObj, CType(vg, Integer), Application("GlobalPageRequestURL").ToString(), DeviceId, MasterId, "", 0)
                        objErrorObj = New ErrorObj
                        Values = ""
                        ServiceManagement.SaveEmployeeBioData(sSource, masterEmpId, lsttemplates, objErrorObj, Application("GlobalPageRequestURL").ToString, objslavedevices, dtmuser.DeviceCode)

                        If ErrorOccured(objErrorObj, strDevLines(lcount) + "/" + strData, SerialNo, sSource, "AddUserPalms", DirPath) = True Then
                            Return False
                        End If
                    End If

                End If
            Next
        Catch ex As Exception
            objErrorObj = New ErrorObj
            objErrorObj.Message = "AddUserPalms: " + ex.Message
            ErrorOccured(objErrorObj, strDevLines(lcount) + "/" + strData, SerialNo, sSource, "AddUserPalms", DirPath)
            Return False
        End Try
        objslavedevices.Dispose()
        objslavedevices = Nothing
        Return True
    End Function

    ''' <summary>
    ''' Saves the picture content of each USERPIC PIN line through SaveEmployeeBioPic. Fields are 0
    ''' PIN, 2 Size and 3 Content. Lines with empty content are skipped; the first classified error
    ''' or any exception returns False.
    ''' </summary>
    Public Function AddUserPic(ByVal SerialNo As String, ByVal strData As String, ByVal sSource As String, ByVal DirPath As String, ByVal DeviceId As String, ByVal MasterId As String) As Boolean
        Dim objErrorObj As New ErrorObj
        Dim BiodataPin As String
        Dim TotalDataString As String = ""
        Dim Size As Integer = 0

        strData = strData.Replace(vbLf, vbCrLf)
        Dim strDevLines() As String = strData.Split(vbCr) 'Call the procedure for processlogs by each device
        Dim objslavedevices As New DataView
        If CType(MasterId, Double) = 1 Then
            ServiceManagement.GetSlaveDeviceListByMaster(objslavedevices, DeviceId, objErrorObj, sSource, Application("GlobalPageRequestURL").ToString)
        End If
        Dim lcount As Integer
        Try
            For lcount = 0 To strDevLines.Length - 1
                ' Here the tag test splits on tab, where the other handlers split on "="; both
                ' leave the tag text in element 0.
                Dim strTempDevModel() As String = strDevLines(lcount).Split(CType(vbTab, Char))
                If strTempDevModel(0).Contains("USERPIC PIN") Then
                    Dim dtmuser As New Employee
                    objErrorObj = New ErrorObj
                    strDevLines(lcount) = strDevLines(lcount).Replace(vbTab, vbTab)
                    Dim str() As String = strDevLines(lcount).Split(vbTab)
                    dtmuser.DeviceCode = str(0).Replace("USERPIC PIN=", "")
                    dtmuser.DeviceCode = Trim(dtmuser.DeviceCode.Replace(vbLf, ""))
                    ' Size must parse as an integer even though only Content is saved.
                    Size = CType(str(2).Replace("Size=", ""), Integer)
                    TotalDataString = str(3).Replace("Content=", "")
                    Dim masterEmpId As Integer = 0
                    ServiceManagement.getEmployeeIdbyDeviceCodeForWeb(sSource, dtmuser.DeviceCode, 1, masterEmpId, objErrorObj, 0, Application("GlobalPageRequestURL").ToString(), DeviceId, MasterId, "", 0)
                    objErrorObj = New ErrorObj
                    BiodataPin = ""
                    If TotalDataString <> "" Then
                        ServiceManagement.SaveEmployeeBioPic(sSource, masterEmpId, TotalDataString, objErrorObj, Application("GlobalPageRequestURL").ToString, objslavedevices, dtmuser.DeviceCode)
                        If ErrorOccured(objErrorObj, strDevLines(lcount) + "/" + strData, SerialNo, sSource, "AddUserPic", DirPath) = True Then
                            Return False
                        End If
                    End If
                End If
            Next
        Catch ex As Exception
            objErrorObj = New ErrorObj
            objErrorObj.Message = "AddUserPic: " + ex.Message
            ErrorOccured(objErrorObj, strDevLines(lcount) + "/" + strData, SerialNo, sSource, "AddUserPic", DirPath)
            objErrorObj = Nothing
            Return False
        End Try
        objslavedevices.Dispose()
        objslavedevices = Nothing
        Return True
    End Function

    ''' <summary>
    ''' Appends one line to ErrorFiles\TestUserData.txt under the base directory; any failure while
    ''' writing is ignored.
    ''' </summary>
    Private Shared Sub WriteErrorText1(ByVal str As String)
        Dim fn As String = AppDomain.CurrentDomain.BaseDirectory + "\ErrorFiles\TestUserData.txt"
        Try
            Dim s As StreamWriter = My.Computer.FileSystem.OpenTextFileWriter(fn, True)
            s.WriteLine(str)
            s.Close()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Appends one line to ErrorFiles\UserDump.txt under the base directory; any failure while
    ''' writing is ignored.
    ''' </summary>
    Private Shared Sub WriteErrorText2(ByVal str As String)
        Dim fn As String = AppDomain.CurrentDomain.BaseDirectory + "\ErrorFiles\UserDump.txt"
        Try
            Dim s As StreamWriter = My.Computer.FileSystem.OpenTextFileWriter(fn, True)
            s.WriteLine(str)
            s.Close()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Walks the payload lines and reads the trimmed fourth tab field of each non-empty line as a
    ''' device code. A line with fewer than four fields throws out of the method.
    ''' </summary>
    Public Function DeleteUsersByUserpin(ByVal SerialNo As String, ByVal strData As String, ByVal sSource As String, ByVal DirPath As String, ByVal DeviceId As String, ByVal MasterId As String) As Boolean
        strData = strData.Replace(vbLf, vbCrLf)
        Dim strDevLines() As String = strData.Split(vbCr)
        Dim lcount As Integer
        For lcount = 0 To strDevLines.Length - 1
            Dim EachLine As String = strDevLines(lcount)
            Dim strTemp() As String = EachLine.Split(CType(vbTab, Char))
            If strTemp(0) <> "" Then
                Dim objErrorObj As New ErrorObj
                Dim DeviceCode As String = Trim(strTemp(3))

                Dim pr As Integer = 0
                objErrorObj = New ErrorObj
                If ErrorOccured(objErrorObj, strDevLines(lcount) + "/" + strData, SerialNo, sSource, "DeleteUsersByUserpin", DirPath) = True Then
                    Return False
                End If
            End If

        Next
        Return True
    End Function

    ''' <summary>
    ''' Loads the parallel-database settings into a new object and publishes it to the shared field
    ''' only if the call does not throw; the load's error message goes to ErrorMessage.
    ''' </summary>
    Public Sub GetParallelDatabaseExportDetails(ByVal sSource As String)
        Dim oerror As ErrorObj
        Dim oParallelDatabase As New ParallelDatabaseDetails
        oerror = New ErrorObj
        Try
            ServiceManagement.GetParallelDatabaseDetailsForWeb(oParallelDatabase, oerror, sSource, Application("GlobalPageRequestURL").ToString)
            oParallelDatabaseDetails = oParallelDatabase
            ErrorMessage = oerror.Message
        Catch ex As Exception
        End Try
        oParallelDatabase = Nothing
        oerror = Nothing
    End Sub

    ''' <summary>
    ''' Loads the FTP export settings with EnableFTPSettings preset to "0", so the export stays off
    ''' unless the loader sets that field. The shared field is replaced only when the call does not
    ''' throw.
    ''' </summary>
    Public Sub GetFTPFormatSettings(ByVal sSource As String)
        Dim oerror As ErrorObj
        Dim ooFTPFormatSettings As New FormatSettings
        ooFTPFormatSettings.EnableFTPSettings = "0"
        oerror = New ErrorObj
        Try
            ServiceManagement.GetFTPRecordsFormatGlobalPage(oerror, ooFTPFormatSettings, sSource, Application("GlobalPageRequestURL").ToString)
            oFTPFormatSettings = ooFTPFormatSettings

            ErrorMessage = oerror.Message
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Loads the SMS settings the same way, without a preset, and replaces the shared field only
    ''' when the call does not throw.
    ''' </summary>
    Public Sub GetSMSDetails(ByVal sSource As String)
        Dim oerror As ErrorObj
        Dim oooSMSDetails As New SMSDetails

        oerror = New ErrorObj
        Try
            ServiceManagement.GetSMSDetails(oerror, oooSMSDetails, sSource, Application("GlobalPageRequestURL").ToString)
            oSMSAlertDetails = oooSMSDetails

            ErrorMessage = oerror.Message
        Catch ex As Exception
        End Try
    End Sub


    ''' <summary>
    ''' Stores each OPLOG line as an operation log. The type is the number after "OPLOG ", so "OPLOG
    ''' 13" gives 13, and the time is tab field 2 rewritten as "yyyy-MM-dd HH:mm:ss". The first
    ''' classified error, or any exception, returns False and leaves the later lines unstored.
    ''' </summary>
    Public Function AddDeviceOperationLogs(ByVal strdata As String, ByVal SerialNo As String, ByVal sSource As String, ByVal DirPath As String) As Boolean
        Dim objErrorObj As New ErrorObj
        Dim LogType As Integer = 0
        Dim LogDateTime As String = ""
        Dim PIN1 As String = ""
        strdata = strdata.Replace(vbLf, vbCrLf)
        Dim strDevLines() As String = strdata.Split(vbCr)
        Dim igx As Integer
        ' As in ExecuteOperation, the last element of the split is not examined.
        For igx = 0 To strDevLines.Length - 2
            Dim strTempDevModel() As String = strDevLines(igx).Split(CType(vbTab, Char))
            If strTempDevModel(0).Contains("OPLOG") Then
                Try
                    LogType = strTempDevModel(0).Replace("OPLOG ", "") '2013-07-18 11:18:19        6       1       7
                    LogDateTime = CType(strTempDevModel(2), DateTime).ToString("yyyy-MM-dd HH:mm:ss")
                    ServiceManagement.AddDeviceOperationLogs(LogType, LogDateTime, SerialNo, objErrorObj, sSource, Application("GlobalPageRequestURL").ToString)

                    If ErrorOccured(objErrorObj, strDevLines(igx) + "/" + strdata, SerialNo, sSource, "AddDeviceOperationLogs", DirPath) = True Then
                        Return False
                    End If
                Catch ex As Exception
                    Return False
                End Try
            End If
        Next
        Return True
    End Function

#Region "ExecuteDeviceCommands"

    ''' <summary>
    ''' Queues one Add User command for each row of objdataview, addressed by that row's
    ''' SerialNumber; rows with an empty serial get no command. The command is a tab-separated DATA
    ''' USER line ending in LF. The function returns True whenever it does not throw.
    ''' </summary>
    Public Function ExecuteDeviceCommands_AddUser(ByVal UserPin As String, ByVal UserName As String, ByVal Privilege As String, ByVal Password As String, ByVal Card As String, ByVal UserGroup As String, ByVal objdataview As DataView, ByVal sSource As String, ByVal DeviceExpiryRule As String, ByVal DeviceExpiryStartDate As String, ByVal DeviceExpiryEndDate As String) As Boolean

        Dim sDestination As String = sSource
        Dim sPage As String = Application("GlobalPageRequestURL").ToString()
        Dim strCurrentDateTime As String
        Dim strDeviceExpiryStart As String
        Dim objdevcommand As DeviceCommand
        Dim ObjError As ErrorObj
        Dim objDv As DataRowView
        Dim strSerialnumber As String
        Dim strVerificationType As String

        For Each objDv In objdataview 'The device we are processing
            objdevcommand = New DeviceCommand
            Dim strCardValue As String = ""
            If Card <> "" Then
                ' The pattern matches any single letter or digit anywhere in Card, so a card such
                ' as 12345 is sent as written; ConvertToHex is reached only for a card that
                ' contains no letter or digit.
                If System.Text.RegularExpressions.Regex.IsMatch(Card, "[a-zA-Z0-9]") = True Then
                    strCardValue = Card
                Else
                    CommonFunctions.ConvertToHex(CType(Card, Integer), strCardValue)

                End If
            End If
            ' The verification type is looked up by the user PIN once for each slave row, and the
            ' result is the same for every row.
            strVerificationType = EmployeeManagement.getVerificationTypebyEmployeeCode(UserPin)
            objdevcommand.DeviceCommand = "C:UniqueId:" + "DATA USER PIN=" + UserPin + vbTab + "Name=" + UserName + vbTab + "Pri=" + Privilege + vbTab + "Passwd=" + Password + vbTab + "Card=" + strCardValue + vbTab + "Grp=" + UserGroup + vbTab + "Verify=" + strVerificationType

            Try
                If DeviceExpiryRule <> "0" Then
                    ' When the start or end date does not parse, the exception stops the append,
                    ' so the line is sent with no Expires field at all.
                    objdevcommand.DeviceCommand += vbTab + "Expires=" + DeviceExpiryRule + vbTab + "StartDatetime=" + CType(DeviceExpiryStartDate, DateTime).ToString("yyyy-MM-dd") + vbTab + "EndDatetime=" + CType(DeviceExpiryEndDate, DateTime).ToString("yyyy-MM-dd")
                Else
                    objdevcommand.DeviceCommand += vbTab + "Expires=" + DeviceExpiryRule
                End If
            Catch ex As Exception

            End Try

            objdevcommand.DeviceCommand += vbLf
            objdevcommand.Type = "Add User"
            strDeviceExpiryStart = "1900-01-01"
            strCurrentDateTime = Now.ToString("yyyy-MM-dd HH:mm")
            objdevcommand.Title = objdevcommand.Type + " " + UserPin
            ObjError = New ErrorObj
            strSerialnumber = objDv("SerialNumber")

            If strSerialnumber <> "" Then
                ServiceManagement.AddDeviceCommand(strSerialnumber, objdevcommand, strCurrentDateTime, strDeviceExpiryStart, ObjError, sDestination, sPage, 0)
            End If


        Next objDv
        Return True
    End Function
#End Region

#Region "Photo"

    ''' <summary>
    ''' Returns True exactly when the photo stamp update reports an empty error message.
    ''' </summary>
    Public Function UpdateDeviceAttendancePhotoStamp(ByVal SerialNumber As String, ByVal PhotoStamp As String, ByVal sSource As String) As Boolean
        Dim objErrorObj As New ErrorObj
        ServiceManagement.UpdateDevicePhotoStampBySerialNumber(SerialNumber, PhotoStamp, objErrorObj, sSource, Application("GlobalPageRequestURL").ToString)

        If Not objErrorObj.Message = "" Then
            Return False
        Else
            Return True
        End If

    End Function

    ''' <summary>
    ''' Handles one attendance photo upload whose text header has PIN=&lt;name&gt; on its first
    ''' line, size=&lt;n&gt; on its third and CMD=uploadphoto on its fourth. Other payloads return
    ''' True, and the caller then deletes them. A name of the form yyyyMMddHHmmss-&lt;code&gt;.jpg
    ''' is saved as that employee's punch photo; any other name is saved as a blacklisted log with
    ''' employee code "0".
    ''' </summary>
    Public Function AddAttendancePhoto(ByVal SerialNumber As String, ByVal strData As String, ByVal sSource As String, ByVal DirPath As String, ByVal Buffer() As Byte, ByVal DeviceId As Integer) As Boolean
        strData = strData.Replace(vbLf, vbCrLf)

        Dim strDevLines() As String = strData.Split(vbCr)
        Dim objErrorObj As New ErrorObj
        ' A payload with fewer than four lines throws here, outside the Try, and the exception
        ' ends the caller's photo section.
        If strDevLines(3).Contains("CMD=uploadphoto") Then
            Try
                objErrorObj = New ErrorObj
                Dim objDeviceLogs As New DeviceLogs
                Dim intSize As Integer
                ' Splitting the name on "-" separates the timestamp from the employee code;
                ' exactly two parts selects the employee path.
                Dim strfilename_datetime_empcode() As String = strDevLines(0).Replace("PIN=", "").Split(CType("-", Char))

                If strfilename_datetime_empcode.Length = 2 Then
                    intSize = CType(strDevLines(2).Replace("size=", ""), Integer)
                    objDeviceLogs.DeviceEmpCode = strfilename_datetime_empcode(1).ToString.Replace(".jpg", "")
                    ' The timestamp must be exactly yyyyMMddHHmmss in the invariant culture, or
                    ' ParseExact throws and the call returns False.
                    Dim dt As DateTime = DateTime.ParseExact(strfilename_datetime_empcode(0).ToString, "yyyyMMddHHmmss", System.Globalization.CultureInfo.InvariantCulture)
                    objDeviceLogs.LogDateInString = dt.ToString("yyyy-MM-dd HH:mm:ss")
                    objDeviceLogs.FileName = strDevLines(0).Replace("PIN=", "")
                    Dim strFromBuffer As String = ""
                    ' The image is the last size bytes of the raw buffer: with a 1200-byte buffer
                    ' and size=1000, bytes 200 to 1199 are copied. A size larger than the buffer
                    ' gives a negative start index and throws.
                    Dim ndx_from As Integer = Buffer.Length - intSize
                    Dim bytesDataFromBuffer() As Byte = _
                        New Byte((Buffer.Length - ndx_from) - 1) {}

                    Array.Copy(Buffer, ndx_from, bytesDataFromBuffer, 0, bytesDataFromBuffer.Length)
                    'Update Photo Yard:
                    ServiceManagement.UpdateAttendancePhoto(objDeviceLogs, bytesDataFromBuffer, objErrorObj, sSource, Application("GlobalPageRequestURL").ToString, oParallelDatabaseDetails, dictVerifyMode)
                    ' The classification result is not checked, and the method goes on to return
                    ' True.
                    ErrorOccured(objErrorObj, strDevLines(0) + "/" + strData, SerialNumber, sSource, "AddAttendancePhoto", DirPath)
                Else
                    ' Blacklist failures are swallowed and True is returned, so the caller deletes
                    ' the row either way.
                    Try 'Here we put the same photo under Black listed tab
                        intSize = CType(strDevLines(2).Replace("size=", ""), Integer)
                        objDeviceLogs.DeviceEmpCode = "0"
                        objDeviceLogs.DeviceId = DeviceId
                        objDeviceLogs.DownloadDate = Now.ToString("yyyy-MM-dd HH:mm:ss")
                        ' Here ".jpg" is removed before parsing because the whole name is the
                        ' timestamp.
                        Dim dt As DateTime = DateTime.ParseExact(strfilename_datetime_empcode(0).Replace(".jpg", "").ToString, "yyyyMMddHHmmss", System.Globalization.CultureInfo.InvariantCulture)
                        objDeviceLogs.LogDateInString = dt.ToString("yyyy-MM-dd HH:mm:ss")
                        objDeviceLogs.FileName = strDevLines(0).Replace("PIN=", "")
                        Dim strFromBuffer As String = ""
                        Dim ndx_from As Integer = Buffer.Length - intSize
                        Dim bytesDataFromBuffer() As Byte = _
                            New Byte((Buffer.Length - ndx_from) - 1) {}

                        Array.Copy(Buffer, ndx_from, bytesDataFromBuffer, 0, bytesDataFromBuffer.Length)
                        'Add blacklist by empcode
                        ServiceManagement.AddBlacklistedLogs(objDeviceLogs, bytesDataFromBuffer, objErrorObj, sSource, Application("GlobalPageRequestURL").ToString)
                    Catch ex As Exception

                    End Try
                    Return True
                End If
            Catch ex As Exception
                objErrorObj = New ErrorObj
                objErrorObj.Message = "AddUser: " + ex.Message
                ErrorOccured(objErrorObj, strDevLines(0) + "/" + strData, SerialNumber, sSource, "AddAttendancePhoto", DirPath)
                Return False
            End Try
        End If

        Return True
    End Function

#End Region

    ''' <summary>
    ''' Builds one semicolon-separated ADDUSER command and queues that same command object to every
    ''' slave in objdataview through DeviceManagement.AddDeviceCommand with type "MUAI". The fields
    ''' are the base64 PIN, the base64 name, the card, "0", the decrypted face when present, an
    ''' empty field, base64 start and end timestamps, and empty trailing fields.
    ''' </summary>
    Public Sub ExecuteDeviceCommands_AddUserToMAIDevice(ByVal UserPin As String, ByVal UserName As String, ByVal Card As String, ByVal Face As String, ByVal objdataview As DataView)

        Dim ObjError As New ErrorObj
        Dim objdevcommand As New DeviceCommand
        Dim strCardValue As String = ""
        If Card <> "" Then
            strCardValue = Card
        End If

        objdevcommand.Title = "Add User"
        objdevcommand.Type = "ADDUSER"
        Dim strDeviceExpiryStart As String = "1900-01-01"
        Dim strCurrentDateTime As String = Now.ToString("yyyy-MM-dd HH:mm")
        objdevcommand.Title = objdevcommand.Title + " " + UserPin

        objdevcommand.DeviceCommand = CommonFunctions.Base64Encode(UserPin) + ";"
        objdevcommand.DeviceCommand += CommonFunctions.Base64Encode(UserName) + ";"
        objdevcommand.DeviceCommand += Card + ";"
        objdevcommand.DeviceCommand += "0" + ";"

        Try
            If Face <> "" Then
                Dim strFace As String
                Dim strData As String = ""
                ' The face is the Encryption64 text stored by the MUAI users section, decrypted
                ' with the same key. If decryption fails, the face field is left out and the rest
                ' of the command is still sent.
                strData = Encryption64.Decrypt(Face, "YOUR_ENCRYPTION_KEY")
                strFace = strData
                If strFace <> "" Then
                    objdevcommand.DeviceCommand += strFace + ";"
                End If
            End If
        Catch ex As Exception

        End Try

        ' With a face, the start timestamp is the seventh field; without one, it is the sixth,
        ' because this separator follows the "0" field directly.
        objdevcommand.DeviceCommand += ";"
        objdevcommand.DeviceCommand += CommonFunctions.Base64Encode("2000-01-01 00:01:01") + ";"
        objdevcommand.DeviceCommand += CommonFunctions.Base64Encode("2035-01-01 00:01:01") + ";"
        objdevcommand.DeviceCommand += ";"

        Dim strSerialnumber As String

        For Each objDv As DataRowView In objdataview 'The device we are processing
            strSerialnumber = objDv("SerialNumber")
            'insert new command
            DeviceManagement.AddDeviceCommand(strSerialnumber, objdevcommand, strCurrentDateTime, strDeviceExpiryStart, ObjError, 0, "MUAI")
        Next objDv
    End Sub

    ''' <summary>
    ''' A request validation failure sends the browser back to the same URL with "?app_error=Error"
    ''' added. Any other error only has its stack trace stored in the per-thread
    ''' Global.ErrorMessage.CustomError, replacing that thread's previous one, and then goes on to ASP.NET's
    ''' normal error handling.
    ''' </summary>
    Protected Sub Application_Error(ByVal sender As Object, ByVal e As EventArgs)

        ' GetBaseException returns the innermost exception, so the type test sees the root cause
        ' rather than a wrapping exception.
        Dim lastError As Exception = Server.GetLastError().GetBaseException()
        Dim pageName As String
        Dim objErrorMessage As Global.ErrorMessage

        If TypeOf lastError Is HttpRequestValidationException Then
            ' Handler code here

            Dim currentRequestURL As String = Me.Context.Request.Url.ToString()
            pageName = currentRequestURL.Split(New String() {Me.Context.Request.ApplicationPath}, StringSplitOptions.None).Last()
            ' ClearError runs before the redirect so that ASP.NET does not go on to render its
            ' error page for this request.
            Server.ClearError()
            Response.Redirect(Me.Context.Request.Url.ToString() + "?app_error=Error")

        Else
            objErrorMessage = New Global.ErrorMessage
            ' Only the stack trace is kept, not the message, and the error is not cleared.
            Global.ErrorMessage.CustomError = lastError.StackTrace.ToString()
        End If

    End Sub

    Protected Sub Session_Start(ByVal sender As Object, ByVal e As EventArgs)


    End Sub

#Region "FTP/SFTP Upload"

    ''' <summary>
    ''' PUTs the file at FilePath to HostName, which must be an absolute URL, followed by Directory
    ''' and the file name. The file is sent chunked with the given network credentials and a
    ''' "Translate: f" header. Returns True when a response arrives without an exception, and False
    ''' on any failure, including a missing file or a HostName the Uri class cannot parse.
    ''' </summary>
    Public Function UploadHTTPSFile(ByVal HostName As String, ByVal Port As String, ByVal UserName As String, ByVal Password As String, ByVal Directory As String, ByVal FilePath As String) As Boolean
        Try

            Dim nFileLen As Long = My.Computer.FileSystem.GetFileInfo(FilePath).Length

            Dim strServerAddress As String = HostName

            If Port <> "" Then
                Dim objUri As Uri = New Uri(strServerAddress)
                Dim strHostName As String = objUri.Host
                ' The port is inserted by replacing the host text, so host h with port 8443
                ' becomes h:8443 in the address.
                strServerAddress = strServerAddress.Replace(strHostName, strHostName + ":" + Port)
            End If
            If Directory = "" Then
                ' Trailing slashes on the base are removed so that exactly one "/" separates it
                ' from Directory and the file name.
                strServerAddress = strServerAddress.TrimEnd(CType("/", Char)) + "/" + IO.Path.GetFileName(FilePath)
            Else
                strServerAddress = strServerAddress.TrimEnd(CType("/", Char)) + "/" + Directory + "/" + System.IO.Path.GetFileName(FilePath)
            End If

            Dim oHttpWebRequest As System.Net.HttpWebRequest = System.Net.WebRequest.Create(strServerAddress)
            oHttpWebRequest.Credentials = New System.Net.NetworkCredential(UserName, Password)
            ' This sets the certificate callback for the whole AppDomain, so every later HTTPS
            ' request in the process is checked by ProcessCertificates.
            System.Net.ServicePointManager.ServerCertificateValidationCallback = New System.Net.Security.RemoteCertificateValidationCallback(AddressOf ProcessCertificates)
            oHttpWebRequest.Method = "PUT"
            oHttpWebRequest.ContentLength = nFileLen
            oHttpWebRequest.SendChunked = True
            oHttpWebRequest.Headers.Add("Translate: f")
            oHttpWebRequest.AllowWriteStreamBuffering = True

            Dim oPutStream As System.IO.Stream = Nothing

            Try
                oPutStream = oHttpWebRequest.GetRequestStream()
                Dim oFileStream As New System.IO.FileStream(FilePath, IO.FileMode.Open, IO.FileAccess.Read)
                Dim nReadSize As Integer = 1024
                Dim arrFileBuff(nReadSize - 1) As [Byte]
                Dim nSize As Integer = 0
                Dim totalBytesSent As Long = 0

                Do

                    ' Reads up to 1024 bytes at a time and writes only the bytes actually read; a
                    ' read of 0 at end of file ends the loop.
                    nSize = oFileStream.Read(arrFileBuff, 0, arrFileBuff.Length)

                    If (nSize > 0) Then

                        totalBytesSent += nSize
                        oPutStream.Write(arrFileBuff, 0, nSize)

                    End If

                Loop While (nSize > 0)

                oPutStream.Close()
                oPutStream.Dispose()
                oPutStream = Nothing

                oFileStream.Close()
                oFileStream.Dispose()
                oFileStream = Nothing

                Dim objHttpWebResponse As System.Net.HttpWebResponse
                objHttpWebResponse = Nothing

                ' HttpWebRequest.GetResponse throws for error status codes, so reaching the next
                ' line means the server answered with a non-error status.
                objHttpWebResponse = oHttpWebRequest.GetResponse()
                Dim objStatusCode As System.Net.HttpStatusCode = objHttpWebResponse.StatusCode

                objHttpWebResponse.Close()
                objHttpWebResponse = Nothing

            Catch ex As Exception
                Return False
            End Try

            Return True

        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Accepts a certificate only when the reported SSL policy errors are None, the same test that
    ''' default validation applies.
    ''' </summary>
    Private Shared Function ProcessCertificates(ByVal se As Object, ByVal cert As System.Security.Cryptography.X509Certificates.X509Certificate, ByVal chain As System.Security.Cryptography.X509Certificates.X509Chain, ByVal sslerror As System.Net.Security.SslPolicyErrors) As Boolean
        Return sslerror = System.Net.Security.SslPolicyErrors.None
    End Function

    ''' <summary>
    ''' Opens a WinSCP session with the Webdav protocol over TLS (Secure), pinning the server
    ''' certificate to the fingerprint passed as SshHostKeyFingerprint, and uploads FilePath into
    ''' the session's home path. Returns True only when the session opened and the transfer reported
    ''' no failures; a failed Open is swallowed and gives False.
    ''' </summary>
    Public Function UploadToSFTP(ByVal HostName As String, ByVal UserName As String, ByVal Password As String, ByVal SshHostKeyFingerprint As String, ByVal Directory As String, ByVal FilePath As String) As Boolean
        Dim FileTransferred As Boolean = False
        ' Setup session options
        Dim objSessionOptions As New SessionOptions
        With objSessionOptions
            .Protocol = Protocol.Webdav
            .HostName = HostName
            .UserName = UserName
            .Password = Password
            .TlsHostCertificateFingerprint = SshHostKeyFingerprint
            .Secure = True
        End With

        Using objSession As New Session
            ' Connect
            Try
                objSession.Open(objSessionOptions)
            Catch ex As Exception
            End Try
            If objSession.Opened = True Then
                Dim objTransferOptions As New TransferOptions
                objTransferOptions.TransferMode = TransferMode.Binary

                Dim transferResult As TransferOperationResult
                ' PutFiles is called with remove set to False, so the local file is kept after the
                ' upload.
                transferResult = objSession.PutFiles(FilePath, objSession.HomePath & "/", False, objTransferOptions)

                If transferResult.Failures.Count = 0 Then
                    FileTransferred = True
                End If
                objSession.Close()

            End If

        End Using

        Return FileTransferred
    End Function

    ''' <summary>
    ''' Imports employee CSV reports from an SFTP server. Connection settings come from SFTP.dat in
    ''' the base directory, and the files are downloaded into SFTPFiles. Each matching CSV is
    ''' validated and imported row by row, every local copy is deleted, and a remote file is removed
    ''' only when its import ends without an error message.
    ''' </summary>
    Public Sub ProcessSFTPData(ByVal strWebFolderPath As Object)
        Dim strDeviceInfoSubDirectoryPath As String
        Dim strErrorFilesPath As String = strWebFolderPath.ToString & "\ErrorFiles"
        If Directory.Exists(strErrorFilesPath) = False Then
            Directory.CreateDirectory(strErrorFilesPath)
        End If
        Dim arrFilesInWebFolder() As IO.FileInfo
        Dim objErrorObj As New ErrorObj
        strDeviceInfoSubDirectoryPath = ""
        Dim objDeviceInfoDirectory As IO.DirectoryInfo
        Dim ServiceSettingsFilePath As String = ""
        objDeviceInfoDirectory = New IO.DirectoryInfo(strWebFolderPath)
        arrFilesInWebFolder = objDeviceInfoDirectory.GetFiles("*.txt")
        For Each objFile As IO.FileInfo In arrFilesInWebFolder
            If objFile.Name = "Settings.txt" Then
                ServiceSettingsFilePath = objFile.FullName
            End If
        Next
        If objDeviceInfoDirectory.Exists Then
            For Each objSubDir As IO.DirectoryInfo In objDeviceInfoDirectory.GetDirectories
                If objSubDir.Name = "DeviceInfo" Then
                    strDeviceInfoSubDirectoryPath = objSubDir.FullName
                End If
            Next
        End If

        objErrorObj = New ErrorObj
        Try

            Dim SourceFolderPath As String = System.AppDomain.CurrentDomain.BaseDirectory + "SFTPFiles"
            Dim strFilePath As String = System.AppDomain.CurrentDomain.BaseDirectory + "SFTP.dat"

            Dim HostName As String = ""
            Dim User As String = ""
            Dim Pass As String = ""
            Dim strSshHostKeyFingerprint As String = ""
            Dim subdir As String = ""
            ' SFTP.dat must hold five lines in this order, each with its key prefix: HostName=,
            ' UserName=, Password=, SshHostKeyFingerprint= and subdirectory=. A missing line makes
            ' ReadLine return Nothing, the Replace throws, and the outer Catch ends the call.
            Using sr As StreamReader = File.OpenText(strFilePath)
                sr.BaseStream.Seek(0, SeekOrigin.Begin)
                HostName = sr.ReadLine()
                User = sr.ReadLine()
                Pass = sr.ReadLine()
                strSshHostKeyFingerprint = sr.ReadLine()
                subdir = sr.ReadLine().Replace("subdirectory=", "")
            End Using

            Dim objSessionOptions As New SessionOptions
            With objSessionOptions
                .Protocol = Protocol.Sftp
                .HostName = HostName.Replace("HostName=", "")
                .UserName = User.Replace("UserName=", "")
                .Password = Pass.Replace("Password=", "")
                .SshHostKeyFingerprint = strSshHostKeyFingerprint.Replace("SshHostKeyFingerprint=", "")

            End With

            Using objSession As New Session
                ' Connect
                objSession.Open(objSessionOptions)

                If Not Directory.Exists(SourceFolderPath) Then
                    Directory.CreateDirectory(SourceFolderPath)
                End If
                Dim begindate As Date
                Dim enddate As Date
                Dim CurrentProcessDate As Date
                begindate = Date.Now.AddDays(-1)
                enddate = Date.Now
                CurrentProcessDate = begindate

                Try
                    Dim directorypath As String = ""
                    Dim objTransferOptions As New TransferOptions
                    objTransferOptions.TransferMode = TransferMode.Binary

                    If subdir <> "" Then
                        directorypath = "/" + subdir + "/*"
                    Else
                        directorypath = "/*"
                    End If

                    Dim transferResult As TransferOperationResult
                    ' GetFiles with remove set to False copies everything in the remote subfolder,
                    ' or in the root when subdir is empty. Check throws if any transfer failed,
                    ' and the Catch then skips all processing for this call.
                    transferResult = objSession.GetFiles(directorypath, SourceFolderPath + "\", False, objTransferOptions)
                    transferResult.Check()

                    Dim objSource As New MasterSettings
                    ' The master settings decide whether employee codes that are not purely
                    ' numeric are accepted.
                    ServiceManagement.GetMasterSettingsDetails1(objSource, objErrorObj, ServiceSettingsFilePath, Application("GlobalPageRequestURL").ToString, False)

                    For Each FileNamesp As Object In transferResult.Transfers
                        ' FileNamesp is read through late binding. FileNamesp1 keeps the name as
                        ' transferred, for RemoveFile, while FileName has the subdirectory prefix
                        ' removed to build the local path.
                        Dim FileNamesp1 As String = CType(FileNamesp.FileName, String)
                        Dim FileName As String = CType(FileNamesp.FileName, String)
                        If subdir <> "" Then
                            FileName = FileName.Replace(subdir + "/", "")
                        End If
                        ' Only files whose name contains this report marker and whose extension is
                        ' .csv are imported; every other download is deleted locally and left on
                        ' the server.
                        If FileName.Contains("EmployeeReport_Biometric_Page1_Component1") Then
                            objErrorObj = New ErrorObj

                            Dim empcnt As Integer = 0
                            Dim empFilePath As String = SourceFolderPath + "\" + FileName
                            Dim ext As String = IO.Path.GetExtension(empFilePath)
                            If ext = ".csv" Then 'csv file
                                Try


                                    Dim lines As String() = System.IO.File.ReadAllLines(empFilePath)
                                    Dim rowcount As Integer = lines.Length - 1
                                    Dim line As String
                                    For Each line In lines
                                        objErrorObj = New ErrorObj
                                        objErrorObj.Message = ""
                                        Dim oEmployee As New Employee
                                        ' Each line is parsed on its own with quote handling, so a
                                        ' quoted field that holds a comma stays one field.
                                        Dim reader As New Microsoft.VisualBasic.FileIO.TextFieldParser(New StringReader(line))
                                        reader.HasFieldsEnclosedInQuotes = True
                                        reader.SetDelimiters(",")
                                        Dim fields As String() = New String() {}
                                        While Not reader.EndOfData
                                            fields = reader.ReadFields()
                                        End While
                                        reader.Close()

                                        Dim strArray() As String = fields
                                        ' The first line must match the expected header exactly.
                                        ' Otherwise the local file is deleted and the loop stops,
                                        ' and because objErrorObj now holds a message, the remote
                                        ' file stays on the server.
                                        If empcnt = 0 Then
                                            CheckHeader(strArray, objErrorObj)
                                            If Not objErrorObj.Message = "" Then
                                                System.IO.File.Delete(SourceFolderPath + "\" + FileName)
                                                Exit For
                                            End If


                                        ElseIf Not Trim(line) = "" AndAlso Not strArray(0) = "" Then

                                            ' Blank lines and rows with an empty first field are
                                            ' skipped. A row that fails validation is not
                                            ' imported, and the rows after it are still processed.
                                            GetEmployeevalueFromCSVFile(strArray, oEmployee, objSource, objErrorObj)

                                            If objErrorObj.Message = "" Then
                                                ServiceManagement.ImportEmployee(oEmployee, objErrorObj, ServiceSettingsFilePath, Application("GlobalPageRequestURL").ToString)
                                            End If
                                        End If
                                        empcnt = empcnt + 1
                                    Next
                                    System.IO.File.Delete(SourceFolderPath + "\" + FileName)
                                    ' objErrorObj is reset for every row, so only the last row's
                                    ' result decides whether the remote file is removed; a failure
                                    ' on an earlier row does not prevent removal.
                                    If objErrorObj.Message = "" Then
                                        objSession.RemoveFile(FileNamesp1)
                                    End If

                                Catch ex As Exception
                                    ' An exception, such as a row with fewer than eleven columns,
                                    ' deletes the local copy and leaves the remote file on the
                                    ' server.
                                    System.IO.File.Delete(SourceFolderPath + "\" + FileName)
                                End Try
                            Else
                                System.IO.File.Delete(SourceFolderPath + "\" + FileName)
                            End If

                        Else
                            System.IO.File.Delete(SourceFolderPath + "\" + FileName)
                        End If
                    Next
                Catch ex As Exception


                End Try
                objSession.Close()

            End Using

        Catch ex As Exception

        End Try
        objDeviceInfoDirectory = Nothing
        arrFilesInWebFolder = Nothing

    End Sub

    ''' <summary>
    ''' Joins the fields with commas and compares the result with the expected header exactly, so
    ''' column order, case, spacing and column count must all match; any difference sets
    ''' ObjError.Message. An empty array gives an empty string, which does not match.
    ''' </summary>
    Public Sub CheckHeader(ByVal Str() As String, ByRef ObjError As ErrorObj)
        'Checking Headers of File
        Dim strHeader As String = "EmployeeCode,EmployeeName,DOJ,Gender,Status,Company,Division,Department,SubDepartment,Designation,Location,LWD,DOC"
        Dim cnt As Integer = 0
        Dim strResult As String = ""
        While (Str.Length > cnt)
            strResult = strResult + CType(Str(cnt).ToString() + ",", String)
            cnt += 1
        End While
        strResult = strResult.TrimEnd(CType(",", Char))

        If (strHeader <> strResult) Then
            ObjError.Message = "File Header does not Valid."
        End If
    End Sub

    ''' <summary>
    ''' Maps one CSV row, in header order, to an Employee: 0 code, 1 name, 2 DOJ, 3 gender, 4
    ''' status, 5 company, 6 division, 7 department, 8 sub-department, 9 designation, 10 location,
    ''' 11 LWD and 12 DOC. The device code is the employee code. Columns 0, 1 and 5 to 10 must
    ''' exist, or GetValue throws to the caller; the date, gender and status columns fall back to
    ''' defaults. ObjError.Message is set when the code is empty or, with alphanumeric codes off,
    ''' not numeric.
    ''' </summary>
    Public Sub GetEmployeevalueFromCSVFile(ByVal Str() As String, ByRef objemployee As Employee, ByVal ObjMasterSettingsSFTP As MasterSettings, ByRef ObjError As ErrorObj)

        objemployee.EmployeeCode = Trim(CType(Str.GetValue(0), String))
        objemployee.EmployeeName = Trim(CType(Str.GetValue(1), String))
        objemployee.DeviceCode = ""

        If objemployee.DeviceCode = "" Then
            objemployee.DeviceCode = objemployee.EmployeeCode
        End If

        Dim dtformat As String = ""
        dtformat = System.Globalization.CultureInfo.CurrentCulture.DateTimeFormat.ShortDatePattern
        Try
            ' Dates are parsed in the current culture and round-tripped through its short date
            ' pattern, which drops any time of day. An unreadable or missing DOJ falls back to the
            ' default date.
            Dim strDOJ As String = Date.Parse(Trim(CType(Str.GetValue(2), String))).ToString(dtformat) 'Adjusted date and time as par given format
            objemployee.DOJ = CType(AdjustValue(strDOJ, "1900-01-01", "Date"), Date)
        Catch ex As Exception
            objemployee.DOJ = CType("1900-01-01", Date)
        End Try

        Try
            objemployee.Gender = CType(Trim(CType(Str.GetValue(3), String)), String)
            ' Only "F" counts as female; any other value, including "Female", becomes Male.
            If objemployee.Gender = "F" Then
                objemployee.Gender = "Female"
            Else
                objemployee.Gender = "Male"
            End If
        Catch ex As Exception
            objemployee.Gender = "Male"
        End Try


        Try
            objemployee.Status = Trim(Str.GetValue(4).ToString())
            ' Only "Terminated" maps to Resigned; every other value becomes Working.
            If objemployee.Status = "Terminated" Then
                objemployee.Status = "Resigned"
            Else
                objemployee.Status = "Working"
            End If
        Catch ex As Exception
            objemployee.Status = "Working"
        End Try

        objemployee.CompanySName = Trim(CType(Str.GetValue(5), String))
        objemployee.Division = Trim(CType(Str.GetValue(6), String))
        objemployee.DepartmentSName = Trim(CType(Str.GetValue(7), String))
        objemployee.SubDepartment = Trim(CType(Str.GetValue(8), String))
        objemployee.Designation = Trim(CType(Str.GetValue(9), String))
        objemployee.Location = Trim(CType(Str.GetValue(10), String))

        ' DOR defaults to a far-future date and is read from column 11 only for resigned
        ' employees.
        objemployee.DOR = CType("3000-01-01", Date)
        Try
            If objemployee.Status = "Resigned" Then
                objemployee.DOR = CType(AdjustValue(Str.GetValue(11), "3000-01-01", "Date"), Date)
            End If
        Catch ex As Exception
            objemployee.DOR = CType("3000-01-01", Date)
        End Try

        ' Date.ToString is never empty, so DOR, DOJ and DOC each pass through the short date
        ' pattern once more at this point.
        If objemployee.DOR.ToString <> "" Then
            objemployee.DOR = CType(objemployee.DOR.ToString(dtformat), Date)
        End If

        Try
            Dim strDOC As String = Date.Parse(Trim(CType(Str.GetValue(12), String))).ToString(dtformat) 'Adjusted date and time as par given format
            objemployee.DOC = CType(AdjustValue(strDOC, "1900-01-01", "Date"), Date)
        Catch ex As Exception
            objemployee.DOC = CType("1900-01-01", Date)
        End Try

        objemployee.Grade = ""
        objemployee.Team = ""
        ' Grade, team, employment type, holiday group, roster and RFID are not taken from the
        ' file. Category is Default, and employment type becomes Permanent below.
        objemployee.CategorySName = "Default"
        objemployee.EmployementType = ""
        objemployee.HolidayGroup = -1
        objemployee.ShiftRosterMasterName = ""
        objemployee.EmployeeRFIDNumber = ""

        If objemployee.DOJ.ToString <> "" Then
            objemployee.DOJ = CType(objemployee.DOJ.ToString(dtformat), Date)
        End If

        If objemployee.DOC.ToString <> "" Then
            objemployee.DOC = CType(objemployee.DOC.ToString(dtformat), Date)
        End If


        If objemployee.CompanySName = "" Then
            objemployee.CompanySName = "Default"
        End If

        If objemployee.DepartmentSName = "" Then
            objemployee.DepartmentSName = "Default"
        End If

        If objemployee.CategorySName = "" Then
            objemployee.CategorySName = "Default"
        End If

        If objemployee.EmployementType = "" Then
            objemployee.EmployementType = "Permanent"
        ElseIf objemployee.EmployementType = "permanent" Then
            objemployee.EmployementType = "Permanent"
        End If

        If objemployee.Gender = "male" Then
            objemployee.Gender = "Male"
        ElseIf objemployee.Gender = "female" Then
            objemployee.Gender = "Female"
        ElseIf objemployee.Gender = "" Then
            objemployee.Gender = "Male"
        End If


        If objemployee.EmployeeCode <> "" Then 'Checking for AlphaNumeric
            ' With IsAlphaNumericEmployeeCode off, a code that ValidateNumeric rejects sets an
            ' error, and the row is not imported.
            If ObjMasterSettingsSFTP.IsAlphaNumericEmployeeCode = False And CommonFunctions.ValidateNumeric(objemployee.EmployeeCode) = False Then
                ObjError.Message = "Employee Code Should be Numeric only."
            End If
        Else
            ObjError.Message = "Employee code cannot be empty."
        End If


        objemployee.DeviceExpiryRule = 0
        objemployee.DeviceExpirySartDate = "2000-01-01"
        objemployee.DeviceExpiryEndDate = "2025-01-01"

    End Sub

    ''' <summary>
    ''' For DataType "Date", returns InValue as a string when it converts to a Date, and
    ''' DefaultValue when it is DBNull, does not convert, or is blank. The returned string is
    ''' InValue's own text, not reformatted. Any other DataType returns DefaultValue.
    ''' </summary>
    Public Function AdjustValue(ByVal InValue As Object, ByVal DefaultValue As String, ByVal DataType As String) As String
        Dim result As String = ""

        Select Case DataType
            Case "Date"

                Try
                    If IsDBNull(InValue) Then
                        result = DefaultValue
                    Else

                        ' The cast only tests that InValue reads as a Date; a failure goes to the
                        ' Catch, which returns DefaultValue.
                        Dim t As Date = CType(InValue, Date)
                        result = CType(InValue, String)
                    End If
                Catch ex As Exception
                    result = DefaultValue
                End Try
        End Select

        If Trim(result) = "" Then
            result = DefaultValue
        End If

        Return result

    End Function
#End Region

End Class
End Namespace
