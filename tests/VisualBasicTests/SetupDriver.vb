''' <summary>
''' Runs the setup wizard's Next in a process of its own, started by VolleyballSetupTests: the
''' installers are started from Application.StartupPath, the folder of the program the process
''' started, which is this one's (the installer stand-ins are copied beside it). The arguments
''' set tick boxes (chkAC3=False); each message box is answered OK and printed.
''' </summary>
Public Module SetupDriver

    Public Sub Main(ByVal args() As String)
        Dim form As New VolleyballSetup.MainForm()
        form.Show()
        For Each arg As String In args
            Dim parts() As String = arg.Split("="c)
            DirectCast(form.Controls.Find(parts(0), True)(0), CheckBox).Checked = Boolean.Parse(parts(1))
        Next
        For Each text As String In MessageBoxes.Answer(DialogResult.OK, Sub() DirectCast(form.Controls.Find("btnNext", True)(0), Button).PerformClick())
            Console.WriteLine("message: " & text.Split(ChrW(13))(0))
        Next
        Console.WriteLine("closed: " & form.IsDisposed)
    End Sub

End Module
