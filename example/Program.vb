Imports CRFatorMgr80

''' <summary>
''' An example host: opens the SQLite file given through ADODB with database class 2 and shows
''' the factor manager, in maintenance mode, or in selection mode when a group's code follows,
''' then prints what was selected.
''' </summary>
Module Program
    Sub Main(ByVal pArgs() As String)
        Dim lCnx As New ADODB.Connection
        lCnx.Open("Data Source=" & pArgs(0))
        Dim lModo As CR_OPERACAO = If(pArgs.Length > 1, CR_OPERACAO.CR_Seleciona, CR_OPERACAO.CR_Manutencao)
        Dim lSelecao As tpSelecao = New o76ManutFatores().Exibe(lCnx, 2, lModo, True, If(pArgs.Length > 1, pArgs(1), ""))
        If Not lSelecao.Selecionado Then
            Console.WriteLine("Nada selecionado.")
        Else
            Console.WriteLine("Fator {0} - {1}: {2} (avaliador {3})", lSelecao.CodFator, lSelecao.DenomFator, lSelecao.DescrFator, lSelecao.Avaliador)
            If lSelecao.IDGrau <> "" Then Console.WriteLine("Grau {0} ({1}): {2}, {3} pontos, WEB: {4}", lSelecao.OrdemGrau, lSelecao.IDGrau, lSelecao.DescrGrau, lSelecao.NroPontos, lSelecao.DescricaoWEB)
        End If
    End Sub
End Module
