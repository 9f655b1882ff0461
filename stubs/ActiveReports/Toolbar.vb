' Stands in for DataDynamics ActiveReports 3's viewer toolbar: tools, buttons and ToolClick data.
Namespace DataDynamics.ActiveReports.Toolbar

    Public Enum ButtonStyle
        PushButton
        ToggleButton
        DropDownRight
        ImageAndText
    End Enum

    ' A plain Tool shows as a separator.
    Public Class Tool
        Public Property Id As Integer
        Public Property Caption As String = ""
        Public Property ToolTip As String = ""
    End Class

    Public Class Button
        Inherits Tool
        Public Property ImageIndex As Integer
        Public Property ButtonStyle As ButtonStyle = ButtonStyle.PushButton
    End Class

    Public Class ToolClickEventArgs
        Inherits EventArgs
        Public ReadOnly Property Tool As Tool

        Friend Sub New(ByVal tool As Tool)
            Me.Tool = tool
        End Sub
    End Class

    Public Class ToolsCollection
        Friend ReadOnly List As New List(Of Tool)
        Private ReadOnly owner As ViewerToolbar

        Friend Sub New(ByVal owner As ViewerToolbar)
            Me.owner = owner
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return List.Count
            End Get
        End Property

        Public Sub RemoveAt(ByVal index As Integer)
            List.RemoveAt(index)
            owner.Items.RemoveAt(index)
        End Sub

        Public Sub Insert(ByVal index As Integer, ByVal tool As Tool)
            List.Insert(index, tool)
            owner.Items.Insert(index, owner.MakeItem(tool))
        End Sub
    End Class

    ' The viewer's tool strip; it shows Tools and reports clicks to the viewer.
    Public Class ViewerToolbar
        Inherits ToolStrip
        Public ReadOnly Property Tools As ToolsCollection
        Friend Event ToolClicked(ByVal tool As Tool)

        Public Sub New()
            MyBase.New()
            LayoutStyle = ToolStripLayoutStyle.Flow
            Tools = New ToolsCollection(Me)
        End Sub

        Friend Function MakeItem(ByVal tool As Tool) As ToolStripItem
            ' A Button's ImageIndex and ButtonStyle are never read here, so every Button shows as
            ' a plain text push button, whereas the ActiveReports toolbar draws its image and its
            ' toggle or drop-down style.
            If Not TypeOf tool Is Button Then Return New ToolStripSeparator()
            Dim item As New ToolStripButton(tool.Caption) With {.ToolTipText = tool.ToolTip}
            AddHandler item.Click, Sub() RaiseEvent ToolClicked(tool)
            Return item
        End Function
    End Class

End Namespace
