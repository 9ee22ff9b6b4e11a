Imports System.ComponentModel

Namespace GalroTia
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FrmLogin
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    Private components As IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmLogin))
        Me.PasswordLabel = New System.Windows.Forms.Label()
        Me.UserNameLabel = New System.Windows.Forms.Label()
        Me.UsernameTextBox = New System.Windows.Forms.TextBox()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.IdiomaLabel = New System.Windows.Forms.Label()
        Me.cbIdioma = New System.Windows.Forms.ComboBox()
        Me.cbSistemas = New System.Windows.Forms.ComboBox()
        Me.ChkIntegrado = New System.Windows.Forms.CheckBox()
        Me.DbComboBox = New System.Windows.Forms.ComboBox()
        Me.DbLabel = New System.Windows.Forms.Label()
        Me.SqlServerLabel = New System.Windows.Forms.Label()
        Me.ServerTextBox = New System.Windows.Forms.TextBox()
        Me.ServerLabel = New System.Windows.Forms.Label()
        Me.Ok = New System.Windows.Forms.Button()
        Me.PasswordTextBox = New System.Windows.Forms.TextBox()
        Me.panel2 = New System.Windows.Forms.Panel()
        Me.panelColapsed = New System.Windows.Forms.Panel()
        Me.panelButColapsed = New System.Windows.Forms.Panel()
        Me.panelExpanded = New System.Windows.Forms.Panel()
        Me.panelButExpanded = New System.Windows.Forms.Panel()
        Me.Panel1.SuspendLayout()
        Me.panelColapsed.SuspendLayout()
        Me.panelExpanded.SuspendLayout()
        Me.SuspendLayout()
        '
        'PasswordLabel
        '
        Me.PasswordLabel.AutoSize = True
        Me.PasswordLabel.BackColor = System.Drawing.Color.Transparent
        Me.PasswordLabel.Font = New System.Drawing.Font("Trebuchet MS", 8.25!)
        Me.PasswordLabel.ForeColor = System.Drawing.Color.Black
        Me.PasswordLabel.Location = New System.Drawing.Point(29, 292)
        Me.PasswordLabel.Name = "PasswordLabel"
        Me.PasswordLabel.Size = New System.Drawing.Size(58, 16)
        Me.PasswordLabel.TabIndex = 23
        Me.PasswordLabel.Text = "&Password:"
        Me.PasswordLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'UserNameLabel
        '
        Me.UserNameLabel.AutoSize = True
        Me.UserNameLabel.BackColor = System.Drawing.Color.Transparent
        Me.UserNameLabel.Font = New System.Drawing.Font("Trebuchet MS", 8.25!)
        Me.UserNameLabel.ForeColor = System.Drawing.Color.Black
        Me.UserNameLabel.Location = New System.Drawing.Point(29, 248)
        Me.UserNameLabel.Name = "UserNameLabel"
        Me.UserNameLabel.Size = New System.Drawing.Size(39, 16)
        Me.UserNameLabel.TabIndex = 21
        Me.UserNameLabel.Text = "&Login:"
        Me.UserNameLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'UsernameTextBox
        '
        Me.UsernameTextBox.Location = New System.Drawing.Point(32, 267)
        Me.UsernameTextBox.Name = "UsernameTextBox"
        Me.UsernameTextBox.Size = New System.Drawing.Size(191, 20)
        Me.UsernameTextBox.TabIndex = 7
        '
        'lblStatus
        '
        Me.lblStatus.BackColor = System.Drawing.Color.Transparent
        Me.lblStatus.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStatus.ForeColor = System.Drawing.Color.Black
        Me.lblStatus.Location = New System.Drawing.Point(16, 366)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(366, 17)
        Me.lblStatus.TabIndex = 28
        Me.lblStatus.Text = "Label2"
        Me.lblStatus.Visible = False
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Controls.Add(Me.IdiomaLabel)
        Me.Panel1.Controls.Add(Me.cbIdioma)
        Me.Panel1.Controls.Add(Me.cbSistemas)
        Me.Panel1.Controls.Add(Me.ChkIntegrado)
        Me.Panel1.Controls.Add(Me.DbComboBox)
        Me.Panel1.Controls.Add(Me.DbLabel)
        Me.Panel1.Controls.Add(Me.SqlServerLabel)
        Me.Panel1.Controls.Add(Me.ServerTextBox)
        Me.Panel1.Controls.Add(Me.ServerLabel)
        Me.Panel1.Location = New System.Drawing.Point(16, 33)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(299, 251)
        Me.Panel1.TabIndex = 29
        '
        'IdiomaLabel
        '
        Me.IdiomaLabel.AutoSize = True
        Me.IdiomaLabel.BackColor = System.Drawing.Color.Transparent
        Me.IdiomaLabel.Font = New System.Drawing.Font("Trebuchet MS", 8.25!)
        Me.IdiomaLabel.ForeColor = System.Drawing.Color.Black
        Me.IdiomaLabel.Location = New System.Drawing.Point(3, 167)
        Me.IdiomaLabel.Name = "IdiomaLabel"
        Me.IdiomaLabel.Size = New System.Drawing.Size(45, 16)
        Me.IdiomaLabel.TabIndex = 16
        Me.IdiomaLabel.Text = "IDIOMA"
        Me.IdiomaLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cbIdioma
        '
        Me.cbIdioma.FormattingEnabled = True
        Me.cbIdioma.Location = New System.Drawing.Point(6, 186)
        Me.cbIdioma.Name = "cbIdioma"
        Me.cbIdioma.Size = New System.Drawing.Size(265, 21)
        Me.cbIdioma.TabIndex = 15
        '
        'cbSistemas
        '
        Me.cbSistemas.FormattingEnabled = True
        Me.cbSistemas.Location = New System.Drawing.Point(6, 135)
        Me.cbSistemas.Name = "cbSistemas"
        Me.cbSistemas.Size = New System.Drawing.Size(265, 21)
        Me.cbSistemas.TabIndex = 14
        '
        'ChkIntegrado
        '
        Me.ChkIntegrado.AutoSize = True
        Me.ChkIntegrado.Font = New System.Drawing.Font("Trebuchet MS", 8.25!)
        Me.ChkIntegrado.ForeColor = System.Drawing.Color.Black
        Me.ChkIntegrado.Location = New System.Drawing.Point(6, 215)
        Me.ChkIntegrado.Name = "ChkIntegrado"
        Me.ChkIntegrado.Size = New System.Drawing.Size(123, 20)
        Me.ChkIntegrado.TabIndex = 13
        Me.ChkIntegrado.Text = "Utilizador Windows"
        Me.ChkIntegrado.UseVisualStyleBackColor = True
        '
        'DbComboBox
        '
        Me.DbComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.DbComboBox.FormattingEnabled = True
        Me.DbComboBox.Location = New System.Drawing.Point(6, 88)
        Me.DbComboBox.Name = "DbComboBox"
        Me.DbComboBox.Size = New System.Drawing.Size(265, 21)
        Me.DbComboBox.TabIndex = 6
        '
        'DbLabel
        '
        Me.DbLabel.AutoSize = True
        Me.DbLabel.BackColor = System.Drawing.Color.Transparent
        Me.DbLabel.Font = New System.Drawing.Font("Trebuchet MS", 8.25!)
        Me.DbLabel.ForeColor = System.Drawing.Color.Black
        Me.DbLabel.Location = New System.Drawing.Point(3, 112)
        Me.DbLabel.Name = "DbLabel"
        Me.DbLabel.Size = New System.Drawing.Size(144, 16)
        Me.DbLabel.TabIndex = 8
        Me.DbLabel.Text = "BASE DE DADOS DO SISTEMA"
        Me.DbLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'SqlServerLabel
        '
        Me.SqlServerLabel.AutoSize = True
        Me.SqlServerLabel.BackColor = System.Drawing.Color.Transparent
        Me.SqlServerLabel.Font = New System.Drawing.Font("Trebuchet MS", 8.25!)
        Me.SqlServerLabel.ForeColor = System.Drawing.Color.Black
        Me.SqlServerLabel.Location = New System.Drawing.Point(3, 70)
        Me.SqlServerLabel.Name = "SqlServerLabel"
        Me.SqlServerLabel.Size = New System.Drawing.Size(128, 16)
        Me.SqlServerLabel.TabIndex = 4
        Me.SqlServerLabel.Text = "NOME DO SERVIDOR SQL"
        Me.SqlServerLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ServerTextBox
        '
        Me.ServerTextBox.Location = New System.Drawing.Point(6, 44)
        Me.ServerTextBox.Name = "ServerTextBox"
        Me.ServerTextBox.Size = New System.Drawing.Size(265, 20)
        Me.ServerTextBox.TabIndex = 4
        '
        'ServerLabel
        '
        Me.ServerLabel.AutoSize = True
        Me.ServerLabel.BackColor = System.Drawing.Color.Transparent
        Me.ServerLabel.Font = New System.Drawing.Font("Trebuchet MS", 8.25!)
        Me.ServerLabel.ForeColor = System.Drawing.Color.Black
        Me.ServerLabel.Location = New System.Drawing.Point(3, 25)
        Me.ServerLabel.Name = "ServerLabel"
        Me.ServerLabel.Size = New System.Drawing.Size(124, 16)
        Me.ServerLabel.TabIndex = 6
        Me.ServerLabel.Text = "ENDEREÇO DO SERVIÇO"
        Me.ServerLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Ok
        '
        Me.Ok.BackColor = System.Drawing.Color.Turquoise
        Me.Ok.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.Ok.FlatAppearance.BorderSize = 0
        Me.Ok.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.Ok.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.Ok.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Ok.Location = New System.Drawing.Point(1, 329)
        Me.Ok.Name = "Ok"
        Me.Ok.Size = New System.Drawing.Size(35, 65)
        Me.Ok.TabIndex = 25
        Me.Ok.UseVisualStyleBackColor = False
        '
        'PasswordTextBox
        '
        Me.PasswordTextBox.Location = New System.Drawing.Point(32, 311)
        Me.PasswordTextBox.Name = "PasswordTextBox"
        Me.PasswordTextBox.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.PasswordTextBox.Size = New System.Drawing.Size(191, 20)
        Me.PasswordTextBox.TabIndex = 8
        Me.PasswordTextBox.UseSystemPasswordChar = True
        '
        'panel2
        '
        Me.panel2.BackColor = System.Drawing.Color.Transparent
        Me.panel2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.panel2.Location = New System.Drawing.Point(555, 13)
        Me.panel2.Name = "panel2"
        Me.panel2.Size = New System.Drawing.Size(29, 30)
        Me.panel2.TabIndex = 37
        '
        'panelColapsed
        '
        Me.panelColapsed.BackColor = System.Drawing.Color.Transparent
        Me.panelColapsed.BackgroundImage = My.Resources.Resources.ERP_2012_Painel_Colapsado
        Me.panelColapsed.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.panelColapsed.Controls.Add(Me.panelButColapsed)
        Me.panelColapsed.ForeColor = System.Drawing.SystemColors.ControlText
        Me.panelColapsed.Location = New System.Drawing.Point(537, 66)
        Me.panelColapsed.Name = "panelColapsed"
        Me.panelColapsed.Size = New System.Drawing.Size(65, 332)
        Me.panelColapsed.TabIndex = 38
        '
        'panelButColapsed
        '
        Me.panelButColapsed.BackColor = System.Drawing.Color.Transparent
        Me.panelButColapsed.BackgroundImage = My.Resources.Resources.Expandir
        Me.panelButColapsed.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.panelButColapsed.Location = New System.Drawing.Point(17, 293)
        Me.panelButColapsed.Name = "panelButColapsed"
        Me.panelButColapsed.Size = New System.Drawing.Size(29, 30)
        Me.panelButColapsed.TabIndex = 31
        '
        'panelExpanded
        '
        Me.panelExpanded.BackColor = System.Drawing.Color.Transparent
        Me.panelExpanded.BackgroundImage = My.Resources.Resources.ERP_2012_Painel_Expandido
        Me.panelExpanded.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.panelExpanded.Controls.Add(Me.Panel1)
        Me.panelExpanded.Controls.Add(Me.panelButExpanded)
        Me.panelExpanded.ForeColor = System.Drawing.SystemColors.ControlText
        Me.panelExpanded.Location = New System.Drawing.Point(258, 65)
        Me.panelExpanded.Name = "panelExpanded"
        Me.panelExpanded.Size = New System.Drawing.Size(341, 336)
        Me.panelExpanded.TabIndex = 39
        '
        'panelButExpanded
        '
        Me.panelButExpanded.BackColor = System.Drawing.Color.Transparent
        Me.panelButExpanded.BackgroundImage = My.Resources.Resources.Colapsar
        Me.panelButExpanded.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.panelButExpanded.Location = New System.Drawing.Point(17, 293)
        Me.panelButExpanded.Name = "panelButExpanded"
        Me.panelButExpanded.Size = New System.Drawing.Size(29, 30)
        Me.panelButExpanded.TabIndex = 31
        '
        'FrmLogin
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = My.Resources.Resources.Login
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ClientSize = New System.Drawing.Size(601, 421)
        Me.ControlBox = False
        Me.Controls.Add(Me.panelColapsed)
        Me.Controls.Add(Me.panelExpanded)
        Me.Controls.Add(Me.panel2)
        Me.Controls.Add(Me.PasswordLabel)
        Me.Controls.Add(Me.UserNameLabel)
        Me.Controls.Add(Me.UsernameTextBox)
        Me.Controls.Add(Me.lblStatus)
        Me.Controls.Add(Me.Ok)
        Me.Controls.Add(Me.PasswordTextBox)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FrmLogin"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Iniciar Sessão no ERP eticadata"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.panelColapsed.ResumeLayout(False)
        Me.panelExpanded.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PasswordLabel As Label
    Friend WithEvents UserNameLabel As Label
    Friend WithEvents UsernameTextBox As TextBox
    Friend WithEvents lblStatus As Label
    Friend WithEvents Panel1 As Panel
    Friend WithEvents DbComboBox As ComboBox
    Friend WithEvents DbLabel As Label
    Friend WithEvents SqlServerLabel As Label
    Friend WithEvents ServerTextBox As TextBox
    Friend WithEvents ServerLabel As Label
    Friend WithEvents Ok As Button
    Friend WithEvents PasswordTextBox As TextBox
    Friend WithEvents ChkIntegrado As CheckBox
    Private WithEvents panel2 As Panel
    Private WithEvents panelColapsed As Panel
    Private WithEvents panelButColapsed As Panel
    Private WithEvents panelExpanded As Panel
    Private WithEvents panelButExpanded As Panel
    Friend WithEvents cbSistemas As ComboBox
    Friend WithEvents IdiomaLabel As Label
    Friend WithEvents cbIdioma As ComboBox
End Class
End Namespace
