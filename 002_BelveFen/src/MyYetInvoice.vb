' Saves and loads an Invoice as XML through XmlSerializer. Dados holds the object that WriteXML
' writes and that a successful ReadXML replaces; both methods return False on failure and put a
' reason, prefixed by its kind, in Mensagem, which is not cleared on success.
Imports System.IO
Imports System.Xml.Serialization


Public Class MyYetInvoice
    Private m_dados As New Invoice
    Private m_Mensagem As String
    Private m_Ficheiro As String

    Public Property Dados() As Invoice
        Get
            Return m_dados
        End Get
        Set(ByVal value As Invoice)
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

    Public Function ReadXML(ByVal FullNameXml As String) As Boolean
        Dim bRet As Boolean = True

        Dim Serializer As New XmlSerializer(GetType(Invoice))

        Dim Reader As TextReader = Nothing

        Try
            Reader = New StreamReader(FullNameXml)
            ' On any failure m_dados is not assigned, so Dados keeps its previous Invoice.
            ' Deserialize reports malformed XML as InvalidOperationException, so such input ends
            ' in the general branch.
            m_dados = DirectCast(Serializer.Deserialize(Reader), Invoice)
            Reader.Close()
        Catch ioEx As IO.IOException
            ' A missing file raises FileNotFoundException, which is an IOException and lands here.
            m_Mensagem = "Erro IO:" & ioEx.Message
            bRet = False
        Catch xmlEx As Xml.XmlException
            m_Mensagem = "Erro XML:" & xmlEx.Message
            bRet = False
        Catch Expt As Exception
            m_Mensagem = "Erro Geral:" & Expt.Message
            bRet = False
        Finally
            If Reader IsNot Nothing Then Reader.Close()
        End Try
        Return bRet
    End Function

    Public Function WriteXML(ByVal FullNameXml As String) As Boolean
        Dim bRet As Boolean = True

        Dim Serializer As New XmlSerializer(GetType(Invoice))
        Dim rcwrite As IO.StreamWriter = Nothing
        Dim oEnc As System.Text.Encoding

        ' Code page 28591 is ISO-8859-1, so characters outside Latin-1 cannot be written as
        ' themselves and are replaced.
        oEnc = System.Text.Encoding.GetEncoding(28591)

        Try
            ' False overwrites an existing file rather than appending.
            rcwrite = New IO.StreamWriter(FullNameXml, False, oEnc)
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
