Imports System.Data.SqlClient
Imports CvLic11.Cyraren.DB

''' <summary>
''' Start of the program: its argument is the connection string of the invoicing database.
''' </summary>
Public Module Arranque

    ''' <summary>
    ''' With no argument only the usage text is shown. Otherwise only args(0) is read, any further
    ''' arguments are ignored, and the string Registar returns is displayed as is.
    ''' </summary>
    Public Sub Main(ByVal args() As String)
        If args.Length = 0 Then
            MsgBox("Utilização: CvLic11 ""<string de ligação ao SQL Server>""", MsgBoxStyle.Information, "Registo de Versão .NET")
            Return
        End If
        MsgBox(Registar(args(0)), MsgBoxStyle.Information, "Registo de Versão .NET")
    End Sub

    ''' <summary>Registers the .NET licence and converts the users; returns what is shown to the user.</summary>
    Public Function Registar(ByVal sLigacao As String) As String
        ' ConnectStr is set from the argument after the object is built. That string is then used
        ' both for the licence connection and for CvUsersFact.
        Dim cfg As New ClsCfgPosto(My.Application.Info.DirectoryPath)
        cfg.ConnectStr = sLigacao
        ' The progress form is shown without blocking. DoEvents lets it paint before the database
        ' work starts, and the Finally block closes it on every return path.
        Dim oMsg As New Msg
        oMsg.Show()
        Application.DoEvents()
        Try
            Using oConn As New SqlConnection(cfg.ConnectStr)
                oConn.Open()
                Dim lic As New ClsLicenca
                lic.AppID = Cyraren_AppID.GestaoComercial
                ' OrElse reads AppFechada only after OpenLicenca succeeds. Both failures return
                ' the same MensagemErro text.
                If Not lic.OpenLicenca(oConn, cfg) OrElse lic.AppFechada Then
                    Return lic.MensagemErro()
                End If
                ' HaspID is assigned after OpenLicenca and before ActualizarLicenca, which returns
                ' the error text if it fails.
                lic.HaspID = lic.IDFichaHaspLida
                If Not lic.ActualizarLicenca(oConn, cfg) Then
                    Return lic.MensagemErro()
                End If
            End Using
            ' The user conversion runs only after the licence update succeeded. It uses its own
            ' connection from the string, because oConn is already disposed at this point.
            Dim oUsers As New CvUsersFact(cfg.ConnectStr)
            If Not oUsers.ConverterUsers() Then
                Return "Falha na conversão dos utilizadores: " & oUsers.Mensagem
            End If
            Return "Licença registada e utilizadores convertidos."
        Catch ex As SqlException
            ' Only SqlException is turned into a message. Any other exception reaches Main after
            ' Finally has closed the form.
            Return "Falha na ligação: " & ex.Message
        Finally
            oMsg.Close()
        End Try
    End Function

End Module
