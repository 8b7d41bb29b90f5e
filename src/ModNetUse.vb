' Maps and unmaps network drives through the Windows networking API, and reports each result
' through the module-wide ErrorNum and ErrorMsg. Connect fills the shared lpNetResource, adds a
' domain suffix to bare user names and calls WNetAddConnection2. Disconnect calls
' WNetCancelConnection2. Both clear the error fields first; when the call returns nonzero, they
' store the code and its text from WnetError. Callers should read ErrorNum before the next Connect
' or Disconnect, because that call resets it.
Imports Microsoft.VisualBasic.Compatibility.VB6

Module ModNetUse
    ''' <summary>
    ''' Set to 0 and empty at the start of Connect and Disconnect; after a failure they hold the API
    ''' return code and its text.
    ''' </summary>
    Public ErrorNum As Integer
    Public ErrorMsg As String

    ''' <summary>
    ''' Passed ByRef to the ANSI WNetAddConnection2A, so the field order must match the Win32
    ''' NETRESOURCE layout.
    ''' </summary>
    Structure NETRESOURCE
        Dim dwScope As Integer
        Dim dwType As Integer
        Dim dwDisplayType As Integer
        Dim dwUsage As Integer
        Dim lpLocalName As String
        Dim lpRemoteName As String
        Dim lpComment As String
        Dim lpProvider As String
    End Structure

    ''' <summary>
    ''' Holds the last API return code, which the error handlers copy into ErrorNum.
    ''' </summary>
    Public rc As Integer 'return code
    Public RemoteName As String
    ''' <summary>
    ''' Kept at module level and reused by every Connect; fields Connect never sets (scope, display
    ''' type, usage, comment) keep their default values.
    ''' </summary>
    Public lpNetResource As NETRESOURCE

    Private Const NO_ERROR As Short = 0

    ''' <summary>
    ''' Win32 error numbers that WnetError turns into messages.
    ''' </summary>
    Public Const ERROR_BAD_DEV_TYPE As Short = 66
    Public Const ERROR_ALREADY_ASSIGNED As Short = 85
    Public Const ERROR_ACCESS_DENIED As Short = 5
    Public Const ERROR_BAD_NET_NAME As Short = 67
    Public Const ERROR_BAD_PROFILE As Short = 1206
    Public Const ERROR_BAD_PROVIDER As Short = 1204
    Public Const ERROR_BUSY As Short = 170
    Public Const ERROR_CANCEL_VIOLATION As Short = 173
    Public Const ERROR_CANNOT_OPEN_PROFILE As Short = 1205
    Public Const ERROR_DEVICE_ALREADY_REMEMBERED As Short = 1202
    Public Const ERROR_EXTENDED_ERROR As Short = 1208
    Public Const ERROR_INVALID_PASSWORD As Short = 86
    Public Const ERROR_NO_NET_OR_BAD_PATH As Short = 1203
    Public Const ERROR_NO_NETWORK As Short = 1222
    Public Const ERROR_NO_CONNECTION As Short = 8
    Public Const ERROR_NO_DISCONNECT As Short = 9
    Public Const ERROR_DEVICE_IN_USE As Short = 2404
    Public Const ERROR_NOT_CONNECTED As Short = 2250
    Public Const ERROR_OPEN_FILES As Short = 2401
    Public Const ERROR_MORE_DATA As Short = 234
    Public Const ERROR_BAD_USER_PW_INFO As Short = 1219
    ''' <summary>
    ''' Used as dwFlags in both API calls, so a mapping is remembered in the user profile and
    ''' removed from it again on disconnect.
    ''' </summary>
    Public Const CONNECT_UPDATE_PROFILE As Integer = 1
    Public Const RESOURCETYPE_DISK As Integer = 1

    Private listcount As Short
    ''' <summary>
    ''' Slots 0 to 26; listcount is the number of them filled by the last EnumMappedDrives.
    ''' </summary>
    Private mappedlist(26) As String

    Public Declare Function WNetAddConnection2 Lib "mpr.dll" Alias "WNetAddConnection2A" (ByRef lpNetResource As NETRESOURCE, ByVal lpPassword As String, ByVal lpUserName As String, ByVal dwFlags As Integer) As Integer
    Public Declare Function WNetCancelConnection2 Lib "mpr.dll" Alias "WNetCancelConnection2A" (ByVal lpName As String, ByVal dwFlags As Integer, ByVal fForce As Integer) As Integer
    Public Declare Function GetUserName Lib "advapi32.dll" Alias "GetUserNameA" (ByVal lpBuffer As String, ByRef nSize As Integer) As Integer
    Private Declare Function WNetConnectionDialog Lib "mpr.dll" (ByVal hwnd As Integer, ByVal dwType As Integer) As Integer
    Private Declare Function WNetDisconnectDialog Lib "mpr.dll" (ByVal hwnd As Integer, ByVal dwType As Integer) As Integer

    Public Sub Connect(ByVal RemoteName As String, ByVal LocalName As String, ByVal Username As String, ByVal Password As String)
        On Error GoTo ErrorHandler

        ErrorNum = 0
        ErrorMsg = ""
        lpNetResource.dwType = RESOURCETYPE_DISK
        ' Each string gets a trailing Chr(0) so the API sees a null-terminated string.
        lpNetResource.lpLocalName = LocalName + Chr(0)

        lpNetResource.lpRemoteName = RemoteName + Chr(0)

        lpNetResource.lpProvider = Chr(0)
        Dim MyPassword As String = Password & Chr(0)
        Dim MyUsername As String
        ' Both sides are upper-cased, so the check ignores case: "jsmith" gets the domain suffix,
        ' while "CAMPUS-DM\jsmith" or a name already holding the suffix passes through unchanged.
        If InStr(1, UCase(Username), UCase("@college.example")) = 0 And InStr(1, UCase(Username), UCase("campus-dm\")) = 0 Then
            MyUsername = Username & "@college.example" & Chr(0)
        Else
            MyUsername = Username & Chr(0)
        End If

        ' A zero return means the drive was mapped; any other value goes to the handler.
        rc = WNetAddConnection2(lpNetResource, MyPassword, MyUsername, CONNECT_UPDATE_PROFILE)
        If rc <> NO_ERROR Then
            GoTo ErrorHandler
        End If

        Exit Sub
' Reached through the GoTo when rc is nonzero; ErrorNum takes rc and ErrorMsg its text.
ErrorHandler:
        ErrorNum = rc
        ErrorMsg = WnetError(rc)
    End Sub

    Public Sub Disconnect(ByVal Name As String, ByVal ForceOff As Boolean)
        On Error GoTo ErrorHandler

        ErrorNum = 0
        ErrorMsg = ""
        ' Name may be a local device or a remote name; ForceOff is passed as fForce, and a false
        ' value lets Windows refuse with ERROR_OPEN_FILES while files are open.
        rc = WNetCancelConnection2(Name & Chr(0), CONNECT_UPDATE_PROFILE, ForceOff)
        If rc <> NO_ERROR Then
            GoTo ErrorHandler
        End If

        Exit Sub

ErrorHandler:
        ErrorNum = rc
        ErrorMsg = WnetError(rc)
    End Sub

    ''' <summary>
    ''' Unknown codes fall to Case Else, where Str adds a leading space: 1234 gives "Unrecognized
    ''' Error  1234." with two spaces.
    ''' </summary>
    Private Function WnetError(ByRef Errcode As Integer) As String

        Select Case Errcode
            Case ERROR_BAD_DEV_TYPE : WnetError = "Bad device."
            Case ERROR_ALREADY_ASSIGNED : WnetError = "Already Assigned."
            Case ERROR_ACCESS_DENIED : WnetError = "Access Denied."
            Case ERROR_BAD_NET_NAME : WnetError = "Bad net name"
            Case ERROR_BAD_PROFILE : WnetError = "Bad Profile"
            Case ERROR_BAD_PROVIDER : WnetError = "Bad Provider"
            Case ERROR_BUSY : WnetError = "Busy"
            Case ERROR_CANCEL_VIOLATION : WnetError = "Cancel Violation"
            Case ERROR_CANNOT_OPEN_PROFILE : WnetError = "Cannot Open Profile"
            Case ERROR_DEVICE_ALREADY_REMEMBERED : WnetError = "Device already remembered"
            Case ERROR_EXTENDED_ERROR : WnetError = "Extended Error"
            Case ERROR_INVALID_PASSWORD : WnetError = "Invalid Password"
            Case ERROR_NO_NET_OR_BAD_PATH : WnetError = "Could not find the specified device"
            Case ERROR_NO_NETWORK : WnetError = "No Network Present"
            Case ERROR_DEVICE_IN_USE : WnetError = "Connection Currently in use "
            Case ERROR_NOT_CONNECTED : WnetError = "No Connection Present"
            Case ERROR_OPEN_FILES : WnetError = "Files open and the force parameter is false"
            Case ERROR_MORE_DATA : WnetError = "Buffer to small to hold network name, make lpnLength bigger"
            Case ERROR_BAD_USER_PW_INFO : WnetError = "Username or Password invalid"

            Case Else : WnetError = "Unrecognized Error " & Str(Errcode) & "."
        End Select
    End Function

    Public Function Username() As String
        Dim userBuffer As New FixedLengthString(100)
        Dim ret As Integer

        ' ret goes in as the buffer size and comes back as the number of characters copied,
        ' counting the terminating null; for "jsmith" it returns 7, and ret - 1 keeps 6.
        ret = 100
        Call GetUserName(userBuffer.Value, ret)
        Username = Left(userBuffer.Value, ret - 1)
    End Function

    Public Sub EnumMappedDrives()
        Dim i As Short

        listcount = 0
        ' listcount restarts at 0, so each call rebuilds the list from the first slot; only
        ' entries containing "\\" (UNC paths) are kept.
        For i = 0 To VELRENIA.Form1.DriveList.Items.Count - 1
            If InStr(1, VELRENIA.Form1.DriveList.Items(i), "\\") <> 0 Then
                mappedlist(listcount) = VELRENIA.Form1.DriveList.Items(i)
                listcount = listcount + 1
            End If

        Next i

    End Sub
End Module
