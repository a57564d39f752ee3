' Stand-in for DataGridViewColumnCollection.GetFirstColumn and GetNextColumn, which Mono's Windows
' Forms leave unimplemented (they give Nothing): the laps grid's copy to the clipboard
' (btnExportarLaps_Click) walks its visible columns with them. Declared in the program's own
' namespace, CardClient.DataGridView is the DataGridView that the copy names; its Columns walk the
' grid's columns in display order.

Namespace CardClient

    Public Class DataGridView
        Inherits System.Windows.Forms.DataGridView

        Public Shadows ReadOnly Property Columns As Columnas
            Get
                Return New Columnas(MyBase.Columns)
            End Get
        End Property
    End Class

    Public Class Columnas
        Private ReadOnly Todas As DataGridViewColumnCollection

        Public Sub New(Todas As DataGridViewColumnCollection)
            Me.Todas = Todas
        End Sub

        Public Function GetFirstColumn(Incluir As DataGridViewElementStates) As DataGridViewColumn
            Return GetNextColumn(Nothing, Incluir, DataGridViewElementStates.None)
        End Function

        ''' <summary>
        ''' The next column after Actual (the first when Nothing) in display order that has every
        ''' state of Incluir and none of Excluir.
        ''' </summary>
        Public Function GetNextColumn(Actual As DataGridViewColumn, Incluir As DataGridViewElementStates, Excluir As DataGridViewElementStates) As DataGridViewColumn
            Return Todas.Cast(Of DataGridViewColumn).
                Where(Function(c) (c.State And Incluir) = Incluir And (c.State And Excluir) = 0 And (Actual Is Nothing OrElse c.DisplayIndex > Actual.DisplayIndex)).
                OrderBy(Function(c) c.DisplayIndex).FirstOrDefault()
        End Function
    End Class

End Namespace
