Imports System.Data.SqlClient

Partial Public Class frmSAFT
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The SAF-T code of a SAFTTipoDoc: 1 FT, 2 ND, 3 AA, 4 NC, 5 TD, 6 DA, 7 VD, 8 TV.
    ''' </summary>
    Private Function GetSiglaDocSAFT(ByVal SAFTTipoDoc As Integer) As String
        ' Choose counts from 1 and returns Nothing for any index outside 1 to 8, such as 0 or 9.
        Return Choose(SAFTTipoDoc, "FT", "ND", "AA", "NC", "TD", "DA", "VD", "TV")
    End Function

    Private Function GetInvoiceTypeDocSAFT(ByVal SAFTTipoDoc As Integer) As InvoiceType
        ' The two-letter code is parsed as an InvoiceType member name, so 4 gives "NC" and then
        ' InvoiceType.NC. An index outside 1 to 8 gives Parse no name, and Parse throws.
        Return [Enum].Parse(GetType(InvoiceType), GetSiglaDocSAFT(SAFTTipoDoc))
    End Function

    ''' <summary>
    ''' The number after the "/" of a stored number: "FT A/125" gives 125.
    ''' </summary>
    Private Function NumeroDocumento(ByVal InvoiceNo As String) As Integer
        ' With no "/", LastIndexOf gives -1 and the whole string is read. Val stops at the first
        ' character that is not part of a number, so "A/12B" gives 12 and an empty tail gives 0.
        Return CInt(Val(InvoiceNo.Substring(InvoiceNo.LastIndexOf("/") + 1)))
    End Function

    ''' <summary>
    ''' Credit SAF-T types (NC, TD, DA) need a credit account type (TipoCCDoc 1 or 3), the others a
    ''' debit one.
    ''' </summary>
    Private Function ValidoCFGDocSAFT(ByVal TipoDoc As Integer, ByVal TipoCCDoc As Integer, ByVal SAFTTipoDoc As Integer) As Boolean
        ' Types 4, 5 and 6 are NC, TD and DA in GetSiglaDocSAFT's order.
        Dim SAFTCredito As Boolean = (SAFTTipoDoc = 4 Or SAFTTipoDoc = 5 Or SAFTTipoDoc = 6)
        ' Two Booleans are compared, so the check passes when both are credit or both are debit.
        ' For example, SAFTTipoDoc 4 with TipoCCDoc 3 gives True = True.
        If SAFTCredito = (TipoCCDoc = 1 Or TipoCCDoc = 3) Then Return True
        MsgBox("O tipo de documento " & TipoDoc.ToString & " (" & GetSiglaDocSAFT(SAFTTipoDoc) & ") tem o tipo de conta corrente " & TipoCCDoc.ToString & _
               IIf(SAFTCredito, ", que não é de crédito.", ", que não é de débito."), MsgBoxStyle.Critical, "Configuração SAF-T")
        Return False
    End Function

    ''' <summary>
    ''' Tax is always IVA for region PT, and Taxa is written as a percentage. The CC path passes the
    ''' same rate divided by 100 to its VAT routine, so a rate of 23 is stored as 23.
    ''' </summary>
    Private Function NovaLinha(ByVal Numero As Integer, ByVal ProductCode As String, ByVal Descricao As String, ByVal Quantidade As Decimal, _
                               ByVal Unidade As String, ByVal Preco As Decimal, ByVal Data As Date, ByVal DescLinha As String, _
                               ByVal Valor As Decimal, ByVal DocCredito As Boolean, ByVal Taxa As Decimal) As SourceDocumentsSalesInvoicesInvoiceLine
        Dim Linha As New SourceDocumentsSalesInvoicesInvoiceLine
        With Linha
            .LineNumber = Numero
            .ProductCode = ProductCode
            .ProductDescription = Descricao
            .Quantity = Quantidade
            .UnitOfMeasure = Unidade
            .UnitPrice = Preco
            .TaxPointDate = Data
            .Description = DescLinha
            ' ItemElementName tells the serializer whether Item is written as CreditAmount or
            ' DebitAmount, so it must be set together with Item.
            .ItemElementName = IIf(DocCredito, ItemChoiceType2.CreditAmount, ItemChoiceType2.DebitAmount)
            .Item = Valor
            .Tax = New Tax
            .Tax.TaxType = TaxType.IVA
            .Tax.TaxCountryRegion = "PT"
            .Tax.ItemElementName = ItemChoiceType3.TaxPercentage
            .Tax.Item = Taxa
        End With
        Return Linha
    End Function

    ''' <summary>
    ''' One Line per LinhaDocumento row, read on its own connection because a reader stays open on
    ''' m_Conn. TotNet comes in as the header's net and goes out as the lines' net sum; Preencheu
    ''' says whether the two agree.
    ''' </summary>
    Private Function PreencherLinhas(ByRef Linhas() As SourceDocumentsSalesInvoicesInvoiceLine, ByVal IdDocumento As Integer, ByVal DocCredito As Boolean, _
                                     ByVal DataEntrega As Date, ByRef TotNet As Decimal, ByRef Preencheu As Boolean, ByVal TaxaIVA As Decimal) As Boolean
        Dim Soma As Decimal = 0
        Dim Taxa As Object
        ' Linhas is cleared first. A document with no rows then returns True with Linhas Nothing
        ' and a sum of 0, and Preencheu is True only if the header net was also 0.
        Linhas = Nothing
        Try
            Using Conn As New SqlConnection(m_Connect)
                Conn.Open()
                Dim cmd As SqlCommand = Conn.CreateCommand()
                cmd.CommandText = "SELECT L.NumLinhaDoc, L.IdProduto, ISNULL(P.DescProduto, 'TEXTO LIVRE') AS DescProduto, L.DesProduto, " & _
                                  " L.QuantLinhaDoc, L.UnidLinhaDoc, L.PvpLinhaDoc, L.IvaLinhaDoc, L.LiquidoLinhaDoc " & _
                                  " FROM LinhaDocumento AS L LEFT JOIN Produto AS P ON L.IdProduto = P.IdProduto " & _
                                  " WHERE L.IdDocumento = @IdDocumento ORDER BY L.NumLinhaDoc"
                cmd.Parameters.AddWithValue("@IdDocumento", IdDocumento)
                Using dr As SqlDataReader = cmd.ExecuteReader()
                    While dr.Read
                        Taxa = dr("IvaLinhaDoc")
                        ' A NULL line rate falls back to the caller's TaxaIVA.
                        If IsDBNull(Taxa) Then Taxa = TaxaIVA
                        ' The new upper bound equals the old length, so the array grows by one on
                        ' each row.
                        If Linhas Is Nothing Then ReDim Linhas(0) Else ReDim Preserve Linhas(Linhas.Length)
                        ' A missing product gets "TEXTO LIVRE" from the ISNULL. A NULL IdProduto
                        ' gives just "P:", and prefixing with "" turns NULL unit or text into an
                        ' empty string.
                        Linhas(Linhas.Length - 1) = NovaLinha(dr("NumLinhaDoc"), "P:" & dr("IdProduto").ToString, dr("DescProduto"), dr("QuantLinhaDoc"), _
                                                              "" & dr("UnidLinhaDoc"), dr("PvpLinhaDoc"), DataEntrega, "" & dr("DesProduto"), _
                                                              dr("LiquidoLinhaDoc"), DocCredito, Taxa)
                        Soma += dr("LiquidoLinhaDoc")
                    End While
                End Using
            End Using
        Catch ex As Exception
            ' This path returns before Preencheu and TotNet are set, so both keep the caller's
            ' values. Linhas may still hold the rows read before the error.
            MsgBox("Erro nas Linhas do Documento " & IdDocumento.ToString & ":" & ex.Message)
            Return False
        End Try
        ' The comparison must come before TotNet is overwritten. For example, a header of 100.00
        ' with lines of 60.00 and 39.99 gives Preencheu False and TotNet 99.99.
        Preencheu = (Soma = TotNet)
        TotNet = Soma
        Return True
    End Function

    ''' <summary>
    ''' One Line per LinhaCCorrente row of an account entry. The amounts include VAT, which is taken
    ''' out at TaxaIVA. When its lines do not add up to TotDoc it returns False with TotIva = -1.
    ''' </summary>
    Private Function PreencherLinhasCC(ByRef Linhas() As SourceDocumentsSalesInvoicesInvoiceLine, ByVal IdCC As Integer, ByVal DocCredito As Boolean, _
                                       ByVal Data As Date, ByVal TotDoc As Decimal, ByRef TotIva As Decimal, ByVal TaxaIVA As Decimal, _
                                       ByRef Preencheu As Boolean, ByRef NrLinhas As Integer) As Boolean
        Dim Soma As Decimal = 0, Valor As Decimal, Iva As Decimal
        Linhas = Nothing
        ' These are zeroed before the query. An error part way through still leaves the partial
        ' totals in TotIva and NrLinhas.
        TotIva = 0
        NrLinhas = 0
        Try
            Using Conn As New SqlConnection(m_Connect)
                Conn.Open()
                Dim cmd As SqlCommand = Conn.CreateCommand()
                cmd.CommandText = "SELECT L.IdTipoCC, ISNULL(T.DescTipoCC, 'TEXTO LIVRE') AS DescTipoCC, L.DescLinhaCC, L.ValorLinhaCC " & _
                                  " FROM LinhaCCorrente AS L LEFT JOIN TipoLinhaCC AS T ON L.IdTipoCC = T.IdTipoCC " & _
                                  " WHERE L.IdCC = @IdCC ORDER BY L.IdLinhaCC"
                cmd.Parameters.AddWithValue("@IdCC", IdCC)
                Using dr As SqlDataReader = cmd.ExecuteReader()
                    While dr.Read
                        NrLinhas += 1
                        Valor = dr("ValorLinhaCC")
                        ' The rate goes in as a fraction, so a TaxaIVA of 23 is passed as 0.23.
                        Iva = Cyraren.Rotinas.CalculoIvaInc(False, Valor, TaxaIVA / 100, 2)
                        If Linhas Is Nothing Then ReDim Linhas(0) Else ReDim Preserve Linhas(Linhas.Length)
                        ' Each entry becomes one "UN" at the net Valor - Iva, with code "R:" plus
                        ' its type id. NrLinhas doubles as the line number, counting 1, 2, 3 in
                        ' IdLinhaCC order.
                        Linhas(Linhas.Length - 1) = NovaLinha(NrLinhas, "R:" & dr("IdTipoCC").ToString, dr("DescTipoCC"), 1, "UN", Valor - Iva, Data, _
                                                              "" & dr("DescLinhaCC"), Valor - Iva, DocCredito, TaxaIVA)
                        ' Soma adds the gross amounts, because TotDoc is checked against those
                        ' below.
                        Soma += Valor
                        TotIva += Iva
                    End While
                End Using
            End Using
        Catch ex As Exception
            MsgBox("Erro nas Linhas do Documento CC " & IdCC.ToString & ":" & ex.Message)
            Return False
        End Try
        ' With no rows the result is True with Preencheu False, and no total check is made.
        Preencheu = NrLinhas > 0
        If Preencheu And Soma <> TotDoc Then
            ' For example, a TotDoc of 123.00 with lines summing to 120.00 returns False with
            ' TotIva -1. Linhas and Preencheu stay filled, which sets this case apart from a read
            ' error.
            TotIva = -1
            Return False
        End If
        Return True
    End Function

End Class
