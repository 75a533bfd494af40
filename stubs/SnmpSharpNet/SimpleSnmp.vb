' Stand-in for the SnmpSharpNet library (no package registry serves it). It holds only what
' clsPrinterSNMP calls: SimpleSnmp.Get sends one SNMPv1 GetRequest over UDP port 161 and decodes
' the agent's GetResponse (BER, as RFC 1157 lays it out).
Imports System.Collections.Generic
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text

''' <summary>
''' Only SNMPv1 exists in this stub; the library's SnmpVersion enum also offers Ver2 and Ver3.
''' </summary>
Public Enum SnmpVersion
    Ver1 = 0
End Enum

''' <summary>A value read from an agent; ToString gives it as text.</summary>
Public Class AsnType
    Private ReadOnly _text As String

    Public Sub New(text As String)
        _text = text
    End Sub

    Public Overrides Function ToString() As String
        Return _text
    End Function
End Class

''' <summary>
''' In this stub an Oid compares by reference, because neither it nor AsnType overrides Equals or
''' GetHashCode. Looking up a result entry with a new Oid therefore finds nothing, while the
''' library's Oid compares by its value.
''' </summary>
Public Class Oid
    Inherits AsnType

    Public Sub New(dotted As String)
        MyBase.New(dotted.Trim("."c))
    End Sub
End Class

Public Class SimpleSnmp
    Private ReadOnly _peer As IPAddress
    Private ReadOnly _community As String
    Private Shared _requestId As Integer = Environment.TickCount And &HFFFF

    Public Sub New(host As String, community As String)
        _community = community
        If Not IPAddress.TryParse(host, _peer) Then
            Try
                _peer = Dns.GetHostAddresses(host)(0)
            Catch ex As Exception
                _peer = Nothing
            End Try
        End If
    End Sub

    ''' <summary>True when the host resolved and a community is given.</summary>
    Public ReadOnly Property Valid As Boolean
        Get
            Return _peer IsNot Nothing AndAlso Not String.IsNullOrEmpty(_community)
        End Get
    End Property

    ''' <summary>
    ''' Reads the OIDs in one request. Returns Nothing when the agent does not answer within two
    ''' seconds or answers with an error status (such as noSuchName).
    ''' </summary>
    Public Function [Get](version As SnmpVersion, oids As String()) As Dictionary(Of Oid, AsnType)
        _requestId += 1
        Dim bindings As New List(Of Byte())
        For Each o As String In oids
            bindings.Add(Tlv(&H30, Concat(Tlv(&H6, EncodeOid(o)), Tlv(&H5, New Byte() {}))))
        Next
        Dim pdu As Byte() = Tlv(&HA0, Concat(EncodeInteger(_requestId), EncodeInteger(0), EncodeInteger(0),
                                            Tlv(&H30, Concat(bindings.ToArray()))))
        Dim message As Byte() = Tlv(&H30, Concat(EncodeInteger(version), Tlv(&H4, Encoding.ASCII.GetBytes(_community)), pdu))

        Using udp As New UdpClient(_peer.AddressFamily)
            udp.Client.ReceiveTimeout = 2000
            Dim remote As New IPEndPoint(_peer, 161)
            udp.Send(message, message.Length, remote)
            Dim answer As Byte()
            Try
                answer = udp.Receive(remote)
            Catch ex As SocketException
                Return Nothing
            End Try
            Return DecodeResponse(answer)
        End Using
    End Function

    Private Function DecodeResponse(data As Byte()) As Dictionary(Of Oid, AsnType)
        Dim pos As Integer = 0
        Dim message As Byte() = ReadTlv(data, pos, Nothing)
        pos = 0
        ReadTlv(message, pos, Nothing) ' version
        ReadTlv(message, pos, Nothing) ' community
        Dim pduTag As Byte
        Dim pdu As Byte() = ReadTlv(message, pos, pduTag)
        If pduTag <> &HA2 Then Return Nothing
        pos = 0
        Dim requestId As Long = DecodeInteger(ReadTlv(pdu, pos, Nothing))
        Dim errorStatus As Long = DecodeInteger(ReadTlv(pdu, pos, Nothing))
        ReadTlv(pdu, pos, Nothing) ' error index
        If requestId <> _requestId OrElse errorStatus <> 0 Then Return Nothing

        Dim result As New Dictionary(Of Oid, AsnType)
        Dim list As Byte() = ReadTlv(pdu, pos, Nothing)
        Dim listPos As Integer = 0
        While listPos < list.Length
            Dim binding As Byte() = ReadTlv(list, listPos, Nothing)
            Dim bindingPos As Integer = 0
            Dim name As String = DecodeOid(ReadTlv(binding, bindingPos, Nothing))
            Dim valueTag As Byte
            Dim value As Byte() = ReadTlv(binding, bindingPos, valueTag)
            result.Add(New Oid(name), New AsnType(DecodeValue(valueTag, value)))
        End While
        Return result
    End Function

    Private Shared Function DecodeValue(tag As Byte, value As Byte()) As String
        Select Case tag
            Case &H2 ' INTEGER
                Return DecodeInteger(value).ToString()
            Case &H41, &H42, &H43, &H46 ' Counter32, Gauge32, TimeTicks, Counter64: unsigned
                Dim n As ULong = 0
                For Each b As Byte In value
                    n = (n << 8) Or b
                Next
                Return n.ToString()
            Case &H6
                Return DecodeOid(value)
            Case &H40 ' IpAddress
                Return New IPAddress(value).ToString()
            Case &H5
                Return "Null"
            Case Else ' OCTET STRING and anything else carried as bytes
                Return Encoding.UTF8.GetString(value)
        End Select
    End Function

    Private Shared Function ReadTlv(data As Byte(), ByRef pos As Integer, ByRef tag As Byte) As Byte()
        tag = data(pos)
        pos += 1
        Dim length As Integer = data(pos)
        pos += 1
        If length > &H7F Then
            Dim count As Integer = length And &H7F
            length = 0
            For i As Integer = 1 To count
                length = (length << 8) Or data(pos)
                pos += 1
            Next
        End If
        Dim content(length - 1) As Byte
        Array.Copy(data, pos, content, 0, length)
        pos += length
        Return content
    End Function

    Private Shared Function Tlv(tag As Byte, content As Byte()) As Byte()
        Dim header As New List(Of Byte) From {tag}
        If content.Length < &H80 Then
            header.Add(CByte(content.Length))
        Else
            Dim lengthBytes As New List(Of Byte)
            Dim n As Integer = content.Length
            While n > 0
                lengthBytes.Insert(0, CByte(n And &HFF))
                n >>= 8
            End While
            header.Add(CByte(&H80 Or lengthBytes.Count))
            header.AddRange(lengthBytes)
        End If
        Return Concat(header.ToArray(), content)
    End Function

    Private Shared Function Concat(ParamArray parts As Byte()()) As Byte()
        Dim stream As New MemoryStream()
        For Each part As Byte() In parts
            stream.Write(part, 0, part.Length)
        Next
        Return stream.ToArray()
    End Function

    Private Shared Function EncodeInteger(value As Integer) As Byte()
        Dim bytes As New List(Of Byte)(BitConverter.GetBytes(IPAddress.HostToNetworkOrder(value)))
        ' Drop leading bytes that only repeat the sign of the next one.
        While bytes.Count > 1 AndAlso ((bytes(0) = 0 AndAlso bytes(1) < &H80) OrElse (bytes(0) = &HFF AndAlso bytes(1) >= &H80))
            bytes.RemoveAt(0)
        End While
        Return Tlv(&H2, bytes.ToArray())
    End Function

    Private Shared Function DecodeInteger(value As Byte()) As Long
        Dim n As Long = If(value.Length > 0 AndAlso value(0) >= &H80, -1L, 0L)
        For Each b As Byte In value
            n = (n << 8) Or b
        Next
        Return n
    End Function

    Private Shared Function EncodeOid(dotted As String) As Byte()
        Dim arcs As String() = dotted.Trim("."c).Split("."c)
        Dim bytes As New List(Of Byte) From {CByte(40 * Integer.Parse(arcs(0)) + Integer.Parse(arcs(1)))}
        For i As Integer = 2 To arcs.Length - 1
            Dim arc As Long = Long.Parse(arcs(i))
            Dim group As New List(Of Byte) From {CByte(arc And &H7F)}
            arc >>= 7
            While arc > 0
                group.Insert(0, CByte((arc And &H7F) Or &H80))
                arc >>= 7
            End While
            bytes.AddRange(group)
        Next
        Return bytes.ToArray()
    End Function

    Private Shared Function DecodeOid(value As Byte()) As String
        Dim text As New StringBuilder()
        text.Append(value(0) \ 40).Append("."c).Append(value(0) Mod 40)
        Dim arc As Long = 0
        For i As Integer = 1 To value.Length - 1
            arc = (arc << 7) Or (value(i) And &H7F)
            If value(i) < &H80 Then
                text.Append("."c).Append(arc)
                arc = 0
            End If
        Next
        Return text.ToString()
    End Function
End Class
