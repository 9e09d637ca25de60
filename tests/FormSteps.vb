''' <summary>
''' Reaches the Private steps and fields of SQLDocumenter's main form by reflection, as the issue
''' allows where the form keeps its steps Private.
''' </summary>
Module FormSteps

    Private Const mcFLAGS As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public

    Public Function CallStep(ByVal oForm As Object, ByVal sName As String, ByVal ParamArray aArguments() As Object) As Object
        Return oForm.GetType().GetMethod(sName, mcFLAGS).Invoke(oForm, aArguments)
    End Function

    Public Function GetField(ByVal oForm As Object, ByVal sName As String) As Object
        Return oForm.GetType().GetField(sName, mcFLAGS).GetValue(oForm)
    End Function

    Public Sub SetField(ByVal oForm As Object, ByVal sName As String, ByVal oValue As Object)
        oForm.GetType().GetField(sName, mcFLAGS).SetValue(oForm, oValue)
    End Sub

End Module
