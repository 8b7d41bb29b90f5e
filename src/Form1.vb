' Maps drive M: to a fixed network share with the username and password typed into the form, and
' disconnects it again. The Connect button and the Enter key in the password box both lead to
' ConnectNetworkDrive, which first asks WMI for the current mapped disks and stops if M: is
' already among them, then calls ModNetUse.Connect. Each outcome is shown in a message box, judged
' from rc and ErrorMsg after the ModNetUse call. On load the username box is filled from the
' MCCUSER environment variable, falling back to USERNAME. Option Strict Off allows the late-bound
' WMI calls below.
Option Strict Off
Friend Class Form1
    Inherits System.Windows.Forms.Form

    <STAThread()> _
    Public Shared Sub Main()
        System.Windows.Forms.Application.Run(My.Forms.Form1)
    End Sub

    Private Sub ConnectNetworkDrive()

        Dim objWMIService, colDrives, objItem As Object
        Dim compName As String = "."
        ' A computer name of "." makes the WMI moniker address the local machine.
        objWMIService = GetObject("winmgmts:{impersonationLevel=impersonate}!\\" & compName & "\root\cimv2")
        colDrives = objWMIService.ExecQuery("Select * from Win32_MappedLogicalDisk")
        For Each objItem In colDrives
            ' String.Equals is an exact, case-sensitive match, so only a name of "M:" stops the
            ' mapping.
            If objItem.Name.Equals("M:") Then
                MsgBox("The M Drive is already mapped.  If you would like to remap it, please disconnect the drive first.")
                Exit Sub
            End If
        Next

        ModNetUse.Connect("\\college.example\dfs01\services\mdrive", "M:", Username.Text, PW.Text)

        ' The result counts as success when rc is 0 or ERROR_ALREADY_ASSIGNED.
        If Not (rc = 0) And Not (rc = ERROR_ALREADY_ASSIGNED) Then
            MsgBox(ErrorMsg)
        Else
            MsgBox("Completed Successfully")
        End If
    End Sub 'ConnectNetworkDrive
    Private Sub DisconnectMappedDrive()
        ModNetUse.Disconnect("M:", True)


        If Not (rc = 0) And Not (rc = ERROR_ALREADY_ASSIGNED) Then
            MsgBox(ErrorMsg)
        Else
            MsgBox("M Drive Successfully disconnected")
        End If
    End Sub 'DisconnectMappedDrive
    Private Sub Connect_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Connect.Click
        ConnectNetworkDrive()
    End Sub
    Private Sub Disconnect_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Disconnect.Click
        DisconnectMappedDrive()
    End Sub
    Private Sub Form1_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Username.Text = Environ("MCCUSER")
        ' Environ returns an empty string for an unset variable, and that equals vbNullString
        ' here.
        If Username.Text = vbNullString Then
            Username.Text = Environ("USERNAME")
        End If
    End Sub 'Form1_Load

    Private Sub PW_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles PW.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Select Case KeyAscii
            ' Keys.Return is 13, the carriage-return code that Enter produces, so pressing Enter
            ' connects.
            Case System.Windows.Forms.Keys.Return
                ConnectNetworkDrive()
        End Select
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' End stops the whole process at once.
    ''' </summary>
    Public Sub Quit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Quit.Click
        End
    End Sub

    Private Sub DriveList_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DriveList.SelectedIndexChanged

    End Sub

    Private Sub PW_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PW.TextChanged

    End Sub

    Private Sub Password_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Password.Click

    End Sub
End Class
