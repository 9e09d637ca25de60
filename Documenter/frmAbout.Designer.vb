<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAbout
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents lblComment2 As System.Windows.Forms.Label
    Friend WithEvents lblCopyright As System.Windows.Forms.Label
    Friend WithEvents lnkCompany As System.Windows.Forms.LinkLabel
    Friend WithEvents lblAdress As System.Windows.Forms.Label
    Friend WithEvents lblPhones As System.Windows.Forms.Label
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lblComment1 As System.Windows.Forms.Label

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.lblName = New System.Windows.Forms.Label
        Me.lblComment1 = New System.Windows.Forms.Label
        Me.lblComment2 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.lblCopyright = New System.Windows.Forms.Label
        Me.lblAdress = New System.Windows.Forms.Label
        Me.lblPhones = New System.Windows.Forms.Label
        Me.lnkCompany = New System.Windows.Forms.LinkLabel
        Me.cmdClose = New System.Windows.Forms.Button
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'PictureBox1
        '
        Me.PictureBox1.Location = New System.Drawing.Point(12, 12)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(64, 64)
        Me.PictureBox1.TabStop = False
        '
        'lblName
        '
        Me.lblName.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
        Me.lblName.Location = New System.Drawing.Point(88, 12)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(300, 24)
        Me.lblName.Text = "Documenter"
        '
        'lblComment1
        '
        Me.lblComment1.Location = New System.Drawing.Point(88, 40)
        Me.lblComment1.Name = "lblComment1"
        Me.lblComment1.Size = New System.Drawing.Size(300, 18)
        Me.lblComment1.Text = "Writes HTML documentation of code and SQL scripts."
        '
        'lblComment2
        '
        Me.lblComment2.Location = New System.Drawing.Point(88, 58)
        Me.lblComment2.Name = "lblComment2"
        Me.lblComment2.Size = New System.Drawing.Size(300, 18)
        Me.lblComment2.Text = "Open the HTML pages in any web browser."
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lblCopyright)
        Me.GroupBox1.Controls.Add(Me.lblAdress)
        Me.GroupBox1.Controls.Add(Me.lblPhones)
        Me.GroupBox1.Controls.Add(Me.lnkCompany)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 86)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(376, 100)
        Me.GroupBox1.TabStop = False
        '
        'lblCopyright
        '
        Me.lblCopyright.Location = New System.Drawing.Point(8, 18)
        Me.lblCopyright.Name = "lblCopyright"
        Me.lblCopyright.Size = New System.Drawing.Size(360, 18)
        Me.lblCopyright.Text = "Copyright (C) its authors."
        '
        'lblAdress
        '
        Me.lblAdress.Location = New System.Drawing.Point(8, 38)
        Me.lblAdress.Name = "lblAdress"
        Me.lblAdress.Size = New System.Drawing.Size(360, 18)
        '
        'lblPhones
        '
        Me.lblPhones.Location = New System.Drawing.Point(8, 58)
        Me.lblPhones.Name = "lblPhones"
        Me.lblPhones.Size = New System.Drawing.Size(360, 18)
        '
        'lnkCompany
        '
        Me.lnkCompany.Location = New System.Drawing.Point(8, 78)
        Me.lnkCompany.Name = "lnkCompany"
        Me.lnkCompany.Size = New System.Drawing.Size(360, 18)
        Me.lnkCompany.TabIndex = 1
        Me.lnkCompany.TabStop = True
        Me.lnkCompany.Text = "http://localhost/"
        '
        'cmdClose
        '
        Me.cmdClose.Location = New System.Drawing.Point(313, 196)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(75, 23)
        Me.cmdClose.TabIndex = 0
        Me.cmdClose.Text = "&Close"
        '
        'frmAbout
        '
        Me.AcceptButton = Me.cmdClose
        Me.CancelButton = Me.cmdClose
        Me.ClientSize = New System.Drawing.Size(400, 231)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.lblName)
        Me.Controls.Add(Me.lblComment1)
        Me.Controls.Add(Me.lblComment2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.cmdClose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAbout"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "About"
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
