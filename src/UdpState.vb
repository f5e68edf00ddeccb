' Holds a UDP client and an IP endpoint together in two public fields.
Imports System.Net
Imports System.Net.Sockets

Public Class UdpState
    Public udp_client As UdpClient
    Public ip_endpoint As IPEndPoint
End Class
