' Stand-in for the VB6 compatibility library (Microsoft.VisualBasic.Compatibility), which can't
' be had here: only the members the samples call.

''' <summary>A VB6 control array of labels, as the upgraded designers build it.</summary>
Public Class LabelArray
    Inherits System.ComponentModel.Component
    Implements System.ComponentModel.ISupportInitialize

    Private ReadOnly mLabels As New Collections.Generic.Dictionary(Of Short, Label)

    Public Sub New(ByVal Container As System.ComponentModel.IContainer)
        Container.Add(Me)
    End Sub

    ''' <summary>Puts the label into the array at the index.</summary>
    Public Sub SetIndex(ByVal o As Label, ByVal Index As Short)
        mLabels(Index) = o
    End Sub

    Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
    End Sub

    Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
    End Sub
End Class

Public Module Support
    ''' <summary>The text of the list's item at the index, as the list shows it.</summary>
    Public Function GetItemString(ByVal oListBox As ComboBox, ByVal nIndex As Integer) As String
        Return oListBox.GetItemText(oListBox.Items(nIndex))
    End Function

    Public Function GetItemString(ByVal oListBox As ListBox, ByVal nIndex As Integer) As String
        Return oListBox.GetItemText(oListBox.Items(nIndex))
    End Function
End Module
