' Stand-in for the VB6 compatibility library's LabelArray (not to be had here): only the members
' that Form1.Designer.vb calls. It keeps each label at its index.

Namespace Microsoft.VisualBasic.Compatibility.VB6
    Public Class LabelArray
        Inherits Component
        Implements ISupportInitialize

        Private ReadOnly m_labels As New Dictionary(Of Short, Label)

        Public Sub New(ByVal container As IContainer)
            container.Add(Me)
        End Sub

        Public Sub SetIndex(ByVal o As Label, ByVal index As Short)
            m_labels(index) = o
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class
End Namespace
