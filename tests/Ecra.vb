Imports System.Reflection

''' <summary>
''' Drives the parts' forms as a user does: the message boxes that an action shows are read and
''' closed, and controls are found by name.
''' </summary>
Public Module Ecra

    ''' <summary>Runs the action while a timer closes each message box it shows; returns their texts.</summary>
    Public Function Mensagens(ByVal acao As Action) As List(Of String)
        Dim textos As New List(Of String)
        Dim oTimer As New Timer With {.Interval = 50}
        AddHandler oTimer.Tick, Sub()
                                    For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                        If f.GetType().Name = "MessageBoxForm" Then
                                            Dim campo As FieldInfo = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                                            textos.Add(If(campo Is Nothing, f.Text, CStr(campo.GetValue(f))))
                                            f.Close()
                                        End If
                                    Next
                                End Sub
        oTimer.Start()
        Try
            acao()
            Application.DoEvents()
        Finally
            oTimer.Stop()
            oTimer.Dispose()
        End Try
        Return textos
    End Function

    Public Function Controlo(Of T As Control)(ByVal oForm As Form, ByVal sNome As String) As T
        Return DirectCast(oForm.Controls.Find(sNome, True)(0), T)
    End Function

End Module
