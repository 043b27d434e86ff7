Namespace Cyraren.Classes
Public Class clsCriptar7
#Region "Variaveis"
	''Cmk=índice dinâmico
	Dim m_Chave As String
	''não Cmk=índice estático
	Dim m_dIni As Integer
	Dim m_dFim As Integer
	Dim m_Texto As String = ""
	Dim m_Crypta As String = ""
	Dim m_Mensagem As String
	Dim m_Valido As Short
	Dim m_CodigoSeguranca As String
	Dim m_Palavra As String
	Dim Rd As Random = Nothing
	Private Function Rand() As Double
		If Rd Is Nothing Then Return 0
		Return Rd.NextDouble()
	End Function

#End Region
#Region "Metodos publicos get"
	Public ReadOnly Property CodigoInterno() As Integer
		Get
			CodigoInterno = Val("" & m_CodigoSeguranca)

		End Get
	End Property
	''Retorna o código de segurança no formato 000-000000
	''PORTANTO o tamnho é sempre 6 digitos e por isto o Formate trabalha com 100000 
	Public ReadOnly Property CodigoSeguranca() As String
		Get
			Dim Resto As Integer
			Try
				Resto = CInt(Int(Val(m_CodigoSeguranca) * Val(Right(m_CodigoSeguranca, 2))) Mod 100000)
				CodigoSeguranca = Right(m_CodigoSeguranca, 3) & "-" & Resto.ToString("000000")
			Catch ex As Exception
				''Para Crypto não existe reversão divide por 2
				Resto = CInt(Int(Val(m_CodigoSeguranca) / 2 * Val(Right(m_CodigoSeguranca, 2))) Mod 100000)
				CodigoSeguranca = Right(m_CodigoSeguranca, 3) & "-" & Resto.ToString("000000")
			End Try

		End Get
	End Property
	''Retorna o texto
	Public ReadOnly Property Texto() As String
		Get
			Texto = m_Texto
		End Get
	End Property
	''retorna valor da crypta 
	Public ReadOnly Property Crypta() As String
		Get
			Crypta = m_Crypta
		End Get
	End Property
	''Retorna Mensagem de errro atual
	Public ReadOnly Property MensagemErro() As String
		Get
			Select Case m_Valido
				Case 0
					m_Mensagem = ""
				Case 1
					m_Mensagem = "Texto a encriptar vazio"
				Case 2
					m_Mensagem = "Código de Segurãnça inválido"
				Case 3
					m_Mensagem = "Inicialização(vazio)"
				Case 5
					m_Mensagem = "Texto de encriptação curto < 6"
				Case 4
					m_Mensagem = "Encriptação inválida"
			End Select
			MensagemErro = m_Mensagem
		End Get
	End Property
	''Retorna o numero do erro 
	Public ReadOnly Property NumErro() As Short
		Get
			NumErro = m_Valido
		End Get
	End Property
	''Retorna estado de processamento falso para Erro
	Public ReadOnly Property OperacaoOK() As Boolean
		Get
			OperacaoOK = m_Valido = 0
		End Get
	End Property
#End Region
#Region "Inicializações"
	Public Sub New()
		MyBase.new()
		' valor inicial palavra ou código
		m_Valido = 3
		m_Mensagem = ""

	End Sub

	Private Sub Initializa(ByVal Key As String)
		Dim Numero As Integer
		Dim SomaKey As Integer = 0
		m_dFim = 0
		m_dIni = 0
		''Baseado em todos os caracteres da chave
		For i As Short = 0 To Key.Length - 1
			SomaKey += Asc(Key.Substring(i, 1))
			m_dFim += Asc(Key.Substring(i, 1)) * i ''Calcular último digito do índice
		Next
		m_dIni = CInt((m_dFim Mod 3)) + 1
		m_dFim = CInt((m_dFim Mod 5)) + 1
		''Inicializa tabela randon com a soma da chave
		Rd = New Random(SomaKey)

		Numero = CInt(Int(Rand() * 100)) ''Agitar sequencia

	End Sub
#End Region
#Region "Acessar - Proibido acessar ou atribuir valores as variáveis internas"
	Public Function DoEncryptar(ByVal Palavra As String, ByVal Key As String) As Boolean
		m_Valido = -1
		m_Mensagem = "Arranque de codificação"
		''Encriptar mensagem depois adicionar 
		m_Chave = Key.Trim.ToUpper
		m_Texto = Palavra
		m_Crypta = ""
		m_Palavra = Palavra
		If Palavra.Length > 0 Then
			Initializa(Key)
			If Not Encrypta() Then
				Exit Function
			End If
			If FazTexto() Then m_Valido = 0
		Else
			m_Valido = 1
		End If
		DoEncryptar = OperacaoOK
	End Function
	''Gerar Código de segurança
	Public Function DoSeguranca(ByVal Palavra As String, ByVal Key As String) As Boolean
		m_Valido = -1
		m_Mensagem = "Gerar Código de segurança"
		''Encriptar mensagem depois adicionar 
		m_Chave = Key.Trim.ToUpper
		m_Texto = Palavra
		m_Crypta = ""
		m_Palavra = Palavra
		If Palavra.Length > 0 Then
			Initializa(Key)
			If FazCodigoSeguranca() Then m_Valido = 0

		Else
			m_Valido = 1
		End If
		DoSeguranca = OperacaoOK

	End Function
	Private Function FazCodigoSeguranca() As Boolean
		Dim I As Integer
		Dim Valor As Integer = 0

		FazCodigoSeguranca = True
		''Soma ponderada dos caracteres (peso de 1 a 13)
		For I = 0 To m_Palavra.Length - 1
			Valor += Asc(m_Palavra.Substring(I, 1)) * (I Mod 13 + 1)
		Next

		If m_Palavra.Length > 0 Then
			m_CodigoSeguranca = Valor.ToString("000000000")
			m_Palavra = Valor.ToString("000000000") & m_Palavra & Valor.ToString("000000000")
			FazCodigoSeguranca = True
		Else
			m_CodigoSeguranca = "000000000"
			m_Valido = 1
			FazCodigoSeguranca = False
		End If

	End Function


	Private Function Encrypta() As Boolean
		If Not FazCodigoSeguranca() Then Return False

		Dim I, Ind, A, B As Integer
		Dim j As Short
		Dim Valor As Short
		Dim CharX As Char

		''Mudar as posições do texto com máscara
		''_________________________________________________________________________________
		''Inverter posição em forma alternada 
		A = 0 : B = m_Palavra.Length - 1
		While A < B
			CharX = m_Palavra.Substring(A, 1)
			Mid(m_Palavra, A + 1, 1) = m_Palavra.Substring(B, 1)
			Mid(m_Palavra, B + 1, 1) = CharX
			A += m_dIni
			B -= m_dIni
		End While
		''inverter mais uma vez (padrão dos bits)
		A = 0 : B = m_Palavra.Length - 1
		While A < B
			CharX = m_Palavra.Substring(A, 1)
			Mid(m_Palavra, A + 1, 1) = m_Palavra.Substring(B, 1)
			Mid(m_Palavra, B + 1, 1) = CharX
			A += m_dFim
			B -= m_dFim
		End While
		'Fazer de forma repetitiva com os caracteres
		For I = 0 To m_Palavra.Length - 1
			Valor = Asc(m_Palavra.Substring(I, 1))
			j = CShort(Int(Rand() * 7))
			''Ind randon Protocolo
			Ind = 40
			While j > 0
				Ind += CInt(Int(Rand() * 7))
				j -= 1
			End While
			j = CShort(Int(Ind + (Rand() * 178)))
			Mid(m_Palavra, I + 1, 1) = Chr(Valor Xor j)
		Next

		Return True
	End Function
	Private Function FazTexto() As Boolean
		''A palavra é estruturada para limitar sua leitura pelo ser humano
		''Apenas organiza os dados mas não comprime
		Dim I, A, Tam, Sal As Integer
		Dim Valor As Short
		Dim Book As Short
		Dim Aux As String
		Tam = Len(m_Palavra)
		Sal = Tam + (Tam + 2) \ 3
		Aux = Space(Sal)
		For I = 1 To Tam
			Valor = Asc(Mid(m_Palavra, I, 1))
			A += 1
			Mid(Aux, A, 1) = Chr((Valor And 63) + 59)
			Select Case I Mod 3
				Case 1
					Book = Book Or ((Valor \ 64) * 16)
				Case 2
					Book = Book Or ((Valor \ 64) * 4)
				Case 0
					Book = Book Or (Valor \ 64)
					A += 1
					Mid(Aux, A, 1) = Chr(Book + 59)
					Book = 0
			End Select
		Next
		If Tam Mod 3 Then
			A += 1
			Mid(Aux, A, 1) = Chr(Book + 59)
		End If
		m_Palavra = Aux
		'' inverter string para ficar mais seguro
		Aux = ""
		For I = m_Palavra.Length - 1 To 0 Step -1
			Aux += m_Palavra.Substring(I, 1)
		Next
		m_Crypta = Aux
		FazTexto = True
	End Function

	Public Function DoDescryptar(ByVal Encryptada As String, ByVal Key As String) As Boolean
		''tenta descriptar e adiciona ao texto descriptado
		m_Valido = 1
		m_Crypta = Encryptada
		m_Chave = LCase(Trim(Key))
		m_Texto = ""
		m_Palavra = Encryptada
		If m_Crypta.Length > 0 Then
			Initializa(Key)
			If DesFazTexto() Then
				If Not Descrypta() Then Exit Function
				m_Valido = 0
			End If
		Else
			m_Valido = 1
			m_Mensagem = "Texto a encriptar vazio"
		End If
		DoDescryptar = OperacaoOK
	End Function
	Private Function DesFazTexto() As Boolean
		Dim I As Integer
		Dim Tam As Integer
		Dim Sal As Integer
		Dim Pal As Integer
		Dim ValA, Valx As Short
		Dim Valb As Integer
		Dim Aux As String
		Dim K As Integer
		'' inverter string para ficar mais seguro
		Aux = ""
		For K = m_Palavra.Length - 1 To 0 Step -1
			Aux += m_Palavra.Substring(K, 1)
		Next
		m_Palavra = Aux
		Try
			K = 0
			Tam = Len(m_Palavra)
			Sal = (Tam - 1) - (Tam - 1) \ 4
			Aux = Space(Sal)
			For I = 1 To Sal
				K += 1
				ValA = CShort(Asc(Mid(m_Palavra, K, 1)) - 59)
				Select Case I Mod 3
					Case 1
						Pal += 4
						If Pal > Tam Then Pal = Tam
						Valb = CShort(Asc(Mid(m_Palavra, Pal, 1)) - 59)
						Valx = CShort(CShort(Valb \ 16) And 3) * 64
					Case 2
						Valx = CShort(CShort(Valb \ 4) And 3) * 64
					Case 0
						Valx = CShort(CShort(Valb And 3) * 64)
						K += 1
				End Select
				Mid(Aux, I, 1) = Chr(ValA Or Valx)
			Next
		Catch ex As Exception
			MsgBox(ex.Message)
		End Try
		m_Palavra = Aux
		Return True
	End Function


	''_______________________________________________________________________________________________________________________________
	Private Function Descrypta() As Boolean
		Dim ValA, Valx As Short
		Dim I, A, B, C, D As Integer
		Dim AuxX As Char

		Dim Cdgs, Strx As String
		Strx = ""
		Cdgs = ""
		Dim StrA As String = ""
		''retirada de bitys do código protegido
		For I = 0 To m_Palavra.Length - 1
			ValA = CShort(Asc(m_Palavra.Substring(I, 1)))
			''Salto controlado em random
			''Mesmo xor(^)
			Valx = CShort(Int(Rand() * 7))
			D = 40
			While Valx > 0
				D += CInt(Int((Rand() * 7)))
				Valx -= 1
			End While
			Valx = CShort(Int(D + (Rand() * 178)))
			Mid(m_Palavra, I + 1, 1) = Chr(ValA Xor Valx)
		Next

		''_________________________________________________________________________________
		''inverter mais uma vez (padrão dos bits)
		C = 0 : B = m_Palavra.Length - 1
		While C < B
			AuxX = m_Palavra.Substring(C, 1)
			Mid(m_Palavra, C + 1, 1) = m_Palavra.Substring(B, 1)
			Mid(m_Palavra, B + 1, 1) = AuxX
			C += m_dFim
			B -= m_dFim
		End While

		''Inverter posição em forma alternada 
		C = 0 : B = m_Palavra.Length - 1
		While C < B
			AuxX = m_Palavra.Substring(C, 1)
			Mid(m_Palavra, C + 1, 1) = m_Palavra.Substring(B, 1)
			Mid(m_Palavra, B + 1, 1) = AuxX
			C += m_dIni
			B -= m_dIni
		End While
		''Texto tem 9 códigos + texto + 9 códigos (mais de 18)
		If m_Palavra.Length > 18 Then
			Strx = Right(m_Palavra, 9) ''Códido de segurança formatado
			Cdgs = Left(m_Palavra, 9) ''Código formatado de segurança
			m_Palavra = m_Palavra.Substring(9, m_Palavra.Length - 18)
			''Calcula se o crypta não esta modificado apenas em A
			A = 0
			For I = 0 To m_Palavra.Length - 1
				A += Asc(m_Palavra.Substring(I, 1)) * (I Mod 13 + 1)
			Next
			''A Chave deve ser correspondente trabalha com código
			If (Val(Strx) = A) And (Strx = Cdgs) Then
				m_Valido = 0
				m_Mensagem = ""
				m_Texto = m_Palavra
			Else
				''Verifica se o código começa com A
				StrA = CStr(A)
				If Cdgs = Mid(StrA, 1, Len(Cdgs)) Then
					m_Valido = 0
					m_Mensagem = ""
					m_Texto = m_Palavra
				Else
					m_Valido = 2
					m_Texto = "" 'Não informaro texto errado
				End If

			End If
		ElseIf m_Palavra.Length = 0 Then
			Cdgs = ""
			m_Valido = 0
			m_Texto = ""
		Else
			Cdgs = ""
			m_Valido = 4
			m_Texto = ""
		End If
		If m_Valido > 0 Then
			m_Texto = ""
			m_CodigoSeguranca = "000000000"
			Return False
		Else
			m_CodigoSeguranca = Strx
			Return True
		End If

	End Function
#End Region
#Region "Versões antiga e modificaões"
	''Encripta e representa cada caractere por 3 digitos
	Public Function EncryptarNumber(ByVal Palavra As String, ByVal Key As String) As Boolean
		'A palavra esta ficando grande por 3 vezes
		If DoEncryptar(Palavra, Key) Then
			ColocarNumerosCrypta()
			Return True
		End If

	End Function
	Private Function ColocarNumerosCrypta() As Boolean
		Dim I As Integer
		Dim Booker As String = ""
		For I = 0 To Crypta.Length - 1
			Booker = Asc(Crypta.Substring(I, 1)).ToString("000") & Booker
		Next
		m_Crypta = Booker
		Return True
	End Function
	Public Function DecryptNumber(ByVal Palavra As String, ByVal Key As String) As Boolean

		If RetirarNumerosCrypta(Palavra) Then
			Return DoDescryptar(Palavra, Key)
		End If

	End Function
	''Ao verificar um código crypta ele será validado primeiro
	Private Function RetirarNumerosCrypta(ByRef Palavra As String) As Boolean
		Dim I As Integer
		Dim Booker As String = ""
		For I = 0 To Palavra.Length - 1 Step 3
			Booker = Chr(CInt(Palavra.Substring(I, 3))) & Booker
		Next
		Palavra = Booker
		Return True
	End Function
#End Region
End Class
End Namespace
