''' <summary>
''' Expects CheckAuthorization to return FAIL, the unlock message and two empty strings, and
''' CheckTheFlag(1) to return 0.
''' </summary>
Public Class AuthorizerTests

    <Fact>
    Public Sub TheLicenceComponentRefusesAndTheCheckEndsInFail()
        Dim result As Collections.ArrayList = CopyProtection.Authorizer.CheckAuthorization()
        Assert.Equal(New Object() {"FAIL", "This program must be unlocked to use.", "", ""}, result.ToArray())
        Assert.Equal(0, CopyProtection.Authorizer.CheckTheFlag(1))
    End Sub

End Class
