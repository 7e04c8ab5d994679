' Stand-in for CheckBoxArray of the VB6 compatibility library, which can't be had here: a control
' array that gives each CheckBox the index SetIndex sets. It holds just what the NATOC sample's
' form and its Designer call.
Imports System.ComponentModel

Public Class CheckBoxArray
    Inherits Component
    Implements ISupportInitialize

    Private ReadOnly boxes As New Dictionary(Of Short, CheckBox)

    Public Sub New(container As IContainer)
        container.Add(Me)
    End Sub

    Public Sub SetIndex(box As CheckBox, index As Short)
        boxes(index) = box
    End Sub

    Default Public ReadOnly Property Item(index As Short) As CheckBox
        Get
            Return boxes(index)
        End Get
    End Property

    Public Sub BeginInit() Implements ISupportInitialize.BeginInit
    End Sub

    Public Sub EndInit() Implements ISupportInitialize.EndInit
    End Sub
End Class
