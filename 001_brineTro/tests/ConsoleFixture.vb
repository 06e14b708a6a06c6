'The program keeps its state in module globals: the tests run one at a time, against one console.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The console as modStart.Main starts it for "brineTro.exe /F bss.sss": a configuration in lib\
''' with auto login against the seeded database (DSN BSS), on a UI thread of its own.
''' </summary>
Public Class ConsoleFixture
    Implements IDisposable

    Public ReadOnly AppDir As String = AppDomain.CurrentDomain.BaseDirectory.TrimEnd("/"c)
    Public ReadOnly LoggedIn As Boolean
    Private oUi As Control

    Public Sub New()
        Dim oReady As New ManualResetEvent(False)
        Dim oThread As New Thread(Sub()
                                      oUi = New Control()
                                      oUi.CreateControl()
                                      oReady.Set()
                                      Application.Run()
                                  End Sub)
        oThread.SetApartmentState(ApartmentState.STA)
        oThread.IsBackground = True
        oThread.Start()
        oReady.WaitOne()
        Directory.CreateDirectory(AppDir & "/lib")
        File.WriteAllLines(AppDir & "/lib/bss.sss", {"satelliteappln=1028", "ldbp=1", "dsn=BSS", "database=bss",
            "dbmachinename=localhost", "user=bss", "password=" & modStart.EncodePWD("bss"), "savepass=1", "autologin=1",
            "owbuscomponent=cn=BSS1028, o=OpenWorld", "implementationtype=0", "logdirectory=" & AppDir & "/log", "delay=0"})
        Directory.SetCurrentDirectory(AppDir)
        LoggedIn = OnUi(Function()
                            'the lines of modStart.Main that a "/F bss.sss" start runs
                            strDefaultLogPath = AppDir & "\log"
                            Directory.CreateDirectory(strDefaultLogPath)
                            LogFileName = strDefaultLogPath & "\S3AppLog.log"
                            strConfigFileParentFolder = AppDir & "\lib"
                            LoginFileName = "bss.sss"
                            LoginFile = LoginFileName
                            AppendPathToFileName(LoginFileName)
                            Return LoadConfiguration(LoginFileName) AndAlso DoAutoLogin()
                        End Function)
    End Sub

    Public Function OnUi(Of T)(ByVal oFunc As Func(Of T)) As T
        Return CType(oUi.Invoke(oFunc), T)
    End Function

    Public Sub OnUi(ByVal oAction As Action)
        oUi.Invoke(oAction)
    End Sub

    Public Function Scalar(ByVal sSql As String) As Object
        Return OnUi(Function() getOdbcExecuteScalarObject(sSql))
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        'the Java server stand-in ends when its input closes with the test host
    End Sub
End Class

<CollectionDefinition("console")>
Public Class ConsoleCollection
    Implements ICollectionFixture(Of ConsoleFixture)
End Class
