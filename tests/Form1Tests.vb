Public Class Form1Tests
    Public Sub New()
        UseNewDrivesFile()
    End Sub

    <Fact>
    Public Sub Start_ShowsTheFormWithMccuserElseUsername()
        Environment.SetEnvironmentVariable("USERNAME", "winuser")
        Environment.SetEnvironmentVariable("MCCUSER", "mccuser")
        Using Form As New Form1()
            Form.Show()
            Assert.Equal("M:\ Drive Connection Assistant", Form.Text)
            Assert.Equal(New Drawing.Size(153, 305), Form.VELRENIASidebar.Image.Size)
            Assert.Equal("mccuser", Form.Username.Text)
        End Using
        ' Clearing MCCUSER makes the next form fall back to USERNAME.
        Environment.SetEnvironmentVariable("MCCUSER", "")
        Using Form As New Form1()
            Form.Show()
            Assert.Equal("winuser", Form.Username.Text)
        End Using
    End Sub

    <Fact>
    Public Sub Connect_MapsMForTheTypedUserOnlyWhenItIsNotMapped()
        Using Form As New Form1()
            Form.Show()
            Form.Username.Text = "jsmith"
            Form.PW.Text = "secret"
            ' OnKeyPress is protected on Control, so the test raises Return on the password box
            ' through reflection.
            Dim OnKeyPress As MethodInfo = GetType(Control).GetMethod("OnKeyPress", BindingFlags.NonPublic Or BindingFlags.Instance)
            Assert.Equal({"Completed Successfully"}, MessagesShownBy(Sub() OnKeyPress.Invoke(Form.PW, {New KeyPressEventArgs(ChrW(Keys.Return))})))
            Assert.Equal(MDrive & " jsmith@college.example", Remembered("M:"))

            Form.Username.Text = "other"
            ' A second connect under another name must show exactly one message and keep the first
            ' user's mapping.
            Assert.StartsWith("The M Drive is already mapped.", MessagesShownBy(Sub() Form.Connect.PerformClick()).Single())
            Assert.Equal(MDrive & " jsmith@college.example", Remembered("M:"))
        End Using
    End Sub

    <Fact>
    Public Sub Disconnect_RemovesMThenSaysNoConnectionPresent()
        ModNetUse.Connect(MDrive, "M:", "jsmith", "secret")
        Using Form As New Form1()
            Form.Show()
            Assert.Equal({"M Drive Successfully disconnected"}, MessagesShownBy(Sub() Form.Disconnect.PerformClick()))
            Assert.Null(Remembered("M:"))
            Assert.Equal({"No Connection Present"}, MessagesShownBy(Sub() Form.Disconnect.PerformClick()))
        End Using
    End Sub

    <Fact>
    Public Sub Quit_EndsTheProcess()
        ' The program runs in its own process so that its exit code can be checked without ending
        ' the test runner.
        Using Program As Process = Process.Start(New ProcessStartInfo("mono", """" & GetType(Form1).Assembly.Location & """") With {.UseShellExecute = False})
            ' The tests' own forms are closed by now, so the only Quit button on the display is the program's.
            Process.Start("xdotool", "search --sync --name ^Quit$ sleep 1 mousemove --window %1 5 5 click 1").WaitForExit(20000)
            Dim Ended As Boolean = Program.WaitForExit(10000)
            ' A program still running after ten seconds is killed so it does not outlive the test,
            ' and the assert below then fails.
            If Not Ended Then Program.Kill()
            Assert.True(Ended)
            Assert.Equal(0, Program.ExitCode)
        End Using
    End Sub
End Class
