' Part of the SQL Server stand-in (see Program.vb): one client connection, TDS messages in,
' PostgreSQL procedure calls out.
Imports System.Globalization
Imports System.IO
Imports System.Net.Sockets
Imports System.Text
Imports System.Text.RegularExpressions
Imports Npgsql
Imports NpgsqlTypes

Public Class TdsSession

    Private Const IntN As Byte = &H26
    Private Const BitN As Byte = &H68
    Private Const DateTimeN As Byte = &H6F
    Private Const BigVarChar As Byte = &HA7
    Private Const NVarChar As Byte = &HE7
    Private Const DoneToken As Byte = &HFD
    Private Const DoneProcToken As Byte = &HFE
    Private Const DoneInProcToken As Byte = &HFF

    ' Latin1 with sort id 52: SqlClient encodes VarChar in its code page, 1252.
    Private Shared ReadOnly Collation As Byte() = {&H9, &H4, &HD0, &H0, &H34}
    Private Shared ReadOnly Epoch As New DateTime(1900, 1, 1)

    Private ReadOnly m_client As TcpClient
    Private ReadOnly m_stream As NetworkStream
    Private ReadOnly m_postgresConnectionString As String
    Private ReadOnly m_codePage As Encoding = Encoding.GetEncoding(1252)
    Private m_postgres As NpgsqlConnection
    Private m_packetSize As Integer = 4096

    ''' <summary>
    ''' A parameter of an RPC request: its name with the @, its type as the client declared it, and
    ''' its value (DBNull for NULL).
    ''' </summary>
    Private Class RpcParameter
        Public Name As String
        Public IsOutput As Boolean
        Public TdsType As Byte
        Public MaxLength As Integer
        Public TypeInfo As Byte()
        Public Value As Object
    End Class

    Public Sub New(client As TcpClient, postgresConnectionString As String)
        m_client = client
        m_stream = client.GetStream()
        m_postgresConnectionString = postgresConnectionString
    End Sub

    Public Sub Run()
        Try
            Do
                Dim type As Byte
                Dim message As Byte() = ReadMessage(type)
                Select Case type
                    Case &H12
                        SendMessage(PreLoginAnswer())
                    Case &H10
                        SendMessage(Login(message))
                    Case &H3
                        SendMessage(Rpc(message))
                    Case &H6
                        SendMessage(Done(DoneToken, &H20, 0))
                    ' Anything but PRELOGIN, LOGIN7, RPC and attention gets an error here, so SQL
                    ' batches and transaction-manager requests fail, unlike SQL Server, which runs
                    ' them.
                    Case Else
                        SendMessage(Failure("The SQL Server stand-in runs stored-procedure calls only.", DoneToken))
                End Select
            Loop
        Catch ex As IOException
        Catch ex As EndOfStreamException
        Finally
            If m_postgres IsNot Nothing Then m_postgres.Dispose()
            m_client.Close()
        End Try
    End Sub

#Region "Packets"

    ''' <summary>
    ''' Reads packets until the one marked end of message and joins their payloads.
    ''' </summary>
    Private Function ReadMessage(ByRef type As Byte) As Byte()
        Dim message As New MemoryStream
        Dim header(7) As Byte
        Do
            m_stream.ReadExactly(header)
            type = header(0)
            Dim body(((CInt(header(2)) << 8) Or header(3)) - 9) As Byte
            m_stream.ReadExactly(body)
            message.Write(body, 0, body.Length)
            If (header(1) And 1) = 1 Then Return message.ToArray()
        Loop
    End Function

    ''' <summary>
    ''' Sends a tabular result, split into packets of the negotiated size.
    ''' </summary>
    Private Sub SendMessage(payload As Byte())
        Dim offset As Integer = 0
        Dim packetId As Integer = 1
        Do
            Dim size As Integer = Math.Min(m_packetSize - 8, payload.Length - offset)
            Dim last As Boolean = offset + size = payload.Length
            Dim packet(size + 7) As Byte
            packet(0) = 4
            packet(1) = If(last, 1, 0)
            packet(2) = (size + 8) >> 8
            packet(3) = (size + 8) And &HFF
            packet(6) = packetId And &HFF
            Array.Copy(payload, offset, packet, 8, size)
            m_stream.Write(packet, 0, packet.Length)
            offset += size
            packetId += 1
            If last Then Exit Do
        Loop
    End Sub

#End Region

#Region "Login"

    ''' <summary>
    ''' Answers PRELOGIN: version, no encryption (so no TLS), no instance, no MARS.
    ''' </summary>
    Private Function PreLoginAnswer() As Byte()
        Dim options As Byte()() = {New Byte() {16, 0, 7, 208, 0, 0}, New Byte() {2}, New Byte() {0}, New Byte() {}, New Byte() {0}}
        Dim w As New BinaryWriter(New MemoryStream)
        Dim offset As Integer = options.Length * 5 + 1
        For i As Integer = 0 To options.Length - 1
            w.Write(New Byte() {i, offset >> 8, offset And &HFF, 0, options(i).Length})
            offset += options(i).Length
        Next
        w.Write(CByte(&HFF))
        For Each value As Byte() In options
            w.Write(value)
        Next
        Return Written(w)
    End Function

    ''' <summary>
    ''' Accepts LOGIN7, opens this client's PostgreSQL connection and answers with the database, the
    ''' collation, the packet size the client asked for, LOGINACK and DONE.
    ''' </summary>
    Private Function Login(message As Byte()) As Byte()
        Dim requestedSize As Integer = BitConverter.ToInt32(message, 8)
        Dim database As String = Encoding.Unicode.GetString(message, BitConverter.ToUInt16(message, 68), BitConverter.ToUInt16(message, 70) * 2)
        Try
            m_postgres = New NpgsqlConnection(m_postgresConnectionString)
            m_postgres.Open()
        Catch ex As Exception
            Return Failure(ex.Message, DoneToken)
        End Try
        Dim w As New BinaryWriter(New MemoryStream)
        Token(w, &HE3, Concat({1}, BVarChar(database), BVarChar("")))
        Token(w, &HE3, Concat({7, 5}, Collation, {0}))
        If requestedSize > 0 Then
            Token(w, &HE3, Concat({4}, BVarChar(requestedSize.ToString()), BVarChar(m_packetSize.ToString())))
            m_packetSize = requestedSize
        End If
        Token(w, &HAD, Concat({1, &H74, 0, 0, 4}, BVarChar("SQL Server stand-in"), {16, 0, 7, 208}))
        w.Write(Done(DoneToken, 0, 0))
        Return Written(w)
    End Function

#End Region

#Region "RPC"

    ''' <summary>
    ''' Runs one procedure call in PostgreSQL, in a transaction of its own, and answers with its
    ''' result sets, its output parameters, RETURNSTATUS 0 and DONEPROC. A failure rolls back and
    ''' comes back as an ERROR token.
    ''' </summary>
    Private Function Rpc(message As Byte()) As Byte()
        Try
            Dim r As New BinaryReader(New MemoryStream(message))
            r.ReadBytes(r.ReadInt32() - 4)
            Dim nameLength As Integer = r.ReadUInt16()
            If nameLength = &HFFFF Then Throw New NotSupportedException("Procedure ids are not supported.")
            Dim procedure As String = Encoding.Unicode.GetString(r.ReadBytes(nameLength * 2))
            r.ReadUInt16()
            Dim parameters As New List(Of RpcParameter)
            While r.BaseStream.Position < r.BaseStream.Length
                parameters.Add(ReadParameter(r))
            End While
            ' Only the dbo schema and brackets are stripped; a name in any other schema keeps its
            ' dot and is then refused by Identifier, whereas SQL Server would resolve it.
            procedure = Regex.Replace(procedure, "^dbo\.", "", RegexOptions.IgnoreCase).Replace("[", "").Replace("]", "")

            Dim w As New BinaryWriter(New MemoryStream)
            Using transaction As NpgsqlTransaction = m_postgres.BeginTransaction(), command As New NpgsqlCommand("", m_postgres, transaction)
                Dim sql As New StringBuilder("CALL " & Identifier(procedure) & "(")
                For i As Integer = 0 To parameters.Count - 1
                    sql.Append(If(i > 0, ", ", "") & Identifier(parameters(i).Name.TrimStart("@"c)) & " => @p" & i)
                    command.Parameters.Add(New NpgsqlParameter("p" & i, PostgresType(parameters(i))) With {.Value = parameters(i).Value})
                Next
                command.CommandText = sql.Append(")").ToString()

                Dim cursors As New List(Of String)
                Dim outputs As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
                Using reader As NpgsqlDataReader = command.ExecuteReader()
                    If reader.Read() Then
                        For c As Integer = 0 To reader.FieldCount - 1
                            If reader.GetDataTypeName(c) = "refcursor" Then
                                If Not reader.IsDBNull(c) Then cursors.Add(reader.GetString(c))
                            Else
                                outputs(reader.GetName(c)) = reader.GetValue(c)
                            End If
                        Next
                    End If
                End Using
                For Each cursor As String In cursors
                    Using fetch As New NpgsqlCommand("FETCH ALL FROM """ & cursor.Replace("""", """""") & """", m_postgres, transaction)
                        Using reader As NpgsqlDataReader = fetch.ExecuteReader()
                            WriteResultSet(w, reader)
                        End Using
                    End Using
                Next
                For i As Integer = 0 To parameters.Count - 1
                    Dim p As RpcParameter = parameters(i)
                    If Not p.IsOutput Then Continue For
                    Dim value As Object = DBNull.Value
                    outputs.TryGetValue(p.Name.TrimStart("@"c), value)
                    w.Write(CByte(&HAC))
                    w.Write(CUShort(i))
                    w.Write(BVarChar(p.Name))
                    w.Write(New Byte() {1, 0, 0, 0, 0, 1, 0})
                    w.Write(p.TypeInfo)
                    WriteValue(w, p.TdsType, p.MaxLength, value)
                Next
                transaction.Commit()
            End Using
            w.Write(CByte(&H79))
            ' The return status is always 0 here, whatever the procedure does, while SQL Server
            ' reports the value of the procedure's RETURN.
            w.Write(0)
            w.Write(Done(DoneProcToken, 0, 0))
            Return Written(w)
        Catch ex As Exception
            Return Failure(ex.Message, DoneProcToken)
        End Try
    End Function

    Private Function ReadParameter(r As BinaryReader) As RpcParameter
        Dim p As New RpcParameter
        p.Name = Encoding.Unicode.GetString(r.ReadBytes(r.ReadByte() * 2))
        p.IsOutput = (r.ReadByte() And 1) = 1
        Dim typeStart As Long = r.BaseStream.Position
        p.TdsType = r.ReadByte()
        Select Case p.TdsType
            Case IntN, BitN, DateTimeN
                p.MaxLength = r.ReadByte()
                p.TypeInfo = TypeInfoFrom(r, typeStart)
                Dim data As Byte() = r.ReadBytes(r.ReadByte())
                If data.Length = 0 Then
                    p.Value = DBNull.Value
                ElseIf p.TdsType = BitN Then
                    p.Value = data(0) <> 0
                ElseIf p.TdsType = DateTimeN Then
                    p.Value = Epoch.AddDays(BitConverter.ToInt32(data, 0)).AddTicks(CLng(Math.Round(BitConverter.ToUInt32(data, 4) * TimeSpan.TicksPerSecond / 300.0)))
                ElseIf data.Length = 8 Then
                    p.Value = BitConverter.ToInt64(data, 0)
                Else
                    p.Value = BitConverter.ToInt32(data, 0)
                End If
            Case BigVarChar, NVarChar
                p.MaxLength = r.ReadUInt16()
                ' The collation sent with a string parameter is skipped: VarChar is always decoded
                ' as code page 1252, whereas SQL Server reads it in the collation given.
                r.ReadBytes(5)
                p.TypeInfo = TypeInfoFrom(r, typeStart)
                Dim data As Byte() = If(p.MaxLength = &HFFFF, ReadPlp(r), ReadShortData(r))
                If data Is Nothing Then
                    p.Value = DBNull.Value
                Else
                    p.Value = If(p.TdsType = NVarChar, Encoding.Unicode, m_codePage).GetString(data)
                End If
            ' Parameters of any other type, such as decimal, money or varbinary, are refused here,
            ' though SQL Server accepts them.
            Case Else
                Throw New NotSupportedException("Parameter " & p.Name & " has the unsupported type 0x" & Hex(p.TdsType) & ".")
        End Select
        Return p
    End Function

    ''' <summary>
    ''' Reads again the type info bytes from start up to the reader's position.
    ''' </summary>
    Private Shared Function TypeInfoFrom(r As BinaryReader, start As Long) As Byte()
        Dim length As Integer = CInt(r.BaseStream.Position - start)
        r.BaseStream.Position = start
        Return r.ReadBytes(length)
    End Function

    Private Shared Function ReadShortData(r As BinaryReader) As Byte()
        Dim length As Integer = r.ReadUInt16()
        Return If(length = &HFFFF, Nothing, r.ReadBytes(length))
    End Function

    Private Shared Function ReadPlp(r As BinaryReader) As Byte()
        If r.ReadUInt64() = UInt64.MaxValue Then Return Nothing
        Dim data As New MemoryStream
        Dim chunk As Integer = r.ReadInt32()
        While chunk > 0
            data.Write(r.ReadBytes(chunk), 0, chunk)
            chunk = r.ReadInt32()
        End While
        Return data.ToArray()
    End Function

    Private Shared Function PostgresType(p As RpcParameter) As NpgsqlDbType
        Select Case p.TdsType
            Case IntN
                Return If(p.MaxLength = 8, NpgsqlDbType.Bigint, NpgsqlDbType.Integer)
            Case BitN
                Return NpgsqlDbType.Boolean
            Case DateTimeN
                Return NpgsqlDbType.Timestamp
            Case Else
                Return NpgsqlDbType.Varchar
        End Select
    End Function

    ''' <summary>
    ''' Names go into the CALL unquoted, so that they match without regard to case, as on SQL Server.
    ''' </summary>
    Private Shared Function Identifier(name As String) As String
        If Not Regex.IsMatch(name, "^[A-Za-z_][A-Za-z0-9_]*$") Then Throw New ArgumentException("Not a plain name: " & name)
        Return name
    End Function

#End Region

#Region "Tokens"

    ''' <summary>
    ''' COLMETADATA, the ROWs and DONEINPROC for one cursor's rows.
    ''' </summary>
    Private Sub WriteResultSet(w As BinaryWriter, reader As NpgsqlDataReader)
        Dim types(reader.FieldCount - 1) As Byte
        Dim lengths(reader.FieldCount - 1) As Integer
        w.Write(CByte(&H81))
        w.Write(CUShort(reader.FieldCount))
        For c As Integer = 0 To reader.FieldCount - 1
            w.Write(New Byte() {0, 0, 0, 0, 1, 0})
            Select Case reader.GetDataTypeName(c)
                Case "integer", "smallint"
                    types(c) = IntN : lengths(c) = 4
                Case "bigint"
                    types(c) = IntN : lengths(c) = 8
                Case "boolean"
                    types(c) = BitN : lengths(c) = 1
                Case "timestamp without time zone", "timestamp with time zone", "date"
                    types(c) = DateTimeN : lengths(c) = 8
                ' Any PostgreSQL column type not matched above, numeric included, goes out as
                ' nvarchar(max) text, and date goes out as datetime, whereas SQL Server sends each
                ' column in its declared type.
                Case Else
                    types(c) = NVarChar : lengths(c) = &HFFFF
            End Select
            w.Write(types(c))
            If types(c) = NVarChar Then
                w.Write(UShort.MaxValue)
                w.Write(Collation)
            Else
                w.Write(CByte(lengths(c)))
            End If
            w.Write(BVarChar(reader.GetName(c)))
        Next
        Dim rows As Long = 0
        While reader.Read()
            w.Write(CByte(&HD1))
            For c As Integer = 0 To reader.FieldCount - 1
                WriteValue(w, types(c), lengths(c), reader.GetValue(c))
            Next
            rows += 1
        End While
        w.Write(Done(DoneInProcToken, &H11, rows))
    End Sub

    ''' <summary>
    ''' Writes a value in the given TDS type; maxLength &HFFFF marks a MAX string, sent as PLP.
    ''' </summary>
    Private Sub WriteValue(w As BinaryWriter, tdsType As Byte, maxLength As Integer, value As Object)
        Dim isNull As Boolean = value Is Nothing OrElse IsDBNull(value)
        Select Case tdsType
            Case IntN, BitN, DateTimeN
                If isNull Then
                    w.Write(CByte(0))
                    Return
                End If
                w.Write(CByte(maxLength))
                If tdsType = BitN Then
                    w.Write(CByte(If(CBool(value), 1, 0)))
                ElseIf tdsType = DateTimeN Then
                    Dim moment As DateTime = CDate(value)
                    Dim days As Integer = (moment.Date - Epoch).Days
                    Dim ticks As Long = CLng(Math.Round(moment.TimeOfDay.Ticks * 300.0 / TimeSpan.TicksPerSecond))
                    If ticks = 300L * 86400 Then
                        days += 1
                        ticks = 0
                    End If
                    w.Write(days)
                    w.Write(CUInt(ticks))
                ElseIf maxLength = 8 Then
                    w.Write(Convert.ToInt64(value))
                Else
                    w.Write(Convert.ToInt32(value))
                End If
            Case Else
                Dim data As Byte() = Nothing
                If Not isNull Then data = If(tdsType = NVarChar, Encoding.Unicode, m_codePage).GetBytes(Convert.ToString(value, CultureInfo.InvariantCulture))
                If maxLength = &HFFFF Then
                    If isNull Then
                        w.Write(UInt64.MaxValue)
                        Return
                    End If
                    w.Write(CULng(data.Length))
                    If data.Length > 0 Then
                        w.Write(data.Length)
                        w.Write(data)
                    End If
                    w.Write(0)
                ElseIf isNull Then
                    w.Write(UShort.MaxValue)
                Else
                    w.Write(CUShort(data.Length))
                    w.Write(data)
                End If
        End Select
    End Sub

    ''' <summary>
    ''' An ERROR token of class 16 with the message, then the given DONE token with the error bit.
    ''' </summary>
    Private Function Failure(message As String, doneTokenType As Byte) As Byte()
        Dim body As New BinaryWriter(New MemoryStream)
        ' Every error carries number 50000, state 1 and class 16, so the client cannot tell errors
        ' apart by number as it can with SQL Server.
        body.Write(50000)
        body.Write(New Byte() {1, 16})
        body.Write(CUShort(message.Length))
        body.Write(Encoding.Unicode.GetBytes(message))
        body.Write(BVarChar("SQL Server stand-in"))
        body.Write(BVarChar(""))
        body.Write(1)
        Dim w As New BinaryWriter(New MemoryStream)
        Token(w, &HAA, Written(body))
        w.Write(Done(doneTokenType, 2, 0))
        Return Written(w)
    End Function

    Private Shared Function Done(tokenType As Byte, status As Integer, rows As Long) As Byte()
        Dim w As New BinaryWriter(New MemoryStream)
        w.Write(tokenType)
        w.Write(CUShort(status))
        w.Write(CUShort(0))
        w.Write(rows)
        Return Written(w)
    End Function

    Private Shared Sub Token(w As BinaryWriter, tokenType As Byte, body As Byte())
        w.Write(tokenType)
        w.Write(CUShort(body.Length))
        w.Write(body)
    End Sub

    Private Shared Function BVarChar(text As String) As Byte()
        Return Concat({text.Length}, Encoding.Unicode.GetBytes(text))
    End Function

    Private Shared Function Concat(ParamArray parts As Byte()()) As Byte()
        Return parts.SelectMany(Function(part) part).ToArray()
    End Function

    Private Shared Function Written(w As BinaryWriter) As Byte()
        w.Flush()
        Return CType(w.BaseStream, MemoryStream).ToArray()
    End Function

#End Region

End Class
