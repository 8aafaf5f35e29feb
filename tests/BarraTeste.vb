Imports CRToolBar80.crEnumTBBotoes
Imports Xunit

''' <summary>What the toolbar does in the maintenance screen: groups, factors and grades.</summary>
Public Class BarraTeste
    Inherits BaseTela

    Public Sub New()
        Semeia()
    End Sub

    ''' <summary>Picks group G2 and opens the Fatores/Graus tab.</summary>
    Private Sub AbreFatores(ByVal f As fManutFatores)
        ' Row 2 is G2 because the grid lists the groups by code (G1 Tecnico, G2 Apoio). The group
        ' is clicked before the tab is switched because TelaTeste shows that selecting tab 1 with
        ' no group chosen leaves the tab at 0.
        ClicaGrade(f, 2)
        f.SSTab1.SelectedIndex = 1
    End Sub

    <Fact>
    Public Sub Grupo_IncluiAlteraEExclui()
        ' In maintenance mode no starting group is passed, so the grid shows both seeded groups.
        Abre(CR_OPERACAO.CR_Manutencao, "",
             Sub(f)
                 ClicaBotao(f, crTBBIncluir)
                 f.txCodGrupo.Text = "G3"
                 f.txDenomGrupo.Text = "Novo"
                 ClicaBotao(f, crTBBGravar)
                 ' The saved group G3 shows up in the grid at once, after G1 and G2 in code order.
                 Assert.Equal({"G1 Tecnico", "G2 Apoio", "G3 Novo"}, Grupos(f))
                 ClicaGrade(f, 3)
                 ' The row is clicked once and then double-clicked. After that, the code box is
                 ' disabled, so an existing group's key cannot be changed while its name is
                 ' edited.
                 ClicaGrade(f, 3, True)
                 Assert.False(f.txCodGrupo.Enabled)
                 f.txDenomGrupo.Text = "Outro"
                 ClicaBotao(f, crTBBGravar)
                 Assert.Equal({"G1 Tecnico", "G2 Apoio", "G3 Outro"}, Grupos(f))
                 ClicaGrade(f, 1)
                 ' G1 has no factors, so its deletion goes through. Compare the Recusas test,
                 ' where G2 with factors is refused.
                 ClicaBotao(f, crTBBExcluir)
             End Sub)
        ' This check runs after Abre has closed the window. G1 is gone from the table and G3 holds
        ' its changed name.
        Assert.Equal({"G2 Apoio", "G3 Outro"}, Linhas("SELECT CodGrupoFator || ' ' || DenominacaoGrupo AS V FROM CAD_GRUPO_FATOR ORDER BY 1"))
    End Sub

    <Fact>
    Public Sub Fator_IncluiCopiandoGraus_EAltera()
        Abre(CR_OPERACAO.CR_Manutencao, "",
             Sub(f)
                 AbreFatores(f)
                 ' With the root node selected, Incluir starts a new factor rather than a new
                 ' grade.
                 ClicaNo(f, "Root")
                 ClicaBotao(f, crTBBIncluir)
                 ' G2 holds factors 10 and 9, and the proposed code is 11.
                 Assert.Equal("11", f.txCodFator.Text)
                 f.txNomeFator.Text = "Habilidade"
                 f.cbFator.ListIndex = 1
                 Assert.Equal("10 - Escolaridade", f.cbFator.Text)
                 ClicaBotao(f, crTBBGravar)
                 ClicaNo(f, "F11")
                 ClicaBotao(f, crTBBAlterar)
                 Assert.False(f.txCodFator.Enabled)
                 f.txDescrFator.Text = "Pratica"
                 f.chkAvaliador.Value = VBLibrary.VBRUN.CheckBoxConstants.vbChecked
                 ClicaBotao(f, crTBBGravar)
                 ClicaNo(f, "Root")
                 ClicaBotao(f, crTBBIncluir)
                 ' A second Incluir from the root still shows factor 10 in cbFator.
                 Assert.Equal("10 - Escolaridade", f.cbFator.Text)
             End Sub)
        ' The rows are sorted as text, so "9" comes after "10" and "11". Factor 10 keeps 9 in
        ' Avaliador because its seeded description ends in nothing.
        Assert.Equal({"10 Escolaridade Nivel de estudo 9", "11 Habilidade Pratica 1", "9 Experiencia Anos 0"}, Linhas("SELECT CodFator || ' ' || DenominacaoFator || ' ' || DescricaoFator || ' ' || Avaliador AS V FROM CAD_FATOR ORDER BY 1"))
        ' Both grades of factor 10 (1 A Fundamental 10 and 2 B Medio 20, with their WEB
        ' descriptions) are now stored under G2/11.
        Assert.Equal({"1 A Fundamental 10 Fund.", "2 B Medio 20 Medio"}, Linhas("SELECT OrdemGrau || ' ' || IdentificacaoGrau || ' ' || DescricaoGrau || ' ' || NumeroPontos || ' ' || DescricaoWEB AS V FROM CAD_FATOR_GRAU WHERE CodGrupoFator = 'G2' AND CodFator = '11' ORDER BY 1"))
    End Sub

    <Fact>
    Public Sub Grau_IncluiNaProximaOrdem_AlteraEExclui()
        Abre(CR_OPERACAO.CR_Manutencao, "",
             Sub(f)
                 AbreFatores(f)
                 ClicaNo(f, "F10")
                 ClicaBotao(f, crTBBIncluir)
                 ' Factor 10 already has grades 1 and 2, so the next order offered is 3. This
                 ' matches CalcProximoGrau in o76FatorTeste.
                 Assert.Equal("3", f.txOrdemGrau.Text)
                 f.txIDGrau.Text = "C"
                 f.txNroPontos.Text = "30"
                 f.txDescrGrau.Text = "Superior"
                 ClicaBotao(f, crTBBGravar)
                 ' Grade node keys follow the seeded pattern G10O1IA: factor 10, order 3,
                 ' identification C.
                 ClicaNo(f, "G10O3IC")
                 ClicaBotao(f, crTBBAlterar)
                 Assert.Equal("Superior", f.txDescrGrau.Text)
                 f.txNroPontos.Text = "35"
                 ClicaBotao(f, crTBBGravar)
                 ClicaNo(f, "G10O1IA")
                 ClicaBotao(f, crTBBExcluir)
                 ' Deleting grade 1 leaves the remaining orders 2 and 3 unchanged; nothing is
                 ' renumbered.
                 Assert.Equal({"F9", "F10", "G10O2IB", "G10O3IC"}, Arvore(f))
             End Sub)
        ' The points of grade 3 are stored as 35, the value given when it was edited.
        Assert.Equal({"2 B 20", "3 C 35"}, Linhas("SELECT OrdemGrau || ' ' || IdentificacaoGrau || ' ' || NumeroPontos AS V FROM CAD_FATOR_GRAU ORDER BY 1"))
    End Sub

    <Fact>
    Public Sub Grupos_OrdenadosPorNomeOuCodigo()
        Abre(CR_OPERACAO.CR_Manutencao, "",
             Sub(f)
                 ClicaBotao(f, crTBBOrdemNome)
                 ' Sorting by name puts Apoio (G2) ahead of Tecnico (G1). The code button on the
                 ' next lines restores the G1, G2 order.
                 Assert.Equal({"G2 Apoio", "G1 Tecnico"}, Grupos(f))
                 ClicaBotao(f, crTBBOrdemCodigo)
                 Assert.Equal({"G1 Tecnico", "G2 Apoio"}, Grupos(f))
             End Sub)
    End Sub

    <Fact>
    Public Sub FecharComEdicao_Pergunta_ESimGrava()
        Abre(CR_OPERACAO.CR_Manutencao, "",
             Sub(f)
                 ClicaBotao(f, crTBBIncluir)
                 f.txCodGrupo.Text = "G3"
                 f.txDenomGrupo.Text = "Novo"
                 ' Answering Yes to the question asked on close makes the form save the pending
                 ' group. Abre sets the answer back to vbNo before closing the window itself.
                 mResposta = vbYes
                 f.Close()
                 ' Exactly one message was shown, with code 1: the question on close.
                 Assert.Equal({1}, mErros)
             End Sub)
        Assert.Equal({"Novo"}, Linhas("SELECT DenominacaoGrupo AS V FROM CAD_GRUPO_FATOR WHERE CodGrupoFator = 'G3'"))
    End Sub

    <Fact>
    Public Sub Recusas_GrupoComFatores_FatorComGraus_CodigoRepetido()
        Abre(CR_OPERACAO.CR_Manutencao, "",
             Sub(f)
                 AbreFatores(f)
                 ClicaNo(f, "F10")
                 ' F10 has grades 1 and 2, so this deletion is refused.
                 ClicaBotao(f, crTBBExcluir)
                 f.SSTab1.SelectedIndex = 0
                 ClicaGrade(f, 2)
                 ' G2 still has factors, so this deletion is refused as well and both groups stay
                 ' in the grid.
                 ClicaBotao(f, crTBBExcluir)
                 Assert.Equal({"G1 Tecnico", "G2 Apoio"}, Grupos(f))
                 ClicaBotao(f, crTBBSubstitui)
                 ClicaBotao(f, crTBBIncluir)
                 f.txCodGrupo.Text = "G1"
                 f.txDenomGrupo.Text = "Repetido"
                 ClicaBotao(f, crTBBGravar)
                 Assert.True(f.frEdicaoGrupo.Enabled)
                 Assert.Equal("Repetido", f.txDenomGrupo.Text)
                 ' The two refused deletes each showed code 0. The repeated key G1 showed code 15,
                 ' the same code Salva gives for an existing key in o76FatorTeste. Meanwhile the
                 ' edit frame stays open with the typed name.
                 Assert.Equal({0, 0, 15}, mErros)
             End Sub)
        ' Both refusals left the data intact: 2 factors, 2 grades, and G1 still named Tecnico.
        Assert.Equal({"2 2 Tecnico"}, Linhas("SELECT (SELECT COUNT(*) FROM CAD_FATOR) || ' ' || (SELECT COUNT(*) FROM CAD_FATOR_GRAU) || ' ' || DenominacaoGrupo AS V FROM CAD_GRUPO_FATOR WHERE CodGrupoFator = 'G1'"))
    End Sub
End Class
