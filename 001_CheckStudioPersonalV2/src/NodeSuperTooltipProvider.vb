Imports DevComponents.DotNetBar

''' <summary>
''' Adapts a Windows Forms TreeNode to the DotNetBar ISuperTooltipInfoProvider interface. Show and
''' Hide only raise DisplayTooltip and HideTooltip for subscribers to act on, and ComponentRectangle
''' reports where the node sits on screen.
''' </summary>
Public Class NodeSuperTooltipProvider
    Inherits ComponentModel.Component
    Implements ISuperTooltipInfoProvider

    ''' <summary>
    ''' Set once by the constructor and read on every ComponentRectangle query.
    ''' </summary>
    Private m_Node As Windows.Forms.TreeNode
    ''' <summary>
    ''' Creates new NodeSuperTooltipProvider
    ''' </summary>
    Public Sub New(ByVal node As Windows.Forms.TreeNode)
        m_Node = node
    End Sub

    ''' <summary>
    ''' Displays tooltip.
    ''' </summary>
    Public Sub Show() Implements DevComponents.DotNetBar.ISuperTooltipInfoProvider.Show
        RaiseEvent DisplayTooltip(Me, New System.EventArgs())
    End Sub


    ''' <summary>
    ''' Hides tooltip
    ''' </summary>
    Public Sub Hide() Implements DevComponents.DotNetBar.ISuperTooltipInfoProvider.Hide
        RaiseEvent HideTooltip(Me, New System.EventArgs())
    End Sub

    Public ReadOnly Property ComponentRectangle() As System.Drawing.Rectangle _
    Implements DevComponents.DotNetBar.ISuperTooltipInfoProvider.ComponentRectangle
        Get
            Dim rectNode As Drawing.Rectangle = m_Node.Bounds
            ' Bounds is relative to the TreeView's client area, so only the location is converted
            ' to screen coordinates and the size stays unchanged; the node must belong to a
            ' TreeView when this runs.
            rectNode.Location = m_Node.TreeView.PointToScreen(rectNode.Location)
            Return rectNode
        End Get
    End Property

    ''' <summary>
    ''' Occurs when tooltip should be displayed
    ''' </summary>
    Public Event DisplayTooltip(ByVal sender As Object, ByVal e As System.EventArgs) Implements DevComponents.DotNetBar.ISuperTooltipInfoProvider.DisplayTooltip

    ''' <summary>
    ''' Occurs when tooltip should be hidden.
    ''' </summary>
    Public Event HideTooltip(ByVal sender As Object, ByVal e As System.EventArgs) Implements DevComponents.DotNetBar.ISuperTooltipInfoProvider.HideTooltip

End Class
