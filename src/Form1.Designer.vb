<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton3 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton4 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton12 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripTextBox1 = New System.Windows.Forms.ToolStripTextBox()
        Me.ToolStripButton5 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton6 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton8 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton7 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton9 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton10 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton11 = New System.Windows.Forms.ToolStripButton()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.ArquivoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NovoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AbrirToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FecharToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SalvarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SalvarComoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SairToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EditarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DesfazerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RefazerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CopiarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ColarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RecortarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ProjetoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SalvarECompilarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CompilarEExecutarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExecutarEmuladorToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FerramentasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FerramentaConfiguraçãoDoVDPToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BMPEncoderToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CSV2BINToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpçõesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AjudaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SobreToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DocumentaçãoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SerialToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RichTextBox1 = New System.Windows.Forms.RichTextBox()
        Me.Scintilla1 = New ScintillaNET.Scintilla()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.StatusStrip1.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'StatusStrip1
        '
        Me.StatusStrip1.BackColor = System.Drawing.Color.Black
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 639)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(1008, 22)
        Me.StatusStrip1.TabIndex = 0
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.ForeColor = System.Drawing.SystemColors.ButtonHighlight
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(114, 17)
        Me.ToolStripStatusLabel1.Text = "NEXTBasic Compiler"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.BackColor = System.Drawing.Color.Black
        Me.ToolStrip1.GripMargin = New System.Windows.Forms.Padding(0)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton1, Me.ToolStripButton2, Me.ToolStripButton3, Me.ToolStripSeparator1, Me.ToolStripButton4, Me.ToolStripButton12, Me.ToolStripTextBox1, Me.ToolStripButton5, Me.ToolStripButton6, Me.ToolStripSeparator2, Me.ToolStripSeparator4, Me.ToolStripButton9, Me.ToolStripButton11, Me.ToolStripButton10, Me.ToolStripSeparator5, Me.ToolStripButton8, Me.ToolStripButton7})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 24)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Padding = New System.Windows.Forms.Padding(0)
        Me.ToolStrip1.Size = New System.Drawing.Size(1008, 25)
        Me.ToolStrip1.TabIndex = 1
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton1.Image = CType(resources.GetObject("ToolStripButton1.Image"), System.Drawing.Image)
        Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton1.Margin = New System.Windows.Forms.Padding(10, 1, 5, 2)
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton1.Text = "Novo"
        '
        'ToolStripButton2
        '
        Me.ToolStripButton2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton2.Image = CType(resources.GetObject("ToolStripButton2.Image"), System.Drawing.Image)
        Me.ToolStripButton2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton2.Margin = New System.Windows.Forms.Padding(0, 1, 5, 2)
        Me.ToolStripButton2.Name = "ToolStripButton2"
        Me.ToolStripButton2.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton2.Text = "Abrir"
        '
        'ToolStripButton3
        '
        Me.ToolStripButton3.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton3.Image = CType(resources.GetObject("ToolStripButton3.Image"), System.Drawing.Image)
        Me.ToolStripButton3.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton3.Name = "ToolStripButton3"
        Me.ToolStripButton3.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton3.Text = "Salvar (Ctrl+S)"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Margin = New System.Windows.Forms.Padding(10, 0, 10, 0)
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripButton4
        '
        Me.ToolStripButton4.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripButton4.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton4.Image = CType(resources.GetObject("ToolStripButton4.Image"), System.Drawing.Image)
        Me.ToolStripButton4.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton4.Margin = New System.Windows.Forms.Padding(3, 1, 3, 2)
        Me.ToolStripButton4.Name = "ToolStripButton4"
        Me.ToolStripButton4.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton4.Text = "Localizar Próximo"
        '
        'ToolStripButton12
        '
        Me.ToolStripButton12.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripButton12.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton12.Image = CType(resources.GetObject("ToolStripButton12.Image"), System.Drawing.Image)
        Me.ToolStripButton12.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton12.Margin = New System.Windows.Forms.Padding(3, 1, 3, 2)
        Me.ToolStripButton12.Name = "ToolStripButton12"
        Me.ToolStripButton12.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton12.Text = "Localizar Anterior"
        '
        'ToolStripTextBox1
        '
        Me.ToolStripTextBox1.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripTextBox1.Name = "ToolStripTextBox1"
        Me.ToolStripTextBox1.Size = New System.Drawing.Size(200, 25)
        Me.ToolStripTextBox1.TextBox.MinimumSize = New System.Drawing.Size(200, 0)
        '
        'ToolStripButton5
        '
        Me.ToolStripButton5.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton5.Image = CType(resources.GetObject("ToolStripButton5.Image"), System.Drawing.Image)
        Me.ToolStripButton5.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton5.Name = "ToolStripButton5"
        Me.ToolStripButton5.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton5.Text = "Compilar (F6)"
        '
        'ToolStripButton6
        '
        Me.ToolStripButton6.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton6.Image = CType(resources.GetObject("ToolStripButton6.Image"), System.Drawing.Image)
        Me.ToolStripButton6.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton6.Margin = New System.Windows.Forms.Padding(5, 1, 0, 2)
        Me.ToolStripButton6.Name = "ToolStripButton6"
        Me.ToolStripButton6.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton6.Text = "Compilar e Executar (F5)"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Margin = New System.Windows.Forms.Padding(10, 0, 10, 0)
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripSeparator4.Margin = New System.Windows.Forms.Padding(10, 0, 10, 0)
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripButton8
        '
        Me.ToolStripButton8.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripButton8.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton8.Image = CType(resources.GetObject("ToolStripButton8.Image"), System.Drawing.Image)
        Me.ToolStripButton8.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton8.Name = "ToolStripButton8"
        Me.ToolStripButton8.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton8.Text = "Refazer (Ctrl+Y)"
        '
        'ToolStripButton7
        '
        Me.ToolStripButton7.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripButton7.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton7.Image = CType(resources.GetObject("ToolStripButton7.Image"), System.Drawing.Image)
        Me.ToolStripButton7.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton7.Margin = New System.Windows.Forms.Padding(0, 1, 5, 2)
        Me.ToolStripButton7.Name = "ToolStripButton7"
        Me.ToolStripButton7.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton7.Text = "Desfazer (Ctrl+Z)"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripSeparator5.Margin = New System.Windows.Forms.Padding(10, 0, 10, 0)
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripButton9
        '
        Me.ToolStripButton9.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripButton9.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton9.Image = CType(resources.GetObject("ToolStripButton9.Image"), System.Drawing.Image)
        Me.ToolStripButton9.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton9.Name = "ToolStripButton9"
        Me.ToolStripButton9.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton9.Text = "Recortar"
        '
        'ToolStripButton10
        '
        Me.ToolStripButton10.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripButton10.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton10.Image = CType(resources.GetObject("ToolStripButton10.Image"), System.Drawing.Image)
        Me.ToolStripButton10.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton10.Margin = New System.Windows.Forms.Padding(0, 1, 5, 2)
        Me.ToolStripButton10.Name = "ToolStripButton10"
        Me.ToolStripButton10.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton10.Text = "Colar"
        '
        'ToolStripButton11
        '
        Me.ToolStripButton11.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripButton11.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton11.Image = CType(resources.GetObject("ToolStripButton11.Image"), System.Drawing.Image)
        Me.ToolStripButton11.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton11.Margin = New System.Windows.Forms.Padding(0, 1, 5, 2)
        Me.ToolStripButton11.Name = "ToolStripButton11"
        Me.ToolStripButton11.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton11.Text = "Copiar"
        '
        'MenuStrip1
        '
        Me.MenuStrip1.BackColor = System.Drawing.Color.Black
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ArquivoToolStripMenuItem, Me.EditarToolStripMenuItem, Me.ProjetoToolStripMenuItem, Me.FerramentasToolStripMenuItem, Me.AjudaToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(1008, 24)
        Me.MenuStrip1.TabIndex = 2
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'ArquivoToolStripMenuItem
        '
        Me.ArquivoToolStripMenuItem.BackColor = System.Drawing.Color.Black
        Me.ArquivoToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NovoToolStripMenuItem, Me.AbrirToolStripMenuItem, Me.FecharToolStripMenuItem, Me.SalvarComoToolStripMenuItem, Me.SalvarToolStripMenuItem, Me.SairToolStripMenuItem})
        Me.ArquivoToolStripMenuItem.ForeColor = System.Drawing.Color.White
        Me.ArquivoToolStripMenuItem.Name = "ArquivoToolStripMenuItem"
        Me.ArquivoToolStripMenuItem.Size = New System.Drawing.Size(61, 20)
        Me.ArquivoToolStripMenuItem.Text = "Arquivo"
        '
        'NovoToolStripMenuItem
        '
        Me.NovoToolStripMenuItem.BackColor = System.Drawing.Color.Black
        Me.NovoToolStripMenuItem.ForeColor = System.Drawing.SystemColors.Control
        Me.NovoToolStripMenuItem.Name = "NovoToolStripMenuItem"
        Me.NovoToolStripMenuItem.Size = New System.Drawing.Size(139, 22)
        Me.NovoToolStripMenuItem.Text = "Novo"
        '
        'AbrirToolStripMenuItem
        '
        Me.AbrirToolStripMenuItem.BackColor = System.Drawing.Color.Black
        Me.AbrirToolStripMenuItem.ForeColor = System.Drawing.SystemColors.Control
        Me.AbrirToolStripMenuItem.Name = "AbrirToolStripMenuItem"
        Me.AbrirToolStripMenuItem.Size = New System.Drawing.Size(139, 22)
        Me.AbrirToolStripMenuItem.Text = "Abrir"
        '
        'FecharToolStripMenuItem
        '
        Me.FecharToolStripMenuItem.BackColor = System.Drawing.Color.Black
        Me.FecharToolStripMenuItem.ForeColor = System.Drawing.SystemColors.Control
        Me.FecharToolStripMenuItem.Name = "FecharToolStripMenuItem"
        Me.FecharToolStripMenuItem.Size = New System.Drawing.Size(181, 22)
        Me.FecharToolStripMenuItem.Text = "Fechar Projeto Atual"
        '
        'SalvarToolStripMenuItem
        '
        Me.SalvarToolStripMenuItem.BackColor = System.Drawing.Color.Black
        Me.SalvarToolStripMenuItem.ForeColor = System.Drawing.SystemColors.Control
        Me.SalvarToolStripMenuItem.Name = "SalvarToolStripMenuItem"
        Me.SalvarToolStripMenuItem.Size = New System.Drawing.Size(181, 22)
        Me.SalvarToolStripMenuItem.Text = "Salvar... (Ctrl+S)"
        '
        'SalvarComoToolStripMenuItem
        '
        Me.SalvarComoToolStripMenuItem.BackColor = System.Drawing.Color.Black
        Me.SalvarComoToolStripMenuItem.ForeColor = System.Drawing.SystemColors.Control
        Me.SalvarComoToolStripMenuItem.Name = "SalvarComoToolStripMenuItem"
        Me.SalvarComoToolStripMenuItem.Size = New System.Drawing.Size(139, 22)
        Me.SalvarComoToolStripMenuItem.Text = "Salvar como"
        '
        'SairToolStripMenuItem
        '
        Me.SairToolStripMenuItem.BackColor = System.Drawing.Color.Black
        Me.SairToolStripMenuItem.ForeColor = System.Drawing.SystemColors.Control
        Me.SairToolStripMenuItem.Name = "SairToolStripMenuItem"
        Me.SairToolStripMenuItem.Size = New System.Drawing.Size(181, 22)
        Me.SairToolStripMenuItem.Text = "Sair... (Alt+F4)"
        '
        'EditarToolStripMenuItem
        '
        Me.EditarToolStripMenuItem.BackColor = System.Drawing.Color.Black
        Me.EditarToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DesfazerToolStripMenuItem, Me.RefazerToolStripMenuItem, Me.CopiarToolStripMenuItem, Me.ColarToolStripMenuItem, Me.RecortarToolStripMenuItem})
        Me.EditarToolStripMenuItem.ForeColor = System.Drawing.Color.White
        Me.EditarToolStripMenuItem.Name = "EditarToolStripMenuItem"
        Me.EditarToolStripMenuItem.Size = New System.Drawing.Size(49, 20)
        Me.EditarToolStripMenuItem.Text = "Editar"
        '
        'DesfazerToolStripMenuItem
        '
        Me.DesfazerToolStripMenuItem.BackColor = System.Drawing.Color.Black
        Me.DesfazerToolStripMenuItem.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.DesfazerToolStripMenuItem.Name = "DesfazerToolStripMenuItem"
        Me.DesfazerToolStripMenuItem.Size = New System.Drawing.Size(118, 22)
        Me.DesfazerToolStripMenuItem.Text = "Desfazer"
        '
        'RefazerToolStripMenuItem
        '
        Me.RefazerToolStripMenuItem.BackColor = System.Drawing.Color.Black
        Me.RefazerToolStripMenuItem.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.RefazerToolStripMenuItem.Name = "RefazerToolStripMenuItem"
        Me.RefazerToolStripMenuItem.Size = New System.Drawing.Size(118, 22)
        Me.RefazerToolStripMenuItem.Text = "Refazer"
        '
        'CopiarToolStripMenuItem
        '
        Me.CopiarToolStripMenuItem.BackColor = System.Drawing.Color.Black
        Me.CopiarToolStripMenuItem.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.CopiarToolStripMenuItem.Name = "CopiarToolStripMenuItem"
        Me.CopiarToolStripMenuItem.Size = New System.Drawing.Size(118, 22)
        Me.CopiarToolStripMenuItem.Text = "Copiar"
        '
        'ColarToolStripMenuItem
        '
        Me.ColarToolStripMenuItem.BackColor = System.Drawing.Color.Black
        Me.ColarToolStripMenuItem.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.ColarToolStripMenuItem.Name = "ColarToolStripMenuItem"
        Me.ColarToolStripMenuItem.Size = New System.Drawing.Size(118, 22)
        Me.ColarToolStripMenuItem.Text = "Colar"
        '
        'RecortarToolStripMenuItem
        '
        Me.RecortarToolStripMenuItem.BackColor = System.Drawing.Color.Black
        Me.RecortarToolStripMenuItem.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.RecortarToolStripMenuItem.Name = "RecortarToolStripMenuItem"
        Me.RecortarToolStripMenuItem.Size = New System.Drawing.Size(118, 22)
        Me.RecortarToolStripMenuItem.Text = "Recortar"
        '
        'ProjetoToolStripMenuItem
        '
        Me.ProjetoToolStripMenuItem.BackColor = System.Drawing.Color.Black
        Me.ProjetoToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SalvarECompilarToolStripMenuItem, Me.CompilarEExecutarToolStripMenuItem, Me.ExecutarEmuladorToolStripMenuItem})
        Me.ProjetoToolStripMenuItem.ForeColor = System.Drawing.Color.White
        Me.ProjetoToolStripMenuItem.Name = "ProjetoToolStripMenuItem"
        Me.ProjetoToolStripMenuItem.Size = New System.Drawing.Size(57, 20)
        Me.ProjetoToolStripMenuItem.Text = "Projeto"
        '
        'SalvarECompilarToolStripMenuItem
        '
        Me.SalvarECompilarToolStripMenuItem.BackColor = System.Drawing.Color.Black
        Me.SalvarECompilarToolStripMenuItem.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.SalvarECompilarToolStripMenuItem.Name = "SalvarECompilarToolStripMenuItem"
        Me.SalvarECompilarToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.SalvarECompilarToolStripMenuItem.Text = "Compilar"
        '
        'CompilarEExecutarToolStripMenuItem
        '
        Me.CompilarEExecutarToolStripMenuItem.BackColor = System.Drawing.Color.Black
        Me.CompilarEExecutarToolStripMenuItem.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.CompilarEExecutarToolStripMenuItem.Name = "CompilarEExecutarToolStripMenuItem"
        Me.CompilarEExecutarToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.CompilarEExecutarToolStripMenuItem.Text = "Compilar e Executar"
        '
        'ExecutarEmuladorToolStripMenuItem
        '
        Me.ExecutarEmuladorToolStripMenuItem.BackColor = System.Drawing.Color.Black
        Me.ExecutarEmuladorToolStripMenuItem.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.ExecutarEmuladorToolStripMenuItem.Name = "ExecutarEmuladorToolStripMenuItem"
        Me.ExecutarEmuladorToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.ExecutarEmuladorToolStripMenuItem.Text = "Executar Emulador"
        '
        'FerramentasToolStripMenuItem
        '
        Me.FerramentasToolStripMenuItem.BackColor = System.Drawing.Color.Black
        Me.FerramentasToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FerramentaConfiguraçãoDoVDPToolStripMenuItem, Me.BMPEncoderToolStripMenuItem, Me.CSV2BINToolStripMenuItem, Me.OpçõesToolStripMenuItem})
        Me.FerramentasToolStripMenuItem.ForeColor = System.Drawing.Color.White
        Me.FerramentasToolStripMenuItem.Name = "FerramentasToolStripMenuItem"
        Me.FerramentasToolStripMenuItem.Size = New System.Drawing.Size(84, 20)
        Me.FerramentasToolStripMenuItem.Text = "Ferramentas"
        '
        'FerramentaConfiguraçãoDoVDPToolStripMenuItem
        '
        Me.FerramentaConfiguraçãoDoVDPToolStripMenuItem.BackColor = System.Drawing.Color.Black
        Me.FerramentaConfiguraçãoDoVDPToolStripMenuItem.ForeColor = System.Drawing.SystemColors.Control
        Me.FerramentaConfiguraçãoDoVDPToolStripMenuItem.Name = "FerramentaConfiguraçãoDoVDPToolStripMenuItem"
        Me.FerramentaConfiguraçãoDoVDPToolStripMenuItem.Size = New System.Drawing.Size(188, 22)
        Me.FerramentaConfiguraçãoDoVDPToolStripMenuItem.Text = "VDP Config. Tool"
        '
        'BMPEncoderToolStripMenuItem
        '
        Me.BMPEncoderToolStripMenuItem.BackColor = System.Drawing.Color.Black
        Me.BMPEncoderToolStripMenuItem.ForeColor = System.Drawing.SystemColors.Control
        Me.BMPEncoderToolStripMenuItem.Name = "BMPEncoderToolStripMenuItem"
        Me.BMPEncoderToolStripMenuItem.Size = New System.Drawing.Size(188, 22)
        Me.BMPEncoderToolStripMenuItem.Text = "Bitmap DMA Encoder"
        '
        'CSV2BINToolStripMenuItem
        '
        Me.CSV2BINToolStripMenuItem.BackColor = System.Drawing.Color.Black
        Me.CSV2BINToolStripMenuItem.ForeColor = System.Drawing.SystemColors.Control
        Me.CSV2BINToolStripMenuItem.Name = "CSV2BINToolStripMenuItem"
        Me.CSV2BINToolStripMenuItem.Size = New System.Drawing.Size(188, 22)
        Me.CSV2BINToolStripMenuItem.Text = "CSV2BIN"
        '
        'OpçõesToolStripMenuItem
        '
        Me.OpçõesToolStripMenuItem.BackColor = System.Drawing.Color.Black
        Me.OpçõesToolStripMenuItem.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.OpçõesToolStripMenuItem.Name = "OpçõesToolStripMenuItem"
        Me.OpçõesToolStripMenuItem.Size = New System.Drawing.Size(188, 22)
        Me.OpçõesToolStripMenuItem.Text = "Opções..."
        '
        'AjudaToolStripMenuItem
        '
        Me.AjudaToolStripMenuItem.BackColor = System.Drawing.Color.Black
        Me.AjudaToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SobreToolStripMenuItem, Me.DocumentaçãoToolStripMenuItem, Me.SerialToolStripMenuItem})
        Me.AjudaToolStripMenuItem.ForeColor = System.Drawing.Color.White
        Me.AjudaToolStripMenuItem.Name = "AjudaToolStripMenuItem"
        Me.AjudaToolStripMenuItem.Size = New System.Drawing.Size(50, 20)
        Me.AjudaToolStripMenuItem.Text = "Ajuda"
        '
        'SobreToolStripMenuItem
        '
        Me.SobreToolStripMenuItem.BackColor = System.Drawing.Color.Black
        Me.SobreToolStripMenuItem.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.SobreToolStripMenuItem.Name = "SobreToolStripMenuItem"
        Me.SobreToolStripMenuItem.Size = New System.Drawing.Size(155, 22)
        Me.SobreToolStripMenuItem.Text = "Sobre..."
        '
        'DocumentaçãoToolStripMenuItem
        '
        Me.DocumentaçãoToolStripMenuItem.BackColor = System.Drawing.Color.Black
        Me.DocumentaçãoToolStripMenuItem.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.DocumentaçãoToolStripMenuItem.Name = "DocumentaçãoToolStripMenuItem"
        Me.DocumentaçãoToolStripMenuItem.Size = New System.Drawing.Size(155, 22)
        Me.DocumentaçãoToolStripMenuItem.Text = "Documentação"
        '
        'SerialToolStripMenuItem
        '
        Me.SerialToolStripMenuItem.BackColor = System.Drawing.Color.Black
        Me.SerialToolStripMenuItem.ForeColor = System.Drawing.Color.White
        Me.SerialToolStripMenuItem.Name = "SerialToolStripMenuItem"
        Me.SerialToolStripMenuItem.Size = New System.Drawing.Size(155, 22)
        Me.SerialToolStripMenuItem.Text = "Serial"
        '
        'RichTextBox1
        '
        Me.RichTextBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RichTextBox1.BackColor = System.Drawing.Color.Black
        Me.RichTextBox1.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.RichTextBox1.Font = New System.Drawing.Font("Calibri", 10.0!)
        Me.RichTextBox1.ForeColor = System.Drawing.Color.Lime
        Me.RichTextBox1.Location = New System.Drawing.Point(0, 498)
        Me.RichTextBox1.Name = "RichTextBox1"
        Me.RichTextBox1.ReadOnly = True
        Me.RichTextBox1.Size = New System.Drawing.Size(1008, 138)
        Me.RichTextBox1.TabIndex = 3
        Me.RichTextBox1.Text = ""
        '
        'Scintilla1
        '
        Me.Scintilla1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Scintilla1.Location = New System.Drawing.Point(0, 49)
        Me.Scintilla1.Margin = New System.Windows.Forms.Padding(0)
        Me.Scintilla1.Name = "Scintilla1"
        Me.Scintilla1.Size = New System.Drawing.Size(1008, 446)
        Me.Scintilla1.TabIndex = 4
        Me.Scintilla1.Text = "' Syntax Highlight"
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.Filter = "Next Basic Source|*.nbs|Next Basic Header|*.nbh"
        Me.OpenFileDialog1.Title = "NEXTBasic Compiler - Open Source File"
        '
        'SaveFileDialog1
        '
        Me.SaveFileDialog1.Filter = "Next Basic Source|*.nbs|Next Basic Header|*.nbh"
        Me.SaveFileDialog1.Title = "NEXTBasic Compiler - Save Source File"
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Black
        Me.ClientSize = New System.Drawing.Size(1008, 661)
        Me.Controls.Add(Me.Scintilla1)
        Me.Controls.Add(Me.RichTextBox1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "Form1"
        Me.Text = "TalsaVik"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents ArquivoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NovoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AbrirToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EditarToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ProjetoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FerramentasToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AjudaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RichTextBox1 As System.Windows.Forms.RichTextBox
    Friend WithEvents Scintilla1 As ScintillaNET.Scintilla
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton3 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButton4 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripTextBox1 As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents DesfazerToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RefazerToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripButton5 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton6 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton7 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SalvarToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SairToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButton8 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButton9 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton10 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton11 As System.Windows.Forms.ToolStripButton
    Friend WithEvents CopiarToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ColarToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RecortarToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FecharToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SalvarComoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SalvarECompilarToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CompilarEExecutarToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExecutarEmuladorToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpçõesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SobreToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DocumentaçãoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents FerramentaConfiguraçãoDoVDPToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BMPEncoderToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CSV2BINToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SerialToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripButton12 As System.Windows.Forms.ToolStripButton

End Class
