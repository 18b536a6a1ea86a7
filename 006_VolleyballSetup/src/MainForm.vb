' A setup wizard form: the Next button hides the form and runs the install steps in order. It
' stops a service, checks for and removes a previous version, runs the main installer, then runs
' the optional component installers the user ticked, restarts the service and reports the result.
' The Load handler uses a registry check to decide whether the WME option is shown. The two
' registry helpers read values under HKEY_LOCAL_MACHINE and turn a missing key, a missing value or
' any exception into False.
Option Strict Off
Option Explicit On

Public Class MainForm

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        Me.Hide()
        ' Either the uninstall or the install can set this flag, so a single message at the end
        ' covers both restart requests.
        Dim restartRequired As Boolean = False
        ' The service stopped here is started again at the end, and before a failed uninstall or
        ' install closes setup.
        stopServiceIfRunning()

        ' A positive result from the version check ends setup silently, while zero lets it continue.
        If SearchForPreviousVersion() > 0 Then
            Me.Close()
            Exit Sub
        End If

        ' As with the installer below, 3010 and 1641 mean the uninstall succeeded and a restart is
        ' needed; any other positive result ends setup.
        Dim iRemove As Int32 = SearchAndRemovePreviousVersion()
        If iRemove = 3010 Or iRemove = 1641 Then
            restartRequired = True
        ElseIf iRemove > 0 Then
            startServiceIfRunning()
            Me.Close()
            Exit Sub
        End If

        Dim iRet As Int32 = InstallRenbenia()
        ' Zero means success. For example, 3010 sets the restart flag and falls through to the
        ' optional installers, while any other nonzero value such as 2 restarts the service and
        ' closes setup.
        If iRet <> 0 Then
            If iRet = 3010 Or iRet = 1641 Then
                restartRequired = True
            Else
                startServiceIfRunning()
                Me.Close()
                Exit Sub
            End If
        End If

        ' These run only once the main install has succeeded or asked for a restart, and their
        ' results are not checked.
        If chkAC3.Checked Then InstallAC3()
        If chkWME.Checked Then InstallWME()
        If chkWMF.Checked Then InstallWMF()

        startServiceIfRunning()

        ' The service has already been restarted before either message appears, so the user sees
        ' the result only after every step has finished.
        If restartRequired Then
            MessageBox.Show("Installation Complete. A restart is required, please restart the computer for installation to complete.", "Restart Required", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Else
            MessageBox.Show("Installation Complete", "", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Setup closes only on Yes; No leaves the wizard open on the same page.
        Dim res As DialogResult = MessageBox.Show("Are you sure you want to cancel the installation of Renbenia Volleyball DVD?", "Cancel Installation?", MessageBoxButtons.YesNo)
        If res = DialogResult.Yes Then
            Me.Close()
        End If
    End Sub

    Private Sub MainForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' When WME 9 is found, the box is hidden and unchecked, so btnNext skips InstallWME.
        ' Otherwise it is enabled, checked and then disabled, which forces the install and keeps
        ' the user from clearing it.
        If IsWME9Installed() Then
            chkWME.Checked = False
            chkWME.Visible = False
        Else
            chkWME.Visible = True
            chkWME.Enabled = True
            chkWME.Checked = True
            chkWME.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Returns True only when the uninstall entry exists and its Version value, converted to Int32,
    ''' is at least &amp;H9000BA4. A value Convert cannot handle lands in the Catch and returns
    ''' False.
    ''' </summary>
    Private Function IsWME9Installed() As Boolean
        Dim keyPath As String = "SOFTWARE\Microsoft\Windows\CurrentVersion\Uninstall\{E38C00D0-A68B-4318-A8A6-F7D4B5B1DF0E}"

        Try
            Dim regKey As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(keyPath)

            If Not IsNothing(regKey) Then
                Dim value As Object
                value = regKey.GetValue("Version")
                ' The key is closed before the conversion, so an exception from Convert cannot
                ' leave it open.
                regKey.Close()

                If IsNothing(value) Then
                    Return False
                End If

                Dim intValue As Int32 = System.Convert.ToInt32(value)
                If (intValue >= &H9000BA4) Then Return True

                Return False
            End If

            Return False
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Requires IsInstalled to equal 1, then reads Version as comma-separated integers and compares
    ''' them field by field against 11.0.5721.5146.
    ''' </summary>
    Private Function IsWMP11Installed() As Boolean
        Dim keyPath As String = "SOFTWARE\Microsoft\Active Setup\Installed Components\{6BF52A52-394A-11d3-B153-00C04F79FAA6}"

        Try

            Dim regKey As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(keyPath)

            If Not IsNothing(regKey) Then
                Dim value As Object
                value = regKey.GetValue("IsInstalled")
                If IsNothing(value) Then
                    regKey.Close()
                    Return False
                End If
                If (Convert.ToInt32(value) <> 1) Then
                    regKey.Close()
                    Return False
                End If

                value = regKey.GetValue("Version")
                regKey.Close()

                If IsNothing(value) Then
                    Return False
                End If

                Dim strVersion As String
                ' Option Strict Off lets the Object value be assigned to a String without an
                ' explicit cast.
                strVersion = value
                ' A Version with fewer than four fields makes the indexing below throw, and the
                ' Catch turns that into False.
                Dim aVersion() As String = strVersion.Split(","c)

                Dim major As Int32 = Convert.ToInt32(aVersion(0))
                Dim minor As Int32 = Convert.ToInt32(aVersion(1))
                Dim build As Int32 = Convert.ToInt32(aVersion(2))
                Dim subbuild As Int32 = Convert.ToInt32(aVersion(3))

                ' Example: "11,0,5721,5200" passes major 11, minor 0 and build 5721, and then
                ' subbuild 5200 >= 5146 returns True. "11,0,5720,9999" returns False at the build
                ' check, whatever its subbuild.
                Select Case major
                    Case Is < 11
                        Return False

                    Case Is > 11
                        Return True

                    Case 11

                        Select Case minor
                            Case Is > 0
                                Return True

                            Case 0

                                Select Case build
                                    Case Is > 5721
                                        Return True
                                    Case Is < 5721
                                        Return False
                                    Case 5721
                                        Select Case subbuild
                                            Case Is >= 5146
                                                Return True
                                            Case Else
                                                Return False
                                        End Select
                                End Select
                        End Select
                End Select

            Else
                Return False
            End If

        Catch ex As Exception
            Return False
        End Try
    End Function

End Class
