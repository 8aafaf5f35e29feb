Imports System.Windows.Forms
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
        oErr.Responde = Function(pCodigo, pTexto)
                            mErros.Add(pCodigo)
                            Return mResposta
                        End Function
    End Sub

    ''' <summary>Runs plain SQL on the test's database.</summary>
    Protected Sub Sql(ByVal ParamArray pComandos() As String)
        For Each lComando In pComandos
            mCnx.Execute(lComando)
        Next
    End Sub

    ''' <summary>The rows of pSql, one line each of its column V.</summary>
    Protected Function Linhas(ByVal pSql As String) As List(Of String)
        Dim lLinhas As New List(Of String)
        Dim lRs = mCnx.Execute(pSql)
        Do While Not lRs.EOF
            lLinhas.Add("" & lRs.Fields("V").Value)
            lRs.MoveNext()
        Loop
        Return lLinhas
    End Function

    ''' <summary>Two groups, G2 with factors 10 (grades 1 and 2) and 9 (none), G1 with none.</summary>
    Protected Sub Semeia()
        Sql("INSERT INTO CAD_GRUPO_FATOR VALUES ('G2', 'Apoio'), ('G1', 'Tecnico')",
            "INSERT INTO CAD_FATOR VALUES ('G2', '10', 'Escolaridade', 'Nivel de estudo', '', '', '', 0), ('G2', '9', 'Experiencia', 'Anos', '', '', '', 0)",
            "INSERT INTO CAD_FATOR_GRAU VALUES ('G2', '10', 1, 'A', 'Fundamental', 10, '', '', '', 'Fund.'), ('G2', '10', 2, 'B', 'Medio', 20, '', '', '', 'Medio')")
    End Sub
End Class

''' <summary>
''' Opens the manager through o76ManutFatores as a host does and, once it shows, drives it as a
''' user would with pAcao; the window is then closed, answering No to any question.
''' </summary>
Public MustInherit Class BaseTela
    Inherits BaseTeste

    Friend Function Abre(ByVal pModo As CR_OPERACAO, ByVal pCodGrupo As String, ByVal pAcao As Action(Of fManutFatores)) As tpSelecao
        Dim lErro As Exception = Nothing
        Dim lOcioso As EventHandler = Nothing
        lOcioso = Sub()
                      RemoveHandler Application.Idle, lOcioso
                      Dim lForm = Application.OpenForms.OfType(Of fManutFatores)().Single()
                      Try
                          pAcao(lForm)
                      Catch ex As Exception
                          lErro = ex
                      End Try
                      mResposta = vbNo
                      lForm.Close()
                  End Sub
        AddHandler Application.Idle, lOcioso
        Dim lSelecao = New o76ManutFatores().Exibe(mCnx, 2, pModo, True, pCodGrupo)
        If lErro IsNot Nothing Then Throw New Exception(lErro.Message, lErro)
        Return lSelecao
    End Function

    ''' <summary>Clicks (or double-clicks) row pLinha of the grid, counted from 1.</summary>
    Friend Sub ClicaGrade(ByVal pForm As fManutFatores, ByVal pLinha As Integer, Optional ByVal pDuplo As Boolean = False)
        Dispara(pForm.grGrupo, If(pDuplo, "OnCellMouseDoubleClick", "OnCellMouseClick"), New DataGridViewCellMouseEventArgs(0, pLinha - 1, 0, 0, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)))
    End Sub

    ''' <summary>Clicks the tree's node keyed pChave.</summary>
    Friend Sub ClicaNo(ByVal pForm As fManutFatores, ByVal pChave As String)
        Dispara(pForm.TVFator, "OnNodeMouseClick", New TreeNodeMouseClickEventArgs(No(pForm, pChave), MouseButtons.Left, 1, 0, 0))
    End Sub

    Friend Function No(ByVal pForm As fManutFatores, ByVal pChave As String) As TreeNode
        Return CType(pForm.TVFator, TreeView).Nodes.Find(pChave, True).SingleOrDefault()
    End Function

    ''' <summary>Clicks toolbar button pBotao, as a user would.</summary>
    Friend Sub ClicaBotao(ByVal pForm As fManutFatores, ByVal pBotao As CRToolBar80.crEnumTBBotoes)
        pForm.CRTBAR1.Items(pBotao - 1).PerformClick()
    End Sub

    ''' <summary>The grid's data rows that hold a code, as "code name".</summary>
    Friend Function Grupos(ByVal pForm As fManutFatores) As List(Of String)
        Return (From lLinha As DataGridViewRow In CType(pForm.grGrupo, DataGridView).Rows
                Where "" & lLinha.Cells(0).Value <> ""
                Select CStr(lLinha.Cells(0).Value & " " & lLinha.Cells(1).Value)).ToList()
    End Function

    ''' <summary>The keys of the tree's nodes below the root, in the order shown.</summary>
    Friend Function Arvore(ByVal pForm As fManutFatores) As List(Of String)
        Dim lChaves As New List(Of String)
        Dim lVisita As Action(Of TreeNodeCollection) = Nothing
        lVisita = Sub(pNos)
                      For Each lNo As TreeNode In pNos
                          lChaves.Add(lNo.Name)
                          lVisita(lNo.Nodes)
                      Next
                  End Sub
        lVisita(CType(pForm.TVFator, TreeView).Nodes(0).Nodes)
        Return lChaves
    End Function

    Private Shared Sub Dispara(ByVal pControle As Control, ByVal pMetodo As String, ByVal pArgs As EventArgs)
        pControle.GetType().GetMethod(pMetodo, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(pControle, {pArgs})
    End Sub
End Class
