' Lists the machine's IPv4 TCP connections and UDP endpoints, each with its owning process ID, by
' calling GetExtendedTcpTable and GetExtendedUdpTable from iphlpapi. Each reader calls its API
' twice, first to learn the buffer size and then to fill unmanaged memory. It then walks the rows
' one by one into Connection objects and frees the buffer. GetAllConnections merges both lists and
' sorts them.
Option Explicit On
Module modTCPモニター用モジュール
#Region "定数とデータ定義"
    ''' <summary>
    ''' Field order and widths follow the native row layout of six 4-byte values, so each row is 24
    ''' bytes and PtrToStructure reads it directly. Ports arrive in network byte order.
    ''' </summary>
    Public Structure MIB_TCPROW_OWNER_PID
        Public state As STATE_CONNECTION
        Public localAddr As UInteger
        Public localport As UInteger
        Public remoteAddr As UInteger
        Public remoteport As UInteger
        Public Pid As UInteger
    End Structure

    ''' <summary>
    ''' Only dwNumEntries is read from this structure; the first row begins right after that 4-byte
    ''' count.
    ''' </summary>
    Private Structure MIB_TCPTABLE_OWNER_PID
        Public dwNumEntries As UInteger
        Private table As MIB_TCPROW_OWNER_PID
    End Structure

    ''' <summary>
    ''' Members take values 0 to 8 in order, so TCP_TABLE_OWNER_PID_ALL is 5, which asks for both
    ''' listening and connected rows with their process IDs.
    ''' </summary>
    Private Enum TCP_TABLE_CLASS As Integer
        TCP_TABLE_BASIC_LISTENER
        TCP_TABLE_BASIC_CONNECTIONS
        TCP_TABLE_BASIC_ALL
        TCP_TABLE_OWNER_PID_LISTENER
        TCP_TABLE_OWNER_PID_CONNECTIONS
        TCP_TABLE_OWNER_PID_ALL
        TCP_TABLE_OWNER_MODULE_LISTENER
        TCP_TABLE_OWNER_MODULE_CONNECTIONS
        TCP_TABLE_OWNER_MODULE_ALL
    End Enum
    ''' <summary>
    ''' Numbering starts at 1 so the values match the native TCP states. State returns the member
    ''' name, not the number.
    ''' </summary>
    Public Enum STATE_CONNECTION As UInteger
        CLOSED = 1
        LISTENING
        SYN_SENT
        SYN_RCVD
        ESTABLISHED
        FIN_WAIT1
        FIN_WAIT2
        CLOSE_WAIT
        CLOSING
        LAST_ACK
        TIME_WAIT
        DELETE_TCB
    End Enum

    ''' <summary>
    ''' Three 4-byte values, giving 12 bytes per row.
    ''' </summary>
    Public Structure MIB_UDPROW_OWNER_PID
        Public localAddr As UInteger
        Public localport As UInteger
        Public Pid As UInteger
    End Structure

    Public Structure MIB_UDPTABLE_OWNER_PID
        Public dwNumEntries As UInteger
        Private table As MIB_UDPROW_OWNER_PID
    End Structure

    Private Enum UDP_TABLE_CLASS As Integer
        UDP_TABLE_BASIC
        UDP_TABLE_OWNER_PID
        UDP_TABLE_OWNER_MODULE
    End Enum
#End Region

#Region "API宣言"
    Private Declare Function GetExtendedTcpTable Lib "iphlpapi.dll" (ByVal pTcpTable As IntPtr, ByRef dwOutBufLen As Integer, ByVal sort As Boolean, ByVal ipVersion As Integer, ByVal tblClass As TCP_TABLE_CLASS, ByVal reserved As Integer) As UInteger
    Private Declare Function GetExtendedUdpTable Lib "iphlpapi.dll" (ByVal pUdpTable As IntPtr, ByRef dwOutBufLen As Integer, ByVal sort As Boolean, ByVal ipVersion As Integer, ByVal tblClass As UDP_TABLE_CLASS, ByVal reserved As Integer) As UInteger

#End Region
    Public Class Connection
        Private pProto As String = "TCP"
        Private pLocalEndPoint As System.Net.IPEndPoint
        Private pRemoteEndPoint As System.Net.IPEndPoint
        Private pState As STATE_CONNECTION
        Private pPid As UInteger
        Public Sub New(ByVal tcpRow As MIB_TCPROW_OWNER_PID)
            pLocalEndPoint = New System.Net.IPEndPoint(tcpRow.localAddr, ConvertPort(tcpRow.localport))
            pRemoteEndPoint = New System.Net.IPEndPoint(tcpRow.remoteAddr, ConvertPort(tcpRow.remoteport))
            pState = tcpRow.state
            pPid = tcpRow.Pid
        End Sub
        Public Sub New(ByVal udpRow As MIB_UDPROW_OWNER_PID)
            pProto = "UDP"
            pLocalEndPoint = New System.Net.IPEndPoint(udpRow.localAddr, ConvertPort(udpRow.localport))
            pRemoteEndPoint = New System.Net.IPEndPoint(0, 0)
            pState = STATE_CONNECTION.LISTENING
            pPid = udpRow.Pid
        End Sub
        Public ReadOnly Property Proto() As String
            Get
                Return pProto
            End Get
        End Property
        Public ReadOnly Property LocalEndPoint() As System.Net.IPEndPoint
            Get
                Return pLocalEndPoint
            End Get
        End Property
        Public ReadOnly Property RemoteEndPoint() As System.Net.IPEndPoint
            Get
                Return pRemoteEndPoint
            End Get
        End Property
        Public ReadOnly Property State() As String
            Get
                Return pState.ToString
            End Get
        End Property
        Public ReadOnly Property PID() As UInteger
            Get
                Return If(pPid > Integer.MaxValue, BitConverter.ToInt32(BitConverter.GetBytes(pPid), 0), pPid)
            End Get
        End Property
        ''' <summary>
        ''' Swaps the two low bytes to turn the network-order port into a host number. A stored
        ''' 20480 (0x5000) gives 20480\256 = 80 plus (20480 Mod 256)*256 = 0, so port 80.
        ''' </summary>
        Private Function ConvertPort(ByVal port As UInteger) As Integer
            Return port \ 256 + (port Mod 256) * 256
        End Function
    End Class
    Private Function GetAllTcpConnections() As List(Of Connection)
        Dim tableSize As Integer = 0
        Dim connections As New List(Of Connection)
        Dim ipVersion As Integer = 2
        ' With a null buffer, the call writes the needed size into tableSize. ipVersion 2 is
        ' AF_INET, so only IPv4 rows are returned.
        GetExtendedTcpTable(IntPtr.Zero, tableSize, True, ipVersion, TCP_TABLE_CLASS.TCP_TABLE_OWNER_PID_ALL, 0)
        Dim tcpTablePtr As IntPtr = Runtime.InteropServices.Marshal.AllocHGlobal(tableSize)
        Try
            ' Any nonzero result, such as a table that grew between the two calls, yields an empty
            ' list; Finally still frees the buffer.
            If GetExtendedTcpTable(tcpTablePtr, tableSize, True, ipVersion, TCP_TABLE_CLASS.TCP_TABLE_OWNER_PID_ALL, 0) <> 0 Then Return connections
            Dim tTable As MIB_TCPTABLE_OWNER_PID = CType(System.Runtime.InteropServices.Marshal.PtrToStructure(tcpTablePtr, GetType(MIB_TCPTABLE_OWNER_PID)), MIB_TCPTABLE_OWNER_PID)
            ' Skips the 4-byte count to reach the first row; each loop step then advances by one
            ' row's marshalled size.
            Dim rowPtr As IntPtr = CType((CLng(tcpTablePtr) + System.Runtime.InteropServices.Marshal.SizeOf(tTable.dwNumEntries)), IntPtr)
            ' UInteger minus an Integer literal is computed as Long, so an empty table gives -1
            ' and the loop runs zero times.
            For i = 0 To CType(tTable.dwNumEntries - 1, Integer)
                Dim tcpRow As MIB_TCPROW_OWNER_PID = CType(System.Runtime.InteropServices.Marshal.PtrToStructure(rowPtr, GetType(MIB_TCPROW_OWNER_PID)), MIB_TCPROW_OWNER_PID)
                connections.Add(New Connection(tcpRow))
                rowPtr = CType((CLng(rowPtr) + System.Runtime.InteropServices.Marshal.SizeOf(tcpRow)), System.IntPtr)
            Next
        Finally
            Runtime.InteropServices.Marshal.FreeHGlobal(tcpTablePtr)
        End Try
        Return connections
    End Function
    Private Function GetAllUdpConnections() As List(Of Connection)
        Dim tableSize As Integer = 0
        Dim connections As New List(Of Connection)
        Dim ipVersion As Integer = 2
        ' まず、バッファサイズを取得する  
        GetExtendedUdpTable(IntPtr.Zero, tableSize, True, ipVersion, UDP_TABLE_CLASS.UDP_TABLE_OWNER_PID, 0)
        ' UDP テーブルを取得するためのバッファを確保
        Dim udpTablePtr As IntPtr = Runtime.InteropServices.Marshal.AllocHGlobal(tableSize)
        Try
            ' UDP テーブルを取得する
            If GetExtendedUdpTable(udpTablePtr, tableSize, True, ipVersion, UDP_TABLE_CLASS.UDP_TABLE_OWNER_PID, 0) <> 0 Then Return connections
            Dim tUdpTable As MIB_UDPTABLE_OWNER_PID = CType(System.Runtime.InteropServices.Marshal.PtrToStructure(udpTablePtr, GetType(MIB_UDPTABLE_OWNER_PID)), MIB_UDPTABLE_OWNER_PID)
            ' Same layout as the TCP reader: a 4-byte count, then 12-byte UDP rows back to back.
            Dim rowPtrUdp As IntPtr = CType((CLng(udpTablePtr) + System.Runtime.InteropServices.Marshal.SizeOf(tUdpTable.dwNumEntries)), IntPtr)
            ' 取得したテーブルから１行づつ読み取り、変換してリストに追加
            For i = 0 To CType(tUdpTable.dwNumEntries - 1, Integer)
                Dim udpRow As MIB_UDPROW_OWNER_PID = CType(System.Runtime.InteropServices.Marshal.PtrToStructure(rowPtrUdp, GetType(MIB_UDPROW_OWNER_PID)), MIB_UDPROW_OWNER_PID)
                connections.Add(New Connection(udpRow))
                rowPtrUdp = CType((CLng(rowPtrUdp) + Runtime.InteropServices.Marshal.SizeOf(udpRow)), IntPtr)
            Next
        Finally
            ' メモリの解放
            Runtime.InteropServices.Marshal.FreeHGlobal(udpTablePtr)
        End Try
        Return connections
    End Function
    ''' <summary>
    ''' TCP rows come before UDP rows, then sorting is by protocol name and by state name as text.
    ''' So within TCP, CLOSE_WAIT comes before ESTABLISHED and LISTENING. Both tables are read now,
    ''' but the sort runs only when the result is enumerated.
    ''' </summary>
    Public Function GetAllConnections() As IEnumerable(Of Connection)
        Return GetAllTcpConnections().Concat(GetAllUdpConnections).OrderBy(Function(Conn) Conn.Proto).ThenBy(Function(Conn) Conn.State)
    End Function
End Module
