Imports System.Diagnostics

Public Class frmAbout
	Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

	Public Sub New()
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()

	End Sub

#End Region

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
            Me.Close()

     End Sub

    Private Sub lnkCompany_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkCompany.LinkClicked
        Dim prc As Process
        Dim psi As New ProcessStartInfo
        Dim sCompany As String
        ' The visible link text is the address handed to Internet Explorer, so editing the label's
        ' text changes what opens.
        sCompany = lnkCompany.Text
        psi.FileName = "IExplore.exe"
        psi.Arguments = sCompany
        prc = Process.Start(psi)
        ' The browser goes on running; only this handle to it is released.
        If Not prc Is Nothing Then prc.Dispose()
    End Sub
End Class
