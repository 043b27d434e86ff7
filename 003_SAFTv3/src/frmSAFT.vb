' Builds a SAF-T audit XML file, in either accounting or invoicing form, from a SQL Server
' database and a company settings reader, and checks saved files. The constructor picks the file
' kind. Load arms a timer whose first tick runs Iniciar, which reads company data through ClsRead,
' opens the shared connection m_Conn and lists the document types for that kind. After the user
' picks a target file, GerarFicheiroXML fills an AuditFile header and sections while moving two
' progress bars and checking TotalErros, and WriteXML serializes the result. Validation and
' analysis read the saved file back through the same AuditFile classes.
Imports System.Data.SqlClient
Imports System.IO
Imports System.Xml
Imports System.Xml.Serialization

Partial Public Class frmSAFT
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' CodSAFT picks the file kind: exactly "CTB" gives accounting, and any other value, including
    ''' an empty one, gives invoicing. Controlo is kept for Iniciar, which passes it to ClsRead with
    ''' the application folder. sConnect is the SQL Server connection string used for every query.
    ''' </summary>
    Sub New(ByVal sConnect As String, ByVal CodSAFT As String, ByVal Controlo As String)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        m_Connect = sConnect
        m_Code = Controlo

        Dim Vers As String = ""
        With My.Application.Info.Version
            Vers = .Major & "." & .Minor & "." & .Build & "." & .Revision
        End With
        m_CodAPP = CodSAFT
        If CodSAFT = "CTB" Then
            Me.Text = "SAF-T (PT 1.01_01) Contabilidade v" & Vers
            TypeFile = TipoDeFicheiroSAFT.Contabilidade
        Else
            Me.Text = "SAF-T (PT 1.01_01) Facturação v" & Vers
            TypeFile = TipoDeFicheiroSAFT.Facturacao
        End If
        m_ver = Nothing

    End Sub

    ''' <summary>
    ''' Keeps the action buttons off and defers the real setup to the first Tm_Load tick, which runs
    ''' after Load has returned.
    ''' </summary>
    Private Sub frmSAFT_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        btn_Close.Enabled = False
        btn_File.Enabled = False
        btn_Saft.Enabled = False
        Tm_Load.Enabled = True
    End Sub

    Private Sub Iniciar()
        ' The timer is stopped first so Iniciar runs only once.
        Tm_Load.Enabled = False
        ' Value stays True only when the settings read and the connection open both succeed. At
        ' the end it decides whether a target file can be chosen.
        Dim Value As Boolean = True
        dados = New ClsRead(My.Application.Info.DirectoryPath, m_Code)
        ' The default period runs from 1 January of the current year to now. The accounting branch
        ' later moves the start to 1 January of dados.AnoCTB.
        DataInicial.Value = DateSerial(Year(Now), 1, 1)
        DataFinal.Value = Now

        With dados
            If .ReadFile Then
                lblEmpresa.Text = .Empresa
                lblEmpresa.Text &= vbCrLf & .Morada
                lblEmpresa.Text &= vbCrLf & .Cidade
                lblEmpresa.Text &= vbCrLf & .CPostal
                lblEmpresa.Text &= vbCrLf & .Pais
                lblEmpresa.Text &= vbCrLf & "NIPC:" & .NIF
                Try
                    ' The connection stays open in m_Conn after Iniciar returns, and
                    ' LoadDocumentosFact and LoadDocumentosCTB build their commands on it.
                    m_Conn = New SqlClient.SqlConnection(m_Connect)
                    m_Conn.Open()

                    With Me.ListaDocs
                        ' Clear removes columns as well as items, so the three headers below are
                        ' rebuilt on each run and match the three values each loader adds per row.
                        .Clear()
                        Dim cabec As New ColumnHeader
                        cabec.Text = "Código"
                        cabec.Width = 50
                        cabec.TextAlign = HorizontalAlignment.Left
                        .Columns.Add(cabec)

                        cabec = New ColumnHeader
                        cabec.Text = "Designação"
                        cabec.Width = 170
                        cabec.TextAlign = HorizontalAlignment.Left
                        .Columns.Add(cabec)

                        cabec = New ColumnHeader
                        cabec.Text = "SAFT"
                        cabec.Width = 80
                        cabec.TextAlign = HorizontalAlignment.Left
                        .Columns.Add(cabec)

                        If TypeFile = TipoDeFicheiroSAFT.Contabilidade Then
                            lblEmpresa.Text &= vbCrLf & "ANO:" & dados.AnoCTB
                            DataInicial.Value = DateSerial(dados.AnoCTB, 1, 1)
                            ' Errors inside the two loaders are caught there and only appended to
                            ' lblEmpresa, so they do not turn Value off; only failures opening the
                            ' connection do.
                            LoadDocumentosCTB()
                        Else
                            LoadDocumentosFact()
                        End If

                    End With
                Catch myerror As SqlException
                    lblEmpresa.Text = "Abrir Ligação:" & myerror.Message
                    Value = False
                Catch Error_Desc As Exception
                    lblEmpresa.Text = "Ligar:" & Error_Desc.Message
                    Value = False
                End Try
            Else
                lblEmpresa.Text = .Mensagem
                Value = False
            End If
        End With
        ' Close is always enabled so the user can leave after a failure. The file button stays
        ' enabled only while Value is still True.
        btn_File.Enabled = True
        btn_Close.Enabled = True
        If Value = False Then
            btn_File.Enabled = False
        Else

            ' For accounting the start date stays locked to the year read from the settings, and
            ' only the end date can be changed.
            DataInicial.Enabled = TypeFile = TipoDeFicheiroSAFT.Facturacao
            DataFinal.Enabled = True
            btn_File.Enabled = True

        End If
        ' Analyse and validate need a chosen file, so they stay off until btn_File_Click gets a
        ' path.
        btn_analizar.Enabled = False
        btn_validar.Enabled = False
    End Sub

    ''' <summary>
    ''' Fills ListaDocs with one row per invoicing document type: its code, its description and the
    ''' name of the SAF-T document kind it maps to.
    ''' </summary>
    Private Sub LoadDocumentosFact()
        Dim mycmd As SqlCommand
        Dim mRead As SqlDataReader = Nothing
        Dim mDados As SqlClient.SqlConnectionStringBuilder
        Dim TimeOut As Integer
        Dim SQLCmd As String
        Dim Codigo As String = ""
        Dim Descricao As String = ""
        Dim SaftDoc As String = ""


        mDados = New SqlClient.SqlConnectionStringBuilder(m_Connect)
        ' The command timeout reuses the connection string's Connect Timeout, in seconds. The
        ' concatenation turns it into text, which VB then converts to Integer.
        TimeOut = "" & mDados.Item("Connect Timeout")
        mycmd = m_Conn.CreateCommand()

        ' Only types with DestTipoDoc = 1, TipoCCDoc above 0 and a SAFTTipoDoc from 1 to 8 are
        ' selected. Each row therefore gets one of the eight labels, and the ELSE branch never
        ' applies to this query.
        SQLCmd = "SELECT CodTipoDoc as Codigo, DesTipoDoc as Designacao, " & _
         " CASE T.SAFTTipoDoc " & _
          " WHEN 1 THEN 'Factura' " & _
          " WHEN 2 THEN 'Nota de Débito' " & _
          " WHEN 3 THEN 'Ali.Imobilizado' " & _
          " WHEN 4 THEN 'Nota de Crédito' " & _
          " WHEN 5 THEN 'Talão de Devolução' " & _
          " WHEN 6 THEN 'Devolução Imobilizado' " & _
          " WHEN 7 THEN 'Venda a Dinheiro' " & _
          " WHEN 8 THEN 'Talão de Venda'" & _
                " ELSE '' END AS SAFT " & _
         " FROM TipoDocumento AS T " & _
         " WHERE DestTipoDoc = 1 AND (" & _
           " TipoCCDoc > 0 " & _
         " AND SAFTTipoDoc IN ( 1,2,3,4,5,6,7,8) ) "

        Try
            With mycmd
                .CommandText = SQLCmd
                .CommandTimeout = TimeOut
                .CommandType = CommandType.Text
                mRead = .ExecuteReader()

            End With


            Dim cabec As Windows.Forms.ListViewItem = Nothing
            Dim item As Windows.Forms.ListViewItem.ListViewSubItem = Nothing

            While mRead.Read
                ' Concatenating with "" turns a NULL column into an empty string instead of
                ' failing on DBNull.
                Codigo = "" & mRead.GetValue(mRead.GetOrdinal("Codigo"))
                Descricao = "" & mRead.GetValue(mRead.GetOrdinal("Designacao"))
                SaftDoc = "" & mRead.GetValue(mRead.GetOrdinal("SAFT"))
                cabec = New Windows.Forms.ListViewItem
                cabec.Text = Codigo
                item = New Windows.Forms.ListViewItem.ListViewSubItem
                item.Text = Descricao
                cabec.SubItems.Add(item)
                item = New Windows.Forms.ListViewItem.ListViewSubItem
                item.Text = SaftDoc
                cabec.SubItems.Add(item)
                Me.ListaDocs.Items.Add(cabec)
            End While

            mRead.Close()

        Catch ex As Exception
            ' The reader is still Nothing if ExecuteReader itself failed. The error is appended,
            ' so the company details already shown stay visible.
            If mRead IsNot Nothing Then mRead.Close()
            lblEmpresa.Text = lblEmpresa.Text & vbCrLf & "ERRO: " & ex.Message
        End Try


    End Sub
    ''' <summary>
    ''' Works like LoadDocumentosFact but for accounting: every row of TipoDocumento is listed,
    ''' SaftTipoDoc 1 and 2 get labels, and any other value leaves the SAFT column blank.
    ''' </summary>
    Private Sub LoadDocumentosCTB()
        Dim mycmd As SqlCommand
        Dim mRead As SqlDataReader = Nothing
        Dim mDados As SqlClient.SqlConnectionStringBuilder
        Dim TimeOut As Integer
        Dim SQLCmd As String
        Dim Codigo As String = ""
        Dim Descricao As String = ""
        Dim SaftDoc As String = ""


        mDados = New SqlClient.SqlConnectionStringBuilder(m_Connect)
        TimeOut = "" & mDados.Item("Connect Timeout")
        mycmd = m_Conn.CreateCommand()

        SQLCmd = "SELECT CodTipoDoc as Codigo, DescTipoDoc as Designacao, " & _
         " CASE SaftTipoDoc " & _
          " WHEN 1 THEN 'Anexo I/O' " & _
          " WHEN 2 THEN 'Anexo P' " & _
          " ELSE '' END AS SAFT " & _
         " FROM TipoDocumento AS T "

        Try
            With mycmd
                .CommandText = SQLCmd
                .CommandTimeout = TimeOut
                .CommandType = CommandType.Text
                mRead = .ExecuteReader()

            End With


            Dim cabec As Windows.Forms.ListViewItem = Nothing
            Dim item As Windows.Forms.ListViewItem.ListViewSubItem = Nothing

            While mRead.Read
                Codigo = "" & mRead.GetValue(mRead.GetOrdinal("Codigo"))
                Descricao = "" & mRead.GetValue(mRead.GetOrdinal("Designacao"))
                SaftDoc = "" & mRead.GetValue(mRead.GetOrdinal("SAFT"))
                cabec = New Windows.Forms.ListViewItem
                cabec.Text = Codigo
                item = New Windows.Forms.ListViewItem.ListViewSubItem
                item.Text = Descricao
                cabec.SubItems.Add(item)
                item = New Windows.Forms.ListViewItem.ListViewSubItem
                item.Text = SaftDoc
                cabec.SubItems.Add(item)
                Me.ListaDocs.Items.Add(cabec)
            End While

            mRead.Close()

        Catch ex As Exception
            If mRead IsNot Nothing Then mRead.Close()
            lblEmpresa.Text = lblEmpresa.Text & vbCrLf & "ERRO: " & ex.Message
        End Try
    End Sub

    ''' <summary>
    ''' Serializes Auditoria into FullNameXml and returns False after a message on any failure, with
    ''' the StreamWriter replacing an existing file. Failures creating the serializer or opening the
    ''' file land in the outer handler. Failures while writing land in the inner handlers, which
    ''' close the writer first.
    ''' </summary>
    Private Function WriteXML(ByVal FullNameXml As String, ByVal Auditoria As AuditFile) As Boolean
        Dim mXmlStw As IO.StreamWriter
        Dim Value As Boolean = True
        Try
            Dim mXSer As New XmlSerializer(GetType(AuditFile))

            mXmlStw = New IO.StreamWriter(FullNameXml)
            Try
                mXSer.Serialize(mXmlStw, Auditoria)
                mXmlStw.Close()
            Catch myIoe As IO.IOException
                MsgBox("Erro IO:" & myIoe.Message)
                mXmlStw.Close()
                Value = False
            Catch myerror As Xml.XmlException
                MsgBox("Erro XML:" & myerror.Message)
                mXmlStw.Close()
                Value = False
            Catch myEsq As System.Xml.Schema.XmlSchemaValidationException
                MsgBox("Erro Esquema:" & myEsq.Message)
                mXmlStw.Close()
                Value = False
            Catch ex As Exception
                MsgBox("Erro Geral:" & ex.Message)
                mXmlStw.Close()
                Value = False
            End Try
        Catch error_desc As Exception
            MsgBox("Erro de Serialização:" & error_desc.Message)
            Value = False
        End Try
        Return Value
    End Function

    ''' <summary>
    ''' Proposes "SAF-T_" plus the NIF as the file name. Cancelling clears the path and turns
    ''' generate, analyse and validate off. Choosing a path turns all three on, so an existing file
    ''' can be analysed or validated without generating it.
    ''' </summary>
    Private Sub btn_File_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_File.Click
        With Me.oSaveFile
            .FileName = "SAF-T_" & dados.NIF & ".xml"
            .Filter = "Ficheiros XML(*.xml)|*.xml"
            If .ShowDialog = Windows.Forms.DialogResult.OK Then
                Me.NomeFile.Text = .FileName
                btn_Saft.Enabled = True
                btn_analizar.Enabled = True
                btn_validar.Enabled = True
            Else
                Me.NomeFile.Text = ""
                btn_Saft.Enabled = False
                btn_analizar.Enabled = False
                btn_validar.Enabled = False
            End If
        End With
    End Sub

    ''' <summary>
    ''' Analyse and validate are switched on again only when generation and writing both succeed.
    ''' </summary>
    Private Sub btn_Saft_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Saft.Click
        If GerarFicheiroXML() Then
            btn_analizar.Enabled = True
            btn_validar.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' End stops the whole application right after this form closes.
    ''' </summary>
    Private Sub btn_Close_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Close.Click
        Me.Close()
        End
    End Sub

    ''' <summary>
    ''' Builds the AuditFile in memory and writes it to NomeFile.Text. It returns True only when
    ''' every section was filled, TotalErros is zero and WriteXML succeeded. A failed fill routine
    ''' jumps to Fim, and a TotalErros stop also ends there, while a failed write returns before
    ''' Fim.
    ''' </summary>
    Private Function GerarFicheiroXML() As Boolean
        Dim Auditoria As New AuditFile
        Dim TabelaIva As New TaxTable

        IniciarInfo()
        With Me.BarraP
            .Value = .Minimum
            .Minimum = 0
            .Value = 0
            ' BarraP counts whole sections. For invoicing the maximum is 6, reached by the
            ' increments at the start, before the tax table, after it, after products, after
            ' customers and at the end.
            .Maximum = IIf(TypeFile = TipoDeFicheiroSAFT.Facturacao, 5, 6) + 1
            .Visible = True
        End With
        ' TotalErros is reset here and read only after all sections are filled. Any count above
        ' zero blocks the write even when every fill routine returned True.
        TotalErros = 0
        BarraP.Value += 1

        ' BarraV tracks steps inside a section. The header's three increments bring it to 3, and
        ' the invoicing branch then resets it to 0 with a maximum of 5.
        With Me.BarraV
            .Value = .Minimum
            .Minimum = 0
            .Value = 0
            .Maximum = 3
            .Visible = True
        End With
        With Auditoria
            .Header = New Header
            With .Header
                BarraV.Value += 1
                .AuditFileVersion = "1.01_01"
                ' A missing registry office or registration number only warns and logs; generation
                ' continues with whatever the fields hold.
                If dados.CSCity.Trim.Length = 0 Or dados.CSNumero.Trim.Length = 0 Then
                    MsgBox("Verifique o preenchimento da Conservatória e/ou Nº de Registo", vbCritical, "Controlo de validade")
                    AddInfo("Erro na Conservatória e/ou Nº de Registo")
                End If
                ' CompanyID joins the two registry fields with one space, so "Porto" and "12345"
                ' give "Porto 12345".
                .CompanyID = dados.CSCity & " " & dados.CSNumero
                ' Spaces and dots are stripped, so "123 456.789" becomes "123456789".
                .TaxRegistrationNumber = Replace(Replace(dados.NIF, " ", ""), ".", "")
                If TypeFile = TipoDeFicheiroSAFT.Facturacao Then
                    .TaxAccountingBasis = TaxAccountingBasis.F
                Else
                    .TaxAccountingBasis = TaxAccountingBasis.C
                End If
                BarraV.Value += 1
                .CompanyName = dados.Empresa
                .CompanyAddress = New AddressStructurePT
                With .CompanyAddress
                    .Country = dados.Pais
                    .City = dados.Cidade
                    .AddressDetail = dados.Morada
                    ' Keeps the first 8 characters, so "1000-001 Lisboa" becomes "1000-001"; a
                    ' shorter CPostal is kept whole.
                    .PostalCode = Strings.Left(dados.CPostal, 8)
                    ' Replaces the dados.Pais value set above, so the address country is always
                    ' "PT".
                    .Country = "PT"
                End With
                BarraV.Value += 1
                ' FiscalYear comes from the start date. In accounting that date is 1 January of
                ' dados.AnoCTB, so the fiscal year equals that year.
                .FiscalYear = Year(DataInicial.Value)
                .StartDate = DataInicial.Value
                .EndDate = DataFinal.Value
                .CurrencyCode = "EUR"
                .DateCreated = Now
                If TypeFile = TipoDeFicheiroSAFT.Facturacao Then
                    .TaxEntity = "Global"
                Else
                    .TaxEntity = "Sede"
                End If
                .ProductCompanyTaxID = "999999990"
                .SoftwareCertificateNumber = "47"
                If TypeFile = TipoDeFicheiroSAFT.Facturacao Then
                    .ProductID = "GESTÃOCYRAREN/Cyraren"
                    .ProductVersion = "2011"
                Else
                    .ProductID = "Contabilidade/Cyraren"
                    .ProductVersion = "2011"
                End If
                .Telephone = "200000000"
                .Email = "geral@empresa.example"
                .Website = "www.empresa.example"
            End With
            If TypeFile = TipoDeFicheiroSAFT.Facturacao Then
                BarraP.Value += 1
                Me.BarraV.Value = 0
                Me.BarraV.Maximum = 5
                Me.BarraV.Visible = True
                With TabelaIva
                    ' ReDim Preserve grows the array by one slot each time and keeps the earlier
                    ' entries. This leaves four VAT entries at indexes 0 to 3: RED 5, INT 12, NOR
                    ' 20 and ISE 0.
                    ReDim Preserve .TaxTableEntry(0)
                    .TaxTableEntry(0) = New TaxTableEntry
                    With .TaxTableEntry(0)
                        .TaxType = TaxType.IVA
                        .TaxCountryRegion = "PT"
                        .TaxCode = "RED"
                        .Description = "Taxa reduzida"
                        ' With the Specified flag False, XmlSerializer leaves the
                        ' TaxExpirationDate element out.
                        .TaxExpirationDateSpecified = False
                        ' ItemElementName makes the serializer write Item as a TaxPercentage
                        ' element rather than as the other choice.
                        .ItemElementName = ItemChoiceType.TaxPercentage
                        .Item = 5

                    End With

                    ReDim Preserve .TaxTableEntry(1)
                    .TaxTableEntry(1) = New TaxTableEntry
                    With .TaxTableEntry(1)
                        .TaxType = TaxType.IVA
                        .TaxCountryRegion = "PT"
                        .TaxCode = "INT"
                        .Description = "Taxa Intermédia"
                        .TaxExpirationDateSpecified = False
                        .ItemElementName = ItemChoiceType.TaxPercentage
                        .Item = 12

                    End With

                    ReDim Preserve .TaxTableEntry(2)
                    .TaxTableEntry(2) = New TaxTableEntry
                    With .TaxTableEntry(2)
                        .TaxType = TaxType.IVA
                        .TaxCountryRegion = "PT"
                        .TaxCode = "NOR"
                        .Description = "Taxa Normal"
                        .TaxExpirationDateSpecified = False
                        .ItemElementName = ItemChoiceType.TaxPercentage
                        .Item = 20

                    End With

                    ReDim Preserve .TaxTableEntry(3)
                    .TaxTableEntry(3) = New TaxTableEntry
                    With .TaxTableEntry(3)
                        .TaxType = TaxType.IVA
                        .TaxCountryRegion = "PT"
                        .TaxCode = "ISE"
                        .Description = "Taxa Isenta"
                        .TaxExpirationDateSpecified = False
                        .ItemElementName = ItemChoiceType.TaxPercentage
                        .Item = 0

                    End With
                End With

                ' MasterFiles starts with the tax table as its only element and is then passed to
                ' the products and customers routines.
                ReDim .MasterFiles(0)
                .MasterFiles(0) = TabelaIva
                BarraP.Value += 1
                If Not PreencherProdutos(.MasterFiles) Then GoTo Fim
                BarraP.Value += 1
                If Not PreencherClientes(.MasterFiles) Then GoTo Fim
                BarraP.Value += 1
                .SourceDocuments = New SourceDocuments
                .SourceDocuments.SalesInvoices = New SourceDocumentsSalesInvoices
                ' SalesInvoices is created empty here and filled by PreencherDocumentos.
                ' btn_analizar_Click later checks its NumberOfEntries, TotalDebit and TotalCredit.
                If Not PreencherDocumentos(.MasterFiles, .SourceDocuments.SalesInvoices) Then GoTo Fim

            Else
                BarraP.Value += 1
                ' The accounting branch fills the chart of accounts, the ledger entries and the
                ' customer and supplier records in that order. Any of them can stop generation.
                If Not PreencherPlanoContas(.MasterFiles) Then GoTo Fim
                BarraP.Value += 1
                If Not PreencherMovimentos(.MasterFiles, .GeneralLedgerEntries) Then GoTo Fim
                BarraP.Value += 1
                If Not PreencherCTB_Cli_For(.MasterFiles) Then GoTo Fim
            End If
        End With
        ' Fills BarraV to its maximum whatever count the inner steps left.
        BarraV.Value = BarraV.Maximum
        BarraP.Value += 1
        If TotalErros > 0 Then
            MsgBox("Verificar os erros internos da contabilidade.", MsgBoxStyle.Critical)
        Else
            ' WriteXML shows its own error message, so a failed write returns False here without
            ' another.
            If WriteXML(NomeFile.Text, Auditoria) Then
                MsgBox("Ficheiro SAF-T Gerado com sucesso.", MsgBoxStyle.OkOnly)
                Return True
            End If
            Return False
        End If
' Reached after a failed fill routine or when TotalErros stopped the write. It hides both bars
' before returning False.
Fim:
        BarraV.Visible = False
        BarraP.Visible = False
        Return False
    End Function



    ''' <summary>
    ''' Verificar: validates the chosen file against the schema of the classes WriteXML serializes and
    ''' lists each error with its line and position.
    ''' </summary>
    Private Sub btn_validar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_validar.Click
        ' The validation handler below captures Erros and adds one for each problem it receives.
        Dim Erros As Integer = 0
        IniciarInfo()
        AddInfo("Verificar " & NomeFile.Text)
        Try
            ' The schema is exported from the AuditFile class mapping itself. The check is
            ' therefore against what XmlSerializer writes and reads, not against a separate schema
            ' file.
            Dim Esquemas As New Serialization.XmlSchemas
            Dim Exportador As New Serialization.XmlSchemaExporter(Esquemas)
            Exportador.ExportTypeMapping(New Serialization.XmlReflectionImporter().ImportTypeMapping(GetType(AuditFile)))
            Dim Definicoes As New XmlReaderSettings
            Definicoes.ValidationType = ValidationType.Schema
            For Each Esquema As Schema.XmlSchema In Esquemas
                Definicoes.Schemas.Add(Esquema)
            Next
            ' With a handler attached, schema errors are reported here instead of thrown, so
            ' reading continues and all of them are listed.
            AddHandler Definicoes.ValidationEventHandler, Sub(o As Object, ev As Schema.ValidationEventArgs)
                                                              Erros += 1
                                                              AddInfo("Linha " & ev.Exception.LineNumber & ", posição " & ev.Exception.LinePosition & ": " & ev.Message)
                                                          End Sub
            Using Leitor As XmlReader = XmlReader.Create(NomeFile.Text, Definicoes)
                ' Reading every node to the end is what drives the validation, so the loop body is
                ' empty.
                While Leitor.Read()
                End While
            End Using
            If Erros = 0 Then
                AddInfo("Ficheiro válido.")
                MsgBox("Ficheiro SAF-T válido.", MsgBoxStyle.OkOnly)
            Else
                MsgBox("O ficheiro SAF-T tem " & Erros & " erro(s).", MsgBoxStyle.Critical)
            End If
        Catch myIoe As IO.IOException
            MsgBox("Erro IO:" & myIoe.Message)
        Catch myerror As Xml.XmlException
            ' A file that is not well-formed XML still throws XmlException while it is read, and
            ' the check stops here instead of counting it.
            MsgBox("Erro XML:" & myerror.Message)
        Catch myEsq As System.Xml.Schema.XmlSchemaValidationException
            MsgBox("Erro Esquema:" & myEsq.Message)
        Catch ex As Exception
            MsgBox("Erro Geral:" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Analizar: reads the chosen file back and lists its master-file entries by kind, and its
    ''' documents or transactions and their amounts against NumberOfEntries, TotalDebit and
    ''' TotalCredit.
    ''' </summary>
    Private Sub btn_analizar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_analizar.Click
        Dim Auditoria As AuditFile
        ' Diferencas stays zero when the file has neither sales invoices nor ledger entries, so
        ' such a file reports no differences.
        Dim Numero As Integer = 0, Debito As Decimal = 0, Credito As Decimal = 0, Diferencas As Integer
        IniciarInfo()
        AddInfo("Analizar " & NomeFile.Text)
        Try
            Using Leitor As New IO.StreamReader(NomeFile.Text)
                ' Reads the whole file back through the AuditFile classes that WriteXML uses. Any
                ' read failure stops the analysis after the message.
                Auditoria = New Serialization.XmlSerializer(GetType(AuditFile)).Deserialize(Leitor)
            End Using
        Catch ex As Exception
            MsgBox("Erro de Serialização:" & ex.Message)
            Return
        End Try
        With Auditoria
            If .MasterFiles IsNot Nothing Then
                ' Counts MasterFiles entries by their runtime type. A file with one TaxTable and
                ' forty Product objects lists "TaxTable: 1" and "Product: 40".
                For Each Tipo As Type In {GetType(GeneralLedger), GetType(Customer), GetType(Supplier), GetType(Product), GetType(TaxTable)}
                    AddInfo(Tipo.Name & ": " & .MasterFiles.Count(Function(o) Tipo.IsInstanceOfType(o)))
                Next
            End If
            ' Sales invoices take priority, and ledger entries are analysed only when there are no
            ' sales invoices.
            If .SourceDocuments IsNot Nothing AndAlso .SourceDocuments.SalesInvoices IsNot Nothing Then
                With .SourceDocuments.SalesInvoices
                    ' If(..., {}) treats a missing array as empty instead of failing on Nothing.
                    For Each Factura As SourceDocumentsSalesInvoicesInvoice In If(.Invoice, {})
                        ' Numero counts every invoice, whatever its status, and is compared with
                        ' NumberOfEntries.
                        Numero += 1
                        ' Only documents with status N count in the totals.
                        If Factura.InvoiceStatus = InvoiceStatus.N Then
                            For Each Linha As SourceDocumentsSalesInvoicesInvoiceLine In If(Factura.Line, {})
                                ' The choice element picks the side. A line written as DebitAmount
                                ' adds Item to Debito, and any other line adds it to Credito, so
                                ' an N invoice with a 100 credit line and a 20 debit line adds 100
                                ' and 20.
                                If Linha.ItemElementName = ItemChoiceType2.DebitAmount Then Debito += Linha.Item Else Credito += Linha.Item
                            Next
                        End If
                    Next
                    ' Each Comparar call returns 0 or 1, so Diferencas ranges from 0 to 3. The
                    ' count is shown with format "0" and the amounts with two decimals.
                    Diferencas = Comparar("Documentos", Numero, .NumberOfEntries, "0") + Comparar("Débito", Debito, .TotalDebit) + Comparar("Crédito", Credito, .TotalCredit)
                End With
            ElseIf .GeneralLedgerEntries IsNot Nothing Then
                With .GeneralLedgerEntries
                    For Each Diario As GeneralLedgerEntriesJournal In If(.Journal, {})
                        ' Numero counts transactions across all journals, not the journals or
                        ' their lines.
                        For Each Transaccao As GeneralLedgerEntriesJournalTransaction In If(Diario.Transaction, {})
                            Numero += 1
                            For Each Linha As GeneralLedgerEntriesJournalTransactionLine In If(Transaccao.Line, {})
                                If Linha.ItemElementName = ItemChoiceType1.DebitAmount Then Debito += Linha.Item Else Credito += Linha.Item
                            Next
                        Next
                    Next
                    Diferencas = Comparar("Movimentos", Numero, .NumberOfEntries, "0") + Comparar("Débito", Debito, .TotalDebit) + Comparar("Crédito", Credito, .TotalCredit)
                End With
            End If
        End With
        If Diferencas = 0 Then
            MsgBox("Análise concluída sem diferenças.", MsgBoxStyle.OkOnly)
        Else
            MsgBox("Análise concluída com " & Diferencas & " diferença(s).", MsgBoxStyle.Critical)
        End If
    End Sub

    ''' <summary>
    ''' Adds "Nome: found / declared" to Info, marking a difference; returns 1 when they differ.
    ''' </summary>
    Private Function Comparar(ByVal Nome As String, ByVal Lido As Decimal, ByVal Declarado As Decimal, Optional ByVal Formato As String = "0.00") As Integer
        ' Comparing 12 found with 13 declared in format "0" adds "Documentos: 12 / 13 <-
        ' DIFERENÇA" and returns 1. Comparing 100.5 with 100.5 adds "Débito: 100.50 / 100.50" and
        ' returns 0.
        AddInfo(Nome & ": " & Lido.ToString(Formato) & " / " & Declarado.ToString(Formato) & IIf(Lido = Declarado, "", " <- DIFERENÇA"))
        Return IIf(Lido = Declarado, 0, 1)
    End Function

    ''' <summary>
    ''' Fires once after Load, because Iniciar stops the timer before doing anything else.
    ''' </summary>
    Private Sub Tm_Load_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Tm_Load.Tick
        Iniciar()
    End Sub
End Class
