' Stand-in for VBLibrary, the VB6 migration support that the project is built on: the
' members that the project calls, on top of the matching Windows Forms controls. As in VB6,
' the controls' Top, Left, Width and Height are in twips (15 to a pixel); a form's own Width
' and Height stay in pixels.
Imports System.ComponentModel
Imports System.Drawing
Imports System.Windows.Forms

Namespace VBLibrary

    ''' <summary>Names the VB6 class (its ProgId) that a migrated class stands for.</summary>
    <AttributeUsage(AttributeTargets.Class)>
    Public Class VB6ObjectAttribute
        Inherits Attribute
        Public Sub New(ByVal pProgId As String)
        End Sub
    End Class

    Public Module VB6VariantMethods
        ''' <summary>VB6's IsNull: True for a database NULL.</summary>
        Public Function IsNull6(ByVal pValor As Object) As Boolean
            Return TypeOf pValor Is DBNull
        End Function
    End Module

    Public Module VB6Methods
        Public Const Twips As Integer = 15

        Public Sub Unload6(ByVal pForm As Form)
            pForm.Close()
        End Sub

        Public Sub DoEvents6()
            Application.DoEvents()
        End Sub

        Public Function Len6(ByVal pTexto As String) As Integer
            Return Len(pTexto)
        End Function
    End Module

    Public Enum VB6BorderStyleConstants
        None = 0
        FixedSingle = 1
    End Enum

    Public Enum VB6BackStyleConstants
        Transparent = 0
        Opaque = 1
    End Enum

    Public Class VB6Form
        Inherits Form

        ''' <summary>VB6's QueryUnload: a non-zero Cancel keeps the form open.</summary>
        Public Event QueryUnload(ByRef Cancel As Short, ByRef UnloadMode As Short)

        Public Property ObjectIsInitializing As Boolean
        Public Property HelpContextID As Integer

        Protected Overridable Sub InitializeComponents()
        End Sub

        Public WriteOnly Property MousePointer As VBRUN.MousePointerConstants
            Set(ByVal value As VBRUN.MousePointerConstants)
                ' Any value but vbHourglass gives the default cursor in this stub, unlike VB6,
                ' whose MousePointer has many other shapes.
                Cursor = If(value = VBRUN.MousePointerConstants.vbHourglass, Cursors.WaitCursor, Cursors.Default)
            End Set
        End Property

        ''' <summary>The client area's width, in pixels.</summary>
        Public ReadOnly Property ScaleWidth As Integer
            Get
                ' This stub gives pixels, unlike VB6, where ScaleWidth is in the form's ScaleMode
                ' (twips by default). It does not match the twips that the controls here use for
                ' Top, Left, Width and Height.
                Return ClientSize.Width
            End Get
        End Property

        Public WriteOnly Property BorderStyle As VBRUN.FormBorderStyleConstants
            Set(ByVal value As VBRUN.FormBorderStyleConstants)
                ' Any value but vbFixedSingle gives a sizable border in this stub, including 0,
                ' where VB6 shows no border at all.
                FormBorderStyle = If(value = VBRUN.FormBorderStyleConstants.vbFixedSingle, FormBorderStyle.FixedSingle, FormBorderStyle.Sizable)
            End Set
        End Property

        Public WriteOnly Property MaxButton As Boolean
            Set(ByVal value As Boolean)
                MaximizeBox = value
            End Set
        End Property

        Public WriteOnly Property MinButton As Boolean
            Set(ByVal value As Boolean)
                MinimizeBox = value
            End Set
        End Property

        Protected Overrides Sub OnFormClosing(ByVal e As FormClosingEventArgs)
            Dim lCancela As Short = 0
            ' Form.Close from code, and so Unload6, reports UserClosing, which gives 0 here. VB6
            ' gives 1 (vbFormCode) for an Unload statement. Every other close reason is 1 here,
            ' where VB6 tells them apart with higher codes.
            Dim lModo As Short = If(e.CloseReason = CloseReason.UserClosing, 0S, 1S)
            RaiseEvent QueryUnload(lCancela, lModo)
            e.Cancel = lCancela <> 0
            MyBase.OnFormClosing(e)
        End Sub
    End Class

    Public Class VB6TextBox
        Inherits TextBox

        ''' <summary>Raised on every change of Text.</summary>
        Public Event Change As EventHandler
        ''' <summary>VB6's KeyPress: setting KeyAscii to 0 drops the key.</summary>
        Public Shadows Event KeyPress(ByRef KeyAscii As Short)

        Public Shadows Property Height As Integer
            Get
                Return MyBase.Height * Twips
            End Get
            Set(ByVal value As Integer)
                MyBase.Height = value \ Twips
            End Set
        End Property

        Protected Overrides Sub OnTextChanged(ByVal e As EventArgs)
            MyBase.OnTextChanged(e)
            RaiseEvent Change(Me, e)
        End Sub

        Protected Overrides Sub OnKeyPress(ByVal e As KeyPressEventArgs)
            Dim lTecla As Short = AscW(e.KeyChar)
            RaiseEvent KeyPress(lTecla)
            If lTecla = 0 Then e.Handled = True Else e.KeyChar = ChrW(lTecla)
            MyBase.OnKeyPress(e)
        End Sub
    End Class

    Public Class VB6Label
        Inherits Label

        Public WriteOnly Property BackStyle As VB6BackStyleConstants
            Set(ByVal value As VB6BackStyleConstants)
                ' Opaque does nothing in this stub, so a label set Transparent stays transparent.
                ' In VB6, Opaque paints the label's BackColor.
                If value = VB6BackStyleConstants.Transparent Then BackColor = Color.Transparent
            End Set
        End Property
    End Class

    Public Class VB6Frame
        Inherits GroupBox

        ''' <summary>
        ''' Only Top and Left are shadowed in twips. A frame's Width and Height stay in pixels in
        ''' this stub, unlike VB6, where they are twips too.
        ''' </summary>
        Public Shadows Property Top As Integer
            Get
                Return MyBase.Top * Twips
            End Get
            Set(ByVal value As Integer)
                MyBase.Top = value \ Twips
            End Set
        End Property

        Public Shadows Property Left As Integer
            Get
                Return MyBase.Left * Twips
            End Get
            Set(ByVal value As Integer)
                MyBase.Left = value \ Twips
            End Set
        End Property
    End Class

    Public Class VB6ComboBox
        Inherits ComboBox

        ''' <summary>
        ''' Style is only stored and does not change DropDownStyle in this stub. In VB6,
        ''' vbComboDropdownList makes the combo a list the user cannot type into.
        ''' </summary>
        Public Property Style As VBRUN.ComboBoxConstants

        Public Sub Clear()
            Items.Clear()
        End Sub

        ''' <summary>Adds pItem at pIndice, or at the end for -1.</summary>
        Public Sub AddItem(ByVal pItem As String, ByVal pIndice As Integer)
            If pIndice < 0 Then Items.Add(pItem) Else Items.Insert(pIndice, pItem)
        End Sub

        Public Property ListIndex As Integer
            Get
                Return SelectedIndex
            End Get
            Set(ByVal value As Integer)
                SelectedIndex = value
            End Set
        End Property

        Public ReadOnly Property ListCount As Integer
            Get
                Return Items.Count
            End Get
        End Property

        Public ReadOnly Property List(ByVal pIndice As Integer) As String
            Get
                Return Items(pIndice).ToString()
            End Get
        End Property
    End Class

    Public Class VB6CheckBox
        Inherits CheckBox

        Public Property Value As VBRUN.CheckBoxConstants
            Get
                Return CType(CheckState, VBRUN.CheckBoxConstants)
            End Get
            Set(ByVal value As VBRUN.CheckBoxConstants)
                CheckState = CType(value, CheckState)
            End Set
        End Property
    End Class

    Public Class VB6CommandButton
        Inherits Button

        Public Property Caption As String
            Get
                Return Text
            End Get
            Set(ByVal value As String)
                Text = value
            End Set
        End Property
    End Class

    Public Class VB6PictureBox
        Inherits Panel
        Implements ISupportInitialize

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    ''' <summary>VB6's ImageList: holds the Windows Forms ImageList that a tree shows.</summary>
    Public Class VB6ImageList
        Implements ISupportInitialize

        Public Property ImageList As ImageList
        Public Property MaskColor As Color
        Public Property Name As String
        Public Property Name6 As String
        Public Property ParentForm As Form

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    ''' <summary>VB6's StatusBar: its Panels, counted from 1, are the items of a StatusStrip.</summary>
    Public Class VB6StatusBar
        Inherits Control
        Implements ISupportInitialize

        Public Property StatusStrip As StatusStrip

        Public ReadOnly Property Panels(ByVal pIndice As Integer) As ToolStripItem
            Get
                Return StatusStrip.Items(pIndice - 1)
            End Get
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    ''' <summary>VB6's SSTab: Tab is the tab shown; a disabled tab can be shown from code alone.</summary>
    Public Class VB6SSTab
        Inherits TabControl
        Implements ISupportInitialize

        ''' <summary>Raised whenever Tab changes.</summary>
        Public Shadows Event Click(ByRef PreviousTab As Short)

        Private mAnterior As Short
        Private mPorCodigo As Boolean

        Public Property TabCaptionAlignment As StringAlignment
        Public Property TabMaxWidth As Single

        Public Property Tab As Short
            Get
                Return SelectedIndex
            End Get
            Set(ByVal value As Short)
                mPorCodigo = True
                Try
                    SelectedIndex = value
                Finally
                    mPorCodigo = False
                End Try
            End Set
        End Property

        Public Property TabEnabled(ByVal pIndice As Integer) As Boolean
            Get
                Return TabPages(pIndice).Enabled
            End Get
            Set(ByVal value As Boolean)
                TabPages(pIndice).Enabled = value
            End Set
        End Property

        Protected Overrides Sub OnSelecting(ByVal e As TabControlCancelEventArgs)
            If Not mPorCodigo AndAlso e.TabPageIndex >= 0 AndAlso Not TabPages(e.TabPageIndex).Enabled Then e.Cancel = True
            MyBase.OnSelecting(e)
        End Sub

        Protected Overrides Sub OnSelectedIndexChanged(ByVal e As EventArgs)
            MyBase.OnSelectedIndexChanged(e)
            Dim lAnterior As Short = mAnterior
            mAnterior = SelectedIndex
            RaiseEvent Click(lAnterior)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    ''' <summary>
    ''' VB6's MSFlexGrid on a DataGridView: row 0 is the fixed header, the data rows follow; Row
    ''' and Col are the current cell, which Text reads and writes.
    ''' </summary>
    Public Class VB6MSFlexGrid
        Inherits DataGridView

        ''' <summary>Raised after Row has moved to the clicked row.</summary>
        Public Shadows Event Click As EventHandler
        Public Event DblClick As EventHandler

        Public Property AllowBigSelection As Boolean
        Public Property Appearance As MSFlexGridLib.AppearanceSettings
        Public Property BackColorBkg As Color
        Public Property BackColorFixed As Color
        Public Property BackColorSel As Color
        Public Property FixedCols As Integer
        Public Property FocusRect As MSFlexGridLib.FocusRectSettings
        Public Property ForeColorFixed As Color
        Public Property ForeColorSel As Color
        ''' <summary>
        ''' FormatString, FixedCols, Redraw, the colours, the grid lines and HighLight are only
        ''' stored here. In MSFlexGrid, FormatString sets the column headers and widths, and
        ''' FixedCols fixes columns.
        ''' </summary>
        Public Property FormatString As String
        Public Shadows Property GridColor As Color
        Public Property GridColorFixed As Color
        Public Property GridLines As MSFlexGridLib.GridLineSettings
        Public Property GridLinesFixed As MSFlexGridLib.GridLineSettings
        Public Property GridLineWidth As Integer
        Public Property HighLight As MSFlexGridLib.HighLightSettings
        Public Property Redraw As Boolean
        Public Property ColSel As Integer

        Public Sub New()
            AllowUserToAddRows = False
            AllowUserToDeleteRows = False
            AllowUserToResizeRows = False
            Me.ReadOnly = True
            RowHeadersVisible = False
            MultiSelect = False
        End Sub

        Public Shadows Property Height As Integer
            Get
                Return MyBase.Height * Twips
            End Get
            Set(ByVal value As Integer)
                MyBase.Height = value \ Twips
            End Set
        End Property

        Public Shadows Property Width As Integer
            Get
                Return MyBase.Width * Twips
            End Get
            Set(ByVal value As Integer)
                MyBase.Width = value \ Twips
            End Set
        End Property

        ''' <summary>Rows, counting the fixed row 0.</summary>
        Public Shadows Property Rows As Integer
            Get
                Return RowCount + 1
            End Get
            Set(ByVal value As Integer)
                RowCount = value - 1
            End Set
        End Property

        Public Property Cols As Integer
            Get
                Return ColumnCount
            End Get
            Set(ByVal value As Integer)
                ColumnCount = value
            End Set
        End Property

        ''' <summary>
        ''' Setting Row or Col here only sets a number. In MSFlexGrid it moves the current cell and
        ''' its highlight. A click on the header row (RowIndex -1) sets Row to 0.
        ''' </summary>
        Public Property Row As Integer
        Public Property Col As Integer

        Public Shadows Property Text As String
            Get
                If Row = 0 Then Return Columns(Col).HeaderText
                Return "" & MyBase.Rows(Row - 1).Cells(Col).Value
            End Get
            Set(ByVal value As String)
                If Row = 0 Then Columns(Col).HeaderText = value Else MyBase.Rows(Row - 1).Cells(Col).Value = value
            End Set
        End Property

        Public WriteOnly Property ColWidth(ByVal pCol As Integer) As Integer
            Set(ByVal value As Integer)
                Columns(pCol).Width = value \ Twips
            End Set
        End Property

        Public WriteOnly Property ColAlignment(ByVal pCol As Integer) As MSFlexGridLib.AlignmentSettings
            Set(ByVal value As MSFlexGridLib.AlignmentSettings)
                Columns(pCol).DefaultCellStyle.Alignment = Alinhamento(value)
            End Set
        End Property

        Public WriteOnly Property FixedAlignment(ByVal pCol As Integer) As MSFlexGridLib.AlignmentSettings
            Set(ByVal value As MSFlexGridLib.AlignmentSettings)
                Columns(pCol).HeaderCell.Style.Alignment = Alinhamento(value)
            End Set
        End Property

        ''' <summary>flexAlign* counts left, centre, right in threes of top, centre, bottom.</summary>
        Private Shared Function Alinhamento(ByVal pValor As MSFlexGridLib.AlignmentSettings) As DataGridViewContentAlignment
            Return CType((1 << (4 * (pValor Mod 3))) << (pValor \ 3), DataGridViewContentAlignment)
        End Function

        Protected Overrides Sub OnColumnAdded(ByVal e As DataGridViewColumnEventArgs)
            e.Column.SortMode = DataGridViewColumnSortMode.NotSortable
            MyBase.OnColumnAdded(e)
        End Sub

        Protected Overrides Sub OnCellMouseClick(ByVal e As DataGridViewCellMouseEventArgs)
            MyBase.OnCellMouseClick(e)
            Row = e.RowIndex + 1
            RaiseEvent Click(Me, e)
        End Sub

        Protected Overrides Sub OnCellMouseDoubleClick(ByVal e As DataGridViewCellMouseEventArgs)
            MyBase.OnCellMouseDoubleClick(e)
            Row = e.RowIndex + 1
            RaiseEvent DblClick(Me, e)
        End Sub
    End Class

    ''' <summary>VB6's TreeView: its Nodes are VB6Nodes, found by key.</summary>
    Public Class VB6TreeView
        Inherits TreeView

        Public Event NodeClick(ByVal Node As VB6Node)

        Public Property Indentation As Single
        Public Property Style As MSComctlLib.TreeStyleConstants

        Public Shadows ReadOnly Property Nodes As New VB6Nodes(MyBase.Nodes)

        Public Shadows WriteOnly Property ImageList As VB6ImageList
            Set(ByVal value As VB6ImageList)
                MyBase.ImageList = value.ImageList
            End Set
        End Property

        Public Shadows WriteOnly Property LabelEdit As MSComctlLib.LabelEditConstants
            Set(ByVal value As MSComctlLib.LabelEditConstants)
                MyBase.LabelEdit = value = MSComctlLib.LabelEditConstants.tvwAutomatic
            End Set
        End Property

        Protected Overrides Sub OnNodeMouseClick(ByVal e As TreeNodeMouseClickEventArgs)
            MyBase.OnNodeMouseClick(e)
            RaiseEvent NodeClick(CType(e.Node, VB6Node))
        End Sub
    End Class

    Public Class VB6Nodes
        Private ReadOnly mNodes As TreeNodeCollection

        Public Sub New(ByVal pNodes As TreeNodeCollection)
            mNodes = pNodes
        End Sub

        ''' <summary>Adds a node at the top (pRelativo Nothing) or as a child of the node keyed pRelativo.</summary>
        Public Function Add(ByVal pRelativo As String, ByVal pRelacao As MSComctlLib.TreeRelationshipConstants, ByVal pChave As String, ByVal pTexto As String, ByVal pImagem As Integer, ByVal pImagemSelecionada As Integer) As VB6Node
            ' pRelacao and pImagemSelecionada are ignored in this stub. Any relative key adds a
            ' child, even for tvwNext, which in VB6 adds a sibling. The selected image is always
            ' the same as pImagem.
            Dim lNo As New VB6Node With {.Name = pChave, .Text = pTexto}
            If pImagem > 0 Then lNo.Image = pImagem
            If pRelativo Is Nothing Then mNodes.Add(lNo) Else mNodes.Find(pRelativo, True)(0).Nodes.Add(lNo)
            Return lNo
        End Function

        Public Sub Clear()
            mNodes.Clear()
        End Sub
    End Class

    Public Class VB6Node
        Inherits TreeNode

        Public ReadOnly Property Key As String
            Get
                Return Name
            End Get
        End Property

        Public Shadows ReadOnly Property Parent As VB6Node
            Get
                Return CType(MyBase.Parent, VB6Node)
            End Get
        End Property

        ''' <summary>The image, counted from 1 in the tree's ImageList.</summary>
        Public WriteOnly Property Image As Integer
            Set(ByVal value As Integer)
                ImageIndex = value - 1
                SelectedImageIndex = value - 1
            End Set
        End Property

        Public Property Expanded As Boolean
            Get
                Return IsExpanded
            End Get
            Set(ByVal value As Boolean)
                If value Then Expand() Else Collapse()
            End Set
        End Property
    End Class

End Namespace

Namespace VBLibrary.VBRUN
    Public Enum MousePointerConstants
        vbDefault = 0
        vbHourglass = 11
    End Enum
    Public Enum AlignConstants
        vbAlignTop = 1
    End Enum
    Public Enum ComboBoxConstants
        vbComboDropdownList = 2
    End Enum
    Public Enum CheckBoxConstants
        vbUnchecked = 0
        vbChecked = 1
    End Enum
    Public Enum ScrollBarConstants
        vbVertical = 2
    End Enum
    Public Enum FormBorderStyleConstants
        vbFixedSingle = 1
    End Enum
End Namespace

Namespace VBLibrary.MSFlexGridLib
    Public Enum AlignmentSettings
        flexAlignLeftBottom = 2
    End Enum
    Public Enum AppearanceSettings
        flexFlat = 0
    End Enum
    Public Enum BorderStyleSettings
        flexBorderNone = 0
    End Enum
    Public Enum FocusRectSettings
        flexFocusNone = 0
    End Enum
    Public Enum GridLineSettings
        flexGridNone = 0
    End Enum
    Public Enum HighLightSettings
        flexHighlightNever = 0
        flexHighlightAlways = 1
    End Enum
    Public Enum ScrollBarsSettings
        flexScrollBarVertical = 2
    End Enum
    Public Enum SelectionModeSettings
        flexSelectionByRow = 1
    End Enum
End Namespace

Namespace VBLibrary.MSComctlLib
    Public Enum TreeRelationshipConstants
        tvwNext = 2
        tvwChild = 4
    End Enum
    Public Enum TreeStyleConstants
        tvwTreelinesPlusMinusPictureText = 7
    End Enum
    Public Enum LabelEditConstants
        tvwAutomatic = 0
        tvwManual = 1
    End Enum
End Namespace
