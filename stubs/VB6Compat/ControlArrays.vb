' Stand-in for the control arrays of the VB6 compatibility library: controls of one kind that
' a form numbers with SetIndex and reads back by index.
Imports System.Collections.Generic
Imports System.ComponentModel
Imports System.Windows.Forms

Namespace Microsoft.VisualBasic.Compatibility.VB6

    Public Class ControlArray(Of T As Control)
        Inherits Component
        Implements ISupportInitialize

        Private ReadOnly Controls As New Dictionary(Of Short, T)

        Public Sub New(ByVal Container As IContainer)
            Container.Add(Me)
        End Sub

        Public Overridable Sub SetIndex(ByVal Ctl As T, ByVal Index As Short)
            Controls(Index) = Ctl
        End Sub

        Public Function GetIndex(ByVal Ctl As T) As Short
            For Each Pair As KeyValuePair(Of Short, T) In Controls
                If Pair.Value Is Ctl Then Return Pair.Key
            Next
            Return -1
        End Function

        Default Public ReadOnly Property Item(ByVal Index As Short) As T
            Get
                Return Controls(Index)
            End Get
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class LabelArray
        Inherits ControlArray(Of Label)

        Public Sub New(ByVal Container As IContainer)
            MyBase.New(Container)
        End Sub
    End Class

    Public Class ButtonArray
        Inherits ControlArray(Of Button)

        ''' <summary>Raised with the clicked button as sender.</summary>
        Public Event Click As EventHandler

        Public Sub New(ByVal Container As IContainer)
            MyBase.New(Container)
        End Sub

        Public Overrides Sub SetIndex(ByVal Ctl As Button, ByVal Index As Short)
            MyBase.SetIndex(Ctl, Index)
            ' Only Click is forwarded in this stub, hooked as each button is indexed, whereas the
            ' real ButtonArray relays many more of its buttons' events.
            AddHandler Ctl.Click, Sub(Sender As Object, E As EventArgs) RaiseEvent Click(Sender, E)
        End Sub
    End Class

End Namespace
