Imports PrinoNix
Imports Xunit

Public Class UtilsTests
    <Fact>
    Public Sub KryptEncodesAndDecodesBack()
        Dim encoded As String = Utils.Krypt("Hemligt lösen 42", "nyckel")
        Assert.StartsWith("xxx", encoded)
        Assert.NotEqual("xxxHemligt lösen 42", encoded)
        Assert.Equal("Hemligt lösen 42", Utils.Krypt(encoded, "nyckel"))
    End Sub
End Class
