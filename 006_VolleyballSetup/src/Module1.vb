' Helpers for a setup program. They start the service, registering it first through sc if it does
' not exist yet, and stop it with a bounded wait. They run installers bundled beside the
' executable, find and uninstall an earlier MSI installation through the machine's Uninstall
' registry entries, and warn when the recorded version is older. Each installer runner blocks
' until its child process exits and returns that exit code, so the caller can run the steps one
' after another and check each result.
Imports System
Imports System.io
Imports Microsoft.Win32
Imports System.Security.Permissions
Imports System.Runtime.InteropServices 
Imports System.Windows.Forms
Imports System.Environment
Imports System.Diagnostics
Imports System.ServiceProcess



Module Module1
    ''' <summary>
    ''' Public entry point that only delegates to CheckStartService, which starts a stopped service
    ''' and registers it first if it does not exist.
    ''' </summary>
    Public Sub startServiceIfRunning()

        checkStartService()

    End Sub
    ''' <summary>
    ''' All failures are swallowed here, so the caller gets no result and cannot tell whether the
    ''' service ended up running.
    ''' </summary>
    Private Sub CheckStartService()
        Try
            ' The sc arguments below repeat this name as a literal, so both must change together.
            Dim serviceName As String = "astcc"
            Dim s As New ServiceProcess.ServiceController(serviceName)
            'check if the service started :) 
            If Not IsNothing(s) Then
                Try
                    ' Reading Status on a service that does not exist throws
                    ' InvalidOperationException, which sends control to the registration path
                    ' below. Pending states match neither branch and are left alone.
                    If s.Status = ServiceProcess.ServiceControllerStatus.Stopped Then
                        ' Start only sends the request and does not wait for the Running state.
                        s.Start()

                        Return
                    ElseIf s.Status = ServiceProcess.ServiceControllerStatus.Running Then
                        Return
                    End If
                Catch ex As InvalidOperationException

                    Try

                        ' The service executable is expected in the Windows system directory, and
                        ' registration is skipped when it is not there.
                        Dim ServicePath As String = System.IO.Path.GetFullPath(GetFolderPath(SpecialFolder.System) & "\ASTSRV.exe")
                        If System.IO.File.Exists(ServicePath) Then
                            Dim p As New Process()
                            Dim s2 As New System.Diagnostics.ProcessStartInfo()
                            s2.FileName = "sc"
                            p.StartInfo = s2
                            ' sc needs the space after "binPath=" and "start=". This registers the
                            ' service to start automatically with the given display name.
                            s2.Arguments = "create astcc binPath= " & ServicePath & " start= auto DisplayName= ""AST Service"""
                            p.Start()
                            ' Waiting ensures the service is registered before it is queried
                            ' again.
                            p.WaitForExit()

                            ' A new controller is created so the status is read for the newly
                            ' registered service.
                            s = New ServiceProcess.ServiceController(serviceName)

                            'check if the service started :) 
                            If s.Status = ServiceProcess.ServiceControllerStatus.Stopped Then

                                s.Start()
                                Return
                            ElseIf s.Status = ServiceProcess.ServiceControllerStatus.Running Then
                                Return
                            End If
                        End If

                    Catch ex2 As Exception

                    End Try
                End Try
            End If

        Catch ex As Exception
        End Try

    End Sub
    Public Sub stopServiceIfRunning()
        Dim scc As New ServiceProcess.ServiceController("AST Service")
        Dim success As Boolean = False
        Try
            If Not IsNothing(scc) Then
                ' Only a running or starting service is stopped, and every other state is left as
                ' it is.
                If scc.Status = ServiceProcess.ServiceControllerStatus.Running Or scc.Status = ServiceProcess.ServiceControllerStatus.StartPending Then
                    ' Stop only sends the request; the wait keeps the install from starting
                    ' while the service still holds its files.
                    scc.Stop()
                    ' If 30 seconds pass first, WaitForStatus throws a timeout exception, which
                    ' the empty Catch swallows, so the method returns even if the service never
                    ' stopped.
                    scc.WaitForStatus(ServiceProcess.ServiceControllerStatus.Stopped, TimeSpan.FromSeconds(30))

                End If
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Runs the bundled installer with no arguments, so its own UI appears. Exceptions from Start,
    ''' such as a missing file, are not caught and reach the caller.
    ''' </summary>
    Public Function InstallAC3() As Integer
        Dim p As New Process()
        Dim s2 As New System.Diagnostics.ProcessStartInfo()
        Dim AC3FilterLocation As String

        AC3FilterLocation = Application.StartupPath & "\ac3filter_0_70b.exe"
        s2.FileName = AC3FilterLocation

        p.StartInfo = s2

        p.Start()

        p.WaitForExit()
        Return p.ExitCode
    End Function

    ''' <summary>
    ''' Same pattern as InstallAC3: blocking launch of a bundled package, returning its exit code.
    ''' </summary>
    Public Function InstallWMF() As Integer

        Dim p2 As New Process()
        Dim s As New System.Diagnostics.ProcessStartInfo()

        Dim WMFLocation As String
        WMFLocation = Application.StartupPath & "\wmfdist.exe"

        s.FileName = WMFLocation

        p2.StartInfo = s
        p2.Start()

        p2.WaitForExit()
        Return p2.ExitCode
    End Function

    ''' <summary>
    ''' A .msi is not an executable, so starting it relies on shell execution to pass it to its
    ''' associated installer, which receives /norestart.
    ''' </summary>
    Public Function InstallRenbenia() As Integer
        Dim p As New Process()
        Dim s2 As New System.Diagnostics.ProcessStartInfo()
        Dim RenbeniaLocation As String

        RenbeniaLocation = Application.StartupPath & "\RENBENIA Volleyball DVD Installer.msi"
        s2.FileName = RenbeniaLocation
        s2.Arguments = "/norestart"

        p.StartInfo = s2

        p.Start()

        p.WaitForExit()
        Return p.ExitCode
    End Function

    Public Function SearchAndRemovePreviousVersion() As Integer
        Dim key As String
        Dim rk, rk0 As RegistryKey
        Dim subkey As String
        Dim i As Integer
        Dim subKeys() As String
        Dim display As String
        key = "SOFTWARE\Microsoft\Windows\CurrentVersion\Uninstall"
        rk = Registry.LocalMachine.OpenSubKey(key, False)
        ' Assumes the Uninstall key opens. Each subkey is then checked for a matching DisplayName.
        subKeys = rk.GetSubKeyNames()
        For i = 0 To subKeys.Length - 1
            rk0 = rk.OpenSubKey(subKeys(i), False)
            ' The "" default lets entries without a DisplayName be compared without a null.
            display = rk0.GetValue("DisplayName", "")
            If display = "RENBENIA Volleyball DVD" Then
                System.Windows.Forms.MessageBox.Show("A previous version of Renbenia Volleyball DVD is currently installed. The previous version will now be uninstalled." & vbCr & "NOTE: NONE of your information previously entered in Renbenia Hockey will be removed.", _
                                   "Uninstalling Previous Version - NO information will be lost", MessageBoxButtons.OK, _
                                   MessageBoxIcon.Information)

                ' Takes the last path segment of the key name. For example, "...\Uninstall\{GUID}"
                ' gives "{GUID}", which msiexec /x accepts as the product code of an MSI
                ' installation.
                subkey = rk0.Name.Substring(rk0.Name.LastIndexOf("\") + 1)
                ' Both keys are closed here because the Return below leaves the loop before the
                ' closes at the end of it.
                rk0.Close()
                rk.Close()
                Dim p As System.Diagnostics.Process
                Dim startInfo As New ProcessStartInfo

                startInfo.CreateNoWindow = True
                startInfo.FileName = "msiexec.exe"
                ' /x uninstalls the product, and -qr runs it with reduced UI.
                startInfo.Arguments = " /x" + subkey + " -qr"
                startInfo.UseShellExecute = True
                p = New System.Diagnostics.Process
                p.StartInfo = startInfo
                p.Start()
                p.WaitForExit()
                ' Only the first matching entry is uninstalled, and msiexec's exit code is
                ' returned. A scan with no match returns 0.
                Return p.ExitCode

            End If
            rk0.Close()
        Next i
        rk.Close()
        Return 0
    End Function

    Public Function InstallWME() As Integer
        Dim p1 As New Process()
        Dim s1 As New System.Diagnostics.ProcessStartInfo()

        Dim WMELocation As String
        WMELocation = Application.StartupPath & "\WMEncoder.exe"
        s1.FileName = WMELocation

        p1.StartInfo = s1
        p1.Start()

        p1.WaitForExit()
        Return p1.ExitCode
    End Function
    Public Function InstallWMP() As Integer

        Dim p2 As New Process()
        Dim s As New System.Diagnostics.ProcessStartInfo()

        Dim WMPLocation As String
        WMPLocation = Application.StartupPath & "\wmp11-windowsxp-x86-enu.exe"
        s.FileName = WMPLocation
        ' Runs the package quietly and replaces its setup command with setup_wm.exe /qb!. The
        ' inner quotes are doubled inside the VB string.
        s.Arguments = "/q:a /c:""setup_wm.exe /qb!"""

        p2.StartInfo = s
        p2.Start()
        p2.WaitForExit()
        Return p2.ExitCode
    End Function
    ''' <summary>
    ''' Shows an upgrade notice when the version stored under the current user's key is below 2.3. A
    ''' missing key returns at once.
    ''' </summary>
    Public Function SearchForPreviousVersion() As Integer

        Dim key As String = "SOFTWARE\RENBENIA Sports Software Inc.\" & "RENBENIA Volleyball DVD\"
        Dim rk As RegistryKey = Registry.CurrentUser.OpenSubKey(key, False)
        Dim version As String

        If IsNothing(rk) Then
            Return 0
        End If
        version = rk.GetValue("Current Version", "")
        ' Versions of three characters or fewer are skipped. For example, "2.25.1" gives prefix
        ' "2.2", which is below 2.3 and shows the notice, while "2.3.0" gives 2.3 and does not.
        If Not version = "" AndAlso version.Length > 3 Then
            Dim prefix As String
            prefix = version.Substring(0, 3)
            Dim numberFormat As New System.Globalization.NumberFormatInfo()
            numberFormat.NumberDecimalSeparator = "."
            If Convert.ToDouble(prefix, numberFormat) < 2.3 Then
                System.Windows.Forms.MessageBox.Show("ATTENTION!" & vbCr & vbCr & _
                "The version you are upgrading to will require that you contact Renbenia Sports to update your licensing information." & vbCr & _
                "Renbenia will operate in Demo Mode for the next 30 days, if you do not contact Renbenia Sports before the 30 day expiry you will be unable to use the software." & vbCr & vbCr & _
                "Please contact Renbenia Sports at 1-800-555-0100 after you have finished installing the update", "ATTENTION!", System.Windows.Forms.MessageBoxButtons.OK, _
                   System.Windows.Forms.MessageBoxIcon.Information)
            End If
        End If

        ' The result is 0 on every path that returns normally, so the message is the only effect.
        Return 0
    End Function

End Module
