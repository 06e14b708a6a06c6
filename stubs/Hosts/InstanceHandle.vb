' Stand-in for the COM server iBSSyInstHandler.InstanceHandle, the register of running consoles:
' each console adds its clsMessHandler and describes itself with the instance properties. The
' register is kept in this process only, so a caller in the same process can take a registered
' handler back with GetInstance.
Namespace iBSSyInstHandler
    <ProgId("iBSSyInstHandler.InstanceHandle")> Public Class InstanceHandle
        Private Class Instance
            Public Number As Integer
            Public Handler As Object
            Public Properties As New Dictionary(Of Integer, String)
        End Class

        Private Shared ReadOnly oInstances As New List(Of Instance)
        Private iActiveInstance As Integer

        Public ReadOnly Property TotalInstance() As Integer
            Get
                SyncLock oInstances
                    Return oInstances.Count
                End SyncLock
            End Get
        End Property

        ' Returns the new instance's number: one more than the highest registered, starting at 1.
        Public Function AddInstance(ByVal oHandler As Object) As Integer
            SyncLock oInstances
                Dim iNumber As Integer = 1
                For Each oInstance As Instance In oInstances
                    iNumber = Math.Max(iNumber, oInstance.Number + 1)
                Next
                oInstances.Add(New Instance With {.Number = iNumber, .Handler = oHandler})
                Return iNumber
            End SyncLock
        End Function

        Public Sub RemoveInstance(ByVal iNumber As Integer)
            SyncLock oInstances
                oInstances.RemoveAll(Function(o) o.Number = iNumber)
            End SyncLock
        End Sub

        Public Sub SetActiveInstanceNumber(ByVal iNumber As Integer)
            iActiveInstance = iNumber
        End Sub

        ' Sets a property (clsMessHandler.SERVERINSTANCE_PROPERTY) of the active instance.
        Public Sub SetInstanceProperty(ByVal iProperty As Integer, ByVal sValue As String)
            SyncLock oInstances
                oInstances.Find(Function(o) o.Number = iActiveInstance).Properties(iProperty) = sValue
            End SyncLock
        End Sub

        ' The number of the instance that serves this product, database, database machine and
        ' company (properties 2 to 5, compared trimmed and in lower case), or 0 when none does.
        Public Function GetInstanceBySP(ByVal sProduct As String, ByVal sDatabase As String, ByVal sMachine As String, ByVal sCompany As String) As Integer
            Dim aWanted() As String = {sProduct, sDatabase, sMachine, sCompany}
            SyncLock oInstances
                For Each oInstance As Instance In oInstances
                    Dim bMatch As Boolean = True
                    For i As Integer = 0 To 3
                        Dim sValue As String = Nothing
                        bMatch = bMatch AndAlso oInstance.Properties.TryGetValue(i + 2, sValue) AndAlso sValue = LCase(Trim(aWanted(i)))
                    Next
                    If bMatch Then Return oInstance.Number
                Next
            End SyncLock
            Return 0
        End Function

        Public Function GetInstance(ByVal iNumber As Integer) As Object
            SyncLock oInstances
                Return oInstances.Find(Function(o) o.Number = iNumber)?.Handler
            End SyncLock
        End Function
    End Class
End Namespace
