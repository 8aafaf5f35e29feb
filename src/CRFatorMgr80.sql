-- The tables that o76Fator reads and writes.
CREATE TABLE CAD_GRUPO_FATOR (
    CodGrupoFator    VARCHAR(8)   NOT NULL PRIMARY KEY,
    DenominacaoGrupo VARCHAR(70)
);

CREATE TABLE CAD_FATOR (
    CodGrupoFator    VARCHAR(8)   NOT NULL,
    CodFator         VARCHAR(8)   NOT NULL,
    DenominacaoFator VARCHAR(70),
    DescricaoFator   VARCHAR(254),
    DescricaoFator1  VARCHAR(254),
    DescricaoFator2  VARCHAR(254),
    DescricaoFator3  VARCHAR(254),
    Avaliador        SMALLINT,
    PRIMARY KEY (CodGrupoFator, CodFator)
);

CREATE TABLE CAD_FATOR_GRAU (
    CodGrupoFator     VARCHAR(8)   NOT NULL,
    CodFator          VARCHAR(8)   NOT NULL,
    OrdemGrau         SMALLINT     NOT NULL,
    IdentificacaoGrau VARCHAR(2),
    DescricaoGrau     VARCHAR(254),
    NumeroPontos      SMALLINT,
    DescricaoGrau1    VARCHAR(254),
    DescricaoGrau2    VARCHAR(254),
    DescricaoGrau3    VARCHAR(254),
    DescricaoWEB      VARCHAR(70),
    PRIMARY KEY (CodGrupoFator, CodFator, OrdemGrau)
);
