' Stand-in for System.Management (WMI, which Mono lacks): the Win32_NetworkAdapterConfiguration instances answered from the machine's network interfaces.
Imports System.Collections
Imports System.Collections.Generic
Imports System.Net.NetworkInformation
Imports System.Net.Sockets

Namespace System.Management

    Public Class ManagementBaseObject
        Implements IDisposable

        Private ReadOnly _properties As Dictionary(Of String, Object)

        Friend Sub New(ByVal properties As Dictionary(Of String, Object))
            _properties = New Dictionary(Of String, Object)(properties, StringComparer.OrdinalIgnoreCase)
        End Sub

        Default Public ReadOnly Property Item(ByVal propertyName As String) As Object
            Get
                If Not _properties.ContainsKey(propertyName) Then Throw New ArgumentException("Not found", "propertyName")
                Return _properties(propertyName)
            End Get
        End Property

        ''' <summary>
        ''' The body is empty here, whereas the real object releases the WMI object it wraps.
        ''' </summary>
        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    Public Class ManagementObjectCollection
        Implements IEnumerable

        Private ReadOnly _items As List(Of ManagementBaseObject)

        Friend Sub New(ByVal items As List(Of ManagementBaseObject))
            _items = items
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _items.GetEnumerator()
        End Function
    End Class

    Public Class ManagementClass

        Private ReadOnly _path As String

        Public Sub New(ByVal path As String)
            _path = path
        End Sub

        Public Function GetInstances() As ManagementObjectCollection
            ' Only this one WMI class is answered, built from .NET network interfaces with just
            ' IPEnabled and MacAddress set per adapter, unlike WMI, which serves any class and the
            ' full property set.
            If Not String.Equals(_path, "Win32_NetworkAdapterConfiguration", StringComparison.OrdinalIgnoreCase) Then
                Throw New ArgumentException("Invalid class: " & _path)
            End If
            Dim items As New List(Of ManagementBaseObject)()
            For Each adapter As NetworkInterface In NetworkInterface.GetAllNetworkInterfaces()
                If adapter.NetworkInterfaceType = NetworkInterfaceType.Loopback Then Continue For
                Dim address As Byte() = adapter.GetPhysicalAddress().GetAddressBytes()
                Dim ipEnabled As Boolean = False
                For Each unicast As UnicastIPAddressInformation In adapter.GetIPProperties().UnicastAddresses
                    If unicast.Address.AddressFamily = AddressFamily.InterNetwork OrElse unicast.Address.AddressFamily = AddressFamily.InterNetworkV6 Then ipEnabled = True
                Next
                Dim properties As New Dictionary(Of String, Object)()
                properties("IPEnabled") = ipEnabled AndAlso address.Length > 0 AndAlso adapter.OperationalStatus = OperationalStatus.Up
                properties("MacAddress") = If(address.Length = 0, Nothing, BitConverter.ToString(address).Replace("-", ":"))
                items.Add(New ManagementBaseObject(properties))
            Next
            Return New ManagementObjectCollection(items)
        End Function
    End Class

End Namespace
