<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class XF_PuntosDecision
    Inherits DevExpress.XtraEditors.XtraForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(XF_PuntosDecision))
        Me.PanelTop = New DevExpress.XtraEditors.PanelControl()
        Me.TNCajas = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl()
        Me.BCerrar = New DevExpress.XtraEditors.SimpleButton()
        Me.PanelDatos = New DevExpress.XtraEditors.PanelControl()
        Me.LInfo = New DevExpress.XtraEditors.LabelControl()
        Me.TPuntoDecision = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl8 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl2 = New DevExpress.XtraEditors.LabelControl()
        Me.LHoraSalida = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl7 = New DevExpress.XtraEditors.LabelControl()
        Me.TDestinoPLC = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl6 = New DevExpress.XtraEditors.LabelControl()
        Me.LHoraLlegada = New DevExpress.XtraEditors.LabelControl()
        Me.TDestinoFinal = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl5 = New DevExpress.XtraEditors.LabelControl()
        Me.TReferencia = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl4 = New DevExpress.XtraEditors.LabelControl()
        Me.TIdTorre = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl3 = New DevExpress.XtraEditors.LabelControl()
        Me.PanelLog = New DevExpress.XtraEditors.PanelControl()
        Me.ListLog = New DevExpress.XtraEditors.ListBoxControl()
        Me.BSimulaPlc1 = New DevExpress.XtraEditors.SimpleButton()
        CType(Me.PanelTop, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelTop.SuspendLayout()
        CType(Me.TNCajas.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PanelDatos, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelDatos.SuspendLayout()
        CType(Me.TPuntoDecision.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TDestinoPLC.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TDestinoFinal.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TReferencia.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TIdTorre.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PanelLog, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelLog.SuspendLayout()
        CType(Me.ListLog, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PanelTop
        '
        Me.PanelTop.Controls.Add(Me.BSimulaPlc1)
        Me.PanelTop.Controls.Add(Me.TNCajas)
        Me.PanelTop.Controls.Add(Me.LabelControl1)
        Me.PanelTop.Controls.Add(Me.BCerrar)
        Me.PanelTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelTop.Location = New System.Drawing.Point(0, 0)
        Me.PanelTop.Name = "PanelTop"
        Me.PanelTop.Size = New System.Drawing.Size(819, 73)
        Me.PanelTop.TabIndex = 1
        '
        'TNCajas
        '
        Me.TNCajas.EditValue = "0"
        Me.TNCajas.Enabled = False
        Me.TNCajas.Location = New System.Drawing.Point(156, 16)
        Me.TNCajas.Name = "TNCajas"
        Me.TNCajas.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 20.0!)
        Me.TNCajas.Properties.Appearance.Options.UseFont = True
        Me.TNCajas.Properties.Appearance.Options.UseTextOptions = True
        Me.TNCajas.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.TNCajas.Size = New System.Drawing.Size(120, 40)
        Me.TNCajas.TabIndex = 5
        '
        'LabelControl1
        '
        Me.LabelControl1.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.LabelControl1.Appearance.Options.UseFont = True
        Me.LabelControl1.Location = New System.Drawing.Point(27, 29)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Size = New System.Drawing.Size(117, 13)
        Me.LabelControl1.TabIndex = 4
        Me.LabelControl1.Text = "Nº cajas procesadas:"
        '
        'BCerrar
        '
        Me.BCerrar.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BCerrar.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.BCerrar.Appearance.Options.UseFont = True
        Me.BCerrar.ImageOptions.Image = CType(resources.GetObject("BCerrar.ImageOptions.Image"), System.Drawing.Image)
        Me.BCerrar.Location = New System.Drawing.Point(673, 12)
        Me.BCerrar.Name = "BCerrar"
        Me.BCerrar.Size = New System.Drawing.Size(134, 47)
        Me.BCerrar.TabIndex = 2
        Me.BCerrar.Text = "Cerrar"
        '
        'PanelDatos
        '
        Me.PanelDatos.Controls.Add(Me.LInfo)
        Me.PanelDatos.Controls.Add(Me.TPuntoDecision)
        Me.PanelDatos.Controls.Add(Me.LabelControl8)
        Me.PanelDatos.Controls.Add(Me.LabelControl2)
        Me.PanelDatos.Controls.Add(Me.LHoraSalida)
        Me.PanelDatos.Controls.Add(Me.LabelControl7)
        Me.PanelDatos.Controls.Add(Me.TDestinoPLC)
        Me.PanelDatos.Controls.Add(Me.LabelControl6)
        Me.PanelDatos.Controls.Add(Me.LHoraLlegada)
        Me.PanelDatos.Controls.Add(Me.TDestinoFinal)
        Me.PanelDatos.Controls.Add(Me.LabelControl5)
        Me.PanelDatos.Controls.Add(Me.TReferencia)
        Me.PanelDatos.Controls.Add(Me.LabelControl4)
        Me.PanelDatos.Controls.Add(Me.TIdTorre)
        Me.PanelDatos.Controls.Add(Me.LabelControl3)
        Me.PanelDatos.Dock = System.Windows.Forms.DockStyle.Left
        Me.PanelDatos.Location = New System.Drawing.Point(0, 73)
        Me.PanelDatos.Name = "PanelDatos"
        Me.PanelDatos.Size = New System.Drawing.Size(318, 460)
        Me.PanelDatos.TabIndex = 2
        '
        'LInfo
        '
        Me.LInfo.Appearance.Font = New System.Drawing.Font("Tahoma", 20.0!, System.Drawing.FontStyle.Bold)
        Me.LInfo.Appearance.Options.UseFont = True
        Me.LInfo.Location = New System.Drawing.Point(14, 385)
        Me.LInfo.Name = "LInfo"
        Me.LInfo.Size = New System.Drawing.Size(24, 33)
        Me.LInfo.TabIndex = 18
        Me.LInfo.Text = "..."
        '
        'TPuntoDecision
        '
        Me.TPuntoDecision.EditValue = ""
        Me.TPuntoDecision.Enabled = False
        Me.TPuntoDecision.Location = New System.Drawing.Point(226, 54)
        Me.TPuntoDecision.Name = "TPuntoDecision"
        Me.TPuntoDecision.Properties.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TPuntoDecision.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 20.0!)
        Me.TPuntoDecision.Properties.Appearance.Options.UseBackColor = True
        Me.TPuntoDecision.Properties.Appearance.Options.UseFont = True
        Me.TPuntoDecision.Size = New System.Drawing.Size(85, 40)
        Me.TPuntoDecision.TabIndex = 17
        '
        'LabelControl8
        '
        Me.LabelControl8.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.LabelControl8.Appearance.Options.UseFont = True
        Me.LabelControl8.Location = New System.Drawing.Point(226, 35)
        Me.LabelControl8.Name = "LabelControl8"
        Me.LabelControl8.Size = New System.Drawing.Size(85, 13)
        Me.LabelControl8.TabIndex = 16
        Me.LabelControl8.Text = "Punto decisión:"
        '
        'LabelControl2
        '
        Me.LabelControl2.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.LabelControl2.Appearance.Options.UseFont = True
        Me.LabelControl2.Location = New System.Drawing.Point(14, 333)
        Me.LabelControl2.Name = "LabelControl2"
        Me.LabelControl2.Size = New System.Drawing.Size(83, 13)
        Me.LabelControl2.TabIndex = 15
        Me.LabelControl2.Text = "Hora de salida:"
        '
        'LHoraSalida
        '
        Me.LHoraSalida.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.LHoraSalida.Appearance.Options.UseFont = True
        Me.LHoraSalida.Location = New System.Drawing.Point(123, 330)
        Me.LHoraSalida.Name = "LHoraSalida"
        Me.LHoraSalida.Size = New System.Drawing.Size(21, 19)
        Me.LHoraSalida.TabIndex = 14
        Me.LHoraSalida.Text = "__"
        '
        'LabelControl7
        '
        Me.LabelControl7.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.LabelControl7.Appearance.Options.UseFont = True
        Me.LabelControl7.Location = New System.Drawing.Point(14, 297)
        Me.LabelControl7.Name = "LabelControl7"
        Me.LabelControl7.Size = New System.Drawing.Size(91, 13)
        Me.LabelControl7.TabIndex = 13
        Me.LabelControl7.Text = "Hora de llegada:"
        '
        'TDestinoPLC
        '
        Me.TDestinoPLC.EditValue = ""
        Me.TDestinoPLC.Enabled = False
        Me.TDestinoPLC.Location = New System.Drawing.Point(226, 218)
        Me.TDestinoPLC.Name = "TDestinoPLC"
        Me.TDestinoPLC.Properties.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TDestinoPLC.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 20.0!)
        Me.TDestinoPLC.Properties.Appearance.Options.UseBackColor = True
        Me.TDestinoPLC.Properties.Appearance.Options.UseFont = True
        Me.TDestinoPLC.Size = New System.Drawing.Size(85, 40)
        Me.TDestinoPLC.TabIndex = 12
        '
        'LabelControl6
        '
        Me.LabelControl6.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.LabelControl6.Appearance.Options.UseFont = True
        Me.LabelControl6.Location = New System.Drawing.Point(226, 199)
        Me.LabelControl6.Name = "LabelControl6"
        Me.LabelControl6.Size = New System.Drawing.Size(69, 13)
        Me.LabelControl6.TabIndex = 11
        Me.LabelControl6.Text = "Destino PLC:"
        '
        'LHoraLlegada
        '
        Me.LHoraLlegada.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.LHoraLlegada.Appearance.Options.UseFont = True
        Me.LHoraLlegada.Location = New System.Drawing.Point(123, 294)
        Me.LHoraLlegada.Name = "LHoraLlegada"
        Me.LHoraLlegada.Size = New System.Drawing.Size(21, 19)
        Me.LHoraLlegada.TabIndex = 8
        Me.LHoraLlegada.Text = "__"
        '
        'TDestinoFinal
        '
        Me.TDestinoFinal.EditValue = ""
        Me.TDestinoFinal.Enabled = False
        Me.TDestinoFinal.Location = New System.Drawing.Point(11, 218)
        Me.TDestinoFinal.Name = "TDestinoFinal"
        Me.TDestinoFinal.Properties.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TDestinoFinal.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 20.0!)
        Me.TDestinoFinal.Properties.Appearance.Options.UseBackColor = True
        Me.TDestinoFinal.Properties.Appearance.Options.UseFont = True
        Me.TDestinoFinal.Size = New System.Drawing.Size(210, 40)
        Me.TDestinoFinal.TabIndex = 10
        '
        'LabelControl5
        '
        Me.LabelControl5.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.LabelControl5.Appearance.Options.UseFont = True
        Me.LabelControl5.Location = New System.Drawing.Point(14, 199)
        Me.LabelControl5.Name = "LabelControl5"
        Me.LabelControl5.Size = New System.Drawing.Size(73, 13)
        Me.LabelControl5.TabIndex = 9
        Me.LabelControl5.Text = "Destino final:"
        '
        'TReferencia
        '
        Me.TReferencia.EditValue = ""
        Me.TReferencia.Enabled = False
        Me.TReferencia.Location = New System.Drawing.Point(11, 135)
        Me.TReferencia.Name = "TReferencia"
        Me.TReferencia.Properties.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TReferencia.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 20.0!)
        Me.TReferencia.Properties.Appearance.Options.UseBackColor = True
        Me.TReferencia.Properties.Appearance.Options.UseFont = True
        Me.TReferencia.Size = New System.Drawing.Size(300, 40)
        Me.TReferencia.TabIndex = 8
        '
        'LabelControl4
        '
        Me.LabelControl4.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.LabelControl4.Appearance.Options.UseFont = True
        Me.LabelControl4.Location = New System.Drawing.Point(14, 116)
        Me.LabelControl4.Name = "LabelControl4"
        Me.LabelControl4.Size = New System.Drawing.Size(64, 13)
        Me.LabelControl4.TabIndex = 7
        Me.LabelControl4.Text = "Referencia:"
        '
        'TIdTorre
        '
        Me.TIdTorre.EditValue = ""
        Me.TIdTorre.Enabled = False
        Me.TIdTorre.Location = New System.Drawing.Point(11, 54)
        Me.TIdTorre.Name = "TIdTorre"
        Me.TIdTorre.Properties.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TIdTorre.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 20.0!)
        Me.TIdTorre.Properties.Appearance.Options.UseBackColor = True
        Me.TIdTorre.Properties.Appearance.Options.UseFont = True
        Me.TIdTorre.Size = New System.Drawing.Size(210, 40)
        Me.TIdTorre.TabIndex = 6
        '
        'LabelControl3
        '
        Me.LabelControl3.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.LabelControl3.Appearance.Options.UseFont = True
        Me.LabelControl3.Location = New System.Drawing.Point(14, 35)
        Me.LabelControl3.Name = "LabelControl3"
        Me.LabelControl3.Size = New System.Drawing.Size(174, 13)
        Me.LabelControl3.TabIndex = 5
        Me.LabelControl3.Text = "ID de la torre / ID caja inferior:"
        '
        'PanelLog
        '
        Me.PanelLog.Controls.Add(Me.ListLog)
        Me.PanelLog.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelLog.Location = New System.Drawing.Point(318, 73)
        Me.PanelLog.Name = "PanelLog"
        Me.PanelLog.Size = New System.Drawing.Size(501, 460)
        Me.PanelLog.TabIndex = 3
        '
        'ListLog
        '
        Me.ListLog.Appearance.Font = New System.Drawing.Font("Courier New", 11.0!)
        Me.ListLog.Appearance.Options.UseFont = True
        Me.ListLog.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListLog.HorizontalScrollbar = True
        Me.ListLog.ItemAutoHeight = True
        Me.ListLog.Location = New System.Drawing.Point(2, 2)
        Me.ListLog.Name = "ListLog"
        Me.ListLog.Size = New System.Drawing.Size(497, 456)
        Me.ListLog.TabIndex = 3
        '
        'BSimulaPlc1
        '
        Me.BSimulaPlc1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BSimulaPlc1.Location = New System.Drawing.Point(653, 12)
        Me.BSimulaPlc1.Name = "BSimulaPlc1"
        Me.BSimulaPlc1.Size = New System.Drawing.Size(14, 15)
        Me.BSimulaPlc1.TabIndex = 6
        Me.BSimulaPlc1.Text = "1"
        Me.BSimulaPlc1.ToolTip = "Nueva caja en punto de decisión"
        '
        'XF_PuntosDecision
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(819, 533)
        Me.Controls.Add(Me.PanelLog)
        Me.Controls.Add(Me.PanelDatos)
        Me.Controls.Add(Me.PanelTop)
        Me.Name = "XF_PuntosDecision"
        Me.Text = "Puntos de decisión"
        CType(Me.PanelTop, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelTop.ResumeLayout(False)
        Me.PanelTop.PerformLayout()
        CType(Me.TNCajas.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PanelDatos, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelDatos.ResumeLayout(False)
        Me.PanelDatos.PerformLayout()
        CType(Me.TPuntoDecision.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TDestinoPLC.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TDestinoFinal.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TReferencia.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TIdTorre.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PanelLog, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelLog.ResumeLayout(False)
        CType(Me.ListLog, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PanelTop As DevExpress.XtraEditors.PanelControl
    Friend WithEvents BCerrar As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents PanelDatos As DevExpress.XtraEditors.PanelControl
    Friend WithEvents PanelLog As DevExpress.XtraEditors.PanelControl
    Friend WithEvents TNCajas As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl2 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LHoraSalida As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl7 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents TDestinoPLC As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl6 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LHoraLlegada As DevExpress.XtraEditors.LabelControl
    Friend WithEvents TDestinoFinal As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl5 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents TReferencia As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl4 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents TIdTorre As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl3 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents ListLog As DevExpress.XtraEditors.ListBoxControl
    Friend WithEvents TPuntoDecision As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl8 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LInfo As DevExpress.XtraEditors.LabelControl
    Friend WithEvents BSimulaPlc1 As DevExpress.XtraEditors.SimpleButton
End Class
