' Stand-in for Microsoft SQL Server: one client connection speaking TDS 7.4, as SqlClient sends it.
Imports System.IO
Imports System.Net.Sockets
Imports System.Numerics
Imports System.Text
Imports Microsoft.Data.Sqlite

Public Class TdsSession
    Private ReadOnly m_Client As TcpClient
    Private ReadOnly m_Stream As NetworkStream
    Private m_Db As SqlEngine
    Private m_Out As New MemoryStream()
    Private Shared ReadOnly Collation As Byte() = {&H9, &H4, &HD0, &H0, &H34}
    Private Shared ReadOnly TranId As Byte() = {1, 0, 0, 0, 0, 0, 0, 0}

    Public Sub New(client As TcpClient)
        m_Client = client
        m_Stream = client.GetStream()
    End Sub

    Public Sub Run()
        Try
            Do
                Dim nType As Byte, nStatus As Byte
                Dim msg As Byte() = ReadMessage(nType, nStatus)
                If msg Is Nothing Then Exit Do
                ' A reset-connection status bit only rolls back an open transaction here. SQL
                ' Server also resets the rest of the session state, such as temporary tables and
                ' SET options.
                If (nStatus And &H8) <> 0 AndAlso m_Db IsNot Nothing AndAlso m_Db.TranCount > 0 Then m_Db.EndTran(False)
                Select Case nType
                    Case &H12 : Send(&H4, New Byte() {&H1, &H0, &H6, &H0, &H1, &HFF, &H2})
                    Case &H10 : Login(msg)
                    Case &H1 : Batch(msg)
                    Case &H3 : Rpc(msg)
                    Case &HE : TransactionRequest(msg)
                    Case &H6 : WriteDone(&H20, 0, 0) : Flush()
                End Select
            Loop
        Catch ex As IOException
        Catch ex As Exception
            Console.Error.WriteLine("Session: " & ex.ToString())
        Finally
            If m_Db IsNot Nothing Then
                Try
                    If m_Db.TranCount > 0 Then m_Db.EndTran(False)
                Catch
                End Try
                m_Db.Close()
            End If
            m_Client.Close()
        End Try
    End Sub

    ' ---- packets ----

    Private Function ReadMessage(ByRef nType As Byte, ByRef nStatus As Byte) As Byte()
        Dim body As New MemoryStream()
        Dim bFirst As Boolean = True
        Do
            Dim hdr As Byte() = ReadExact(8)
            If hdr Is Nothing Then Return Nothing
            If bFirst Then nType = hdr(0) : nStatus = hdr(1) : bFirst = False
            Dim nLen As Integer = hdr(2) * 256 + hdr(3)
            Dim data As Byte() = ReadExact(nLen - 8)
            If data Is Nothing Then Return Nothing
            body.Write(data, 0, data.Length)
            If (hdr(1) And 1) <> 0 Then Return body.ToArray()
        Loop
    End Function

    Private Function ReadExact(n As Integer) As Byte()
        Dim buf(n - 1) As Byte
        Dim nRead As Integer = 0
        While nRead < n
            Dim k As Integer = m_Stream.Read(buf, nRead, n - nRead)
            If k <= 0 Then Return Nothing
            nRead += k
        End While
        Return buf
    End Function

    Private Sub Send(nType As Byte, data As Byte())
        Const MaxData As Integer = 4096 - 8
        Dim nPos As Integer = 0
        Dim nPacket As Byte = 1
        Do
            Dim n As Integer = Math.Min(MaxData, data.Length - nPos)
            Dim bLast As Boolean = nPos + n >= data.Length
            Dim hdr As Byte() = {nType, If(bLast, CByte(1), CByte(0)), CByte((n + 8) >> 8), CByte((n + 8) And &HFF), 0, 0, nPacket, 0}
            m_Stream.Write(hdr, 0, 8)
            m_Stream.Write(data, nPos, n)
            nPos += n
            nPacket = CByte((nPacket + 1) And &HFF)
            If bLast Then Exit Do
        Loop
    End Sub

    Private Sub Flush()
        Send(&H4, m_Out.ToArray())
        m_Out = New MemoryStream()
    End Sub

    ' ---- writing tokens ----

    Private Sub W(ParamArray b As Byte())
        m_Out.Write(b, 0, b.Length)
    End Sub

    Private Sub WU16(n As Integer)
        W(CByte(n And &HFF), CByte((n >> 8) And &HFF))
    End Sub

    Private Sub WI32(n As Integer)
        W(BitConverter.GetBytes(n))
    End Sub

    Private Sub WBVarChar(s As String)
        W(CByte(s.Length))
        W(Encoding.Unicode.GetBytes(s))
    End Sub

    ' nUnit is 2 for the string values, whose length counts characters.
    Private Sub WEnvChange(nType As Byte, newValue As Byte(), oldValue As Byte(), Optional nUnit As Integer = 1)
        W(&HE3)
        WU16(3 + newValue.Length + oldValue.Length)
        W(nType, CByte(newValue.Length \ nUnit))
        W(newValue)
        W(CByte(oldValue.Length \ nUnit))
        W(oldValue)
    End Sub

    Private Sub WriteDone(nStatus As Integer, nCurCmd As Integer, nCount As Long)
        W(&HFD)
        WU16(nStatus)
        WU16(nCurCmd)
        W(BitConverter.GetBytes(nCount))
    End Sub

    Private Sub WriteError(nNumber As Integer, sMessage As String)
        Dim sServer As String = "SQLSTANDIN"
        W(&HAA)
        WU16(4 + 1 + 1 + 2 + sMessage.Length * 2 + 1 + sServer.Length * 2 + 1 + 4)
        WI32(nNumber)
        W(1, CByte(If(nNumber = 50000, 16, If(nNumber = 2627, 14, 16))))
        WU16(sMessage.Length)
        W(Encoding.Unicode.GetBytes(sMessage))
        WBVarChar(sServer)
        W(0)
        WI32(1)
    End Sub

    ' ---- requests ----

    Private Sub Login(msg As Byte())
        ' Only the database name is read from the login record, and the user name and password are
        ' never checked. SQL Server authenticates them and refuses a failed login.
        Dim nOff As Integer = BitConverter.ToUInt16(msg, 68)
        Dim nLen As Integer = BitConverter.ToUInt16(msg, 70)
        Dim sDb As String = Encoding.Unicode.GetString(msg, nOff, nLen * 2)
        Try
            m_Db = New SqlEngine(sDb)
        Catch ex As Exception
            WriteError(4060, "Cannot open database """ & sDb & """ requested by the login. " & ex.Message)
            WriteDone(2, 0, 0) : Flush()
            Return
        End Try
        Dim sDbName As String = If(sDb = "", "master", sDb)
        WEnvChange(1, NameBytes(sDbName), NameBytes("master"), 2)
        WEnvChange(7, Collation, New Byte() {})
        ' The packet size is always reported as 4096, whatever the client asked for. SQL Server
        ' can grant the packet size the client requests.
        WEnvChange(4, NameBytes("4096"), NameBytes("4096"), 2)
        Dim sProg As String = "Microsoft SQL Server"
        W(&HAD)
        WU16(1 + 4 + 1 + sProg.Length * 2 + 4)
        W(1, &H74, 0, 0, 4)
        WBVarChar(sProg)
        W(&HF, 0, 7, &HD0)
        WriteDone(0, 0, 0)
        Flush()
    End Sub

    Private Shared Function NameBytes(s As String) As Byte()
        Return Encoding.Unicode.GetBytes(s)
    End Function

    Private Sub TransactionRequest(msg As Byte())
        Dim nPos As Integer = BitConverter.ToInt32(msg, 0)
        Dim nKind As Integer = BitConverter.ToUInt16(msg, nPos)
        Try
            Select Case nKind
                Case 5
                    m_Db.BeginTran()
                    ' Every transaction gets the same fixed descriptor, so successive transactions
                    ' cannot be told apart by it. SQL Server issues a distinct descriptor for each
                    ' transaction.
                    WEnvChange(8, TranId, New Byte() {})
                Case 7
                    m_Db.EndTran(True)
                    WEnvChange(9, New Byte() {}, TranId)
                Case 8
                    m_Db.EndTran(False)
                    WEnvChange(10, New Byte() {}, TranId)
            End Select
            WriteDone(0, 0, 0)
        Catch ex As Exception
            WriteError(If(TypeOf ex Is SqlError, DirectCast(ex, SqlError).Number, 50000), ex.Message)
            WriteDone(2, 0, 0)
        End Try
        Flush()
    End Sub

    Private Sub Batch(msg As Byte())
        Dim nPos As Integer = BitConverter.ToInt32(msg, 0)
        Dim sSql As String = Encoding.Unicode.GetString(msg, nPos, msg.Length - nPos)
        ExecuteAndReply(sSql, Nothing)
    End Sub

    Private Sub Rpc(msg As Byte())
        Dim r As New BinaryReader(New MemoryStream(msg))
        r.BaseStream.Position = BitConverter.ToInt32(msg, 0)
        Dim nNameLen As Integer = r.ReadUInt16()
        ' The procedure name or id is skipped, and every call runs as sp_executesql would. The
        ' first parameter is the statement, the second (the declarations) is dropped and the rest
        ' bind by name. SQL Server runs the procedure actually named.
        If nNameLen = &HFFFF Then r.ReadUInt16() Else r.ReadBytes(nNameLen * 2)
        r.ReadUInt16()
        Dim sSql As String = Nothing
        Dim params As New List(Of SqliteParameter)
        Dim nIndex As Integer = 0
        While r.BaseStream.Position < r.BaseStream.Length
            Dim sName As String = Encoding.Unicode.GetString(r.ReadBytes(r.ReadByte() * 2))
            r.ReadByte()
            Dim v As Object = ReadTypedValue(r)
            If nIndex = 0 Then
                sSql = CStr(v)
            ElseIf nIndex > 1 Then
                params.Add(New SqliteParameter(sName, If(v, DBNull.Value)))
            End If
            nIndex += 1
        End While
        ExecuteAndReply(sSql, params)
    End Sub

    Private Shared Function ReadTypedValue(r As BinaryReader) As Object
        Dim nType As Byte = r.ReadByte()
        Select Case nType
            Case &HE7, &HEF, &HA7, &HAF, &HA5, &HAD
                Dim nMax As Integer = r.ReadUInt16()
                If nType <> &HA5 AndAlso nType <> &HAD Then r.ReadBytes(5)
                Dim bytes As Byte()
                If nMax = &HFFFF Then
                    bytes = ReadPlp(r)
                Else
                    Dim n As Integer = r.ReadUInt16()
                    bytes = If(n = &HFFFF, Nothing, r.ReadBytes(n))
                End If
                If bytes Is Nothing Then Return Nothing
                If nType = &HA5 OrElse nType = &HAD Then Return bytes
                Return If(nType = &HE7 OrElse nType = &HEF, Encoding.Unicode.GetString(bytes), Encoding.Latin1.GetString(bytes))
            Case &H63, &H23
                r.ReadInt32() : r.ReadBytes(5)
                Dim n As Integer = r.ReadInt32()
                If n < 0 Then Return Nothing
                Dim bytes As Byte() = r.ReadBytes(n)
                Return If(nType = &H63, Encoding.Unicode.GetString(bytes), Encoding.Latin1.GetString(bytes))
            Case &H26, &H68, &H6D, &H6F
                r.ReadByte()
                Dim n As Integer = r.ReadByte()
                If n = 0 Then Return Nothing
                Dim b As Byte() = r.ReadBytes(n)
                Select Case nType
                    Case &H26 : Return If(n = 1, CLng(b(0)), If(n = 2, CLng(BitConverter.ToInt16(b, 0)), If(n = 4, CLng(BitConverter.ToInt32(b, 0)), BitConverter.ToInt64(b, 0))))
                    Case &H68 : Return CLng(b(0))
                    Case &H6D : Return If(n = 4, CDbl(BitConverter.ToSingle(b, 0)), BitConverter.ToDouble(b, 0))
                    Case Else
                        Dim d As Date = New Date(1900, 1, 1).AddDays(BitConverter.ToInt32(b, 0))
                        Return d.AddMilliseconds(Math.Round(BitConverter.ToUInt32(b, 4) * 10 / 3.0)).ToString(SqlEngine.DateFormat, Globalization.CultureInfo.InvariantCulture)
                End Select
            Case &H6A, &H6C
                r.ReadByte() : r.ReadByte()
                Dim nScale As Integer = r.ReadByte()
                Dim n As Integer = r.ReadByte()
                If n = 0 Then Return Nothing
                Dim nSign As Byte = r.ReadByte()
                Dim v As New BigInteger(r.ReadBytes(n - 1).Concat(New Byte() {0}).ToArray())
                Dim dec As Decimal = CDec(v) / CDec(Math.Pow(10, nScale))
                Return CDbl(If(nSign = 1, dec, -dec))
            Case &H24
                r.ReadByte()
                Dim n As Integer = r.ReadByte()
                Return If(n = 0, Nothing, New Guid(r.ReadBytes(n)).ToString())
            Case Else
                Throw New InvalidDataException("Parameter type 0x" & nType.ToString("X2") & " is not served.")
        End Select
    End Function

    Private Shared Function ReadPlp(r As BinaryReader) As Byte()
        Dim nTotal As ULong = r.ReadUInt64()
        If nTotal = ULong.MaxValue Then Return Nothing
        Dim ms As New MemoryStream()
        Do
            Dim n As Integer = r.ReadInt32()
            If n = 0 Then Exit Do
            ms.Write(r.ReadBytes(n), 0, n)
        Loop
        Return ms.ToArray()
    End Function

    ' ---- results ----

    Private Sub ExecuteAndReply(sSql As String, params As List(Of SqliteParameter))
        Dim results As List(Of StatementResult)
        Try
            results = m_Db.Execute(sSql, params)
        Catch ex As Exception
            Dim nNumber As Integer = If(TypeOf ex Is SqlError, DirectCast(ex, SqlError).Number, 50000)
            If nNumber = 50000 AndAlso Not TypeOf ex Is SqlError Then Console.Error.WriteLine(sSql & vbCrLf & ex.ToString())
            WriteError(nNumber, ex.Message)
            WriteDone(2, 0, 0)
            Flush()
            Return
        End Try
        If results.Count = 0 Then results.Add(New StatementResult With {.CurCmd = 0})
        For k As Integer = 0 To results.Count - 1
            Dim res As StatementResult = results(k)
            Dim nMore As Integer = If(k < results.Count - 1, 1, 0)
            Select Case res.CurCmd
                Case &HD4 : WEnvChange(8, TranId, New Byte() {})
                Case &HD5 : If m_Db.TranCount = 0 Then WEnvChange(9, New Byte() {}, TranId)
                Case &HD2 : WEnvChange(10, New Byte() {}, TranId)
            End Select
            If res.Columns IsNot Nothing Then WriteRows(res)
            WriteDone(nMore Or If(res.CurCmd >= &HC1 AndAlso res.CurCmd <= &HC5, &H10, 0), res.CurCmd, res.RowCount)
        Next
        Flush()
    End Sub

    Private Sub WriteRows(res As StatementResult)
        W(&H81)
        WU16(res.Columns.Count)
        Dim bPlp(res.Columns.Count - 1) As Boolean
        For i As Integer = 0 To res.Columns.Count - 1
            Dim col As ColumnInfo = res.Columns(i)
            WI32(0)
            WU16(1)
            Select Case col.Kind
                Case ColKind.Int : W(&H26, CByte(col.Size))
                Case ColKind.Bit : W(&H68, 1)
                Case ColKind.Float : W(&H6D, 8)
                Case ColKind.DateTime : W(&H6F, 8)
                Case ColKind.Decimal : W(&H6A, CByte(DecimalLength(col.Precision)), CByte(col.Precision), CByte(col.Scale))
                Case Else
                    For Each row As Object() In res.Rows
                        If TypeOf row(i) Is String AndAlso CStr(row(i)).Length > 4000 Then bPlp(i) = True
                    Next
                    ' Any column not of the five kinds above is described as nvarchar. It is 4000
                    ' characters, or max if any value in this result is longer, rather than the
                    ' declared column type SQL Server would report.
                    W(&HE7) : WU16(If(bPlp(i), &HFFFF, 8000)) : W(Collation)
            End Select
            WBVarChar(col.Name)
        Next
        For Each row As Object() In res.Rows
            W(&HD1)
            For i As Integer = 0 To res.Columns.Count - 1
                WriteValue(res.Columns(i), row(i), bPlp(i))
            Next
        Next
    End Sub

    Private Shared Function DecimalLength(nPrecision As Integer) As Integer
        Return If(nPrecision <= 9, 5, If(nPrecision <= 19, 9, If(nPrecision <= 28, 13, 17)))
    End Function

    Private Sub WriteValue(col As ColumnInfo, v As Object, bPlp As Boolean)
        Dim inv As Globalization.CultureInfo = Globalization.CultureInfo.InvariantCulture
        Dim bNull As Boolean = v Is Nothing OrElse TypeOf v Is DBNull
        ' Text in a numeric column that does not parse as a number is sent as NULL. SQL Server's
        ' typed columns cannot hold such text, so it would never reach the client.
        If Not bNull AndAlso TypeOf v Is String AndAlso col.Kind <> ColKind.NVarChar AndAlso col.Kind <> ColKind.DateTime Then
            Dim d As Double
            If Double.TryParse(CStr(v), Globalization.NumberStyles.Float, inv, d) Then v = d Else bNull = True
        End If
        Select Case col.Kind
            Case ColKind.Int, ColKind.Bit
                If bNull Then W(0) : Return
                Dim n As Long = CLng(Math.Round(Convert.ToDouble(v, inv)))
                W(CByte(col.Size))
                W(BitConverter.GetBytes(n).Take(col.Size).ToArray())
            Case ColKind.Float
                If bNull Then W(0) : Return
                W(8) : W(BitConverter.GetBytes(Convert.ToDouble(v, inv)))
            Case ColKind.DateTime
                Dim d As Date = If(bNull, Date.MinValue, If(TypeOf v Is String, SqlEngine.ToDate(v), Date.MinValue))
                If d = Date.MinValue Then W(0) : Return
                Dim nDays As Integer = CInt((d.Date - New Date(1900, 1, 1)).TotalDays)
                Dim nTicks As UInteger = CUInt(Math.Round(d.TimeOfDay.TotalMilliseconds * 3 / 10))
                W(8) : WI32(nDays) : W(BitConverter.GetBytes(nTicks))
            Case ColKind.Decimal
                If bNull Then W(0) : Return
                Dim dec As Decimal = Math.Round(Convert.ToDecimal(v, inv), col.Scale, MidpointRounding.AwayFromZero)
                Dim unscaled As BigInteger = New BigInteger(Math.Abs(dec) * CDec(Math.Pow(10, col.Scale)))
                Dim nLen As Integer = DecimalLength(col.Precision)
                Dim bytes As Byte() = unscaled.ToByteArray()
                Dim buf(nLen - 2) As Byte
                Array.Copy(bytes, buf, Math.Min(bytes.Length, buf.Length))
                W(CByte(nLen), If(dec < 0, CByte(0), CByte(1)))
                W(buf)
            Case Else
                If bNull Then
                    If bPlp Then W(BitConverter.GetBytes(ULong.MaxValue)) Else WU16(&HFFFF)
                    Return
                End If
                Dim s As String = If(TypeOf v Is Byte(), Encoding.UTF8.GetString(DirectCast(v, Byte())), Convert.ToString(v, inv))
                If TypeOf v Is Double Then s = CDbl(v).ToString("0.############", inv)
                Dim b As Byte() = Encoding.Unicode.GetBytes(s)
                If bPlp Then
                    W(BitConverter.GetBytes(CULng(b.Length)))
                    If b.Length > 0 Then WI32(b.Length) : W(b)
                    WI32(0)
                Else
                    WU16(b.Length) : W(b)
                End If
        End Select
    End Sub

End Class
