' Part of the SQL Server stand-in: TDS packets on the wire, and the tokens of a server's reply
' (MS-TDS 2.2.3 packet header, 2.2.7 tokens), as far as SqlClient needs them here.

''' <summary>
''' Reads a client's messages (one or more packets up to the one marked end of message) and sends
''' replies as tabular result packets no larger than the agreed packet size.
''' </summary>
Friend Class TdsStream
    Private ReadOnly Net As Stream
    Public PacketSize As Integer = 4096

    Public Sub New(ByVal Net As Stream)
        Me.Net = Net
    End Sub

    ''' <summary>
    ''' The payload of the next message, its packet type and the status bits of its packets; Nothing
    ''' when the client has gone.
    ''' </summary>
    Public Function Read(ByRef Type As Byte, ByRef Status As Byte) As Byte()
        Dim Data As New MemoryStream
        Dim Header(7) As Byte
        Status = 0
        Do
            If Not Fill(Header) Then Return Nothing
            Type = Header(0)
            Status = Status Or Header(1)
            Dim Body(Header(2) * 256 + Header(3) - 9) As Byte
            If Not Fill(Body) Then Return Nothing
            Data.Write(Body, 0, Body.Length)
        Loop Until (Header(1) And 1) = 1
        Return Data.ToArray()
    End Function

    Private Function Fill(ByVal Buffer() As Byte) As Boolean
        Dim Done As Integer = 0
        While Done < Buffer.Length
            Dim n As Integer = Net.Read(Buffer, Done, Buffer.Length - Done)
            If n <= 0 Then Return False
            Done += n
        End While
        Return True
    End Function

    Public Sub Send(ByVal Payload() As Byte)
        Dim At As Integer = 0
        Dim Id As Byte = 1
        Do
            Dim n As Integer = Math.Min(PacketSize - 8, Payload.Length - At)
            Dim Last As Boolean = At + n = Payload.Length
            Dim Length As Integer = n + 8
            Dim Header() As Byte = {4, If(Last, 1, 0), CByte(Length >> 8), CByte(Length And 255), 0, 0, Id, 0}
            Net.Write(Header, 0, 8)
            Net.Write(Payload, At, n)
            At += n
            Id = CByte((Id + 1) And 255)
            If Last Then Exit Do
        Loop
        Net.Flush()
    End Sub
End Class

''' <summary>One column of a result: its name and the TDS type its values are sent as.</summary>
Friend Class Column
    Public Name As String
    ''' <summary>S text (nvarchar), I int, L bigint, F float, D datetime.</summary>
    Public Kind As Char
End Class

''' <summary>
''' Builds the token stream of one reply. Numbers are little-endian; B_VARCHAR is a length byte and
''' UTF-16 text, US_VARCHAR the same with a two-byte length.
''' </summary>
Friend Class Tokens
    Private ReadOnly Buffer As New MemoryStream
    Private ReadOnly W As New BinaryWriter(Buffer, Encoding.Unicode)

    ''' <summary>Chinese_PRC_CI_AS: LCID 0x0804, ignore case, kana and width; no sort id.</summary>
    Public Shared ReadOnly Collation() As Byte = {&H4, &H8, &HD0, 0, 0}
    Public Const ServerName As String = "127.0.0.1"

    Public Function ToArray() As Byte()
        W.Flush()
        Return Buffer.ToArray()
    End Function

    Private Shared Sub BVarChar(ByVal To_ As BinaryWriter, ByVal Text As String)
        To_.Write(CByte(Text.Length))
        To_.Write(Encoding.Unicode.GetBytes(Text))
    End Sub

    Private Shared Sub UsVarChar(ByVal To_ As BinaryWriter, ByVal Text As String)
        To_.Write(CUShort(Text.Length))
        To_.Write(Encoding.Unicode.GetBytes(Text))
    End Sub

    ''' <summary>A token whose body follows a two-byte length.</summary>
    Private Sub Sized(ByVal Token As Byte, ByVal Body As Action(Of BinaryWriter))
        Dim Part As New MemoryStream
        Dim PW As New BinaryWriter(Part)
        Body(PW)
        PW.Flush()
        W.Write(Token)
        W.Write(CUShort(Part.Length))
        W.Write(Part.ToArray())
    End Sub

    ''' <summary>ENVCHANGE with text values: 1 database, 2 language, 4 packet size.</summary>
    Public Sub EnvChange(ByVal Type As Byte, ByVal NewValue As String, ByVal OldValue As String)
        Sized(&HE3, Sub(b)
                        b.Write(Type)
                        BVarChar(b, NewValue)
                        BVarChar(b, OldValue)
                    End Sub)
    End Sub

    ''' <summary>ENVCHANGE with binary values: 7 collation, 8 begin, 9 commit, 10 rollback.</summary>
    Public Sub EnvChange(ByVal Type As Byte, ByVal NewValue() As Byte, ByVal OldValue() As Byte)
        Sized(&HE3, Sub(b)
                        b.Write(Type)
                        b.Write(CByte(NewValue.Length))
                        b.Write(NewValue)
                        b.Write(CByte(OldValue.Length))
                        b.Write(OldValue)
                    End Sub)
    End Sub

    ''' <summary>ERROR (class 11 and up, raised as SqlException) or INFO (class 10 and below).</summary>
    Public Sub Message(ByVal Number As Integer, ByVal Severity As Byte, ByVal Text As String)
        Sized(If(Severity > 10, &HAA, &HAB), Sub(b)
                                                  b.Write(Number)
                                                  b.Write(CByte(1))
                                                  b.Write(Severity)
                                                  UsVarChar(b, Text)
                                                  BVarChar(b, ServerName)
                                                  BVarChar(b, "")
                                                  b.Write(1)
                                              End Sub)
    End Sub

    ''' <summary>LOGINACK for TDS 7.4, as server version 15.0.2000.</summary>
    Public Sub LoginAck()
        Sized(&HAD, Sub(b)
                        b.Write(CByte(1))
                        b.Write(New Byte() {&H74, 0, 0, 4})
                        BVarChar(b, "Microsoft SQL Server")
                        b.Write(New Byte() {15, 0, 7, &HD0})
                    End Sub)
    End Sub

    ''' <summary>
    ''' DONE (&amp;HFD), DONEPROC (&amp;HFE) or DONEINPROC (&amp;HFF). Status: 1 more follows, 2 error, 16
    ''' the count is valid, 32 attention acknowledged. Command &amp;HC1 marks a select.
    ''' </summary>
    Public Sub Done(ByVal Token As Byte, ByVal Status As Integer, ByVal Command As Integer, ByVal Count As Long)
        W.Write(Token)
        W.Write(CUShort(Status))
        W.Write(CUShort(Command))
        W.Write(Count)
    End Sub

    ''' <summary>COLMETADATA: each column nullable, typed INTN, FLTN, DATETIMN or NVARCHAR(4000).</summary>
    Public Sub Columns(ByVal List As List(Of Column))
        W.Write(CByte(&H81))
        W.Write(CUShort(List.Count))
        For Each c In List
            W.Write(0)
            W.Write(CUShort(1))
            Select Case c.Kind
                Case "I"c : W.Write(New Byte() {&H26, 4})
                Case "L"c : W.Write(New Byte() {&H26, 8})
                Case "F"c : W.Write(New Byte() {&H6D, 8})
                Case "D"c : W.Write(New Byte() {&H6F, 8})
                Case Else
                    W.Write(CByte(&HE7))
                    W.Write(CUShort(8000))
                    W.Write(Collation)
            End Select
            BVarChar(W, c.Name)
        Next
    End Sub

    ''' <summary>ROW: each value in its column's type, Nothing or DBNull as NULL.</summary>
    Public Sub Row(ByVal List As List(Of Column), ByVal Values() As Object)
        W.Write(CByte(&HD1))
        For i = 0 To List.Count - 1
            Dim v As Object = Values(i)
            Dim IsNull As Boolean = v Is Nothing OrElse TypeOf v Is DBNull
            Select Case List(i).Kind
                Case "S"c
                    If IsNull Then
                        W.Write(UShort.MaxValue)
                    Else
                        Dim Text() As Byte = Encoding.Unicode.GetBytes(If(TypeOf v Is Date, CDate(v).ToString("yyyy-MM-dd HH:mm:ss"), Convert.ToString(v, Globalization.CultureInfo.InvariantCulture)))
                        W.Write(CUShort(Text.Length))
                        W.Write(Text)
                    End If
                Case Else
                    If IsNull Then
                        W.Write(CByte(0))
                        Continue For
                    End If
                    Select Case List(i).Kind
                        Case "I"c : W.Write(CByte(4)) : W.Write(Convert.ToInt32(v))
                        Case "L"c : W.Write(CByte(8)) : W.Write(Convert.ToInt64(v))
                        Case "F"c : W.Write(CByte(8)) : W.Write(Convert.ToDouble(v))
                        Case "D"c
                            Dim d As Date = CDate(v)
                            W.Write(CByte(8))
                            W.Write((d.Date - #1/1/1900#).Days)
                            W.Write(CUInt(Math.Round(d.TimeOfDay.TotalMilliseconds * 0.3)))
                    End Select
            End Select
        Next
    End Sub
End Class
