''' <summary>
''' The viewer window that frmSAFT keeps in m_ver; it only sets the field to Nothing.
''' </summary>
Public Class frVer
    Inherits System.Windows.Forms.Form
End Class
