''' <summary>
''' Splits a free-text note into name, address, city and postal code, one per line, and strips the
''' city name and spaces from the postal-code line.
''' </summary>
Public Class GetNotas
    Private m_Notas As String
    Private m_Nome As String
    Private m_Morada As String
    Private m_City As String
    Private m_CPostal As String

    Public ReadOnly Property Nome() As String
        Get
            Return m_Nome
        End Get
    End Property

    Public ReadOnly Property Morada() As String
        Get
            Return m_Morada
        End Get
    End Property

    Public ReadOnly Property City() As String
        Get
            Return m_City
        End Get
    End Property

    Public ReadOnly Property CPostal() As String
        Get
            Return m_CPostal
        End Get
    End Property

    Public Function Processa(ByVal sNotas As String) As Boolean
        ' CRLF is collapsed before lone LF is replaced; the other order would turn each CRLF into
        ' two CRs and an empty line between fields.
        m_Notas = sNotas.Replace(vbCrLf, vbCr)
        m_Morada = ""
        m_Nome = ""
        m_City = ""
        m_CPostal = ""
        m_Notas = m_Notas.Replace(vbLf, vbCr)

        Dim aLinha() As String

        aLinha = m_Notas.Split(CChar(vbCr))

        ' Fewer than four lines throws on the missing index; the handler swallows it, keeping
        ' fields already read, leaving the rest empty, and still returning True.
        Try
            m_Nome = aLinha(0)
            m_Morada = aLinha(1)
            m_City = aLinha(2)
            m_CPostal = aLinha(3)
            ' For example, city "Lisboa" and line "1000-001 Lisboa" give "1000-001".
            If m_City.Length > 0 Then m_CPostal = m_CPostal.Replace(m_City, "")
            m_CPostal = m_CPostal.Replace(" ", "")
        Catch expt As Exception
        End Try

        Return True
    End Function
End Class
