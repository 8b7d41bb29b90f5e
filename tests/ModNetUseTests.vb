Public Class ModNetUseTests
    Public Sub New()
        UseNewDrivesFile()
    End Sub

    <Fact>
    Public Sub Username_IsTheLoginNameOfTheUser()
        Assert.Equal(Environment.UserName, ModNetUse.Username())
    End Sub

    <Fact>
    Public Sub EnumMappedDrives_CollectsTheNetworkDrivesOfTheFormsDriveList()
        ModNetUse.Connect(MDrive, "M:", "jsmith", "secret")
        ' Setting the default instance to Nothing makes My.Forms build a new Form1, whose
        ' DriveList then lists the M: drive mapped just above.
        Global.VELRENIA.My.MyProject.Forms.Form1 = Nothing
        ' A local entry at the top must be skipped, so the expected count is 1 and mappedlist(0)
        ' holds the m: entry.
        Global.VELRENIA.My.MyProject.Forms.Form1.DriveList.Items.Insert(0, "c: [local]")

        ModNetUse.EnumMappedDrives()

        Assert.Equal(1S, GetType(ModNetUse).GetField("listcount", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing))
        Dim mappedlist As String() = GetType(ModNetUse).GetField("mappedlist", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing)
        Assert.Equal("m: [" & MDrive & "]", mappedlist(0))
    End Sub

    <Fact>
    Public Sub Connect_AddsTheCollegeDomainUnlessTheNameHoldsADomain()
        ' Each typed name is paired with the user it should be remembered as: a bare name gets the
        ' domain appended, while a name with a backslash or an @ is kept as typed, including its
        ' case.
        Dim Sent As New Dictionary(Of String, String) From {{"jsmith", "jsmith@college.example"}, {"CAMPUS-DM\jsmith", "CAMPUS-DM\jsmith"}, {"jsmith@College.Example", "jsmith@College.Example"}}
        For Each Typed As KeyValuePair(Of String, String) In Sent
            ModNetUse.Connect(MDrive, "M:", Typed.Key, "secret")
            Assert.Equal(MDrive & " " & Typed.Value, Remembered("M:"))
            ' Frees M: so the next name in the loop can map it.
            ModNetUse.Disconnect("M:", True)
        Next
    End Sub

    <Fact>
    Public Sub Connect_ToAMappedDriveReportsAlreadyAssigned()
        ModNetUse.Connect(MDrive, "M:", "jsmith", "secret")
        Assert.Equal(0, ModNetUse.ErrorNum)
        ModNetUse.Connect(MDrive, "M:", "other", "secret")
        Assert.Equal(ModNetUse.ERROR_ALREADY_ASSIGNED, ModNetUse.ErrorNum)
        Assert.Equal("Already Assigned.", ModNetUse.ErrorMsg)
        Assert.Equal(MDrive & " jsmith@college.example", Remembered("M:"))
    End Sub
End Class
