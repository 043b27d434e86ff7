Namespace Cyraren.Classes

    ''' <summary>
    ''' Reversible text scrambler keyed by a string. DoEncrypta and DoDescrypta both call Initializa
    ''' first, so the key fixes the step sizes and the Rnd sequence the later stages depend on. The
    ''' outcome is kept in mvarValido and read through Valido, NumErro and MsgErro.
    ''' </summary>
    Public Class cls0000Criptar
        'variaveis internas
        Private mvarChave As String
        ''' <summary>
        ''' Step sizes for the two mirror-swap passes, set by Initializa: SaltoInicial is 1 to 3 and
        ''' SaltoFinal is 1 to 5.
        ''' </summary>
        Private mvarSaltoInicial, mvarSaltoFinal As Integer
        Private mvarTexto, mvarMsgErro As String
        ''' <summary>
        ''' Status code: 0 success, 1 empty input, 2 checksum mismatch, 3 key mismatch or nothing
        ''' run yet, 4 and 5 malformed or too-short cipher text; MsgErro maps each code to a
        ''' message.
        ''' </summary>
        Private mvarValido As Short
        ''' <summary>
        ''' Nine-digit checksum set by Encrypta, or the trailing block recovered by Descrypta;
        ''' CodigoSeguranca and Seguranca are derived from it.
        ''' </summary>
        Private mvarCodSeguranca As String
        'guarda o codigo encriptado

        Sub New()
            'iniciações
            mvarTexto = ""
            mvarChave = ""
            ' Starts at 3, so Valido is False and MsgErro reports the uninitialised case until an
            ' encrypt or decrypt call.
            mvarValido = 3
            mvarMsgErro = ""
        End Sub

        'somente leitura
        ReadOnly Property CodigoSeguranca() As String
            Get
                Dim Ctrl As Integer
                Try
                    ' Multiplies the checksum by its own last two digits and keeps five digits,
                    ' padded to six. E.g. "000012345": 12345 × 45 = 555525, Mod 100000 = 55525,
                    ' result "345-055525".
                    Ctrl = Int(Val(mvarCodSeguranca) * Val(Right(mvarCodSeguranca, 2))) Mod 100000
                    CodigoSeguranca = Right(mvarCodSeguranca, 3) & "-" & Ctrl.ToString("000000")
                Catch ex As Exception
                    ' Fallback computes the same product with the checksum halved first.
                    Ctrl = Int(Val(mvarCodSeguranca) / 2 * Val(Right(mvarCodSeguranca, 2))) Mod 100000
                    CodigoSeguranca = Right(mvarCodSeguranca, 3) & "-" & Ctrl.ToString("000000")
                End Try
            End Get
        End Property
        'somente leitura
        ReadOnly Property Texto() As String
            Get
                Texto = mvarTexto
            End Get
        End Property

        'somente leitura 
        ReadOnly Property Cripta() As String
            Get
                Cripta = mvarTexto
            End Get
        End Property

        'somente leitura
        ReadOnly Property MsgErro() As String
            Get
                ' The message is rebuilt from mvarValido on every read; codes outside the listed
                ' cases keep whatever mvarMsgErro last held.
                Select Case mvarValido
                    Case 0
                        mvarMsgErro = ""
                    Case 1
                        mvarMsgErro = "Texto a encriptar vazio"
                    Case 2
                        mvarMsgErro = "Código de Segurãnça inválido"
                    Case 3
                        mvarMsgErro = "Inicialização(vazio)"
                    Case 5
                        mvarMsgErro = "Texto de encriptação curto < 6"
                    Case 4
                        mvarMsgErro = "Encriptação inválida"
                End Select
                MsgErro = mvarMsgErro
            End Get
        End Property

        'somente leitura
        ReadOnly Property NumErro() As Short
            Get
                NumErro = mvarValido
            End Get
        End Property

        'somente leitura
        ReadOnly Property Valido() As Boolean
            Get
                Valido = (mvarValido = 0)
            End Get
        End Property

        'somente leitura
        ReadOnly Property Seguranca() As String
            Get
                Dim SegLetras As String
                Dim S1, S2, S3, S4, NC As Short
                ' Turns the ten-character CodigoSeguranca into letters at positions 1, 3, 6 and
                ' 10: digits count up from "A" at 1 and 6 and down from "U" at 3 and 10. Position
                ' 5 is the leading digit of the six-digit part, which is 0 while that part is
                ' below 100000, so NC then adds nothing. With "345-055525": 3→D, 5→P, 5→F, 5→P
                ' gives "D4P-0F552P", and the remaining zero becomes "Z": "D4P-ZF552P".
                SegLetras = CodigoSeguranca
                '1ª posição
                NC = Val(Mid(SegLetras, 5, 1))
                'adiciona NC a 1ª letra
                S1 = Val(Mid(SegLetras, 1, 1)) + NC
                'adiciona NC a 3ª letra
                S2 = Val(Mid(SegLetras, 3, 1)) + NC
                'adiciona NC a 6ª letra
                S3 = Val(Mid(SegLetras, 6, 1)) + NC
                'adiciona NC a 10ª letra
                S4 = Val(Mid(SegLetras, 10, 1)) + NC
                Mid(SegLetras, 1, 1) = Chr(65 + S1)
                Mid(SegLetras, 3, 1) = Chr(85 - S2)
                Mid(SegLetras, 6, 1) = Chr(65 + S3)
                Mid(SegLetras, 10, 1) = Chr(85 - S4)
                Seguranca = Replace(SegLetras, "0", "Z")
            End Get
        End Property
        'encripta
        Public Sub DoEncrypta(ByRef stext As String, ByRef sKeyString As String)
            ' The key is lowercased, so keys differing only in case give the same result;
            ' Descrypta compares the recovered prefix against this lowercased key.
            mvarChave = LCase(Trim(sKeyString))
            mvarTexto = Trim(stext)
            If Len(mvarTexto) > 0 Then
                ' Order matters: Initializa must seed Rnd before Encrypta draws from it, and
                ' FazTexto runs last so its printable packing wraps the XORed characters.
                Initializa()
                Encrypta()
                FazTexto()
                mvarValido = 0
            Else
                ' Empty or whitespace-only input leaves Texto empty and reports code 1.
                mvarValido = 1
            End If
        End Sub

        Public Sub DoDescrypta(ByRef stext As String, ByRef sKeyString As String)
            mvarTexto = stext
            mvarChave = LCase(Trim(sKeyString))
            If Len(mvarTexto) > 0 Then
                ' Stages run in reverse of DoEncrypta: DesFazTexto unpacks, then Descrypta undoes
                ' the XOR and the swaps. Initializa reseeds first so Rnd yields the same sequence
                ' Encrypta used.
                Initializa()
                DesFazTexto()
                Descrypta()
            Else
                mvarValido = 1
                mvarMsgErro = "Texto a encriptar vazio"
            End If
        End Sub

        Private Sub Encrypta()
            Dim Soma, X, k, Fin As Integer
            Dim nLetra As Integer
            Soma = 0
            ' The key prefix lets Descrypta check the key. The checksum weights each character
            ' code by (position Mod 13) + 1, e.g. "ka" gives 107×2 + 97×3 = 505.
            mvarTexto = mvarChave & mvarTexto
            'converte em asc
            For X = 1 To Len(mvarTexto)
                Soma = Soma + (Asc(Mid(mvarTexto, X, 1)) * ((X Mod 13) + 1))
            Next
            If Len(mvarTexto) > 0 Then
                mvarCodSeguranca = Soma.ToString("000000000") '9 digitos
                ' The nine-digit checksum wraps both ends, e.g. "000000505ka000000505".
                mvarTexto = Soma.ToString("000000000") & mvarTexto & Soma.ToString("000000000")
            Else
                mvarCodSeguranca = "000000000" '9 digitos
            End If
            X = 1
            Fin = Len(mvarTexto)
            Dim letra As String
            ' Swaps mirrored positions, stepping in from both ends by SaltoInicial. Each swap
            ' touches a distinct pair, so running the same loop again restores the text, which
            ' Descrypta relies on.
            Do While X < Fin
                letra = Mid(mvarTexto, X, 1)
                Mid(mvarTexto, X, 1) = Mid(mvarTexto, Fin, 1)
                Mid(mvarTexto, Fin, 1) = letra
                X = X + mvarSaltoInicial
                Fin = Fin - mvarSaltoInicial
            Loop

            X = 1
            Fin = Len(mvarTexto)
            ' Second pass with the other step size; Descrypta undoes the two passes in the
            ' opposite order.
            Do While X < Fin
                letra = Mid(mvarTexto, X, 1)
                Mid(mvarTexto, X, 1) = Mid(mvarTexto, Fin, 1)
                Mid(mvarTexto, Fin, 1) = letra
                X = X + mvarSaltoFinal
                Fin = Fin - mvarSaltoFinal
            Loop

            ' XORs each character with a value from Rnd: 40 plus up to six draws of 0 to 6 gives
            ' 40 to 76, then up to 177 more, so 40 to 253. Descrypta repeats exactly this draw
            ' pattern, so the number of Rnd calls per character must stay identical in both
            ' methods.
            For k = 1 To Len(mvarTexto)
                nLetra = Asc(Mid(mvarTexto, k, 1))
                Fin = Int(Rnd() * 7)
                X = 40
                Do While Fin > 0
                    X = X + Int(Rnd() * 7)
                    Fin = Fin - 1
                Loop
                Fin = CShort(Int(X + Rnd() * 178))
                Mid(mvarTexto, k, 1) = Chr(nLetra Xor Fin)
            Next
        End Sub

        Private Sub Descrypta()
            Dim Soma, X, K, Fin As Integer
            Dim nLetra As Integer
            Dim letra, aux, s3, s4 As String
            Soma = 0
            aux = ""
            s3 = ""
            s4 = ""

            ' Same XOR stream as Encrypta; applying XOR twice with the same value restores the
            ' character, provided no other Rnd call happened since Initializa.
            For K = 1 To Len(mvarTexto)
                nLetra = Asc(Mid(mvarTexto, K, 1))
                Fin = Int(Rnd() * 7)
                X = 40
                Do While Fin > 0
                    X = X + CInt(Int(Rnd() * 7))
                    Fin = Fin - 1
                Loop
                Fin = CShort(Int(X + Rnd() * 178))
                Mid(mvarTexto, K, 1) = Chr(nLetra Xor Fin)
            Next

            ' Undoes Encrypta's second swap pass first, then the first.
            X = 1
            Fin = Len(mvarTexto)
            Do While X < Fin
                letra = Mid(mvarTexto, X, 1)
                Mid(mvarTexto, X, 1) = Mid(mvarTexto, Fin, 1)
                Mid(mvarTexto, Fin, 1) = letra
                X = X + mvarSaltoFinal
                Fin = Fin - mvarSaltoFinal
            Loop

            X = 1
            Fin = Len(mvarTexto)
            Do While X < Fin
                letra = Mid(mvarTexto, X, 1)
                Mid(mvarTexto, X, 1) = Mid(mvarTexto, Fin, 1)
                Mid(mvarTexto, Fin, 1) = letra
                X = X + mvarSaltoInicial
                Fin = Fin - mvarSaltoInicial
            Loop

            ' More than 18 characters means both nine-digit blocks plus some payload are present.
            If Len(mvarTexto) > 18 Then
                'tem codigo de seguranca 9+9 verifica se é valido
                s3 = Right(mvarTexto, 9)
                s4 = Left(mvarTexto, 9)
                ' The middle part is key plus text, and the checksum is recomputed over it exactly
                ' as in Encrypta.
                mvarTexto = Mid(mvarTexto, 10, Len(mvarTexto) - 18)
                Soma = 0
                For X = 1 To Len(mvarTexto)
                    'converte em asc
                    Soma = Soma + (Asc(Mid(mvarTexto, X, 1)) * ((X Mod 13) + 1))
                Next
                X = Len(mvarChave)
                ' A key mismatch reports code 3.
                If Left(mvarTexto, X) <> LCase(mvarChave) Then
                    mvarValido = 3
                    mvarTexto = ""
                Else
                    mvarTexto = Mid(mvarTexto, X + 1)
                    ' Accepts when both blocks equal the recomputed sum. Otherwise it accepts when
                    ' the leading block equals the first nine characters of the unpadded sum, as
                    ' happens when the sum has nine or more digits.
                    If Val(s3) = Soma And s3 = s4 Then
                        mvarValido = 0
                        mvarMsgErro = ""
                    Else
                        'verifica a parte do inicio que nao está cifrada
                        aux = Soma
                        If s4 = Mid(aux, 1, Len(s4)) Then
                            mvarValido = 0
                            mvarMsgErro = ""
                        Else
                            mvarValido = 2
                            mvarTexto = ""
                        End If
                    End If
                End If
            ElseIf Len(mvarTexto) = 0 Then
                'ok branco
                s4 = ""
                ' Text that is empty after unpacking counts as success with an empty result.
                mvarValido = 0
                mvarMsgErro = ""
            Else
                s4 = ""
                ' Between 1 and 18 characters cannot hold both blocks.
                mvarValido = 4
                mvarMsgErro = "Texto de encriptação curto"
                mvarTexto = ""
            End If
            ' Any failure clears the text and zeros the checksum. On success, the trailing block
            ' becomes the checksum that CodigoSeguranca reads.
            If mvarValido > 0 Then
                mvarTexto = ""
                mvarCodSeguranca = "000000000"
            Else
                mvarCodSeguranca = s3
            End If
        End Sub

        Private Sub FazTexto()
            Dim nFim, i, nPos, nPhex As Integer
            Dim nLetra As Short
            Dim letra, Phex As String
            nFim = Len(mvarTexto)
            ' Output length is the input length plus one header per started group of three: 4
            ' characters give 4 + 2 = 6.
            Phex = Space(nFim + (nFim + 2) \ 3)
            For i = 1 To nFim
                nLetra = Asc(Mid(mvarTexto, i, 1))
                nPos = nPos + 1
                ' The low six bits plus 59 give a printable character from 59 to 122; the top two
                ' bits go into the group header.
                Mid(Phex, nPos, 1) = Chr((nLetra And 63) + 59) ' somente 6 bits
                Select Case i Mod 3
                    ' Header bits 4-5, 2-3 and 0-1 hold the top bits of the group's first, second
                    ' and third character. E.g. code 200 gives body "C" (8 + 59) and header part 3
                    ' × 16 = 48.
                    Case 1 : nPhex = nPhex Or (nLetra \ 64) * 16 'acerta no bit 4
                    Case 2 : nPhex = nPhex Or (nLetra \ 64) * 4 'acerta no bit 2
                    Case 0
                        nPhex = nPhex Or (nLetra \ 64)
                        nPos = nPos + 1
                        Mid(Phex, nPos, 1) = Chr(nPhex + 59)
                        nPhex = 0
                End Select
            Next
            ' A partial final group still emits its header, so that header is then the last
            ' character.
            If nFim Mod 3 <> 0 Then
                nPos = nPos + 1
                Mid(Phex, nPos, 1) = Chr(nPhex + 59)
            End If
            mvarTexto = Phex
            Dim nIni, nFim2 As Integer
            nIni = 1
            nFim2 = Len(mvarTexto)
            ' Reverses the whole packed string; DesFazTexto reverses it back first.
            Do While nIni < nFim2
                letra = Mid(mvarTexto, nIni, 1)
                Mid(mvarTexto, nIni, 1) = Mid(mvarTexto, nFim2, 1)
                Mid(mvarTexto, nFim2, 1) = letra
                nIni = nIni + 1
                nFim2 = nFim2 - 1
            Loop
        End Sub

        Private Sub DesFazTexto()
            Dim i, nPos, P, nFim, cont As Integer
            Dim nLetra, nPhex As Short
            Dim letra, Phex As String

            ' Any runtime error while unpacking, such as reading past the end of a short input,
            ' jumps to fim and sets code 5.
            On Error GoTo fim 'cuidado isto pode ter problemas

            i = 1
            nFim = Len(mvarTexto)
            Do While i < nFim
                letra = Mid(mvarTexto, i, 1)
                Mid(mvarTexto, i, 1) = Mid(mvarTexto, nFim, 1)
                Mid(mvarTexto, nFim, 1) = letra
                i = i + 1
                nFim = nFim - 1
            Loop

            nFim = Len(mvarTexto)
            ' Recovers the unpacked length by dropping one header per four characters: 6 gives 5 −
            ' 1 = 4, and 8 gives 7 − 1 = 6.
            nPos = nFim - 1 - (nFim - 1) \ 4
            Phex = Space(nPos)
            ' The upper bound is read once when the loop starts, so reusing nPos for the high bits
            ' below does not change the count.
            For i = 1 To nPos
                P = P + 1
                nLetra = Asc(Mid(mvarTexto, P, 1)) - 59
                Select Case i Mod 3
                    Case 1
                        ' cont points at the current group's header, at positions 4, 8 and so on.
                        ' For a short final group it is clamped to the last character, where
                        ' FazTexto put that header.
                        cont += 4
                        If cont > nFim Then
                            cont = nFim
                        End If
                        nPhex = Asc(Mid(mvarTexto, cont, 1)) - 59
                        nPos = (nPhex \ 16 And 3) * 64
                    Case 2
                        nPos = (nPhex \ 4 And 3) * 64
                    Case 0
                        nPos = (nPhex And 3) * 64
                        ' Skips the header after the third body character.
                        P = P + 1
                End Select
                Mid(Phex, i, 1) = Chr(nLetra Or nPos)
            Next
            mvarTexto = Phex
            Exit Sub
fim:
            mvarValido = 5 : mvarMsgErro = "Encriptação inválida"
        End Sub

        Private Sub Initializa()
            Dim v As Double
            Dim c As Short
            mvarSaltoFinal = 0
            mvarSaltoInicial = 0
            ' Rnd with a negative argument restarts a fixed sequence, so the seeding that follows
            ' depends only on the key characters.
            Randomize(Rnd(-1))
            For c = 1 To Len(mvarChave)
                v = Rnd(-Rnd() * Asc(Mid(mvarChave, c, 1)))
                Randomize(v)
                ' Accumulates character code times position. E.g. key "ab" gives 97 + 196 = 293,
                ' so SaltoInicial = 293 Mod 3 + 1 = 3 and SaltoFinal = 293 Mod 5 + 1 = 4. An empty
                ' key gives 1 for both.
                mvarSaltoFinal = mvarSaltoFinal + (Asc(Mid(mvarChave, c, 1)) * c)
            Next
            mvarSaltoInicial = mvarSaltoFinal Mod 3 + 1
            mvarSaltoFinal = mvarSaltoFinal Mod 5 + 1
        End Sub

    End Class

End Namespace
