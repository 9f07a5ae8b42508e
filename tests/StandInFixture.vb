Imports System.Threading
Imports StampingStandIn
Imports Xunit

''' <summary>
''' Starts the stand-in from stubs/ in process, on the Prefix of the tests' App.config, and stops it
''' at the end. Every test class shares it, so the tests run one at a time.
''' </summary>
Public Class StandInFixture
    Implements IDisposable

    Public Sub New()
        Dim hilo As New Thread(AddressOf StandIn.Main) With {.IsBackground = True}
        hilo.Start()
        Do Until (StandIn.Listener IsNot Nothing AndAlso StandIn.Listener.IsListening) OrElse Not hilo.IsAlive
            Thread.Sleep(50)
        Loop
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        StandIn.Listener.Stop()
    End Sub
End Class

<CollectionDefinition("StandIn")>
Public Class StandInCollection
    Implements ICollectionFixture(Of StandInFixture)
End Class
