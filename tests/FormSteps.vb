''' <summary>
''' Reaches the Private steps and fields of the forms by reflection, and puts a shipped settings
''' file where Settings reads it.
''' </summary>
Module FormSteps

    Private Const mcFLAGS As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public

    ''' <summary>
    ''' Settings reads &lt;ProductName&gt;.xml beside the program. Under the test host, with no
    ''' entry assembly, that is the host's folder and the name of the part that asks.
    ''' </summary>
    Public Function SettingsFile(ByVal sPart As String) As String
        Return Path.Combine(Application.StartupPath, sPart & ".xml")
    End Function

    Public Function CallStep(ByVal oForm As Object, ByVal sName As String, ByVal ParamArray aArguments() As Object) As Object
        Return oForm.GetType().GetMethod(sName, mcFLAGS).Invoke(oForm, aArguments)
    End Function

    Public Function GetField(ByVal oForm As Object, ByVal sName As String) As Object
        Return oForm.GetType().GetField(sName, mcFLAGS).GetValue(oForm)
    End Function

    Public Sub SetField(ByVal oForm As Object, ByVal sName As String, ByVal oValue As Object)
        oForm.GetType().GetField(sName, mcFLAGS).SetValue(oForm, oValue)
    End Sub

    Public Function DataFile(ByVal sName As String) As String
        Return Path.Combine(AppDomain.CurrentDomain.BaseDirectory, sName)
    End Function

    Public Sub InstallSettings(ByVal sPart As String)
        File.Copy(DataFile(sPart & ".xml"), SettingsFile(sPart), True)
    End Sub

    ''' <summary>
    ''' Starts SQLDocumenter's main form as its Load does, then reads a script line by line
    ''' through the form's own parser, as Get Files does after its file dialog.
    ''' </summary>
    Public Function LoadScript(ByVal sScript As String) As SQLDocumenter.frmLoadSQLProject
        Dim oForm As New SQLDocumenter.frmLoadSQLProject
        InstallSettings("SQLDocumenter")
        CallStep(oForm, "frmLoadSQLProject_Load", Nothing, EventArgs.Empty)
        SetField(oForm, "ocListTables", New ArrayList)
        For Each sLine As String In File.ReadAllLines(DataFile(sScript))
            CallStep(oForm, "ParseSQLLine", sLine)
        Next
        Return oForm
    End Function

End Module

''' <summary>
''' Test classes that install a settings file inherit this, so the file goes when each test ends.
''' </summary>
Public MustInherit Class InstalledSettings
    Implements IDisposable

    Public Sub Dispose() Implements IDisposable.Dispose
        File.Delete(SettingsFile("SQLDocumenter"))
        File.Delete(SettingsFile("Documenter"))
    End Sub

End Class

''' <summary>
''' Answers the dialogs that a step opens, as its user would: a file dialog gets sFileName and
''' Open, and a message box is read and closed. What each message box said is kept in order.
''' </summary>
Public Class DialogAnswerer
    Implements IDisposable

    Private WithEvents oTimer As New Timer With {.Interval = 100}
    Public ReadOnly ocSaid As New List(Of String)
    Public sFileName As String

    Public Sub New()
        oTimer.Start()
    End Sub

    Private Sub Answer(ByVal sender As Object, ByVal e As EventArgs) Handles oTimer.Tick
        For Each oDialog As Form In Application.OpenForms.Cast(Of Form).Where(Function(o) o.Modal).ToList()
            ' Mono's message box keeps its text in this field.
            Dim oText As FieldInfo = oDialog.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic)
            If oText IsNot Nothing Then
                ocSaid.Add(CStr(oText.GetValue(oDialog)))
                oDialog.Close()
            Else
                Dim ocControls As List(Of Control) = AllControls(oDialog)
                ocControls.OfType(Of ComboBox).First(Function(o) o.DropDownStyle = ComboBoxStyle.DropDown).Text = sFileName
                ocControls.OfType(Of Button).First(Function(o) o.Text = "Open").PerformClick()
            End If
        Next
    End Sub

    Private Function AllControls(ByVal oParent As Control) As List(Of Control)
        Dim ocControls As New List(Of Control)
        For Each oControl As Control In oParent.Controls
            ocControls.Add(oControl)
            ocControls.AddRange(AllControls(oControl))
        Next
        Return ocControls
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        oTimer.Dispose()
    End Sub

End Class
