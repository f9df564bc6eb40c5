Public Class StartTests
    <Fact>
    Sub FormIsCreatedBehindTheLicenceCheck()
        Dim f = NewForm()
        Assert.Equal("obbeVik", f.Name)
    End Sub
End Class
