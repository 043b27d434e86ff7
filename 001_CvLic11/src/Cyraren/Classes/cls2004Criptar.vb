Namespace Cyraren.Classes

    ''' <summary>
    ''' Reversibly scrambles a text under a key in layers. It wraps the text in a checksum, swaps
    ''' characters with key-derived strides, XORs each character with a stream from the VB random
    ''' generator seeded by the key, then packs the result into printable characters. DoDescrypta
    ''' peels the layers off in reverse and verifies the checksum.
    ''' </summary>
    Public Class cls2004Criptar

        Private mvarChave           As String
        ''' <summary>
        ''' Strides set by Initializa from the key, 1 to 3 for the first swap pass and 1 to 5 for
        ''' the second. Both directions need identical values.
        ''' </summary>
        Private mvarSaltoInicial    As Integer
        Private mvarSaltoFinal      As Integer
        Private mvarTexto           As String
        Private mvarMsgErro         As String
        ''' <summary>
        ''' Status code read by NumErro, Valido and MsgErro: 0 success, 1 empty input, 2 checksum
        ''' mismatch, 3 never run, 4 recovered text too short, 5 unpacking error.
        ''' </summary>
        Private mvarValido          As Short
        ''' <summary>
        ''' Nine-digit checksum of the plain text. Encrypta sets it, Descrypta recovers it, and it
        ''' is reset to "000000000" when decryption fails.
        ''' </summary>
        Private mvarCodSeguranca    As String

        Public Sub New()
            mvarTexto = ""
            mvarChave = ""
            ' 3 marks an instance on which neither DoEncrypta nor DoDescrypta has run yet.
            mvarValido = 3
            mvarMsgErro = ""
        End Sub

        Public ReadOnly Property CodigoInterno() As Integer
            Get
                ' Prefixing "" lets Val read the field before any run has set it, which gives 0.
                CodigoInterno = Val("" & mvarCodSeguranca)
            End Get
        End Property

        Public ReadOnly Property CodigoSeguranca() As String
            Get

                On Error GoTo l0
                Dim iTemp As Integer

                ' Multiplies the checksum by its own last two digits and keeps five digits. For
                ' "000001234", 1234 × 34 = 41956, so the result is "234-041956".
                iTemp = Int(Val(mvarCodSeguranca) * Val(Right$(mvarCodSeguranca, 2))) Mod 100000
                CodigoSeguranca = Right$(mvarCodSeguranca, 3) + "-" + (iTemp).ToString("000000")

                Exit Property
' Reached only if the first computation raises; this path halves the checksum before multiplying.
l0:
                'alguma gambiarra
                iTemp = Int(Val(mvarCodSeguranca) / 2 * Val(Right$(mvarCodSeguranca, 2))) Mod 100000
                CodigoSeguranca = Right$(mvarCodSeguranca, 3) + "-" + iTemp.ToString("000000")
            End Get
        End Property

        Public ReadOnly Property Texto() As String
            Get
                Texto = mvarTexto
            End Get
        End Property

        ''' <summary>
        ''' Returns the same value as Texto: ciphertext after DoEncrypta, plain text after
        ''' DoDescrypta.
        ''' </summary>
        Public ReadOnly Property Cripta() As String
            Get
                Cripta = mvarTexto
            End Get
        End Property

        Public ReadOnly Property MsgErro() As String
            Get
                ' The message is rebuilt from the status code on every read, replacing any text
                ' stored earlier.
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

        Public ReadOnly Property NumErro() As Short
            Get
                NumErro = mvarValido
            End Get
        End Property

        Public ReadOnly Property Valido() As Boolean
            Get
                Valido = mvarValido = 0
            End Get
        End Property

        Public Sub DoEncrypta(ByRef stext As String, ByRef sKeyString As String)

            ' The key is trimmed and lowercased, so "Key" and " key " yield the same strides and
            ' random stream.
            mvarChave = LCase(Trim$(sKeyString))
            ' The text is trimmed first, so leading and trailing spaces do not survive a round
            ' trip.
            mvarTexto = Trim$(stext)

            If Len(mvarTexto) > 0 Then

                ' Initializa must seed the generator immediately before Encrypta so decryption can
                ' replay the same XOR stream. FazTexto runs last to make the output printable.
                Initializa()
                Encrypta()
                FazTexto()
                mvarValido = 0

            Else

                mvarValido = 1                          'ERRO !!!

            End If

        End Sub

        Public Sub DoDescrypta(ByRef stext As String, ByRef sKeyString As String)

            mvarTexto = stext
            mvarChave = LCase(Trim$(sKeyString))

            If Len(mvarTexto) > 0 Then

                ' Runs the steps in reverse of DoEncrypta: reseed with the same key, unpack, then
                ' Descrypta replays the XOR stream, undoes the swaps and checks the checksum. No
                ' Rnd call may occur between Initializa and Descrypta, or the stream shifts.
                Initializa()
                DesFazTexto()
                Descrypta()

            Else

                mvarValido = 1                          'ERRO !!!
                mvarMsgErro = "Texto a encriptar vazio" 'Msg

            End If

        End Sub

        Private Sub Encrypta()

            Dim lFor As Integer
            Dim lFor2 As Integer
            Dim lTemp As Integer
            Dim sTemp As String
            Dim lInicio As Integer
            Dim Rand As Short
            Dim ChrAsc As Short

            '{1}-monta checksum pela posicao ponderada e tamanho da string
            lTemp = 0
            ' Position weights cycle from 2 to 14. For "AB", 65 × 2 + 66 × 3 = 328, so the text
            ' becomes "000000328AB000000328".
            For lFor = 1 To Len(mvarTexto)
                lTemp = lTemp + Asc(Mid$(mvarTexto, lFor, 1)) * (lFor Mod 13 + 1)
            Next
            If Len(mvarTexto) > 0 Then
                mvarCodSeguranca = lTemp.ToString("000000000")
                mvarTexto = lTemp.ToString("000000000") + mvarTexto + lTemp.ToString("000000000")
            Else
                mvarCodSeguranca = "000000000"
            End If

            '{2}-bagunca inicio
            '--bagunca ordem
            lFor = 1
            ' Swaps characters mirrored from both ends, stepping inward by the stride. With 20
            ' characters and stride 3 it swaps 1↔20, 4↔17, 7↔14 and 10↔11. Positions depend only
            ' on length and stride, so running the pass again undoes it.
            lFor2 = Len(mvarTexto)
            Do While lFor < lFor2
                sTemp = Mid$(mvarTexto, lFor, 1)
                Mid$(mvarTexto, lFor, 1) = Mid$(mvarTexto, lFor2, 1)
                Mid$(mvarTexto, lFor2, 1) = sTemp
                lFor = lFor + mvarSaltoInicial
                lFor2 = lFor2 - mvarSaltoInicial
            Loop

            '{3}-bagunca fim
            '--bagunca ordem
            lFor = 1
            ' Second pass with the other stride; Descrypta must undo this one before the first.
            lFor2 = Len(mvarTexto)
            Do While lFor < lFor2
                sTemp = Mid$(mvarTexto, lFor, 1)
                Mid$(mvarTexto, lFor, 1) = Mid$(mvarTexto, lFor2, 1)
                Mid$(mvarTexto, lFor2, 1) = sTemp
                lFor = lFor + mvarSaltoFinal
                lFor2 = lFor2 - mvarSaltoFinal
            Loop

            '{4}--var randomica por % dimuido

            For lFor = 1 To Len(mvarTexto)
                ChrAsc = Asc(Mid$(mvarTexto, lFor, 1))
                ' Takes 0 to 6 extra steps, each adding 0 to 6 to a base of 40. That puts lInicio
                ' in 40 to 76 and the XOR value in 40 to 253.
                Rand = Int(Rnd() * 7)
                lInicio = 40
                While Rand > 0
                    lInicio = lInicio + Int(Rnd() * 7)
                    Rand = Rand - 1
                End While
                Rand = Int(lInicio + Rnd() * 178)
                ' XOR with a value below 256 keeps the code within 0 to 255, and applying the same
                ' value again restores it.
                Mid$(mvarTexto, lFor, 1) = Chr(ChrAsc Xor Rand)
            Next

        End Sub

        Private Sub Descrypta()

            Dim lFor As Integer
            Dim lFor2 As Integer
            Dim lTemp As Integer
            Dim lInicio As Integer
            Dim Rand As Short
            Dim ChrAsc As Short
            Dim sTemp As String
            Dim sTemp2 As String
            Dim sCheckSum As String
            Dim sCheckSumCalc As String

            sCheckSum = ""
            sCheckSumCalc = ""
            sTemp2 = ""

            '{4}--var randomica por % dimuido
            For lFor = 1 To Len(mvarTexto)
                ChrAsc = Asc(Mid$(mvarTexto, lFor, 1))
                Rand = Int(Rnd() * 7)
                lInicio = 40
                While Rand > 0
                    lInicio = lInicio + Int(Rnd() * 7)
                    Rand = Rand - 1
                End While
                Rand = Int(lInicio + Rnd() * 178)
                Mid$(mvarTexto, lFor, 1) = Chr(ChrAsc Xor Rand)
            Next

            '{3}-bagunca fim
            '--bagunca ordem
            lFor = 1
            ' The swap passes run in the opposite order to Encrypta: the final stride first, then
            ' the initial one.
            lFor2 = Len(mvarTexto)
            Do While lFor < lFor2
                sTemp = Mid$(mvarTexto, lFor, 1)
                Mid$(mvarTexto, lFor, 1) = Mid$(mvarTexto, lFor2, 1)
                Mid$(mvarTexto, lFor2, 1) = sTemp
                lFor = lFor + mvarSaltoFinal
                lFor2 = lFor2 - mvarSaltoFinal
            Loop

            '{2}-bagunca inicio
            '--bagunca ordem
            lFor = 1
            lFor2 = Len(mvarTexto)
            Do While lFor < lFor2
                sTemp = Mid$(mvarTexto, lFor, 1)
                Mid$(mvarTexto, lFor, 1) = Mid$(mvarTexto, lFor2, 1)
                Mid$(mvarTexto, lFor2, 1) = sTemp
                lFor = lFor + mvarSaltoInicial
                lFor2 = lFor2 - mvarSaltoInicial
            Loop


            '{1}--monta checksum pela posicao ponderada e tamanho da string

            If Len(mvarTexto) > 18 Then

                ' The recovered layout is a 9-digit checksum, the text, then the same 9 digits
                ' again.
                sCheckSum = Right$(mvarTexto, 9)
                sCheckSumCalc = Left$(mvarTexto, 9)
                mvarTexto = Mid$(mvarTexto, 10, Len(mvarTexto) - 18)

                lTemp = 0

                For lFor = 1 To Len(mvarTexto)
                    lTemp = lTemp + Asc(Mid$(mvarTexto, lFor, 1)) * (lFor Mod 13 + 1)
                Next

                ' Accepts when the trailing copy equals the recomputed sum and both copies agree.
                If Val(sCheckSum) = lTemp And sCheckSum = sCheckSumCalc Then

                    mvarValido = 0
                    mvarMsgErro = ""

                Else

                    ' Otherwise accepts if the leading copy equals the start of the recomputed sum
                    ' written without zero padding.
                    sTemp2 = lTemp
                    If sCheckSumCalc = Mid$(sTemp2, 1, Len(sCheckSumCalc)) Then
                        mvarValido = 0
                        mvarMsgErro = ""
                    Else
                        mvarValido = 2
                        mvarTexto = ""
                    End If

                End If

            Else

                ' An empty result counts as success. A non-empty result of 18 characters or fewer
                ' gets status 4.
                If Len(mvarTexto) = 0 Then
                    sCheckSumCalc = ""
                    mvarValido = 0
                    mvarMsgErro = ""
                Else
                    sCheckSumCalc = ""
                    mvarValido = 4
                    mvarMsgErro = "Texto de encriptação curto"
                    mvarTexto = ""
                End If

            End If

            ' Any failure clears both the text and the checksum. On success, the trailing copy
            ' becomes the checksum that CodigoSeguranca and CodigoInterno read.
            If mvarValido > 0 Then
                mvarTexto = ""
                mvarCodSeguranca = "000000000"
            Else
                mvarCodSeguranca = sCheckSum
            End If

        End Sub

        Private Sub FazTexto()

            Dim iLen As Integer
            Dim iFor As Integer

            Dim iFor2 As Integer
            Dim iFim As Integer

            Dim ChrAsc As Short
            Dim ChrAscT As Short

            Dim ChrSpace As String

            Dim sTemp As String

            iLen = Len(mvarTexto)

            ' Every three input characters become four output characters; 20 input characters need
            ' 20 + 22 \ 3 = 27.
            ChrSpace = Space(iLen + (iLen + 2) \ 3)

            iFim = 0

            For iFor = 1 To iLen

                ChrAsc = Asc(Mid$(mvarTexto, iFor, 1))

                iFim = iFim + 1

                ' The low 6 bits plus 59 give a character from 59 to 122. Code 200, for example,
                ' keeps 8 and becomes Chr(67).
                Mid$(ChrSpace, iFim, 1) = Chr((ChrAsc And 63) + 59)

                Select Case iFor Mod 3

                    ' Packs the top two bits of a triple into one extra character: first member in
                    ' bits 4–5, second in 2–3, third in 0–1. ChrAscT starts at 0 by VB default.
                    ' Code 200 as a first member adds 3 × 16 = 48.
                    Case 1 : ChrAscT = ChrAscT Or (ChrAsc \ 64) * 16
                    Case 2 : ChrAscT = ChrAscT Or (ChrAsc \ 64) * 4
                    Case 0 : ChrAscT = ChrAscT Or ChrAsc \ 64
                        'joga
                        iFim = iFim + 1
                        Mid$(ChrSpace, iFim, 1) = Chr(ChrAscT + 59)
                        'zera
                        ChrAscT = 0

                End Select

            Next 'Fim do passo 1

            ' A final group of one or two characters still emits its packed high bits as the last
            ' character.
            If iLen Mod 3 <> 0 Then
                iFim = iFim + 1
                Mid$(ChrSpace, iFim, 1) = Chr(ChrAscT + 59)
            End If

            mvarTexto = ChrSpace

            ' Reverses the whole string; DesFazTexto undoes this before anything else.
            For iFor2 = 1 To Len(mvarTexto) \ 2
                iFim = Len(mvarTexto) - iFor2 + 1
                sTemp = Mid$(mvarTexto, iFor2, 1)
                Mid$(mvarTexto, iFor2, 1) = Mid$(mvarTexto, iFim, 1)
                Mid$(mvarTexto, iFim, 1) = sTemp
            Next

        End Sub

        Private Sub DesFazTexto()
            On Error GoTo Errvoid

            Dim sTemp As String
            Dim iLen As Integer
            Dim iFor As Integer

            Dim iFor2 As Integer
            Dim iFim As Integer
            Dim iTam As Integer
            Dim iPos As Integer
            Dim iPosT As Integer
            Dim ChrAsc As Short
            Dim ChrAscT As Short
            Dim ChrBits As Short

            iFor = 1
            iFim = Len(mvarTexto)
            Do While iFor < iFim
                sTemp = Mid$(mvarTexto, iFor, 1)
                Mid$(mvarTexto, iFor, 1) = Mid$(mvarTexto, iFim, 1)
                Mid$(mvarTexto, iFim, 1) = sTemp
                iFor = iFor + 1
                iFim = iFim - 1
            Loop

            iLen = Len(mvarTexto)
            ' Inverts FazTexto's length rule: 27 characters give 26 − 6 = 20 data characters, and
            ' 24 give 23 − 5 = 18.
            iTam = ((iLen - 1) - ((iLen - 1) \ 4))

            Dim sChr As String

            sChr = Space(iTam)

            For iFor2 = 1 To iTam

                iPos = iPos + 1

                ChrAsc = Asc(Mid$(mvarTexto, iPos, 1)) - 59

                Select Case iFor2 Mod 3

                    Case 1
                        ' A group's packed character sits four positions on. For a short final
                        ' group it is the last character, hence the clamp.
                        iPosT = iPosT + 4

                        If iPosT > iLen Then iPosT = iLen

                        ChrBits = Asc(Mid$(mvarTexto, iPosT, 1)) - 59
                        ChrAscT = (ChrBits \ 16 And 3) * 64

                    Case 2 : ChrAscT = (ChrBits \ 4 And 3) * 64
                    Case 0
                        ChrAscT = (ChrBits And 3) * 64
                        ' Skips the packed character so iPos lands on the next group's first data
                        ' character.
                        iPos = iPos + 1

                End Select

                ' Restores the low 6 bits and ORs back the two high bits taken from ChrBits.
                Mid$(sChr, iFor2, 1) = Chr(ChrAsc Or ChrAscT)

            Next

            mvarTexto = sChr

            Exit Sub

' Any runtime error while unpacking jumps here.
Errvoid:
            mvarValido = 5
            mvarMsgErro = "Encriptação inválida"

        End Sub

        Private Sub Initializa()

            Dim lFor As Short
            Dim dVal As Double

            'passo 1: do conta saltos
            mvarSaltoFinal = 0
            mvarSaltoInicial = 0
            ' Rnd with a negative argument restarts the sequence from that argument. The generator
            ' state thus becomes a fixed function of the key, so both directions draw identical
            ' numbers.
            Call Randomize(Rnd(-1))

            For lFor = 1 To Len(mvarChave)
                ' Each key character reseeds from the previous state and its own code, so every
                ' character of the key shapes the stream.
                dVal = Rnd(-Rnd() * Asc(Mid$(mvarChave, lFor, 1)))
                Call Randomize(dVal)
                ' Sums each character code times its position; "ab" gives 97 + 98 × 2 = 293.
                mvarSaltoFinal = mvarSaltoFinal + Asc(Mid$(mvarChave, lFor, 1)) * lFor
            Next

            ' For 293, Mod 3 + 1 gives stride 3 and Mod 5 + 1 gives stride 4. An empty key gives 1
            ' and 1.
            mvarSaltoInicial = (mvarSaltoFinal Mod 3) + 1
            mvarSaltoFinal = (mvarSaltoFinal Mod 5) + 1

            'termina passo 1
        End Sub

    End Class
End Namespace
