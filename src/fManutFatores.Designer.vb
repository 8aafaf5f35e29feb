<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Friend Class fManutFatores
    Inherits VBLibrary.VB6Form

    'Descartar substituições de formulário para limpar a lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Exigido pelo Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'OBSERVAÇÃO: o procedimento a seguir é exigido pelo Windows Form Designer
    'Pode ser modificado usando o Windows Form Designer.
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(fManutFatores))
        Me.ImageList1 = New VBLibrary.VB6ImageList
        Me.ImageList1_Control = New System.Windows.Forms.ImageList(Me.components)
        Me.CRTBAR1 = New CRToolBar80.CRTBAR
        Me.stBar = New VBLibrary.VB6StatusBar
        Me.stBar_Control = New System.Windows.Forms.StatusStrip
        Me.stBar_Panel1 = New System.Windows.Forms.ToolStripStatusLabel
        Me.stBar_Panel2 = New System.Windows.Forms.ToolStripStatusLabel
        Me.Picture1 = New VBLibrary.VB6PictureBox
        Me.Label11 = New VBLibrary.VB6Label
        Me.Label12 = New VBLibrary.VB6Label
        Me.frEdicaoFator = New VBLibrary.VB6Frame
        Me.cbFator = New VBLibrary.VB6ComboBox
        Me.lblUsaGraus = New VBLibrary.VB6Label
        Me.chkAvaliador = New VBLibrary.VB6CheckBox
        Me.txDescrFator = New VBLibrary.VB6TextBox
        Me.txNomeFator = New VBLibrary.VB6TextBox
        Me.txCodFator = New VBLibrary.VB6TextBox
        Me.Label5 = New VBLibrary.VB6Label
        Me.Label4 = New VBLibrary.VB6Label
        Me.Label3 = New VBLibrary.VB6Label
        Me.frEdicaoGrau = New VBLibrary.VB6Frame
        Me.txDescricaoWEB = New VBLibrary.VB6TextBox
        Me.txDescrGrau = New VBLibrary.VB6TextBox
        Me.txNroPontos = New VBLibrary.VB6TextBox
        Me.txIDGrau = New VBLibrary.VB6TextBox
        Me.txOrdemGrau = New VBLibrary.VB6TextBox
        Me.lblDescricaoWEB = New VBLibrary.VB6Label
        Me.Label10 = New VBLibrary.VB6Label
        Me.Label9 = New VBLibrary.VB6Label
        Me.Label8 = New VBLibrary.VB6Label
        Me.Label7 = New VBLibrary.VB6Label
        Me.lblFator = New VBLibrary.VB6Label
        Me.Label6 = New VBLibrary.VB6Label
        Me.SSTab1 = New VBLibrary.VB6SSTab
        Me.SSTab1_TabPage0 = New System.Windows.Forms.TabPage
        Me.frEdicaoGrupo = New VBLibrary.VB6Frame
        Me.txDenomGrupo = New VBLibrary.VB6TextBox
        Me.txCodGrupo = New VBLibrary.VB6TextBox
        Me.Label2 = New VBLibrary.VB6Label
        Me.Label1 = New VBLibrary.VB6Label
        Me.grGrupo = New VBLibrary.VB6MSFlexGrid
        Me.SSTab1_TabPage1 = New System.Windows.Forms.TabPage
        Me.TVFator = New VBLibrary.VB6TreeView
        Me.cmdSelecao = New VBLibrary.VB6CommandButton
        CType(Me.ImageList1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CRTBAR1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stBar, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.stBar_Control.SuspendLayout()
        CType(Me.Picture1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Picture1.SuspendLayout()
        Me.frEdicaoFator.SuspendLayout()
        Me.frEdicaoGrau.SuspendLayout()
        CType(Me.SSTab1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SSTab1.SuspendLayout()
        Me.SSTab1_TabPage0.SuspendLayout()
        Me.frEdicaoGrupo.SuspendLayout()
        CType(Me.grGrupo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SSTab1_TabPage1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ImageList1
        '
        Me.ImageList1.ImageList = Me.ImageList1_Control
        Me.ImageList1.MaskColor = System.Drawing.Color.Silver
        Me.ImageList1.Name = "ImageList1"
        Me.ImageList1.Name6 = "ImageList1"
        Me.ImageList1.ParentForm = Me
        '
        'ImageList1_Control
        '
        Me.ImageList1_Control.ImageStream = CType(resources.GetObject("ImageList1_Control.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1_Control.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1_Control.Images.SetKeyName(0, "")
        Me.ImageList1_Control.Images.SetKeyName(1, "")
        '
        'CRTBAR1
        '
        Me.CRTBAR1.Align = VBLibrary.VBRUN.AlignConstants.vbAlignTop
        Me.CRTBAR1.BackColor = System.Drawing.SystemColors.Control
        Me.CRTBAR1.Dock = System.Windows.Forms.DockStyle.Top
        Me.CRTBAR1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CRTBAR1.Location = New System.Drawing.Point(0, 49)
        Me.CRTBAR1.Name = "CRTBAR1"
        Me.CRTBAR1.Size = New System.Drawing.Size(610, 39)
        Me.CRTBAR1.TabIndex = 34
        '
        'stBar
        '
        Me.stBar.Location = New System.Drawing.Point(1, 93)
        Me.stBar.Name = "stBar"
        Me.stBar.Size = New System.Drawing.Size(2, 2)
        Me.stBar.StatusStrip = Me.stBar_Control
        '
        'stBar_Control
        '
        Me.stBar_Control.BackColor = System.Drawing.SystemColors.Control
        Me.stBar_Control.Dock = System.Windows.Forms.DockStyle.None
        Me.stBar_Control.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.stBar_Control.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.stBar_Panel1, Me.stBar_Panel2})
        Me.stBar_Control.Location = New System.Drawing.Point(1, 93)
        Me.stBar_Control.Name = "stBar_Control"
        Me.stBar_Control.ShowItemToolTips = True
        Me.stBar_Control.Size = New System.Drawing.Size(213, 23)
        Me.stBar_Control.TabIndex = 18
        '
        'stBar_Panel1
        '
        Me.stBar_Panel1.AutoSize = False
        Me.stBar_Panel1.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.stBar_Panel1.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
        Me.stBar_Panel1.DoubleClickEnabled = True
        Me.stBar_Panel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.stBar_Panel1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.stBar_Panel1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.stBar_Panel1.Name = "stBar_Panel1"
        Me.stBar_Panel1.Size = New System.Drawing.Size(98, 18)
        Me.stBar_Panel1.Tag = "AutoSize" & vbCr & "1" & vbLf
        Me.stBar_Panel1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.stBar_Panel1.ToolTipText = "Grupo correntemente selecionado"
        '
        'stBar_Panel2
        '
        Me.stBar_Panel2.AutoSize = False
        Me.stBar_Panel2.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.stBar_Panel2.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
        Me.stBar_Panel2.DoubleClickEnabled = True
        Me.stBar_Panel2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.stBar_Panel2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.stBar_Panel2.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.stBar_Panel2.Name = "stBar_Panel2"
        Me.stBar_Panel2.Size = New System.Drawing.Size(98, 18)
        Me.stBar_Panel2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.stBar_Panel2.ToolTipText = "Modo de Operação da orelha Fatores/Graus"
        '
        'Picture1
        '
        Me.Picture1.AutoSize = True
        Me.Picture1.BackColor = System.Drawing.SystemColors.Window
        Me.Picture1.BorderStyle = VBLibrary.VB6BorderStyleConstants.FixedSingle
        Me.Picture1.Controls.Add(Me.Label11)
        Me.Picture1.Controls.Add(Me.Label12)
        Me.Picture1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Picture1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Picture1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Picture1.Location = New System.Drawing.Point(0, 0)
        Me.Picture1.Name = "Picture1"
        Me.Picture1.Size = New System.Drawing.Size(610, 49)
        Me.Picture1.TabIndex = 11
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.BackColor = System.Drawing.SystemColors.Control
        Me.Label11.BackStyle = VBLibrary.VB6BackStyleConstants.Transparent
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label11.Location = New System.Drawing.Point(12, 8)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(266, 13)
        Me.Label11.TabIndex = 31
        Me.Label11.Text = "Gerenciamento de Grupos de Fatores e Graus"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.BackColor = System.Drawing.SystemColors.Control
        Me.Label12.BackStyle = VBLibrary.VB6BackStyleConstants.Transparent
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label12.Location = New System.Drawing.Point(32, 28)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(518, 13)
        Me.Label12.TabIndex = 32
        Me.Label12.Text = "Gerencia a manutenção de Grupos de Fatores, Fatores e seus Graus. Permite a seleç" & _
            "ão de Fatores e Graus."
        '
        'frEdicaoFator
        '
        Me.frEdicaoFator.BackColor = System.Drawing.SystemColors.Control
        Me.frEdicaoFator.Controls.Add(Me.cbFator)
        Me.frEdicaoFator.Controls.Add(Me.lblUsaGraus)
        Me.frEdicaoFator.Controls.Add(Me.chkAvaliador)
        Me.frEdicaoFator.Controls.Add(Me.txDescrFator)
        Me.frEdicaoFator.Controls.Add(Me.txNomeFator)
        Me.frEdicaoFator.Controls.Add(Me.txCodFator)
        Me.frEdicaoFator.Controls.Add(Me.Label5)
        Me.frEdicaoFator.Controls.Add(Me.Label4)
        Me.frEdicaoFator.Controls.Add(Me.Label3)
        Me.frEdicaoFator.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frEdicaoFator.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frEdicaoFator.Location = New System.Drawing.Point(30, 143)
        Me.frEdicaoFator.Name = "frEdicaoFator"
        Me.frEdicaoFator.Size = New System.Drawing.Size(573, 238)
        Me.frEdicaoFator.TabIndex = 20
        Me.frEdicaoFator.TabStop = False
        Me.frEdicaoFator.Text = "<>"
        Me.frEdicaoFator.Visible = False
        '
        'cbFator
        '
        Me.cbFator.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbFator.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbFator.Location = New System.Drawing.Point(298, 16)
        Me.cbFator.Name = "cbFator"
        Me.cbFator.Size = New System.Drawing.Size(255, 21)
        Me.cbFator.Style = VBLibrary.VBRUN.ComboBoxConstants.vbComboDropdownList
        Me.cbFator.TabIndex = 38
        Me.cbFator.Visible = False
        '
        'lblUsaGraus
        '
        Me.lblUsaGraus.AutoSize = True
        Me.lblUsaGraus.BackColor = System.Drawing.SystemColors.Control
        Me.lblUsaGraus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUsaGraus.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUsaGraus.Location = New System.Drawing.Point(186, 19)
        Me.lblUsaGraus.Name = "lblUsaGraus"
        Me.lblUsaGraus.Size = New System.Drawing.Size(108, 13)
        Me.lblUsaGraus.TabIndex = 37
        Me.lblUsaGraus.Text = "Utiliza Graus do Fator"
        Me.lblUsaGraus.Visible = False
        '
        'chkAvaliador
        '
        Me.chkAvaliador.BackColor = System.Drawing.SystemColors.Control
        Me.chkAvaliador.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAvaliador.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkAvaliador.Location = New System.Drawing.Point(92, 197)
        Me.chkAvaliador.Name = "chkAvaliador"
        Me.chkAvaliador.Size = New System.Drawing.Size(146, 17)
        Me.chkAvaliador.TabIndex = 5
        Me.chkAvaliador.Text = "Avaliador Obrigatório"
        Me.chkAvaliador.UseVisualStyleBackColor = False
        '
        'txDescrFator
        '
        Me.txDescrFator.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txDescrFator.Location = New System.Drawing.Point(92, 64)
        Me.txDescrFator.MaxLength = 1010
        Me.txDescrFator.Multiline = True
        Me.txDescrFator.Name = "txDescrFator"
        Me.txDescrFator.ScrollBars = VBLibrary.VBRUN.ScrollBarConstants.vbVertical
        Me.txDescrFator.Size = New System.Drawing.Size(461, 129)
        Me.txDescrFator.TabIndex = 4
        '
        'txNomeFator
        '
        Me.txNomeFator.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txNomeFator.Location = New System.Drawing.Point(92, 40)
        Me.txNomeFator.MaxLength = 70
        Me.txNomeFator.Name = "txNomeFator"
        Me.txNomeFator.Size = New System.Drawing.Size(461, 20)
        Me.txNomeFator.TabIndex = 3
        '
        'txCodFator
        '
        Me.txCodFator.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txCodFator.Location = New System.Drawing.Point(92, 16)
        Me.txCodFator.MaxLength = 8
        Me.txCodFator.Name = "txCodFator"
        Me.txCodFator.Size = New System.Drawing.Size(89, 20)
        Me.txCodFator.TabIndex = 2
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.SystemColors.Control
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(35, 67)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(55, 13)
        Me.Label5.TabIndex = 23
        Me.Label5.Text = "Descrição"
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(12, 40)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(79, 13)
        Me.Label4.TabIndex = 22
        Me.Label4.Text = "Nome do Fator"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(8, 19)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(82, 13)
        Me.Label3.TabIndex = 21
        Me.Label3.Text = "Código do Fator"
        '
        'frEdicaoGrau
        '
        Me.frEdicaoGrau.BackColor = System.Drawing.SystemColors.Control
        Me.frEdicaoGrau.Controls.Add(Me.txDescricaoWEB)
        Me.frEdicaoGrau.Controls.Add(Me.txDescrGrau)
        Me.frEdicaoGrau.Controls.Add(Me.txNroPontos)
        Me.frEdicaoGrau.Controls.Add(Me.txIDGrau)
        Me.frEdicaoGrau.Controls.Add(Me.txOrdemGrau)
        Me.frEdicaoGrau.Controls.Add(Me.lblDescricaoWEB)
        Me.frEdicaoGrau.Controls.Add(Me.Label10)
        Me.frEdicaoGrau.Controls.Add(Me.Label9)
        Me.frEdicaoGrau.Controls.Add(Me.Label8)
        Me.frEdicaoGrau.Controls.Add(Me.Label7)
        Me.frEdicaoGrau.Controls.Add(Me.lblFator)
        Me.frEdicaoGrau.Controls.Add(Me.Label6)
        Me.frEdicaoGrau.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frEdicaoGrau.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frEdicaoGrau.Location = New System.Drawing.Point(73, 143)
        Me.frEdicaoGrau.Name = "frEdicaoGrau"
        Me.frEdicaoGrau.Size = New System.Drawing.Size(573, 238)
        Me.frEdicaoGrau.TabIndex = 24
        Me.frEdicaoGrau.TabStop = False
        Me.frEdicaoGrau.Text = "<>"
        Me.frEdicaoGrau.Visible = False
        '
        'txDescricaoWEB
        '
        Me.txDescricaoWEB.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txDescricaoWEB.Location = New System.Drawing.Point(92, 196)
        Me.txDescricaoWEB.MaxLength = 70
        Me.txDescricaoWEB.Multiline = True
        Me.txDescricaoWEB.Name = "txDescricaoWEB"
        Me.txDescricaoWEB.Size = New System.Drawing.Size(469, 19)
        Me.txDescricaoWEB.TabIndex = 10
        '
        'txDescrGrau
        '
        Me.txDescrGrau.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txDescrGrau.Location = New System.Drawing.Point(92, 68)
        Me.txDescrGrau.MaxLength = 1010
        Me.txDescrGrau.Multiline = True
        Me.txDescrGrau.Name = "txDescrGrau"
        Me.txDescrGrau.ScrollBars = VBLibrary.VBRUN.ScrollBarConstants.vbVertical
        Me.txDescrGrau.Size = New System.Drawing.Size(469, 121)
        Me.txDescrGrau.TabIndex = 9
        '
        'txNroPontos
        '
        Me.txNroPontos.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txNroPontos.Location = New System.Drawing.Point(396, 44)
        Me.txNroPontos.MaxLength = 4
        Me.txNroPontos.Multiline = True
        Me.txNroPontos.Name = "txNroPontos"
        Me.txNroPontos.Size = New System.Drawing.Size(65, 19)
        Me.txNroPontos.TabIndex = 8
        Me.txNroPontos.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txIDGrau
        '
        Me.txIDGrau.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txIDGrau.Location = New System.Drawing.Point(256, 44)
        Me.txIDGrau.MaxLength = 2
        Me.txIDGrau.Name = "txIDGrau"
        Me.txIDGrau.Size = New System.Drawing.Size(37, 20)
        Me.txIDGrau.TabIndex = 7
        '
        'txOrdemGrau
        '
        Me.txOrdemGrau.Enabled = False
        Me.txOrdemGrau.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txOrdemGrau.Location = New System.Drawing.Point(92, 44)
        Me.txOrdemGrau.MaxLength = 3
        Me.txOrdemGrau.Multiline = True
        Me.txOrdemGrau.Name = "txOrdemGrau"
        Me.txOrdemGrau.Size = New System.Drawing.Size(53, 19)
        Me.txOrdemGrau.TabIndex = 6
        Me.txOrdemGrau.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblDescricaoWEB
        '
        Me.lblDescricaoWEB.AutoSize = True
        Me.lblDescricaoWEB.BackColor = System.Drawing.SystemColors.Control
        Me.lblDescricaoWEB.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDescricaoWEB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDescricaoWEB.Location = New System.Drawing.Point(8, 198)
        Me.lblDescricaoWEB.Name = "lblDescricaoWEB"
        Me.lblDescricaoWEB.Size = New System.Drawing.Size(83, 13)
        Me.lblDescricaoWEB.TabIndex = 33
        Me.lblDescricaoWEB.Text = "Descrição WEB"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.SystemColors.Control
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label10.Location = New System.Drawing.Point(34, 71)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(55, 13)
        Me.Label10.TabIndex = 30
        Me.Label10.Text = "Descrição"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.SystemColors.Control
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label9.Location = New System.Drawing.Point(316, 47)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(78, 13)
        Me.Label9.TabIndex = 29
        Me.Label9.Text = "Nro. de Pontos"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.SystemColors.Control
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Location = New System.Drawing.Point(194, 47)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(59, 13)
        Me.Label8.TabIndex = 28
        Me.Label8.Text = "ID do Grau"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.SystemColors.Control
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Location = New System.Drawing.Point(10, 47)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(79, 13)
        Me.Label7.TabIndex = 27
        Me.Label7.Text = "Ordem do Grau"
        '
        'lblFator
        '
        Me.lblFator.BackColor = System.Drawing.SystemColors.Control
        Me.lblFator.BorderStyle = VBLibrary.VB6BorderStyleConstants.FixedSingle
        Me.lblFator.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFator.ForeColor = System.Drawing.Color.Blue
        Me.lblFator.Location = New System.Drawing.Point(92, 20)
        Me.lblFator.Name = "lblFator"
        Me.lblFator.Size = New System.Drawing.Size(465, 17)
        Me.lblFator.TabIndex = 26
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.SystemColors.Control
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(58, 21)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(31, 13)
        Me.Label6.TabIndex = 25
        Me.Label6.Text = "Fator"
        '
        'SSTab1
        '
        Me.SSTab1.Controls.Add(Me.SSTab1_TabPage0)
        Me.SSTab1.Controls.Add(Me.SSTab1_TabPage1)
        Me.SSTab1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SSTab1.ItemSize = New System.Drawing.Size(62, 20)
        Me.SSTab1.Location = New System.Drawing.Point(8, 118)
        Me.SSTab1.Multiline = True
        Me.SSTab1.Name = "SSTab1"
        Me.SSTab1.SelectedIndex = 0
        Me.SSTab1.ShowToolTips = True
        Me.SSTab1.Size = New System.Drawing.Size(597, 273)
        Me.SSTab1.SizeMode = System.Windows.Forms.TabSizeMode.FillToRight
        Me.SSTab1.Tab = 0
        Me.SSTab1.TabCaptionAlignment = System.Drawing.StringAlignment.Center
        Me.SSTab1.TabIndex = 36
        Me.SSTab1.TabMaxWidth = 0.0!
        '
        'SSTab1_TabPage0
        '
        Me.SSTab1_TabPage0.BackColor = System.Drawing.SystemColors.Control
        Me.SSTab1_TabPage0.Controls.Add(Me.frEdicaoGrupo)
        Me.SSTab1_TabPage0.Controls.Add(Me.grGrupo)
        Me.SSTab1_TabPage0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SSTab1_TabPage0.Location = New System.Drawing.Point(4, 24)
        Me.SSTab1_TabPage0.Name = "SSTab1_TabPage0"
        Me.SSTab1_TabPage0.Size = New System.Drawing.Size(589, 245)
        Me.SSTab1_TabPage0.TabIndex = 0
        Me.SSTab1_TabPage0.Text = "Grupos"
        '
        'frEdicaoGrupo
        '
        Me.frEdicaoGrupo.BackColor = System.Drawing.SystemColors.Control
        Me.frEdicaoGrupo.Controls.Add(Me.txDenomGrupo)
        Me.frEdicaoGrupo.Controls.Add(Me.txCodGrupo)
        Me.frEdicaoGrupo.Controls.Add(Me.Label2)
        Me.frEdicaoGrupo.Controls.Add(Me.Label1)
        Me.frEdicaoGrupo.Enabled = False
        Me.frEdicaoGrupo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frEdicaoGrupo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frEdicaoGrupo.Location = New System.Drawing.Point(8, 164)
        Me.frEdicaoGrupo.Name = "frEdicaoGrupo"
        Me.frEdicaoGrupo.Size = New System.Drawing.Size(573, 77)
        Me.frEdicaoGrupo.TabIndex = 14
        Me.frEdicaoGrupo.TabStop = False
        Me.frEdicaoGrupo.Text = "<>"
        '
        'txDenomGrupo
        '
        Me.txDenomGrupo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txDenomGrupo.Location = New System.Drawing.Point(84, 44)
        Me.txDenomGrupo.MaxLength = 70
        Me.txDenomGrupo.Name = "txDenomGrupo"
        Me.txDenomGrupo.Size = New System.Drawing.Size(461, 20)
        Me.txDenomGrupo.TabIndex = 1
        '
        'txCodGrupo
        '
        Me.txCodGrupo.Enabled = False
        Me.txCodGrupo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txCodGrupo.Location = New System.Drawing.Point(84, 16)
        Me.txCodGrupo.MaxLength = 8
        Me.txCodGrupo.Name = "txCodGrupo"
        Me.txCodGrupo.Size = New System.Drawing.Size(105, 20)
        Me.txCodGrupo.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(8, 47)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(73, 13)
        Me.Label2.TabIndex = 16
        Me.Label2.Text = "Denominação"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(40, 19)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(40, 13)
        Me.Label1.TabIndex = 15
        Me.Label1.Text = "Código"
        '
        'grGrupo
        '
        Me.grGrupo.AllowBigSelection = False
        Me.grGrupo.Appearance = VBLibrary.MSFlexGridLib.AppearanceSettings.flexFlat
        Me.grGrupo.BackColorBkg = System.Drawing.Color.Empty
        Me.grGrupo.BackColorFixed = System.Drawing.Color.Empty
        Me.grGrupo.BackColorSel = System.Drawing.Color.Empty
        Me.grGrupo.BorderStyle = VBLibrary.MSFlexGridLib.BorderStyleSettings.flexBorderNone
        Me.grGrupo.FixedCols = 0
        Me.grGrupo.FocusRect = VBLibrary.MSFlexGridLib.FocusRectSettings.flexFocusNone
        Me.grGrupo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grGrupo.ForeColorFixed = System.Drawing.Color.Empty
        Me.grGrupo.ForeColorSel = System.Drawing.Color.Red
        Me.grGrupo.FormatString = Nothing
        Me.grGrupo.GridColor = System.Drawing.Color.Empty
        Me.grGrupo.GridColorFixed = System.Drawing.Color.Empty
        Me.grGrupo.GridLines = VBLibrary.MSFlexGridLib.GridLineSettings.flexGridNone
        Me.grGrupo.GridLinesFixed = VBLibrary.MSFlexGridLib.GridLineSettings.flexGridNone
        Me.grGrupo.GridLineWidth = 0
        Me.grGrupo.HighLight = VBLibrary.MSFlexGridLib.HighLightSettings.flexHighlightNever
        Me.grGrupo.Location = New System.Drawing.Point(8, 12)
        Me.grGrupo.Name = "grGrupo"
        Me.grGrupo.Redraw = False
        Me.grGrupo.ScrollBars = VBLibrary.MSFlexGridLib.ScrollBarsSettings.flexScrollBarVertical
        Me.grGrupo.SelectionMode = VBLibrary.MSFlexGridLib.SelectionModeSettings.flexSelectionByRow
        Me.grGrupo.Size = New System.Drawing.Size(573, 149)
        Me.grGrupo.TabIndex = 13
        '
        'SSTab1_TabPage1
        '
        Me.SSTab1_TabPage1.BackColor = System.Drawing.SystemColors.Control
        Me.SSTab1_TabPage1.Controls.Add(Me.TVFator)
        Me.SSTab1_TabPage1.Controls.Add(Me.cmdSelecao)
        Me.SSTab1_TabPage1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SSTab1_TabPage1.Location = New System.Drawing.Point(4, 24)
        Me.SSTab1_TabPage1.Name = "SSTab1_TabPage1"
        Me.SSTab1_TabPage1.Size = New System.Drawing.Size(589, 245)
        Me.SSTab1_TabPage1.TabIndex = 1
        Me.SSTab1_TabPage1.Text = "Fatores/Graus"
        '
        'TVFator
        '
        Me.TVFator.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TVFator.Indent = 38
        Me.TVFator.LabelEdit = VBLibrary.MSComctlLib.LabelEditConstants.tvwAutomatic
        Me.TVFator.Location = New System.Drawing.Point(8, 8)
        Me.TVFator.Name = "TVFator"
        Me.TVFator.ShowRootLines = False
        Me.TVFator.Size = New System.Drawing.Size(569, 205)
        Me.TVFator.TabIndex = 17
        '
        'cmdSelecao
        '
        Me.cmdSelecao.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSelecao.Enabled = False
        Me.cmdSelecao.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSelecao.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSelecao.Location = New System.Drawing.Point(424, 219)
        Me.cmdSelecao.Name = "cmdSelecao"
        Me.cmdSelecao.Size = New System.Drawing.Size(153, 21)
        Me.cmdSelecao.TabIndex = 19
        Me.cmdSelecao.Text = "&Seleciona"
        Me.cmdSelecao.UseVisualStyleBackColor = False
        '
        'fManutFatores
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BorderStyle = VBLibrary.VBRUN.FormBorderStyleConstants.vbFixedSingle
        Me.ClientSize = New System.Drawing.Size(610, 397)
        Me.Controls.Add(Me.SSTab1)
        Me.Controls.Add(Me.stBar)
        Me.Controls.Add(Me.CRTBAR1)
        Me.Controls.Add(Me.Picture1)
        Me.Controls.Add(Me.stBar_Control)
        Me.Controls.Add(Me.frEdicaoFator)
        Me.Controls.Add(Me.frEdicaoGrau)
        Me.HelpContextID = 150000000
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(0, 4)
        Me.MaxButton = False
        Me.MinButton = False
        Me.MinimizeBox = False
        Me.Name = "fManutFatores"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Gerenciamento de Fatores"
        CType(Me.ImageList1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CRTBAR1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stBar, System.ComponentModel.ISupportInitialize).EndInit()
        Me.stBar_Control.ResumeLayout(False)
        Me.stBar_Control.PerformLayout()
        CType(Me.Picture1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Picture1.ResumeLayout(False)
        Me.Picture1.PerformLayout()
        Me.frEdicaoFator.ResumeLayout(False)
        Me.frEdicaoFator.PerformLayout()
        Me.frEdicaoGrau.ResumeLayout(False)
        Me.frEdicaoGrau.PerformLayout()
        CType(Me.SSTab1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SSTab1.ResumeLayout(False)
        Me.SSTab1_TabPage0.ResumeLayout(False)
        Me.frEdicaoGrupo.ResumeLayout(False)
        Me.frEdicaoGrupo.PerformLayout()
        CType(Me.grGrupo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SSTab1_TabPage1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents ImageList1 As VBLibrary.VB6ImageList
    Public WithEvents CRTBAR1 As CRToolBar80.CRTBAR
    Public WithEvents stBar As VBLibrary.VB6StatusBar
    Public WithEvents Picture1 As VBLibrary.VB6PictureBox
    Public WithEvents Label12 As VBLibrary.VB6Label
    Public WithEvents Label11 As VBLibrary.VB6Label
    Public WithEvents frEdicaoFator As VBLibrary.VB6Frame
    Public WithEvents chkAvaliador As VBLibrary.VB6CheckBox
    Public WithEvents txDescrFator As VBLibrary.VB6TextBox
    Public WithEvents txNomeFator As VBLibrary.VB6TextBox
    Public WithEvents txCodFator As VBLibrary.VB6TextBox
    Public WithEvents Label5 As VBLibrary.VB6Label
    Public WithEvents Label4 As VBLibrary.VB6Label
    Public WithEvents Label3 As VBLibrary.VB6Label
    Public WithEvents frEdicaoGrau As VBLibrary.VB6Frame
    Public WithEvents txDescricaoWEB As VBLibrary.VB6TextBox
    Public WithEvents txDescrGrau As VBLibrary.VB6TextBox
    Public WithEvents txNroPontos As VBLibrary.VB6TextBox
    Public WithEvents txIDGrau As VBLibrary.VB6TextBox
    Public WithEvents txOrdemGrau As VBLibrary.VB6TextBox
    Public WithEvents lblDescricaoWEB As VBLibrary.VB6Label
    Public WithEvents Label10 As VBLibrary.VB6Label
    Public WithEvents Label9 As VBLibrary.VB6Label
    Public WithEvents Label8 As VBLibrary.VB6Label
    Public WithEvents Label7 As VBLibrary.VB6Label
    Public WithEvents lblFator As VBLibrary.VB6Label
    Public WithEvents Label6 As VBLibrary.VB6Label
    Public WithEvents ImageList1_Control As System.Windows.Forms.ImageList
    Public WithEvents stBar_Control As System.Windows.Forms.StatusStrip
    Public WithEvents stBar_Panel1 As System.Windows.Forms.ToolStripStatusLabel
    Public WithEvents stBar_Panel2 As System.Windows.Forms.ToolStripStatusLabel
    Public WithEvents SSTab1 As VBLibrary.VB6SSTab
    Public WithEvents SSTab1_TabPage0 As System.Windows.Forms.TabPage
    Public WithEvents frEdicaoGrupo As VBLibrary.VB6Frame
    Public WithEvents txDenomGrupo As VBLibrary.VB6TextBox
    Public WithEvents txCodGrupo As VBLibrary.VB6TextBox
    Public WithEvents Label2 As VBLibrary.VB6Label
    Public WithEvents Label1 As VBLibrary.VB6Label
    Public WithEvents grGrupo As VBLibrary.VB6MSFlexGrid
    Public WithEvents SSTab1_TabPage1 As System.Windows.Forms.TabPage
    Public WithEvents TVFator As VBLibrary.VB6TreeView
    Public WithEvents cmdSelecao As VBLibrary.VB6CommandButton
    Public WithEvents cbFator As VBLibrary.VB6ComboBox
    Public WithEvents lblUsaGraus As VBLibrary.VB6Label
End Class
