<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class XtraUserControl_DIAG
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
        Me.DiagramControl1 = New DevExpress.XtraDiagram.DiagramControl()
        Me.PanAndZoomDockPanel1 = New DevExpress.XtraBars.Docking.DockPanel()
        Me.PanAndZoomControl1 = New DevExpress.XtraDiagram.PanAndZoomControl()
        Me.PanAndZoomDockPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'DiagramControl1
        '
        Me.DiagramControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DiagramControl1.Location = New System.Drawing.Point(0, 0)
        Me.DiagramControl1.Name = "DiagramControl1"
        Me.DiagramControl1.Size = New System.Drawing.Size(569, 613)
        Me.DiagramControl1.TabIndex = 0
        '
        'PanAndZoomDockPanel1
        '
        Me.PanAndZoomDockPanel1.Controls.Add(Me.PanAndZoomControl1)
        Me.PanAndZoomDockPanel1.Dock = System.Windows.Forms.DockStyle.Right
        Me.PanAndZoomDockPanel1.Location = New System.Drawing.Point(569, 0)
        Me.PanAndZoomDockPanel1.Name = "PanAndZoomDockPanel1"
        Me.PanAndZoomDockPanel1.Size = New System.Drawing.Size(200, 613)
        Me.PanAndZoomDockPanel1.TabIndex = 1
        Me.PanAndZoomDockPanel1.Text = "Pan and Zoom"
        '
        'PanAndZoomControl1
        '
        Me.PanAndZoomControl1.Diagram = Me.DiagramControl1
        Me.PanAndZoomControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanAndZoomControl1.Name = "PanAndZoomControl1"
        Me.PanAndZoomControl1.TabIndex = 0
        '
        'XtraUserControl_DIAG
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.DiagramControl1)
        Me.Controls.Add(Me.PanAndZoomDockPanel1)
        Me.Name = "XtraUserControl_DIAG"
        Me.Size = New System.Drawing.Size(769, 613)
        Me.PanAndZoomDockPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents DiagramControl1 As DevExpress.XtraDiagram.DiagramControl
    Friend WithEvents PanAndZoomDockPanel1 As DevExpress.XtraBars.Docking.DockPanel
    Friend WithEvents PanAndZoomControl1 As DevExpress.XtraDiagram.PanAndZoomControl
End Class
