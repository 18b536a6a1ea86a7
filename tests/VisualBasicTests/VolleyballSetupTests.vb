Imports System.Diagnostics
Imports System.IO
Imports Microsoft.Win32

''' <summary>
''' Setup form tests. Load and Cancel run in this process. Next runs through SetupDriver in a child
''' process. The constructor makes sure the Windows uninstall key exists, and Dispose removes the
''' keys the tests write.
''' </summary>
Public Class VolleyballSetupTests
    Implements IDisposable

    Private Const UninstallKey As String = "SOFTWARE\Microsoft\Windows\CurrentVersion\Uninstall"
    Private Const EncoderKey As String = UninstallKey & "\{E38C00D0-A68B-4318-A8A6-F7D4B5B1DF0E}"
    Private Const PreviousKey As String = UninstallKey & "\{11111111-2222-3333-4444-555555555555}"
    Private Const UserKey As String = "SOFTWARE\RENBENIA Sports Software Inc.\RENBENIA Volleyball DVD"

    Public Sub New()
        ' CreateSubKey opens the key, or creates it if missing. Close releases the handle.
        Registry.LocalMachine.CreateSubKey(UninstallKey).Close()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' With False, a key that a test never created is skipped instead of raising.
        Registry.LocalMachine.DeleteSubKeyTree(EncoderKey, False)
        Registry.LocalMachine.DeleteSubKeyTree(PreviousKey, False)
        Registry.CurrentUser.DeleteSubKeyTree(UserKey, False)
    End Sub

    ''' <summary>Clicks Next in SetupDriver's process; returns what the stand-ins and the driver printed, in order.</summary>
    Private Function RunNext(ByVal exitCodes As String, ByVal ParamArray ticks() As String) As String()
        ' The folder of the test assembly, which also holds SetupDriver and the programs it
        ' starts.
        Dim folder As String = Path.GetDirectoryName(GetType(SetupDriver).Assembly.Location)
        ' Runs the test assembly as a program, so SetupDriver.Main receives the tick settings,
        ' such as "chkAC3=True", as its arguments.
        Dim start As New ProcessStartInfo("mono", """" & GetType(SetupDriver).Assembly.Location & """ " & String.Join(" ", ticks)) With {
            .UseShellExecute = False, .RedirectStandardOutput = True}
        ' Putting the folder first on the colon-separated PATH means programs there are found
        ' before any of the same name elsewhere.
        start.EnvironmentVariables("PATH") = folder & ":" & Environment.GetEnvironmentVariable("PATH")
        ' Tells the child runtime to map Windows-style paths, such as backslashes and different
        ' letter case, to real files.
        start.EnvironmentVariables("MONO_IOMAP") = "all"
        ' Each space-separated NAME=VALUE pair becomes an environment variable of the child. An
        ' empty argument gives one empty part, which is skipped.
        For Each code As String In exitCodes.Split(" "c)
            If code <> "" Then start.EnvironmentVariables(code.Split("="c)(0)) = code.Split("="c)(1)
        Next
        Using driver As Process = Process.Start(start)
            ' Reads all output before WaitForExit, so a full output pipe cannot leave both
            ' processes waiting on each other.
            Dim output As String = driver.StandardOutput.ReadToEnd()
            driver.WaitForExit()
            ' Splits on line feeds and drops empty lines, giving one entry per printed line.
            Return output.Split(New Char() {ChrW(10)}, StringSplitOptions.RemoveEmptyEntries)
        End Using
    End Function

    ''' <summary>
    ''' The first version hides the encoder box and leaves it unticked. The other version, and no
    ''' key at all, show it ticked. In all three cases it is disabled.
    ''' </summary>
    <Theory>
    <InlineData(&H9000BA4, False, False)>
    <InlineData(&H9000BA3, True, True)>
    <InlineData(Nothing, True, True)>
    Public Sub LoadHidesTheEncoderOptionOnlyWhenVersion9IsInstalled(ByVal version As Object, ByVal shown As Boolean, ByVal ticked As Boolean)
        If version IsNot Nothing Then
            Using key As RegistryKey = Registry.LocalMachine.CreateSubKey(EncoderKey)
                key.SetValue("Version", version)
            End Using
        End If
        Using form As New VolleyballSetup.MainForm()
            form.Show()
            Dim encoder As CheckBox = DirectCast(form.Controls.Find("chkWME", True)(0), CheckBox)
            Assert.Equal(shown, encoder.Visible)
            Assert.Equal(ticked, encoder.Checked)
            Assert.False(encoder.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub CancelAsksAndOnlyYesCloses()
        Dim form As New VolleyballSetup.MainForm()
        form.Show()
        Dim cancel As Button = DirectCast(form.Controls.Find("btnCancel", True)(0), Button)

        ' No leaves the form open; Yes closes and disposes it.
        Dim asked As List(Of String) = MessageBoxes.Answer(DialogResult.No, Sub() cancel.PerformClick())
        Assert.Equal({"Are you sure you want to cancel the installation of Renbenia Volleyball DVD?"}, asked)
        Assert.False(form.IsDisposed)

        MessageBoxes.Answer(DialogResult.Yes, Sub() cancel.PerformClick())
        Assert.True(form.IsDisposed)
    End Sub

    <Theory>
    <InlineData("chkAC3=True chkWMF=True", "ac3filter_0_70b.exe ,WMEncoder.exe ,wmfdist.exe ")>
    <InlineData("chkAC3=False chkWMF=False", "WMEncoder.exe ")>
    Public Sub NextInstallsTheProductThenTheTickedComponents(ByVal ticks As String, ByVal components As String)
        ' The product installer runs first. The components follow in the order listed, each line
        ' ending in a space. WMEncoder.exe appears in both cases, with or without ticks.
        Dim expected As New List(Of String) From {"RENBENIA Volleyball DVD Installer.msi /norestart"}
        expected.AddRange(components.Split(","c))
        expected.Add("message: Installation Complete")
        expected.Add("closed: True")
        Assert.Equal(expected, RunNext("", ticks.Split(" "c)))
    End Sub

    <Fact>
    Public Sub AFailingProductInstallerEndsSetupBeforeTheComponents()
        ' Exit code 1603 from the product installer stops setup. No component runs and no
        ' completion message is shown, but the form still closes.
        Assert.Equal({"RENBENIA Volleyball DVD Installer.msi /norestart", "closed: True"}, RunNext("PRODUCT_MSI_EXIT=1603"))
    End Sub

    <Theory>
    <InlineData("0", True)>
    <InlineData("1602", False)>
    Public Sub APreviousVersionIsUninstalledAndMsiexecsExitCodeDecides(ByVal msiexecExit As String, ByVal goesOn As Boolean)
        ' An uninstall entry with this display name counts as a previous version. msiexec is
        ' called with /x and that entry's key name.
        Using key As RegistryKey = Registry.LocalMachine.CreateSubKey(PreviousKey)
            key.SetValue("DisplayName", "RENBENIA Volleyball DVD")
        End Using
        Dim output() As String = RunNext("MSIEXEC_EXIT=" & msiexecExit)
        ' Compared ignoring case, since only the command matters, not its capitalisation.
        Assert.Equal("msiexec.exe /x{11111111-2222-3333-4444-555555555555} -qr", output(0), ignoreCase:=True)
        Assert.Contains("message: A previous version of Renbenia Volleyball DVD is currently installed. The previous version will now be uninstalled.", output)
        ' Exit code 0 lets setup go on to the product installer; 1602 stops it before that step.
        Assert.Equal(goesOn, output.Contains("RENBENIA Volleyball DVD Installer.msi /norestart"))
    End Sub

    <Theory>
    <InlineData("2.2.5", True)>
    <InlineData("2.3.1", False)>
    <InlineData("2.2", False)>
    Public Sub AnOlderRecordedVersionShowsTheLicensingNotice(ByVal version As String, ByVal notice As Boolean)
        ' The version recorded under the user key decides whether the notice is shown.
        Using key As RegistryKey = Registry.CurrentUser.CreateSubKey(UserKey)
            key.SetValue("Current Version", version)
        End Using
        Dim output() As String = RunNext("")
        ' Only 2.2.5 gets the notice. 2.2 is lower than 2.2.5 yet gets none, so the check is not a
        ' plain "older than" test. Setup completes in every case.
        Assert.Equal(notice, output.Contains("message: ATTENTION!"))
        Assert.Contains("message: Installation Complete", output)
    End Sub

End Class
