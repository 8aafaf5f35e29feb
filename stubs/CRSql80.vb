' Stand-in for CRSql80, the library that turns the project's SQL markup into the SQL of the
' database in use; this one writes SQL that SQLite runs.
Imports System.Text.RegularExpressions

Namespace CRSql80

    Public Class CRSql
        ' $[text] a string literal, %n a number, "T.Col NULL" an outer-join marker (the LEFT JOIN
        ' already says it); a "$[" or "%" that is none of these is markup that can't be read.
        Private Shared ReadOnly mMarcas As New Regex("\$\[(?<texto>[^\]]*)\]|%(?<numero>-?\d+(\.\d+)?)|(?<coluna>\b\w+\.\w+)\s+NULL\b|(?<erro>\$\[|%)", RegexOptions.IgnoreCase)

        Public Property CR_SQLGerado As String = ""
        Public Property CR_MsgErro As String = ""

        Public Function CR_Traduz(ByVal pSql As String, ByVal pFlag As Boolean) As Boolean
            Dim lErro As String = ""
            Dim lGerado As String = mMarcas.Replace(pSql,
                Function(m As Match) As String
                    If m.Groups("texto").Success Then Return "'" & m.Groups("texto").Value.Replace("'", "''") & "'"
                    If m.Groups("numero").Success Then Return m.Groups("numero").Value
                    If m.Groups("coluna").Success Then Return m.Groups("coluna").Value
                    If lErro = "" Then lErro = "Marcação inválida na posição " & (m.Index + 1) & ": " & pSql.Substring(m.Index)
                    Return m.Value
                End Function)
            CR_MsgErro = lErro
            CR_SQLGerado = If(lErro = "", lGerado, pSql)
            Return lErro = ""
        End Function
    End Class

End Namespace
