' Stand-in for the DevExpress.XtraEditors library: each editor is the Windows Forms control that does
' the same job; designer-only settings just hold their value.
Imports System.ComponentModel
Imports DevExpress.Utils

Namespace DevExpress.Utils
    Public Class AppearanceOptions
        Public Property UseFont As Boolean
        Public Property UseTextOptions As Boolean
        Public Property UseBackColor As Boolean
    End Class

    Public Class TextOptions
        Public Property HAlignment As HorzAlignment
    End Class

    Public Class AppearanceObject
        Public Property Font As Font
        Public Property BackColor As Color
        Public Property FontSizeDelta As Integer
        Public ReadOnly Property Options As New AppearanceOptions
        Public ReadOnly Property TextOptions As New TextOptions
    End Class
End Namespace

Namespace DevExpress.XtraEditors.Controls
    Public Enum BorderStyles
        [Default]
        NoBorder
    End Enum

    Public Enum PictureSizeMode
        Clip
        Stretch
        Zoom
    End Enum

    Public Enum TextEditStyles
        Standard
        DisableTextEditor
    End Enum

    Public Enum ButtonPredefines
        Combo
    End Enum

    Public Class EditorButton
        ''' <summary>
        ''' The kind is dropped, where a DevExpress EditorButton keeps it as its Kind, so no button
        ''' here knows what it is.
        ''' </summary>
        Public Sub New(kind As ButtonPredefines)
        End Sub
    End Class
End Namespace

Namespace DevExpress.XtraEditors.Popup
    Public Enum ColorDialogType
        Simple
        Advanced
        Custom
    End Enum
End Namespace

Namespace DevExpress.XtraEditors
    Public Enum ImageLocation
        [Default]
        MiddleCenter
    End Enum

    Public Enum SvgImageSizeMode
        Clip
        Stretch
        Squeeze
        Zoom
    End Enum

    ''' <summary>The editor settings a designer sets; the editor reads the ones it uses.</summary>
    Public Class RepositoryItem
        Implements ISupportInitialize
        Public Property AllowFocused As Boolean
        Public ReadOnly Property Appearance As New AppearanceObject
        Public Property BorderStyle As Controls.BorderStyles
        Public Property ShowMenu As Boolean
        Public Property SizeMode As Controls.PictureSizeMode
        Public Property TextEditStyle As Controls.TextEditStyles
        Public ReadOnly Property Buttons As New List(Of Controls.EditorButton)
        Public Property Items As ComboBox.ObjectCollection
        Public Property OnText As String
        Public Property OffText As String
        Public Property AutomaticColor As Color
        Public Property NullColor As Color
        Public Property ColorDialogType As Popup.ColorDialogType
        Public Property ShowSystemColors As Boolean
        Public Property ShowWebColors As Boolean

        ''' <summary>
        ''' BeginInit and EndInit do nothing here, where DevExpress editors hold back updates
        ''' between them, so settings made during designer initialisation take effect at once.
        ''' </summary>
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class ImageOptions
        Public Property Image As Image
        Public Property Location As ImageLocation
        Public Property Icon As Icon
    End Class

    Public Class XtraForm
        Inherits Form
        Public ReadOnly Property IconOptions As New ImageOptions
    End Class

    Public Class XtraUserControl
        Inherits UserControl
        Public ReadOnly Property Appearance As New AppearanceObject
    End Class

    Public Class PanelControl
        Inherits Panel
        Implements ISupportInitialize

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class GroupControl
        Inherits GroupBox
        Implements ISupportInitialize

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class LabelControl
        Inherits Label
        Public ReadOnly Property Appearance As New AppearanceObject
        Public Shadows Property BorderStyle As Controls.BorderStyles

        Public Sub New()
            AutoSize = True
        End Sub
    End Class

    Public Class SimpleButton
        Inherits Button
        Public ReadOnly Property Appearance As New AppearanceObject
        Public ReadOnly Property ImageOptions As New ImageOptions
    End Class

    Public Class ComboBoxEdit
        Inherits ComboBox
        Public ReadOnly Property Properties As New RepositoryItem

        Public Sub New()
            ' The style is fixed at DropDownList and Properties.TextEditStyle is never read, so
            ' text can never be typed, whereas a DevExpress ComboBoxEdit takes typed text unless
            ' TextEditStyle is DisableTextEditor.
            Properties.Items = Items
            DropDownStyle = ComboBoxStyle.DropDownList
        End Sub

        Public Property EditValue As Object
            Get
                Return SelectedItem
            End Get
            Set(value As Object)
                SelectedItem = value
            End Set
        End Property
    End Class

    Public Class ToggleSwitch
        Inherits CheckBox
        Public ReadOnly Property Properties As New RepositoryItem
        Public Event Toggled As EventHandler

        Public Property IsOn As Boolean
            Get
                Return Checked
            End Get
            Set(value As Boolean)
                Checked = value
            End Set
        End Property

        Public Property EditValue As Object
            Get
                Return Checked
            End Get
            Set(value As Object)
                Checked = CBool(value)
            End Set
        End Property

        Protected Overrides Sub OnCheckedChanged(e As EventArgs)
            MyBase.OnCheckedChanged(e)
            Text = If(Checked, Properties.OnText, Properties.OffText)
            RaiseEvent Toggled(Me, e)
        End Sub
    End Class

    ''' <summary>A button that shows its colour and lets the user choose another in a colour dialog.</summary>
    Public Class ColorPickEdit
        Inherits Button
        Public ReadOnly Property Properties As New RepositoryItem
        Public Event EditValueChanged As EventHandler

        Private colorValue As Color

        Public Property Color As Color
            Get
                Return colorValue
            End Get
            Set(value As Color)
                If value = colorValue Then Return
                colorValue = value
                BackColor = value
                RaiseEvent EditValueChanged(Me, EventArgs.Empty)
            End Set
        End Property

        Public Property EditValue As Object
            Get
                Return Color
            End Get
            Set(value As Object)
                Color = CType(value, Color)
            End Set
        End Property

        Protected Overrides Sub OnClick(e As EventArgs)
            MyBase.OnClick(e)
            Using dialog As New ColorDialog With {.Color = Color}
                If dialog.ShowDialog() = DialogResult.OK Then Color = dialog.Color
            End Using
        End Sub
    End Class

    Public Class PictureEdit
        Inherits PictureBox
        Public ReadOnly Property Properties As New RepositoryItem

        Public Property EditValue As Object
            Get
                Return Image
            End Get
            Set(value As Object)
                Image = TryCast(value, Image)
                ' Properties.SizeMode is not read, and any value set is stretched to the box,
                ' whereas a DevExpress PictureEdit draws its picture by Properties.SizeMode.
                SizeMode = PictureBoxSizeMode.StretchImage
            End Set
        End Property
    End Class

    ''' <summary>Holds an SVG picture; no SVG renderer is rebuilt, so the box stays blank.</summary>
    Public Class SvgImageBox
        Inherits Control
        Implements ISupportInitialize
        Public Property SizeMode As SvgImageSizeMode
        Public Property SvgImage As Svg.SvgImage

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class MarqueeProgressBarControl
        Inherits ProgressBar
        Public ReadOnly Property Properties As New RepositoryItem
        Public Property EditValue As Object

        Public Sub New()
            Style = ProgressBarStyle.Marquee
        End Sub
    End Class

    Public Class XtraOpenFileDialog
        Inherits Component
        Private ReadOnly dialog As New OpenFileDialog

        Public Sub New(container As IContainer)
            container.Add(Me)
        End Sub

        Public Property InitialDirectory As String
            Get
                Return dialog.InitialDirectory
            End Get
            Set(value As String)
                dialog.InitialDirectory = value
            End Set
        End Property

        Public Property Filter As String
            Get
                Return dialog.Filter
            End Get
            Set(value As String)
                dialog.Filter = value
            End Set
        End Property

        Public Property FileName As String
            Get
                Return dialog.FileName
            End Get
            Set(value As String)
                dialog.FileName = value
            End Set
        End Property

        Public Function ShowDialog() As DialogResult
            Return dialog.ShowDialog()
        End Function
    End Class

    Public Class XtraMessageBox
        Public Shared Function Show(text As String, caption As String, buttons As MessageBoxButtons, icon As MessageBoxIcon) As DialogResult
            Return MessageBox.Show(text, caption, buttons, icon)
        End Function
    End Class

    Public Class WindowsFormsSettings
        Public Shared Property TrackWindowsAppMode As DefaultBoolean
        Public Shared Property TrackWindowsAccentColor As DefaultBoolean
    End Class
End Namespace
