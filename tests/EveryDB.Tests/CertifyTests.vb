Public Class CertifyTests
    <Fact>
    Public Sub JudgeRefusesAKeyThatIsNoSerial()
        Assert.False(Certify.judge("NOT-A-SERIAL-NUMBER!"))
    End Sub
End Class
