Partial Class OpticalDetailForm
    Inherits System.Windows.Forms.Form

    ''' <summary>The delegate of the form's own TextChanged event, as OpticalJobListForm and OpticalToolCalcForm declare it.</summary>
    Public Delegate Sub TextChangedEventHandler(ByVal sender As Object, ByVal e As EventArgs)

End Class
