' Stand-in for CRLibFAD80, the library that reads the system's parameters; this one reads them
' from the running program's configuration (appSettings), under the key "GEF" and the
' parameter's number: the custom ID is GEF6.
Imports System.Configuration

Namespace CRLibFAD80

    Public Enum crEnumFAD_TipoGEF
        cr_tg_GEF = 0
    End Enum

    Public Class CRLibFAD
        ''' <summary>Puts parameter pNumero into pValor ("" where it is not set) and tells whether it is set.</summary>
        Public Function CR_fGetParametrosSistema(ByVal pTipo As crEnumFAD_TipoGEF, ByVal pModulo As String, ByVal pEmpresa As Integer, ByVal pNumero As Integer, ByRef pValor As String) As Boolean
            pValor = ConfigurationManager.AppSettings("GEF" & pNumero)
            CR_fGetParametrosSistema = pValor IsNot Nothing
            If pValor Is Nothing Then pValor = ""
        End Function
    End Class

End Namespace
