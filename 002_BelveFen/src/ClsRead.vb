' Reads a small key=value text file of company details into read-only properties. A constructor
' fixes the folder and optional file code, ReadFile parses the file once, and the properties then
' expose whatever it set; before a successful ReadFile they hold Nothing or zero. ReadFile reports
' failure only through its Boolean result and the text left in Mensagem.
Imports System.IO
''' <summary>
''' Loads company details from BelveFen.txt, or from <Code>.txt when a code is given, in the
''' folder given to the constructor or else the application folder.
''' </summary>
Public Class ClsRead
    Private m_Empresa As String
    Private m_Morada As String
    Private m_Cidade As String
    Private m_CPostal As String
    Private m_NIF As String
    Private m_Pais As String
    Private m_Path As String
    Private m_CSCity As String
    Private m_CSNumero As String
    Private m_CSocial As Decimal
    ''' <summary>
    ''' Set only when ReadFile fails and never cleared, so after a later successful read it still
    ''' holds the earlier error text.
    ''' </summary>
    Private m_Mensagem As String
    Private m_Code As String
    Private m_AnoCTB As Integer

    Public Sub New(ByVal Path As String)
        m_Path = Path
    End Sub

    ''' <summary>
    ''' With a non-empty Code the file read is &lt;Code&gt;.txt; Nothing or an empty string falls
    ''' back to BelveFen.txt.
    ''' </summary>
    Public Sub New(ByVal Path As String, ByVal Code As String)
        m_Path = Path
        m_Code = Code
    End Sub

    Public Sub New()
        m_Path = My.Application.Info.DirectoryPath
    End Sub

    Public ReadOnly Property Mensagem() As String
        Get
            Return m_Mensagem
        End Get
    End Property

    Public ReadOnly Property Empresa() As String
        Get
            Return m_Empresa
        End Get
    End Property

    Public ReadOnly Property Morada() As String
        Get
            Return m_Morada
        End Get
    End Property

    Public ReadOnly Property CPostal() As String
        Get
            Return m_CPostal
        End Get
    End Property


    Public ReadOnly Property NIF() As String
        Get
            Return m_NIF
        End Get
    End Property

    Public ReadOnly Property Cidade() As String
        Get
            Return m_Cidade
        End Get
    End Property

    Public ReadOnly Property Pais() As String
        Get
            Return m_Pais
        End Get
    End Property

    Public ReadOnly Property CSCity() As String
        Get
            Return m_CSCity
        End Get
    End Property

    Public ReadOnly Property CSNumero() As String
        Get
            Return m_CSNumero
        End Get
    End Property

    Public ReadOnly Property CSocial() As Decimal
        Get
            Return m_CSocial
        End Get
    End Property

    ''' <summary>
    ''' The accounting year, code 09.
    ''' </summary>
    Public ReadOnly Property AnoCTB() As Integer
        Get
            Return m_AnoCTB
        End Get
    End Property

    Public Function ReadFile() As Boolean
        Dim Linha As String = ""
        Dim RetVal As Boolean = True

        Dim myFStream As FileStream = Nothing
        Dim myStreamR As StreamReader
        Dim decPonto As Decimal = 1.5D

        Try
            ' Opened read-only with read sharing, so other readers may hold the file open at the
            ' same time; a missing file or folder throws here and ends in the handler.
            myFStream = New FileStream(m_Path & "\" & If(String.IsNullOrEmpty(m_Code), "BelveFen", m_Code) & ".txt", FileMode.Open, FileAccess.Read, FileShare.Read)
            ' Encoding.Default is the machine's default encoding, so accented text must be saved
            ' in it to read back correctly.
            myStreamR = New StreamReader(myFStream, System.Text.Encoding.Default)
            myStreamR.BaseStream.Seek(0, SeekOrigin.Begin)

            Dim cCamp As String = ""
            Dim Valor As String = ""

            ' Each line is handled on its own; a key that appears twice keeps its last value.
            While myStreamR.Peek > -1
                Linha = myStreamR.ReadLine
                ' The length test guards the Substring call; lines without "=" at position 2, such
                ' as blanks, are skipped, and a line exactly "01=" passes with an empty value.
                If Linha.Length > 2 AndAlso Linha.Substring(2, 1) = "=" Then
                    cCamp = Linha.Substring(0, 2)
                    Valor = Linha.Substring(3)

                    ' Keys outside 01 to 09 are ignored without error.
                    Select Case cCamp
                        Case "01"   'Empresa (nome para ficheiro)
                            m_Empresa = Valor.Trim
                        Case "02"   'Morada
                            m_Morada = Valor.Trim
                        Case "03"   'Cidade
                            m_Cidade = Valor.Trim
                        Case "04"   'Codigo Postal
                            m_CPostal = Valor.Trim
                        Case "05"   'NIF
                            m_NIF = Valor.Trim
                        Case "06"
                            m_CSCity = Valor.Trim
                        Case "07"
                            m_CSNumero = Valor.Trim
                        Case "08"   'Capital social
                            ' Formatting 1.5 with "#.#" gives "1.5" or "1,5" by current culture,
                            ' so character 1 is that culture's decimal separator; the value is
                            ' rewritten to use it, e.g. "2500.75" becomes "2500,75" under a comma
                            ' culture, because CDec parses with the current culture.
                            If decPonto.ToString("#.#").Substring(1, 1) = "." Then
                                Valor = Valor.Replace(",", ".")
                            Else
                                Valor = Valor.Replace(".", ",")
                            End If
                            ' An empty or non-numeric value makes CDec throw; the handler below
                            ' returns False with the message.
                            m_CSocial = CDec(Valor.Trim)
                        Case "09"   'Ano da contabilidade
                            ' CInt also throws on a non-numeric year; fields set from earlier
                            ' lines keep their values after such a failure.
                            m_AnoCTB = CInt(Valor.Trim)
                    End Select
                End If
            End While

            myFStream.Close()
        Catch ex As Exception
            If myFStream IsNot Nothing Then myFStream.Close()
            m_Mensagem = "ERRO AO LER DADOS EMPRESA.txt >" & ex.Message
            RetVal = False
        End Try

        Return RetVal
    End Function
End Class
