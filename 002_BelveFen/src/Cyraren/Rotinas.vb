' Shared helper routines that turn dates, times, numbers and text into quoted SQL literals and
' read them back, round tax and money amounts half-up, pad text to fixed widths, take apart and
' rewrite SQL Server connection strings, probe a connection or a table column, and unwrap
' passwords stored with a "[SS]" prefix. The routines share no state: each works only on its
' arguments, except Path, TestaLigacao and CampoExistetabela, which reach the application info or
' the database. The connection-string scanners keep positions in Short, and any exception while
' scanning is caught and turned into an empty or False result.
Imports System.Data
Imports System.Data.SqlClient
Imports BelveFen.Cyraren
Imports Microsoft.VisualBasic.DateAndTime

Namespace Cyraren
Public Module Rotinas
    'calcula o path da app
    Public Function Path() As String
        Return My.Application.Info.DirectoryPath
    End Function

    ''' <summary>
    ''' Quoted 24-hour time for SQL text, so twenty past three in the afternoon gives '15:20' with
    ''' the single quotes included; CVHoraTexto gives the same text without quotes.
    ''' </summary>
    Public Function CVHoraTextoSQL(ByVal dt As Date) As String
        Dim TEMPO As String

        TEMPO = "'" & dt.ToString("HH:mm") & "'"
        Return TEMPO
    End Function

    Public Function CVHoraTexto(ByVal dt As Date) As String
        Return dt.ToString("HH:mm")
    End Function

    ''' <summary>
    ''' Blank or whitespace-only input means today. Three layouts are told apart by length and by
    ''' where the dash sits. DateSerial rolls out-of-range parts forward, so a month of 13 becomes
    ''' January of the next year.
    ''' </summary>
    Public Function CVTextoData(ByVal sData As String) As Date
        If Len(Trim(sData)) = 0 Then
            sData = Today.ToString("yyyy-MM-dd")
        End If
        ' Longer than ten characters with no dash is read as compact yyyyMMdd from the start, and
        ' whatever follows, such as a time part, is ignored.
        If sData.Length > 10 And sData.IndexOf("-") < 0 Then
            Return DateSerial(Val(sData.Substring(0, 4)), Val(sData.Substring(4, 2)), Val(sData.Substring(6, 2)))
        ElseIf Mid(sData, 5, 1) = "-" Then
            Return DateSerial(Val(Left(sData, 4)), Val(Mid(sData, 6, 2)), Val(Right(sData, 2)))
        Else
            Return DateSerial(Val(Right(sData, 4)), Val(Mid(sData, 4, 2)), Val(Left(sData, 2)))
        End If
    End Function

    ''' <summary>
    ''' Switches between yyyy-MM-dd and dd-MM-yyyy using the same position-5 dash test as
    ''' CVTextoData, and always joins the parts with dashes.
    ''' </summary>
    Public Function InverteData(ByVal dt As String) As String
        If Mid(dt, 5, 1) = "-" Then
            Return Right(dt, 2) & "-" & Mid(dt, 6, 2) & "-" & Left(dt, 4)
        Else
            Return Right(dt, 4) & "-" & Mid(dt, 4, 2) & "-" & Left(dt, 2)
        End If
    End Function

    ''' <summary>
    ''' Quoted yyyy-MM-dd, the layout CVTextoData reads back through its dash-in-position-5 branch.
    ''' </summary>
    Public Function CVDataTextoSQL(ByVal dt As Date) As String
        Dim DATA As String
        DATA = "'" & dt.ToString("yyyy-MM-dd") & "'"
        Return DATA
    End Function

    ''' <summary>
    ''' Accepts either ',' or '.' as the decimal mark. Formatting 1 as "0.0" puts the current
    ''' culture's separator at index 1, both marks are replaced with it, and CDec parses the result.
    ''' In a comma culture "12.5" becomes "12,5" and returns 12.5. The input must hold no thousands
    ''' separators, and empty text makes CDec throw.
    ''' </summary>
    Public Function ValSQL(ByVal sNumero As String) As Decimal
        Dim sDec As String
        sDec = (1).ToString("0.0")
        sNumero = sNumero.Replace(",", sDec.Substring(1, 1))
        sNumero = sNumero.Replace(".", sDec.Substring(1, 1))
        Return CDec("" & sNumero)
    End Function

    Public Function ValMoeda(ByVal sNumero As String, _
                         ByVal nDec As Short) As Decimal
        ' Rounds through Double with Math.Round, whose default sends midpoints to the even digit,
        ' so "0.125" at 2 decimals gives 0.12, while ArredSQL gives 0.13.
        Return Math.Round(CDbl(ValSQL(sNumero)), nDec)
    End Function

    ''' <summary>
    ''' Only swaps commas for points; the result is neither quoted nor validated.
    ''' </summary>
    Public Function ConverteNumeroSQL(ByVal Num As String) As String
        Num = Num.Replace(",", ".")
        Return Num
    End Function

    ''' <summary>
    ''' Each apostrophe becomes an acute accent, so the closing quote stays the literal's last
    ''' character; CVReverteSQL maps it back.
    ''' </summary>
    Public Function CVTextoSQL(ByVal sCampo As String) As String
        sCampo = sCampo.Replace("'", "´")
        Return "'" & sCampo & "'"
    End Function

    ''' <summary>
    ''' Truncation comes before a one-for-one replacement, so the text between the quotes never
    ''' exceeds iLen characters.
    ''' </summary>
    Public Function CVTextoLeftSQL(ByVal Campo As String, _
                                ByVal iLen As Short) As String
        Campo = Left(Campo, iLen)
        Campo = Campo.Replace("'", "´")
        Return "'" & Campo & "'"
    End Function

    ''' <summary>
    ''' ByRef, so the caller's variable is changed as well, and the return value equals that new
    ''' text.
    ''' </summary>
    Public Function CVReverteSQL(ByRef Campo As String) As String
        Campo = Campo.Replace("´", "'")
        Return "" & Campo & ""
    End Function

    ''' <summary>
    ''' Tax on a net base is Incidencia times the rate, so 23% is passed as 0.23. The amount is
    ''' rounded half-up at nCasasDec decimals by scaling, taking Int and adding one when the
    ''' remainder reaches 0.5. For 10.05 at 0.23 with 2 decimals, 2.3115 scales to 231.15, Int gives
    ''' 231, the 0.15 remainder keeps it, and the result is 2.31. Exempt input returns 0.
    ''' </summary>
    Public Function CalculoIva(ByVal IsentoIva As Boolean, _
                             ByVal Incidencia As Decimal, _
                             ByVal nTxIva As Decimal, _
                             ByVal nCasasDec As Integer) As Decimal
        Dim resultado As Decimal
        Dim aux As Decimal
        Dim nInd As Decimal
        If IsentoIva = False Then
            aux = Incidencia * nTxIva
            nInd = aux * (10 ^ nCasasDec)
            ' Int rounds toward negative infinity, so -231.15 becomes -232 and its 0.85 remainder
            ' adds one back, giving -231; halves therefore always move upward.
            resultado = Int(nInd)
            If nInd - resultado >= 0.5 Then
                resultado += 1
            End If
            resultado = resultado / (10 ^ nCasasDec)
        Else
            resultado = 0.0
        End If
        CalculoIva = resultado
    End Function

    ''' <summary>
    ''' Tax already contained in a gross amount: the base is Incidencia / (1 + rate) and the tax is
    ''' what remains, rounded half-up as in CalculoIva. A gross of 123 at 0.23 gives a base of 100
    ''' and a tax of 23.
    ''' </summary>
    Public Function CalculoIvaInc(ByVal IsentoIva As Boolean, _
                                ByVal Incidencia As Decimal, _
                                ByVal nTxIva As Double, _
                                ByVal nCasasDec As Integer) As Decimal
        Dim resultado, aux, nInd, d As Decimal
        If IsentoIva = False Then
            aux = Incidencia / (1 + nTxIva)
            d = Incidencia - aux
            nInd = d * (10 ^ nCasasDec)
            resultado = Int(nInd)
            If nInd - resultado >= 0.5 Then
                resultado += 1
            End If
            d = resultado / (10 ^ nCasasDec)
        Else
            d = 0.0
        End If
        CalculoIvaInc = d
    End Function

    ''' <summary>
    ''' Field of exactly Espacos characters: "ab" in 5 gives "ab   ", and longer text is cut at the
    ''' right.
    ''' </summary>
    Public Function LeftPad(ByVal ImpCampo As String, _
                            ByVal Espacos As Integer) As String
        Return Left(Trim(ImpCampo) & Space(Espacos), Espacos)
    End Function

    ''' <summary>
    ''' Keeps the rightmost characters, so overlong text loses its beginning: "abcdef" in 4 gives
    ''' "cdef".
    ''' </summary>
    Public Function RightPad(ByVal ImpCampo As String, _
                             ByVal Espacos As Integer) As String
        Return Right(Space(Espacos) & Trim(ImpCampo), Espacos)
    End Function

    Public Function CenterPad(ByVal ImpCampo As String, _
                              ByVal Espacos As Integer) As String
        Dim Lf As Integer
        Dim pEsp As Integer
        Lf = Len(Trim(ImpCampo))
        ' The left margin takes the smaller half, so "ab" in 7 gets two spaces before it and three
        ' after. pEsp can be negative here, but it is only used when the text fits.
        pEsp = (Espacos - Lf) \ 2
        If Lf > Espacos Then
            CenterPad = Mid(Trim(ImpCampo), 1, Espacos)
        Else
            CenterPad = Mid(Space(pEsp) & Trim(ImpCampo) & Space(Espacos), _
                                 1, Espacos)
        End If
    End Function

    'esta funçao desencripta uma serie que tenha sido encriptado com [SS]
    'caso a serie nao comece por [SS] devolve a propria serie
    Public Function DescodificarSenha(ByVal Senha As String) As String
        ' The text comes back unchanged unless it is longer than four characters and starts with
        ' "[SS]".
        Dim Resultado As String = Senha
        Dim OCrip As New cls2004Criptar
        Dim OCrip_V As New cls0000Criptar
        Dim nOfuscar As Short
        Dim nInd As Short
        Dim sTemp As String
        If Len(Senha) > 4 Then
            If Mid(Senha, 1, 4) = "[SS]" Then
                Senha = Mid(Senha, 5)
                Dim ok As Boolean = True
                ' cls2004Criptar is tried first, and cls0000Criptar only when the first reports
                ' Valido False; if neither is Valido the result is an empty string.
                OCrip.DoDescrypta(Senha, "sa")
                If Not OCrip.Valido Then
                    OCrip_V.DoDescrypta(Senha, "sa")
                    If OCrip_V.Valido Then
                        Senha = OCrip_V.Texto
                    Else
                        ok = False
                    End If
                Else
                    Senha = OCrip.Texto
                End If
                If ok Then
                    ' The decoded text holds a two-character number whose value mod 7 is the
                    ' shift, then the payload, then two characters that are dropped. For
                    ' "09abcXY", 9 mod 7 = 2 and the payload "abc" is shifted up by 2 to "cde".
                    ' Decoded text under four characters gives Mid a negative length, which raises
                    ' an exception.
                    nOfuscar = Val(Left(Senha, 2)) Mod 7
                    sTemp = Mid(Senha, 3, Len(Senha) - 4)
                    Senha = ""
                    For nInd = 1 To Len(sTemp)
                        Senha &= Chr(Asc(Mid(sTemp, nInd, 1)) + nOfuscar)
                    Next
                Else
                    Senha = ""
                End If
                Resultado = Senha
            End If
        End If
        Return Resultado
    End Function
    'Esta função testa se a chave HASP é uma das chaves especiais
    Public Function HaspEspecial(ByVal ID As Integer) As Boolean
        ' True when ID equals any of four fixed values.
        Return ID = 1079312338 Or _
               ID = 774074755 Or _
               ID = 1776788123 Or _
               ID = 627859935
    End Function

    Public Function RetirarEspacos(ByVal s As String) As String
        Return s.Replace(" ", "")
    End Function

    ''' <summary>
    ''' Sets the DATABASE value, matching the key in any case but writing it back as "DATABASE=".
    ''' "Server=s;Database=a;UID=u" with "b" gives "Server=s;DATABASE=b;UID=u", keeping everything
    ''' from the next ';' onward. With no ';' after the key, the rest of the string is replaced. Any
    ''' exception gives an empty string.
    ''' </summary>
    Public Function InserirDATABASE(ByVal sconn As String, _
                                    ByVal sdataBase As String) As String
        Dim resultado As String
        Dim sConnTemp As String = ""
        Dim nPos, nPos1 As Short
        Try
            sConnTemp = ""
            nPos = InStr(1, UCase(sconn), UCase("DATABASE="))
            If nPos > 0 Then
                nPos1 = InStr(nPos + Len(UCase("DATABASE=")), sconn, ";")
                If nPos1 > 0 Then
                    sConnTemp = "" & Mid(sconn, 1, nPos - 1) & "DATABASE=" & _
                        sdataBase & "" & Mid(sconn, nPos1)
                Else
                    sConnTemp = "" & Mid(sconn, 1, nPos - 1) & "DATABASE=" & _
                        sdataBase & ""
                End If
            Else
                ' When the key is absent, a ';' is added unless the text already ends with one. An
                ' empty sconn makes Mid start at 0, which throws and is caught, giving "".
                sConnTemp = Trim(sconn)
                If Mid(sConnTemp, Len(sConnTemp), 1) <> ";" Then
                    sConnTemp = sConnTemp & ";"
                End If
                sConnTemp = sConnTemp & "DATABASE=" & sdataBase & ""
            End If
        Catch ex As Exception
            sConnTemp = ""
        End Try
        resultado = sConnTemp
        Return resultado
    End Function

    ''' <summary>
    ''' The outputs are cleared first, so a missing key leaves "". Each value runs from its key,
    ''' found in any case, to the next ';' or to the end. False comes back only after an exception,
    ''' not when keys are absent.
    ''' </summary>
    Public Function LerDadosLigacao(ByVal sconn As String, _
                                    ByRef Servidor As String, _
                                    ByRef BaseDados As String, _
                                    ByRef User As String, _
                                    ByRef Pwd As String) As Boolean
        User = ""
        Servidor = ""
        BaseDados = ""
        Pwd = ""

        Dim resultado As Boolean
        Dim sConnTemp As String
        Dim nPos, nPos1 As Short

        sConnTemp = sconn
        Try
            'Servidor
            nPos = InStr(1, UCase(sConnTemp), UCase("SERVER="))
            If nPos > 0 Then
                nPos1 = InStr(nPos, sConnTemp, ";")
                If nPos1 > 0 Then
                    Servidor = Mid(sConnTemp, nPos + Len("SERVER="), _
                        nPos1 - nPos - Len("SERVER="))
                Else
                    Servidor = Mid(sConnTemp, nPos + Len("SERVER="))
                End If
            End If
            'User
            nPos = InStr(1, UCase(sConnTemp), UCase("UID="))
            If nPos > 0 Then
                nPos1 = InStr(nPos, sConnTemp, ";")
                If nPos1 > 0 Then
                    User = Mid(sConnTemp, nPos + Len("UID="), _
                                    nPos1 - nPos - Len("UID="))
                Else
                    User = Mid(sConnTemp, nPos + Len("UID="))
                End If
            End If
            'Senha
            nPos = InStr(1, UCase(sConnTemp), UCase("PWD="))
            If nPos > 0 Then
                nPos1 = InStr(nPos, sConnTemp, ";")
                If nPos1 > 0 Then
                    Pwd = Mid(sConnTemp, nPos + Len("PWD="), _
                        nPos1 - nPos - Len("PWD="))
                Else
                    Pwd = Mid(sConnTemp, nPos + Len("PWD="))
                End If
            End If
            'BaseDados
            nPos = InStr(1, UCase(sConnTemp), UCase("DATABASE="))
            If nPos > 0 Then
                nPos1 = InStr(nPos, sConnTemp, ";")
                If nPos1 > 0 Then
                    BaseDados = Mid(sConnTemp, nPos + Len("DATABASE="), _
                                            nPos1 - nPos - Len("DATABASE="))
                Else
                    BaseDados = Mid(sConnTemp, nPos + Len("DATABASE="))
                End If
            End If
            resultado = True
        Catch ex As Exception
            resultado = False
        End Try
        Return resultado
    End Function

    ''' <summary>
    ''' Does the lookups of LerDadosLigacao for any key. nM is the key length plus the '=' and is
    ''' taken before '=' is appended. With "UID" in "Server=s;UID=u1;PWD=p", the match is at 10 and
    ''' the ';' at 16, so Mid from 14 for 2 characters gives "u1". The result is True only when the
    ''' key is found.
    ''' </summary>
    Public Function GetKeyConnection(ByVal Key As String, _
                                     ByVal sConnStr As String, _
                                     ByRef KeyValue As String) As Boolean
        Dim resultado As Boolean

        Dim sConnTemp As String
        Dim nPos, nPos1 As Short
        Dim nM As Integer

        sConnTemp = sConnStr
        nM = Key.Length + 1
        KeyValue = ""
        Key &= "="
        Try
            nPos = InStr(1, sConnTemp.ToUpper(), Key.ToUpper())
            If nPos > 0 Then
                nPos1 = InStr(nPos, sConnTemp, ";")
                If nPos1 > 0 Then
                    KeyValue = Mid(sConnTemp, nPos + nM, nPos1 - nPos - nM)
                Else
                    KeyValue = Mid(sConnTemp, nPos + nM)
                End If
                resultado = True
            Else
                resultado = False
            End If
        Catch ex As Exception
            resultado = False
        End Try
        Return resultado
    End Function

    ''' <summary>
    ''' The connection is closed as soon as it opens. Failures inside Open return False, while a
    ''' string the SqlConnection constructor rejects throws before the Try and reaches the caller.
    ''' </summary>
    Public Function TestaLigacao(ByVal sconn As String) As Boolean
        Dim resultado As Boolean

        Dim oConexao As New SqlConnection(sconn)
        Try
            oConexao.Open()
            oConexao.Close()
            resultado = True
        Catch ex As Exception
            resultado = False
        End Try
        Return resultado
    End Function

    ''' <summary>
    ''' Counts the characters after the first '.': "#,##0.00" gives 8 - 6 = 2, and text without a
    ''' point gives 0. sFormato is ByRef but left unchanged.
    ''' </summary>
    Public Function nCasasDecimais( _
                     ByRef sFormato As String) As Short
        Dim Resultado As Short

        Dim nPos As Short
        Dim nLen As Short
        Resultado = 0
        nPos = InStr(1, sFormato, ".")
        If nPos <> 0 Then
            nLen = Len(sFormato)
            Resultado = nLen - nPos
        End If
        Return Resultado
    End Function
    'funçao que verifica se o campo existe numa tabela
    Public Function CampoExistetabela(ByVal Campo As String, _
                        ByVal Tabela As String, _
                        ByVal oConn As SqlConnection) As Boolean
        Dim resultado As Boolean
        Dim oCmd As New SqlCommand

        resultado = True
        Try
            With oCmd
                .CommandType = CommandType.Text
                ' Both names go into the statement as written, so they must be valid identifiers.
                ' A missing table or column raises SqlException and gives False. oConn must
                ' already be open, and other exceptions are not caught. An empty table still gives
                ' True.
                .CommandText = "SELECT TOP 1 " & Tabela & "." & _
                                Campo & " FROM " & Tabela
                .Connection = oConn
                .ExecuteScalar()
            End With
        Catch ex As SqlException
            resultado = False
        End Try
        Return resultado
    End Function

    ''' <summary>
    ''' Uses the same half-up steps as CalculoIva: 0.125 at 2 decimals scales to 12.5, Int gives 12,
    ''' the 0.5 remainder adds one, and the result is 0.13.
    ''' </summary>
    Public Function ArredSQL(ByVal vMoney As Decimal, ByVal nDec As Integer) As Decimal

        Dim nInd As Decimal
        Dim aux As Decimal

        nInd = vMoney * (10 ^ nDec)
        aux = Int(nInd)
        If nInd - aux >= 0.5 Then
            aux = aux + 1
        End If
        aux = aux / (10 ^ nDec)
        Return aux

    End Function

End Module
End Namespace
