' Hosts UserControlExplorer on a form, opened on the folder given on the command line (else the
' current folder), and prints the events it raises. "cpu" as the only argument prints the idle
' percentage twice instead, a second apart.
Module Program

    Sub Main(ByVal args() As String)
        If args.Length = 1 AndAlso args(0) = "cpu" Then
            Dim cpu As New Cysaren.Shell.CpuUsage()
            cpu.GetIdlePercentage()
            For i As Integer = 1 To 2
                Threading.Thread.Sleep(1000)
                Console.WriteLine("Idle: {0} %", cpu.GetIdlePercentage())
            Next
            Return
        End If

        Dim form As New Form() With {.Text = "UserControlExplorer", .Width = 800, .Height = 500}
        Dim explorer As New JaltaNia.UserControlExplorer() With {.Dock = DockStyle.Fill}
        form.Controls.Add(explorer)
        AddHandler explorer.ItemActivated, Sub() Console.WriteLine("ItemActivated: {0}", explorer.TheList.SelectedItems(0).Text)
        AddHandler explorer.ViewStyleChanged, Sub() Console.WriteLine("ViewStyleChanged: {0}, Thumbnails {1}", explorer.TheList.View, explorer.TheList.Thumbnails)
        AddHandler explorer.SelectedListIndexChanged, Sub() Console.WriteLine("SelectedListIndexChanged: {0} selected", explorer.TheList.SelectedItems.Count)
        explorer.TheList.ContextMenuStrip = New Cysaren.Shell.BackgroundContextMenu() With {.ListView = explorer.TheList}
        explorer.TheList.Path = If(args.Length > 0, args(0), Environment.CurrentDirectory)
        Application.Run(form)
    End Sub

End Module
