''' <summary>
''' The host's part and no more: opens Documenter's code-style configuration dialog.
''' </summary>
Module Example

    <STAThread()> Sub Main()
        Application.Run(New Documenter.frmConfiguration)
    End Sub

End Module
