' Port 10405 is one for the whole run: no test runs beside another, and the client's tests,
' which want no server there, run before the server's, which keep it bound.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>
<Assembly: TestCollectionOrderer("Tests.ByName", "Tests")>

Public Class ByName
    Implements ITestCollectionOrderer

    Public Function OrderTestCollections(ByVal testCollections As IEnumerable(Of ITestCollection)) As IEnumerable(Of ITestCollection) Implements ITestCollectionOrderer.OrderTestCollections
        Return testCollections.OrderBy(Function(c) c.DisplayName)
    End Function
End Class

Public Module Ui
    ' Runs the message loop until the condition holds or the seconds have passed.
    Public Function PumpUntil(ByVal condition As Func(Of Boolean), ByVal seconds As Integer) As Boolean
        Dim deadline As Date = Now.AddSeconds(seconds)
        Do Until condition() OrElse Now > deadline
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
        Return condition()
    End Function

    ' Starts the client's main form as the program does, with this address and ID saved.
    Public Function StartClient(ByVal address As String, ByVal id As String) As Dynamic_IP_Client.MainForm
        Global.Dynamic_IP_Client.My.Settings.address = address
        Global.Dynamic_IP_Client.My.Settings.id = id
        Dim client As New Dynamic_IP_Client.MainForm
        client.Show()
        Return client
    End Function
End Module
