<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents NotifyIcon As System.Windows.Forms.NotifyIcon

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Friend WithEvents cmdExit As System.Windows.Forms.Button
    Friend WithEvents pbMain As System.Windows.Forms.PictureBox
    Friend WithEvents llMain As System.Windows.Forms.LinkLabel
    Friend WithEvents lblLANNEVEL As System.Windows.Forms.Label
    Friend WithEvents wbMain As AxSHDocVw.AxWebBrowser
    Friend WithEvents lblEnterprise As System.Windows.Forms.Label

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmMain))
        Me.NotifyIcon = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.cmdExit = New System.Windows.Forms.Button()
        Me.pbMain = New System.Windows.Forms.PictureBox()
        Me.llMain = New System.Windows.Forms.LinkLabel()
        Me.lblLANNEVEL = New System.Windows.Forms.Label()
        Me.wbMain = New AxSHDocVw.AxWebBrowser()
        Me.lblEnterprise = New System.Windows.Forms.Label()
        CType(Me.wbMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'NotifyIcon
        '
        Me.NotifyIcon.Icon = CType(resources.GetObject("NotifyIcon.Icon"), System.Drawing.Icon)
        Me.NotifyIcon.Text = "TorreNor Solutions Internet Authentication"
        Me.NotifyIcon.Visible = True
        '
        'cmdExit
        '
        Me.cmdExit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdExit.BackColor = System.Drawing.Color.Silver
        Me.cmdExit.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdExit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdExit.Location = New System.Drawing.Point(693, 497)
        Me.cmdExit.Name = "cmdExit"
        Me.cmdExit.Size = New System.Drawing.Size(160, 40)
        Me.cmdExit.TabIndex = 0
        Me.cmdExit.Text = "Exit"
        '
        'pbMain
        '
        Me.pbMain.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(104, Byte), Integer), CType(CType(152, Byte), Integer))
        Me.pbMain.Image = CType(resources.GetObject("pbMain.Image"), System.Drawing.Image)
        Me.pbMain.Location = New System.Drawing.Point(0, 0)
        Me.pbMain.Name = "pbMain"
        Me.pbMain.Size = New System.Drawing.Size(864, 91)
        Me.pbMain.TabIndex = 2
        Me.pbMain.TabStop = False
        '
        'llMain
        '
        Me.llMain.Font = New System.Drawing.Font("Monotype Corsiva", 14.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.llMain.ForeColor = System.Drawing.Color.LemonChiffon
        Me.llMain.LinkColor = System.Drawing.Color.LemonChiffon
        Me.llMain.Location = New System.Drawing.Point(448, 41)
        Me.llMain.Name = "llMain"
        Me.llMain.Size = New System.Drawing.Size(267, 30)
        Me.llMain.TabIndex = 3
        Me.llMain.TabStop = True
        Me.llMain.Tag = "www.torrenorsolutions.example"
        Me.llMain.Text = "www.torrenorsolutions.example"
        '
        'lblLANNEVEL
        '
        Me.lblLANNEVEL.Font = New System.Drawing.Font("Monotype Corsiva", 14.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLANNEVEL.ForeColor = System.Drawing.Color.LemonChiffon
        Me.lblLANNEVEL.Location = New System.Drawing.Point(331, 10)
        Me.lblLANNEVEL.Name = "lblLANNEVEL"
        Me.lblLANNEVEL.Size = New System.Drawing.Size(586, 31)
        Me.lblLANNEVEL.TabIndex = 4
        Me.lblLANNEVEL.Text = "Business software solutions for companies on the move!"
        '
        'wbMain
        '
        Me.wbMain.Enabled = True
        Me.wbMain.Location = New System.Drawing.Point(0, 81)
        Me.wbMain.OcxState = CType(resources.GetObject("wbMain.OcxState"), System.Windows.Forms.AxHost.State)
        Me.wbMain.Size = New System.Drawing.Size(864, 405)
        Me.wbMain.TabIndex = 5
        '
        'lblEnterprise
        '
        Me.lblEnterprise.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblEnterprise.Location = New System.Drawing.Point(11, 497)
        Me.lblEnterprise.Name = "lblEnterprise"
        Me.lblEnterprise.Size = New System.Drawing.Size(554, 40)
        Me.lblEnterprise.TabIndex = 6
        Me.lblEnterprise.Text = "If you want to customize this application and/or bring your company's internet us" & _
        "age policy to the desktop, visit our website!"
        '
        'frmMain
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(8, 19)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(104, Byte), Integer), CType(CType(152, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(864, 547)
        Me.Controls.Add(Me.lblEnterprise)
        Me.Controls.Add(Me.wbMain)
        Me.Controls.Add(Me.lblLANNEVEL)
        Me.Controls.Add(Me.llMain)
        Me.Controls.Add(Me.pbMain)
        Me.Controls.Add(Me.cmdExit)
        Me.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.LemonChiffon
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmMain"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "TorreNor Solutions Internet Authentication for Watchguard Firewalls"
        CType(Me.wbMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
