' Stand-in for Microsoft SQL Server: translates the T-SQL that SQLite doesn't take, runs each
' statement on the session's SQLite connection and describes its results in SQL Server's types.
Imports System.Data
Imports System.Globalization
Imports System.IO
Imports System.Text
Imports System.Text.RegularExpressions
Imports Microsoft.Data.Sqlite

Public Enum ColKind
    Int
    Bit
    Float
    [Decimal]
    DateTime
    NVarChar
End Enum

Public Class ColumnInfo
    Public Name As String
    Public Kind As ColKind
    Public Size As Integer = 4
    Public Precision As Integer = 18
    Public Scale As Integer
End Class

Public Class StatementResult
    Public Columns As List(Of ColumnInfo)
    Public Rows As New List(Of Object())
    Public RowCount As Long
    Public CurCmd As UShort
End Class

Public Class SqlError
    Inherits Exception
    Public Number As Integer
    Public Sub New(nNumber As Integer, sMessage As String)
        MyBase.New(sMessage)
        Number = nNumber
    End Sub
End Class

Public Class SqlEngine
    Public Shared DataFolder As String = "data"
    Public Const DateFormat As String = "yyyy-MM-dd HH:mm:ss.fff"
    Private Shared ReadOnly Inv As CultureInfo = CultureInfo.InvariantCulture

    Private m_Conn As SqliteConnection
    Public TranCount As Integer

    Public Sub New(sDatabase As String)
        If String.IsNullOrEmpty(sDatabase) Then sDatabase = "master"
        m_Conn = New SqliteConnection("Data Source=" & Path.Combine(DataFolder, sDatabase.ToLowerInvariant() & ".db"))
        m_Conn.Open()
        Using cmd As SqliteCommand = m_Conn.CreateCommand()
            cmd.CommandText = "PRAGMA journal_mode=WAL; PRAGMA busy_timeout=15000;"
            cmd.ExecuteNonQuery()
        End Using
        m_Conn.CreateFunction("LEN", Function(v As Object) If(v Is Nothing OrElse TypeOf v Is DBNull, Nothing, CObj(CStr(v).TrimEnd(" "c).Length)))
        m_Conn.CreateFunction("GETDATE", Function() Date.Now.ToString(DateFormat, Inv))
        ' Only the EDITION property gives a value here, and it is fixed; every other property name
        ' gives null, where SQL Server answers many properties.
        m_Conn.CreateFunction("SERVERPROPERTY", Function(p As String) If(p.ToUpperInvariant() = "EDITION", "Express Edition (64-bit)", Nothing))
        m_Conn.CreateFunction("CV_CONVERT", Function(t As String, v As Object, style As Object) Convert(t, v, style), True)
        m_Conn.CreateCollation("NOCASE", Function(a, b) String.Compare(a, b, StringComparison.OrdinalIgnoreCase))
    End Sub

    Public Sub Close()
        m_Conn.Close()
    End Sub

    ''' <summary>Runs a script file: batches separated by GO lines.</summary>
    Public Shared Sub RunScript(sDatabase As String, sScript As String)
        Dim db As New SqlEngine(sDatabase)
        Try
            For Each sBatch As String In Regex.Split(sScript, "^\s*GO\s*$", RegexOptions.Multiline Or RegexOptions.IgnoreCase)
                db.Execute(sBatch, Nothing)
            Next
        Finally
            db.Close()
        End Try
    End Sub

    Public Sub BeginTran()
        If TranCount = 0 Then Run("BEGIN IMMEDIATE")
        TranCount += 1
    End Sub

    Public Sub EndTran(bCommit As Boolean)
        ' A ROLLBACK with no open transaction also raises 3902 with the COMMIT message here, where
        ' SQL Server raises 3903 for that case.
        If TranCount = 0 Then Throw New SqlError(3902, "The COMMIT TRANSACTION request has no corresponding BEGIN TRANSACTION.")
        If bCommit AndAlso TranCount > 1 Then
            TranCount -= 1
            Return
        End If
        TranCount = 0
        Run(If(bCommit, "COMMIT", "ROLLBACK"))
    End Sub

    Private Sub Run(sSql As String)
        Using cmd As SqliteCommand = m_Conn.CreateCommand()
            cmd.CommandText = sSql
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    ''' <summary>Runs a batch statement by statement; transaction statements come back as Nothing with their CurCmd set.</summary>
    Public Function Execute(sBatch As String, params As List(Of SqliteParameter)) As List(Of StatementResult)
        Dim results As New List(Of StatementResult)
        For Each sStmt As String In SplitStatements(sBatch)
            Dim sUpper As String = Regex.Replace(sStmt.Trim().ToUpperInvariant(), "\s+", " ")
            ' SET and USE statements are dropped without effect, so session options never change
            ' and the session stays on the database it opened with; SQL Server applies both.
            If sUpper = "" OrElse sUpper.StartsWith("SET ") OrElse sUpper.StartsWith("USE ") OrElse sUpper = "GO" Then Continue For
            If Regex.IsMatch(sUpper, "^BEGIN TRAN(SACTION)?\b") Then
                BeginTran()
                results.Add(New StatementResult With {.CurCmd = &HD4})
            ElseIf Regex.IsMatch(sUpper, "^(COMMIT|ROLLBACK)( TRAN(SACTION)?| WORK)?\b") Then
                EndTran(sUpper.StartsWith("COMMIT"))
                results.Add(New StatementResult With {.CurCmd = If(sUpper.StartsWith("COMMIT"), &HD5US, &HD2US)})
            Else
                results.Add(RunStatement(sStmt, sUpper, params))
            End If
        Next
        Return results
    End Function

    Private Function RunStatement(sStmt As String, sUpper As String, params As List(Of SqliteParameter)) As StatementResult
        Dim res As New StatementResult
        Dim sFirst As String = sUpper.Split(" "c)(0)
        res.CurCmd = If(sFirst = "SELECT", &HC1US, If(sFirst = "INSERT", &HC3US, If(sFirst = "DELETE", &HC4US, If(sFirst = "UPDATE", &HC5US, &HC6US))))
        Using cmd As SqliteCommand = m_Conn.CreateCommand()
            cmd.CommandText = Translate(sStmt, sUpper)
            If params IsNot Nothing Then
                For Each p As SqliteParameter In params
                    If cmd.CommandText.IndexOf(p.ParameterName, StringComparison.OrdinalIgnoreCase) >= 0 Then
                        cmd.Parameters.Add(New SqliteParameter(p.ParameterName, p.Value))
                    End If
                Next
            End If
            Try
                Using rd As SqliteDataReader = cmd.ExecuteReader()
                    If rd.FieldCount > 0 Then
                        res.Columns = New List(Of ColumnInfo)
                        Dim schema As DataTable = rd.GetSchemaTable()
                        While rd.Read()
                            Dim row(rd.FieldCount - 1) As Object
                            rd.GetValues(row)
                            res.Rows.Add(row)
                        End While
                        For i As Integer = 0 To rd.FieldCount - 1
                            res.Columns.Add(Describe(rd.GetName(i), schema.Rows(i), res.Rows, i))
                        Next
                        res.RowCount = res.Rows.Count
                        res.CurCmd = &HC1
                    Else
                        res.RowCount = Math.Max(rd.RecordsAffected, 0)
                    End If
                End Using
            Catch ex As SqliteException
                Throw MapError(ex, sFirst)
            End Try
        End Using
        Return res
    End Function

    Private Shared Function MapError(ex As SqliteException, sFirst As String) As SqlError
        Dim m As Match
        Dim s As String = ex.Message
        m = Regex.Match(s, "no such table: (?:\w+\.)?(\w+)")
        If m.Success Then
            If sFirst = "DROP" Then Return New SqlError(3701, "Cannot drop the table '" & m.Groups(1).Value & "', because it does not exist or you do not have permission.")
            Return New SqlError(208, "Invalid object name '" & m.Groups(1).Value & "'.")
        End If
        m = Regex.Match(s, "no such column: (\S+)")
        If m.Success Then Return New SqlError(207, "Invalid column name '" & m.Groups(1).Value & "'.")
        ' Every UNIQUE failure, including one from a unique index, comes back as 2627 with a
        ' primary-key message; SQL Server reports unique-index violations as 2601.
        If s.Contains("UNIQUE constraint failed") Then Return New SqlError(2627, "Violation of PRIMARY KEY constraint. Cannot insert duplicate key. " & s)
        If s.Contains("NOT NULL constraint failed") Then Return New SqlError(515, "Cannot insert the value NULL into column. " & s)
        m = Regex.Match(s, "table (\w+) already exists")
        If m.Success Then Return New SqlError(2714, "There is already an object named '" & m.Groups(1).Value & "' in the database.")
        If s.Contains("syntax error") Then Return New SqlError(102, "Incorrect syntax. " & s)
        If ex.SqliteErrorCode = 5 OrElse ex.SqliteErrorCode = 6 Then Return New SqlError(1222, "Lock request time out period exceeded.")
        Return New SqlError(50000, s)
    End Function

    ' ---- result types ----

    ''' <summary>The column's declared type, read afresh so that a table dropped and created again by any session is seen.</summary>
    Private Function DeclaredType(sTable As String, sColumn As String) As String
        If String.IsNullOrEmpty(sTable) OrElse String.IsNullOrEmpty(sColumn) Then Return Nothing
        Using cmd As SqliteCommand = m_Conn.CreateCommand()
            cmd.CommandText = "SELECT type FROM pragma_table_info(@t) WHERE name = @c COLLATE NOCASE"
            cmd.Parameters.AddWithValue("@t", sTable)
            cmd.Parameters.AddWithValue("@c", sColumn)
            Return TryCast(cmd.ExecuteScalar(), String)
        End Using
    End Function

    Private Function Describe(sName As String, schemaRow As DataRow, rows As List(Of Object()), i As Integer) As ColumnInfo
        Dim col As New ColumnInfo With {.Name = sName}
        Dim sType As String = DeclaredType(CStr(If(TypeOf schemaRow("BaseTableName") Is DBNull, "", schemaRow("BaseTableName"))),
                                           CStr(If(TypeOf schemaRow("BaseColumnName") Is DBNull, "", schemaRow("BaseColumnName"))))
        If Not String.IsNullOrEmpty(sType) Then
            sType = sType.ToUpperInvariant()
            Dim m As Match = Regex.Match(sType, "\(\s*(\d+)\s*(?:,\s*(\d+))?\s*\)")
            If sType.StartsWith("BIGINT") Then
                col.Kind = ColKind.Int : col.Size = 8
            ElseIf sType.StartsWith("SMALLINT") Then
                col.Kind = ColKind.Int : col.Size = 2
            ElseIf sType.StartsWith("TINYINT") Then
                col.Kind = ColKind.Int : col.Size = 1
            ElseIf sType.StartsWith("INT") Then
                col.Kind = ColKind.Int
            ElseIf sType.StartsWith("BIT") Then
                col.Kind = ColKind.Bit : col.Size = 1
            ElseIf sType.StartsWith("DECIMAL") OrElse sType.StartsWith("NUMERIC") Then
                col.Kind = ColKind.Decimal
                If m.Success Then col.Precision = CInt(m.Groups(1).Value) : col.Scale = If(m.Groups(2).Success, CInt(m.Groups(2).Value), 0)
            ElseIf sType.Contains("MONEY") Then
                col.Kind = ColKind.Decimal : col.Precision = 19 : col.Scale = 4
            ElseIf sType.StartsWith("FLOAT") OrElse sType.StartsWith("REAL") OrElse sType.StartsWith("DOUBLE") Then
                col.Kind = ColKind.Float : col.Size = 8
            ElseIf sType.Contains("DATE") Then
                col.Kind = ColKind.DateTime : col.Size = 8
            Else
                col.Kind = ColKind.NVarChar
            End If
        Else
            ' An expression: its values tell its type, as SQL Server would have declared it.
            Dim bInt, bReal, bText, bDate As Boolean
            Dim bBig As Boolean
            For Each row As Object() In rows
                Dim v As Object = row(i)
                If TypeOf v Is Long Then
                    bInt = True
                    If CLng(v) > Integer.MaxValue OrElse CLng(v) < Integer.MinValue Then bBig = True
                ElseIf TypeOf v Is Double Then
                    bReal = True
                ElseIf TypeOf v Is String Then
                    If Regex.IsMatch(CStr(v), "^\d{4}-\d\d-\d\d \d\d:\d\d:\d\d\.\d{3}$") Then bDate = True Else bText = True
                End If
            Next
            If bText OrElse (bDate AndAlso (bInt OrElse bReal)) Then
                col.Kind = ColKind.NVarChar
            ElseIf bDate Then
                col.Kind = ColKind.DateTime : col.Size = 8
            ElseIf bReal Then
                col.Kind = ColKind.Float : col.Size = 8
            Else
                col.Kind = ColKind.Int : col.Size = If(bBig, 8, 4)
            End If
        End If
        Return col
    End Function

    ' ---- T-SQL translation ----

    ''' <summary>Splits a batch at the semicolons that stand outside quotes.</summary>
    Public Shared Function SplitStatements(sBatch As String) As List(Of String)
        Dim list As New List(Of String)
        Dim sb As New StringBuilder()
        Dim bQuote As Boolean
        For Each c As Char In sBatch
            If c = "'"c Then bQuote = Not bQuote
            If c = ";"c AndAlso Not bQuote Then
                list.Add(sb.ToString()) : sb.Clear()
            Else
                sb.Append(c)
            End If
        Next
        list.Add(sb.ToString())
        Return list
    End Function

    Public Shared Function Translate(sStmt As String, sUpper As String) As String
        Dim s As String = RewriteFunctionCall(sStmt, "CONVERT", Function(args) "CV_CONVERT('" & args(0).Trim().Replace("'", "") & "', " & args(1) & ", " & If(args.Count > 2, args(2), "0") & ")")
        s = RewriteFunctionCall(s, "CAST", Function(args)
                                               Dim m As Match = Regex.Match(args(0), "^(.*)\s+AS\s+(DATE\w*)\s*$", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
                                               If m.Success Then Return "CV_CONVERT('" & m.Groups(2).Value & "', " & m.Groups(1).Value & ", 0)"
                                               Return "CAST(" & String.Join(",", args) & ")"
                                           End Function)
        Dim sb As New StringBuilder()
        ' Outside string literals only.
        Dim parts As String() = Regex.Split(s, "((?:N)?'(?:[^']|'')*')")
        For k As Integer = 0 To parts.Length - 1
            Dim p As String = parts(k)
            If k Mod 2 = 1 Then
                sb.Append(If(p.StartsWith("N"), p.Substring(1), p))
                Continue For
            End If
            p = Regex.Replace(p, "\bISNULL\s*\(", "IFNULL(", RegexOptions.IgnoreCase)
            p = Regex.Replace(p, "\[?dbo\]?\.", "", RegexOptions.IgnoreCase)
            p = Regex.Replace(p, "\b(NON)?CLUSTERED\b", "", RegexOptions.IgnoreCase)
            p = Regex.Replace(p, "\bINT(EGER)?\s+IDENTITY\s*\(\s*\d+\s*,\s*\d+\s*\)(\s+NOT\s+NULL)?(\s+PRIMARY\s+KEY)?", "INTEGER PRIMARY KEY AUTOINCREMENT", RegexOptions.IgnoreCase)
            If sUpper.StartsWith("CREATE TABLE") OrElse sUpper.StartsWith("ALTER TABLE") Then
                p = Regex.Replace(p, "\b(N?VARCHAR|N?CHAR)\s*\(\s*(\d+|MAX)\s*\)", "$0 COLLATE NOCASE", RegexOptions.IgnoreCase)
            End If
            sb.Append(p)
        Next
        s = sb.ToString()
        ' Only a plain numeric TOP straight after SELECT or SELECT DISTINCT becomes LIMIT. TOP
        ' (n), TOP n PERCENT and TOP inside a subquery pass through unchanged, though SQL Server
        ' accepts them.
        Dim top As Match = Regex.Match(s, "^\s*SELECT\s+(DISTINCT\s+)?TOP\s+(\d+)\s+", RegexOptions.IgnoreCase)
        If top.Success Then
            s = "SELECT " & top.Groups(1).Value & s.Substring(top.Length) & " LIMIT " & top.Groups(2).Value
        End If
        Return s
    End Function

    ''' <summary>Replaces each call NAME(a, b, ...) outside quotes with what the rewriter makes of its arguments.</summary>
    Private Shared Function RewriteFunctionCall(s As String, sName As String, rewrite As Func(Of List(Of String), String)) As String
        Dim pos As Integer = 0
        Do
            Dim m As Match = Regex.Match(s.Substring(pos), "\b" & sName & "\s*\(", RegexOptions.IgnoreCase)
            If Not m.Success Then Return s
            Dim nStart As Integer = pos + m.Index
            If InQuote(s, nStart) Then
                pos = nStart + m.Length
                Continue Do
            End If
            Dim args As New List(Of String)
            Dim nDepth As Integer = 0, bQuote As Boolean = False
            Dim sb As New StringBuilder()
            Dim j As Integer = nStart + m.Length
            While j < s.Length
                Dim c As Char = s(j)
                If c = "'"c Then bQuote = Not bQuote
                If Not bQuote Then
                    If c = "("c Then nDepth += 1
                    If c = ")"c Then
                        If nDepth = 0 Then Exit While
                        nDepth -= 1
                    End If
                    If c = ","c AndAlso nDepth = 0 Then
                        args.Add(sb.ToString()) : sb.Clear() : j += 1
                        Continue While
                    End If
                End If
                sb.Append(c)
                j += 1
            End While
            args.Add(sb.ToString())
            Dim sNew As String = rewrite(args)
            s = s.Substring(0, nStart) & sNew & s.Substring(Math.Min(j + 1, s.Length))
            pos = nStart + If(sNew.StartsWith(sName, StringComparison.OrdinalIgnoreCase), sName.Length, sNew.Length)
        Loop
    End Function

    Private Shared Function InQuote(s As String, nPos As Integer) As Boolean
        Dim b As Boolean
        For k As Integer = 0 To nPos - 1
            If s(k) = "'"c Then b = Not b
        Next
        Return b
    End Function

    ''' <summary>CONVERT(type, value, style) and CAST(value AS DATETIME) as SQL Server gives them.</summary>
    Private Shared Function Convert(sType As String, v As Object, style As Object) As Object
        If v Is Nothing OrElse TypeOf v Is DBNull Then Return Nothing
        sType = sType.ToUpperInvariant()
        Dim nStyle As Integer = If(style Is Nothing OrElse TypeOf style Is DBNull, 0, CInt(style))
        If sType.StartsWith("DATE") OrElse sType.StartsWith("SMALLDATE") Then
            Dim d As Date = ToDate(v)
            ' A value that parses as no date gives null here, where SQL Server raises a conversion
            ' error.
            Return If(d = Date.MinValue, Nothing, CObj(d.ToString(DateFormat, Inv)))
        End If
        If sType.Contains("CHAR") Then
            Dim sText As String
            Dim d As Date = If(TypeOf v Is String, ToDate(v), Date.MinValue)
            If d <> Date.MinValue AndAlso nStyle > 0 Then
                Select Case nStyle
                    Case 102 : sText = d.ToString("yyyy.MM.dd", Inv)
                    Case 103 : sText = d.ToString("dd/MM/yyyy", Inv)
                    Case 112 : sText = d.ToString("yyyyMMdd", Inv)
                    Case 23 : sText = d.ToString("yyyy-MM-dd", Inv)
                    Case 108 : sText = d.ToString("HH:mm:ss", Inv)
                    ' Styles not listed, such as 101, fall back to yyyy-MM-dd HH:mm:ss here. SQL
                    ' Server has its own format for each style, for example mm/dd/yyyy for 101.
                    Case Else : sText = d.ToString("yyyy-MM-dd HH:mm:ss", Inv)
                End Select
            Else
                sText = System.Convert.ToString(v, Inv)
            End If
            ' A character type with no length is not cut here, where SQL Server's CAST and CONVERT
            ' use a default length of 30.
            Dim m As Match = Regex.Match(sType, "\((\d+)\)")
            If m.Success AndAlso sText.Length > CInt(m.Groups(1).Value) Then sText = sText.Substring(0, CInt(m.Groups(1).Value))
            Return sText
        End If
        ' Text such as '1.5' is truncated to 1 here, where SQL Server fails to convert it to int.
        ' A bit target also keeps any value here, where SQL Server turns nonzero into 1.
        If sType.Contains("INT") OrElse sType.StartsWith("BIT") Then Return CLng(Math.Truncate(System.Convert.ToDouble(v, Inv)))
        ' DECIMAL, NUMERIC and MONEY targets also end here as floating point, where SQL Server
        ' keeps an exact decimal.
        Return System.Convert.ToDouble(v, Inv)
    End Function

    Public Shared Function ToDate(v As Object) As Date
        Dim d As Date
        Dim s As String = System.Convert.ToString(v, Inv).Trim()
        If Date.TryParseExact(s, {"yyyy-MM-dd", "yyyy-MM-dd HH:mm:ss", "yyyy-MM-dd HH:mm:ss.fff", "yyyy-MM-ddTHH:mm:ss", "yyyyMMdd", "yyyy-MM-dd HH:mm", "dd/MM/yyyy", "dd-MM-yyyy"}, Inv, DateTimeStyles.None, d) Then Return d
        If Date.TryParse(s, Inv, DateTimeStyles.None, d) Then Return d
        Return Date.MinValue
    End Function

End Class
