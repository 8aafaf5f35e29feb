' Maintains evaluation factor groups, their factors and each factor's grades, and in selection
' mode hands a picked factor or grade back through SELECAO. Tab 0 lists groups in grGrupo. Picking
' a group stores its code in SELECAO.CodGrupo and enables tab 1, where TVFator shows that group's
' factors and grades as a tree. Every record read or write goes through oFator, whose key
' properties are set before MontaSet, BuscaChave, Salva or Exclui; a Retorno of 0 marks success or
' a found row. The toolbar handler dispatches on iTabAtiva and iModoFator, which tab and node
' clicks keep current, while fLoading silences the Change handlers so that only user edits enable
' Gravar.
Partial Friend Class fManutFatores
    Inherits VBLibrary.VB6Form
    ''' <summary>
    ''' True while code fills the edit boxes, so the Change and Click handlers skip enabling Gravar;
    ''' CRTBAR1_Clicado clears it at its exit label.
    ''' </summary>
    Private fLoading As Boolean
    ''' <summary>
    ''' Group list order handed to oFator.OrdemSet: 0 after the order-by-code button, 1 after the
    ''' order-by-name button.
    ''' </summary>
    Private iOrdem As Short
    ''' <summary>
    ''' Passed to Salva as the save mode: Incluir sets 1 and Alterar sets 0. A value of 1 also
    ''' allows the grade copy after a new factor is saved.
    ''' </summary>
    Private iModoEdicao As Short 'Inclusao True/Alteracao False

    ''' <summary>
    ''' Filled from the clicked factor node's text, or from a grade node's parent, and shown in
    ''' lblFator on the grade frame.
    ''' </summary>
    Private sNomeFator As String = "" 'Nome so Fator no Grid do Grupo para Exibir na Aba Fatores/Graus
    ''' <summary>
    ''' Set by SSTab1_Click and read by the toolbar handler to choose between group actions and
    ''' factor/grade actions.
    ''' </summary>
    Private iTabAtiva As Short '0 - Grupo 1 - Fator/Grau
    ''' <summary>
    ''' Set by TVFator_NodeClick and reset to 0 whenever the tree is rebuilt.
    ''' </summary>
    Private iModoFator As Short '0 - Edicao  1 - Fator  2 - Grau

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        MyBase.New()
        InitializeComponents()
        ' CRTBAR1_Clicado has no Handles clause, so this AddHandler is the only link between
        ' toolbar clicks and the handler.
        AddHandler CRTBAR1.Clicado, AddressOf CRTBAR1_Clicado
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub InitializeComponents()
        Me.ObjectIsInitializing = True
        InitializeComponent()
        Me.ObjectIsInitializing = False
    End Sub

    Private Sub chkAvaliador_Click() Handles chkAvaliador.Click
        ' Value changes made while the form is filling must not mark the record as edited.
        If fLoading = True Then Exit Sub

        CRTBAR1.CR_SetBotao( _
                             CRToolBar80.crEnumTBBotoes.crTBBGravar, _
                             CRToolBar80.crEnumTBBotaoStatus.Enabled _
                           )

    End Sub
    Private Sub cmdSelecao_Click() Handles cmdSelecao.Click
        On Error Resume Next

        Dim iRet As Short
        Dim bFator As Boolean
        ' The button is enabled only after a factor or grade node is clicked, so iModoFator is 1
        ' or 2 here; anything but a grade reads the factor alone.
        If iModoFator <> 2 Then
            bFator = True
        Else
            bFator = False
        End If

        iRet = fBuscaDados(bFator)

        ' A nonzero result (1 when not found, -1 on error) keeps the form open, with SELECAO
        ' holding the cleared fields.
        If iRet <> 0 Then Exit Sub

        ' The flag, together with the fields fBuscaDados filled, is what the form leaves in
        ' SELECAO when it unloads.
        SELECAO.Selecionado = True
        VBLibrary.VB6Methods.Unload6(Me)

    End Sub
    ''' <summary>
    ''' The toolbar: Incluir, Alterar, Excluir, Gravar and Substitui act on the open tab (on
    ''' Fatores/Graus, on the node picked: iModoFator 0 the root, 1 a factor, 2 a grade); 8 and 9
    ''' order the group list by code or by name. While a frame is open only Substitui is offered,
    ''' and Gravar once the user has edited.
    ''' </summary>
    Private Sub CRTBAR1_Clicado(ByVal pBotao As CRToolBar80.crEnumTBBotoes)

        ' Any runtime error lands in Erro_Clicado, including CShort on a blank or non-numeric
        ' order box. The error is shown and control resumes at EXIT_Clicado, so fLoading is
        ' cleared.
        On Error GoTo Erro_Clicado

        Dim iRet As Short
        Dim sCodigo As String

        If iTabAtiva = 0 Then

            Select Case pBotao
                Case CRToolBar80.crEnumTBBotoes.crTBBIncluir
                    ' fLoading stays True until EXIT_Clicado, so blanking the boxes does not
                    ' enable Gravar.
                    fLoading = True
                    txCodGrupo.Text = ""
                    txDenomGrupo.Text = ""
                    frEdicaoGrupo.Enabled = True
                    ' The code box is open only for a new group; Alterar locks it because the code
                    ' is the key.
                    txCodGrupo.Enabled = True
                    iModoEdicao = 1
                    CRTBAR1.CR_SetBarra("222210022")

                Case CRToolBar80.crEnumTBBotoes.crTBBAlterar
                    With oFator
                        .CodGrupoFator = SELECAO.CodGrupo
                        .TotalSet = False
                        ' Reads the picked group; a nonzero Retorno jumps to the exit without
                        ' opening the frame.
                        Call .MontaSet(crEnumFatorQualSet.cr0Grupo)
                        If .Retorno <> 0 Then GoTo EXIT_Clicado
                        fLoading = True
                        txCodGrupo.Text = .CodGrupoFator
                        txDenomGrupo.Text = .DenominacaoGrupo
                    End With
                    frEdicaoGrupo.Enabled = True
                    txCodGrupo.Enabled = False
                    iModoEdicao = 0
                    CRTBAR1.CR_SetBarra("222210022")

                Case CRToolBar80.crEnumTBBotoes.crTBBGravar
                    With oFator
                        .CodGrupoFator = txCodGrupo.Text
                        .DenominacaoGrupo = txDenomGrupo.Text
                        ' BuscaChave runs before every Salva, which receives iModoEdicao. On a
                        ' nonzero Retorno the frame stays enabled with the typed values.
                        Call .BuscaChave(crEnumFatorQualSet.cr0Grupo)
                        Call .Salva(iModoEdicao, crEnumFatorQualSet.cr0Grupo)
                        If .Retorno <> 0 Then GoTo EXIT_Clicado
                    End With
                    ' After a successful save the frame closes and the grid is reloaded.
                    frEdicaoGrupo.Enabled = False
                    sCarregaGrupos()

                Case CRToolBar80.crEnumTBBotoes.crTBBExcluir
                    With oFator
                        .CodGrupoFator = SELECAO.CodGrupo
                        .TotalSet = True
                        ' With TotalSet True the group's factor set is read. A Retorno of 0 means
                        ' at least one factor exists, so deletion is refused; an empty group goes
                        ' on to Exclui.
                        Call .MontaSet(crEnumFatorQualSet.cr1Fatores)
                        If .Retorno = 0 Then
                            iRet = oErr.CR_ExibeErros(0, "O grupo " & SELECAO.CodGrupo & " possui fatores e não pode ser excluído.", vbCritical, "Exclusão de Grupo", 0)
                            GoTo EXIT_Clicado
                        End If
                        .CodGrupoFator = SELECAO.CodGrupo
                        Call .Exclui(crEnumFatorQualSet.cr0Grupo)
                    End With
                    ' After deletion the pick is dropped and tab 1 disabled, since the group no
                    ' longer exists.
                    sSubstituiGrupo()

                Case CRToolBar80.crEnumTBBotoes.crTBBSubstitui
                    sSubstituiGrupo()

                Case CRToolBar80.crEnumTBBotoes.crTBBOrdemCodigo, CRToolBar80.crEnumTBBotoes.crTBBOrdemNome
                    ' Example: the order-by-name button gives 1, which sCarregaGrupos passes to
                    ' OrdemSet before reloading.
                    iOrdem = IIf(pBotao = CRToolBar80.crEnumTBBotoes.crTBBOrdemCodigo, 0, 1)
                    sCarregaGrupos()
            End Select

        Else

            With oFator
                ' Both keys come from the current pick. CodGrupo comes from the grid; CodFator
                ' comes from the last factor or grade node clicked and is empty after a tab
                ' switch.
                .CodGrupoFator = SELECAO.CodGrupo
                .CodFator = SELECAO.CodFator
                .TotalSet = False

                Select Case pBotao
                    Case CRToolBar80.crEnumTBBotoes.crTBBIncluir
                        fLoading = True
                        iModoEdicao = 1
                        ' iModoFator 0 (root clicked or nothing picked yet) creates a factor. A
                        ' factor or grade pick creates a grade under SELECAO.CodFator.
                        If iModoFator = 0 Then
                            sLimpaDados(True)
                            ' Zero here makes Gravar turn a checked Avaliador box into 1 for the
                            ' new factor.
                            .Avaliador = 0
                            sCarregaFatoresCombo(cbFator)
                            ' The combo must be filled before SetaSelecionado looks in it for the
                            ' factor that carries Avaliador 9.
                            SetaSelecionado()
                            sCodigo = CodFatorNumerico()
                            ' A code is proposed only when every stored code is numeric; a zero
                            ' result leaves the box blank for the user. Example: codes 4, 10 and 7
                            ' give "11".
                            If Val(sCodigo) > 0 Then txCodFator.Text = sCodigo
                            txCodFator.Enabled = True
                            cbFator.Visible = True
                            lblUsaGraus.Visible = True
                            sMostraFrame(frEdicaoFator)
                        Else
                            sLimpaDados(False)
                            lblFator.Text = sNomeFator
                            ' CalcProximoGrau supplies the order for the new grade; Gravar later
                            ' reads txOrdemGrau through CShort.
                            txOrdemGrau.Text = .CalcProximoGrau()
                            sMostraFrame(frEdicaoGrau)
                        End If

                    Case CRToolBar80.crEnumTBBotoes.crTBBAlterar
                        iModoEdicao = 0
                        ' Alterar edits the clicked node. A factor is edited when iModoFator is 1;
                        ' otherwise it is the grade whose order TVFator_NodeClick put in
                        ' txOrdemGrau.
                        If iModoFator = 1 Then
                            Call .MontaSet(crEnumFatorQualSet.cr1Fatores)
                            If .Retorno <> 0 Then GoTo EXIT_Clicado
                            fLoading = True
                            txCodFator.Text = .CodFator
                            txNomeFator.Text = .DenominacaoFator
                            txDescrFator.Text = .DescricaoFator
                            chkAvaliador.Value = IIf(.Avaliador = 0, VBLibrary.VBRUN.CheckBoxConstants.vbUnchecked, VBLibrary.VBRUN.CheckBoxConstants.vbChecked)
                            ' The code is the key, so it is locked, and the grade-copy combo is
                            ' hidden because copying runs only for new factors.
                            txCodFator.Enabled = False
                            cbFator.Visible = False
                            lblUsaGraus.Visible = False
                            sMostraFrame(frEdicaoFator)
                        Else
                            ' CShort raises on a blank or non-numeric box, and that error is
                            ' routed to Erro_Clicado.
                            .OrdemGrau = CShort(txOrdemGrau.Text)
                            Call .MontaSet(crEnumFatorQualSet.cr2Graus)
                            If .Retorno <> 0 Then GoTo EXIT_Clicado
                            fLoading = True
                            lblFator.Text = sNomeFator
                            txOrdemGrau.Text = .OrdemGrau
                            txIDGrau.Text = .IdentificacaoGrau
                            txNroPontos.Text = .NumeroPontos
                            txDescrGrau.Text = .DescricaoGrau
                            txDescricaoWEB.Text = .DescricaoWEB
                            sMostraFrame(frEdicaoGrau)
                        End If

                    Case CRToolBar80.crEnumTBBotoes.crTBBGravar
                        ' The visible frame decides whether a factor or a grade is saved.
                        If frEdicaoFator.Visible Then
                            .CodFator = txCodFator.Text
                            .DenominacaoFator = txNomeFator.Text
                            .DescricaoFator = txDescrFator.Text
                            ' Checked keeps a non-zero Avaliador as it was (9 marks the factor
                            ' whose grades were copied last).
                            If chkAvaliador.Value = VBLibrary.VBRUN.CheckBoxConstants.vbUnchecked Then
                                .Avaliador = 0
                            ElseIf .Avaliador = 0 Then
                                .Avaliador = 1
                            End If
                            Call .BuscaChave(crEnumFatorQualSet.cr1Fatores)
                            Call .Salva(iModoEdicao, crEnumFatorQualSet.cr1Fatores)
                            If .Retorno <> 0 Then GoTo EXIT_Clicado
                            ' Index 0 is "Nenhum"; any other pick reads "code - name".
                            If iModoEdicao = 1 And cbFator.ListIndex > 0 Then
                                sCodigo = cbFator.List(cbFator.ListIndex)
                                ' Example: a pick of "12 - Name" copies the grades of factor "12"
                                ' into the new factor's code.
                                Call fDuplicaGraus(SELECAO.CodGrupo, txCodFator.Text, Strings.Left(sCodigo, InStr(sCodigo, " - ") - 1))
                            End If
                        Else
                            ' Val turns the points text into a number, and a blank box gives 0.
                            .OrdemGrau = CShort(txOrdemGrau.Text)
                            .IdentificacaoGrau = txIDGrau.Text
                            .NumeroPontos = Val(txNroPontos.Text)
                            .DescricaoGrau = txDescrGrau.Text
                            .DescricaoWEB = txDescricaoWEB.Text
                            Call .BuscaChave(crEnumFatorQualSet.cr2Graus)
                            Call .Salva(iModoEdicao, crEnumFatorQualSet.cr2Graus)
                            If .Retorno <> 0 Then GoTo EXIT_Clicado
                        End If
                        ' Both frames close and the tree reloads, so the saved node appears.
                        sSubstituiFator()

                    Case CRToolBar80.crEnumTBBotoes.crTBBExcluir
                        ' A grade pick deletes that grade by the order held in txOrdemGrau.
                        If iModoFator = 2 Then
                            .OrdemGrau = CShort(txOrdemGrau.Text)
                            Call .Exclui(crEnumFatorQualSet.cr2Graus)
                        ' A next order above 1 is taken to mean the factor has grades, and the
                        ' delete is refused. Example: grades 1 to 3 give 4 and the delete stops; a
                        ' result of 1 lets the factor be deleted.
                        ElseIf .CalcProximoGrau() > 1 Then
                            iRet = oErr.CR_ExibeErros(0, "O fator " & SELECAO.CodFator & " possui graus e não pode ser excluído.", vbCritical, "Exclusão de Fator", 0)
                            GoTo EXIT_Clicado
                        Else
                            Call .Exclui(crEnumFatorQualSet.cr1Fatores)
                        End If
                        sSubstituiFator()

                    Case CRToolBar80.crEnumTBBotoes.crTBBSubstitui
                        sSubstituiFator()
                End Select
            End With

        End If

EXIT_Clicado:
        ' Every branch reaches this label, whether it ends normally, jumps here or comes from the
        ' error handler, so fLoading never stays True after a click.
        fLoading = False
        Exit Sub

Erro_Clicado:
        iRet = oErr.CR_ExibeErros(Err.Number, Err.Description,
                                vbCritical, "Barra de Ferramentas", 0)
        Resume EXIT_Clicado
    End Sub
    ''' <summary>
    ''' Shows an edit frame of the Fatores/Graus tab over SSTab1, which lies above it, with only
    ''' Substitui offered until the user edits.
    ''' </summary>
    Private Sub sMostraFrame(ByVal pFrame As VBLibrary.VB6Frame)
        pFrame.Visible = True
        pFrame.BringToFront()
        CRTBAR1.CR_SetBarra("22221")
    End Sub
    ''' <summary>
    ''' Drops the group's edit and the pick, empties the boxes and status panel 1, disables tab 1
    ''' and reloads the list.
    ''' </summary>
    Private Sub sSubstituiGrupo()
        ' fLoading guards the clears so the emptied boxes do not re-enable Gravar.
        fLoading = True
        txCodGrupo.Text = ""
        txDenomGrupo.Text = ""
        fLoading = False
        frEdicaoGrupo.Enabled = False
        txCodGrupo.Enabled = False
        ' With the code cleared nothing stays picked, and tab 1 cannot be reopened until a group
        ' row is clicked again.
        SELECAO.CodGrupo = ""
        stBar.Panels(1).Text = ""
        SSTab1.TabEnabled(1) = False
        sCarregaGrupos()
    End Sub
    ''' <summary>
    ''' Hides and empties the factor and grade frames and reloads the tree.
    ''' </summary>
    Private Sub sSubstituiFator()
        fLoading = True
        ' Both calls run: True clears the factor boxes and False clears the grade boxes.
        sLimpaDados(True)
        sLimpaDados(False)
        fLoading = False
        frEdicaoFator.Visible = False
        frEdicaoGrau.Visible = False
        cbFator.Visible = False
        lblUsaGraus.Visible = False
        sCarregaFatores()
    End Sub
    ''' <summary>
    ''' Copies each grade of factor pFatorSel into factor pCodFator of group pCodGrupo, keeping
    ''' order, identifier, points and all description columns. It then marks the source with
    ''' Avaliador 9.
    ''' </summary>
    Private Function fDuplicaGraus(ByVal pCodGrupo As String, ByVal pCodFator As String, ByRef pFatorSel As String) As Short

        On Error GoTo ERR_fDuplicaGraus

        Dim iRet As Short
        Dim sSql As String
        Dim oRs As ADODB.Recordset

        sSql = "SELECT * "

        Me.MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbHourglass

        sSql = sSql & " FROM CAD_FATOR_GRAU "
        ' The read filters on the factor code alone, so rows of that code in every group are
        ' copied.
        sSql = sSql & " WHERE CodFator = $[" & pFatorSel & "]"
        sSql = sSql & " ORDER BY OrdemGrau ASC "

        ' Each statement goes through CR_Traduz and runs, as CR_SQLGerado, only if the translation
        ' succeeds. A failure shows CR_MsgErro with the generated text and stops the function.
        If oSql.CR_Traduz(sSql, False) Then
            oRs = goConexao.Execute(oSql.CR_SQLGerado, , 0)
        Else
            iRet = oErr.CR_ExibeErros(1019, oSql.CR_MsgErro & vbCrLf & oSql.CR_SQLGerado, vbCritical, "Método: MontaSet", 0)
            Exit Function
        End If

        ' With no grades to copy, the Avaliador markers are left unchanged.
        If oRs.EOF Then GoTo EXIT_fDuplicaGraus

        Do While Not oRs.EOF

            sSql = " INSERT INTO CAD_FATOR_GRAU ("

            sSql = sSql & " CodGrupoFator"
            sSql = sSql & ", CodFator"
            sSql = sSql & ", OrdemGrau"
            sSql = sSql & ", IdentificacaoGrau"
            sSql = sSql & ", DescricaoGrau"
            sSql = sSql & ", NumeroPontos"
            sSql = sSql & ", DescricaoGrau1"
            sSql = sSql & ", DescricaoGrau2"
            sSql = sSql & ", DescricaoGrau3"
            sSql = sSql & ", DescricaoWEB"

            sSql = sSql & ") values ("

            sSql = sSql & "$[" & pCodGrupo
            sSql = sSql & "],$[" & pCodFator
            ' OrdemGrau and NumeroPontos are written with the % marker and the text columns inside
            ' $[ ]; every value comes from the current source row.
            sSql = sSql & ("],%0" & oRs.Fields("OrdemGrau").Value)
            sSql = sSql & (",$[" & oRs.Fields("IdentificacaoGrau").Value)
            sSql = sSql & ("],$[" & oRs.Fields("DescricaoGrau").Value)
            sSql = sSql & ("],%0" & oRs.Fields("NumeroPontos").Value)
            sSql = sSql & (",$[" & oRs.Fields("DescricaoGrau1").Value)
            sSql = sSql & ("],$[" & oRs.Fields("DescricaoGrau2").Value)
            sSql = sSql & ("],$[" & oRs.Fields("DescricaoGrau3").Value)
            sSql = sSql & ("],$[" & oRs.Fields("DescricaoWEB").Value)
            sSql = sSql & "])"


            If oSql.CR_Traduz(sSql, False) Then
                ' Each insert runs on its own as the loop advances, so rows inserted before a
                ' failure stay in place.
                Call goConexao.Execute(oSql.CR_SQLGerado, , -1)
            Else
                iRet = oErr.CR_ExibeErros(1019, oSql.CR_MsgErro & vbCrLf & oSql.CR_SQLGerado, vbCritical, "Método: MontaSet", 0)
                Exit Function
            End If

            oRs.MoveNext()

            ' DoEvents keeps the form responsive during long copies.
            VBLibrary.VB6Methods.DoEvents6()

        Loop


        ' The source factor gets 9, then every other factor still at 9 is reset to 0. Afterwards
        ' only the source code holds 9, which SetaSelecionado uses to preselect it next time.
        sSql = "UPDATE CAD_FATOR SET AVALIADOR = %9"
        sSql = sSql & " WHERE CODFATOR = $[" & pFatorSel & "]"

        If oSql.CR_Traduz(sSql, False) Then
            Call goConexao.Execute(oSql.CR_SQLGerado, , -1)
        Else
            iRet = oErr.CR_ExibeErros(1019, oSql.CR_MsgErro & vbCrLf & oSql.CR_SQLGerado, vbCritical, "Método: fDuplicaGraus", 0)
            Exit Function
        End If

        sSql = "UPDATE CAD_FATOR SET AVALIADOR = %0"
        sSql = sSql & " WHERE CODFATOR <> $[" & pFatorSel & "]"
        sSql = sSql & " AND AVALIADOR = %9"

        If oSql.CR_Traduz(sSql, False) Then
            Call goConexao.Execute(oSql.CR_SQLGerado, , -1)
        Else
            iRet = oErr.CR_ExibeErros(1019, oSql.CR_MsgErro & vbCrLf & oSql.CR_SQLGerado, vbCritical, "Método: fDuplicaGraus", 0)
            Exit Function
        End If

EXIT_fDuplicaGraus:

        ' Both the normal end and the error path reset the pointer here.
        Me.MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbDefault


        Exit Function

ERR_fDuplicaGraus:

        iRet = oErr.CR_ExibeErros(Err.Number, Err.Description,
                                vbCritical, "fDuplicaGraus", 0)
        Resume EXIT_fDuplicaGraus
        Resume
    End Function
    ''' <summary>
    ''' Preselects in cbFator the factor marked with Avaliador 9, so a new factor offers by default
    ''' the grades copied most recently.
    ''' </summary>
    Private Sub SetaSelecionado()
        On Error GoTo ERR_SetaSelecionado

        Dim iCont As Short
        Dim iRet As Short
        Dim sSql As String
        Dim oRs As ADODB.Recordset

        sSql = "SELECT CodFator "

        Me.MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbHourglass

        sSql = sSql & " FROM CAD_FATOR "
        sSql = sSql & " WHERE Avaliador = %9"

        If oSql.CR_Traduz(sSql, False) Then
            oRs = goConexao.Execute(oSql.CR_SQLGerado, , 0)
        Else
            iRet = oErr.CR_ExibeErros(1019, oSql.CR_MsgErro & vbCrLf & oSql.CR_SQLGerado, vbCritical, "Método: MontaSet", 0)
            Exit Sub
        End If

        If Not oRs.EOF Then

            ' The loop starts at 1 to skip "Nenhum", and only the first row of the query is
            ' compared.
            For iCont = 1 To cbFator.ListCount - 1

                ' An entry's code is the trimmed text before its first hyphen; example: "12 -
                ' Name" gives "12". If nothing matches, the combo stays on "Nenhum".
                If oRs.Fields("CodFator").Value = Trim(Strings.Left(cbFator.List(iCont), InStr(cbFator.List(iCont), "-") - 1)) Then

                    cbFator.ListIndex = iCont

                    Exit For

                End If

            Next

        End If

EXIT_SetaSelecionado:

        Me.MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbDefault

        Exit Sub

ERR_SetaSelecionado:

        iRet = oErr.CR_ExibeErros(Err.Number, Err.Description,
                                vbCritical, "SetaSelecionado", 0)
        Resume EXIT_SetaSelecionado
        Resume
    End Sub
    Private Sub Form_Load() Handles MyBase.Load

        ' Centers the form on the screen that holds its current location.
        Me.Location = New System.Drawing.Point((System.Windows.Forms.Screen.GetBounds(Me.Location).Width / 2) - (Me.Width / 2), (System.Windows.Forms.Screen.GetBounds(Me.Location).Height / 2) - (Me.Height / 2))

        stBar_Control.Width = Me.ScaleWidth

        frEdicaoFator.Top = 2200
        frEdicaoFator.Left = 250

        frEdicaoGrau.Top = 2200
        frEdicaoGrau.Left = 250

        CRTBAR1.CR_MostraTitulo(SELECAO.MostraTitulo)
        CRTBAR1.CR_SetBarra("22222")
        ' Reads the custom identifier into IdCustom, and the layout below depends on it.
        oFAD.CR_fGetParametrosSistema(CRLibFAD80.crEnumFAD_TipoGEF.cr_tg_GEF, "", 0, 6, IdCustom)

        ' Only this identifier shows the web description and the Avaliador box, with shorter
        ' description boxes to make room.
        If UCase(Trim(IdCustom)) = "CST0049" Then
            txDescricaoWEB.Visible = True
            lblDescricaoWEB.Visible = True
            txDescrGrau.Height = 1815
            chkAvaliador.Visible = True
            txDescrFator.Height = 1935
        Else
            txDescricaoWEB.Visible = False
            lblDescricaoWEB.Visible = False
            txDescrGrau.Height = 2235
            chkAvaliador.Visible = False
            txDescrFator.Height = 2235
        End If


        With grGrupo
            .Cols = 2
            ' The row count is the grid height over 255; example: a height of 2550 gives 10 rows,
            ' with row 0 holding the headers set below.
            .Rows = .Height / 255
            .Row = 0
            .Col = 0
            .ColWidth(0) = 1095
            .FixedAlignment(0) = VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignLeftBottom
            .Text = "Código"
            .Col = 1
            .ColWidth(1) = .Width - 1410
            .FixedAlignment(1) = VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignLeftBottom
            .Text = "Denominação"
        End With

        iOrdem = 0 'Denominacao do Grupo
        iTabAtiva = 0 'Inicializa Aba de Grupos
        SSTab1.TabEnabled(1) = False 'Grade da Aba fator/Grau ser carregada somente com grupo selecionado
        SSTab1.Tab = iTabAtiva
        ' In maintenance mode the user starts from the group list. Otherwise sBuscaGrupo opens the
        ' group already in SELECAO.CodGrupo directly on tab 1.
        If SELECAO.ModoOperacao = CR_OPERACAO.CR_Manutencao Then
            sCarregaGrupos()
        Else
            sBuscaGrupo()
        End If

        VBLibrary.VB6Methods.DoEvents6()

    End Sub
    Private Sub Form_QueryUnload(ByRef Cancel As Short, ByRef UnloadMode As Short) Handles MyBase.QueryUnload
        On Error Resume Next
        ' An enabled Gravar is the sign of unsaved edits.
        If CRTBAR1.CR_BotaoAtivo(CRToolBar80.crEnumTBBotoes.crTBBGravar) Then
            ' Answering Yes cancels the close and saves through the toolbar; any other answer lets
            ' the form close and drops the edits.
            If oErr.CR_ExibeErros(1, "", vbQuestion + vbYesNo, "Confirmação", 1) = vbYes Then
                Cancel = True
                CRTBAR1.CR_ClicaBotao(CRToolBar80.crEnumTBBotoes.crTBBGravar)
            End If
        End If
    End Sub
    Private Sub grGrupo_Click() Handles grGrupo.Click

        With grGrupo

            ' Column 0 holds the code. An empty cell is a blank row past the data, and clicking it
            ' drops the pick through Substitui.
            .Col = 0

            If .Text = "" Then
                CRTBAR1.CR_ClicaBotao(CRToolBar80.crEnumTBBotoes.crTBBSubstitui)
                Exit Sub
            End If

            .HighLight = VBLibrary.MSFlexGridLib.HighLightSettings.flexHighlightAlways
            SELECAO.CodGrupo = .Text
            .Col = 1
            ' Column 1's text is the group name shown in status panel 1.
            stBar.Panels(1).Text = .Text
            stBar_Control.Width = Me.ScaleWidth - 45
            CRTBAR1.CR_SetBarra("211210011")
            SSTab1.TabEnabled(1) = True 'habilita fator/grau

            ' Setting Col to 0 and then ColSel to 1 highlights the whole row.
            .Col = 0
            .ColSel = 1

        End With

    End Sub
    ''' <summary>
    ''' Makes the same pick as a single click, then opens the group for editing through Alterar.
    ''' </summary>
    Private Sub grGrupo_DblClick() Handles grGrupo.DblClick
        With grGrupo
            .Col = 0
            If .Text = "" Then
                CRTBAR1.CR_ClicaBotao(CRToolBar80.crEnumTBBotoes.crTBBSubstitui)
                Exit Sub
            End If
            .HighLight = VBLibrary.MSFlexGridLib.HighLightSettings.flexHighlightAlways
            SELECAO.CodGrupo = .Text
            .Col = 1
            stBar.Panels(1).Text = .Text
            stBar_Control.Width = Me.ScaleWidth - 45

            CRTBAR1.CR_ClicaBotao(CRToolBar80.crEnumTBBotoes.crTBBAlterar)
            .Col = 0
            .ColSel = 1

        End With
    End Sub
    Private Sub SSTab1_Click(ByRef PreviousTab As Short) Handles SSTab1.Click
        ' Leaving for tab 0 disables tab 1 again, so a group row must be clicked before returning.
        If SSTab1.Tab = 0 Then
            iTabAtiva = 0
            SSTab1.TabEnabled(1) = False
            CRTBAR1.CR_SetBarra("22222")
            stBar.Panels(1).Text = ""
            stBar.Panels(2).Text = "GRUPO"
            sCarregaGrupos()
        Else
            iTabAtiva = 1
            CRTBAR1.CR_SetBarra("22222")
            stBar.Panels(2).Text = ""
            ' With the factor pick cleared, Incluir on the fresh tree creates a factor and no
            ' stale factor node is expanded.
            SELECAO.CodFator = ""
            sNomeFator = ""
            sCarregaFatores()
        End If
    End Sub
    ''' <summary>
    ''' Runs outside maintenance mode. It loads SELECAO.CodGrupo and, if found, shows its name,
    ''' moves to tab 1 and locks tab 0 so only that group's factors can be used. If it is not found,
    ''' the form stays on tab 0.
    ''' </summary>
    Private Sub sBuscaGrupo()

        On Error GoTo ERR_sBuscaGrupo

        Dim iRet As Short

        Me.MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbHourglass

        With oFator

            .CodGrupoFator = SELECAO.CodGrupo
            .TotalSet = False

            Call .MontaSet(crEnumFatorQualSet.cr0Grupo)

            If .Retorno = 0 Then

                stBar.Panels(1).Text = .DenominacaoGrupo
                SSTab1.Tab = 1
                SSTab1.TabEnabled(0) = False
                SSTab1.TabEnabled(1) = True

            End If

        End With

EXIT_sBuscaGrupo:

        Me.MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbDefault

        Exit Sub

ERR_sBuscaGrupo:

        iRet = oErr.CR_ExibeErros(Err.Number, Err.Description,
                                vbCritical, "Busca Grupo Seleção", 0)
        Resume EXIT_sBuscaGrupo
    End Sub
    ''' <summary>
    ''' Proposes the next factor code as the highest numeric CodFator plus 1, read over every row of
    ''' CAD_FATOR with no group filter.
    ''' </summary>
    Private Function CodFatorNumerico() As String

        On Error GoTo NaoFaz

        Dim iRet As Short
        Dim sSql As String
        Dim bFaz As Boolean
        Dim oRs As ADODB.Recordset
        Dim sMaior As String

        sSql = "SELECT CodFator FROM CAD_FATOR"

        sMaior = "0"
        bFaz = True


        If oSql.CR_Traduz(sSql, False) Then
            oRs = goConexao.Execute(oSql.CR_SQLGerado, , 0)
        Else
            iRet = oErr.CR_ExibeErros(1019, oSql.CR_MsgErro & vbCrLf & oSql.CR_SQLGerado, vbCritical, "Método: MontaSet", 0)
            Exit Function
        End If

        CodFatorNumerico = 0
        Do While Not oRs.EOF

            ' A null or non-numeric code anywhere stops the scan, and the result stays "0";
            ' example: codes 3, 12 and "A1" give "0".
            If Not IsDBNull(oRs.Fields("CodFator").Value) Then

                If Not IsNumeric(oRs.Fields("CodFator").Value) Then
                    bFaz = False
                    Exit Do
                Else
                    ' The comparison is numeric through Val, so "9" does not outrank "12".
                    If Val(sMaior) < Val(oRs.Fields("CodFator").Value) Then
                        sMaior = Val(oRs.Fields("CodFator").Value) & ""
                    End If
                End If
            Else
                bFaz = False
                Exit Do
            End If

            oRs.MoveNext()

        Loop

        If bFaz Then
            ' With no rows sMaior is still "0", so the first code proposed is 1.
            CodFatorNumerico = sMaior + 1
        End If

EXIT_CodFatorNumerico:
        oRs = Nothing
        Exit Function

NaoFaz:
        CodFatorNumerico = False

        Resume EXIT_CodFatorNumerico
    End Function
    ''' <summary>
    ''' Rebuilds TVFator from the joined factor and grade rows of SELECAO.CodGrupo.
    ''' </summary>
    Private Sub sCarregaFatores()

        On Error GoTo Erro_CarregaFatores

        Dim iRet As Short
        Dim sKeyFator As String
        Dim oNode As VBLibrary.VB6Node
        Dim sDscGrauWk As String

        Me.MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbHourglass

        sKeyFator = ""
        sDscGrauWk = ""

        With TVFator
            .Nodes.Clear()
            .ImageList = ImageList1
            .Indentation = 1
            .Style = VBLibrary.MSComctlLib.TreeStyleConstants.tvwTreelinesPlusMinusPictureText
            .LabelEdit = VBLibrary.MSComctlLib.LabelEditConstants.tvwManual
            ' The root's Parent is Nothing, which TVFator_NodeClick uses to tell it apart from
            ' factor nodes.
            oNode = .Nodes.Add(Nothing, VBLibrary.MSComctlLib.TreeRelationshipConstants.tvwNext, "Root", "Fatores e Graus do Grupo", 0, 0)
            oNode.Image = 1
            oNode.Expanded = True
        End With


        With oFator

            sKeyFator = ""
            .CodGrupoFator = SELECAO.CodGrupo
            .TotalSet = True

            Call .MontaSet(crEnumFatorQualSet.cr2Graus)

            Do While .Retorno = 0

                ' A factor node is added whenever the code differs from the previous row's, so the
                ' rows of one factor must arrive together.
                If .CodFator <> sKeyFator Then

                    ' The key "F" plus code marks a factor for TVFator_NodeClick, and Tag keeps
                    ' the bare code for SELECAO.CodFator.
                    oNode = TVFator.Nodes.Add("Root", VBLibrary.MSComctlLib.TreeRelationshipConstants.tvwChild, "F" & .CodFator, .CodFator & "-" & .DenominacaoFator, 0, 0)
                    oNode.Tag = .CodFator
                    oNode.Image = 2
                    ' Keeps the previously picked factor open after a reload.
                    If .CodFator = SELECAO.CodFator Then
                        oNode.Expanded = True
                    End If
                    sKeyFator = .CodFator

                End If

                ' A row with order 0 carries a factor without grades, so only the factor node is
                ' made.
                If .OrdemGrau <> 0 Then
                    ' Example: a 120-character description shows its first 93 characters followed
                    ' by "...".
                    If VBLibrary.VB6Methods.Len6(.DescricaoGrau) > 93 Then
                        sDscGrauWk = Strings.Left(.DescricaoGrau, 93) & "..."
                    Else
                        sDscGrauWk = .DescricaoGrau
                    End If

                    ' Example key: factor 5, order 2, identifier "B" gives "G5O2IB". Tag holds the
                    ' order, which NodeClick copies into txOrdemGrau.
                    oNode = TVFator.Nodes.Add("F" & .CodFator, VBLibrary.MSComctlLib.TreeRelationshipConstants.tvwChild, "G" & .CodFator & "O" & CStr(.OrdemGrau) & "I" & .IdentificacaoGrau, CStr(.OrdemGrau) & "(" & .IdentificacaoGrau & ")-" & sDscGrauWk, 0, 0)
                    oNode.Tag = .OrdemGrau
                    oNode.Image = 2

                End If

                Call .LeProximo(crEnumFatorQualSet.cr2Graus)

                VBLibrary.VB6Methods.DoEvents6()

            Loop
        End With

EXIT_CarregaFatores:
        ' Reached after loading or after an error; node mode returns to 0 because no node is
        ' picked in the fresh tree.
        iModoFator = 0 'Modo de Edicao

        stBar.Panels(2).Text = "FATOR"
        CRTBAR1.CR_SetBarra("22222")
        Me.MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbDefault
        Exit Sub

Erro_CarregaFatores:
        iRet = oErr.CR_ExibeErros(Err.Number, Err.Description,
                                vbCritical, "Carga dos Fatores/Graus", 0)
        Resume EXIT_CarregaFatores
        Resume
    End Sub

    ''' <summary>
    ''' Fills pCombo with "Nenhum" followed by every factor of every group as "code - name", highest
    ''' code first.
    ''' </summary>
    Private Sub sCarregaFatoresCombo(ByRef pCombo As VBLibrary.VB6ComboBox)

        On Error GoTo Erro_CarregaFatoresCombo

        Dim iRet As Short
        Dim sSql As String
        Dim oRs As ADODB.Recordset

        sSql = "SELECT F.CodFator, DenominacaoFator "

        Me.MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbHourglass

        sSql = sSql & " FROM CAD_FATOR F"

        ' When all codes are numeric, the sort uses a numeric conversion in the syntax giClasseBD
        ' selects, so 10 sorts above 9; otherwise codes are ordered as text.
        Select Case CodFatorNumerico()
            Case Is > 0
                Select Case giClasseBD
                    Case 0 'Access
                        sSql = sSql & " ORDER BY Val(CodFator) DESC"
                    Case 1 'Oracle
                        sSql = sSql & " ORDER BY TO_NUMBER(CodFator) DESC"
                    Case 2, 3
                        sSql = sSql & " ORDER BY Cast(CodFator as int) DESC"
                    Case Else
                        sSql = sSql & " ORDER BY TO_NUMBER(CodFator) DESC"
                End Select
            Case Else
                sSql = sSql & " ORDER BY F.CodFator DESC"
        End Select

        If oSql.CR_Traduz(sSql, True) Then
            oRs = goConexao.Execute(oSql.CR_SQLGerado, , 0)
        Else
            iRet = oErr.CR_ExibeErros(1019, oSql.CR_MsgErro & vbCrLf & oSql.CR_SQLGerado, vbCritical, "Método: MontaSet", 0)
            Exit Sub
        End If

        ' With no factors, the combo keeps what it held and ListIndex is not reset.
        If oRs.EOF Then GoTo EXIT_CarregaFatoresCombo

        pCombo.Clear()

        pCombo.AddItem("Nenhum", -1)

        Do While Not oRs.EOF

            pCombo.AddItem("" & oRs.Fields("CodFator").Value & " - " & oRs.Fields("DenominacaoFator").Value, -1)

            oRs.MoveNext()

            VBLibrary.VB6Methods.DoEvents6()

        Loop

        ' "Nenhum" is the default, which Gravar reads as no copy.
        pCombo.ListIndex = 0

EXIT_CarregaFatoresCombo:

        Me.MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbDefault

        Exit Sub

Erro_CarregaFatoresCombo:
        iRet = oErr.CR_ExibeErros(Err.Number, Err.Description,
                                vbCritical, "Carga dos Fatores Combo", 0)
        Resume EXIT_CarregaFatoresCombo
        Resume
    End Sub
    Private Sub sCarregaGrupos()

        On Error GoTo Erro_CarregaGrupos
        Dim iRet As Short

        Me.MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbHourglass

        With grGrupo

            ' Shrinking to one row drops the old data rows before the list is refilled.
            .Rows = 1
            .Rows = .Height / 255

            Dim iRows As Short = 0

            With oFator

                .TotalSet = True

                .OrdemSet = iOrdem

                Call .MontaSet(crEnumFatorQualSet.cr0Grupo)

                Do While .Retorno = 0

                    iRows = iRows + 1

                    With grGrupo
                        ' Adds a row when there are more groups than the initial row count.
                        If iRows > .Rows - 1 Then .Rows = iRows + 1
                        .Row = iRows
                        .Col = 0
                        .ColAlignment(0) = VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignLeftBottom
                        .Text = CRFatorMgrLib.oFator.CodGrupoFator
                        .Col = 1
                        .ColAlignment(1) = VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignLeftBottom
                        .Text = CRFatorMgrLib.oFator.DenominacaoGrupo
                    End With

                    Call .LeProximo(crEnumFatorQualSet.cr0Grupo)

                    VBLibrary.VB6Methods.DoEvents6()

                Loop

            End With

            ' The bar pattern depends on whether any group was loaded.
            If iRows = 0 Then
                CRTBAR1.CR_SetBarra("122220022")
            Else
                CRTBAR1.CR_SetBarra("122220011")
            End If

        End With

EXIT_CarregaGrupos:


        Me.MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbDefault
        Exit Sub

Erro_CarregaGrupos:
        iRet = oErr.CR_ExibeErros(Err.Number, Err.Description,
                                vbCritical, "Carga dos Grupos", 0)
        Resume EXIT_CarregaGrupos
    End Sub
    ''' <summary>
    ''' Fills SELECAO with the picked factor, or with the factor and its grade when pFator is False.
    ''' Returns 0 on success, 1 when nothing matched and -1 on error.
    ''' </summary>
    Private Function fBuscaDados(ByVal pFator As Boolean) As Short

        On Error GoTo Erro_BuscaDados

        fBuscaDados = 1

        ' Clearing first means a failed lookup leaves no values from an earlier pick.
        With SELECAO
            .DenomFator = ""
            .DescrFator = ""
            .IDGrau = ""
            .NroPontos = 0
            .DescrGrau = ""
            .DescricaoWEB = ""
            .Avaliador = 0
        End With

        If pFator Then

            With oFator
                .TotalSet = False
                .CodGrupoFator = SELECAO.CodGrupo
                .CodFator = SELECAO.CodFator

                Call .MontaSet(crEnumFatorQualSet.cr1Fatores)

                If .Retorno = 0 Then
                    SELECAO.DenomFator = .DenominacaoFator
                    SELECAO.DescrFator = .DescricaoFator
                    SELECAO.Avaliador = .Avaliador
                    fBuscaDados = 0
                End If

            End With

        Else

            With oFator
                .TotalSet = False
                .CodGrupoFator = SELECAO.CodGrupo
                .CodFator = SELECAO.CodFator
                ' The grade order comes from the box that TVFator_NodeClick filled from the grade
                ' node's Tag.
                .OrdemGrau = CShort(txOrdemGrau.Text)

                Call .MontaSet(crEnumFatorQualSet.cr2Graus)

                If .Retorno = 0 Then

                    SELECAO.DenomFator = .DenominacaoFator
                    SELECAO.DescrFator = .DescricaoFator


                    SELECAO.OrdemGrau = .OrdemGrau
                    SELECAO.IDGrau = .IdentificacaoGrau
                    SELECAO.NroPontos = .NumeroPontos
                    SELECAO.DescrGrau = .DescricaoGrau
                    SELECAO.Avaliador = .Avaliador
                    SELECAO.DescricaoWEB = .DescricaoWEB

                    fBuscaDados = 0

                End If
            End With
        End If

EXIT_BuscaDados:


        Exit Function

Erro_BuscaDados:
        fBuscaDados = -1
        Resume EXIT_BuscaDados
    End Function
    Private Sub sLimpaDados(ByVal pFator As Boolean)

        If pFator Then
            txCodFator.Text = ""
            txNomeFator.Text = ""
            txDescrFator.Text = ""
            chkAvaliador.Value = VBLibrary.VBRUN.CheckBoxConstants.vbUnchecked
        Else
            txOrdemGrau.Text = ""
            txIDGrau.Text = ""
            txDescrGrau.Text = ""
            txNroPontos.Text = ""
            txDescricaoWEB.Text = ""
        End If


    End Sub
    Private Sub TVFator_NodeClick(ByVal Node As VBLibrary.VB6Node) Handles TVFator.NodeClick

        On Error GoTo Erro_NodeClick

        Dim iRet As Short

        ' Each click starts from the no-node state, and a root click stops with selection
        ' disabled.
        CRTBAR1.CR_SetBarra("12222")
        cmdSelecao.Enabled = False
        cmdSelecao.Caption = "Seleciona"
        iModoFator = 0 'Modo de Edicao

        If Node.Parent Is Nothing Then
            stBar.Panels(2).Text = "FATOR"
            Exit Sub
        Else
            ' The key prefix set in sCarregaFatores tells factor nodes from grade nodes.
            If Strings.Left(Node.Key, 1) = "F" Then
                CRTBAR1.CR_SetBarra("11121")
                iModoFator = 1 'Modo de Edicao Fator

                stBar.Panels(2).Text = "FATOR"
                SELECAO.CodFator = Node.Tag
                sNomeFator = Node.Text

            ElseIf Strings.Left(Node.Key, 1) = "G" Then
                CRTBAR1.CR_SetBarra("21121")
                iModoFator = 2 'Modo de Edicao Grau

                stBar.Panels(2).Text = "GRAU"
                ' For a grade, the factor code and name come from its parent node.
                SELECAO.CodFator = Node.Parent.Tag
                sNomeFator = Node.Parent.Text

                txOrdemGrau.Text = Node.Tag
            Else
                Exit Sub
            End If

        End If

        ' Only selection mode enables the return button, with a caption naming what it will
        ' return.
        If SELECAO.ModoOperacao = CR_OPERACAO.CR_Seleciona Then
            If iModoFator = 2 Then
                cmdSelecao.Caption = "&Seleciona Fator e Grau"
            Else
                cmdSelecao.Caption = "&Seleciona Fator"
            End If
            cmdSelecao.Enabled = True
        End If

EXIT_NodeClick:
        Exit Sub

Erro_NodeClick:
        iRet = oErr.CR_ExibeErros(Err.Number, Err.Description,
                                vbCritical, "Seleção", 0)
        Resume EXIT_NodeClick
    End Sub
    Private Sub txDenomGrupo_Change() Handles txDenomGrupo.Change
        If fLoading = True Then Exit Sub

        CRTBAR1.CR_SetBotao( _
                             CRToolBar80.crEnumTBBotoes.crTBBGravar, _
                             CRToolBar80.crEnumTBBotaoStatus.Enabled _
                           )

    End Sub
    Private Sub txDescrFator_Change() Handles txDescrFator.Change
        If fLoading = True Then Exit Sub

        CRTBAR1.CR_SetBotao( _
                             CRToolBar80.crEnumTBBotoes.crTBBGravar, _
                             CRToolBar80.crEnumTBBotaoStatus.Enabled _
                           )

    End Sub
    Private Sub txDescrGrau_Change() Handles txDescrGrau.Change
        If fLoading = True Then Exit Sub

        CRTBAR1.CR_SetBotao( _
                             CRToolBar80.crEnumTBBotoes.crTBBGravar, _
                             CRToolBar80.crEnumTBBotaoStatus.Enabled _
                           )

    End Sub
    Private Sub txDescricaoWEB_Change() Handles txDescricaoWEB.Change
        If fLoading = True Then Exit Sub

        CRTBAR1.CR_SetBotao( _
                             CRToolBar80.crEnumTBBotoes.crTBBGravar, _
                             CRToolBar80.crEnumTBBotaoStatus.Enabled _
                           )

    End Sub
    Private Sub txIDGrau_Change() Handles txIDGrau.Change
        If fLoading = True Then Exit Sub

        CRTBAR1.CR_SetBotao( _
                             CRToolBar80.crEnumTBBotoes.crTBBGravar, _
                             CRToolBar80.crEnumTBBotaoStatus.Enabled _
                           )

    End Sub
    Private Sub txNomeFator_Change() Handles txNomeFator.Change
        If fLoading = True Then Exit Sub

        CRTBAR1.CR_SetBotao( _
                             CRToolBar80.crEnumTBBotoes.crTBBGravar, _
                             CRToolBar80.crEnumTBBotaoStatus.Enabled _
                           )

    End Sub
    Private Sub txNroPontos_Change() Handles txNroPontos.Change
        If fLoading = True Then Exit Sub

        CRTBAR1.CR_SetBotao( _
                             CRToolBar80.crEnumTBBotoes.crTBBGravar, _
                             CRToolBar80.crEnumTBBotaoStatus.Enabled _
                           )

    End Sub
    Private Sub txNroPontos_KeyPress(ByRef KeyAscii As Short) Handles txNroPontos.KeyPress

        ' Enter, comma and period are dropped, so the box cannot hold a decimal separator when Val
        ' reads it.
        If KeyAscii = 13 Then
            KeyAscii = 0
        End If

        If KeyAscii = 44 Then
            KeyAscii = 0
        End If

        If KeyAscii = 46 Then
            KeyAscii = 0
        End If
    End Sub
    Private Sub txOrdemGrau_KeyPress(ByRef KeyAscii As Short) Handles txOrdemGrau.KeyPress

        ' Enter, comma and period are dropped, so the order stays a whole number for the CShort
        ' calls that read it.
        If KeyAscii = 13 Then
            KeyAscii = 0
        End If

        If KeyAscii = 44 Then
            KeyAscii = 0
        End If

        If KeyAscii = 46 Then
            KeyAscii = 0
        End If
    End Sub
    Private Sub fManutFatores_SizeChanged(sender As Object, e As EventArgs) Handles Me.SizeChanged
        ' Keeps the status bar matched to the form width, as grGrupo_Click also does.
        stBar_Control.Width = Me.ScaleWidth - 45
    End Sub
End Class
