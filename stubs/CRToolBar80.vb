' Stand-in for CRToolBar80, the CRTBAR toolbar control, on a ToolStrip: nine buttons set by
' CR_SetBarra, each raising Clicado when clicked while enabled. There is no art: a button shows
' its title as text.
Imports System.ComponentModel
Imports System.Windows.Forms

Namespace CRToolBar80

    Public Enum crEnumTBBotoes
        crTBBIncluir = 1
        crTBBAlterar = 2
        crTBBExcluir = 3
        crTBBGravar = 4
        crTBBSubstitui = 5
        crTBBOrdemCodigo = 8
        crTBBOrdemNome = 9
    End Enum

    ''' <summary>A button's state, as the character that CR_SetBarra gives it.</summary>
    Public Enum crEnumTBBotaoStatus
        Enabled = 1
    End Enum

    Public Class CRTBAR
        Inherits ToolStrip
        Implements ISupportInitialize

        Public Event Clicado(ByVal pBotao As crEnumTBBotoes)

        Public Property Align As VBLibrary.VBRUN.AlignConstants

        Public Sub New()
            MyBase.New(New ToolStripItem() {})
            For Each lTitulo In {"Incluir", "Alterar", "Excluir", "Gravar", "Substitui", "", "", "Por Código", "Por Nome"}
                Dim lBotao As crEnumTBBotoes = Items.Count + 1
                Items.Add(lTitulo, Nothing, Sub() RaiseEvent Clicado(lBotao))
            Next
            ' Hidden until CR_SetBarra shows them.
            CR_SetBarra(New String("0"c, Items.Count))
        End Sub

        ''' <summary>Sets the buttons in order, one character each: '1' enabled, '2' shown but disabled, '0' hidden.</summary>
        Public Sub CR_SetBarra(ByVal pBarra As String)
            For i As Integer = 0 To Math.Min(pBarra.Length, Items.Count) - 1
                Seta(i, pBarra(i))
            Next
        End Sub

        Public Sub CR_SetBotao(ByVal pBotao As crEnumTBBotoes, ByVal pStatus As crEnumTBBotaoStatus)
            Seta(pBotao - 1, CStr(pStatus)(0))
        End Sub

        Private Sub Seta(ByVal pIndice As Integer, ByVal pEstado As Char)
            Items(pIndice).Available = pEstado <> "0"c
            Items(pIndice).Enabled = pEstado = "1"c
        End Sub

        Public Function CR_BotaoAtivo(ByVal pBotao As crEnumTBBotoes) As Boolean
            Return Items(pBotao - 1).Enabled
        End Function

        ''' <summary>Raises Clicado as a click would, when the button is enabled.</summary>
        Public Sub CR_ClicaBotao(ByVal pBotao As crEnumTBBotoes)
            If CR_BotaoAtivo(pBotao) Then RaiseEvent Clicado(pBotao)
        End Sub

        ''' <summary>Shows the buttons' titles; a button with no art shows its title anyway.</summary>
        Public Sub CR_MostraTitulo(ByVal pMostra As Boolean)
            For Each lItem As ToolStripItem In Items
                lItem.DisplayStyle = If(pMostra OrElse lItem.Image Is Nothing, ToolStripItemDisplayStyle.ImageAndText, ToolStripItemDisplayStyle.Image)
            Next
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace
