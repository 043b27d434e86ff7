' Builds the SAF-T product and customer lists for the export by reading rows from SQL Server
' through m_Conn, turning each row into a Product or Customer object and appending it to an Object
' array the caller passes ByRef. Each function first runs a no-op UPDATE through ComandoSQL and
' takes the number it returns as the row count, which sets the maximum of the BarraV progress bar.
' It then reads the rows with a SqlDataReader, using the connection string's Connect Timeout as
' the command timeout. Errors are shown with MsgBox and turn into a False return, and the bar is
' reset to zero at the end.
Imports System.Xml.Serialization

Partial Public Class frmSAFT
    Inherits System.Windows.Forms.Form

#Region "  Designer  "

#End Region

#Region "   Preencher Artigos e Clientes   "

    Private Function PreencherProdutos(ByRef Item() As Object) As Boolean

        ' The result stays True unless a Catch below sets it to False; the only other way out is
        ' the early Return False when the count UPDATE fails.
        PreencherProdutos = True
        Dim SQLCmd As SqlClient.SqlCommand
        Dim SQLBuilder As New SqlClient.SqlConnectionStringBuilder(m_Connect)
        Dim SQL = ""
        ' Joining with "" turns the builder value into text, which VB then converts implicitly to
        ' Integer; e.g. "Connect Timeout=30" gives 30 seconds, which is reused as the timeout of
        ' every command here.
        Dim Timeout As Integer = "" & SQLBuilder.Item("Connect Timeout")
        Dim Com As New ComandoSQL(m_Conn, Timeout)
        Dim InsProd As Integer = 0, InsRef As Integer = 0

        'GERAR TABELA
        AddInfo("Passar Produtos...")
        InsProd = Com.Execute("UPDATE PRODUTO SET Registo = Registo")
        If (Not Com.Falhou) Then
            ' The second count runs only if the first succeeded, and its WHERE matches the filter
            ' of the TipoLinhaCC query below.
            InsRef = Com.Execute("UPDATE TipoLinhaCC SET Registo = Registo WHERE TipoEntidadeCC < 2 ")
        End If
        If (Com.Falhou) Then
            MsgBox("FALHA AO GERAR TABELA DE PRODUTOS:" & Com.Mensagem)
            Return False
        End If
        With BarraV
            .Value = 0
            ' One progress step is taken for each product row and each line-type row read below.
            .Maximum = InsRef + InsProd
        End With

        Dim SQLReader As SqlClient.SqlDataReader = Nothing

        SQLCmd = m_Conn.CreateCommand()

        Try

            ' Products with a blank reference are skipped. EAN falls back to the reference when
            ' the barcode is empty, and SAFTProduto 0, 1 and anything else map to P, S and O.
            SQL = " SELECT IdProduto, RefProduto, DescProduto, " & _
                  " ISNULL(DescFamilia,'#Não Preenchida#') as Grupo, " & _
                  " CASE WHEN LEN(LTRIM(RTRIM(CodBarraProduto))) = 0 THEN RefProduto ELSE CodBarraProduto END AS EAN, " & _
                  " CASE SAFTProduto WHEN 0 THEN 'P' WHEN 1 THEN 'S' ELSE 'O' END AS SAFT " & _
                  " FROM Produto AS P " & _
                  " LEFT JOIN Familia AS T ON P.IdFamilia = T.IdFamilia " & _
                  " WHERE LEN(RTRIM(LTRIM(RefProduto))) > 0 " & _
                  " ORDER BY IdProduto "

            With SQLCmd
                .CommandText = SQL
                .CommandTimeout = Timeout
                .CommandType = CommandType.Text
                SQLReader = .ExecuteReader
            End With

            Dim Produt As Product

            Do While (SQLReader.Read)

                BarraV.Value += 1

                Produt = New Product

                With Produt
                    ' The "P:" prefix keeps product codes apart from the "R:" codes of line types
                    ' in the same array; e.g. IdProduto 12 gives "P:12".
                    .ProductCode = "P:" & CInt("" & SQLReader.GetValue(SQLReader.GetOrdinal("IdProduto"))).ToString
                    .ProductDescription = "" & SQLReader.GetValue(SQLReader.GetOrdinal("DescProduto"))
                    .ProductGroup = "" & SQLReader.GetValue(SQLReader.GetOrdinal("Grupo"))

                    .ProductNumberCode = "" & SQLReader.GetValue(SQLReader.GetOrdinal("EAN"))

                    Dim SaftTipo = CStr(SQLReader.GetValue(SQLReader.GetOrdinal("SAFT"))).ToUpper

                    If (SaftTipo = "O") Then
                        .ProductType = SAFTv3.ProductType.O
                    ElseIf (SaftTipo = "P") Then
                        .ProductType = SAFTv3.ProductType.P
                    ElseIf (SaftTipo = "S") Then
                        .ProductType = SAFTv3.ProductType.S
                    ElseIf (SaftTipo = "I") Then
                        .ProductType = SAFTv3.ProductType.I
                    End If

                    ' A NULL barcode comes back as NULL from the CASE and becomes "" after the
                    ' join, so it falls back here to the product code, e.g. "P:12".
                    If (.ProductNumberCode.Trim.Length = 0) Then .ProductNumberCode = .ProductCode
                    If (.ProductDescription.Trim.Length = 0) Then .ProductDescription = "#Não preenchida#"

                End With

                ' Each append grows the array by one slot and copies it. Item must already be an
                ' array (possibly empty), because Item.Length is read on Nothing otherwise. New
                ' entries go after whatever the caller already put there.
                ReDim Preserve Item(Item.Length)
                Item(Item.Length - 1) = Produt

            Loop

            ' The reader must be closed before SQLCmd runs again on the same connection, because
            ' the connection cannot have a second reader open while this one is still open.
            SQLReader.Close()

            'Acrescentar o texto Livre
            Produt = New Product
            ' A fixed "TEXTO LIVRE" product with code P:-1 and type O is always added after the
            ' real products.
            With Produt
                .ProductCode = "P:-1"
                .ProductDescription = "TEXTO LIVRE"
                .ProductGroup = "TEXTO LIVRE"
                .ProductNumberCode = "P:-1"
                .ProductType = SAFTv3.ProductType.O
            End With
            ReDim Preserve Item(Item.Length)
            Item(Item.Length - 1) = Produt


            'PASSAR TIPOS DE DOCUMENTOS DE COMPRA
            SQL = " SELECT IdTipoCC, CodTipoCC, DescTipoCC, " & _
                  " ISNULL(DescGrupoRefCC,'#Não Preenchida#') as Grupo, " & _
                  " CodTipoCC AS EAN, " & _
                  " CASE SAFTTipoCC WHEN 0 THEN 'P' WHEN 1 THEN 'S' ELSE 'O' END AS SAFT " & _
                  " FROM TipoLinhaCC AS P " & _
                  " LEFT JOIN GrupoRefCC AS T ON P.IdGrupoRefCC = T.IdGrupoRefCC " & _
                  " WHERE TipoEntidadeCC < 2 " & _
                  " ORDER BY IdTipoCC "

            With SQLCmd
                .CommandText = SQL
                .CommandTimeout = Timeout
                .CommandType = CommandType.Text
                SQLReader = .ExecuteReader
            End With

            Do While (SQLReader.Read)

                BarraV.Value += 1
                Produt = New Product

                With Produt
                    ' Line types get the "R:" prefix; e.g. IdTipoCC 7 gives "R:7". Unlike
                    ' products, there is no fallback to the code when CodTipoCC is blank.
                    .ProductCode = "R:" & CInt(SQLReader.GetValue(SQLReader.GetOrdinal("IdTipoCC"))).ToString
                    .ProductDescription = "" & SQLReader.GetValue(SQLReader.GetOrdinal("DescTipoCC"))
                    .ProductGroup = CStr(SQLReader.GetValue(SQLReader.GetOrdinal("Grupo")))

                    .ProductNumberCode = "" & SQLReader.GetValue(SQLReader.GetOrdinal("EAN"))

                    Dim SaftTipo = CStr(SQLReader.GetValue(SQLReader.GetOrdinal("SAFT"))).ToUpper

                    If (SaftTipo = "O") Then
                        .ProductType = SAFTv3.ProductType.O
                    ElseIf (SaftTipo = "P") Then
                        .ProductType = SAFTv3.ProductType.P
                    ElseIf (SaftTipo = "S") Then
                        .ProductType = SAFTv3.ProductType.S
                    ElseIf (SaftTipo = "I") Then
                        .ProductType = SAFTv3.ProductType.I
                    End If

                    If (.ProductDescription.Trim.Length = 0) Then .ProductDescription = "#Não preenchida#"

                End With

                ReDim Preserve Item(Item.Length)
                Item(Item.Length - 1) = Produt

            Loop

            SQLReader.Close()

            'Acrescentar o texto Livre
            Produt = New Product
            ' A matching "TEXTO LIVRE" entry, R:-1, closes the line-type part of the list.
            With Produt
                .ProductCode = "R:-1"
                .ProductDescription = "TEXTO LIVRE"
                .ProductGroup = "TEXTO LIVRE"
                .ProductNumberCode = "R:-1"
                .ProductType = SAFTv3.ProductType.O
            End With
            ReDim Preserve Item(Item.Length)
            Item(Item.Length - 1) = Produt


        Catch SQLEx As SqlClient.SqlException

            ' On any failure, the items appended before the error stay in Item. The caller only
            ' learns of the failure through the False result.
            PreencherProdutos = False
            MsgBox("Erro SQL em Produtos:" & SQLEx.Message)

        Catch DTEx As DataException

            PreencherProdutos = False
            MsgBox("Erro DATA em Produtos:" & DTEx.Message)

        Catch Ex As Exception

            PreencherProdutos = False
            MsgBox("Erro em Produtos:" & Ex.Message)

        Finally
            ' This closes the reader if an exception left it open; calling Close on a reader that
            ' is already closed has no effect.
            If SQLReader IsNot Nothing Then SQLReader.Close()
        End Try

        ' The bar is reset whether the run succeeded or failed.
        BarraV.Value = 0
    End Function

    Private Function PreencherClientes(ByRef Item() As Object) As Boolean

        PreencherClientes = True
        Dim SQLCmd As SqlClient.SqlCommand
        Dim SQLBuilder As New SqlClient.SqlConnectionStringBuilder(m_Connect)
        Dim SQL = ""
        Dim Timeout As Integer = "" & SQLBuilder.Item("Connect Timeout")
        Dim Com As New ComandoSQL(m_Conn, Timeout)
        Dim Info As String = "", Inserts = 0

        'GERAR TABELA
        Inserts = Com.Execute("UPDATE Cliente SET Registo = Registo")

        If (Com.Falhou) Then
            MsgBox("FALHA AO GERAR TABELA DE CLIENTES:" & Com.Mensagem)
            Return False
        End If

        With BarraV
            .Value = 0
            .Maximum = Inserts
        End With

        AddInfo("Passar Clientes...")

        Dim SQLReader As SqlClient.SqlDataReader = Nothing
        SQLCmd = m_Conn.CreateCommand()

        Try

            ' Spaces are removed from the tax id. Country is PT when the client has no IdPais,
            ' otherwise ISOPais, or CodPais when ISOPais is empty.
            SQL = " SELECT IdEntidade, NomeEntidade, " & _
                  " REPLACE(NCTREntidade,' ', '') as NIF, " & _
                  " CASE WHEN ISNULL(P.IdPais,-1) = -1 THEN 'PT' ELSE " & _
                  " CASE WHEN LEN(ISNULL(P.ISOPais,'')) = 0 THEN P.CodPais " & _
                  " ELSE P.ISOPais END END AS Country, " & _
                  " MoraEntidade, LocaEntidade, CPostalEntidade, " & _
                  " TeleEntidade, FaxEntidade, EMailEntidade, PaginaWebEntidade " & _
                  " FROM Cliente AS E " & _
                  " LEFT JOIN Paises AS P ON E.IdPais = P.IdPais " & _
                  " ORDER BY CodEntidade "

            With SQLCmd
                .CommandText = SQL
                .CommandTimeout = Timeout
                .CommandType = CommandType.Text
                SQLReader = .ExecuteReader
            End With

            Dim Cust As Customer

            Do While (SQLReader.Read)

                BarraV.Value += 1

                Cust = New Customer

                With Cust
                    ' CustomerID is the bare IdEntidade as text, with no prefix. AccountID is
                    ' always the fixed text "Desconhecido".
                    .CustomerID = "" & "" & SQLReader.GetValue(SQLReader.GetOrdinal("IdEntidade"))
                    .AccountID = "Desconhecido"
                    .CompanyName = "" & SQLReader.GetValue(SQLReader.GetOrdinal("NomeEntidade"))
                    ' This tax id is replaced later by 999999990 when it is blank or contains
                    ' CONS, CF, CS or five underscores, in any letter case. The match is by
                    ' substring, so "Cons. Final" and "CS123" are both replaced.
                    .CustomerTaxID = "" & SQLReader.GetValue(SQLReader.GetOrdinal("NIF"))
                    Info = "" & SQLReader.GetValue(SQLReader.GetOrdinal("TeleEntidade"))
                    ' Optional contact fields are set only when non-blank; otherwise they keep the
                    ' values a new Customer starts with.
                    If (Info.Trim.Length > 0) Then .Telephone = Info
                    Info = "" & SQLReader.GetValue(SQLReader.GetOrdinal("FaxEntidade"))
                    If (Info.Trim.Length > 0) Then .Fax = Info
                    Info = "" & SQLReader.GetValue(SQLReader.GetOrdinal("EMailEntidade"))
                    If (Info.Trim.Length > 0) Then .Email = Info
                    Dim Site = "" & SQLReader.GetValue(SQLReader.GetOrdinal("PaginaWebEntidade"))
                    If (Site.Trim.Length > 0) Then .Website = Site

                    'Morada
                    .BillingAddress = New AddressStructure

                    With .BillingAddress
                        Info = "" & SQLReader.GetValue(SQLReader.GetOrdinal("LocaEntidade"))
                        If (Info.Trim.Length > 0) Then
                            .City = Info
                        Else
                            .City = "Desconhecido"
                        End If

                        .AddressDetail = "" & SQLReader.GetValue(SQLReader.GetOrdinal("MoraEntidade"))

                        Info = "" & SQLReader.GetValue(SQLReader.GetOrdinal("CPostalEntidade"))
                        If (Info.Trim.Length > 0) Then
                            ' The postal code is the text before the first space of the trimmed
                            ' value; e.g. "4000-123 PORTO" gives "4000-123". With no space, IndexE
                            ' is -1 and the whole untrimmed value is kept.
                            Dim IndexE As Integer = Info.Trim.IndexOf(" ")
                            If (IndexE > 0) Then
                                .PostalCode = Info.Trim.Substring(0, IndexE)
                            Else
                                .PostalCode = Info
                            End If
                        Else
                            .PostalCode = "Desconhecido"
                        End If
                        ' The code is cut to at most 20 characters, which also applies to the
                        ' whole-value case above.
                        If (.PostalCode.Length > 20) Then .PostalCode = .PostalCode.Substring(0, 20)

                        .Country = "" & SQLReader.GetValue(SQLReader.GetOrdinal("Country"))
                        ' "Portugal" in any letter case, or a blank value, becomes "PT". Other
                        ' values are kept as the query returned them.
                        If (.Country.ToUpper = "PORTUGAL" Or .Country.Trim.Length = 0) Then .Country = "PT"

                    End With

                    'Sem NIF
                    If (.CustomerTaxID.Trim.Length = 0 Or .CustomerTaxID.ToUpper.IndexOf("CONS") >= 0 Or .CustomerTaxID.ToUpper.IndexOf("CF") >= 0 Or .CustomerTaxID.ToUpper.IndexOf("_____") >= 0 Or .CustomerTaxID.ToUpper.IndexOf("CS") >= 0) Then _
                      .CustomerTaxID = "999999990"

                    ' Blank names and addresses get placeholder texts so that these fields are
                    ' never empty.
                    If (.CompanyName.Trim.Length = 0) Then .CompanyName = "#Não preenchida no Ficheiro#"
                    If (.BillingAddress.AddressDetail.Trim.Length = 0) Then .BillingAddress.AddressDetail = "#Não preenchido no Ficheiro#"
                    .SelfBillingIndicator = "0"
                End With

                ' The customer is appended the same way as products, one slot at a time, after any
                ' entries already in Item.
                ReDim Preserve Item(Item.Length)
                Item(Item.Length - 1) = Cust

            Loop

            SQLReader.Close()

        Catch SQLEx As SqlClient.SqlException

            ' As with products, customers added before the error stay in Item, and the False
            ' result is the caller's only signal.
            PreencherClientes = False
            MsgBox("Erro SQL em Clientes:" & SQLEx.Message)

        Catch DTEx As DataException

            PreencherClientes = False
            MsgBox("Erro DATA em Clientes:" & DTEx.Message)

        Catch Ex As Exception

            PreencherClientes = False
            MsgBox("Erro em Clientes:" & Ex.Message)

        Finally
            If SQLReader IsNot Nothing Then SQLReader.Close()
        End Try

        BarraV.Value = 0

    End Function

#End Region

End Class
