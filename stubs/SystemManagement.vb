' Stand-in for the framework's System.Management (WMI), with only the members that Butler calls.
' Mono's own ManagementEventWatcher throws; here the simulated box's plugging and unplugging raise
' EventArrived on every started watcher, with EventType 2 for an arrival and 3 for a removal, as
' Windows' Win32_DeviceChangeEvent gives them.
Namespace System.Management

    Public Class WqlEventQuery
        ''' <summary>
        ''' The query is not kept: the stand-in only ever reports device changes.
        ''' </summary>
        Public Sub New(queryOrEventClassName As String)
        End Sub
    End Class

    Public Class ManagementEventWatcher
        Private Shared ReadOnly Started As New List(Of ManagementEventWatcher)

        Public Property Query As WqlEventQuery
        Public Event EventArrived(sender As Object, e As EventArrivedEventArgs)

        Public Sub Start()
            SyncLock Started
                If Not Started.Contains(Me) Then Started.Add(Me)
            End SyncLock
        End Sub

        Public Sub [Stop]()
            SyncLock Started
                Started.Remove(Me)
            End SyncLock
        End Sub

        ''' <summary>
        ''' Raises EventArrived on every started watcher, on the caller's thread.
        ''' </summary>
        Friend Shared Sub RaiseDeviceChange(eventType As UShort)
            Dim watchers As ManagementEventWatcher()
            SyncLock Started
                watchers = Started.ToArray
            End SyncLock
            For Each w As ManagementEventWatcher In watchers
                w.OnEventArrived(New EventArrivedEventArgs(New ManagementBaseObject(New PropertyData("EventType", eventType))))
            Next
        End Sub

        Private Sub OnEventArrived(e As EventArrivedEventArgs)
            RaiseEvent EventArrived(Me, e)
        End Sub
    End Class

    Public Class EventArrivedEventArgs
        Inherits EventArgs

        Friend Sub New(newEvent As ManagementBaseObject)
            Me.NewEvent = newEvent
        End Sub

        Public ReadOnly Property NewEvent As ManagementBaseObject
    End Class

    Public Class ManagementBaseObject
        Friend Sub New(ParamArray properties As PropertyData())
            Me.Properties = New PropertyDataCollection(properties)
        End Sub

        Public ReadOnly Property Properties As PropertyDataCollection
    End Class

    Public Class PropertyDataCollection
        Private ReadOnly items As PropertyData()

        Friend Sub New(items As PropertyData())
            Me.items = items
        End Sub

        Public Function GetEnumerator() As PropertyDataEnumerator
            Return New PropertyDataEnumerator(items)
        End Function

        Public Class PropertyDataEnumerator
            Private ReadOnly items As PropertyData()
            Private index As Integer = -1

            Friend Sub New(items As PropertyData())
                Me.items = items
            End Sub

            Public ReadOnly Property Current As PropertyData
                Get
                    Return items(index)
                End Get
            End Property

            Public Function MoveNext() As Boolean
                index += 1
                Return index < items.Length
            End Function
        End Class
    End Class

    Public Class PropertyData
        Friend Sub New(name As String, value As Object)
            Me.Name = name
            Me.Value = value
        End Sub

        Public ReadOnly Property Name As String
        Public ReadOnly Property Value As Object
    End Class
End Namespace
