' Stand-in for the DevExpress WinForms controls that frmActivate uses, which no registry serves:
' only the members the dialog calls, built on the WinForms controls that run under Mono.
Namespace DevExpress.XtraEditors

    ''' <summary>
    ''' A push button whose ToolTip shows through its ToolTipController. The designer sets its
    ''' ToolTipIconType after the controller, so that is only stored (as on a CheckEdit).
    ''' </summary>
    Public Class SimpleButton
        Inherits Button

        Public Property ToolTip As String
        Public Property ToolTipIconType As Utils.ToolTipIconType

        Public WriteOnly Property ToolTipController As Utils.ToolTipController
            Set(value As Utils.ToolTipController)
                value.SetToolTip(Me, ToolTip)
            End Set
        End Property
    End Class

    ''' <summary>
    ''' A check box in the Radio check style, the only one the dialog uses. As a RadioButton it is
    ''' exclusive with the CheckEdits beside it, and the one that loses its check raises
    ''' CheckedChanged before the newly checked one does.
    ''' </summary>
    Public Class CheckEdit
        Inherits RadioButton

        Public ReadOnly Property Properties As CheckEditProperties
        Public Property ToolTip As String
        Public Property ToolTipIconType As Utils.ToolTipIconType

        Public Sub New()
            Properties = New CheckEditProperties(Me)
        End Sub

        Public Property EditValue As Object
            Get
                Return Checked
            End Get
            Set(value As Object)
                Checked = CBool(value)
            End Set
        End Property

        Public WriteOnly Property ToolTipController As Utils.ToolTipController
            Set(value As Utils.ToolTipController)
                value.SetToolTip(Me, ToolTip)
            End Set
        End Property
    End Class

    ''' <summary>A CheckEdit's settings; its Caption is the CheckEdit's text.</summary>
    Public Class CheckEditProperties
        Implements ISupportInitialize

        Private ReadOnly owner As CheckEdit

        Friend Sub New(owner As CheckEdit)
            Me.owner = owner
        End Sub

        Public Property CheckStyle As Controls.CheckStyles
        Public Property RadioGroupIndex As Integer

        Public Property Caption As String
            Get
                Return owner.Text
            End Get
            Set(value As String)
                owner.Text = value
            End Set
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace

Namespace DevExpress.XtraEditors.Controls

    Public Enum CheckStyles
        Standard
        Radio
    End Enum

End Namespace

Namespace DevExpress.XtraBars

    Public Enum BarDockStyle
        None = DockStyle.None
        Bottom = DockStyle.Bottom
    End Enum

    Public Enum BarCanDockStyle
        None
        Bottom
    End Enum

    ''' <summary>
    ''' Puts its StatusBar on its Form when initialisation ends: a status strip, docked as the
    ''' bar's DockStyle says, showing the captions of the bar's linked items.
    ''' </summary>
    Public Class BarManager
        Inherits Component
        Implements ISupportInitialize

        Public ReadOnly Property Bars As New List(Of Bar)
        Public ReadOnly Property DockControls As New List(Of BarDockControl)
        Public ReadOnly Property Items As New List(Of BarItem)
        Public Property Form As Control
        Public Property MaxItemId As Integer
        Public Property StatusBar As Bar

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            Dim strip As New StatusStrip With {.Text = StatusBar.Text, .Dock = StatusBar.DockStyle, .AutoSize = False, .ShowItemToolTips = True}
            For Each link As LinkPersistInfo In StatusBar.LinksPersistInfo
                strip.Items.Add(link.Item.Label)
            Next
            Form.Controls.Add(strip)
        End Sub
    End Class

    Public Class Bar
        Public Property BarName As String
        Public Property CanDockStyle As BarCanDockStyle
        Public Property DockCol As Integer
        Public Property DockRow As Integer
        Public Property DockStyle As BarDockStyle
        Public ReadOnly Property LinksPersistInfo As New List(Of LinkPersistInfo)
        Public ReadOnly Property OptionsBar As New BarOptions
        Public Property Text As String
    End Class

    Public Class BarOptions
        Public Property AllowQuickCustomization As Boolean
        Public Property DrawDragBorder As Boolean
        Public Property UseWholeRow As Boolean
    End Class

    ''' <summary>An item of a bar, shown as a label filling the bar's row.</summary>
    Public Class BarItem
        Friend ReadOnly Label As New ToolStripStatusLabel With {.Spring = True}
        Public Property Id As Integer
        Public Property Name As String

        Public Property Caption As String
            Get
                Return Label.Text
            End Get
            Set(value As String)
                Label.Text = value
            End Set
        End Property

        Public WriteOnly Property Hint As String
            Set(value As String)
                Label.ToolTipText = value
            End Set
        End Property

        ''' <summary>Paints the bar at once, so a new caption shows while the caller is busy.</summary>
        Public Sub Refresh()
            If Label.Owner IsNot Nothing Then Label.Owner.Refresh()
        End Sub
    End Class

    Public Class BarStaticItem
        Inherits BarItem

        Public WriteOnly Property TextAlignment As StringAlignment
            Set(value As StringAlignment)
                Label.TextAlign = {ContentAlignment.MiddleLeft, ContentAlignment.MiddleCenter, ContentAlignment.MiddleRight}(value)
            End Set
        End Property
    End Class

    Public Class LinkPersistInfo
        Public ReadOnly Property Item As BarItem

        Public Sub New(item As BarItem)
            Me.Item = item
        End Sub
    End Class

    ''' <summary>Marks an edge of the form for docked bars; it takes no room of its own.</summary>
    Public Class BarDockControl
        Inherits Control
    End Class

End Namespace

Namespace DevExpress.Utils

    Public Enum ToolTipIconType
        None = ToolTipIcon.None
        Information = ToolTipIcon.Info
    End Enum

    ''' <summary>Shows the tooltips set on it when the mouse rests on their controls, also while
    ''' their form is not the active one (as under Xvfb, where no window manager activates it).</summary>
    Public Class ToolTipController
        Inherits ToolTip

        Public Sub New(container As IContainer)
            MyBase.New(container)
            ShowAlways = True
        End Sub

        Public Property Rounded As Boolean
        Public Property ShowBeak As Boolean

        Public Sub SetToolTipIconType(control As Control, type As ToolTipIconType)
            ToolTipIcon = type
        End Sub
    End Class

End Namespace
