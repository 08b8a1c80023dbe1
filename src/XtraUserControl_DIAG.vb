Public Class XtraUserControl_DIAG
    Inherits DevExpress.XtraEditors.XtraUserControl

    Private Shared _instance As XtraUserControl_DIAG
    Public Shared ReadOnly Property Instance As XtraUserControl_DIAG
        Get
            If _instance Is Nothing Then
                _instance = New XtraUserControl_DIAG()
            End If
            Return _instance
        End Get
    End Property

    Friend WithEvents DiagramControl1 As New DevExpress.XtraDiagram.DiagramControl
    Friend WithEvents PanAndZoomDockPanel1 As New DevExpress.XtraBars.Docking.DockPanel
End Class
