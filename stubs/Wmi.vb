' Stand-in for WMI, which Mono cannot reach: it has no COM monikers, so the VB runtime's
' GetObject("winmgmts:...") throws. This GetObject, in the root namespace, is found before
' Microsoft.VisualBasic.Interaction.GetObject; it answers the query that Form1 makes,
' Win32_MappedLogicalDisk, from the drives that the mpr.dll stand-in remembers.
Friend Module WmiStandIn
    Private Declare Function WNetGetConnection Lib "mpr.dll" Alias "WNetGetConnectionA" (ByVal lpLocalName As String, ByVal lpRemoteName As System.Text.StringBuilder, ByRef lpnLength As Integer) As Integer

    Public Function GetObject(ByVal PathName As String) As Object
        If PathName.StartsWith("winmgmts:", StringComparison.OrdinalIgnoreCase) Then
            Return New WmiService()
        End If
        Return Interaction.GetObject(PathName)
    End Function

    ''' <summary>
    ''' The local name ("M:") and remote name of each remembered connection, A: to Z:.
    ''' </summary>
    Public Function MappedDrives() As SortedDictionary(Of String, String)
        Dim Drives As New SortedDictionary(Of String, String)
        Dim Letter As Integer
        For Letter = Asc("A") To Asc("Z")
            Dim RemoteName As New System.Text.StringBuilder(260)
            Dim Length As Integer = RemoteName.Capacity
            If WNetGetConnection(Chr(Letter) & ":", RemoteName, Length) = 0 Then
                Drives.Add(Chr(Letter) & ":", RemoteName.ToString())
            End If
        Next
        Return Drives
    End Function

    Public Class WmiService
        Public Function ExecQuery(ByVal strQuery As String) As Object
            If Not strQuery.EndsWith(" from Win32_MappedLogicalDisk", StringComparison.OrdinalIgnoreCase) Then
                Throw New NotSupportedException("The WMI stand-in answers only Win32_MappedLogicalDisk: " & strQuery)
            End If
            Dim Disks As New List(Of MappedLogicalDisk)
            For Each LocalName As String In MappedDrives().Keys
                Disks.Add(New MappedLogicalDisk(LocalName))
            Next
            Return Disks
        End Function
    End Class

    Public Class MappedLogicalDisk
        Public ReadOnly Name As String

        Public Sub New(ByVal Name As String)
            Me.Name = Name
        End Sub
    End Class
End Module
