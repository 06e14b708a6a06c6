' Stand-in for the COM server SyncObjStatus.ServerRunsManager, which reports the back end's run
' status of a sync object: 1 idle, 2 running, 3 stopped. The back end (the BDEDataCopyRequest
' stand-in) keeps these in ERPData\serverruns.txt next to this assembly, one "<sync object>=<status>"
' a line: publishing changes starts the run, un-publishing stops it; a sync object without a run is idle.
Namespace SyncObjStatus
    <ProgId("SyncObjStatus.ServerRunsManager")> Public Class ServerRunsManager
        Public Property Timeout As Integer

        ' Connects as this bus component; one that the OpenWorld directory does not know raises.
        Public Sub initialize(ByVal sBusComponent As String)
            Call New OpenWorld.Directory().GetCompanyNumber(sBusComponent)
        End Sub

        Public Function show(ByVal sSyncObject As String, ByVal iLevel As Integer) As RunStatus
            Dim sFile As String = Path.Combine(Path.GetDirectoryName(GetType(ServerRunsManager).Assembly.Location), "ERPData", "serverruns.txt")
            If File.Exists(sFile) Then
                For Each sLine As String In File.ReadAllLines(sFile)
                    If sLine.StartsWith(sSyncObject & "=", StringComparison.OrdinalIgnoreCase) Then
                        Return New RunStatus(CInt(sLine.Substring(sSyncObject.Length + 1)))
                    End If
                Next
            End If
            Return New RunStatus(1)
        End Function

        Public Sub releaseAll()
        End Sub

        Public Sub close()
        End Sub
    End Class

    Public Class RunStatus
        Private ReadOnly iStatus As Integer

        Public Sub New(ByVal iStatus As Integer)
            Me.iStatus = iStatus
        End Sub

        Public Function getRunStatus() As Integer
            Return iStatus
        End Function
    End Class
End Namespace
