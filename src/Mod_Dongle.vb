Imports System.IO
Imports System.Management
Imports System.Net
Imports Microsoft.Win32

''' <summary>
''' Checks that a USB licence key is plugged in, reads a six-character client code from a marker
''' file on it, then confirms with a web server that this code, key and machine may run a given
''' product. wdBiCheck drives the whole sequence and must run DongleSeemsThere first, because that
''' call fills NumDongle, CodeClient and driveHarf, which the later steps read. The machine identity
''' used is the C: volume serial from getHD plus the Windows product ID and registered owner. The
''' server is asked two questions: whether the full identity is on the markings3 list, and otherwise
''' whether the client, key and product appear on the abos3 list. On success the client code is
''' stored in the program's saved settings under a per-product key. DongleIsStillPresent can later
''' re-check that the same key, matched by its USB serial, is still attached.
''' </summary>
Module Mod_Dongle

    ''' <summary>
    ''' USB serial of the key found by DongleSeemsThere; DongleIsStillPresent compares against it,
    ''' so it stays empty until a key has been found.
    ''' </summary>
    Public NumDongle As String = String.Empty
    ''' <summary>
    ''' Drive letter of the found key, without colon, set only by DongleSeemsThere.
    ''' </summary>
    Public driveHarf As String = String.Empty
    ''' <summary>
    ''' Six characters taken from the marker file; used in the server file names and, possibly
    ''' trimmed, saved as the product's stored code.
    ''' </summary>
    Public CodeClient As String = String.Empty

    ''' <summary>
    ''' C: volume serial as text, filled by wdBiCheck through getHD.
    ''' </summary>
    Public HardDisk As String = Nothing

    ''' <summary>
    ''' Starts by deleting the stored entries for Prod, so a failed check leaves nothing saved for
    ''' it. "T" has no delete case here, and "B" and "J" are deleted but never written back below.
    ''' The program ends when no key is found, neither server answers, or registration is rejected.
    ''' </summary>
    Public Sub wdBiCheck(ByVal Prod As Char)
        On Error Resume Next
        Select Case Prod
            Case "B"
                'TAM
                If GetSetting("AAA", "BBB", "tam", "") <> "" Then
                    DeleteSetting("AAA", "BBB", "tam")
                End If
            Case "C"
                If GetSetting("AAA", "BBB", "C1", "") <> "" Then
                    DeleteSetting("AAA", "BBB", "C1")
                End If
                If GetSetting("AAA", "BBB", "C1crt", "") <> "" Then
                    DeleteSetting("AAA", "BBB", "C1crt")
                End If
            Case "F"
                If GetSetting("AAA", "BBB", "FE2", "") <> "" Then
                    DeleteSetting("AAA", "BBB", "FE2")
                End If
                If GetSetting("AAA", "BBB", "FE2crt", "") <> "" Then
                    DeleteSetting("AAA", "BBB", "FE2crt")
                End If
            Case "J"
                If GetSetting("AAA", "BBB", "JO1", "") <> "" Then
                    DeleteSetting("AAA", "BBB", "JO1")
                End If
            Case "M"
                If GetSetting("AAA", "BBB", "mnl", "") <> "" Then
                    DeleteSetting("AAA", "BBB", "mnl")
                End If
                If GetSetting("AAA", "BBB", "mnlcrt", "") <> "" Then
                    DeleteSetting("AAA", "BBB", "mnlcrt")
                End If
        End Select

        ' Must come before myPN is built, since it sets NumDongle and CodeClient.
        If DongleSeemsThere() = False Then
            MsgBox("Cannot locate a valid dongle." & vbCrLf & "Please make sure that the Fennotra dongle is properly inserted and recognized by your computer.")
            End
        End If

        Dim regKey As Microsoft.Win32.RegistryKey
        Dim Key As Microsoft.Win32.RegistryKey
        Dim CvalarUno, CvalarDuo As String
        ' Under On Error Resume Next, a missing key or value does not stop the check. GetValue
        ' falls back to "empty" when a value is absent.
        regKey = Registry.LocalMachine
        Key = regKey.OpenSubKey("SOFTWARE\Microsoft\Windows NT\CurrentVersion")
        CvalarUno = Key.GetValue("ProductId", "empty")
        CvalarDuo = Trim(Key.GetValue("RegisteredOwner", "empty"))
        HardDisk = getHD()
        Dim abonnprod As String
        Dim myPN As String
        Dim CodeN, CodeO As String

        ' Pipe-free identity with an empty fifth field from the double @. For example, a client
        ' code of ABCDEF, key 1234 and product C give "ABCDEF@1234@C@@" followed by the disk
        ' serial, the product ID and the owner.
        myPN = CodeClient & "@" & NumDongle & "@" & Prod & "@@" & HardDisk & "@" & CvalarUno & "@" & CvalarDuo

        ' Identity without machine details, so one subscription covers any computer with this key.
        abonnprod = CodeClient & "@" & NumDongle & "@" & Prod

        fd.Label1.Text = "... checking servers ..."
        fd.Text = fd.Text & "  (DEMO)  "
        fd.Refresh()
        ' The backup host is tried only when the primary check fails; if both fail the program
        ' ends.
        If CheckConnection("http://www.primary-host.example") Then
            ActiveSite = "http://www.primary-host.example"
        Else
            If CheckConnection("http://www.backup-host.example") Then
                ActiveSite = "http://www.backup-host.example"
            Else
                MsgBox("Cannot connect to both servers", MsgBoxStyle.Critical, "")
                End
            End If
        End If

        ' A match on markings3 means this exact machine is already known and is accepted at once.
        ' A 404 means not found; other network errors end the program inside FileIsOnMarkings3.
        If FileIsOnMarkings3(ActiveSite & "/FennotraReg3/markings3/" & myPN & ".txt") = False Then

            If FileIsOnAbos3(ActiveSite & "/FennotraReg3/abos3/" & abonnprod & ".txt") = True Then
                ' Codes shaped C????E keep only the four middle characters, so "CABCDE" becomes
                ' "ABCD"; any other code is saved unchanged.
                If (Left(CodeClient, 1) = "C" And Right(CodeClient, 1) = "E") Then
                    CodeO = Mid(CodeClient, 2, 4)
                Else
                    CodeO = CodeClient
                End If
                Select Case Prod
                    Case "C"
                        SaveSetting("AAA", "BBB", "C1crt", CodeO)
                    Case "M"
                        SaveSetting("AAA", "BBB", "mnlcrt", CodeO)
                    Case "F"
                        SaveSetting("AAA", "BBB", "FE2crt", CodeO)
                    Case "T"
                        SaveSetting("AAA", "BBB", "tshcrt", CodeO)
                End Select
                Exit Sub
            Else
                ' Rejection is reported to the server with the full identity as the query string,
                ' and then the program stops.
                SendAspCommand(ActiveSite & "/FennotraReg3/LogRejectedAndEmail3.asp?" & myPN)
                End
                Exit Sub
            End If
        Else
            If (Left(CodeClient, 1) = "C" And Right(CodeClient, 1) = "E") Then
                CodeN = Mid(CodeClient, 2, 4)
            Else
                CodeN = CodeClient
            End If

            Select Case Prod
                Case "C"
                    SaveSetting("AAA", "BBB", "C1crt", CodeN)
                Case "M"
                    SaveSetting("AAA", "BBB", "mnlcrt", CodeN)
                Case "F"
                    SaveSetting("AAA", "BBB", "FE2crt", CodeN)
                Case "T"
                    SaveSetting("AAA", "BBB", "tshcrt", CodeN)
            End Select
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Any exception whose text contains "404" counts as the file being absent; any other failure
    ''' shows a connection message and ends the program. The response is closed in Finally on every
    ''' path.
    ''' </summary>
    Function FileIsOnMarkings3(ByVal nameOfFile As String) As Boolean
        Dim Resp As HttpWebResponse = Nothing
        FileIsOnMarkings3 = False
        Try
            Dim Req As HttpWebRequest = CType(HttpWebRequest.Create(nameOfFile), HttpWebRequest)
            Resp = CType(Req.GetResponse(), HttpWebResponse)
            ' GetResponse throws for most error statuses, so the Else branch only covers non-OK
            ' responses that do not raise.
            If (Resp.StatusCode = HttpStatusCode.OK) Then FileIsOnMarkings3 = True Else FileIsOnMarkings3 = False
        Catch ex As Exception
            If Not ex.ToString.Contains("404") Then
                MsgBox("Cannot connect to the Internet" & vbCrLf & "Please try again later.", MsgBoxStyle.Exclamation, "FE2")
                End
            End If
            FileIsOnMarkings3 = False
        Finally
            If Resp IsNot Nothing Then
                Resp.Close()
                Resp = Nothing
            End If
        End Try
    End Function

    ''' <summary>
    ''' Fires a GET request for its side effect only. The body is never read, and errors are
    ''' swallowed by On Error Resume Next.
    ''' </summary>
    Sub SendAspCommand(ByVal myPN As String)
        On Error Resume Next
        Dim httpReq As HttpWebRequest = HttpWebRequest.Create(myPN)
        Dim httpRes As HttpWebResponse = httpReq.GetResponse
        If Not IsNothing(httpRes) Then
            httpRes.Close()
            httpRes = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Unlike FileIsOnMarkings3, every failure only shows a message and returns False, so the
    ''' caller decides whether to end the program. A 404 gets the "not registered" message.
    ''' </summary>
    Function FileIsOnAbos3(ByVal nameOfFile As String) As Boolean
        Dim Resp As HttpWebResponse = Nothing
        FileIsOnAbos3 = False
        Try
            Dim Req As HttpWebRequest = CType(HttpWebRequest.Create(nameOfFile), HttpWebRequest)
            Resp = CType(Req.GetResponse(), HttpWebResponse)
            If (Resp.StatusCode = HttpStatusCode.OK) Then FileIsOnAbos3 = True Else FileIsOnAbos3 = False
        Catch ex As Exception
            If ex.ToString.Contains("404") Then
                MsgBox("This dongle is invalid or not registered for this program." & vbCrLf & "Please contact Fennotra (01/555010-0)", MsgBoxStyle.Exclamation, "FE2")
            Else
                MsgBox("Cannot connect to the Internet" & vbCrLf & "Please try again later.", MsgBoxStyle.Exclamation, "FE2")
            End If
            FileIsOnAbos3 = False
        Finally
            If Resp IsNot Nothing Then
                Resp.Close()
                Resp = Nothing
            End If
        End Try
    End Function

    ''' <summary>
    ''' Uses the late-bound Scripting.FileSystemObject to read the volume serial number of drive C:.
    ''' If any step fails, the error is skipped and the function returns Nothing.
    ''' </summary>
    Function getHD() As String
        On Error Resume Next
        Dim fs, d
        Dim s As String
        Dim drvPath As String

        fs = CreateObject("Scripting.FileSystemObject")
        drvPath = "C:"
        d = fs.getdrive(fs.getdrivename(fs.getabsolutepathname(drvPath)))
        s = d.serialnumber
        getHD = s.ToString
    End Function

    ''' <summary>
    ''' Walks WMI from logical disk to partition to physical drive. For each physical drive it scans
    ''' every Win32_DiskDrive instance to find the one with the same DeviceID. Only USBSTOR devices
    ''' yield a value; other drives give an empty string.
    ''' </summary>
    Public Function GetSerialNumber(ByVal DriveLetter As String) As String
        Try
            Dim moPartition As Management.ManagementObject
            Dim moItem As Management.ManagementObject
            Dim moWmiQuery As Management.ManagementObject
            Dim moWmiClass As Management.ManagementClass
            Dim moClass As Management.ManagementObject
            Dim WmiUsbInfo As String() ' for holding results
            Dim WmiUsbResult As String
            Dim SerialNumber As String
            ' initialize object to hold final output
            SerialNumber = ""
            ' get handle to selected logical disk
            moWmiQuery = New Management.ManagementObject("Win32_LogicalDisk.DeviceID='" & DriveLetter.TrimEnd("\"c) & "'")
            ' iterate through the partitions of the disk
            For Each moPartition In moWmiQuery.GetRelated("Win32_DiskPartition")
                ' iterate through the drives holding the partition
                For Each moItem In moPartition.GetRelated("Win32_DiskDrive")
                    ' declare new WMI class handle
                    moWmiClass = New Management.ManagementClass("Win32_DiskDrive")
                    ' iterate through each instance of Win32_DiskDrive
                    For Each moClass In moWmiClass.GetInstances
                        ' only look at the drive associated with the disk
                        If (moClass("DeviceID").ToString() = moItem("DeviceID").ToString()) Then
                            WmiUsbResult = moClass("PnPDeviceID").ToString() ' this contains the serial number
                            ' only USB storage devices carry the serial number here
                            If (WmiUsbResult.StartsWith("USBSTOR")) Then
                                ' split the device id and read the serial number part
                                WmiUsbInfo = WmiUsbResult.Split("\&".ToCharArray())
                                ' The PnP ID is split on backslash and ampersand, and the
                                ' second-last piece is taken. For example,
                                ' USBSTOR\DISK&VEN_X&PROD_Y&REV_1\ABC123&0 splits into seven
                                ' parts, so index 5 gives ABC123.
                                SerialNumber = WmiUsbInfo(WmiUsbInfo.Length - 2)
                            End If
                        End If
                    Next
                Next
            Next
            Return SerialNumber 'write the function return value
        Catch ex As Exception
            ' if anything goes wrong return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Takes the first removable drive that has a USB serial and a valid marker file, then records
    ''' its serial, code and letter in the module fields.
    ''' </summary>
    Public Function DongleSeemsThere() As Boolean
        On Error Resume Next
        Dim ser As String = String.Empty
        Dim value1 As String = String.Empty
        Dim driveLetter As String = String.Empty
        DongleSeemsThere = False
        Dim myLine As String
        For Each vDrive As DriveInfo In My.Computer.FileSystem.Drives
            If vDrive.DriveType = System.IO.DriveType.Removable Then
                ser = GetSerialNumber(vDrive.Name.TrimEnd("\"c))
                If Not String.IsNullOrEmpty(ser) Then
                    driveLetter = Left(vDrive.Name.ToString, 1)
                    ' There is no backslash after the colon, so the path is resolved against that
                    ' drive's current directory.
                    If IO.File.Exists(driveLetter & ":Fennotra Dongle\Do NOT Open.txt") Then
                        FileOpen(1, driveLetter & ":Fennotra Dongle\Do NOT Open.txt", OpenMode.Input)
                        myLine = LineInput(1)
                        ' Only a first line of exactly 94 characters is accepted. The code is
                        ' built from the zero-based characters at 22, 35, 68, 93, 41 and 23, in
                        ' that order.
                        If myLine.Length = 94 Then
                            value1 = myLine.Substring(22, 1) & myLine.Substring(35, 1) & myLine.Substring(68, 1) & myLine.Substring(93, 1) & myLine.Substring(41, 1) & myLine.Substring(23, 1)
                        End If
                        FileClose(1)
                        If Not String.IsNullOrEmpty(value1) Then
                            If value1.Length = 6 Then
                                DongleSeemsThere = True
                                NumDongle = ser
                                CodeClient = value1
                                driveHarf = driveLetter
                                Exit For
                            End If
                        End If
                    End If
                End If
            End If
        Next
    End Function

    ''' <summary>
    ''' Reports True only if a removable drive with the serial saved in NumDongle still carries a
    ''' 94-character marker line. The code read from it is not compared with CodeClient.
    ''' </summary>
    Public Function DongleIsStillPresent() As Boolean
        On Error Resume Next
        Dim ser As String = String.Empty
        Dim value1 As String = String.Empty
        ' Declared locally, so this function leaves the module-level driveHarf unchanged.
        Dim driveHarf As String = String.Empty
        DongleIsStillPresent = False
        Dim myLine As String
        For Each vDrive As DriveInfo In My.Computer.FileSystem.Drives
            If vDrive.DriveType = System.IO.DriveType.Removable Then
                ser = GetSerialNumber(vDrive.Name.TrimEnd("\"c))
                If ser = NumDongle Then
                    ' Guards against an empty NumDongle matching a drive whose serial lookup also
                    ' came back empty.
                    If Not String.IsNullOrEmpty(NumDongle) Then
                        driveHarf = Left(vDrive.Name.ToString, 1)
                        If IO.File.Exists(driveHarf & ":Fennotra Dongle\Do NOT Open.txt") Then
                            FileOpen(1, driveHarf & ":Fennotra Dongle\Do NOT Open.txt", OpenMode.Input)
                            myLine = LineInput(1)
                            If myLine.Length = 94 Then
                                value1 = myLine.Substring(22, 1) & myLine.Substring(35, 1) & myLine.Substring(68, 1) & myLine.Substring(93, 1) & myLine.Substring(41, 1) & myLine.Substring(23, 1)
                            End If
                            FileClose(1)
                            If Not String.IsNullOrEmpty(value1) Then
                                If value1.Length = 6 Then
                                    DongleIsStillPresent = True
                                    Exit For
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        Next
    End Function

End Module
