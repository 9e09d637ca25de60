Partial Class frmConfiguration
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents dlgFont As System.Windows.Forms.FontDialog
    Friend WithEvents dlgColor As System.Windows.Forms.ColorDialog
    Friend WithEvents txtComments As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txtReservedWords As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents txtTOC As System.Windows.Forms.TextBox
    Friend WithEvents txtProject As System.Windows.Forms.TextBox
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents cmdLiteralsColor As System.Windows.Forms.Button
    Friend WithEvents cmdLiteralsFont As System.Windows.Forms.Button
    Friend WithEvents cmdReservedWordsColor As System.Windows.Forms.Button
    Friend WithEvents cmdReservedWordsFont As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cmdCommentsColor As System.Windows.Forms.Button
    Friend WithEvents cmdCommentsFont As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cmdProjectColor As System.Windows.Forms.Button
    Friend WithEvents cmdProjectFont As System.Windows.Forms.Button
    Friend WithEvents cmdTOCColor As System.Windows.Forms.Button
    Friend WithEvents txtElementName As System.Windows.Forms.TextBox
    Friend WithEvents cmdTOCFont As System.Windows.Forms.Button
    Friend WithEvents txtLiterals As System.Windows.Forms.TextBox
    Friend WithEvents cmdDelimiterColor As System.Windows.Forms.Button
    Friend WithEvents cmdElementNameFont As System.Windows.Forms.Button
    Friend WithEvents cmdDelimiterFont As System.Windows.Forms.Button
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents txtDelimiter As System.Windows.Forms.TextBox
    Friend WithEvents cmdOtherTextColor As System.Windows.Forms.Button
    Friend WithEvents cmdElementNameColor As System.Windows.Forms.Button
    Friend WithEvents cmdOtherTextFont As System.Windows.Forms.Button
    Friend WithEvents txtOtherText As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cmdRowTitlesColor As System.Windows.Forms.Button
    Friend WithEvents cmdRowTitlesFont As System.Windows.Forms.Button
    Friend WithEvents txtRowTitles As System.Windows.Forms.TextBox
    Friend WithEvents txtRowValues As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmdRowValuesColor As System.Windows.Forms.Button
    Friend WithEvents cmdRowValuesFont As System.Windows.Forms.Button

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.cmdClose = New System.Windows.Forms.Button
        Me.dlgFont = New System.Windows.Forms.FontDialog
        Me.dlgColor = New System.Windows.Forms.ColorDialog
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.cmdElementNameColor = New System.Windows.Forms.Button
        Me.cmdElementNameFont = New System.Windows.Forms.Button
        Me.txtElementName = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.cmdOtherTextColor = New System.Windows.Forms.Button
        Me.cmdOtherTextFont = New System.Windows.Forms.Button
        Me.txtOtherText = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.cmdDelimiterColor = New System.Windows.Forms.Button
        Me.cmdDelimiterFont = New System.Windows.Forms.Button
        Me.txtDelimiter = New System.Windows.Forms.TextBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.cmdCommentsColor = New System.Windows.Forms.Button
        Me.cmdCommentsFont = New System.Windows.Forms.Button
        Me.cmdReservedWordsColor = New System.Windows.Forms.Button
        Me.cmdReservedWordsFont = New System.Windows.Forms.Button
        Me.cmdLiteralsColor = New System.Windows.Forms.Button
        Me.cmdLiteralsFont = New System.Windows.Forms.Button
        Me.txtReservedWords = New System.Windows.Forms.TextBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.txtComments = New System.Windows.Forms.TextBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.txtLiterals = New System.Windows.Forms.TextBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.cmdRowValuesColor = New System.Windows.Forms.Button
        Me.cmdRowValuesFont = New System.Windows.Forms.Button
        Me.txtRowValues = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.cmdRowTitlesColor = New System.Windows.Forms.Button
        Me.cmdRowTitlesFont = New System.Windows.Forms.Button
        Me.txtRowTitles = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.cmdTOCColor = New System.Windows.Forms.Button
        Me.cmdTOCFont = New System.Windows.Forms.Button
        Me.cmdProjectColor = New System.Windows.Forms.Button
        Me.cmdProjectFont = New System.Windows.Forms.Button
        Me.txtTOC = New System.Windows.Forms.TextBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.txtProject = New System.Windows.Forms.TextBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdClose
        '
        Me.cmdClose.Location = New System.Drawing.Point(428, 208)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.TabIndex = 0
        Me.cmdClose.Text = "Close"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.AddRange(New System.Windows.Forms.Control() {Me.cmdElementNameColor, Me.cmdElementNameFont, Me.txtElementName, Me.Label4, Me.cmdOtherTextColor, Me.cmdOtherTextFont, Me.txtOtherText, Me.Label1, Me.cmdDelimiterColor, Me.cmdDelimiterFont, Me.txtDelimiter, Me.Label19, Me.cmdCommentsColor, Me.cmdCommentsFont, Me.cmdReservedWordsColor, Me.cmdReservedWordsFont, Me.cmdLiteralsColor, Me.cmdLiteralsFont, Me.txtReservedWords, Me.Label16, Me.txtComments, Me.Label14, Me.Label15, Me.txtLiterals})
        Me.GroupBox1.Location = New System.Drawing.Point(4, 92)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(500, 112)
        Me.GroupBox1.TabIndex = 30
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Printing DDL Configurations"
        '
        'cmdElementNameColor
        '
        Me.cmdElementNameColor.Location = New System.Drawing.Point(468, 76)
        Me.cmdElementNameColor.Name = "cmdElementNameColor"
        Me.cmdElementNameColor.Size = New System.Drawing.Size(20, 20)
        Me.cmdElementNameColor.TabIndex = 109
        Me.cmdElementNameColor.Text = "C"
        '
        'cmdElementNameFont
        '
        Me.cmdElementNameFont.Location = New System.Drawing.Point(448, 76)
        Me.cmdElementNameFont.Name = "cmdElementNameFont"
        Me.cmdElementNameFont.Size = New System.Drawing.Size(20, 20)
        Me.cmdElementNameFont.TabIndex = 108
        Me.cmdElementNameFont.Text = "F"
        '
        'txtElementName
        '
        Me.txtElementName.AutoSize = False
        Me.txtElementName.Location = New System.Drawing.Point(344, 76)
        Me.txtElementName.Name = "txtElementName"
        Me.txtElementName.TabIndex = 107
        Me.txtElementName.Text = "Element Name"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(256, 76)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(88, 23)
        Me.Label4.TabIndex = 106
        Me.Label4.Text = "Element Name:"
        '
        'cmdOtherTextColor
        '
        Me.cmdOtherTextColor.Location = New System.Drawing.Point(224, 76)
        Me.cmdOtherTextColor.Name = "cmdOtherTextColor"
        Me.cmdOtherTextColor.Size = New System.Drawing.Size(20, 20)
        Me.cmdOtherTextColor.TabIndex = 105
        Me.cmdOtherTextColor.Text = "C"
        '
        'cmdOtherTextFont
        '
        Me.cmdOtherTextFont.Location = New System.Drawing.Point(204, 76)
        Me.cmdOtherTextFont.Name = "cmdOtherTextFont"
        Me.cmdOtherTextFont.Size = New System.Drawing.Size(20, 20)
        Me.cmdOtherTextFont.TabIndex = 104
        Me.cmdOtherTextFont.Text = "F"
        '
        'txtOtherText
        '
        Me.txtOtherText.AutoSize = False
        Me.txtOtherText.Location = New System.Drawing.Point(100, 76)
        Me.txtOtherText.Name = "txtOtherText"
        Me.txtOtherText.TabIndex = 103
        Me.txtOtherText.Text = "Other Text"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 76)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(88, 23)
        Me.Label1.TabIndex = 102
        Me.Label1.Text = "Other Text:"
        '
        'cmdDelimiterColor
        '
        Me.cmdDelimiterColor.Location = New System.Drawing.Point(468, 48)
        Me.cmdDelimiterColor.Name = "cmdDelimiterColor"
        Me.cmdDelimiterColor.Size = New System.Drawing.Size(20, 20)
        Me.cmdDelimiterColor.TabIndex = 101
        Me.cmdDelimiterColor.Text = "C"
        '
        'cmdDelimiterFont
        '
        Me.cmdDelimiterFont.Location = New System.Drawing.Point(448, 48)
        Me.cmdDelimiterFont.Name = "cmdDelimiterFont"
        Me.cmdDelimiterFont.Size = New System.Drawing.Size(20, 20)
        Me.cmdDelimiterFont.TabIndex = 100
        Me.cmdDelimiterFont.Text = "F"
        '
        'txtDelimiter
        '
        Me.txtDelimiter.AutoSize = False
        Me.txtDelimiter.Location = New System.Drawing.Point(344, 48)
        Me.txtDelimiter.Name = "txtDelimiter"
        Me.txtDelimiter.TabIndex = 99
        Me.txtDelimiter.Text = "Delimiters Style"
        '
        'Label19
        '
        Me.Label19.Location = New System.Drawing.Point(256, 48)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(92, 23)
        Me.Label19.TabIndex = 98
        Me.Label19.Text = "Delimiters:"
        '
        'cmdCommentsColor
        '
        Me.cmdCommentsColor.Location = New System.Drawing.Point(468, 20)
        Me.cmdCommentsColor.Name = "cmdCommentsColor"
        Me.cmdCommentsColor.Size = New System.Drawing.Size(20, 20)
        Me.cmdCommentsColor.TabIndex = 97
        Me.cmdCommentsColor.Text = "C"
        '
        'cmdCommentsFont
        '
        Me.cmdCommentsFont.Location = New System.Drawing.Point(448, 20)
        Me.cmdCommentsFont.Name = "cmdCommentsFont"
        Me.cmdCommentsFont.Size = New System.Drawing.Size(20, 20)
        Me.cmdCommentsFont.TabIndex = 96
        Me.cmdCommentsFont.Text = "F"
        '
        'cmdReservedWordsColor
        '
        Me.cmdReservedWordsColor.Location = New System.Drawing.Point(224, 48)
        Me.cmdReservedWordsColor.Name = "cmdReservedWordsColor"
        Me.cmdReservedWordsColor.Size = New System.Drawing.Size(20, 20)
        Me.cmdReservedWordsColor.TabIndex = 81
        Me.cmdReservedWordsColor.Text = "C"
        '
        'cmdReservedWordsFont
        '
        Me.cmdReservedWordsFont.Location = New System.Drawing.Point(204, 48)
        Me.cmdReservedWordsFont.Name = "cmdReservedWordsFont"
        Me.cmdReservedWordsFont.Size = New System.Drawing.Size(20, 20)
        Me.cmdReservedWordsFont.TabIndex = 80
        Me.cmdReservedWordsFont.Text = "F"
        '
        'cmdLiteralsColor
        '
        Me.cmdLiteralsColor.Location = New System.Drawing.Point(224, 20)
        Me.cmdLiteralsColor.Name = "cmdLiteralsColor"
        Me.cmdLiteralsColor.Size = New System.Drawing.Size(20, 20)
        Me.cmdLiteralsColor.TabIndex = 79
        Me.cmdLiteralsColor.Text = "C"
        '
        'cmdLiteralsFont
        '
        Me.cmdLiteralsFont.Location = New System.Drawing.Point(204, 20)
        Me.cmdLiteralsFont.Name = "cmdLiteralsFont"
        Me.cmdLiteralsFont.Size = New System.Drawing.Size(20, 20)
        Me.cmdLiteralsFont.TabIndex = 78
        Me.cmdLiteralsFont.Text = "F"
        '
        'txtReservedWords
        '
        Me.txtReservedWords.AutoSize = False
        Me.txtReservedWords.Location = New System.Drawing.Point(100, 48)
        Me.txtReservedWords.Name = "txtReservedWords"
        Me.txtReservedWords.TabIndex = 63
        Me.txtReservedWords.Text = "Reserved Words Style"
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(8, 48)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(104, 23)
        Me.Label16.TabIndex = 62
        Me.Label16.Text = "Reserved Words:"
        '
        'txtComments
        '
        Me.txtComments.AutoSize = False
        Me.txtComments.Location = New System.Drawing.Point(344, 20)
        Me.txtComments.Name = "txtComments"
        Me.txtComments.TabIndex = 61
        Me.txtComments.Text = "Comments Style"
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(256, 20)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(92, 23)
        Me.Label14.TabIndex = 60
        Me.Label14.Text = "Comments:"
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(8, 20)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(72, 23)
        Me.Label15.TabIndex = 58
        Me.Label15.Text = "Literals:"
        '
        'txtLiterals
        '
        Me.txtLiterals.AutoSize = False
        Me.txtLiterals.Location = New System.Drawing.Point(100, 20)
        Me.txtLiterals.Name = "txtLiterals"
        Me.txtLiterals.TabIndex = 59
        Me.txtLiterals.Text = "Literals Style"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.AddRange(New System.Windows.Forms.Control() {Me.cmdRowValuesColor, Me.cmdRowValuesFont, Me.txtRowValues, Me.Label3, Me.cmdRowTitlesColor, Me.cmdRowTitlesFont, Me.txtRowTitles, Me.Label2, Me.cmdTOCColor, Me.cmdTOCFont, Me.cmdProjectColor, Me.cmdProjectFont, Me.txtTOC, Me.Label17, Me.txtProject, Me.Label18})
        Me.GroupBox2.Location = New System.Drawing.Point(4, 4)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(500, 80)
        Me.GroupBox2.TabIndex = 31
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "General"
        '
        'cmdRowValuesColor
        '
        Me.cmdRowValuesColor.Location = New System.Drawing.Point(472, 52)
        Me.cmdRowValuesColor.Name = "cmdRowValuesColor"
        Me.cmdRowValuesColor.Size = New System.Drawing.Size(20, 20)
        Me.cmdRowValuesColor.TabIndex = 83
        Me.cmdRowValuesColor.Text = "C"
        '
        'cmdRowValuesFont
        '
        Me.cmdRowValuesFont.Location = New System.Drawing.Point(452, 52)
        Me.cmdRowValuesFont.Name = "cmdRowValuesFont"
        Me.cmdRowValuesFont.Size = New System.Drawing.Size(20, 20)
        Me.cmdRowValuesFont.TabIndex = 82
        Me.cmdRowValuesFont.Text = "F"
        '
        'txtRowValues
        '
        Me.txtRowValues.AutoSize = False
        Me.txtRowValues.Location = New System.Drawing.Point(348, 52)
        Me.txtRowValues.Name = "txtRowValues"
        Me.txtRowValues.TabIndex = 81
        Me.txtRowValues.Text = "Row Values"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(260, 52)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(84, 23)
        Me.Label3.TabIndex = 80
        Me.Label3.Text = "Row Values:"
        '
        'cmdRowTitlesColor
        '
        Me.cmdRowTitlesColor.Location = New System.Drawing.Point(228, 52)
        Me.cmdRowTitlesColor.Name = "cmdRowTitlesColor"
        Me.cmdRowTitlesColor.Size = New System.Drawing.Size(20, 20)
        Me.cmdRowTitlesColor.TabIndex = 79
        Me.cmdRowTitlesColor.Text = "C"
        '
        'cmdRowTitlesFont
        '
        Me.cmdRowTitlesFont.Location = New System.Drawing.Point(208, 52)
        Me.cmdRowTitlesFont.Name = "cmdRowTitlesFont"
        Me.cmdRowTitlesFont.Size = New System.Drawing.Size(20, 20)
        Me.cmdRowTitlesFont.TabIndex = 78
        Me.cmdRowTitlesFont.Text = "F"
        '
        'txtRowTitles
        '
        Me.txtRowTitles.AutoSize = False
        Me.txtRowTitles.Location = New System.Drawing.Point(104, 52)
        Me.txtRowTitles.Name = "txtRowTitles"
        Me.txtRowTitles.TabIndex = 77
        Me.txtRowTitles.Text = "Row Titles"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(12, 52)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(72, 23)
        Me.Label2.TabIndex = 76
        Me.Label2.Text = "Row Titles:"
        '
        'cmdTOCColor
        '
        Me.cmdTOCColor.Location = New System.Drawing.Point(472, 24)
        Me.cmdTOCColor.Name = "cmdTOCColor"
        Me.cmdTOCColor.Size = New System.Drawing.Size(20, 20)
        Me.cmdTOCColor.TabIndex = 71
        Me.cmdTOCColor.Text = "C"
        '
        'cmdTOCFont
        '
        Me.cmdTOCFont.Location = New System.Drawing.Point(452, 24)
        Me.cmdTOCFont.Name = "cmdTOCFont"
        Me.cmdTOCFont.Size = New System.Drawing.Size(20, 20)
        Me.cmdTOCFont.TabIndex = 70
        Me.cmdTOCFont.Text = "F"
        '
        'cmdProjectColor
        '
        Me.cmdProjectColor.Location = New System.Drawing.Point(228, 24)
        Me.cmdProjectColor.Name = "cmdProjectColor"
        Me.cmdProjectColor.Size = New System.Drawing.Size(20, 20)
        Me.cmdProjectColor.TabIndex = 69
        Me.cmdProjectColor.Text = "C"
        '
        'cmdProjectFont
        '
        Me.cmdProjectFont.Location = New System.Drawing.Point(208, 24)
        Me.cmdProjectFont.Name = "cmdProjectFont"
        Me.cmdProjectFont.Size = New System.Drawing.Size(20, 20)
        Me.cmdProjectFont.TabIndex = 68
        Me.cmdProjectFont.Text = "F"
        '
        'txtTOC
        '
        Me.txtTOC.AutoSize = False
        Me.txtTOC.Location = New System.Drawing.Point(348, 24)
        Me.txtTOC.Name = "txtTOC"
        Me.txtTOC.TabIndex = 65
        Me.txtTOC.Text = "TOC Style"
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(260, 24)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(84, 23)
        Me.Label17.TabIndex = 64
        Me.Label17.Text = "TOC Titles:"
        '
        'txtProject
        '
        Me.txtProject.AutoSize = False
        Me.txtProject.Location = New System.Drawing.Point(104, 24)
        Me.txtProject.Name = "txtProject"
        Me.txtProject.TabIndex = 63
        Me.txtProject.Text = "Project Sytle"
        '
        'Label18
        '
        Me.Label18.Location = New System.Drawing.Point(12, 24)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(72, 23)
        Me.Label18.TabIndex = 62
        Me.Label18.Text = "Project:"
        '
        'frmConfiguration
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(508, 233)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.GroupBox2, Me.GroupBox1, Me.cmdClose})
        Me.Name = "frmConfiguration"
        Me.Text = "Configuration V1.0"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
