' Stand-in for the VSTO runtime (Microsoft.Office.Tools, .Tools.Excel, .Tools.Ribbon): add-in base, ribbon factory and ribbon controls.
Imports System.ComponentModel
Imports System.Drawing

Namespace Microsoft.Office.Tools
    Public MustInherit Class AddInBase
        Public Event Startup As EventHandler
        Public Event Shutdown As EventHandler

        Public MustOverride Sub Initialize(app As Microsoft.Office.Interop.Excel.Application)
        Public MustOverride Function CreateRibbonObjects() As Microsoft.Office.Tools.Ribbon.RibbonBase()

        Public Sub RaiseStartup()
            RaiseEvent Startup(Me, EventArgs.Empty)
        End Sub

        Public Sub RaiseShutdown()
            RaiseEvent Shutdown(Me, EventArgs.Empty)
        End Sub
    End Class
End Namespace

Namespace Microsoft.Office.Tools.Excel
    Public Class ApplicationFactory
        Private ReadOnly mRibbonFactory As New Microsoft.Office.Tools.Ribbon.RibbonFactory

        Public Function GetRibbonFactory() As Microsoft.Office.Tools.Ribbon.RibbonFactory
            Return mRibbonFactory
        End Function
    End Class
End Namespace

Namespace Microsoft.Office.Tools.Ribbon
    Public Delegate Sub RibbonControlEventHandler(sender As Object, e As RibbonControlEventArgs)
    Public Delegate Sub RibbonUIEventHandler(sender As Object, e As RibbonUIEventArgs)

    Public Enum RibbonBoxStyle
        Horizontal = 0
        Vertical = 1
    End Enum

    Public Class RibbonControlEventArgs
        Inherits EventArgs
        Public ReadOnly Property Control As RibbonControl
        Public Sub New(control As RibbonControl)
            Me.Control = control
        End Sub
    End Class

    Public Class RibbonUIEventArgs
        Inherits EventArgs
    End Class

    Public Class RibbonFactory
        Public Function CreateRibbonTab() As RibbonTab
            Return New RibbonTab
        End Function
        Public Function CreateRibbonGroup() As RibbonGroup
            Return New RibbonGroup
        End Function
        Public Function CreateRibbonButton() As RibbonButton
            Return New RibbonButton
        End Function
        Public Function CreateRibbonToggleButton() As RibbonToggleButton
            Return New RibbonToggleButton
        End Function
        Public Function CreateRibbonSplitButton() As RibbonSplitButton
            Return New RibbonSplitButton
        End Function
        Public Function CreateRibbonMenu() As RibbonMenu
            Return New RibbonMenu
        End Function
        Public Function CreateRibbonGallery() As RibbonGallery
            Return New RibbonGallery
        End Function
        Public Function CreateRibbonBox() As RibbonBox
            Return New RibbonBox
        End Function
        Public Function CreateRibbonLabel() As RibbonLabel
            Return New RibbonLabel
        End Function
        Public Function CreateRibbonSeparator() As RibbonSeparator
            Return New RibbonSeparator
        End Function
        Public Function CreateRibbonDropDownItem() As RibbonDropDownItem
            Return New RibbonDropDownItem
        End Function
    End Class

    Public MustInherit Class RibbonBase
        Inherits Component
        Public Event Load As RibbonUIEventHandler
        Public ReadOnly Property Factory As RibbonFactory
        Public Property Name As String
        Public Property RibbonType As String
        Public ReadOnly Property Tabs As IList(Of RibbonTab) = New List(Of RibbonTab)

        Protected Sub New(factory As RibbonFactory)
            Me.Factory = factory
        End Sub

        ''' <summary>
        ''' Empty in this stub, so SuspendLayout holds nothing back and ResumeLayout has nothing to
        ''' apply. In VSTO, this pair suspends and then resumes the ribbon's layout logic.
        ''' </summary>
        Public Sub SuspendLayout()
        End Sub

        Public Sub ResumeLayout(Optional performLayout As Boolean = True)
        End Sub

        Public Sub RaiseLoad()
            RaiseEvent Load(Me, New RibbonUIEventArgs)
        End Sub
    End Class

    Public MustInherit Class RibbonCollectionBase
        Private ReadOnly mRibbons As List(Of RibbonBase)

        Protected Sub New(ribbons As IEnumerable(Of RibbonBase))
            mRibbons = New List(Of RibbonBase)(ribbons)
        End Sub

        Protected Function GetRibbon(Of T As RibbonBase)() As T
            Return mRibbons.OfType(Of T)().FirstOrDefault()
        End Function
    End Class

    ''' <summary>Base of every ribbon element; Changed tells the host window to redraw it.</summary>
    Public MustInherit Class RibbonComponent
        Inherits Component
        Friend Event Changed As EventHandler
        Private mLabel As String, mVisible As Boolean = True

        Public Property Name As String

        Public Property Label As String
            Get
                Return mLabel
            End Get
            Set(value As String)
                mLabel = value : OnChanged()
            End Set
        End Property

        Public Property Visible As Boolean
            Get
                Return mVisible
            End Get
            Set(value As Boolean)
                mVisible = value : OnChanged()
            End Set
        End Property

        Protected Sub OnChanged()
            RaiseEvent Changed(Me, EventArgs.Empty)
        End Sub

        ''' <summary>
        ''' These three layout methods are empty here. In VSTO, a ribbon component's SuspendLayout,
        ''' ResumeLayout and PerformLayout pause, resume and force its layout.
        ''' </summary>
        Public Sub SuspendLayout()
        End Sub

        Public Sub ResumeLayout(Optional performLayout As Boolean = True)
        End Sub

        Public Sub PerformLayout()
        End Sub
    End Class

    Public Class RibbonTab
        Inherits RibbonComponent
        Public ReadOnly Property Groups As IList(Of RibbonGroup) = New List(Of RibbonGroup)
    End Class

    Public Class RibbonGroup
        Inherits RibbonComponent
        Public ReadOnly Property Items As IList(Of RibbonControl) = New List(Of RibbonControl)
    End Class

    Public Class RibbonDropDownItem
        Inherits RibbonComponent
        Public Property OfficeImageId As String
    End Class

    Public MustInherit Class RibbonControl
        Inherits RibbonComponent
        Public Event Click As RibbonControlEventHandler
        Private mEnabled As Boolean = True

        Public Property Enabled As Boolean
            Get
                Return mEnabled
            End Get
            Set(value As Boolean)
                mEnabled = value : OnChanged()
            End Set
        End Property

        ''' <summary>Raises Click as Office does when the user clicks the control.</summary>
        Public Overridable Sub PerformClick()
            RaiseEvent Click(Me, New RibbonControlEventArgs(Me))
        End Sub
    End Class

    ''' <summary>A control that shows a caption with an image (button, toggle, split button, menu, gallery).</summary>
    Public MustInherit Class RibbonImageControl
        Inherits RibbonControl
        Private mImage As Image

        Public Property ControlSize As Microsoft.Office.Core.RibbonControlSize
        Public Property OfficeImageId As String
        Public Property ShowImage As Boolean

        Public Property Image As Image
            Get
                Return mImage
            End Get
            Set(value As Image)
                mImage = value : OnChanged()
            End Set
        End Property
    End Class

    Public Class RibbonButton
        Inherits RibbonImageControl
        Public Property SuperTip As String
    End Class

    Public Class RibbonToggleButton
        Inherits RibbonImageControl
        Private mChecked As Boolean

        Public Property Checked As Boolean
            Get
                Return mChecked
            End Get
            Set(value As Boolean)
                mChecked = value : OnChanged()
            End Set
        End Property

        ''' <summary>Office flips Checked before it raises Click.</summary>
        Public Overrides Sub PerformClick()
            Checked = Not Checked
            MyBase.PerformClick()
        End Sub
    End Class

    Public Class RibbonSplitButton
        Inherits RibbonImageControl
        Public ReadOnly Property Items As IList(Of RibbonControl) = New List(Of RibbonControl)
    End Class

    Public Class RibbonMenu
        Inherits RibbonImageControl
        Public Property ItemSize As Microsoft.Office.Core.RibbonControlSize
        Public ReadOnly Property Items As IList(Of RibbonControl) = New List(Of RibbonControl)
    End Class

    Public Class RibbonGallery
        Inherits RibbonImageControl
        Public Property ColumnCount As Integer
        Public Property ItemImageSize As Size
        Public Property ShowItemSelection As Boolean
        Public Property SelectedItem As RibbonDropDownItem
        Public ReadOnly Property Items As IList(Of RibbonDropDownItem) = New List(Of RibbonDropDownItem)
    End Class

    Public Class RibbonBox
        Inherits RibbonControl
        Public Property BoxStyle As RibbonBoxStyle
        Public ReadOnly Property Items As IList(Of RibbonControl) = New List(Of RibbonControl)
    End Class

    Public Class RibbonLabel
        Inherits RibbonControl
    End Class

    Public Class RibbonSeparator
        Inherits RibbonControl
    End Class
End Namespace
