' Prints the four strings of Authorizer.CheckAuthorization and the answer of CheckTheFlag.
Module Program

    Sub Main()
        Dim result As Collections.ArrayList = CopyProtection.Authorizer.CheckAuthorization()
        Console.WriteLine("Status:  {0}", result(0))
        Console.WriteLine("Message: {0}", result(1))
        Console.WriteLine("Expiry:  {0}", result(2))
        Console.WriteLine("Nag:     {0}", result(3))
        Console.WriteLine("CheckTheFlag(1): {0}", CopyProtection.Authorizer.CheckTheFlag(1))
    End Sub

End Module
