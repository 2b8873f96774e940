' Queues commands for the devices listed in the page's device grid by calling
' DeviceManagement.AddDeviceCommand once per device, and for some commands then writes the
' matching value to the device record in the database. Each "New" method takes its devices from
' grid_Devices.SelectedRecords when strSelectAll is "0", or from dtTempDevices by row index
' otherwise. It skips devices whose DeviceSName is "Mobile" and collects failing serial numbers
' into the ByRef strError. ChangeCardKey, ChangeIpAddress and ChangeWebServerIP work only on
' selected records and report through objErrorObj alone. The card key, IP and server values are
' all read from the one shared txt_ChangeIpAddress box. A database update only follows a command
' whose ErrorObj message came back empty.
Imports System.Data

Imports eTimeTrackLiteLibrary.Data
Imports eTimeTrackLiteLibrary.Data.Master
Imports eTimeTrackLiteLibrary
Imports eTimeTrackLiteLibrary.Manage
Imports modMain__MVVM_For_Class_Library_


Imports eTimeTrackLiteWeb.eTimeTrackLite.Common


Partial Class Manage_DeviceList
    Inherits System.Web.UI.Page


#Region "Functions"


    ''' <summary>
    ''' Queues the reset command for each non-Mobile target device and, when that succeeds, stores
    ''' "0" as its transaction stamp through UpdateDeviceTransactionStampBySerialNumber.
    ''' checkedCount becomes "1" only when the selected-records branch meets a non-Mobile device;
    ''' the select-all branch leaves it as passed in. strError is appended to, not cleared, so any
    ''' text the caller put in it stays at its front.
    ''' </summary>
    Public Sub ResetTranSactionStampNew(ByRef objErrorObj As eTimeTrackLiteLibrary.Data.Common.ErrorObj, ByRef strError As String, ByVal strSelectAll As String, ByRef checkedCount As String)
        Dim strDeviceType As String

        If strSelectAll = "0" Then
            ' SelectedRecords can be Nothing; then nothing is queued and strError and checkedCount
            ' stay as the caller passed them.
            If Not grid_Devices.SelectedRecords Is Nothing Then

                For Each record As System.Collections.Hashtable In grid_Devices.SelectedRecords
                    strDeviceType = ""
                    ' A record without a DeviceSName key yields Nothing, which VB compares as an
                    ' empty string, so such a device counts as not Mobile and gets the command.
                    strDeviceType = record("DeviceSName")
                    ' Mobile devices are skipped entirely: no command, no stamp change and no
                    ' entry in strError.
                    If strDeviceType <> "Mobile" Then
                        checkedCount = "1"
                        Dim objDeviceCommand As New DeviceCommand
                        Dim strCommandText, strDeleteDate As String

                        ' The queue time is taken per device at minute precision, so devices
                        ' handled within the same minute get the same command text.
                        strCommandText = System.DateTime.Now.ToString("yyyy-MM-dd HH:mm")
                        ' The same fixed literal is passed to AddDeviceCommand by every method in
                        ' this file.
                        strDeleteDate = "1900-01-01"

                        Dim strSerialNumber As String = record("SerialNumber")


                        objDeviceCommand.Title = "Reset Transaction Stamp"
                        ' The command line ends with a line feed; both reset methods send this
                        ' identical text and differ only in Title, Type and which stamp they reset
                        ' afterwards.
                        objDeviceCommand.DeviceCommand = "C:UniqueId:CHECK" & vbLf
                        objDeviceCommand.Type = "Reset Transaction Stamp"


                        ' objErrorObj is passed ByRef and only its Message is read afterwards; an
                        ' empty or Nothing Message counts as success.
                        Call DeviceManagement.AddDeviceCommand(strSerialNumber, objDeviceCommand, strCommandText, strDeleteDate, objErrorObj, 0, "")

                        ' The stored stamp is reset only after the command was queued, so a device
                        ' whose command failed keeps its stamp.
                        If objErrorObj.Message = "" Then
                            Dim strTranSactionStamp As String

                            strTranSactionStamp = "0"
                            ' A fresh ErrorObj is created before the update so the check below
                            ' reflects the update's outcome alone; because the parameter is ByRef,
                            ' this also replaces the caller's object.
                            objErrorObj = New eTimeTrackLiteLibrary.Data.Common.ErrorObj

                            ' update device transaction stamp in db
                            DeviceManagement.UpdateDeviceTransactionStampBySerialNumber(strSerialNumber, strTranSactionStamp, objErrorObj)
                        End If

                        ' if error occurs in adding or changing transaction stamp then                            
                        If objErrorObj.Message <> "" Then
                            ' Example: if serials A1 and B2 fail, strError holds "A1,B2," at this
                            ' point and is finished at the end of the method.
                            strError = strError & strSerialNumber & ","
                        End If

                    End If
                Next

            End If
        Else
            ' The loop bound comes from grid_Devices.Rows while the data comes from dtTempDevices
            ' at the same index. dtTempDevices must therefore hold at least as many rows as the
            ' grid, and its row order decides which device index i reaches.
            For i As Integer = 0 To grid_Devices.Rows.Count - 1
                Dim strDeviceType1 = ""
                ' ToString turns a DBNull DeviceSName into an empty string, which is not "Mobile",
                ' so such rows are processed.
                strDeviceType1 = dtTempDevices.Rows(i).Item("DeviceSName").ToString
                If strDeviceType1 <> "Mobile" Then
                    Dim objDeviceCommand As New DeviceCommand
                    Dim strCommandText, strDeleteDate As String

                    strCommandText = System.DateTime.Now.ToString("yyyy-MM-dd HH:mm")
                    strDeleteDate = "1900-01-01"



                    ' In this branch checkedCount is never set, whatever the number of devices
                    ' handled.
                    Dim strSerialNumber As String = dtTempDevices.Rows(i).Item("SerialNumber").ToString

                    objDeviceCommand.Title = "Reset Transaction Stamp"
                    objDeviceCommand.DeviceCommand = "C:UniqueId:CHECK" & vbLf
                    objDeviceCommand.Type = "Reset Transaction Stamp"


                    Call DeviceManagement.AddDeviceCommand(strSerialNumber, objDeviceCommand, strCommandText, strDeleteDate, objErrorObj, 0, "")

                    If objErrorObj.Message = "" Then
                        Dim strTranSactionStamp As String

                        strTranSactionStamp = "0"
                        objErrorObj = New eTimeTrackLiteLibrary.Data.Common.ErrorObj

                        ' update device transaction stamp in db
                        DeviceManagement.UpdateDeviceTransactionStampBySerialNumber(strSerialNumber, strTranSactionStamp, objErrorObj)
                    End If

                    ' if error occurs in adding or changing transaction stamp then                            
                    If objErrorObj.Message <> "" Then
                        strError = strError & strSerialNumber & ","
                    End If

                End If
            Next
        End If
        ' Turns the collected list into the final message. "A1,B2," loses its trailing commas and
        ' gets the sentence appended, giving "A1,B2 Error occured to add command for these
        ' serialnumber ". If nothing failed and strError came in empty, it stays empty.
        If strError <> "" Then
            strError = strError.TrimEnd(",")
            strError = strError & " Error occured to add command for these serialnumber "
        End If

    End Sub

    ''' <summary>
    ''' Same flow as ResetTranSactionStampNew, but after queuing the identical command it resets the
    ''' attendance-photo stamp through UpdateDeviceAttPhotoStampBySerialNumber. Selection handling,
    ''' Mobile skipping, checkedCount and strError follow the same rules.
    ''' </summary>
    Public Sub ResetAttPhotoStampNew(ByRef objErrorObj As eTimeTrackLiteLibrary.Data.Common.ErrorObj, ByRef strError As String, ByVal strSelectAll As String, ByRef checkedCount As String)
        Dim strDeviceType As String
        If strSelectAll = "0" Then
            If Not grid_Devices.SelectedRecords Is Nothing Then

                For Each record As System.Collections.Hashtable In grid_Devices.SelectedRecords
                    strDeviceType = ""
                    ' A missing DeviceSName key compares as empty here too, so the record is
                    ' handled as non-Mobile.
                    strDeviceType = record("DeviceSName")
                    If strDeviceType <> "Mobile" Then
                        checkedCount = "1"
                        Dim objDeviceCommand As New DeviceCommand
                        Dim strCommandText, strDeleteDate As String

                        strCommandText = System.DateTime.Now.ToString("yyyy-MM-dd HH:mm")
                        strDeleteDate = "1900-01-01"

                        Dim strSerialNumber As String = record("SerialNumber")

                        objDeviceCommand.Title = "Reset AttPhoto Stamp"
                        objDeviceCommand.DeviceCommand = "C:UniqueId:CHECK" & vbLf
                        objDeviceCommand.Type = "Reset AttPhoto Stamp"


                        Call DeviceManagement.AddDeviceCommand(strSerialNumber, objDeviceCommand, strCommandText, strDeleteDate, objErrorObj, 0, "")

                        ' The photo stamp is only reset after the command was queued without a
                        ' message.
                        If objErrorObj.Message = "" Then
                            Dim strTranSactionStamp As String

                            strTranSactionStamp = "0"
                            ' A fresh ErrorObj means the failure check below sees only the
                            ' photo-stamp update's result.
                            objErrorObj = New eTimeTrackLiteLibrary.Data.Common.ErrorObj

                            ' update device attphoto stamp in db
                            DeviceManagement.UpdateDeviceAttPhotoStampBySerialNumber(strSerialNumber, strTranSactionStamp, objErrorObj)
                        End If

                        ' if error occurs in adding or changing attphoto stamp then                            
                        If objErrorObj.Message <> "" Then
                            ' The serial is listed whether the command or the stamp update failed.
                            strError = strError & strSerialNumber & ","
                        End If

                    End If
                Next

            End If
        Else
            ' Same index pairing of grid_Devices.Rows with dtTempDevices as in the
            ' transaction-stamp reset.
            For i As Integer = 0 To grid_Devices.Rows.Count - 1

                Dim strDeviceType1 = ""
                strDeviceType1 = dtTempDevices.Rows(i).Item("DeviceSName").ToString
                If strDeviceType1 <> "Mobile" Then
                    Dim objDeviceCommand As New DeviceCommand
                    Dim strCommandText, strDeleteDate As String


                    strCommandText = System.DateTime.Now.ToString("yyyy-MM-dd HH:mm")
                    strDeleteDate = "1900-01-01"

                    Dim strSerialNumber As String = dtTempDevices.Rows(i).Item("SerialNumber").ToString

                    objDeviceCommand.Title = "Reset AttPhoto Stamp"
                    objDeviceCommand.DeviceCommand = "C:UniqueId:CHECK" & vbLf
                    objDeviceCommand.Type = "Reset AttPhoto Stamp"


                    Call DeviceManagement.AddDeviceCommand(strSerialNumber, objDeviceCommand, strCommandText, strDeleteDate, objErrorObj, 0, "")

                    If objErrorObj.Message = "" Then
                        Dim strTranSactionStamp As String

                        strTranSactionStamp = "0"
                        objErrorObj = New eTimeTrackLiteLibrary.Data.Common.ErrorObj

                        ' update device attphoto stamp in db
                        DeviceManagement.UpdateDeviceAttPhotoStampBySerialNumber(strSerialNumber, strTranSactionStamp, objErrorObj)
                    End If

                    ' if error occurs in adding or changing attphoto stamp then                            
                    If objErrorObj.Message <> "" Then
                        strError = strError & strSerialNumber & ","
                    End If

                End If
            Next
        End If
        ' Same finishing of the serial list as in the other New methods.
        If strError <> "" Then
            strError = strError.TrimEnd(",")
            strError = strError & " Error occured to add command for these serialnumber "
        End If
    End Sub
    ''' <summary>
    ''' Queues a SET OPTION CardKey command for each selected record, with the key taken from
    ''' txt_ChangeIpAddress. The empty-key check sits inside the loop: with no selected records
    ''' nothing happens and no message is set, and with an empty key the method stops at the first
    ''' record. It does not skip Mobile devices and does not collect failing serials. Errors are not
    ''' checked between devices, so objErrorObj holds whatever the AddDeviceCommand calls leave in
    ''' it.
    ''' </summary>
    Public Sub ChangeCardKey(ByRef objErrorObj As eTimeTrackLiteLibrary.Data.Common.ErrorObj)
        For Each record As System.Collections.Hashtable In grid_Devices.SelectedRecords

            If Trim(txt_ChangeIpAddress.Text) = "" Then
                objErrorObj.Message = "Please Enter The Card Key. "
                ' Leaving here means no device gets a command, because the key is checked before
                ' the first one is queued.
                Exit Sub
            Else
                ' The key goes through RemoveControlChars and Trim before it is placed after
                ' "CardKey=".
                Dim strCardKey As String = Trim(RemoveControlChars(txt_ChangeIpAddress.Text))
                Dim objDeviceCommand As New DeviceCommand
                Dim strCommandText, strDeleteDate As String

                strCommandText = System.DateTime.Now.ToString("yyyy-MM-dd HH:mm")
                strDeleteDate = "1900-01-01"


                Dim strSerialNumber As String = record("SerialNumber")
                objDeviceCommand.Title = "Change CardKey"
                ' Example: key 1234 gives "C:UniqueId:SET OPTION CardKey=1234" followed by a line
                ' feed.
                objDeviceCommand.DeviceCommand = "C:UniqueId:SET OPTION CardKey=" & strCardKey & vbLf
                objDeviceCommand.Type = "Change CardKey"


                Call DeviceManagement.AddDeviceCommand(strSerialNumber, objDeviceCommand, strCommandText, strDeleteDate, objErrorObj, 0, "")
            End If
        Next
    End Sub
    ''' <summary>
    ''' Card-key change with the same selection, Mobile-skipping, checkedCount and strError rules as
    ''' ResetTranSactionStampNew. It only queues the command and writes nothing back to the
    ''' database. The key is not checked for emptiness here, so an empty box yields a command ending
    ''' in "CardKey=".
    ''' </summary>
    Public Sub ChangeCardKeyNew(ByRef objErrorObj As eTimeTrackLiteLibrary.Data.Common.ErrorObj, ByRef strError As String, ByVal strSelectAll As String, ByRef checkedCount As String)
        Dim strDeviceType As String
        If strSelectAll = "0" Then
            If Not grid_Devices.SelectedRecords Is Nothing Then

                For Each record As System.Collections.Hashtable In grid_Devices.SelectedRecords
                    strDeviceType = ""
                    strDeviceType = record("DeviceSName")
                    If strDeviceType <> "Mobile" Then
                        checkedCount = "1"

                        ' The key is re-read from the text box for each device, but it is the same
                        ' value for every device in one call.
                        Dim strCardKey As String = Trim(RemoveControlChars(txt_ChangeIpAddress.Text))
                        Dim objDeviceCommand As New DeviceCommand
                        Dim strCommandText, strDeleteDate As String

                        strCommandText = System.DateTime.Now.ToString("yyyy-MM-dd HH:mm")
                        strDeleteDate = "1900-01-01"


                        Dim strSerialNumber As String = record("SerialNumber")
                        objDeviceCommand.Title = "Change CardKey"
                        objDeviceCommand.DeviceCommand = "C:UniqueId:SET OPTION CardKey=" & strCardKey & vbLf
                        objDeviceCommand.Type = "Change CardKey"


                        Call DeviceManagement.AddDeviceCommand(strSerialNumber, objDeviceCommand, strCommandText, strDeleteDate, objErrorObj, 0, "")

                        ' if error occurs in adding command then                            
                        If objErrorObj.Message <> "" Then
                            ' Failure here depends only on AddDeviceCommand, since no database
                            ' update follows.
                            strError = strError & strSerialNumber & ","
                        End If

                    End If
                Next
            End If
        Else
            ' Same index pairing of grid rows with dtTempDevices as the other select-all loops.
            For i As Integer = 0 To grid_Devices.Rows.Count - 1
                Dim strDeviceType1 = ""
                strDeviceType1 = dtTempDevices.Rows(i).Item("DeviceSName").ToString
                If strDeviceType1 <> "Mobile" Then

                    Dim strCardKey As String = Trim(RemoveControlChars(txt_ChangeIpAddress.Text))
                    Dim objDeviceCommand As New DeviceCommand
                    Dim strCommandText, strDeleteDate As String

                    strCommandText = System.DateTime.Now.ToString("yyyy-MM-dd HH:mm")
                    strDeleteDate = "1900-01-01"


                    Dim strSerialNumber As String = dtTempDevices.Rows(i).Item("SerialNumber").ToString
                    objDeviceCommand.Title = "Change CardKey"
                    objDeviceCommand.DeviceCommand = "C:UniqueId:SET OPTION CardKey=" & strCardKey & vbLf
                    objDeviceCommand.Type = "Change CardKey"


                    Call DeviceManagement.AddDeviceCommand(strSerialNumber, objDeviceCommand, strCommandText, strDeleteDate, objErrorObj, 0, "")

                    ' if error occurs in adding command then                            
                    If objErrorObj.Message <> "" Then
                        strError = strError & strSerialNumber & ","
                    End If

                End If
            Next
        End If
        ' Same finishing of the serial list as in the reset methods.
        If strError <> "" Then
            strError = strError.TrimEnd(",")
            strError = strError & " Error occured to add command for these serialnumber "
        End If
    End Sub
    ''' <summary>
    ''' Queues SET OPTION IPAddress for each selected record and, once that is queued, stores the
    ''' new address on the device row by its DeviceId. Here DeviceId is read straight from the grid
    ''' record. Empty input stops the method at the first record with a message, and Mobile devices
    ''' are not filtered out.
    ''' </summary>
    Public Sub ChangeIpAddress(ByRef objErrorObj As eTimeTrackLiteLibrary.Data.Common.ErrorObj)
        For Each record As System.Collections.Hashtable In grid_Devices.SelectedRecords
            If Trim(txt_ChangeIpAddress.Text) = "" Then
                objErrorObj.Message = "Please Enter New IpAddress. "
                Exit Sub
            Else
                ' No Trim is applied here, unlike the card-key methods; whatever
                ' RemoveControlChars returns goes into both the command and the database update.
                Dim strNewIp As String = RemoveControlChars(txt_ChangeIpAddress.Text)
                Dim objDeviceCommand As New DeviceCommand
                Dim strCommandText, strDeleteDate As String

                strCommandText = System.DateTime.Now.ToString("yyyy-MM-dd HH:mm")
                strDeleteDate = "1900-01-01"


                Dim strSerialNumber As String = record("SerialNumber")
                ' The Hashtable value is converted to Integer on assignment and is used as the key
                ' for UpdateDeviceIpAddressById.
                Dim strDeviceId As Integer = record("DeviceId")
                objDeviceCommand.Title = "Change IpAddress"
                objDeviceCommand.DeviceCommand = "C:UniqueId:SET OPTION IPAddress=" & strNewIp & vbLf
                objDeviceCommand.Type = "Change IpAddress"


                Call DeviceManagement.AddDeviceCommand(strSerialNumber, objDeviceCommand, strCommandText, strDeleteDate, objErrorObj, 0, "")
                ' The stored address changes only after the command was queued without a message.
                If objErrorObj.Message = "" Then
                    objErrorObj = New eTimeTrackLiteLibrary.Data.Common.ErrorObj
                    ' update device ipaddress in db
                    DeviceManagement.UpdateDeviceIpAddressById(strNewIp, strDeviceId, objErrorObj)
                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' IP change with the shared selection, Mobile-skipping, checkedCount and strError rules.
    ''' DeviceId is looked up in dtTempDevices by serial number rather than read from the grid
    ''' record. A serial is reported as failed if either the command or the database update fails.
    ''' </summary>
    Public Sub ChangeIpAddressNew(ByRef objErrorObj As eTimeTrackLiteLibrary.Data.Common.ErrorObj, ByRef strError As String, ByVal strSelectAll As String, ByRef checkedCount As String)
        Dim strDeviceType As String
        If strSelectAll = "0" Then
            If Not grid_Devices.SelectedRecords Is Nothing Then

                For Each record As System.Collections.Hashtable In grid_Devices.SelectedRecords
                    strDeviceType = ""
                    strDeviceType = record("DeviceSName")
                    If strDeviceType <> "Mobile" Then
                        checkedCount = "1"
                        Dim strNewIp As String = RemoveControlChars(txt_ChangeIpAddress.Text)
                        Dim objDeviceCommand As New DeviceCommand
                        Dim strCommandText, strDeleteDate As String

                        strCommandText = System.DateTime.Now.ToString("yyyy-MM-dd HH:mm")
                        strDeleteDate = "1900-01-01"


                        Dim strSerialNumber As String = record("SerialNumber")


                        ' Rows.Find searches by the table's primary key, which must be the serial
                        ' number, and every selected serial must be present. Find returns Nothing
                        ' for an unknown key, and the next line reads from the row it returns.
                        Dim dr As DataRow = dtTempDevices.Rows.Find(strSerialNumber)

                        Dim strDeviceId As Integer = dr("DeviceId")
                        objDeviceCommand.Title = "Change IpAddress"
                        objDeviceCommand.DeviceCommand = "C:UniqueId:SET OPTION IPAddress=" & strNewIp & vbLf
                        objDeviceCommand.Type = "Change IpAddress"


                        Call DeviceManagement.AddDeviceCommand(strSerialNumber, objDeviceCommand, strCommandText, strDeleteDate, objErrorObj, 0, "")
                        If objErrorObj.Message = "" Then
                            ' A fresh ErrorObj makes the failure check below report the IP update
                            ' only, once the command has succeeded.
                            objErrorObj = New eTimeTrackLiteLibrary.Data.Common.ErrorObj
                            ' update device ipaddress in db
                            DeviceManagement.UpdateDeviceIpAddressById(strNewIp, strDeviceId, objErrorObj)
                        End If
                        ' if error occurs in adding command or changing ipaddress then                            
                        If objErrorObj.Message <> "" Then
                            ' A serial lands in the list when either step failed, so a listed
                            ' device may have a queued command but an unchanged stored address.
                            strError = strError & strSerialNumber & ","
                        End If
                    End If
                Next
            End If
        Else
            For i As Integer = 0 To grid_Devices.Rows.Count - 1
                Dim strDeviceType1 = ""
                strDeviceType1 = dtTempDevices.Rows(i).Item("DeviceSName").ToString
                If strDeviceType1 <> "Mobile" Then
                    Dim strNewIp As String = RemoveControlChars(txt_ChangeIpAddress.Text)
                    Dim objDeviceCommand As New DeviceCommand
                    Dim strCommandText, strDeleteDate As String

                    strCommandText = System.DateTime.Now.ToString("yyyy-MM-dd HH:mm")
                    strDeleteDate = "1900-01-01"


                    Dim strSerialNumber As String = dtTempDevices.Rows(i).Item("SerialNumber").ToString


                    ' The row at index i is already at hand here; Find on its own serial returns
                    ' whichever row holds that key.
                    Dim dr As DataRow = dtTempDevices.Rows.Find(strSerialNumber)

                    Dim strDeviceId As Integer = dr("DeviceId")
                    objDeviceCommand.Title = "Change IpAddress"
                    objDeviceCommand.DeviceCommand = "C:UniqueId:SET OPTION IPAddress=" & strNewIp & vbLf
                    objDeviceCommand.Type = "Change IpAddress"


                    Call DeviceManagement.AddDeviceCommand(strSerialNumber, objDeviceCommand, strCommandText, strDeleteDate, objErrorObj, 0, "")
                    If objErrorObj.Message = "" Then
                        objErrorObj = New eTimeTrackLiteLibrary.Data.Common.ErrorObj
                        ' update device ipaddress in db
                        DeviceManagement.UpdateDeviceIpAddressById(strNewIp, strDeviceId, objErrorObj)
                    End If
                    ' if error occurs in adding command or changing ipaddress then                            
                    If objErrorObj.Message <> "" Then
                        ' Same rule as in the selected-records branch: failure of either step
                        ' lists the serial.
                        strError = strError & strSerialNumber & ","
                    End If
                End If
            Next
        End If
        If strError <> "" Then
            strError = strError.TrimEnd(",")
            strError = strError & " Error occured to add command for these serialnumber "
        End If
    End Sub
    ''' <summary>
    ''' Queues a SET OPTION WebServerIP command for each selected record. It has the same in-loop
    ''' empty check and lack of Mobile filtering as ChangeIpAddress, writes nothing back to the
    ''' database and does not check errors between devices.
    ''' </summary>
    Public Sub ChangeWebServerIP(ByRef objErrorObj As eTimeTrackLiteLibrary.Data.Common.ErrorObj)
        For Each record As System.Collections.Hashtable In grid_Devices.SelectedRecords
            If Trim(txt_ChangeIpAddress.Text) = "" Then
                objErrorObj.Message = "Please Enter New WebServerIP. "
                Exit Sub
            Else
                Dim strNewIp As String = RemoveControlChars(txt_ChangeIpAddress.Text)
                Dim objDeviceCommand As New DeviceCommand
                Dim strCommandText, strDeleteDate As String

                strCommandText = System.DateTime.Now.ToString("yyyy-MM-dd HH:mm")
                strDeleteDate = "1900-01-01"


                Dim strSerialNumber As String = record("SerialNumber")
                Dim strDeviceId As Integer = record("DeviceId")
                objDeviceCommand.Title = "Change WebServerIP"
                ' This method sets the WebServerIP option, while ChangeWebServerIPNew sends
                ' ICLOCKSVRURL under the same Title and Type.
                objDeviceCommand.DeviceCommand = "C:UniqueId:SET OPTION WebServerIP=" & strNewIp & vbLf
                objDeviceCommand.Type = "Change WebServerIP"


                Call DeviceManagement.AddDeviceCommand(strSerialNumber, objDeviceCommand, strCommandText, strDeleteDate, objErrorObj, 0, "")
            End If

        Next
    End Sub
    ''' <summary>
    ''' Server-address change with the shared selection, Mobile-skipping, checkedCount and strError
    ''' rules; it queues only the command, with no database update. The device row is still looked
    ''' up in dtTempDevices, so each processed serial must be found there.
    ''' </summary>
    Public Sub ChangeWebServerIPNew(ByRef objErrorObj As eTimeTrackLiteLibrary.Data.Common.ErrorObj, ByRef strError As String, ByVal strSelectAll As String, ByRef checkedCount As String)
        Dim strDeviceType As String
        If strSelectAll = "0" Then
            If Not grid_Devices.SelectedRecords Is Nothing Then

                For Each record As System.Collections.Hashtable In grid_Devices.SelectedRecords
                    strDeviceType = ""
                    strDeviceType = record("DeviceSName")
                    If strDeviceType <> "Mobile" Then
                        checkedCount = "1"
                        Dim strNewIp As String = RemoveControlChars(txt_ChangeIpAddress.Text)
                        Dim objDeviceCommand As New DeviceCommand
                        Dim strCommandText, strDeleteDate As String

                        strCommandText = System.DateTime.Now.ToString("yyyy-MM-dd HH:mm")
                        strDeleteDate = "1900-01-01"


                        Dim strSerialNumber As String = record("SerialNumber")

                        Dim dr As DataRow = dtTempDevices.Rows.Find(strSerialNumber)
                        Dim strDeviceId As Integer = dr("DeviceId")

                        objDeviceCommand.Title = "Change WebServerIP"
                        ' The entered text follows "ICLOCKSVRURL=" as RemoveControlChars returns
                        ' it, without Trim, and the line ends with a line feed.
                        objDeviceCommand.DeviceCommand = "C:UniqueId:SET OPTION ICLOCKSVRURL=" & strNewIp & vbLf
                        objDeviceCommand.Type = "Change WebServerIP"


                        Call DeviceManagement.AddDeviceCommand(strSerialNumber, objDeviceCommand, strCommandText, strDeleteDate, objErrorObj, 0, "")

                        ' if error occurs in adding command then                            
                        If objErrorObj.Message <> "" Then
                            ' Failure here depends only on AddDeviceCommand.
                            strError = strError & strSerialNumber & ","
                        End If
                    End If
                Next
            End If
        Else
            ' Same index pairing of grid rows with dtTempDevices as the other select-all loops.
            For i As Integer = 0 To grid_Devices.Rows.Count - 1
                Dim strDeviceType1 = ""
                strDeviceType1 = dtTempDevices.Rows(i).Item("DeviceSName").ToString
                If strDeviceType1 <> "Mobile" Then
                    Dim strNewIp As String = RemoveControlChars(txt_ChangeIpAddress.Text)
                    Dim objDeviceCommand As New DeviceCommand
                    Dim strCommandText, strDeleteDate As String

                    strCommandText = System.DateTime.Now.ToString("yyyy-MM-dd HH:mm")
                    strDeleteDate = "1900-01-01"


                    Dim strSerialNumber As String = dtTempDevices.Rows(i).Item("SerialNumber").ToString


                    Dim dr As DataRow = dtTempDevices.Rows.Find(strSerialNumber)
                    Dim strDeviceId As Integer = dr("DeviceId")
                    objDeviceCommand.Title = "Change WebServerIP"
                    objDeviceCommand.DeviceCommand = "C:UniqueId:SET OPTION ICLOCKSVRURL=" & strNewIp & vbLf
                    objDeviceCommand.Type = "Change WebServerIP"


                    Call DeviceManagement.AddDeviceCommand(strSerialNumber, objDeviceCommand, strCommandText, strDeleteDate, objErrorObj, 0, "")

                    ' if error occurs in adding command then                            
                    If objErrorObj.Message <> "" Then
                        strError = strError & strSerialNumber & ","
                    End If
                End If
            Next
        End If
        ' Same finishing of the serial list: trailing commas trimmed, then the fixed sentence
        ' appended.
        If strError <> "" Then
            strError = strError.TrimEnd(",")
            strError = strError & " Error occured to add command for these serialnumber "
        End If
    End Sub
#End Region


End Class
