Imports System.Windows.Forms
Imports Xunit

''' <summary>The screen as a host opens it, in maintenance and in selection mode.</summary>
Public Class TelaTeste
    Inherits BaseTela

    Public Sub New()
        Semeia()
    End Sub

    <Fact>
    Public Sub Manutencao_ListaOsGrupos()
        Abre(CR_OPERACAO.CR_Manutencao, "", Sub(f) Assert.Equal({"G1 Tecnico", "G2 Apoio"}, Grupos(f)))
    End Sub

    <Fact>
    Public Sub CliqueNoGrupo_HabilitaFatoresGraus_ComAArvoreDoGrupo()
        Abre(CR_OPERACAO.CR_Manutencao, "",
             Sub(f)
                 f.SSTab1.SelectedIndex = 1
                 ' No group has been clicked yet, so the request for tab 1 is ignored and the tab
                 ' stays at 0.
                 Assert.Equal(0, f.SSTab1.Tab)
                 ClicaGrade(f, 2)
                 Assert.Equal("G2", SELECAO.CodGrupo)
                 ' Clicking the G2 row stores its code in SELECAO and shows its name in status
                 ' panel 1.
                 Assert.Equal("Apoio", f.stBar.Panels(1).Text)
                 f.SSTab1.SelectedIndex = 1
                 ' Arvore walks the tree depth first, so F10's grades follow F10. Factor 9 is
                 ' listed ahead of factor 10.
                 Assert.Equal({"F9", "F10", "G10O1IA", "G10O2IB"}, Arvore(f))
             End Sub)
    End Sub

    <Fact>
    Public Sub Selecao_DevolveOGrauComSeuFator_OuSoOFator()
        Dim lSelecao = Abre(CR_OPERACAO.CR_Seleciona, "G2",
                            Sub(f)
                                f.SSTab1.SelectedIndex = 0
                                ' In selection mode the form opens on tab 1 for the given group,
                                ' and asking for tab 0 leaves it there.
                                Assert.Equal(1, f.SSTab1.Tab)
                                ClicaNo(f, "G10O2IB")
                                f.cmdSelecao.PerformClick()
                            End Sub)
        ' Choosing a grade returns the grade together with every field of its factor, and
        ' Selecionado is True.
        Assert.Equal("True 10 Escolaridade Nivel de estudo 2 B Medio 20 Medio", String.Join(" ", lSelecao.Selecionado, lSelecao.CodFator, lSelecao.DenomFator, lSelecao.DescrFator, lSelecao.OrdemGrau, lSelecao.IDGrau, lSelecao.DescrGrau, lSelecao.NroPontos, lSelecao.DescricaoWEB))
        lSelecao = Abre(CR_OPERACAO.CR_Seleciona, "G2",
                        Sub(f)
                            ClicaNo(f, "F9")
                            f.cmdSelecao.PerformClick()
                        End Sub)
        ' Choosing a factor alone returns order 0 and an empty identification and description,
        ' which gives the two trailing spaces.
        Assert.Equal("True 9 Experiencia Anos 0  ", String.Join(" ", lSelecao.Selecionado, lSelecao.CodFator, lSelecao.DenomFator, lSelecao.DescrFator, lSelecao.OrdemGrau, lSelecao.IDGrau, lSelecao.DescrGrau))
    End Sub

    <Fact>
    Public Sub Selecao_OrdemDoGrauSemNumero_FormularioFicaAberto()
        Dim lSelecao = Abre(CR_OPERACAO.CR_Seleciona, "G2",
                            Sub(f)
                                ClicaNo(f, "G10O1IA")
                                f.txOrdemGrau.Text = "x"
                                f.cmdSelecao.PerformClick()
                                Assert.False(SELECAO.Selecionado)
                                ' A non-numeric order makes the selection fail, but the form stays
                                ' open.
                                Assert.True(f.Visible)
                            End Sub)
        Assert.False(lSelecao.Selecionado)
    End Sub

    <Fact>
    Public Sub IdCustomCST0049_MostraDescricaoWEBEAvaliador()
        Abre(CR_OPERACAO.CR_Seleciona, "G2",
             Sub(f)
                 ClicaNo(f, "G10O1IA")
                 ClicaBotao(f, CRToolBar80.crEnumTBBotoes.crTBBAlterar)
                 ' In selection mode Alterar still works here: a grade shows its WEB description
                 ' box, and a factor shows the Avaliador check box.
                 Assert.True(f.txDescricaoWEB.Visible)
                 ClicaBotao(f, CRToolBar80.crEnumTBBotoes.crTBBSubstitui)
                 ClicaNo(f, "F10")
                 ClicaBotao(f, CRToolBar80.crEnumTBBotoes.crTBBAlterar)
                 Assert.True(f.chkAvaliador.Visible)
             End Sub)
    End Sub
End Class
