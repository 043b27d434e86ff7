' Saves and loads an Order as XML through XmlSerializer, with Dados as the object passed between
' the two methods and the caller. Writing catches every exception and reports it through Mensagem
' and a False result, while reading lets exceptions through to the caller.
Imports System.Xml.Serialization
Imports System.IO

Public Class MyYetOrder
    Private m_dados As New Order
    Private m_Mensagem As String
    Private m_Ficheiro As String

    Public Property Dados() As Order
        Get
            Return m_dados
        End Get
        Set(ByVal value As Order)
            m_dados = value
        End Set
    End Property

    Public Property Mensagem() As String
        Get
            Return m_Mensagem
        End Get
        Set(ByVal value As String)
            m_Mensagem = value
        End Set
    End Property

    ''' <summary>
    ''' Nothing here is caught: open and parse errors reach the caller, after the file is closed;
    ''' any return is True, and Mensagem is never set by this method.
    ''' </summary>
    Public Function ReadXML(ByVal FullNameXml As String) As Boolean
        Dim bRet As Boolean = True

        Dim Serializer As New XmlSerializer(GetType(Order))

        Dim Reader As TextReader

        ' The reader is opened before the Try, so a missing or locked file throws here and the
        ' Finally does not run.
        Reader = New StreamReader(FullNameXml)
        Try
            ' On a failed parse m_dados keeps its previous Order.
            m_dados = DirectCast(Serializer.Deserialize(Reader), Order)
        Finally
            Reader.Close()
        End Try


        Return bRet
    End Function

    Public Function WriteXML(ByVal FullNameXml As String) As Boolean
        Dim bRet As Boolean = True

        Dim Serializer As New XmlSerializer(GetType(Order))
        Dim rcwrite As StreamWriter = Nothing

        Try
            ' This overload overwrites an existing file and writes UTF-8, unlike the Latin-1 used
            ' for invoices.
            rcwrite = New StreamWriter(FullNameXml)
            Serializer.Serialize(rcwrite, m_dados)
            rcwrite.Close()
        Catch ioEx As IO.IOException
            m_Mensagem = "Erro IO:" & ioEx.Message
            bRet = False
        Catch xmlEx As Xml.XmlException
            m_Mensagem = "Erro XML:" & xmlEx.Message
            bRet = False
        Catch Expt As Exception
            m_Mensagem = "Erro Geral:" & Expt.Message
            bRet = False
        Finally
            If rcwrite IsNot Nothing Then rcwrite.Close()
        End Try

        Return bRet
    End Function
End Class
