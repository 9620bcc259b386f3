<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fNavegadorTile
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(fNavegadorTile))
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tssLblDNS = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel2 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tssLblUsuario = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel5 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel4 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusVisualizando = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripDropDownButton1 = New System.Windows.Forms.ToolStripDropDownButton()
        Me.MódulosDoSistemaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MódulosOpcionaisToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TodosOsMódulosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SCModulos = New System.Windows.Forms.SplitContainer()
        Me.tlpModulosSistema = New System.Windows.Forms.TableLayoutPanel()
        Me.btRot = New System.Windows.Forms.Button()
        Me.btRemun = New System.Windows.Forms.Button()
        Me.btRegPes = New System.Windows.Forms.Button()
        Me.btProc = New System.Windows.Forms.Button()
        Me.btSisMgr = New System.Windows.Forms.Button()
        Me.btRegra = New System.Windows.Forms.Button()
        Me.btGRL = New System.Windows.Forms.Button()
        Me.btContab = New System.Windows.Forms.Button()
        Me.btCSB = New System.Windows.Forms.Button()
        Me.btCadGer = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.tlpModulosOpcionais = New System.Windows.Forms.TableLayoutPanel()
        Me.btOpcional10 = New System.Windows.Forms.Button()
        Me.btOpcional09 = New System.Windows.Forms.Button()
        Me.btOpcional08 = New System.Windows.Forms.Button()
        Me.btOpcional07 = New System.Windows.Forms.Button()
        Me.btOpcional06 = New System.Windows.Forms.Button()
        Me.btOpcional05 = New System.Windows.Forms.Button()
        Me.btOpcional04 = New System.Windows.Forms.Button()
        Me.btOpcional03 = New System.Windows.Forms.Button()
        Me.btOpcional02 = New System.Windows.Forms.Button()
        Me.btOpcional01 = New System.Windows.Forms.Button()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblUsuarioAcesso = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnFechaAtualizacoes = New System.Windows.Forms.Button()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.NotifyIcon1 = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.ContextMenuStrip2 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.MinimizarParaABandejaDoSistemaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.pbHeader3 = New System.Windows.Forms.PictureBox()
        Me.pbHeader2 = New System.Windows.Forms.PictureBox()
        Me.pbHeader1 = New System.Windows.Forms.PictureBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.NotifyIconAtu = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.lnkBaixarAtualizacoes = New System.Windows.Forms.LinkLabel()
        Me.lblAtu = New System.Windows.Forms.Label()
        Me.pnlAtualizacoes = New System.Windows.Forms.Panel()
        Me.StatusStrip1.SuspendLayout()
        CType(Me.SCModulos, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SCModulos.Panel1.SuspendLayout()
        Me.SCModulos.Panel2.SuspendLayout()
        Me.SCModulos.SuspendLayout()
        Me.tlpModulosSistema.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.tlpModulosOpcionais.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.ContextMenuStrip2.SuspendLayout()
        CType(Me.pbHeader3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbHeader2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbHeader1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlAtualizacoes.SuspendLayout()
        Me.SuspendLayout()
        '
        'StatusStrip1
        '
        Me.StatusStrip1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.StatusStrip1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1, Me.tssLblDNS, Me.ToolStripStatusLabel2, Me.tssLblUsuario, Me.ToolStripStatusLabel5, Me.ToolStripStatusLabel4, Me.ToolStripStatusVisualizando, Me.ToolStripDropDownButton1})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 487)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.StatusStrip1.Size = New System.Drawing.Size(1021, 24)
        Me.StatusStrip1.Stretch = False
        Me.StatusStrip1.TabIndex = 7
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.AutoSize = False
        Me.ToolStripStatusLabel1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(88, 19)
        Me.ToolStripStatusLabel1.Text = "Conectado em:"
        '
        'tssLblDNS
        '
        Me.tssLblDNS.AutoSize = False
        Me.tssLblDNS.Name = "tssLblDNS"
        Me.tssLblDNS.Size = New System.Drawing.Size(200, 19)
        Me.tssLblDNS.Text = "-"
        Me.tssLblDNS.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ToolStripStatusLabel2
        '
        Me.ToolStripStatusLabel2.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Left
        Me.ToolStripStatusLabel2.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ToolStripStatusLabel2.Name = "ToolStripStatusLabel2"
        Me.ToolStripStatusLabel2.Size = New System.Drawing.Size(102, 19)
        Me.ToolStripStatusLabel2.Text = "Usuário Logado: "
        '
        'tssLblUsuario
        '
        Me.tssLblUsuario.AutoSize = False
        Me.tssLblUsuario.Name = "tssLblUsuario"
        Me.tssLblUsuario.Size = New System.Drawing.Size(250, 19)
        Me.tssLblUsuario.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ToolStripStatusLabel5
        '
        Me.ToolStripStatusLabel5.Name = "ToolStripStatusLabel5"
        Me.ToolStripStatusLabel5.Size = New System.Drawing.Size(168, 19)
        Me.ToolStripStatusLabel5.Spring = True
        '
        'ToolStripStatusLabel4
        '
        Me.ToolStripStatusLabel4.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Left
        Me.ToolStripStatusLabel4.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
        Me.ToolStripStatusLabel4.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ToolStripStatusLabel4.Name = "ToolStripStatusLabel4"
        Me.ToolStripStatusLabel4.Size = New System.Drawing.Size(82, 19)
        Me.ToolStripStatusLabel4.Text = "Visualizando:"
        '
        'ToolStripStatusVisualizando
        '
        Me.ToolStripStatusVisualizando.Name = "ToolStripStatusVisualizando"
        Me.ToolStripStatusVisualizando.Size = New System.Drawing.Size(103, 19)
        Me.ToolStripStatusVisualizando.Text = "Todos os Módulos"
        '
        'ToolStripDropDownButton1
        '
        Me.ToolStripDropDownButton1.AutoSize = False
        Me.ToolStripDropDownButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripDropDownButton1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MódulosDoSistemaToolStripMenuItem, Me.MódulosOpcionaisToolStripMenuItem, Me.TodosOsMódulosToolStripMenuItem})
        Me.ToolStripDropDownButton1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolStripDropDownButton1.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripDropDownButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripDropDownButton1.Name = "ToolStripDropDownButton1"
        Me.ToolStripDropDownButton1.Padding = New System.Windows.Forms.Padding(0, 0, 1, 0)
        Me.ToolStripDropDownButton1.Size = New System.Drawing.Size(13, 22)
        Me.ToolStripDropDownButton1.Text = "ToolStripDropDownButton1"
        Me.ToolStripDropDownButton1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolStripDropDownButton1.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        '
        'MódulosDoSistemaToolStripMenuItem
        '
        Me.MódulosDoSistemaToolStripMenuItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.MódulosDoSistemaToolStripMenuItem.Name = "MódulosDoSistemaToolStripMenuItem"
        Me.MódulosDoSistemaToolStripMenuItem.Size = New System.Drawing.Size(170, 22)
        Me.MódulosDoSistemaToolStripMenuItem.Text = "Essential"
        Me.MódulosDoSistemaToolStripMenuItem.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'MódulosOpcionaisToolStripMenuItem
        '
        Me.MódulosOpcionaisToolStripMenuItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.MódulosOpcionaisToolStripMenuItem.Name = "MódulosOpcionaisToolStripMenuItem"
        Me.MódulosOpcionaisToolStripMenuItem.Size = New System.Drawing.Size(170, 22)
        Me.MódulosOpcionaisToolStripMenuItem.Text = "Facility"
        '
        'TodosOsMódulosToolStripMenuItem
        '
        Me.TodosOsMódulosToolStripMenuItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.TodosOsMódulosToolStripMenuItem.Name = "TodosOsMódulosToolStripMenuItem"
        Me.TodosOsMódulosToolStripMenuItem.Size = New System.Drawing.Size(170, 22)
        Me.TodosOsMódulosToolStripMenuItem.Text = "Todos os Módulos"
        '
        'SCModulos
        '
        Me.SCModulos.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SCModulos.IsSplitterFixed = True
        Me.SCModulos.Location = New System.Drawing.Point(0, 88)
        Me.SCModulos.Name = "SCModulos"
        '
        'SCModulos.Panel1
        '
        Me.SCModulos.Panel1.Controls.Add(Me.tlpModulosSistema)
        Me.SCModulos.Panel1.Controls.Add(Me.Panel1)
        '
        'SCModulos.Panel2
        '
        Me.SCModulos.Panel2.Controls.Add(Me.tlpModulosOpcionais)
        Me.SCModulos.Panel2.Controls.Add(Me.Panel2)
        Me.SCModulos.Size = New System.Drawing.Size(1021, 399)
        Me.SCModulos.SplitterDistance = 489
        Me.SCModulos.TabIndex = 8
        '
        'tlpModulosSistema
        '
        Me.tlpModulosSistema.ColumnCount = 4
        Me.tlpModulosSistema.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tlpModulosSistema.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tlpModulosSistema.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tlpModulosSistema.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tlpModulosSistema.Controls.Add(Me.btRot, 1, 2)
        Me.tlpModulosSistema.Controls.Add(Me.btRemun, 0, 2)
        Me.tlpModulosSistema.Controls.Add(Me.btRegPes, 3, 1)
        Me.tlpModulosSistema.Controls.Add(Me.btProc, 2, 1)
        Me.tlpModulosSistema.Controls.Add(Me.btSisMgr, 1, 1)
        Me.tlpModulosSistema.Controls.Add(Me.btRegra, 0, 1)
        Me.tlpModulosSistema.Controls.Add(Me.btGRL, 3, 0)
        Me.tlpModulosSistema.Controls.Add(Me.btContab, 2, 0)
        Me.tlpModulosSistema.Controls.Add(Me.btCSB, 1, 0)
        Me.tlpModulosSistema.Controls.Add(Me.btCadGer, 0, 0)
        Me.tlpModulosSistema.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpModulosSistema.Location = New System.Drawing.Point(0, 37)
        Me.tlpModulosSistema.Name = "tlpModulosSistema"
        Me.tlpModulosSistema.RowCount = 3
        Me.tlpModulosSistema.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.tlpModulosSistema.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.tlpModulosSistema.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.tlpModulosSistema.Size = New System.Drawing.Size(489, 362)
        Me.tlpModulosSistema.TabIndex = 4
        '
        'btRot
        '
        Me.btRot.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btRot.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btRot.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btRot.FlatAppearance.BorderSize = 0
        Me.btRot.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btRot.Image = My.Resources.Resources.CRROT
        Me.btRot.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btRot.Location = New System.Drawing.Point(125, 243)
        Me.btRot.Name = "btRot"
        Me.btRot.Size = New System.Drawing.Size(116, 116)
        Me.btRot.TabIndex = 10
        Me.btRot.TabStop = False
        Me.btRot.Text = "Rotinas Anuais e Especiais"
        Me.btRot.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btRot.UseVisualStyleBackColor = True
        '
        'btRemun
        '
        Me.btRemun.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btRemun.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btRemun.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btRemun.FlatAppearance.BorderSize = 0
        Me.btRemun.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btRemun.Image = My.Resources.Resources.CRREM
        Me.btRemun.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btRemun.Location = New System.Drawing.Point(3, 243)
        Me.btRemun.Name = "btRemun"
        Me.btRemun.Size = New System.Drawing.Size(116, 116)
        Me.btRemun.TabIndex = 9
        Me.btRemun.TabStop = False
        Me.btRemun.Text = "Remuneração"
        Me.btRemun.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btRemun.UseVisualStyleBackColor = True
        '
        'btRegPes
        '
        Me.btRegPes.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btRegPes.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btRegPes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btRegPes.FlatAppearance.BorderSize = 0
        Me.btRegPes.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btRegPes.Image = My.Resources.Resources.CRPES
        Me.btRegPes.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btRegPes.Location = New System.Drawing.Point(369, 123)
        Me.btRegPes.Name = "btRegPes"
        Me.btRegPes.Size = New System.Drawing.Size(117, 114)
        Me.btRegPes.TabIndex = 8
        Me.btRegPes.TabStop = False
        Me.btRegPes.Text = "Registro de Pessoal"
        Me.btRegPes.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btRegPes.UseVisualStyleBackColor = True
        '
        'btProc
        '
        Me.btProc.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btProc.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btProc.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btProc.FlatAppearance.BorderSize = 0
        Me.btProc.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btProc.Image = My.Resources.Resources.CRPSF
        Me.btProc.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btProc.Location = New System.Drawing.Point(247, 123)
        Me.btProc.Name = "btProc"
        Me.btProc.Size = New System.Drawing.Size(116, 114)
        Me.btProc.TabIndex = 7
        Me.btProc.TabStop = False
        Me.btProc.Text = "Processos Legais"
        Me.btProc.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btProc.UseVisualStyleBackColor = True
        '
        'btSisMgr
        '
        Me.btSisMgr.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btSisMgr.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btSisMgr.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btSisMgr.FlatAppearance.BorderSize = 0
        Me.btSisMgr.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btSisMgr.Image = My.Resources.Resources.CRMGR
        Me.btSisMgr.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btSisMgr.Location = New System.Drawing.Point(125, 123)
        Me.btSisMgr.Name = "btSisMgr"
        Me.btSisMgr.Size = New System.Drawing.Size(116, 114)
        Me.btSisMgr.TabIndex = 6
        Me.btSisMgr.TabStop = False
        Me.btSisMgr.Text = "Gerenciador do Sistema"
        Me.btSisMgr.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btSisMgr.UseVisualStyleBackColor = True
        '
        'btRegra
        '
        Me.btRegra.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btRegra.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btRegra.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btRegra.FlatAppearance.BorderSize = 0
        Me.btRegra.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btRegra.Image = My.Resources.Resources.CRLDR
        Me.btRegra.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btRegra.Location = New System.Drawing.Point(3, 123)
        Me.btRegra.Name = "btRegra"
        Me.btRegra.Size = New System.Drawing.Size(116, 114)
        Me.btRegra.TabIndex = 5
        Me.btRegra.TabStop = False
        Me.btRegra.Text = "Gerenciador de Regras"
        Me.btRegra.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btRegra.UseVisualStyleBackColor = True
        '
        'btGRL
        '
        Me.btGRL.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btGRL.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btGRL.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btGRL.FlatAppearance.BorderSize = 0
        Me.btGRL.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btGRL.Image = My.Resources.Resources.CRGRL
        Me.btGRL.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btGRL.Location = New System.Drawing.Point(369, 3)
        Me.btGRL.Name = "btGRL"
        Me.btGRL.Size = New System.Drawing.Size(117, 114)
        Me.btGRL.TabIndex = 4
        Me.btGRL.TabStop = False
        Me.btGRL.Text = "Gerador de Relatórios"
        Me.btGRL.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btGRL.UseVisualStyleBackColor = True
        '
        'btContab
        '
        Me.btContab.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btContab.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btContab.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btContab.FlatAppearance.BorderSize = 0
        Me.btContab.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btContab.Image = My.Resources.Resources.CRCTB
        Me.btContab.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btContab.Location = New System.Drawing.Point(247, 3)
        Me.btContab.Name = "btContab"
        Me.btContab.Size = New System.Drawing.Size(116, 114)
        Me.btContab.TabIndex = 3
        Me.btContab.TabStop = False
        Me.btContab.Text = "Contabilização e Rateio"
        Me.btContab.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btContab.UseVisualStyleBackColor = True
        '
        'btCSB
        '
        Me.btCSB.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btCSB.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btCSB.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btCSB.FlatAppearance.BorderSize = 0
        Me.btCSB.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btCSB.Image = My.Resources.Resources.CRCSB
        Me.btCSB.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btCSB.Location = New System.Drawing.Point(125, 3)
        Me.btCSB.Name = "btCSB"
        Me.btCSB.Size = New System.Drawing.Size(116, 114)
        Me.btCSB.TabIndex = 2
        Me.btCSB.TabStop = False
        Me.btCSB.Text = "Cargos, Salários e Benefícios Básicos"
        Me.btCSB.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btCSB.UseVisualStyleBackColor = True
        '
        'btCadGer
        '
        Me.btCadGer.AccessibleDescription = ""
        Me.btCadGer.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btCadGer.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btCadGer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btCadGer.FlatAppearance.BorderSize = 0
        Me.btCadGer.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btCadGer.Image = My.Resources.Resources.CRCAD
        Me.btCadGer.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btCadGer.Location = New System.Drawing.Point(3, 3)
        Me.btCadGer.Name = "btCadGer"
        Me.btCadGer.Size = New System.Drawing.Size(116, 114)
        Me.btCadGer.TabIndex = 1
        Me.btCadGer.TabStop = False
        Me.btCadGer.Text = "Cadastros Gerais"
        Me.btCadGer.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btCadGer.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.PaleGoldenrod
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(489, 37)
        Me.Panel1.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.FromArgb(CType(CType(162, Byte), Integer), CType(CType(201, Byte), Integer), CType(CType(22, Byte), Integer))
        Me.Label3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.White
        Me.Label3.Location = New System.Drawing.Point(0, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(489, 37)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Essential"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'tlpModulosOpcionais
        '
        Me.tlpModulosOpcionais.ColumnCount = 4
        Me.tlpModulosOpcionais.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tlpModulosOpcionais.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tlpModulosOpcionais.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tlpModulosOpcionais.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tlpModulosOpcionais.Controls.Add(Me.btOpcional10, 1, 2)
        Me.tlpModulosOpcionais.Controls.Add(Me.btOpcional09, 0, 2)
        Me.tlpModulosOpcionais.Controls.Add(Me.btOpcional08, 3, 1)
        Me.tlpModulosOpcionais.Controls.Add(Me.btOpcional07, 2, 1)
        Me.tlpModulosOpcionais.Controls.Add(Me.btOpcional06, 1, 1)
        Me.tlpModulosOpcionais.Controls.Add(Me.btOpcional05, 0, 1)
        Me.tlpModulosOpcionais.Controls.Add(Me.btOpcional04, 3, 0)
        Me.tlpModulosOpcionais.Controls.Add(Me.btOpcional03, 2, 0)
        Me.tlpModulosOpcionais.Controls.Add(Me.btOpcional02, 1, 0)
        Me.tlpModulosOpcionais.Controls.Add(Me.btOpcional01, 0, 0)
        Me.tlpModulosOpcionais.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpModulosOpcionais.GrowStyle = System.Windows.Forms.TableLayoutPanelGrowStyle.FixedSize
        Me.tlpModulosOpcionais.Location = New System.Drawing.Point(0, 37)
        Me.tlpModulosOpcionais.Name = "tlpModulosOpcionais"
        Me.tlpModulosOpcionais.RowCount = 3
        Me.tlpModulosOpcionais.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.tlpModulosOpcionais.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.tlpModulosOpcionais.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.tlpModulosOpcionais.Size = New System.Drawing.Size(528, 362)
        Me.tlpModulosOpcionais.TabIndex = 5
        '
        'btOpcional10
        '
        Me.btOpcional10.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btOpcional10.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btOpcional10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btOpcional10.FlatAppearance.BorderSize = 0
        Me.btOpcional10.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btOpcional10.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btOpcional10.Location = New System.Drawing.Point(135, 243)
        Me.btOpcional10.Name = "btOpcional10"
        Me.btOpcional10.Size = New System.Drawing.Size(126, 116)
        Me.btOpcional10.TabIndex = 20
        Me.btOpcional10.TabStop = False
        Me.btOpcional10.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btOpcional10.UseVisualStyleBackColor = True
        Me.btOpcional10.Visible = False
        '
        'btOpcional09
        '
        Me.btOpcional09.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btOpcional09.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btOpcional09.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btOpcional09.FlatAppearance.BorderSize = 0
        Me.btOpcional09.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btOpcional09.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btOpcional09.Location = New System.Drawing.Point(3, 243)
        Me.btOpcional09.Name = "btOpcional09"
        Me.btOpcional09.Size = New System.Drawing.Size(126, 116)
        Me.btOpcional09.TabIndex = 19
        Me.btOpcional09.TabStop = False
        Me.btOpcional09.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btOpcional09.UseVisualStyleBackColor = True
        Me.btOpcional09.Visible = False
        '
        'btOpcional08
        '
        Me.btOpcional08.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btOpcional08.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btOpcional08.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btOpcional08.FlatAppearance.BorderSize = 0
        Me.btOpcional08.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btOpcional08.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btOpcional08.Location = New System.Drawing.Point(399, 123)
        Me.btOpcional08.Name = "btOpcional08"
        Me.btOpcional08.Size = New System.Drawing.Size(126, 114)
        Me.btOpcional08.TabIndex = 18
        Me.btOpcional08.TabStop = False
        Me.btOpcional08.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btOpcional08.UseVisualStyleBackColor = True
        Me.btOpcional08.Visible = False
        '
        'btOpcional07
        '
        Me.btOpcional07.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btOpcional07.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btOpcional07.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btOpcional07.FlatAppearance.BorderSize = 0
        Me.btOpcional07.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btOpcional07.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btOpcional07.Location = New System.Drawing.Point(267, 123)
        Me.btOpcional07.Name = "btOpcional07"
        Me.btOpcional07.Size = New System.Drawing.Size(126, 114)
        Me.btOpcional07.TabIndex = 17
        Me.btOpcional07.TabStop = False
        Me.btOpcional07.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btOpcional07.UseVisualStyleBackColor = True
        Me.btOpcional07.Visible = False
        '
        'btOpcional06
        '
        Me.btOpcional06.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btOpcional06.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btOpcional06.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btOpcional06.FlatAppearance.BorderSize = 0
        Me.btOpcional06.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btOpcional06.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btOpcional06.Location = New System.Drawing.Point(135, 123)
        Me.btOpcional06.Name = "btOpcional06"
        Me.btOpcional06.Size = New System.Drawing.Size(126, 114)
        Me.btOpcional06.TabIndex = 16
        Me.btOpcional06.TabStop = False
        Me.btOpcional06.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btOpcional06.UseVisualStyleBackColor = True
        Me.btOpcional06.Visible = False
        '
        'btOpcional05
        '
        Me.btOpcional05.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btOpcional05.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btOpcional05.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btOpcional05.FlatAppearance.BorderSize = 0
        Me.btOpcional05.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btOpcional05.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btOpcional05.Location = New System.Drawing.Point(3, 123)
        Me.btOpcional05.Name = "btOpcional05"
        Me.btOpcional05.Size = New System.Drawing.Size(126, 114)
        Me.btOpcional05.TabIndex = 15
        Me.btOpcional05.TabStop = False
        Me.btOpcional05.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btOpcional05.UseVisualStyleBackColor = True
        Me.btOpcional05.Visible = False
        '
        'btOpcional04
        '
        Me.btOpcional04.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btOpcional04.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btOpcional04.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btOpcional04.FlatAppearance.BorderSize = 0
        Me.btOpcional04.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btOpcional04.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btOpcional04.Location = New System.Drawing.Point(399, 3)
        Me.btOpcional04.Name = "btOpcional04"
        Me.btOpcional04.Size = New System.Drawing.Size(126, 114)
        Me.btOpcional04.TabIndex = 14
        Me.btOpcional04.TabStop = False
        Me.btOpcional04.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btOpcional04.UseVisualStyleBackColor = True
        Me.btOpcional04.Visible = False
        '
        'btOpcional03
        '
        Me.btOpcional03.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btOpcional03.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btOpcional03.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btOpcional03.FlatAppearance.BorderSize = 0
        Me.btOpcional03.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btOpcional03.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btOpcional03.Location = New System.Drawing.Point(267, 3)
        Me.btOpcional03.Name = "btOpcional03"
        Me.btOpcional03.Size = New System.Drawing.Size(126, 114)
        Me.btOpcional03.TabIndex = 13
        Me.btOpcional03.TabStop = False
        Me.btOpcional03.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btOpcional03.UseVisualStyleBackColor = True
        Me.btOpcional03.Visible = False
        '
        'btOpcional02
        '
        Me.btOpcional02.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btOpcional02.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btOpcional02.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btOpcional02.FlatAppearance.BorderSize = 0
        Me.btOpcional02.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btOpcional02.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btOpcional02.Location = New System.Drawing.Point(135, 3)
        Me.btOpcional02.Name = "btOpcional02"
        Me.btOpcional02.Size = New System.Drawing.Size(126, 114)
        Me.btOpcional02.TabIndex = 12
        Me.btOpcional02.TabStop = False
        Me.btOpcional02.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btOpcional02.UseVisualStyleBackColor = True
        Me.btOpcional02.Visible = False
        '
        'btOpcional01
        '
        Me.btOpcional01.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btOpcional01.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btOpcional01.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btOpcional01.FlatAppearance.BorderSize = 0
        Me.btOpcional01.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btOpcional01.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btOpcional01.Location = New System.Drawing.Point(3, 3)
        Me.btOpcional01.Name = "btOpcional01"
        Me.btOpcional01.Size = New System.Drawing.Size(126, 114)
        Me.btOpcional01.TabIndex = 11
        Me.btOpcional01.TabStop = False
        Me.btOpcional01.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btOpcional01.UseVisualStyleBackColor = True
        Me.btOpcional01.Visible = False
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.PaleGoldenrod
        Me.Panel2.Controls.Add(Me.Label4)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(528, 37)
        Me.Panel2.TabIndex = 4
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.FromArgb(CType(CType(162, Byte), Integer), CType(CType(201, Byte), Integer), CType(CType(22, Byte), Integer))
        Me.Label4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.White
        Me.Label4.Location = New System.Drawing.Point(0, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(528, 37)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "Facility"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblUsuarioAcesso
        '
        Me.lblUsuarioAcesso.AutoSize = True
        Me.lblUsuarioAcesso.BackColor = System.Drawing.Color.White
        Me.lblUsuarioAcesso.Location = New System.Drawing.Point(6, 69)
        Me.lblUsuarioAcesso.Name = "lblUsuarioAcesso"
        Me.lblUsuarioAcesso.Size = New System.Drawing.Size(63, 13)
        Me.lblUsuarioAcesso.TabIndex = 9
        Me.lblUsuarioAcesso.Text = "Bem-vindo, "
        '
        'btnFechaAtualizacoes
        '
        Me.btnFechaAtualizacoes.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnFechaAtualizacoes.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnFechaAtualizacoes.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnFechaAtualizacoes.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnFechaAtualizacoes.FlatAppearance.BorderSize = 0
        Me.btnFechaAtualizacoes.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnFechaAtualizacoes.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnFechaAtualizacoes.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnFechaAtualizacoes.Font = New System.Drawing.Font("Gill Sans MT", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFechaAtualizacoes.ForeColor = System.Drawing.Color.Gray
        Me.btnFechaAtualizacoes.Location = New System.Drawing.Point(953, -4)
        Me.btnFechaAtualizacoes.Margin = New System.Windows.Forms.Padding(0)
        Me.btnFechaAtualizacoes.Name = "btnFechaAtualizacoes"
        Me.btnFechaAtualizacoes.Size = New System.Drawing.Size(63, 30)
        Me.btnFechaAtualizacoes.TabIndex = 13
        Me.btnFechaAtualizacoes.TabStop = False
        Me.btnFechaAtualizacoes.Text = "×"
        Me.btnFechaAtualizacoes.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.btnFechaAtualizacoes, "Ocultar esta notificação.")
        Me.btnFechaAtualizacoes.UseVisualStyleBackColor = False
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(61, 4)
        '
        'NotifyIcon1
        '
        Me.NotifyIcon1.BalloonTipIcon = System.Windows.Forms.ToolTipIcon.Info
        Me.NotifyIcon1.ContextMenuStrip = Me.ContextMenuStrip1
        Me.NotifyIcon1.Icon = CType(resources.GetObject("NotifyIcon1.Icon"), System.Drawing.Icon)
        Me.NotifyIcon1.Text = "Humanus"
        '
        'ContextMenuStrip2
        '
        Me.ContextMenuStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MinimizarParaABandejaDoSistemaToolStripMenuItem})
        Me.ContextMenuStrip2.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip2.Size = New System.Drawing.Size(268, 26)
        '
        'MinimizarParaABandejaDoSistemaToolStripMenuItem
        '
        Me.MinimizarParaABandejaDoSistemaToolStripMenuItem.Name = "MinimizarParaABandejaDoSistemaToolStripMenuItem"
        Me.MinimizarParaABandejaDoSistemaToolStripMenuItem.Size = New System.Drawing.Size(267, 22)
        Me.MinimizarParaABandejaDoSistemaToolStripMenuItem.Text = "&Minimizar para a bandeja do sistema"
        '
        'pbHeader3
        '
        Me.pbHeader3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pbHeader3.BackColor = System.Drawing.Color.White
        Me.pbHeader3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.pbHeader3.Image = My.Resources.Resources.HeaderNav_p03
        Me.pbHeader3.Location = New System.Drawing.Point(683, 0)
        Me.pbHeader3.Name = "pbHeader3"
        Me.pbHeader3.Size = New System.Drawing.Size(338, 88)
        Me.pbHeader3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbHeader3.TabIndex = 12
        Me.pbHeader3.TabStop = False
        '
        'pbHeader2
        '
        Me.pbHeader2.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.pbHeader2.BackColor = System.Drawing.Color.White
        Me.pbHeader2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.pbHeader2.Image = My.Resources.Resources.HeaderNav_p02
        Me.pbHeader2.Location = New System.Drawing.Point(370, 0)
        Me.pbHeader2.Name = "pbHeader2"
        Me.pbHeader2.Size = New System.Drawing.Size(281, 88)
        Me.pbHeader2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbHeader2.TabIndex = 11
        Me.pbHeader2.TabStop = False
        '
        'pbHeader1
        '
        Me.pbHeader1.BackColor = System.Drawing.Color.White
        Me.pbHeader1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.pbHeader1.Image = My.Resources.Resources.HeaderNav_p01
        Me.pbHeader1.Location = New System.Drawing.Point(0, 0)
        Me.pbHeader1.Name = "pbHeader1"
        Me.pbHeader1.Size = New System.Drawing.Size(369, 88)
        Me.pbHeader1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbHeader1.TabIndex = 10
        Me.pbHeader1.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.White
        Me.PictureBox1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Top
        Me.PictureBox1.Image = My.Resources.Resources.HeaderNav_p04
        Me.PictureBox1.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(1021, 88)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 4
        Me.PictureBox1.TabStop = False
        '
        'NotifyIconAtu
        '
        Me.NotifyIconAtu.BalloonTipIcon = System.Windows.Forms.ToolTipIcon.Info
        '
        'PictureBox2
        '
        Me.PictureBox2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PictureBox2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(8, 6)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(17, 22)
        Me.PictureBox2.TabIndex = 15
        Me.PictureBox2.TabStop = False
        '
        'lnkBaixarAtualizacoes
        '
        Me.lnkBaixarAtualizacoes.AutoSize = True
        Me.lnkBaixarAtualizacoes.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lnkBaixarAtualizacoes.Location = New System.Drawing.Point(199, 8)
        Me.lnkBaixarAtualizacoes.Name = "lnkBaixarAtualizacoes"
        Me.lnkBaixarAtualizacoes.Size = New System.Drawing.Size(117, 13)
        Me.lnkBaixarAtualizacoes.TabIndex = 16
        Me.lnkBaixarAtualizacoes.TabStop = True
        Me.lnkBaixarAtualizacoes.Text = "Clique aqui para baixar."
        '
        'lblAtu
        '
        Me.lblAtu.AutoSize = True
        Me.lblAtu.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblAtu.Location = New System.Drawing.Point(29, 8)
        Me.lblAtu.Name = "lblAtu"
        Me.lblAtu.Size = New System.Drawing.Size(161, 13)
        Me.lblAtu.TabIndex = 14
        Me.lblAtu.Text = "Existem atualizações do sistema."
        '
        'pnlAtualizacoes
        '
        Me.pnlAtualizacoes.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlAtualizacoes.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.pnlAtualizacoes.Controls.Add(Me.btnFechaAtualizacoes)
        Me.pnlAtualizacoes.Controls.Add(Me.lnkBaixarAtualizacoes)
        Me.pnlAtualizacoes.Controls.Add(Me.lblAtu)
        Me.pnlAtualizacoes.Controls.Add(Me.PictureBox2)
        Me.pnlAtualizacoes.Location = New System.Drawing.Point(0, 0)
        Me.pnlAtualizacoes.Name = "pnlAtualizacoes"
        Me.pnlAtualizacoes.Size = New System.Drawing.Size(1021, 31)
        Me.pnlAtualizacoes.TabIndex = 1
        Me.pnlAtualizacoes.Visible = False
        '
        'fNavegadorTile
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1021, 511)
        Me.ContextMenuStrip = Me.ContextMenuStrip2
        Me.Controls.Add(Me.pnlAtualizacoes)
        Me.Controls.Add(Me.pbHeader3)
        Me.Controls.Add(Me.pbHeader2)
        Me.Controls.Add(Me.pbHeader1)
        Me.Controls.Add(Me.lblUsuarioAcesso)
        Me.Controls.Add(Me.SCModulos)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.PictureBox1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MinimumSize = New System.Drawing.Size(1037, 550)
        Me.Name = "fNavegadorTile"
        Me.Text = "Navegador Humanus v.8.0"
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.SCModulos.Panel1.ResumeLayout(False)
        Me.SCModulos.Panel2.ResumeLayout(False)
        CType(Me.SCModulos, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SCModulos.ResumeLayout(False)
        Me.tlpModulosSistema.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.tlpModulosOpcionais.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.ContextMenuStrip2.ResumeLayout(False)
        CType(Me.pbHeader3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbHeader2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbHeader1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlAtualizacoes.ResumeLayout(False)
        Me.pnlAtualizacoes.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tssLblDNS As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tssLblUsuario As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel4 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusVisualizando As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripDropDownButton1 As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents MódulosDoSistemaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MódulosOpcionaisToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TodosOsMódulosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripStatusLabel5 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents SCModulos As System.Windows.Forms.SplitContainer
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents tlpModulosSistema As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents tlpModulosOpcionais As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btCadGer As System.Windows.Forms.Button
    Friend WithEvents btRot As System.Windows.Forms.Button
    Friend WithEvents btRemun As System.Windows.Forms.Button
    Friend WithEvents btRegPes As System.Windows.Forms.Button
    Friend WithEvents btProc As System.Windows.Forms.Button
    Friend WithEvents btSisMgr As System.Windows.Forms.Button
    Friend WithEvents btRegra As System.Windows.Forms.Button
    Friend WithEvents btGRL As System.Windows.Forms.Button
    Friend WithEvents btContab As System.Windows.Forms.Button
    Friend WithEvents btCSB As System.Windows.Forms.Button
    Friend WithEvents btOpcional10 As System.Windows.Forms.Button
    Friend WithEvents btOpcional09 As System.Windows.Forms.Button
    Friend WithEvents btOpcional08 As System.Windows.Forms.Button
    Friend WithEvents btOpcional07 As System.Windows.Forms.Button
    Friend WithEvents btOpcional06 As System.Windows.Forms.Button
    Friend WithEvents btOpcional05 As System.Windows.Forms.Button
    Friend WithEvents btOpcional04 As System.Windows.Forms.Button
    Friend WithEvents btOpcional03 As System.Windows.Forms.Button
    Friend WithEvents btOpcional02 As System.Windows.Forms.Button
    Friend WithEvents btOpcional01 As System.Windows.Forms.Button
    Friend WithEvents lblUsuarioAcesso As System.Windows.Forms.Label
    Friend WithEvents ToolStripStatusLabel2 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents NotifyIcon1 As System.Windows.Forms.NotifyIcon
    Friend WithEvents pbHeader1 As System.Windows.Forms.PictureBox
    Friend WithEvents pbHeader2 As System.Windows.Forms.PictureBox
    Friend WithEvents pbHeader3 As System.Windows.Forms.PictureBox
    Friend WithEvents ContextMenuStrip2 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents MinimizarParaABandejaDoSistemaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NotifyIconAtu As System.Windows.Forms.NotifyIcon
    Friend WithEvents btnFechaAtualizacoes As System.Windows.Forms.Button
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents lnkBaixarAtualizacoes As System.Windows.Forms.LinkLabel
    Friend WithEvents lblAtu As System.Windows.Forms.Label
    Friend WithEvents pnlAtualizacoes As System.Windows.Forms.Panel

End Class
