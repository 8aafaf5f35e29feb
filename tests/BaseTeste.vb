Imports Xunit

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' A fresh SQLite file made from the schema, opened through ADODB as a host opens it, with the
''' error display answering in place of its box and keeping the codes shown.
''' </summary>
Public MustInherit Class BaseTeste
    Protected ReadOnly mArquivo As String = IO.Path.Combine(IO.Path.GetTempPath(), "fatores-" & Guid.NewGuid().ToString("N") & ".db")
    Protected ReadOnly mCnx As New ADODB.Connection
    Protected ReadOnly mErros As New List(Of Integer)
    Protected mResposta As Short = vbNo

    Protected Sub New()
        mCnx.Open("Data Source=" & mArquivo)
        mCnx.Execute(IO.File.ReadAllText(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "CRFatorMgr80.sql")))
        oErr = New CRErro80.CRErro With {.Responde = Function(pCodigo, pTexto)
                                                         mErros.Add(pCodigo)
                                                         Return mResposta
                                                     End Function}
    End Sub

    ''' <summary>Runs plain SQL on the test's database.</summary>
    Protected Sub Sql(ByVal ParamArray pComandos() As String)
        For Each lComando In pComandos
            mCnx.Execute(lComando)
        Next
    End Sub

    ''' <summary>The column V of the first row that pSql selects.</summary>
    Protected Function Valor(ByVal pSql As String) As Object
        Dim lRs = mCnx.Execute(pSql)
        Return If(lRs.EOF, Nothing, lRs.Fields("V").Value)
    End Function

    ''' <summary>Two groups, G2 with factors 10 (grades 1 and 2) and 9 (none), G1 with none.</summary>
    Protected Sub Semeia()
        Sql("INSERT INTO CAD_GRUPO_FATOR VALUES ('G2', 'Apoio'), ('G1', 'Tecnico')",
            "INSERT INTO CAD_FATOR VALUES ('G2', '10', 'Escolaridade', 'Nivel de estudo', '', '', '', 0), ('G2', '9', 'Experiencia', 'Anos', '', '', '', 0)",
            "INSERT INTO CAD_FATOR_GRAU VALUES ('G2', '10', 1, 'A', 'Fundamental', 10, '', '', '', 'Fund.'), ('G2', '10', 2, 'B', 'Medio', 20, '', '', '', 'Medio')")
    End Sub
End Class
