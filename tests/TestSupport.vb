''' <summary>
''' What the tests share: a drives file of each test's own for the mpr.dll stand-in, reading a
''' remembered connection back, and answering the message boxes that the form shows.
''' </summary>
Module TestSupport
    Public Const MDrive As String = "\\college.example\dfs01\services\mdrive"

    Private Declare Function WNetGetUser Lib "mpr.dll" Alias "WNetGetUserA" (ByVal lpName As String, ByVal lpUserName As System.Text.StringBuilder, ByRef lpnLength As Integer) As Integer

    Public Sub UseNewDrivesFile()
        Environment.SetEnvironmentVariable("MPR_DRIVES", IO.Path.GetTempFileName())
    End Sub

    ''' <summary>
    ''' "remote user" of the connection remembered for LocalName, or Nothing when there is none.
    ''' </summary>
    Public Function Remembered(ByVal LocalName As String) As String
        Dim RemoteName As String = Nothing
        If Not WmiStandIn.MappedDrives().TryGetValue(LocalName, RemoteName) Then Return Nothing
        Dim UserName As New System.Text.StringBuilder(260)
        Dim Length As Integer = UserName.Capacity
        WNetGetUser(LocalName, UserName, Length)
        Return RemoteName & " " & UserName.ToString()
    End Function

    ''' <summary>
    ''' Runs Action and returns the text of each message box that it shows, closing each one.
    ''' </summary>
    Public Function MessagesShownBy(ByVal Action As Action) As List(Of String)
        Dim Shown As New List(Of String)
        Using Answer As New Timer With {.Interval = 50}
            AddHandler Answer.Tick, Sub()
                                        For Each Box As Form In Application.OpenForms.Cast(Of Form).ToList()
                                            If Box.GetType().Name = "MessageBoxForm" Then
                                                Shown.Add(CStr(Box.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(Box)))
                                                Box.Close()
                                            End If
                                        Next
                                    End Sub
            Answer.Start()
            Action()
        End Using
        Return Shown
    End Function
End Module
