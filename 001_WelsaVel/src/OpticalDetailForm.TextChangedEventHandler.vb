Partial Class OpticalDetailForm
    ' The delegate of the form's own TextChanged event (OpticalDetailForm.vb), as OpticalToolCalcForm declares it.
    Public Delegate Sub TextChangedEventHandler(ByVal sender As Object, ByVal e As EventArgs)
End Class
