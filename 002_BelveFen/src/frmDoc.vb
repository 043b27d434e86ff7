' Form that exports one document from a SQL Server database to an XML invoice file. The
' constructor takes the connection string, document ID and supplier ID; Load opens the connection
' and fetches the document through ClsDocExp, enabling the file button only when that works;
' choosing a file enables the export button. Export then fills an Invoice from ClsDocExp and
' writes it through MyYetInvoice to the path kept in lblNome. The connection stays open while the
' form is shown and is closed with it.
Imports System.Data.SqlClient
Public Class frmDoc
    Private m_dados As Invoice


    Private m_Server As String
    Private m_DataBase As String
    Private m_User As String
    Private m_Senha As String
    Private AdoCn As SqlConnection
    Private m_DocID As Integer
    Private m_ConnectString As String
    Private bConn As Boolean
    Private bFile As Boolean

    Private m_ObjD As ClsDocExp

    Private m_Invoice As MyYetInvoice

    Private m_NossoID As String

    Public Sub New(ByVal sConn As String, ByVal DocID As Integer, ByVal NossoID As String)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        m_DocID = DocID
        m_NossoID = NossoID

        m_ConnectString = sConn
        ' The builder treats these keywords as synonyms of the standard ones, so sConn may use
        ' either spelling.
        Dim objCn As New SqlConnectionStringBuilder(sConn)
        m_Server = objCn("SERVER").ToString
        m_DataBase = objCn("DATABASE").ToString
        m_User = objCn("USER").ToString
        m_Senha = objCn("PWD").ToString
    End Sub

    Private Sub frmDoc_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Text = "Exportar YET Invoice - "

        Dim myVer As Version = My.Application.Info.Version
        Text = Me.Text & myVer.Major & "." & myVer.Minor & "." & myVer.Build & "." & myVer.Revision
        myVer = Nothing

        Try
            AdoCn = New SqlConnection(m_ConnectString)
            AdoCn.Open()
            bConn = True
        Catch sqlEx As SqlException
            lblInfo.BackColor = Color.Red
            lblInfo.Text = sqlEx.Message
            bConn = False
        Catch ex As Exception
            lblInfo.BackColor = Color.Red
            lblInfo.Text = ex.Message
            bConn = False
        End Try

        bt_File.Enabled = False

        ' ClsDocExp is created even when the connection failed, but its methods are called only
        ' when bConn is True.
        m_ObjD = New ClsDocExp(AdoCn, m_NossoID)
        If bConn Then
            If m_ObjD.GetDocumento(m_DocID) Then
                lblDoc.Text = m_ObjD.NumeroTxt
                ' "[ND]" means the supplier ID is not set up; the document is shown but file
                ' choice stays disabled, so export cannot start.
                If m_NossoID = "[ND]" Then
                    lblInfo.BackColor = Color.Red
                    lblInfo.Text = "ID de fornecedor não configurado..."
                Else
                    lblInfo.Text = " Aguardar a exportação do documento..."
                    lblInfo.BackColor = Me.BackColor
                    bt_File.Enabled = True
                End If
            Else
                lblInfo.BackColor = Color.Red
                lblInfo.Text = m_ObjD.Mensagem
            End If
        End If

        bFile = False
        ' Export stays disabled until a file is picked, whatever the load outcome.
        bt_Export.Enabled = bFile

    End Sub

    Private Sub frmDoc_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        If AdoCn IsNot Nothing Then AdoCn.Close()
    End Sub

    Private Sub bt_Close_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt_Close.Click
        Me.Close()
    End Sub

    Private Sub addText(ByVal s As String)
        ' Each call prefixes a line break, so text added to an empty box starts on its second
        ' line.
        Me.InfoTxt.Text = Me.InfoTxt.Text & vbCrLf & s
    End Sub
    Private Sub PutText(ByVal s)
        Me.InfoTxt.Text = s
    End Sub

    Private Sub bt_File_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt_File.Click
        With oSave
            .Filter = "Ficheiros XML(*.xml)|*.xml"
            ' The suggested name joins sigla and zero-padded number, e.g. sigla FT and number 42
            ' give FT_000042.xml.
            .FileName = m_ObjD.DocSigla & "_" & m_ObjD.DocNumero.ToString("000000") & ".xml"
            If .ShowDialog = Windows.Forms.DialogResult.OK Then
                ' lblNome.Text is the only place the chosen path is kept; ExportarDocumento writes
                ' to it.
                lblNome.Text = .FileName
                bFile = True
            Else
                lblNome.Text = ""
                bFile = False
            End If
        End With
        bt_Export.Enabled = bFile
    End Sub

    ''' <summary>
    ''' Always returns True; success or failure reaches the user only through message boxes.
    ''' </summary>
    Private Function ExportarDocumento() As Boolean
        Dim odados As New Invoice
        Dim nProc As Integer = 0

        If m_ObjD.LoadDocumento(odados) Then

            m_Invoice = New MyYetInvoice
            m_Invoice.Dados = odados

            If m_Invoice.WriteXML(lblNome.Text) Then
                MsgBox("Operação com sucesso")
            Else
                MsgBox(m_Invoice.Mensagem, MsgBoxStyle.Critical, "Exportar dados XML")
            End If

        Else
            MsgBox(m_ObjD.Mensagem, MsgBoxStyle.Critical, "Carregar dados XML")
        End If

        Return True
    End Function

    Private Sub bt_Export_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt_Export.Click
        ExportarDocumento()
    End Sub
End Class
