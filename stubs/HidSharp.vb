' Stand-in for the HidSharp package, with only the members that Butler calls. It finds no real USB
' device: the one device it lists is UsbStandIns.SimulatedBox.Current, while that box is plugged in.
Imports System.Collections.Concurrent
Imports UsbStandIns

Namespace HidSharp

    Public Class DeviceList
        Public Shared ReadOnly Property Local As New DeviceList

        ''' <summary>
        ''' The simulated box when it is plugged in and its IDs fit; Nothing given matches any ID.
        ''' </summary>
        Public Function GetHidDevices(Optional vendorID As Integer? = Nothing, Optional productID As Integer? = Nothing) As IEnumerable(Of HidDevice)
            Dim box As SimulatedBox = SimulatedBox.Current
            If box.IsPlugged AndAlso (Not vendorID.HasValue OrElse vendorID.Value = SimulatedBox.VendorID) _
                AndAlso (Not productID.HasValue OrElse productID.Value = box.ProductID) Then
                Return {New HidDevice(box)}
            End If
            Return New HidDevice() {}
        End Function
    End Class

    Public Class HidDevice
        Private ReadOnly box As SimulatedBox

        Friend Sub New(box As SimulatedBox)
            Me.box = box
        End Sub

        ''' <summary>
        ''' Fails once the box is unplugged.
        ''' </summary>
        Public Function TryOpen(ByRef stream As HidStream) As Boolean
            stream = Nothing
            If Not box.IsPlugged Then Return False
            stream = New HidStream(box)
            Return True
        End Function

        Public Function GetReportDescriptor() As Reports.ReportDescriptor
            Return New Reports.ReportDescriptor
        End Function

        Public Function GetManufacturer() As String
            Return box.Manufacturer
        End Function

        Public ReadOnly Property ReleaseNumber As Version
            Get
                Return box.ReleaseNumber
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Each output report written goes to the box, and the box's reply waits here as an input
    ''' report until a receiver reads it.
    ''' </summary>
    Public Class HidStream
        Implements IDisposable

        Private ReadOnly box As SimulatedBox
        Friend ReadOnly InputReports As New ConcurrentQueue(Of Byte())
        Private writeHeader As Byte()
        Private closed As Boolean

        Friend Sub New(box As SimulatedBox)
            Me.box = box
            Threading.Interlocked.Increment(box.OpenStreamCount)
        End Sub

        Public Sub Write(buffer As Byte())
            If Not box.IsPlugged Then Throw New IO.IOException("The device is no longer connected.")
            Dim reply As Byte() = box.HandleReport(buffer, writeHeader)
            If reply IsNot Nothing Then InputReports.Enqueue(reply)
        End Sub

        Public Sub Close()
            Dispose()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            While InputReports.TryDequeue(Nothing)
            End While
            If closed Then Return
            closed = True
            Threading.Interlocked.Decrement(box.OpenStreamCount)
        End Sub
    End Class

    Namespace Reports

        Public Class ReportDescriptor
            Public Function CreateHidDeviceInputReceiver() As Input.HidDeviceInputReceiver
                Return New Input.HidDeviceInputReceiver
            End Function
        End Class

        Public Class Report
        End Class

        Namespace Input

            Public Class HidDeviceInputReceiver
                Public ReadOnly Property Stream As HidStream

                Public Sub Start(stream As HidStream)
                    _Stream = stream
                End Sub

                ''' <summary>
                ''' Copies the next input report, report ID first, into buffer at offset. False when
                ''' none has come yet; it never waits.
                ''' </summary>
                Public Function TryRead(buffer As Byte(), offset As Integer, ByRef report As Report) As Boolean
                    Dim data As Byte() = Nothing
                    If _Stream Is Nothing OrElse Not _Stream.InputReports.TryDequeue(data) Then Return False
                    Array.Copy(data, 0, buffer, offset, Math.Min(data.Length, buffer.Length - offset))
                    report = New Report
                    Return True
                End Function
            End Class
        End Namespace
    End Namespace
End Namespace
