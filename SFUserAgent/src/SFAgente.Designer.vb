<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SFAgente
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
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SFAgente))
        Me.btOK = New System.Windows.Forms.Button()
        Me.NotifyIcon1 = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.btSVC_STOP = New System.Windows.Forms.Button()
        Me.btSVC_Start = New System.Windows.Forms.Button()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.EST_SVC = New System.Windows.Forms.TextBox()
        Me.tmRefresh = New System.Windows.Forms.Timer(Me.components)
        Me.dgServers = New System.Windows.Forms.DataGridView()
        Me.btCancelar = New System.Windows.Forms.Button()
        Me.dgRegistro = New System.Windows.Forms.DataGridView()
        Me.Sfdb1 = New DALSATRA.SF.Comunicaciones.SFDB()
        Me.btInstalar = New System.Windows.Forms.Button()
        Me.tmr_SVC = New System.Windows.Forms.Timer(Me.components)
        Me.tmr_Init = New System.Windows.Forms.Timer(Me.components)
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.btConfiguracion = New System.Windows.Forms.Button()
        Me.lbTabla = New System.Windows.Forms.Label()
        CType(Me.dgServers, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgRegistro, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Sfdb1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btOK
        '
        Me.btOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btOK.Location = New System.Drawing.Point(649, 277)
        Me.btOK.Name = "btOK"
        Me.btOK.Size = New System.Drawing.Size(73, 22)
        Me.btOK.TabIndex = 3
        Me.btOK.Text = "Ocultar"
        Me.btOK.UseVisualStyleBackColor = True
        '
        'NotifyIcon1
        '
        Me.NotifyIcon1.BalloonTipIcon = System.Windows.Forms.ToolTipIcon.Info
        Me.NotifyIcon1.Icon = CType(resources.GetObject("NotifyIcon1.Icon"), System.Drawing.Icon)
        Me.NotifyIcon1.Text = "DALSATRA: Anuncio del servidor"
        Me.NotifyIcon1.Visible = True
        '
        'btSVC_STOP
        '
        Me.btSVC_STOP.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btSVC_STOP.Location = New System.Drawing.Point(327, 277)
        Me.btSVC_STOP.Name = "btSVC_STOP"
        Me.btSVC_STOP.Size = New System.Drawing.Size(62, 20)
        Me.btSVC_STOP.TabIndex = 30
        Me.btSVC_STOP.Text = "Parar"
        Me.btSVC_STOP.UseVisualStyleBackColor = True
        '
        'btSVC_Start
        '
        Me.btSVC_Start.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btSVC_Start.Location = New System.Drawing.Point(254, 277)
        Me.btSVC_Start.Name = "btSVC_Start"
        Me.btSVC_Start.Size = New System.Drawing.Size(67, 20)
        Me.btSVC_Start.TabIndex = 29
        Me.btSVC_Start.Text = "Iniciar"
        Me.btSVC_Start.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(8, 277)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(98, 13)
        Me.Label6.TabIndex = 28
        Me.Label6.Text = "Estado del Servicio"
        '
        'EST_SVC
        '
        Me.EST_SVC.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.EST_SVC.ForeColor = System.Drawing.Color.Blue
        Me.EST_SVC.Location = New System.Drawing.Point(112, 274)
        Me.EST_SVC.Name = "EST_SVC"
        Me.EST_SVC.ReadOnly = True
        Me.EST_SVC.Size = New System.Drawing.Size(136, 20)
        Me.EST_SVC.TabIndex = 27
        '
        'tmRefresh
        '
        Me.tmRefresh.Enabled = True
        '
        'dgServers
        '
        Me.dgServers.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgServers.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.ColumnHeader
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle8.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle8.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle8.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgServers.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle8
        Me.dgServers.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle9.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle9.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle9.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle9.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle9.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle9.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgServers.DefaultCellStyle = DataGridViewCellStyle9
        Me.dgServers.Location = New System.Drawing.Point(11, 24)
        Me.dgServers.Name = "dgServers"
        Me.dgServers.RowHeadersWidth = 21
        Me.dgServers.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgServers.Size = New System.Drawing.Size(514, 244)
        Me.dgServers.TabIndex = 34
        '
        'btCancelar
        '
        Me.btCancelar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btCancelar.Location = New System.Drawing.Point(728, 277)
        Me.btCancelar.Name = "btCancelar"
        Me.btCancelar.Size = New System.Drawing.Size(73, 22)
        Me.btCancelar.TabIndex = 35
        Me.btCancelar.Text = "Salir"
        Me.btCancelar.UseVisualStyleBackColor = True
        '
        'dgRegistro
        '
        Me.dgRegistro.AllowUserToAddRows = False
        Me.dgRegistro.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgRegistro.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgRegistro.Location = New System.Drawing.Point(531, 24)
        Me.dgRegistro.Name = "dgRegistro"
        Me.dgRegistro.ReadOnly = True
        Me.dgRegistro.Size = New System.Drawing.Size(270, 244)
        Me.dgRegistro.TabIndex = 32
        '
        'Sfdb1
        '
        Me.Sfdb1.DataSetName = "SFDB"
        Me.Sfdb1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'btInstalar
        '
        Me.btInstalar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btInstalar.Location = New System.Drawing.Point(395, 277)
        Me.btInstalar.Name = "btInstalar"
        Me.btInstalar.Size = New System.Drawing.Size(62, 20)
        Me.btInstalar.TabIndex = 36
        Me.btInstalar.Text = "Instalar"
        Me.btInstalar.UseVisualStyleBackColor = True
        Me.btInstalar.Visible = False
        '
        'tmr_SVC
        '
        Me.tmr_SVC.Interval = 10000
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(14, 5)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(171, 13)
        Me.Label1.TabIndex = 37
        Me.Label1.Text = "Servers configurados en el sistema"
        '
        'Label2
        '
        Me.Label2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(528, 5)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(126, 13)
        Me.Label2.TabIndex = 38
        Me.Label2.Text = "Pedidos hechos al server"
        '
        'btConfiguracion
        '
        Me.btConfiguracion.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btConfiguracion.Location = New System.Drawing.Point(482, 276)
        Me.btConfiguracion.Name = "btConfiguracion"
        Me.btConfiguracion.Size = New System.Drawing.Size(90, 22)
        Me.btConfiguracion.TabIndex = 39
        Me.btConfiguracion.Text = "Configuración"
        Me.btConfiguracion.UseVisualStyleBackColor = True
        '
        'lbTabla
        '
        Me.lbTabla.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lbTabla.AutoSize = True
        Me.lbTabla.Location = New System.Drawing.Point(8, 297)
        Me.lbTabla.Name = "lbTabla"
        Me.lbTabla.Size = New System.Drawing.Size(35, 13)
        Me.lbTabla.TabIndex = 40
        Me.lbTabla.Text = "SFDB"
        '
        'SFAgente
        '
        Me.AcceptButton = Me.btOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(813, 315)
        Me.Controls.Add(Me.lbTabla)
        Me.Controls.Add(Me.btConfiguracion)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btInstalar)
        Me.Controls.Add(Me.btCancelar)
        Me.Controls.Add(Me.dgServers)
        Me.Controls.Add(Me.dgRegistro)
        Me.Controls.Add(Me.btSVC_STOP)
        Me.Controls.Add(Me.btSVC_Start)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.EST_SVC)
        Me.Controls.Add(Me.btOK)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(829, 347)
        Me.Name = "SFAgente"
        Me.Text = "ServerFlag Agente"
        CType(Me.dgServers, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgRegistro, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Sfdb1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btOK As System.Windows.Forms.Button
    Friend WithEvents NotifyIcon1 As System.Windows.Forms.NotifyIcon
    Friend WithEvents btSVC_STOP As System.Windows.Forms.Button
    Friend WithEvents btSVC_Start As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents EST_SVC As System.Windows.Forms.TextBox
    Friend WithEvents tmRefresh As System.Windows.Forms.Timer
    Friend WithEvents Sfdb1 As DALSATRA.SF.Comunicaciones.SFDB
    Friend WithEvents dgRegistro As System.Windows.Forms.DataGridView
    Friend WithEvents dgServers As System.Windows.Forms.DataGridView
    Friend WithEvents btCancelar As System.Windows.Forms.Button
    Friend WithEvents btInstalar As System.Windows.Forms.Button
    Friend WithEvents tmr_SVC As System.Windows.Forms.Timer
    Friend WithEvents tmr_Init As System.Windows.Forms.Timer
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btConfiguracion As System.Windows.Forms.Button
    Friend WithEvents lbTabla As System.Windows.Forms.Label

End Class
