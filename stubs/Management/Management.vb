' Stand-in for WMI (System.Management), which Mono does not implement. It holds only the members
' the program calls: a search of Win32_PnPEntity lists this machine's serial ports, each as an
' object whose Caption is "Serial port (<port name>)", in the "<description> (<port>)" form WMI
' gives them on Windows.
Imports System.IO.Ports

Namespace System.Management

    Public Class ManagementObject
        Private ReadOnly Properties As New Dictionary(Of String, Object)

        Default Public ReadOnly Property Item(propertyName As String) As Object
            Get
                Return Properties(propertyName)
            End Get
        End Property

        Friend Sub New(caption As String)
            Properties("Caption") = caption
        End Sub
    End Class

    Public Class ManagementObjectCollection
        Inherits List(Of ManagementObject)
    End Class

    Public Class ManagementObjectSearcher

        Public Sub New(scope As String, queryString As String)
        End Sub

        ''' <summary>Every serial port is a working Plug and Play device here.</summary>
        Public Function [Get]() As ManagementObjectCollection
            Dim result As New ManagementObjectCollection
            For Each name In SerialPort.GetPortNames()
                result.Add(New ManagementObject("Serial port (" & name & ")"))
            Next
            Return result
        End Function
    End Class
End Namespace
