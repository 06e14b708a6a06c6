<Collection("console")>
Public Class StartTests
    Private ReadOnly C As ConsoleFixture

    Public Sub New(ByVal oFixture As ConsoleFixture)
        C = oFixture
    End Sub

    'auto login: the company number comes from the OpenWorld directory into tsparameters, the console shows the tables
    <Fact>
    Public Sub AutoLoginOpensTheConsole()
        Assert.True(C.LoggedIn)
        Assert.Equal("100", CStr(C.Scalar("select comp from tsparameters")))
        Assert.True(C.OnUi(Function() oConsole.frmConsoleLoaded AndAlso oConsole.Visible))
        Assert.Equal("tssoc200", C.OnUi(Function() TableList(212).TableName))
    End Sub
End Class
