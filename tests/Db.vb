Imports System.Data.SqlClient
Imports System.IO
Imports System.Text.RegularExpressions

''' <summary>
''' Databases for the tests on the SQL Server stand-in that tests/run.sh starts: each test gets a
''' new database with the parts' schema scripts loaded.
''' </summary>
Public Module Db

    ''' <summary>
    ''' Names a new database T plus the first 12 hex digits of a GUID, so each call gets its own,
    ''' then runs the scripts in the order given, each read from the test binaries' directory, and
    ''' returns the connection string for the other helpers.
    ''' </summary>
    Public Function NovaBase(ParamArray scripts() As String) As String
        Dim sLigacao As String = "Server=127.0.0.1;Database=T" & Guid.NewGuid().ToString("N").Substring(0, 12) & ";User ID=sa;Password=sa"
        For Each sScript As String In scripts
            Dim sText As String = File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, sScript))
            ' GO is a client-side batch separator, not T-SQL, so the text is split at lines
            ' holding only GO; Multiline lets ^ and $ match at each line, and the empty piece
            ' after a trailing GO is skipped.
            For Each sBatch As String In Regex.Split(sText, "^\s*GO\s*$", RegexOptions.Multiline)
                If sBatch.Trim().Length > 0 Then Executar(sLigacao, sBatch)
            Next
        Next
        Return sLigacao
    End Function

    Public Function Executar(ByVal sLigacao As String, ByVal sSql As String, ParamArray valores() As Object) As Integer
        Using oConn As New SqlConnection(sLigacao)
            oConn.Open()
            Using cmd As SqlCommand = oConn.CreateCommand()
                cmd.CommandText = sSql
                For i As Integer = 0 To valores.Length - 1
                    cmd.Parameters.AddWithValue("@p" & i, valores(i))
                Next
                Return cmd.ExecuteNonQuery()
            End Using
        End Using
    End Function

    Public Function Valor(ByVal sLigacao As String, ByVal sSql As String) As Object
        Using oConn As New SqlConnection(sLigacao)
            oConn.Open()
            Using cmd As SqlCommand = oConn.CreateCommand()
                cmd.CommandText = sSql
                Return cmd.ExecuteScalar()
            End Using
        End Using
    End Function

    Public Function Abrir(ByVal sLigacao As String) As SqlConnection
        Dim oConn As New SqlConnection(sLigacao)
        oConn.Open()
        Return oConn
    End Function

End Module
