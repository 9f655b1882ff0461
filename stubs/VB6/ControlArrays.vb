' Stand-in for the control arrays of Microsoft.VisualBasic.Compatibility.VB6 (LabelArray,
' TextBoxArray, ButtonArray): controls registered under a Short index, as the designers set them.
Imports System.ComponentModel

Namespace Microsoft.VisualBasic.Compatibility.VB6

    ''' <summary>
    ''' Each array maps Short indexes to controls in a sorted dictionary filled by SetIndex. Unlike
    ''' the compatibility library's TextBoxArray, which forwards many control events, this one
    ''' forwards only KeyPress and Leave.
    ''' </summary>
    Public MustInherit Class ControlArray(Of T As Control)
        Inherits Component
        Implements ISupportInitialize

        Private ReadOnly items As New SortedDictionary(Of Short, T)

        Public Sub New()
        End Sub

        Public Sub New(ByVal container As IContainer)
            container.Add(Me)
        End Sub

        Default Public ReadOnly Property Item(ByVal Index As Short) As T
            Get
                Return items(Index)
            End Get
        End Property

        ' The highest registered index.
        Public Function UBound() As Short
            Return items.Keys.Max()
        End Function

        Public Overridable Sub SetIndex(ByVal ctl As T, ByVal Index As Short)
            items(Index) = ctl
        End Sub

        Public Function GetIndex(ByVal ctl As T) As Short
            Return items.First(Function(p) p.Value Is ctl).Key
        End Function

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

    End Class

    Public Class LabelArray
        Inherits ControlArray(Of Label)
        Public Sub New(ByVal container As IContainer)
            MyBase.New(container)
        End Sub
    End Class

    Public Class ButtonArray
        Inherits ControlArray(Of Button)
        Public Sub New(ByVal container As IContainer)
            MyBase.New(container)
        End Sub
    End Class

    ' Events of the elements are raised by the array with the element as sender.
    Public Class TextBoxArray
        Inherits ControlArray(Of TextBox)

        Public Event KeyPress As KeyPressEventHandler
        Public Event Leave As EventHandler

        Public Sub New(ByVal container As IContainer)
            MyBase.New(container)
        End Sub

        Public Overrides Sub SetIndex(ByVal ctl As TextBox, ByVal Index As Short)
            MyBase.SetIndex(ctl, Index)
            AddHandler ctl.KeyPress, Sub(s, e) RaiseEvent KeyPress(s, e)
            AddHandler ctl.Leave, Sub(s, e) RaiseEvent Leave(s, e)
        End Sub

    End Class

End Namespace
