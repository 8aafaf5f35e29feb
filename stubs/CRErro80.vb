' Stand-in for the error display library behind oErr: shows a message's code (none for 0), text
' and title in a message box of the VB MsgBox style asked for, and returns the button pressed.
Namespace CRErro80

    Public Class CRErro
        ''' <summary>Set by tests alone: answers in place of the message box, given the code and text.</summary>
        Public Responde As Func(Of Integer, String, Short)

        Public Function CR_ExibeErros(ByVal pCodigo As Integer, ByVal pTexto As String, ByVal pEstilo As Short, ByVal pTitulo As String, ByVal pFlag As Short) As Short
            If Responde IsNot Nothing Then Return Responde(pCodigo, pTexto)
            Return MsgBox(If(pCodigo = 0, "", "[" & pCodigo & "] ") & pTexto, CType(pEstilo, MsgBoxStyle), pTitulo)
        End Function
    End Class

End Namespace
