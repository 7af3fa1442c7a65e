''' <summary>
''' The main window's evidence grid. Mono's DataGrid reports row 0 as current when its list is
''' empty, where Windows reports -1, which the main window's commands take as no card.
''' </summary>
Public Class EvidenceGrid
    Inherits DataGrid

    Public Shadows Property CurrentRowIndex As Integer
        Get
            If ListManager IsNot Nothing AndAlso ListManager.Count = 0 Then Return -1
            Return MyBase.CurrentRowIndex
        End Get
        Set(ByVal value As Integer)
            MyBase.CurrentRowIndex = value
        End Set
    End Property
End Class
