' Stand-in for the error display library behind oErr: shows a message's code (none for 0), text
' and title in a message box of the VB MsgBox style asked for, and returns the button pressed.
' Where the caller's last argument is 1, the text is the library's own for the code.
Namespace CRErro80

    Public Class CRErro
        ''' <summary>Set by tests alone: answers in place of the message box, given the code and text.</summary>
        Public Responde As Func(Of Integer, String, Short)

        ''' <summary>The texts of the codes whose callers leave the words to the library.</summary>
        Private Shared ReadOnly mTextos As New Dictionary(Of Integer, String) From {
            {1, "Há alterações não salvas. Deseja salvá-las?"},
            {15, "O registro já existe."},
            {45, "O registro não existe."},
            {1002, "Não há conexão com o banco de dados."},
            {1020, "A classe do banco de dados não foi informada."},
            {1024, "O registro não foi buscado antes de ser salvo."}}

        Public Function CR_ExibeErros(ByVal pCodigo As Integer, ByVal pTexto As String, ByVal pEstilo As MsgBoxStyle, ByVal pTitulo As String, ByVal pFlag As Short) As Short
            If pFlag = 1 Then pTexto = mTextos(pCodigo)
            If Responde IsNot Nothing Then Return Responde(pCodigo, pTexto)
            Return MsgBox(If(pCodigo = 0, "", "[" & pCodigo & "] ") & pTexto, pEstilo, pTitulo)
        End Function
    End Class

End Namespace
