Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
<System.Runtime.InteropServices.ProgId("CRFatorMgr77.o76Fator"), VBLibrary.VB6Object("CRFatorMgr77.o76Fator")>
Public Class o76Fator
    Implements IDisposable

    ''' <summary>
    ''' Set only by BuscaChave. It is True when the last key lookup found a row, and Salva uses it
    ''' to choose between INSERT and UPDATE.
    ''' </summary>
    Private mChaveExiste As Boolean
    ''' <summary>
    ''' True only after BuscaChave ran its query to completion. Salva refuses to write while this is
    ''' False, so BuscaChave must have run before Salva.
    ''' </summary>
    Private mBuscaChave As Boolean
    Private mCnx As ADODB.Connection
    Private mDset As ADODB.Recordset
    ''' <summary>
    ''' Status of the last MontaSet, Salva, Exclui or LeProximo call: 0 for success, 1 for no row
    ''' (an empty result or the end of the set), 2 for an error.
    ''' </summary>
    Private mRetorno As Short
    ''' <summary>
    ''' False makes MontaSet fetch only the row matching the current key fields; True fetches the
    ''' whole set. Assigning BDConexao forces this to True, so set TotalSet after the connection.
    ''' </summary>
    Private mTotalSet As Boolean
    ''' <summary>
    ''' Read by MontaSet only when mTotalSet is True. The value 0 orders groups or factors by code,
    ''' and any other value orders them by denomination. The grade query ignores it.
    ''' </summary>
    Private mOrdemSet As Short
    ''' <summary>
    ''' Starts at -1 from the constructor. SePermiteExcluir, MontaSet and BuscaChave refuse to run
    ''' until BDClasse assigns a different value.
    ''' </summary>
    Private mTipoBanco As Short

    Private mCodGrupoFator As String
    Private mDenominacaoGrupo As String
    Private mCodFator As String
    Private mDenominacaoFator As String
    ''' <summary>
    ''' Held as one string but written to four columns of up to 254 characters each (DescricaoFator,
    ''' then DescricaoFator1 to 3), so Salva stores at most the first 1016 characters.
    ''' </summary>
    Private mDescricaoFator As String
    Private mOrdemGrau As Short
    Private mIdentificacaoGrau As String
    ''' <summary>
    ''' Split across DescricaoGrau and DescricaoGrau1 to 3 in the same way as mDescricaoFator, at
    ''' 254 characters per column.
    ''' </summary>
    Private mDescricaoGrau As String
    Private mNumeroPontos As Short
    Private mDescricaoWEB As String
    Private mAvaliador As Short
    Public Property CodGrupoFator() As String
        '
        Get
            CodGrupoFator = mCodGrupoFator
            '
        End Get
        '
        Set(ByVal VAR As String)
            mCodGrupoFator = VAR
        End Set
    End Property

    Public Property DenominacaoGrupo() As String
        '
        Get
            DenominacaoGrupo = mDenominacaoGrupo
            '
        End Get
        '
        Set(ByVal VAR As String)
            mDenominacaoGrupo = VAR
        End Set
    End Property

    Public Property CodFator() As String
        '
        Get
            CodFator = mCodFator
            '
        End Get
        '
        Set(ByVal VAR As String)
            mCodFator = VAR
        End Set
    End Property

    Public Property DenominacaoFator() As String
        '
        Get
            DenominacaoFator = mDenominacaoFator
            '
        End Get
        '
        Set(ByVal VAR As String)
            mDenominacaoFator = VAR
        End Set
    End Property

    Public Property DescricaoWEB() As String
        '
        Get
            DescricaoWEB = mDescricaoWEB
            '
        End Get
        '
        Set(ByVal VAR As String)
            mDescricaoWEB = VAR
        End Set
    End Property

    Public Property DescricaoFator() As String
        '
        Get
            DescricaoFator = mDescricaoFator
            '
        End Get
        '
        Set(ByVal VAR As String)
            mDescricaoFator = VAR
        End Set
    End Property

    Public Property OrdemGrau() As Short
        '
        Get
            OrdemGrau = mOrdemGrau
            '
        End Get
        '
        Set(ByVal VAR As Short)
            mOrdemGrau = VAR
        End Set
    End Property

    Public Property IdentificacaoGrau() As String
        '
        Get
            IdentificacaoGrau = mIdentificacaoGrau
            '
        End Get
        '
        Set(ByVal VAR As String)
            mIdentificacaoGrau = VAR
        End Set
    End Property

    Public Property DescricaoGrau() As String
        '
        Get
            DescricaoGrau = mDescricaoGrau
            '
        End Get
        '
        Set(ByVal VAR As String)
            mDescricaoGrau = VAR
        End Set
    End Property

    Public Property NumeroPontos() As Short
        '
        Get
            NumeroPontos = mNumeroPontos
            '
        End Get
        '
        Set(ByVal VAR As Short)
            mNumeroPontos = VAR
        End Set
    End Property

    Public Property Avaliador() As Short
        Get
            Avaliador = mAvaliador
        End Get
        Set(ByVal VAR As Short)
            mAvaliador = VAR
        End Set
    End Property

    Public Property BDConexao() As ADODB.Connection
        '
        Get
            BDConexao = mCnx
            '
        End Get
        '
        Set(ByVal VAR As ADODB.Connection)
            mCnx = VAR
            ' Assigning a connection puts the object in full-set mode and overrides any earlier
            ' TotalSet = False.
            mTotalSet = True
        End Set
    End Property

    Public ReadOnly Property Retorno() As Short
        Get
            ' MontaSet, Salva, Exclui and LeProximo report failure only here and through
            ' CR_ExibeErros, so callers check this after each call.
            Retorno = mRetorno
        End Get
    End Property

    ''' <summary>
    ''' Runs the caller's query pSql through CR_Traduz and returns True only when the query yields
    ''' no rows. A missing connection, an unset BDClasse, a translation failure or a runtime error
    ''' also return False, so False means either that rows were found or that the check could not
    ''' run.
    ''' </summary>
    Public Function SePermiteExcluir(ByVal pSql As String) As Boolean
        '
        ' Função baseada no primeiro campo chave. Retorna TRUE se o valor de
        ' pSql não existe em nenhuma tabela filha (cascade) relacionada com
        ' a deste objeto
        '
        On Error GoTo TrataErro
        '
        Dim lrs As ADODB.Recordset

        ' Defaulting to False makes every early exit below deny the deletion.
        SePermiteExcluir = False
        '
        If mCnx Is Nothing Then
            Call CRFatorMgrLib.oErr.CR_ExibeErros(1002, "", vbCritical, "Método: SePermiteExcluir", 1)
            Exit Function
        End If

        If mTipoBanco = -1 Then
            Call CRFatorMgrLib.oErr.CR_ExibeErros(1020, "", vbCritical, "Método: SePermiteExcluir", 1)
            Exit Function
        End If
        '
        With CRFatorMgrLib.oSql
            If .CR_Traduz(pSql, False) Then
                lrs = mCnx.Execute(.CR_SQLGerado, , 0)
            Else
                Call CRFatorMgrLib.oErr.CR_ExibeErros(1019, .CR_MsgErro & vbCrLf & .CR_SQLGerado, vbCritical, "Método: SePermiteExcluir", 0)
                GoTo Cleanup
            End If
        End With
        '
        If lrs.EOF = False Then
            SePermiteExcluir = False
        Else
            SePermiteExcluir = True
        End If
        '
Cleanup:
        ' lrs is still Nothing when control arrives from a translation failure, which is why it is
        ' tested before Close.
        If Not lrs Is Nothing Then lrs.Close()
        lrs = Nothing
        '
        Exit Function
        '
TrataErro:
        Call CRFatorMgrLib.oErr.CR_ExibeErros(Err.Number, Err.Description, vbCritical, "Método: SePermiteExcluir", 0)
        SePermiteExcluir = False
        ' Resume Cleanup clears the error state and still closes any recordset that was opened.
        Resume Cleanup
        '
    End Function
    Public WriteOnly Property TotalSet() As Boolean
        Set(ByVal Value As Boolean)
            mTotalSet = Value
        End Set
    End Property

    Public WriteOnly Property BDClasse() As Short
        Set(ByVal Value As Short)
            ' This value is compared only with -1 in the shown code. Any other number lets the
            ' guarded query methods run.
            mTipoBanco = Value
        End Set
    End Property

    Public WriteOnly Property OrdemSet() As Short
        Set(ByVal Value As Short)
            mOrdemSet = Value
        End Set
    End Property

    ''' <summary>
    ''' Builds a SELECT for the table chosen by pQual and runs it through CR_Traduz and the
    ''' connection. The open recordset stays in mDset for LeProximo, and sMoveDados copies the first
    ''' row into the properties. For example, with mTotalSet True and mOrdemSet 1, cr1Fatores lists
    ''' every factor of mCodGrupoFator ordered by DenominacaoFator.
    ''' </summary>
    Public Sub MontaSet(ByVal pQual As crEnumFatorQualSet)

        '
        On Error GoTo TrataErro
        '
        Dim mSQL As String

        mSQL = ""

        If mCnx Is Nothing Then
            Call CRFatorMgrLib.oErr.CR_ExibeErros(1002, "", vbCritical, "Método: MontaSet", 1)
            mRetorno = 2
            Exit Sub
        End If

        If mTipoBanco = -1 Then
            Call CRFatorMgrLib.oErr.CR_ExibeErros(1020, "", vbCritical, "Método: MontaSet", 1)
            mRetorno = 2
            Exit Sub
        End If
        '
        mDset = Nothing
        ' Any earlier set is dropped here, so a LeProximo loop over the previous query cannot
        ' continue after this call.
        mDset = New ADODB.Recordset
        '
        If pQual = CRFatorMgr80.crEnumFatorQualSet.cr0Grupo Then
            mSQL = "SELECT G.* FROM CAD_GRUPO_FATOR G"
            If mTotalSet = False Then
                ' Values are pasted in as given, wrapped in $[...] markers. CR_Traduz later turns
                ' the markers into the final SQL text.
                mSQL = mSQL & " WHERE G.CodGrupoFator =$[" & mCodGrupoFator & "]"
            ElseIf mOrdemSet = 0 Then
                mSQL = mSQL & " ORDER BY G.CodGrupoFator ASC"
            Else
                mSQL = mSQL & " ORDER BY G.DenominacaoGrupo ASC"
            End If
        ElseIf pQual = crEnumFatorQualSet.cr1Fatores Then
            ' Factors are always limited to the current group. Only the single-row case adds a
            ' CodFator filter.
            mSQL = "SELECT F.* "
            mSQL = mSQL & " FROM CAD_FATOR F"
            mSQL = mSQL & " WHERE F.CodGrupoFator =$[" & mCodGrupoFator & "]"
            If mTotalSet = False Then
                mSQL = mSQL & " AND F.CodFator =$[" & mCodFator & "]"
            ElseIf mOrdemSet = 0 Then
                mSQL = mSQL & " ORDER BY F.CodFator ASC"
            Else
                mSQL = mSQL & " ORDER BY F.DenominacaoFator ASC"
            End If
        Else
            ' The grade query reads the factor columns together with the grade columns of the same
            ' group and factor. Single-row mode filters on CodFator and OrdemGrau; full-set mode
            ' orders by factor and then by grade order.
            mSQL = "SELECT F.*,"
            mSQL = mSQL & " G.OrdemGrau, G.IdentificacaoGrau, G.DescricaoGrau, G.NumeroPontos,"
            mSQL = mSQL & " G.DescricaoGrau1, G.DescricaoGrau2, G.DescricaoGrau3, G.DescricaoWEB"
            mSQL = mSQL & " FROM (CAD_FATOR F LEFT JOIN CAD_FATOR_GRAU G"
            mSQL = mSQL & " ON (F.CodGrupofator=G.CodGrupoFator NULL"
            mSQL = mSQL & " AND F.CodFator=G.CodFator NULL))"
            mSQL = mSQL & " WHERE F.CodGrupoFator =$[" & mCodGrupoFator & "]"
            If mTotalSet = False Then
                mSQL = mSQL & " AND G.CodFator =$[" & mCodFator & "]"
                ' Numeric values are preceded by %, while text values are wrapped in $[...].
                mSQL = mSQL & " AND G.OrdemGrau = %" & CStr(mOrdemGrau)
            Else
                mSQL = mSQL & " ORDER BY G.CodFator,G.OrdemGrau"
            End If
        End If
        '
        With CRFatorMgrLib.oSql
            If .CR_Traduz(mSQL, False) Then
                mDset = mCnx.Execute(.CR_SQLGerado, , 0)
            Else
                Call CRFatorMgrLib.oErr.CR_ExibeErros(1019, .CR_MsgErro & vbCrLf & .CR_SQLGerado, vbCritical, "Método: MontaSet", 0)
                mRetorno = 2
                Exit Sub
            End If
        End With
        '
        If mDset.EOF Then
            ' An empty result leaves the properties unchanged and reports 1, so callers must check
            ' Retorno before reading them.
            mRetorno = 1
        Else
            ' sMoveDados sets Retorno to 0 or 2 after copying the first row.
            Call sMoveDados(pQual)
        End If

        Exit Sub
        '
TrataErro:
        Call CRFatorMgrLib.oErr.CR_ExibeErros(Err.Number, Err.Description, vbCritical, "Método: MontaSet", 0)
        ' Any runtime error raised above, such as a failed Execute, ends here with status 2.
        mRetorno = 2
        '
    End Sub
    ''' <summary>
    ''' Returns the next grade order for the current mCodGrupoFator and mCodFator as the highest
    ''' existing OrdemGrau plus one. With grades 1, 2 and 4 it returns 5; with no grades it returns
    ''' 1; on a runtime error it returns -1. A translation failure jumps to Cleanup without
    ''' assigning, so the function returns 0. There is no mCnx or BDClasse check here, so a missing
    ''' connection lands in TrataErro.
    ''' </summary>
    Public Function CalcProximoGrau() As Short
        '
        ' A seguinte função tem o objetivo de retornar o proximo valor
        ' a ser dado como "ordemgrau" na tabela CAD_FATOR_GRAU
        '
        On Error GoTo TrataErro
        '
        Dim mSQL As String
        Dim lRs As ADODB.Recordset
        '
        mSQL = "SELECT MAX(OrdemGrau) AS M FROM CAD_FATOR_GRAU"
        mSQL = mSQL & " WHERE CodGrupoFator =$[" & mCodGrupoFator & "]"
        mSQL = mSQL & " AND CodFator =$[" & mCodFator & "]"
        '
        With CRFatorMgrLib.oSql
            If .CR_Traduz(mSQL, False) Then
                lRs = mCnx.Execute(.CR_SQLGerado, , 0)
            Else
                Call CRFatorMgrLib.oErr.CR_ExibeErros(1019, .CR_MsgErro & vbCrLf & .CR_SQLGerado, vbCritical, "Método: CalcProximoGrau", 0)
                GoTo Cleanup
            End If
        End With
        '
        If lRs.EOF Then
            CalcProximoGrau = 1
        Else
            ' MAX over no matching rows gives one row holding NULL rather than EOF, so this NULL
            ' test is the usual path for a factor's first grade.
            If IsDBNull(lRs.Fields("M").Value) Then
                CalcProximoGrau = 1
            Else
                ' Under Option Strict Off the field value is added to 1 and converted to Short on
                ' return.
                CalcProximoGrau = lRs.Fields("M").Value + 1
            End If
        End If
        '
Cleanup:
        If Not lRs Is Nothing Then lRs.Close()
        lRs = Nothing
        '
        Exit Function
TrataErro:
        Call CRFatorMgrLib.oErr.CR_ExibeErros(Err.Number, Err.Description, vbCritical, "Método: CalcProximoGrau", 0)
        CalcProximoGrau = -1
        '
        Resume Cleanup
        '
    End Function
    ''' <summary>
    ''' Checks whether a row with the current key exists in the table chosen by pQual. It records
    ''' the answer in mChaveExiste and marks the lookup as done in mBuscaChave, and Salva depends on
    ''' both. The group key is mCodGrupoFator, the factor key adds mCodFator, and the grade key adds
    ''' mOrdemGrau.
    ''' </summary>
    Public Function BuscaChave(ByVal pQual As crEnumFatorQualSet) As Boolean


        On Error GoTo TrataErro
        '
        Dim rs As ADODB.Recordset
        Dim SQL As String
        '
        SQL = ""
        '
        mBuscaChave = False
        BuscaChave = False
        '
        If mCnx Is Nothing Then
            Call CRFatorMgrLib.oErr.CR_ExibeErros(1002, "", vbCritical, "Método: BuscaChave", 1)
            Exit Function
        End If

        If mTipoBanco = -1 Then
            Call CRFatorMgrLib.oErr.CR_ExibeErros(1020, "", vbCritical, "Método: BuscaChave", 1)
            Exit Function
        End If
        '
        If pQual = crEnumFatorQualSet.cr0Grupo Then
            SQL = "SELECT * FROM CAD_GRUPO_FATOR"
            SQL = SQL & " WHERE CodGrupoFator =$[" & mCodGrupoFator & "]"
        ElseIf pQual = crEnumFatorQualSet.cr1Fatores Then
            SQL = "SELECT * FROM CAD_FATOR"
            SQL = SQL & " WHERE CodGrupoFator =$[" & mCodGrupoFator & "]"
            SQL = SQL & " AND CodFator =$[" & mCodFator & "]"
        Else
            SQL = "SELECT * FROM CAD_FATOR_GRAU"
            SQL = SQL & " WHERE CodGrupoFator =$[" & mCodGrupoFator & "]"
            SQL = SQL & " AND CodFator =$[" & mCodFator & "]"
            SQL = SQL & " AND OrdemGrau = %" & CStr(mOrdemGrau)
        End If
        '
        With CRFatorMgrLib.oSql
            If .CR_Traduz(SQL, False) Then
                rs = mCnx.Execute(.CR_SQLGerado, , 0)
            Else
                Call CRFatorMgrLib.oErr.CR_ExibeErros(1019, .CR_MsgErro & vbCrLf & .CR_SQLGerado, vbCritical, "Método: BuscaChave", 0)
                GoTo Cleanup
            End If
        End With
        '
        If rs.EOF Then
            ' These two lines and mBuscaChave = True below are the only places these flags change
            ' outside the constructor and the error path.
            mChaveExiste = False
            BuscaChave = False
        Else
            mChaveExiste = True
            BuscaChave = True
        End If
        '
        mBuscaChave = True
        '
Cleanup:
        If Not rs Is Nothing Then rs.Close()
        rs = Nothing
        '
        Exit Function
        '
TrataErro:
        Call CRFatorMgrLib.oErr.CR_ExibeErros(Err.Number, Err.Description, vbCritical, "Método: BuscaChave", 0)
        mBuscaChave = False
        BuscaChave = False
        '
        Resume Cleanup
        '
    End Function
    ''' <summary>
    ''' pModo 1 inserts and requires that BuscaChave found no row. Any other pModo updates and
    ''' requires that the row exists. A mismatch reports error 45 or 15 and sets Retorno to 2. The
    ''' key fields appear only in VALUES or WHERE, so an update never changes the key.
    ''' </summary>
    Public Sub Salva(ByVal pModo As Short, ByVal pQual As crEnumFatorQualSet)

        Dim SQL As String

        On Error GoTo TrataErro
        '
        SQL = ""
        '
        ' Apenas tenta gravar se localizou o objeto em tabela
        '
        If mBuscaChave = False Then
            Call CRFatorMgrLib.oErr.CR_ExibeErros(1024, "", vbCritical, "Método: Salva", 1)
            mRetorno = 2
            Exit Sub
        End If
        '
        Dim mGrava As Short
        ' For example, a missing key with pModo 1 gives mGrava 1 (INSERT), and an existing key
        ' with pModo 2 gives mGrava 0 (UPDATE).
        If mChaveExiste = False Then
            If pModo = 1 Then
                mGrava = 1
            Else
                Call CRFatorMgrLib.oErr.CR_ExibeErros(45, "", vbCritical, "Método: Salva", 1)
                mRetorno = 2
                Exit Sub
            End If
        Else
            If pModo = 1 Then
                Call CRFatorMgrLib.oErr.CR_ExibeErros(15, "", vbCritical, "Método: Salva", 1)
                mRetorno = 2
                Exit Sub
            Else
                mGrava = 0
            End If
        End If
        '
MontaSQL:
        ' A retry from the error handler re-enters here and rebuilds the statement from the
        ' current field values.
        If mGrava = 1 Then
            If pQual = crEnumFatorQualSet.cr0Grupo Then
                SQL = "INSERT INTO CAD_GRUPO_FATOR("
                SQL = SQL & "CodGrupoFator,"
                SQL = SQL & "DenominacaoGrupo)"
                SQL = SQL & " VALUES ("
                SQL = SQL & "$[" & mCodGrupoFator & "],"
                SQL = SQL & "$[" & mDenominacaoGrupo & "])"
            ElseIf pQual = crEnumFatorQualSet.cr1Fatores Then
                SQL = "INSERT INTO CAD_FATOR("
                SQL = SQL & "CodGrupoFator,"
                SQL = SQL & "CodFator,"
                SQL = SQL & "DenominacaoFator,"
                SQL = SQL & "DescricaoFator,"
                SQL = SQL & "DescricaoFator1,"
                SQL = SQL & "DescricaoFator2,"
                SQL = SQL & "DescricaoFator3, Avaliador)"
                SQL = SQL & " VALUES ("
                SQL = SQL & "$[" & mCodGrupoFator & "],"
                SQL = SQL & "$[" & mCodFator & "],"
                SQL = SQL & "$[" & mDenominacaoFator & "],"
                ' For example, a 600-character description is split as follows: characters 1 to
                ' 254 go to DescricaoFator, 255 to 508 to DescricaoFator1, and 509 to 600 to
                ' DescricaoFator2. DescricaoFator3 gets an empty string, because Mid past the end
                ' returns "".
                SQL = SQL & "$[" & VB.Mid(mDescricaoFator, 1, 254) & "],"
                SQL = SQL & "$[" & VB.Mid(mDescricaoFator, 255, 254) & "],"
                SQL = SQL & "$[" & VB.Mid(mDescricaoFator, 509, 254) & "],"
                SQL = SQL & "$[" & VB.Mid(mDescricaoFator, 763, 254) & "],"
                SQL = SQL & "%" & CStr(mAvaliador) & ")"
            Else
                SQL = "INSERT INTO CAD_FATOR_GRAU("
                SQL = SQL & "CodGrupoFator,"
                SQL = SQL & "CodFator,"
                SQL = SQL & "OrdemGrau,"
                SQL = SQL & "IdentificacaoGrau,"
                SQL = SQL & "DescricaoGrau,"
                SQL = SQL & "NumeroPontos,"
                SQL = SQL & "DescricaoGrau1,"
                SQL = SQL & "DescricaoGrau2,"
                SQL = SQL & "DescricaoGrau3, DescricaoWEB)"
                SQL = SQL & " VALUES ("
                SQL = SQL & "$[" & mCodGrupoFator & "],"
                SQL = SQL & "$[" & mCodFator & "],"
                SQL = SQL & "%" & CStr(mOrdemGrau) & ","
                SQL = SQL & "$[" & mIdentificacaoGrau & "],"
                ' NumeroPontos sits between the first description chunk and the other three, so
                ' the column list above and this value list must stay in the same order.
                SQL = SQL & "$[" & VB.Mid(mDescricaoGrau, 1, 254) & "],"
                SQL = SQL & "%" & CStr(mNumeroPontos) & ","
                SQL = SQL & "$[" & VB.Mid(mDescricaoGrau, 255, 254) & "],"
                SQL = SQL & "$[" & VB.Mid(mDescricaoGrau, 509, 254) & "],"
                SQL = SQL & "$[" & VB.Mid(mDescricaoGrau, 763, 254) & "],"
                SQL = SQL & "$[" & mDescricaoWEB & "])"
            End If
        Else
            If pQual = crEnumFatorQualSet.cr0Grupo Then
                SQL = "UPDATE CAD_GRUPO_FATOR SET "
                SQL = SQL & "DenominacaoGrupo =$[" & mDenominacaoGrupo & "]"
                SQL = SQL & " WHERE CodGrupoFator =$[" & mCodGrupoFator & "]"
            ElseIf pQual = crEnumFatorQualSet.cr1Fatores Then
                SQL = "UPDATE CAD_FATOR SET "
                SQL = SQL & "DenominacaoFator =$[" & mDenominacaoFator & "],"
                SQL = SQL & "DescricaoFator =$[" & VB.Mid(mDescricaoFator, 1, 254) & "],"
                SQL = SQL & "DescricaoFator1 =$[" & VB.Mid(mDescricaoFator, 255, 254) & "],"
                SQL = SQL & "DescricaoFator2 =$[" & VB.Mid(mDescricaoFator, 509, 254) & "],"
                SQL = SQL & "DescricaoFator3 =$[" & VB.Mid(mDescricaoFator, 763, 254) & "],"
                SQL = SQL & "Avaliador = %" & CStr(mAvaliador)
                SQL = SQL & " WHERE CodGrupoFator =$[" & mCodGrupoFator & "]"
                SQL = SQL & " AND CodFator =$[" & mCodFator & "]"
            Else
                SQL = "UPDATE CAD_FATOR_GRAU SET "
                SQL = SQL & "IdentificacaoGrau =$[" & mIdentificacaoGrau & "],"
                SQL = SQL & "DescricaoGrau =$[" & VB.Mid(mDescricaoGrau, 1, 254) & "],"
                SQL = SQL & "NumeroPontos = %" & CStr(mNumeroPontos) & ","
                SQL = SQL & "DescricaoGrau1 =$[" & VB.Mid(mDescricaoGrau, 255, 254) & "],"
                SQL = SQL & "DescricaoGrau2 =$[" & VB.Mid(mDescricaoGrau, 509, 254) & "],"
                SQL = SQL & "DescricaoGrau3 =$[" & VB.Mid(mDescricaoGrau, 763, 254) & "],"
                SQL = SQL & "DescricaoWEB =$[" & mDescricaoWEB & "]"
                SQL = SQL & " WHERE CodGrupoFator =$[" & mCodGrupoFator & "]"
                SQL = SQL & " AND CodFator =$[" & mCodFator & "]"
                SQL = SQL & " AND OrdemGrau = %" & CStr(mOrdemGrau)
            End If
        End If
        '
        With CRFatorMgrLib.oSql
            If .CR_Traduz(SQL, False) Then
                ' No recordset is kept from the write; the status is set only after Execute
                ' returns without raising.
                mCnx.Execute(.CR_SQLGerado, , -1)
            Else
                Call CRFatorMgrLib.oErr.CR_ExibeErros(1019, .CR_MsgErro & vbCrLf & .CR_SQLGerado, vbCritical, "Método: Salva", 0)
                mRetorno = 2
                Exit Sub
            End If
        End With
        '
        ' Se nao gerou erro, assume que deu certo.
        mRetorno = 0
        '
ExitFunction:
        Exit Sub
        '
TrataErro:
        ' If the error dialog returns vbRetry, the whole statement is rebuilt and executed again.
        ' Any other answer ends with Retorno 2.
        If CRFatorMgrLib.oErr.CR_ExibeErros(Err.Number, Err.Description, vbCritical, "Método: Salva", 0) = vbRetry Then
            Resume MontaSQL
        End If
        '
        mRetorno = 2
        Resume ExitFunction
        '
    End Sub
    ''' <summary>
    ''' Copies the current row of mDset into the fields for the table chosen by pQual. The "" &amp;
    ''' and 0 &amp; forms turn NULL columns into an empty string or zero, and each long description
    ''' is rebuilt by joining its four columns. MontaSet and LeProximo both call this. The third
    ''' case also reads factor columns, matching the query MontaSet builds for grades.
    ''' </summary>
    Private Sub sMoveDados(ByVal pQual As crEnumFatorQualSet)

        ' Flags statements whose errors are skipped instead of reported. It is 1 only around the
        ' description appends.
        Dim mSaida As Short
        On Error GoTo TrataErro
        '
        mSaida = 0
        '
        If mDset Is Nothing Then
            mRetorno = 1
            Exit Sub
        End If
        If mDset.EOF Then
            mRetorno = 1
            Exit Sub
        End If
        '
        If pQual = crEnumFatorQualSet.cr0Grupo Then
            ' The key columns are read without "" &, so a NULL key raises an error that ends with
            ' Retorno 2.
            mCodGrupoFator = mDset.Fields("CodGrupoFator").Value
            mDenominacaoGrupo = "" & mDset.Fields("DenominacaoGrupo").Value
        ElseIf pQual = crEnumFatorQualSet.cr1Fatores Then
            mCodGrupoFator = mDset.Fields("CodGrupoFator").Value
            mCodFator = mDset.Fields("CodFator").Value
            mDenominacaoFator = "" & mDset.Fields("DenominacaoFator").Value
            mDescricaoFator = "" & mDset.Fields("DescricaoFator").Value
            mSaida = 1
            ' While mSaida is 1, a failure in this append resumes at the next line, leaving
            ' mDescricaoFator with only the first column's text.
            mDescricaoFator &= _
                 mDset.Fields("DescricaoFator1").Value & _
                 mDset.Fields("DescricaoFator2").Value & _
                 mDset.Fields("DescricaoFator3").Value
            mSaida = 0
            ' "0" & value is converted to Short: a stored 3 gives "03" and then 3, and NULL gives
            ' "0" and then 0.
            mAvaliador = 0 & mDset.Fields("Avaliador").Value
        Else
            mCodGrupoFator = mDset.Fields("CodGrupoFator").Value
            mCodFator = mDset.Fields("CodFator").Value
            mDenominacaoFator = "" & mDset.Fields("DenominacaoFator").Value
            mDescricaoFator = "" & mDset.Fields("DescricaoFator").Value
            mOrdemGrau = 0 & mDset.Fields("OrdemGrau").Value
            If VBLibrary.VB6VariantMethods.IsNull6(mDset.Fields("IdentificacaoGrau").Value) _
                OrElse mDset.Fields("IdentificacaoGrau").Value = "" Then
                ' A missing or empty identification falls back to the order number, so OrdemGrau 3
                ' shows as "3".
                mIdentificacaoGrau = CStr(mOrdemGrau)
            Else
                mIdentificacaoGrau = "" & mDset.Fields("IdentificacaoGrau").Value
            End If
            mDescricaoGrau = "" & mDset.Fields("DescricaoGrau").Value
            mNumeroPontos = 0 & mDset.Fields("NumeroPontos").Value
            mSaida = 1
            ' Both appends run under the same guard. If one fails, execution resumes at the
            ' statement after it, so the other fields still load.
            mDescricaoFator &= mDset.Fields("DescricaoFator1").Value & mDset.Fields("DescricaoFator2").Value & mDset.Fields("DescricaoFator3").Value
            mDescricaoGrau &= _
                mDset.Fields("DescricaoGrau1").Value & _
                mDset.Fields("DescricaoGrau2").Value & _
                mDset.Fields("DescricaoGrau3").Value
            mSaida = 0
            mAvaliador = 0 & mDset.Fields("Avaliador").Value
            mDescricaoWEB = "" & mDset.Fields("DescricaoWEB").Value
        End If
        '
        mRetorno = 0
        '
ExitSub:
        Exit Sub
        '
TrataErro:
        ' Resume Next continues after the failed append instead of showing an error.
        If mSaida = 1 Then
            Resume Next
        End If
        Call CRFatorMgrLib.oErr.CR_ExibeErros(Err.Number, Err.Description, vbCritical, "Método: MoveDados", 0)
        mRetorno = 2
        Resume ExitSub
        '
    End Sub
    ''' <summary>
    ''' Deletes the row with the current key from the table chosen by pQual. It checks neither mCnx,
    ''' BDClasse nor dependent rows; SePermiteExcluir is the separate check a caller can run first.
    ''' </summary>
    Public Sub Exclui(ByVal pQual As crEnumFatorQualSet)

        On Error GoTo TrataErro
        '
        Dim SQL As String

        SQL = ""

        If pQual = crEnumFatorQualSet.cr0Grupo Then
            SQL = "DELETE FROM CAD_GRUPO_FATOR"
            SQL = SQL & " WHERE CodGrupoFator =$[" & mCodGrupoFator & "]"
        ElseIf pQual = crEnumFatorQualSet.cr1Fatores Then
            SQL = "DELETE FROM CAD_FATOR"
            SQL = SQL & " WHERE CodGrupoFator =$[" & mCodGrupoFator & "]"
            SQL = SQL & " AND CodFator =$[" & mCodFator & "]"
        Else
            SQL = "DELETE FROM CAD_FATOR_GRAU"
            SQL = SQL & " WHERE CodGrupoFator =$[" & mCodGrupoFator & "]"
            SQL = SQL & " AND CodFator =$[" & mCodFator & "]"
            SQL = SQL & " AND OrdemGrau = %" & CStr(mOrdemGrau)
        End If
        '
        With CRFatorMgrLib.oSql
            If .CR_Traduz(SQL, False) Then
                mCnx.Execute(.CR_SQLGerado, , -1)
            Else
                Call CRFatorMgrLib.oErr.CR_ExibeErros(1019, .CR_MsgErro & vbCrLf & .CR_SQLGerado, vbCritical, "Método: Exclui", 0)
                mRetorno = 2
                Exit Sub
            End If
        End With
        '
        mRetorno = 0
        '
        Exit Sub
        '
TrataErro:
        Call CRFatorMgrLib.oErr.CR_ExibeErros(Err.Number, Err.Description, vbCritical, "Método: Exclui", 0)
        mRetorno = 2
        '
    End Sub
    ''' <summary>
    ''' Advances mDset and loads the next row through sMoveDados. Before any MontaSet, or at the end
    ''' of the set, it reports Retorno 1. A caller runs MontaSet, reads the row, then calls
    ''' LeProximo while Retorno is 0. pQual must match the value given to MontaSet, because
    ''' sMoveDados picks columns by it.
    ''' </summary>
    Public Sub LeProximo(ByVal pQual As crEnumFatorQualSet)

        ' With Resume Next, a failing MoveNext or EOF test falls through without setting Retorno;
        ' sMoveDados has its own handler.
        On Error Resume Next
        '
        If mDset Is Nothing Then
            mRetorno = 1
            Exit Sub
        End If
        '
        mDset.MoveNext()
        '
        If mDset.EOF Then
            mRetorno = 1
            Exit Sub
        End If
        '
        sMoveDados(pQual)
        '
    End Sub

    Private Sub Class_Initialize_VB6()
    End Sub

    Public Sub New()
        MyBase.New()
        mChaveExiste = False
        mBuscaChave = False
        mCnx = Nothing
        mDset = Nothing
        ' -1 marks that no database class has been chosen yet; BDClasse replaces it.
        mTipoBanco = -1
        mCodGrupoFator = ""
        mDenominacaoGrupo = ""
        mCodFator = ""
        mDenominacaoFator = ""
        mDescricaoFator = ""
        mIdentificacaoGrau = ""
        mDescricaoGrau = ""
        mDescricaoWEB = ""
        Class_Initialize_VB6()
    End Sub

    Private Sub Class_Terminate_VB6()
        On Error Resume Next
        ' Only the recordset reference is dropped. The connection in mCnx belongs to whoever
        ' assigned BDConexao and is not closed here.
        mDset = Nothing
    End Sub

    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        ' The same release runs whatever disposing says.
        Class_Terminate_VB6()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        ' Apenas tira o objeto da FINALIZE QUEUE
        GC.SuppressFinalize(Me)
    End Sub

End Class
