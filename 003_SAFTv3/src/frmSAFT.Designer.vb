<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSAFT
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Only Tm_Load is created with Me.components, so this disposes the timer; controls in
        ' Controls are released by the base call instead.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' Runs even when components is Nothing, so the window handle and child controls are always
        ' released.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSAFT))
        Me.NomeFile = New System.Windows.Forms.TextBox
        Me.BarraP = New System.Windows.Forms.ProgressBar
        Me.oSaveFile = New System.Windows.Forms.SaveFileDialog
        Me.btn_Saft = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.DataInicial = New System.Windows.Forms.DateTimePicker
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.DataFinal = New System.Windows.Forms.DateTimePicker
        Me.btn_Close = New System.Windows.Forms.Button
        Me.btn_File = New System.Windows.Forms.Button
        Me.Label4 = New System.Windows.Forms.Label
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Labelerr = New System.Windows.Forms.Label
        Me.Info = New System.Windows.Forms.TextBox
        Me.BarraV = New System.Windows.Forms.ProgressBar
        Me.ListaDocs = New System.Windows.Forms.ListView
        Me.Codigo = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.Designação = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.SAFT = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.lblEmpresa = New System.Windows.Forms.Label
        Me.Tm_Load = New System.Windows.Forms.Timer(Me.components)
        Me.btn_validar = New System.Windows.Forms.Button
        Me.btn_analizar = New System.Windows.Forms.Button
        Me.Ajuda = New System.Windows.Forms.HelpProvider
        Me.Label5 = New System.Windows.Forms.Label
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'NomeFile
        '
        Me.NomeFile.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NomeFile.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.NomeFile.Enabled = False
        Me.NomeFile.Location = New System.Drawing.Point(97, 363)
        Me.NomeFile.Name = "NomeFile"
        Me.NomeFile.Size = New System.Drawing.Size(491, 20)
        Me.NomeFile.TabIndex = 1
        '
        'BarraP
        '
        Me.BarraP.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BarraP.Location = New System.Drawing.Point(6, 289)
        Me.BarraP.Name = "BarraP"
        Me.BarraP.Size = New System.Drawing.Size(621, 12)
        Me.BarraP.TabIndex = 5
        '
        'btn_Saft
        '
        Me.btn_Saft.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn_Saft.Enabled = False
        Me.btn_Saft.Image = CType(resources.GetObject("btn_Saft.Image"), System.Drawing.Image)
        Me.btn_Saft.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btn_Saft.Location = New System.Drawing.Point(8, 389)
        Me.btn_Saft.Name = "btn_Saft"
        Me.btn_Saft.Size = New System.Drawing.Size(227, 50)
        Me.btn_Saft.TabIndex = 7
        Me.btn_Saft.Text = "Criar Ficheiro SAFT-PT_1_01"
        Me.btn_Saft.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(5, 366)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(90, 13)
        Me.Label1.TabIndex = 8
        Me.Label1.Text = "Nome do Ficheiro"
        '
        'DataInicial
        '
        Me.DataInicial.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.DataInicial.CustomFormat = "yyyy-MM-dd"
        Me.DataInicial.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DataInicial.Location = New System.Drawing.Point(97, 341)
        Me.DataInicial.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me.DataInicial.Name = "DataInicial"
        Me.DataInicial.Size = New System.Drawing.Size(84, 20)
        Me.DataInicial.TabIndex = 9
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(5, 345)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(80, 13)
        Me.Label2.TabIndex = 10
        Me.Label2.Text = "Exportar do Dia"
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(187, 345)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(22, 13)
        Me.Label3.TabIndex = 11
        Me.Label3.Text = "até"
        '
        'DataFinal
        '
        Me.DataFinal.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.DataFinal.CustomFormat = "yyyy-MM-dd"
        Me.DataFinal.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DataFinal.Location = New System.Drawing.Point(215, 341)
        Me.DataFinal.MinDate = New Date(2007, 1, 1, 0, 0, 0, 0)
        Me.DataFinal.Name = "DataFinal"
        Me.DataFinal.Size = New System.Drawing.Size(84, 20)
        Me.DataFinal.TabIndex = 12
        '
        'btn_Close
        '
        Me.btn_Close.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn_Close.Image = CType(resources.GetObject("btn_Close.Image"), System.Drawing.Image)
        Me.btn_Close.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btn_Close.Location = New System.Drawing.Point(531, 389)
        Me.btn_Close.Name = "btn_Close"
        Me.btn_Close.Size = New System.Drawing.Size(109, 50)
        Me.btn_Close.TabIndex = 13
        Me.btn_Close.Text = "Fechar"
        Me.btn_Close.UseVisualStyleBackColor = True
        '
        'btn_File
        '
        Me.btn_File.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn_File.Image = CType(resources.GetObject("btn_File.Image"), System.Drawing.Image)
        Me.btn_File.Location = New System.Drawing.Point(592, 348)
        Me.btn_File.Name = "btn_File"
        Me.btn_File.Size = New System.Drawing.Size(48, 35)
        Me.btn_File.TabIndex = 6
        Me.btn_File.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(5, 9)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(99, 13)
        Me.Label4.TabIndex = 14
        Me.Label4.Text = "Dados da empresa "
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1.Controls.Add(Me.Labelerr)
        Me.Panel1.Controls.Add(Me.Info)
        Me.Panel1.Controls.Add(Me.BarraV)
        Me.Panel1.Controls.Add(Me.ListaDocs)
        Me.Panel1.Controls.Add(Me.lblEmpresa)
        Me.Panel1.Controls.Add(Me.BarraP)
        Me.Panel1.Location = New System.Drawing.Point(8, 25)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(634, 317)
        Me.Panel1.TabIndex = 15
        '
        'Labelerr
        '
        Me.Labelerr.BackColor = System.Drawing.Color.RoyalBlue
        Me.Labelerr.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Labelerr.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Labelerr.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Labelerr.ForeColor = System.Drawing.SystemColors.Window
        Me.Labelerr.Location = New System.Drawing.Point(6, 166)
        Me.Labelerr.Name = "Labelerr"
        Me.Labelerr.Size = New System.Drawing.Size(621, 17)
        Me.Labelerr.TabIndex = 17
        Me.Labelerr.Text = "Evolução do Processo"
        '
        'Info
        '
        Me.Info.BackColor = System.Drawing.SystemColors.Info
        Me.Ajuda.SetHelpKeyword(Me.Info, "10004")
        Me.Ajuda.SetHelpNavigator(Me.Info, System.Windows.Forms.HelpNavigator.TopicId)
        Me.Ajuda.SetHelpString(Me.Info, "")
        Me.Info.Location = New System.Drawing.Point(6, 186)
        Me.Info.Multiline = True
        Me.Info.Name = "Info"
        Me.Info.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.Ajuda.SetShowHelp(Me.Info, True)
        Me.Info.Size = New System.Drawing.Size(621, 97)
        Me.Info.TabIndex = 3
        '
        'BarraV
        '
        Me.BarraV.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BarraV.Location = New System.Drawing.Point(6, 300)
        Me.BarraV.Name = "BarraV"
        Me.BarraV.Size = New System.Drawing.Size(621, 10)
        Me.BarraV.TabIndex = 16
        '
        'ListaDocs
        '
        Me.ListaDocs.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListaDocs.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.Codigo, Me.Designação, Me.SAFT})
        Me.ListaDocs.FullRowSelect = True
        Me.ListaDocs.GridLines = True
        Me.Ajuda.SetHelpKeyword(Me.ListaDocs, "10005")
        Me.ListaDocs.Location = New System.Drawing.Point(291, 3)
        Me.ListaDocs.Name = "ListaDocs"
        Me.Ajuda.SetShowHelp(Me.ListaDocs, True)
        Me.ListaDocs.Size = New System.Drawing.Size(336, 160)
        Me.ListaDocs.TabIndex = 1
        Me.ListaDocs.UseCompatibleStateImageBehavior = False
        Me.ListaDocs.View = System.Windows.Forms.View.Details
        '
        'Codigo
        '
        Me.Codigo.Text = "Código"
        Me.Codigo.Width = 50
        '
        'Designação
        '
        Me.Designação.Text = "Designação"
        Me.Designação.Width = 160
        '
        'SAFT
        '
        Me.SAFT.Text = "SAFT"
        Me.SAFT.Width = 80
        '
        'lblEmpresa
        '
        Me.lblEmpresa.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblEmpresa.BackColor = System.Drawing.Color.RoyalBlue
        Me.lblEmpresa.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblEmpresa.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEmpresa.ForeColor = System.Drawing.Color.White
        Me.lblEmpresa.Location = New System.Drawing.Point(6, 3)
        Me.lblEmpresa.Name = "lblEmpresa"
        Me.lblEmpresa.Size = New System.Drawing.Size(280, 160)
        Me.lblEmpresa.TabIndex = 0
        Me.lblEmpresa.Text = "Carregar dados, aguarde um momento p.f."
        '
        'Tm_Load
        '
        Me.Tm_Load.Interval = 50
        '
        'btn_validar
        '
        Me.btn_validar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn_validar.Image = CType(resources.GetObject("btn_validar.Image"), System.Drawing.Image)
        Me.btn_validar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btn_validar.Location = New System.Drawing.Point(241, 389)
        Me.btn_validar.Name = "btn_validar"
        Me.btn_validar.Size = New System.Drawing.Size(139, 50)
        Me.btn_validar.TabIndex = 17
        Me.btn_validar.Text = "Verificar"
        Me.btn_validar.UseVisualStyleBackColor = True
        '
        'btn_analizar
        '
        Me.btn_analizar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn_analizar.Image = CType(resources.GetObject("btn_analizar.Image"), System.Drawing.Image)
        Me.btn_analizar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btn_analizar.Location = New System.Drawing.Point(386, 389)
        Me.btn_analizar.Name = "btn_analizar"
        Me.btn_analizar.Size = New System.Drawing.Size(139, 50)
        Me.btn_analizar.TabIndex = 18
        Me.btn_analizar.Text = "Analizar"
        Me.btn_analizar.UseVisualStyleBackColor = True
        '
        'Ajuda
        '
        Me.Ajuda.HelpNamespace = "C:\Projectos\2007\Helps\helpCopiaZip\HtmlHelp\helpCopiaZip.chm"
        '
        'Label5
        '
        Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(562, 7)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(74, 14)
        Me.Label5.TabIndex = 19
        Me.Label5.Text = "2011.03.23"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'frmSAFT
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(649, 444)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.btn_analizar)
        Me.Controls.Add(Me.btn_validar)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.btn_Close)
        Me.Controls.Add(Me.DataFinal)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.DataInicial)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btn_Saft)
        Me.Controls.Add(Me.btn_File)
        Me.Controls.Add(Me.NomeFile)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSAFT"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Form1"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    ''' <summary>
    ''' WithEvents fields are bound to Handles clauses by name; renaming one means renaming it in
    ''' InitializeComponent as well.
    ''' </summary>
    Friend WithEvents NomeFile As System.Windows.Forms.TextBox
    Friend WithEvents BarraP As System.Windows.Forms.ProgressBar
    Friend WithEvents oSaveFile As System.Windows.Forms.SaveFileDialog
    Friend WithEvents btn_Saft As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents DataInicial As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents DataFinal As System.Windows.Forms.DateTimePicker
    Friend WithEvents btn_Close As System.Windows.Forms.Button
    Friend WithEvents btn_File As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lblEmpresa As System.Windows.Forms.Label
    ''' <summary>
    ''' Timers start disabled, and InitializeComponent never enables Tm_Load, so it only ticks every
    ''' 50 ms once started.
    ''' </summary>
    Friend WithEvents Tm_Load As System.Windows.Forms.Timer
    Friend WithEvents BarraV As System.Windows.Forms.ProgressBar
    Friend WithEvents ListaDocs As System.Windows.Forms.ListView
    Friend WithEvents Codigo As System.Windows.Forms.ColumnHeader
    Friend WithEvents Designação As System.Windows.Forms.ColumnHeader
    Friend WithEvents SAFT As System.Windows.Forms.ColumnHeader
    Friend WithEvents btn_validar As System.Windows.Forms.Button
    Friend WithEvents btn_analizar As System.Windows.Forms.Button
    Friend WithEvents Info As System.Windows.Forms.TextBox
    Friend WithEvents Labelerr As System.Windows.Forms.Label
    Friend WithEvents Ajuda As System.Windows.Forms.HelpProvider
    Friend WithEvents Label5 As System.Windows.Forms.Label

    Dim m_Connect As String
    Dim m_Code As String
    Dim TypeFile As TipoDeFicheiroSAFT
    Dim dados As ClsRead
    Private m_Conn As SqlClient.SqlConnection
    Private m_ver As frVer
    Private m_CodAPP As String
    Private TotalErros As Int32

End Class
