Public Class SecurityTests

    ' Login compares the stored password with the typed one encrypted the same way, and the
    ' data config's PWD is read back with the reverse call.
    <Fact>
    Public Sub PasswordEncryptsToAStableTextThatDecryptsBack()
        Dim sec As New P3Logic.clsSecurity
        Dim stored As String = sec.QuareRixEncrypt("s3cret!", True)

        Assert.NotEqual("s3cret!", stored)
        Assert.Equal(stored, New P3Logic.clsSecurity().QuareRixEncrypt("s3cret!", True))
        Assert.Equal("s3cret!", sec.QuareRixEncrypt(stored, False))
    End Sub

End Class
