''' <summary>
''' What the library's parts share: the host's connection and database class, the data object,
''' the SQL, error and parameter libraries, the custom ID and the selection handed back.
''' </summary>
Friend Module CRFatorMgrLib
    Public goConexao As ADODB.Connection
    Public giClasseBD As Short
    Public oFator As o76Fator
    Public oSql As New CRSql80.CRSql
    Public oErr As New CRErro80.CRErro
    Public oFAD As New CRLibFAD80.CRLibFAD
    Public IdCustom As String = ""
    Public SELECAO As tpSelecao
End Module

''' <summary>The screen's mode and what the user picked in it.</summary>
Public Structure tpSelecao
    Public Selecionado As Boolean
    Public MostraTitulo As Boolean
    Public ModoOperacao As CR_OPERACAO
    Public CodGrupo As String
    Public CodFator As String
    Public DenomFator As String
    Public DescrFator As String
    Public OrdemGrau As Short
    Public IDGrau As String
    Public NroPontos As Short
    Public DescrGrau As String
    Public DescricaoWEB As String
    Public Avaliador As Short
End Structure

''' <summary>What o76Fator's set holds: groups, a group's factors, or factors with their grades.</summary>
Public Enum crEnumFatorQualSet
    cr0Grupo = 0
    cr1Fatores = 1
    cr2Graus = 2
End Enum

Public Enum CR_OPERACAO
    CR_Manutencao = 0
    CR_Seleciona = 1
End Enum
