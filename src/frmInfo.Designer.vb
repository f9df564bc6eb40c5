<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmInfo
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
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmInfo))
    Me.cmdOk = New System.Windows.Forms.Button()
    Me.picLogo = New System.Windows.Forms.PictureBox()
    Me.lblName = New System.Windows.Forms.Label()
    Me.lblVersion = New System.Windows.Forms.Label()
    CType(Me.picLogo, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.SuspendLayout()
    '
    'cmdOk
    '
    Me.cmdOk.Location = New System.Drawing.Point(16, 180)
    Me.cmdOk.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
    Me.cmdOk.Name = "cmdOk"
    Me.cmdOk.Size = New System.Drawing.Size(415, 55)
    Me.cmdOk.TabIndex = 0
    Me.cmdOk.Text = "&OK"
    Me.cmdOk.UseVisualStyleBackColor = True
    '
    'picLogo
    '
    Me.picLogo.Dock = System.Windows.Forms.DockStyle.Top
    Me.picLogo.Image = CType(resources.GetObject("picLogo.Image"), System.Drawing.Image)
    Me.picLogo.Location = New System.Drawing.Point(0, 0)
    Me.picLogo.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
    Me.picLogo.Name = "picLogo"
    Me.picLogo.Size = New System.Drawing.Size(447, 111)
    Me.picLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
    Me.picLogo.TabIndex = 1
    Me.picLogo.TabStop = False
    '
    'lblName
    '
    Me.lblName.Location = New System.Drawing.Point(16, 114)
    Me.lblName.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
    Me.lblName.Name = "lblName"
    Me.lblName.Size = New System.Drawing.Size(415, 16)
    Me.lblName.TabIndex = 2
    Me.lblName.Text = "obbeVik 0.0.0.0"
    Me.lblName.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    '
    'lblVersion
    '
    Me.lblVersion.Location = New System.Drawing.Point(16, 143)
    Me.lblVersion.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
    Me.lblVersion.Name = "lblVersion"
    Me.lblVersion.Size = New System.Drawing.Size(415, 16)
    Me.lblVersion.TabIndex = 3
    Me.lblVersion.Text = "scadenza"
    Me.lblVersion.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    '
    'frmInfo
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.ClientSize = New System.Drawing.Size(447, 254)
    Me.Controls.Add(Me.lblVersion)
    Me.Controls.Add(Me.lblName)
    Me.Controls.Add(Me.picLogo)
    Me.Controls.Add(Me.cmdOk)
    Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
    Me.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
    Me.MaximizeBox = False
    Me.MinimizeBox = False
    Me.Name = "frmInfo"
    Me.ShowInTaskbar = False
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
    Me.Text = "Info"
    CType(Me.picLogo, System.ComponentModel.ISupportInitialize).EndInit()
    Me.ResumeLayout(False)

End Sub
    Friend WithEvents cmdOk As System.Windows.Forms.Button
    Friend WithEvents picLogo As System.Windows.Forms.PictureBox
    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents lblVersion As System.Windows.Forms.Label

End Class
