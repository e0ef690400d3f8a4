<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FControl
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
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

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FControl))
        Me.PanelTop = New System.Windows.Forms.Panel()
        Me.BCerrar = New System.Windows.Forms.Button()
        Me.RaDetener = New System.Windows.Forms.RadioButton()
        Me.RaIniciar = New System.Windows.Forms.RadioButton()
        Me.PanelBottom = New System.Windows.Forms.Panel()
        Me.BErrores = New System.Windows.Forms.Button()
        Me.LInfo = New System.Windows.Forms.Label()
        Me.LLed = New System.Windows.Forms.Label()
        Me.LMilisegundos = New System.Windows.Forms.Label()
        Me.LSlot = New System.Windows.Forms.Label()
        Me.LRack = New System.Windows.Forms.Label()
        Me.LIp = New System.Windows.Forms.Label()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.LVarH = New System.Windows.Forms.Label()
        Me.LDirH = New System.Windows.Forms.Label()
        Me.LTamaH = New System.Windows.Forms.Label()
        Me.LTipoH = New System.Windows.Forms.Label()
        Me.LLecturaH = New System.Windows.Forms.Label()
        Me.LEscrituraH = New System.Windows.Forms.Label()
        Me.LDbH = New System.Windows.Forms.Label()
        Me.PanelMain = New System.Windows.Forms.Panel()
        Me.LNombre = New System.Windows.Forms.Label()
        Me.MenuPrincipal = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.IniciarMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DetenerMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.BordeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BordeNormalMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BordeCajaHerramientasMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BordeFijo3DMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BordeFijoSencilloMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BordeFijoHerramientasMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BordeFijoDialogoMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BordeNingunoMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VerBarraMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SiempreVisibleMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.CerrarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ListError = New System.Windows.Forms.ListBox()
        Me.ChVer = New System.Windows.Forms.CheckBox()
        Me.PanelTop.SuspendLayout()
        Me.PanelBottom.SuspendLayout()
        Me.PanelMain.SuspendLayout()
        Me.MenuPrincipal.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelTop
        '
        Me.PanelTop.BackColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.PanelTop.Controls.Add(Me.BCerrar)
        Me.PanelTop.Controls.Add(Me.RaDetener)
        Me.PanelTop.Controls.Add(Me.RaIniciar)
        Me.PanelTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelTop.Location = New System.Drawing.Point(0, 0)
        Me.PanelTop.Name = "PanelTop"
        Me.PanelTop.Size = New System.Drawing.Size(478, 40)
        Me.PanelTop.TabIndex = 0
        '
        'BCerrar
        '
        Me.BCerrar.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BCerrar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BCerrar.ForeColor = System.Drawing.Color.Silver
        Me.BCerrar.Location = New System.Drawing.Point(402, 7)
        Me.BCerrar.Name = "BCerrar"
        Me.BCerrar.Size = New System.Drawing.Size(64, 25)
        Me.BCerrar.TabIndex = 2
        Me.BCerrar.Text = "&Cerrar"
        Me.BCerrar.UseVisualStyleBackColor = True
        '
        'RaDetener
        '
        Me.RaDetener.Appearance = System.Windows.Forms.Appearance.Button
        Me.RaDetener.Checked = True
        Me.RaDetener.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RaDetener.ForeColor = System.Drawing.Color.Silver
        Me.RaDetener.Image = My.Resources.Resources.Stop_16
        Me.RaDetener.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.RaDetener.Location = New System.Drawing.Point(80, 7)
        Me.RaDetener.Name = "RaDetener"
        Me.RaDetener.Size = New System.Drawing.Size(78, 25)
        Me.RaDetener.TabIndex = 1
        Me.RaDetener.TabStop = True
        Me.RaDetener.Text = "&Detener"
        Me.RaDetener.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.RaDetener.UseVisualStyleBackColor = True
        Me.RaDetener.Visible = False
        '
        'RaIniciar
        '
        Me.RaIniciar.Appearance = System.Windows.Forms.Appearance.Button
        Me.RaIniciar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RaIniciar.ForeColor = System.Drawing.Color.Silver
        Me.RaIniciar.Image = My.Resources.Resources.PlayDerecha
        Me.RaIniciar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.RaIniciar.Location = New System.Drawing.Point(11, 7)
        Me.RaIniciar.Name = "RaIniciar"
        Me.RaIniciar.Size = New System.Drawing.Size(63, 24)
        Me.RaIniciar.TabIndex = 0
        Me.RaIniciar.Text = "&Iniciar"
        Me.RaIniciar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.RaIniciar.UseVisualStyleBackColor = True
        '
        'PanelBottom
        '
        Me.PanelBottom.BackColor = System.Drawing.Color.Black
        Me.PanelBottom.Controls.Add(Me.ChVer)
        Me.PanelBottom.Controls.Add(Me.BErrores)
        Me.PanelBottom.Controls.Add(Me.LInfo)
        Me.PanelBottom.Controls.Add(Me.LLed)
        Me.PanelBottom.Controls.Add(Me.LMilisegundos)
        Me.PanelBottom.Controls.Add(Me.LSlot)
        Me.PanelBottom.Controls.Add(Me.LRack)
        Me.PanelBottom.Controls.Add(Me.LIp)
        Me.PanelBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PanelBottom.Location = New System.Drawing.Point(0, 167)
        Me.PanelBottom.Name = "PanelBottom"
        Me.PanelBottom.Size = New System.Drawing.Size(478, 30)
        Me.PanelBottom.TabIndex = 1
        '
        'BErrores
        '
        Me.BErrores.Location = New System.Drawing.Point(269, 4)
        Me.BErrores.Name = "BErrores"
        Me.BErrores.Size = New System.Drawing.Size(75, 23)
        Me.BErrores.TabIndex = 8
        Me.BErrores.Text = "Errores"
        Me.BErrores.UseVisualStyleBackColor = True
        Me.BErrores.Visible = False
        '
        'LInfo
        '
        Me.LInfo.AutoSize = True
        Me.LInfo.ForeColor = System.Drawing.Color.Silver
        Me.LInfo.Location = New System.Drawing.Point(373, 8)
        Me.LInfo.Name = "LInfo"
        Me.LInfo.Size = New System.Drawing.Size(29, 13)
        Me.LInfo.TabIndex = 7
        Me.LInfo.Text = "NTS"
        Me.ToolTip1.SetToolTip(Me.LInfo, "Acerca de NTS - Sistemas de control industrial")
        '
        'LLed
        '
        Me.LLed.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LLed.ForeColor = System.Drawing.Color.Silver
        Me.LLed.Image = My.Resources.Resources.Led2
        Me.LLed.Location = New System.Drawing.Point(437, 8)
        Me.LLed.Name = "LLed"
        Me.LLed.Size = New System.Drawing.Size(31, 13)
        Me.LLed.TabIndex = 6
        Me.ToolTip1.SetToolTip(Me.LLed, "Milisegundos")
        Me.LLed.Visible = False
        '
        'LMilisegundos
        '
        Me.LMilisegundos.AutoSize = True
        Me.LMilisegundos.ForeColor = System.Drawing.Color.Silver
        Me.LMilisegundos.Location = New System.Drawing.Point(177, 8)
        Me.LMilisegundos.Name = "LMilisegundos"
        Me.LMilisegundos.Size = New System.Drawing.Size(31, 13)
        Me.LMilisegundos.TabIndex = 5
        Me.LMilisegundos.Text = "1000"
        Me.ToolTip1.SetToolTip(Me.LMilisegundos, "Milisegundos")
        '
        'LSlot
        '
        Me.LSlot.AutoSize = True
        Me.LSlot.ForeColor = System.Drawing.Color.Silver
        Me.LSlot.Location = New System.Drawing.Point(145, 8)
        Me.LSlot.Name = "LSlot"
        Me.LSlot.Size = New System.Drawing.Size(13, 13)
        Me.LSlot.TabIndex = 4
        Me.LSlot.Text = "0"
        Me.ToolTip1.SetToolTip(Me.LSlot, "Slot")
        '
        'LRack
        '
        Me.LRack.AutoSize = True
        Me.LRack.ForeColor = System.Drawing.Color.Silver
        Me.LRack.Location = New System.Drawing.Point(117, 8)
        Me.LRack.Name = "LRack"
        Me.LRack.Size = New System.Drawing.Size(13, 13)
        Me.LRack.TabIndex = 3
        Me.LRack.Text = "0"
        Me.ToolTip1.SetToolTip(Me.LRack, "Rack")
        '
        'LIp
        '
        Me.LIp.AutoSize = True
        Me.LIp.ForeColor = System.Drawing.Color.Silver
        Me.LIp.Location = New System.Drawing.Point(10, 8)
        Me.LIp.Name = "LIp"
        Me.LIp.Size = New System.Drawing.Size(91, 13)
        Me.LIp.TabIndex = 2
        Me.LIp.Text = "192.168.1.1:4456"
        Me.ToolTip1.SetToolTip(Me.LIp, "IP")
        '
        'LVarH
        '
        Me.LVarH.BackColor = System.Drawing.Color.Black
        Me.LVarH.ForeColor = System.Drawing.Color.Silver
        Me.LVarH.Location = New System.Drawing.Point(42, 5)
        Me.LVarH.Name = "LVarH"
        Me.LVarH.Size = New System.Drawing.Size(97, 20)
        Me.LVarH.TabIndex = 2
        Me.LVarH.Text = "Variable"
        Me.LVarH.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LDirH
        '
        Me.LDirH.BackColor = System.Drawing.Color.Black
        Me.LDirH.ForeColor = System.Drawing.Color.Silver
        Me.LDirH.Location = New System.Drawing.Point(182, 5)
        Me.LDirH.Name = "LDirH"
        Me.LDirH.Size = New System.Drawing.Size(39, 20)
        Me.LDirH.TabIndex = 3
        Me.LDirH.Text = "Dir"
        Me.LDirH.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LTamaH
        '
        Me.LTamaH.BackColor = System.Drawing.Color.Black
        Me.LTamaH.ForeColor = System.Drawing.Color.Silver
        Me.LTamaH.Location = New System.Drawing.Point(223, 5)
        Me.LTamaH.Name = "LTamaH"
        Me.LTamaH.Size = New System.Drawing.Size(50, 20)
        Me.LTamaH.TabIndex = 4
        Me.LTamaH.Text = "Tamaño"
        Me.LTamaH.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LTipoH
        '
        Me.LTipoH.BackColor = System.Drawing.Color.Black
        Me.LTipoH.ForeColor = System.Drawing.Color.Silver
        Me.LTipoH.Location = New System.Drawing.Point(275, 5)
        Me.LTipoH.Name = "LTipoH"
        Me.LTipoH.Size = New System.Drawing.Size(50, 20)
        Me.LTipoH.TabIndex = 5
        Me.LTipoH.Text = "Tipo"
        Me.LTipoH.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LLecturaH
        '
        Me.LLecturaH.BackColor = System.Drawing.Color.Black
        Me.LLecturaH.ForeColor = System.Drawing.Color.Silver
        Me.LLecturaH.Location = New System.Drawing.Point(327, 5)
        Me.LLecturaH.Name = "LLecturaH"
        Me.LLecturaH.Size = New System.Drawing.Size(73, 20)
        Me.LLecturaH.TabIndex = 6
        Me.LLecturaH.Text = "Lectura"
        Me.LLecturaH.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LEscrituraH
        '
        Me.LEscrituraH.BackColor = System.Drawing.Color.Black
        Me.LEscrituraH.ForeColor = System.Drawing.Color.Silver
        Me.LEscrituraH.Location = New System.Drawing.Point(402, 5)
        Me.LEscrituraH.Name = "LEscrituraH"
        Me.LEscrituraH.Size = New System.Drawing.Size(71, 20)
        Me.LEscrituraH.TabIndex = 7
        Me.LEscrituraH.Text = "Escritura"
        Me.LEscrituraH.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LDbH
        '
        Me.LDbH.BackColor = System.Drawing.Color.Black
        Me.LDbH.ForeColor = System.Drawing.Color.Silver
        Me.LDbH.Location = New System.Drawing.Point(141, 5)
        Me.LDbH.Name = "LDbH"
        Me.LDbH.Size = New System.Drawing.Size(39, 20)
        Me.LDbH.TabIndex = 8
        Me.LDbH.Text = "DB"
        Me.LDbH.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PanelMain
        '
        Me.PanelMain.Controls.Add(Me.LNombre)
        Me.PanelMain.Controls.Add(Me.ListError)
        Me.PanelMain.Controls.Add(Me.LVarH)
        Me.PanelMain.Controls.Add(Me.LDbH)
        Me.PanelMain.Controls.Add(Me.LDirH)
        Me.PanelMain.Controls.Add(Me.LEscrituraH)
        Me.PanelMain.Controls.Add(Me.LTamaH)
        Me.PanelMain.Controls.Add(Me.LLecturaH)
        Me.PanelMain.Controls.Add(Me.LTipoH)
        Me.PanelMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelMain.Location = New System.Drawing.Point(0, 40)
        Me.PanelMain.Name = "PanelMain"
        Me.PanelMain.Size = New System.Drawing.Size(478, 127)
        Me.PanelMain.TabIndex = 9
        '
        'LNombre
        '
        Me.LNombre.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.LNombre.BackColor = System.Drawing.Color.Black
        Me.LNombre.ContextMenuStrip = Me.MenuPrincipal
        Me.LNombre.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LNombre.ForeColor = System.Drawing.Color.Red
        Me.LNombre.Location = New System.Drawing.Point(7, 5)
        Me.LNombre.Name = "LNombre"
        Me.LNombre.Size = New System.Drawing.Size(33, 119)
        Me.LNombre.TabIndex = 9
        Me.LNombre.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'MenuPrincipal
        '
        Me.MenuPrincipal.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.IniciarMenuItem, Me.DetenerMenuItem, Me.ToolStripSeparator1, Me.BordeToolStripMenuItem, Me.VerBarraMenuItem, Me.SiempreVisibleMenuItem, Me.ToolStripSeparator2, Me.CerrarToolStripMenuItem})
        Me.MenuPrincipal.Name = "MenuPrincipal"
        Me.MenuPrincipal.Size = New System.Drawing.Size(168, 148)
        '
        'IniciarMenuItem
        '
        Me.IniciarMenuItem.Image = My.Resources.Resources.PlayDerecha
        Me.IniciarMenuItem.Name = "IniciarMenuItem"
        Me.IniciarMenuItem.Size = New System.Drawing.Size(167, 22)
        Me.IniciarMenuItem.Text = "Iniciar"
        '
        'DetenerMenuItem
        '
        Me.DetenerMenuItem.Image = My.Resources.Resources.Stop_16
        Me.DetenerMenuItem.Name = "DetenerMenuItem"
        Me.DetenerMenuItem.Size = New System.Drawing.Size(167, 22)
        Me.DetenerMenuItem.Text = "Detener"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(164, 6)
        '
        'BordeToolStripMenuItem
        '
        Me.BordeToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BordeNormalMenuItem, Me.BordeCajaHerramientasMenuItem, Me.BordeFijo3DMenuItem, Me.BordeFijoSencilloMenuItem, Me.BordeFijoHerramientasMenuItem, Me.BordeFijoDialogoMenuItem, Me.BordeNingunoMenuItem})
        Me.BordeToolStripMenuItem.Name = "BordeToolStripMenuItem"
        Me.BordeToolStripMenuItem.Size = New System.Drawing.Size(167, 22)
        Me.BordeToolStripMenuItem.Text = "Borde"
        '
        'BordeNormalMenuItem
        '
        Me.BordeNormalMenuItem.Name = "BordeNormalMenuItem"
        Me.BordeNormalMenuItem.Size = New System.Drawing.Size(192, 22)
        Me.BordeNormalMenuItem.Text = "Normal"
        '
        'BordeCajaHerramientasMenuItem
        '
        Me.BordeCajaHerramientasMenuItem.Name = "BordeCajaHerramientasMenuItem"
        Me.BordeCajaHerramientasMenuItem.Size = New System.Drawing.Size(192, 22)
        Me.BordeCajaHerramientasMenuItem.Text = "Caja de herramientas"
        '
        'BordeFijo3DMenuItem
        '
        Me.BordeFijo3DMenuItem.Name = "BordeFijo3DMenuItem"
        Me.BordeFijo3DMenuItem.Size = New System.Drawing.Size(192, 22)
        Me.BordeFijo3DMenuItem.Text = "Fijo 3D"
        '
        'BordeFijoSencilloMenuItem
        '
        Me.BordeFijoSencilloMenuItem.Name = "BordeFijoSencilloMenuItem"
        Me.BordeFijoSencilloMenuItem.Size = New System.Drawing.Size(192, 22)
        Me.BordeFijoSencilloMenuItem.Text = "Fijo sencillo"
        '
        'BordeFijoHerramientasMenuItem
        '
        Me.BordeFijoHerramientasMenuItem.Name = "BordeFijoHerramientasMenuItem"
        Me.BordeFijoHerramientasMenuItem.Size = New System.Drawing.Size(192, 22)
        Me.BordeFijoHerramientasMenuItem.Text = "Fijo herramientas"
        '
        'BordeFijoDialogoMenuItem
        '
        Me.BordeFijoDialogoMenuItem.Name = "BordeFijoDialogoMenuItem"
        Me.BordeFijoDialogoMenuItem.Size = New System.Drawing.Size(192, 22)
        Me.BordeFijoDialogoMenuItem.Text = "Fijo cuadro de diálogo"
        '
        'BordeNingunoMenuItem
        '
        Me.BordeNingunoMenuItem.Name = "BordeNingunoMenuItem"
        Me.BordeNingunoMenuItem.Size = New System.Drawing.Size(192, 22)
        Me.BordeNingunoMenuItem.Text = "Ninguno"
        '
        'VerBarraMenuItem
        '
        Me.VerBarraMenuItem.CheckOnClick = True
        Me.VerBarraMenuItem.Name = "VerBarraMenuItem"
        Me.VerBarraMenuItem.Size = New System.Drawing.Size(167, 22)
        Me.VerBarraMenuItem.Text = "Ver barra superior"
        '
        'SiempreVisibleMenuItem
        '
        Me.SiempreVisibleMenuItem.CheckOnClick = True
        Me.SiempreVisibleMenuItem.Name = "SiempreVisibleMenuItem"
        Me.SiempreVisibleMenuItem.Size = New System.Drawing.Size(167, 22)
        Me.SiempreVisibleMenuItem.Text = "Siempre visible"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(164, 6)
        '
        'CerrarToolStripMenuItem
        '
        Me.CerrarToolStripMenuItem.Name = "CerrarToolStripMenuItem"
        Me.CerrarToolStripMenuItem.Size = New System.Drawing.Size(167, 22)
        Me.CerrarToolStripMenuItem.Text = "Cerrar"
        '
        'ListError
        '
        Me.ListError.FormattingEnabled = True
        Me.ListError.HorizontalScrollbar = True
        Me.ListError.Location = New System.Drawing.Point(106, 47)
        Me.ListError.Name = "ListError"
        Me.ListError.ScrollAlwaysVisible = True
        Me.ListError.Size = New System.Drawing.Size(137, 56)
        Me.ListError.TabIndex = 8
        Me.ListError.Visible = False
        '
        'ChVer
        '
        Me.ChVer.AutoSize = True
        Me.ChVer.ForeColor = System.Drawing.SystemColors.ButtonFace
        Me.ChVer.Location = New System.Drawing.Point(214, 7)
        Me.ChVer.Name = "ChVer"
        Me.ChVer.Size = New System.Drawing.Size(42, 17)
        Me.ChVer.TabIndex = 10
        Me.ChVer.TabStop = False
        Me.ChVer.Text = "Ver"
        Me.ChVer.UseVisualStyleBackColor = True
        '
        'FControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Gray
        Me.ClientSize = New System.Drawing.Size(478, 197)
        Me.Controls.Add(Me.PanelMain)
        Me.Controls.Add(Me.PanelBottom)
        Me.Controls.Add(Me.PanelTop)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FControl"
        Me.Text = "Control Siemens S7 - 200/300/400"
        Me.PanelTop.ResumeLayout(False)
        Me.PanelBottom.ResumeLayout(False)
        Me.PanelBottom.PerformLayout()
        Me.PanelMain.ResumeLayout(False)
        Me.MenuPrincipal.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PanelTop As System.Windows.Forms.Panel
    Friend WithEvents PanelBottom As System.Windows.Forms.Panel
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents LIp As System.Windows.Forms.Label
    Friend WithEvents LMilisegundos As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents LSlot As System.Windows.Forms.Label
    Friend WithEvents LRack As System.Windows.Forms.Label
    Friend WithEvents RaDetener As System.Windows.Forms.RadioButton
    Friend WithEvents RaIniciar As System.Windows.Forms.RadioButton
    Friend WithEvents LLed As System.Windows.Forms.Label
    Friend WithEvents BCerrar As System.Windows.Forms.Button
    Friend WithEvents LVarH As System.Windows.Forms.Label
    Friend WithEvents LDirH As System.Windows.Forms.Label
    Friend WithEvents LTamaH As System.Windows.Forms.Label
    Friend WithEvents LTipoH As System.Windows.Forms.Label
    Friend WithEvents LLecturaH As System.Windows.Forms.Label
    Friend WithEvents LEscrituraH As System.Windows.Forms.Label
    Friend WithEvents LDbH As System.Windows.Forms.Label
    Friend WithEvents PanelMain As System.Windows.Forms.Panel
    Friend WithEvents LInfo As System.Windows.Forms.Label
    Friend WithEvents ListError As System.Windows.Forms.ListBox
    Friend WithEvents BErrores As System.Windows.Forms.Button
    Friend WithEvents LNombre As System.Windows.Forms.Label
    Friend WithEvents MenuPrincipal As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents IniciarMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DetenerMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents BordeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BordeNormalMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BordeFijo3DMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BordeFijoSencilloMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BordeFijoHerramientasMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BordeCajaHerramientasMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BordeFijoDialogoMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BordeNingunoMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CerrarToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents VerBarraMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SiempreVisibleMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ChVer As CheckBox
End Class
