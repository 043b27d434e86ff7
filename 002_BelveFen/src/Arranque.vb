''' <summary>
''' Start of the program: connection string, IdDocumento and NossoID (the supplier id) from the
''' command line.
''' </summary>
Public Module Arranque

    Public Sub Main(ByVal args() As String)
        If args.Length < 2 OrElse Not IsNumeric(args(1)) Then
            MsgBox("Utilização: BelveFen ""<string de ligação ao SQL Server>"" <IdDocumento> [<NossoID>]", MsgBoxStyle.Information, "Exportar Documento YET Invoice")
            Return
        End If
        Application.Run(New frmDoc(args(0), CInt(args(1)), If(args.Length > 2, args(2), "[ND]")))
    End Sub

End Module
