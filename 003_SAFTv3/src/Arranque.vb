''' <summary>
''' Start of the program: connection string, CodSAFT (CTB for the accounting file, any other
''' value for invoicing) and Controlo (the name of the company file) from the command line.
''' </summary>
Public Module Arranque

    Public Sub Main(ByVal args() As String)
        If args.Length < 3 Then
            MsgBox("Utilização: SAFTv3 ""<string de ligação ao SQL Server>"" <CodSAFT: CTB ou FACT> <Controlo>", MsgBoxStyle.Information, "SAF-T (PT)")
            Return
        End If
        Application.Run(New frmSAFT(args(0), args(1), args(2)))
    End Sub

End Module
