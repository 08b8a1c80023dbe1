<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class XtraUserControl_ABOUT
    Inherits DevExpress.XtraEditors.XtraUserControl

    'UserControl overrides dispose to clean up the component list.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(XtraUserControl_ABOUT))
        Me.PanelControl1 = New DevExpress.XtraEditors.PanelControl()
        Me.lblversion = New DevExpress.XtraEditors.LabelControl()
        Me.btnWebsite = New DevExpress.XtraEditors.SimpleButton()
        Me.SvgImageBox1 = New DevExpress.XtraEditors.SvgImageBox()
        Me.btnDonate = New DevExpress.XtraEditors.SimpleButton()
        Me.lblDonate = New DevExpress.XtraEditors.LabelControl()
        CType(Me.PanelControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelControl1.SuspendLayout()
        CType(Me.SvgImageBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PanelControl1
        '
        Me.PanelControl1.Controls.Add(Me.lblversion)
        Me.PanelControl1.Controls.Add(Me.btnWebsite)
        Me.PanelControl1.Controls.Add(Me.SvgImageBox1)
        Me.PanelControl1.Controls.Add(Me.btnDonate)
        Me.PanelControl1.Controls.Add(Me.lblDonate)
        Me.PanelControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelControl1.Location = New System.Drawing.Point(0, 0)
        Me.PanelControl1.Name = "PanelControl1"
        Me.PanelControl1.Size = New System.Drawing.Size(769, 613)
        Me.PanelControl1.TabIndex = 23
        '
        'lblversion
        '
        Me.lblversion.Appearance.Font = New System.Drawing.Font("Tahoma", 18.0!)
        Me.lblversion.Appearance.Options.UseFont = True
        Me.lblversion.Appearance.Options.UseTextOptions = True
        Me.lblversion.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.lblversion.Location = New System.Drawing.Point(353, 363)
        Me.lblversion.Name = "lblversion"
        Me.lblversion.Size = New System.Drawing.Size(62, 29)
        Me.lblversion.TabIndex = 29
        Me.lblversion.Text = "vx.x.x"
        '
        'btnWebsite
        '
        Me.btnWebsite.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!)
        Me.btnWebsite.Appearance.Options.UseFont = True
        Me.btnWebsite.Location = New System.Drawing.Point(275, 302)
        Me.btnWebsite.Name = "btnWebsite"
        Me.btnWebsite.Size = New System.Drawing.Size(219, 32)
        Me.btnWebsite.TabIndex = 28
        Me.btnWebsite.Text = "www.northwindlabs.example"
        '
        'SvgImageBox1
        '
        Me.SvgImageBox1.Location = New System.Drawing.Point(235, 81)
        Me.SvgImageBox1.Name = "SvgImageBox1"
        Me.SvgImageBox1.Size = New System.Drawing.Size(299, 205)
        Me.SvgImageBox1.SizeMode = DevExpress.XtraEditors.SvgImageSizeMode.Squeeze
        Me.SvgImageBox1.SvgImage = CType(resources.GetObject("SvgImageBox1.SvgImage"), DevExpress.Utils.Svg.SvgImage)
        Me.SvgImageBox1.TabIndex = 27
        Me.SvgImageBox1.Text = "SvgImageBox1"
        '
        'btnDonate
        '
        Me.btnDonate.ImageOptions.Image = CType(resources.GetObject("btnDonate.ImageOptions.Image"), System.Drawing.Image)
        Me.btnDonate.ImageOptions.Location = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        Me.btnDonate.Location = New System.Drawing.Point(281, 473)
        Me.btnDonate.Name = "btnDonate"
        Me.btnDonate.Size = New System.Drawing.Size(206, 73)
        Me.btnDonate.TabIndex = 26
        '
        'lblDonate
        '
        Me.lblDonate.Appearance.FontSizeDelta = 3
        Me.lblDonate.Appearance.Options.UseFont = True
        Me.lblDonate.Appearance.Options.UseTextOptions = True
        Me.lblDonate.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.lblDonate.Location = New System.Drawing.Point(142, 421)
        Me.lblDonate.Name = "lblDonate"
        Me.lblDonate.Size = New System.Drawing.Size(485, 36)
        Me.lblDonate.TabIndex = 25
        Me.lblDonate.Text = "If you find this free software useful, then please say thank you by making " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "a donation " &
    "however small via the link below"
        '
        'XtraUserControl_ABOUT
        '
        Me.Appearance.BackColor = System.Drawing.Color.White
        Me.Appearance.Options.UseBackColor = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.PanelControl1)
        Me.Name = "XtraUserControl_ABOUT"
        Me.Size = New System.Drawing.Size(769, 613)
        CType(Me.PanelControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelControl1.ResumeLayout(False)
        Me.PanelControl1.PerformLayout()
        CType(Me.SvgImageBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents PanelControl1 As DevExpress.XtraEditors.PanelControl
    Friend WithEvents btnDonate As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents lblDonate As DevExpress.XtraEditors.LabelControl
    Friend WithEvents SvgImageBox1 As DevExpress.XtraEditors.SvgImageBox
    Friend WithEvents btnWebsite As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents lblversion As DevExpress.XtraEditors.LabelControl
End Class
