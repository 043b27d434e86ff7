Imports System.Data.SqlClient

''' <summary>
''' Runs one SQL statement on an open connection and returns the number of rows it touched.
''' It never throws: a failure sets Falhou and Mensagem, which every call resets.
''' </summary>
Public Class ComandoSQL
    Private m_Conn As SqlConnection
    Private m_TimeOut As Integer

    Public Property Falhou As Boolean
    Public Property Mensagem As String = ""

    Public Sub New(ByVal Conn As SqlConnection, ByVal TimeOut As Integer)
        m_Conn = Conn
        m_TimeOut = TimeOut
    End Sub

    Public Function Execute(ByVal SQL As String) As Integer
        Falhou = False
        Mensagem = ""
        Try
            Using cmd As SqlCommand = m_Conn.CreateCommand()
                cmd.CommandText = SQL
                cmd.CommandTimeout = m_TimeOut
                Return cmd.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            Falhou = True
            Mensagem = ex.Message
            Return 0
        End Try
    End Function
End Class
