''' <summary>
''' Opens the factor manager for a host program: in maintenance mode, or in selection mode on a
''' group, whose factor or grade it hands back.
''' </summary>
Public Class o76ManutFatores
    ''' <summary>
    ''' Sets the library up on the host's open connection and database class, shows
    ''' fManutFatores modally and returns SELECAO: Selecionado tells whether a factor or a grade
    ''' was picked.
    ''' </summary>
    Public Function Exibe(ByVal pConexao As ADODB.Connection, ByVal pClasseBD As Short, ByVal pModo As CR_OPERACAO, ByVal pMostraTitulo As Boolean, Optional ByVal pCodGrupo As String = "") As tpSelecao
        goConexao = pConexao
        giClasseBD = pClasseBD
        oFator = New o76Fator With {.BDConexao = pConexao, .BDClasse = pClasseBD}
        SELECAO = New tpSelecao With {.ModoOperacao = pModo, .MostraTitulo = pMostraTitulo, .CodGrupo = pCodGrupo}
        Using lForm As New fManutFatores
            lForm.ShowDialog()
        End Using
        Return SELECAO
    End Function
End Class
