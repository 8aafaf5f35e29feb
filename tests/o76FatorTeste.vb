Imports Xunit

''' <summary>o76Fator set up as o76ManutFatores sets it up: BDConexao, BDClasse and the CRFatorMgrLib objects.</summary>
Public Class o76FatorTeste
    Inherits BaseTeste

    ''' <summary>
    ''' Each test gets its own o76Fator, which points at that test's fresh database.
    ''' </summary>
    Private ReadOnly mFator As New o76Fator

    Public Sub New()
        mFator.BDConexao = mCnx
        ' Class 2 is the same value Abre passes to Exibe. SemConexaoOuClasse shows that without a
        ' connection or a class the object answers with errors 1002 and 1020.
        mFator.BDClasse = 2
        Semeia()
    End Sub

    ''' <summary>Every row of the set, one line each, through MontaSet and LeProximo.</summary>
    Private Function Le(ByVal pQual As crEnumFatorQualSet, ByVal pLinha As Func(Of o76Fator, String)) As List(Of String)
        Dim lLinhas As New List(Of String)
        mFator.MontaSet(pQual)
        ' Retorno 0 means a row is loaded. MontaSet loads the first row and LeProximo the next, so
        ' the loop stops at the first nonzero code, before reading a row that is not there.
        Do While mFator.Retorno = 0
            lLinhas.Add(pLinha(mFator))
            mFator.LeProximo(pQual)
        Loop
        Return lLinhas
    End Function

    <Fact>
    Public Sub Grupos_UmPorCodigo_TodosPorCodigo_TodosPorNome()
        mFator.CodGrupoFator = "G1"
        mFator.TotalSet = False
        ' With TotalSet False only the row matching CodGrupoFator is read.
        Assert.Equal({"G1 Tecnico"}, Le(crEnumFatorQualSet.cr0Grupo, Function(f) f.CodGrupoFator & " " & f.DenominacaoGrupo))
        mFator.TotalSet = True
        ' With TotalSet True every group is read, by code.
        Assert.Equal({"G1", "G2"}, Le(crEnumFatorQualSet.cr0Grupo, Function(f) f.CodGrupoFator))
        mFator.OrdemSet = 1
        ' OrdemSet 1 sorts by name: Apoio (G2) comes before Tecnico (G1).
        Assert.Equal({"G2", "G1"}, Le(crEnumFatorQualSet.cr0Grupo, Function(f) f.CodGrupoFator))
        mFator.CodGrupoFator = "G9"
        mFator.TotalSet = False
        mFator.MontaSet(crEnumFatorQualSet.cr0Grupo)
        ' A missing key leaves Retorno at 1.
        Assert.Equal(1S, mFator.Retorno)
    End Sub

    <Fact>
    Public Sub FatoresDoGrupo()
        mFator.CodGrupoFator = "G2"
        mFator.TotalSet = True
        ' Factor codes come back in text order, so "10" comes before "9".
        Assert.Equal({"10 Escolaridade Nivel de estudo", "9 Experiencia Anos"}, Le(crEnumFatorQualSet.cr1Fatores, Function(f) f.CodFator & " " & f.DenominacaoFator & " " & f.DescricaoFator))
        mFator.TotalSet = False
        mFator.CodFator = "9"
        ' With TotalSet False, CodFator narrows the set to that one factor.
        Assert.Equal({"9 Experiencia"}, Le(crEnumFatorQualSet.cr1Fatores, Function(f) f.CodFator & " " & f.DenominacaoFator))
    End Sub

    <Fact>
    Public Sub FatoresComGraus_FatorSemGrauVemComOrdemZero()
        mFator.CodGrupoFator = "G2"
        mFator.TotalSet = True
        ' Factor 9 has no grades but still appears, with OrdemGrau 0 and no grade fields. It is
        ' followed by factor 10's grades in order.
        Assert.Equal({"9 0", "10 1 A Fundamental 10 Fund.", "10 2 B Medio 20 Medio"},
                     Le(crEnumFatorQualSet.cr2Graus, Function(f) If(f.OrdemGrau = 0, f.CodFator & " 0", String.Join(" ", f.CodFator, f.OrdemGrau, f.IdentificacaoGrau, f.DescricaoGrau, f.NumeroPontos, f.DescricaoWEB))))
        mFator.TotalSet = False
        mFator.CodFator = "10"
        mFator.OrdemGrau = 2
        ' The full key (G2, 10, 2) reads one grade, which also carries its factor's name.
        Assert.Equal({"Escolaridade B"}, Le(crEnumFatorQualSet.cr2Graus, Function(f) f.DenominacaoFator & " " & f.IdentificacaoGrau))
    End Sub

    <Fact>
    Public Sub BuscaChave_DizSeAChaveExiste()
        mFator.CodGrupoFator = "G2"
        ' BuscaChave checks only the key fields of the level asked: G2, then G2/10, then G2/10/3,
        ' which does not exist.
        Assert.True(mFator.BuscaChave(crEnumFatorQualSet.cr0Grupo))
        mFator.CodFator = "10"
        Assert.True(mFator.BuscaChave(crEnumFatorQualSet.cr1Fatores))
        mFator.OrdemGrau = 3
        Assert.False(mFator.BuscaChave(crEnumFatorQualSet.cr2Graus))
        mFator.CodGrupoFator = "G1"
        ' G1 has no factor 10.
        Assert.False(mFator.BuscaChave(crEnumFatorQualSet.cr1Fatores))
        mFator.CodGrupoFator = "G7"
        Assert.False(mFator.BuscaChave(crEnumFatorQualSet.cr0Grupo))
    End Sub

    <Fact>
    Public Sub Salva_IncluiEAltera_DescricaoLongaVoltaInteira()
        ' Each run is 254 characters long and the text ends with an apostrophe. Reading it back
        ' whole shows that both the length and the quote survive being saved.
        Dim lLonga = New String("a"c, 254) & New String("b"c, 254) & New String("c"c, 254) & "fim d'agua"
        With mFator
            .CodGrupoFator = "G1" : .CodFator = "20" : .DenominacaoFator = "Novo" : .DescricaoFator = lLonga : .Avaliador = 9
            .BuscaChave(crEnumFatorQualSet.cr1Fatores)
            ' BuscaChave must come before Salva, as the last test's error 1024 shows. Here 1
            ' inserts a new key and 0 changes an existing one.
            .Salva(1, crEnumFatorQualSet.cr1Fatores)
            Assert.Equal(0S, .Retorno)
            .CodFator = "10" : .CodGrupoFator = "G2" : .OrdemGrau = 2 : .IdentificacaoGrau = "X" : .DescricaoGrau = lLonga : .NumeroPontos = 25 : .DescricaoWEB = "web"
            .BuscaChave(crEnumFatorQualSet.cr2Graus)
            .Salva(0, crEnumFatorQualSet.cr2Graus)
            Assert.Equal(0S, .Retorno)
            ' The fields are cleared first, so the values asserted below can only have come from
            ' the database.
            .DescricaoFator = "" : .DescricaoGrau = "" : .TotalSet = False
            .CodGrupoFator = "G1" : .CodFator = "20"
            .MontaSet(crEnumFatorQualSet.cr1Fatores)
            Assert.Equal(lLonga, .DescricaoFator)
            Assert.Equal(9S, .Avaliador)
            .CodGrupoFator = "G2" : .CodFator = "10" : .OrdemGrau = 2
            .MontaSet(crEnumFatorQualSet.cr2Graus)
            Assert.Equal(lLonga & " X 25 web", .DescricaoGrau & " " & .IdentificacaoGrau & " " & .NumeroPontos & " " & .DescricaoWEB)
        End With
        ' None of these calls showed a message.
        Assert.Empty(mErros)
    End Sub

    <Fact>
    Public Sub Exclui_ApagaSoAChave()
        mFator.CodGrupoFator = "G2" : mFator.CodFator = "10" : mFator.OrdemGrau = 1
        mFator.Exclui(crEnumFatorQualSet.cr2Graus)
        mFator.CodFator = "9"
        mFator.Exclui(crEnumFatorQualSet.cr1Fatores)
        mFator.CodGrupoFator = "G1"
        mFator.Exclui(crEnumFatorQualSet.cr0Grupo)
        ' Exclui removed only the keyed rows: grade 1 of factor 10, factor 9 and group G1. G2,
        ' factor 10 and grade 2 remain.
        Assert.Equal(0S, mFator.Retorno)
        Assert.Equal({"G2 10 2"}, Linhas("SELECT group_concat(x, ' ') AS V FROM (SELECT CodGrupoFator AS x FROM CAD_GRUPO_FATOR UNION ALL SELECT CodFator FROM CAD_FATOR UNION ALL SELECT OrdemGrau FROM CAD_FATOR_GRAU)"))
    End Sub

    <Fact>
    Public Sub CalcProximoGrau_UmSemGraus_SenaoMaiorMaisUm()
        mFator.CodGrupoFator = "G2" : mFator.CodFator = "9"
        ' Factor 9 has no grades, so the next grade is 1. Factor 10's highest grade is 2, so its
        ' next is 3.
        Assert.Equal(1S, mFator.CalcProximoGrau())
        mFator.CodFator = "10"
        Assert.Equal(3S, mFator.CalcProximoGrau())
    End Sub

    <Fact>
    Public Sub SePermiteExcluir_SoSemFilhas()
        ' The value is written inside $[ ]. G2 has factors, so deletion is not allowed; G1 has
        ' none, so it is.
        Assert.False(mFator.SePermiteExcluir("SELECT CodFator FROM CAD_FATOR WHERE CodGrupoFator = $[G2]"))
        Assert.True(mFator.SePermiteExcluir("SELECT CodFator FROM CAD_FATOR WHERE CodGrupoFator = $[G1]"))
    End Sub

    <Fact>
    Public Sub SemConexaoOuClasse_Recusa()
        Dim lSemConexao As New o76Fator With {.BDClasse = 2}
        Dim lSemClasse As New o76Fator With {.BDConexao = mCnx}
        lSemConexao.MontaSet(crEnumFatorQualSet.cr0Grupo)
        Assert.Equal(2S, lSemConexao.Retorno)
        Assert.False(lSemConexao.BuscaChave(crEnumFatorQualSet.cr0Grupo))
        lSemClasse.MontaSet(crEnumFatorQualSet.cr0Grupo)
        Assert.False(lSemClasse.SePermiteExcluir("SELECT 1"))
        ' Each object failed twice: code 1002 without a connection and code 1020 without a class.
        Assert.Equal({1002, 1002, 1020, 1020}, mErros)
    End Sub

    <Fact>
    Public Sub Salva_RecusaSemBuscaChave_ChaveRepetida_ChaveInexistente()
        mFator.CodGrupoFator = "G3" : mFator.DenominacaoGrupo = "Novo"
        mFator.Salva(1, crEnumFatorQualSet.cr0Grupo)
        ' Salva without a prior BuscaChave is refused with code 1024 and Retorno 2.
        Assert.Equal(2S, mFator.Retorno)
        mFator.BuscaChave(crEnumFatorQualSet.cr0Grupo)
        ' Changing G3, which does not exist, gives code 45.
        mFator.Salva(0, crEnumFatorQualSet.cr0Grupo)
        mFator.CodGrupoFator = "G2"
        mFator.BuscaChave(crEnumFatorQualSet.cr0Grupo)
        mFator.Salva(1, crEnumFatorQualSet.cr0Grupo)
        ' Inserting G2, which already exists, gives code 15 and Retorno 2.
        Assert.Equal(2S, mFator.Retorno)
        Assert.Equal({1024, 45, 15}, mErros)
        ' Neither attempt wrote anything: G3 is absent and G2 is still Apoio.
        Assert.Equal({"Apoio"}, Linhas("SELECT group_concat(DenominacaoGrupo) AS V FROM CAD_GRUPO_FATOR WHERE CodGrupoFator IN ('G2', 'G3')"))
    End Sub

    <Fact>
    Public Sub MarcacaoIlegivel_Erro1019()
        ' An unclosed $[ gives error 1019, and the deletion is not allowed.
        Assert.False(mFator.SePermiteExcluir("SELECT CodFator FROM CAD_FATOR WHERE CodGrupoFator = $[G2"))
        Assert.Equal({1019}, mErros)
    End Sub
End Class
