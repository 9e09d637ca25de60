Option Strict On
Option Explicit On 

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

    Friend WithEvents txtComments As System.Windows.Forms.TextBox
    Friend WithEvents lblClass As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txtProperty As System.Windows.Forms.TextBox
    Friend WithEvents txtReservedWords As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents txtClass As System.Windows.Forms.TextBox
    Friend WithEvents cmdClassFont As System.Windows.Forms.Button
    Friend WithEvents cmdClassColor As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtTOC As System.Windows.Forms.TextBox
    Friend WithEvents txtProject As System.Windows.Forms.TextBox
    Friend WithEvents cmdStructuresColor As System.Windows.Forms.Button
    Friend WithEvents cmdStructuresFont As System.Windows.Forms.Button
    Friend WithEvents txtStructure As System.Windows.Forms.TextBox
    Friend WithEvents cmdInterfacesColor As System.Windows.Forms.Button
    Friend WithEvents cmdInterfacesFont As System.Windows.Forms.Button
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents cmdEnumsColor As System.Windows.Forms.Button
    Friend WithEvents cmdEnumsFont As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmdValuesColor As System.Windows.Forms.Button
    Friend WithEvents cmdValuesFont As System.Windows.Forms.Button
    Friend WithEvents cmdUnknownColor As System.Windows.Forms.Button
    Friend WithEvents cmdUnknownFont As System.Windows.Forms.Button
    Friend WithEvents cmdConstructorsColor As System.Windows.Forms.Button
    Friend WithEvents txtInterface As System.Windows.Forms.TextBox
    Friend WithEvents cmdConstructorsFont As System.Windows.Forms.Button
    Friend WithEvents cmdLiteralsColor As System.Windows.Forms.Button
    Friend WithEvents cmdLiteralsFont As System.Windows.Forms.Button
    Friend WithEvents cmdReservedWordsColor As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cmdReservedWordsFont As System.Windows.Forms.Button
    Friend WithEvents cmdCustomMethodsColor As System.Windows.Forms.Button
    Friend WithEvents cmdCustomMethodsFont As System.Windows.Forms.Button
    Friend WithEvents cmdEventsColor As System.Windows.Forms.Button
    Friend WithEvents txtEnum As System.Windows.Forms.TextBox
    Friend WithEvents cmdEventsFont As System.Windows.Forms.Button
    Friend WithEvents cmdMethodColor As System.Windows.Forms.Button
    Friend WithEvents cmdMethodFont As System.Windows.Forms.Button
    Friend WithEvents txtTypeInfo As System.Windows.Forms.TextBox
    Friend WithEvents cmdPropertyColor As System.Windows.Forms.Button
    Friend WithEvents cmdPropertyFont As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cmdTypeInfoColor As System.Windows.Forms.Button
    Friend WithEvents cmdTypeInfoFont As System.Windows.Forms.Button
    Friend WithEvents cmdNestedTypeColor As System.Windows.Forms.Button
    Friend WithEvents cmdNestedTypeFont As System.Windows.Forms.Button
    Friend WithEvents txtValue As System.Windows.Forms.TextBox
    Friend WithEvents cmdCommentsColor As System.Windows.Forms.Button
    Friend WithEvents cmdCommentsFont As System.Windows.Forms.Button
    Friend WithEvents cmdProjectColor As System.Windows.Forms.Button
    Friend WithEvents cmdProjectFont As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cmdTOCColor As System.Windows.Forms.Button
    Friend WithEvents cmdTOCFont As System.Windows.Forms.Button
    Friend WithEvents txtLiterals As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents cmdDelimiterColor As System.Windows.Forms.Button
    Friend WithEvents cmdDelimiterFont As System.Windows.Forms.Button
    Friend WithEvents txtUnknown As System.Windows.Forms.TextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents txtDelimiter As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtNestedType As System.Windows.Forms.TextBox
    Friend WithEvents txtConstructor As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtCustomMethod As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents dlgColor As System.Windows.Forms.ColorDialog
    Friend WithEvents txtEvent As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtMethod As System.Windows.Forms.TextBox
    Friend WithEvents dlgFont As System.Windows.Forms.FontDialog
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cmdClose As System.Windows.Forms.Button

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.cmdClose = New System.Windows.Forms.Button
        Me.dlgFont = New System.Windows.Forms.FontDialog
        Me.dlgColor = New System.Windows.Forms.ColorDialog
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.cmdDelimiterColor = New System.Windows.Forms.Button
        Me.cmdDelimiterFont = New System.Windows.Forms.Button
        Me.txtDelimiter = New System.Windows.Forms.TextBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.cmdCommentsColor = New System.Windows.Forms.Button
        Me.cmdCommentsFont = New System.Windows.Forms.Button
        Me.cmdNestedTypeColor = New System.Windows.Forms.Button
        Me.cmdNestedTypeFont = New System.Windows.Forms.Button
        Me.cmdTypeInfoColor = New System.Windows.Forms.Button
        Me.cmdTypeInfoFont = New System.Windows.Forms.Button
        Me.cmdPropertyColor = New System.Windows.Forms.Button
        Me.cmdPropertyFont = New System.Windows.Forms.Button
        Me.cmdMethodColor = New System.Windows.Forms.Button
        Me.cmdMethodFont = New System.Windows.Forms.Button
        Me.cmdEventsColor = New System.Windows.Forms.Button
        Me.cmdEventsFont = New System.Windows.Forms.Button
        Me.cmdCustomMethodsColor = New System.Windows.Forms.Button
        Me.cmdCustomMethodsFont = New System.Windows.Forms.Button
        Me.cmdReservedWordsColor = New System.Windows.Forms.Button
        Me.cmdReservedWordsFont = New System.Windows.Forms.Button
        Me.cmdLiteralsColor = New System.Windows.Forms.Button
        Me.cmdLiteralsFont = New System.Windows.Forms.Button
        Me.cmdConstructorsColor = New System.Windows.Forms.Button
        Me.cmdConstructorsFont = New System.Windows.Forms.Button
        Me.cmdUnknownColor = New System.Windows.Forms.Button
        Me.cmdUnknownFont = New System.Windows.Forms.Button
        Me.cmdValuesColor = New System.Windows.Forms.Button
        Me.cmdValuesFont = New System.Windows.Forms.Button
        Me.cmdEnumsColor = New System.Windows.Forms.Button
        Me.cmdEnumsFont = New System.Windows.Forms.Button
        Me.cmdInterfacesColor = New System.Windows.Forms.Button
        Me.cmdInterfacesFont = New System.Windows.Forms.Button
        Me.cmdStructuresColor = New System.Windows.Forms.Button
        Me.cmdStructuresFont = New System.Windows.Forms.Button
        Me.cmdClassColor = New System.Windows.Forms.Button
        Me.cmdClassFont = New System.Windows.Forms.Button
        Me.txtReservedWords = New System.Windows.Forms.TextBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.txtComments = New System.Windows.Forms.TextBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.txtLiterals = New System.Windows.Forms.TextBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.txtNestedType = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.txtTypeInfo = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.txtProperty = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.txtMethod = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.txtEvent = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.txtCustomMethod = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtConstructor = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtUnknown = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtValue = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtEnum = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtInterface = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtStructure = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtClass = New System.Windows.Forms.TextBox
        Me.lblClass = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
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
        Me.cmdClose.Location = New System.Drawing.Point(424, 348)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.TabIndex = 0
        Me.cmdClose.Text = "Close"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.AddRange(New System.Windows.Forms.Control() {Me.cmdDelimiterColor, Me.cmdDelimiterFont, Me.txtDelimiter, Me.Label19, Me.cmdCommentsColor, Me.cmdCommentsFont, Me.cmdNestedTypeColor, Me.cmdNestedTypeFont, Me.cmdTypeInfoColor, Me.cmdTypeInfoFont, Me.cmdPropertyColor, Me.cmdPropertyFont, Me.cmdMethodColor, Me.cmdMethodFont, Me.cmdEventsColor, Me.cmdEventsFont, Me.cmdCustomMethodsColor, Me.cmdCustomMethodsFont, Me.cmdReservedWordsColor, Me.cmdReservedWordsFont, Me.cmdLiteralsColor, Me.cmdLiteralsFont, Me.cmdConstructorsColor, Me.cmdConstructorsFont, Me.cmdUnknownColor, Me.cmdUnknownFont, Me.cmdValuesColor, Me.cmdValuesFont, Me.cmdEnumsColor, Me.cmdEnumsFont, Me.cmdInterfacesColor, Me.cmdInterfacesFont, Me.cmdStructuresColor, Me.cmdStructuresFont, Me.cmdClassColor, Me.cmdClassFont, Me.txtReservedWords, Me.Label16, Me.txtComments, Me.Label14, Me.txtLiterals, Me.Label15, Me.txtNestedType, Me.Label13, Me.txtTypeInfo, Me.Label12, Me.txtProperty, Me.Label11, Me.txtMethod, Me.Label10, Me.txtEvent, Me.Label8, Me.txtCustomMethod, Me.Label7, Me.txtConstructor, Me.Label6, Me.txtUnknown, Me.Label5, Me.txtValue, Me.Label4, Me.txtEnum, Me.Label3, Me.txtInterface, Me.Label2, Me.txtStructure, Me.Label1, Me.txtClass, Me.lblClass})
        Me.GroupBox1.Location = New System.Drawing.Point(4, 4)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(500, 280)
        Me.GroupBox1.TabIndex = 30
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Code Configurations"
        '
        'cmdDelimiterColor
        '
        Me.cmdDelimiterColor.Location = New System.Drawing.Point(472, 220)
        Me.cmdDelimiterColor.Name = "cmdDelimiterColor"
        Me.cmdDelimiterColor.Size = New System.Drawing.Size(20, 20)
        Me.cmdDelimiterColor.TabIndex = 101
        Me.cmdDelimiterColor.Text = "C"
        '
        'cmdDelimiterFont
        '
        Me.cmdDelimiterFont.Location = New System.Drawing.Point(452, 220)
        Me.cmdDelimiterFont.Name = "cmdDelimiterFont"
        Me.cmdDelimiterFont.Size = New System.Drawing.Size(20, 20)
        Me.cmdDelimiterFont.TabIndex = 100
        Me.cmdDelimiterFont.Text = "F"
        '
        'txtDelimiter
        '
        Me.txtDelimiter.AutoSize = False
        Me.txtDelimiter.Location = New System.Drawing.Point(348, 220)
        Me.txtDelimiter.Name = "txtDelimiter"
        Me.txtDelimiter.TabIndex = 99
        Me.txtDelimiter.Text = "Delimiters Style"
        '
        'Label19
        '
        Me.Label19.Location = New System.Drawing.Point(260, 220)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(92, 23)
        Me.Label19.TabIndex = 98
        Me.Label19.Text = "Delimiters:"
        '
        'cmdCommentsColor
        '
        Me.cmdCommentsColor.Location = New System.Drawing.Point(472, 192)
        Me.cmdCommentsColor.Name = "cmdCommentsColor"
        Me.cmdCommentsColor.Size = New System.Drawing.Size(20, 20)
        Me.cmdCommentsColor.TabIndex = 97
        Me.cmdCommentsColor.Text = "C"
        '
        'cmdCommentsFont
        '
        Me.cmdCommentsFont.Location = New System.Drawing.Point(452, 192)
        Me.cmdCommentsFont.Name = "cmdCommentsFont"
        Me.cmdCommentsFont.Size = New System.Drawing.Size(20, 20)
        Me.cmdCommentsFont.TabIndex = 96
        Me.cmdCommentsFont.Text = "F"
        '
        'cmdNestedTypeColor
        '
        Me.cmdNestedTypeColor.Location = New System.Drawing.Point(472, 164)
        Me.cmdNestedTypeColor.Name = "cmdNestedTypeColor"
        Me.cmdNestedTypeColor.Size = New System.Drawing.Size(20, 20)
        Me.cmdNestedTypeColor.TabIndex = 95
        Me.cmdNestedTypeColor.Text = "C"
        '
        'cmdNestedTypeFont
        '
        Me.cmdNestedTypeFont.Location = New System.Drawing.Point(452, 164)
        Me.cmdNestedTypeFont.Name = "cmdNestedTypeFont"
        Me.cmdNestedTypeFont.Size = New System.Drawing.Size(20, 20)
        Me.cmdNestedTypeFont.TabIndex = 94
        Me.cmdNestedTypeFont.Text = "F"
        '
        'cmdTypeInfoColor
        '
        Me.cmdTypeInfoColor.Location = New System.Drawing.Point(472, 136)
        Me.cmdTypeInfoColor.Name = "cmdTypeInfoColor"
        Me.cmdTypeInfoColor.Size = New System.Drawing.Size(20, 20)
        Me.cmdTypeInfoColor.TabIndex = 93
        Me.cmdTypeInfoColor.Text = "C"
        '
        'cmdTypeInfoFont
        '
        Me.cmdTypeInfoFont.Location = New System.Drawing.Point(452, 136)
        Me.cmdTypeInfoFont.Name = "cmdTypeInfoFont"
        Me.cmdTypeInfoFont.Size = New System.Drawing.Size(20, 20)
        Me.cmdTypeInfoFont.TabIndex = 92
        Me.cmdTypeInfoFont.Text = "F"
        '
        'cmdPropertyColor
        '
        Me.cmdPropertyColor.Location = New System.Drawing.Point(472, 108)
        Me.cmdPropertyColor.Name = "cmdPropertyColor"
        Me.cmdPropertyColor.Size = New System.Drawing.Size(20, 20)
        Me.cmdPropertyColor.TabIndex = 91
        Me.cmdPropertyColor.Text = "C"
        '
        'cmdPropertyFont
        '
        Me.cmdPropertyFont.Location = New System.Drawing.Point(452, 108)
        Me.cmdPropertyFont.Name = "cmdPropertyFont"
        Me.cmdPropertyFont.Size = New System.Drawing.Size(20, 20)
        Me.cmdPropertyFont.TabIndex = 90
        Me.cmdPropertyFont.Text = "F"
        '
        'cmdMethodColor
        '
        Me.cmdMethodColor.Location = New System.Drawing.Point(472, 80)
        Me.cmdMethodColor.Name = "cmdMethodColor"
        Me.cmdMethodColor.Size = New System.Drawing.Size(20, 20)
        Me.cmdMethodColor.TabIndex = 89
        Me.cmdMethodColor.Text = "C"
        '
        'cmdMethodFont
        '
        Me.cmdMethodFont.Location = New System.Drawing.Point(452, 80)
        Me.cmdMethodFont.Name = "cmdMethodFont"
        Me.cmdMethodFont.Size = New System.Drawing.Size(20, 20)
        Me.cmdMethodFont.TabIndex = 88
        Me.cmdMethodFont.Text = "F"
        '
        'cmdEventsColor
        '
        Me.cmdEventsColor.Location = New System.Drawing.Point(472, 52)
        Me.cmdEventsColor.Name = "cmdEventsColor"
        Me.cmdEventsColor.Size = New System.Drawing.Size(20, 20)
        Me.cmdEventsColor.TabIndex = 85
        Me.cmdEventsColor.Text = "C"
        '
        'cmdEventsFont
        '
        Me.cmdEventsFont.Location = New System.Drawing.Point(452, 52)
        Me.cmdEventsFont.Name = "cmdEventsFont"
        Me.cmdEventsFont.Size = New System.Drawing.Size(20, 20)
        Me.cmdEventsFont.TabIndex = 84
        Me.cmdEventsFont.Text = "F"
        '
        'cmdCustomMethodsColor
        '
        Me.cmdCustomMethodsColor.Location = New System.Drawing.Point(472, 24)
        Me.cmdCustomMethodsColor.Name = "cmdCustomMethodsColor"
        Me.cmdCustomMethodsColor.Size = New System.Drawing.Size(20, 20)
        Me.cmdCustomMethodsColor.TabIndex = 83
        Me.cmdCustomMethodsColor.Text = "C"
        '
        'cmdCustomMethodsFont
        '
        Me.cmdCustomMethodsFont.Location = New System.Drawing.Point(452, 24)
        Me.cmdCustomMethodsFont.Name = "cmdCustomMethodsFont"
        Me.cmdCustomMethodsFont.Size = New System.Drawing.Size(20, 20)
        Me.cmdCustomMethodsFont.TabIndex = 82
        Me.cmdCustomMethodsFont.Text = "F"
        '
        'cmdReservedWordsColor
        '
        Me.cmdReservedWordsColor.Location = New System.Drawing.Point(228, 248)
        Me.cmdReservedWordsColor.Name = "cmdReservedWordsColor"
        Me.cmdReservedWordsColor.Size = New System.Drawing.Size(20, 20)
        Me.cmdReservedWordsColor.TabIndex = 81
        Me.cmdReservedWordsColor.Text = "C"
        '
        'cmdReservedWordsFont
        '
        Me.cmdReservedWordsFont.Location = New System.Drawing.Point(208, 248)
        Me.cmdReservedWordsFont.Name = "cmdReservedWordsFont"
        Me.cmdReservedWordsFont.Size = New System.Drawing.Size(20, 20)
        Me.cmdReservedWordsFont.TabIndex = 80
        Me.cmdReservedWordsFont.Text = "F"
        '
        'cmdLiteralsColor
        '
        Me.cmdLiteralsColor.Location = New System.Drawing.Point(228, 220)
        Me.cmdLiteralsColor.Name = "cmdLiteralsColor"
        Me.cmdLiteralsColor.Size = New System.Drawing.Size(20, 20)
        Me.cmdLiteralsColor.TabIndex = 79
        Me.cmdLiteralsColor.Text = "C"
        '
        'cmdLiteralsFont
        '
        Me.cmdLiteralsFont.Location = New System.Drawing.Point(208, 220)
        Me.cmdLiteralsFont.Name = "cmdLiteralsFont"
        Me.cmdLiteralsFont.Size = New System.Drawing.Size(20, 20)
        Me.cmdLiteralsFont.TabIndex = 78
        Me.cmdLiteralsFont.Text = "F"
        '
        'cmdConstructorsColor
        '
        Me.cmdConstructorsColor.Location = New System.Drawing.Point(228, 192)
        Me.cmdConstructorsColor.Name = "cmdConstructorsColor"
        Me.cmdConstructorsColor.Size = New System.Drawing.Size(20, 20)
        Me.cmdConstructorsColor.TabIndex = 77
        Me.cmdConstructorsColor.Text = "C"
        '
        'cmdConstructorsFont
        '
        Me.cmdConstructorsFont.Location = New System.Drawing.Point(208, 192)
        Me.cmdConstructorsFont.Name = "cmdConstructorsFont"
        Me.cmdConstructorsFont.Size = New System.Drawing.Size(20, 20)
        Me.cmdConstructorsFont.TabIndex = 76
        Me.cmdConstructorsFont.Text = "F"
        '
        'cmdUnknownColor
        '
        Me.cmdUnknownColor.Location = New System.Drawing.Point(228, 168)
        Me.cmdUnknownColor.Name = "cmdUnknownColor"
        Me.cmdUnknownColor.Size = New System.Drawing.Size(20, 20)
        Me.cmdUnknownColor.TabIndex = 75
        Me.cmdUnknownColor.Text = "C"
        '
        'cmdUnknownFont
        '
        Me.cmdUnknownFont.Location = New System.Drawing.Point(208, 168)
        Me.cmdUnknownFont.Name = "cmdUnknownFont"
        Me.cmdUnknownFont.Size = New System.Drawing.Size(20, 20)
        Me.cmdUnknownFont.TabIndex = 74
        Me.cmdUnknownFont.Text = "F"
        '
        'cmdValuesColor
        '
        Me.cmdValuesColor.Location = New System.Drawing.Point(228, 140)
        Me.cmdValuesColor.Name = "cmdValuesColor"
        Me.cmdValuesColor.Size = New System.Drawing.Size(20, 20)
        Me.cmdValuesColor.TabIndex = 73
        Me.cmdValuesColor.Text = "C"
        '
        'cmdValuesFont
        '
        Me.cmdValuesFont.Location = New System.Drawing.Point(208, 140)
        Me.cmdValuesFont.Name = "cmdValuesFont"
        Me.cmdValuesFont.Size = New System.Drawing.Size(20, 20)
        Me.cmdValuesFont.TabIndex = 72
        Me.cmdValuesFont.Text = "F"
        '
        'cmdEnumsColor
        '
        Me.cmdEnumsColor.Location = New System.Drawing.Point(228, 112)
        Me.cmdEnumsColor.Name = "cmdEnumsColor"
        Me.cmdEnumsColor.Size = New System.Drawing.Size(20, 20)
        Me.cmdEnumsColor.TabIndex = 71
        Me.cmdEnumsColor.Text = "C"
        '
        'cmdEnumsFont
        '
        Me.cmdEnumsFont.Location = New System.Drawing.Point(208, 112)
        Me.cmdEnumsFont.Name = "cmdEnumsFont"
        Me.cmdEnumsFont.Size = New System.Drawing.Size(20, 20)
        Me.cmdEnumsFont.TabIndex = 70
        Me.cmdEnumsFont.Text = "F"
        '
        'cmdInterfacesColor
        '
        Me.cmdInterfacesColor.Location = New System.Drawing.Point(228, 80)
        Me.cmdInterfacesColor.Name = "cmdInterfacesColor"
        Me.cmdInterfacesColor.Size = New System.Drawing.Size(20, 20)
        Me.cmdInterfacesColor.TabIndex = 69
        Me.cmdInterfacesColor.Text = "C"
        '
        'cmdInterfacesFont
        '
        Me.cmdInterfacesFont.Location = New System.Drawing.Point(208, 80)
        Me.cmdInterfacesFont.Name = "cmdInterfacesFont"
        Me.cmdInterfacesFont.Size = New System.Drawing.Size(20, 20)
        Me.cmdInterfacesFont.TabIndex = 68
        Me.cmdInterfacesFont.Text = "F"
        '
        'cmdStructuresColor
        '
        Me.cmdStructuresColor.Location = New System.Drawing.Point(228, 52)
        Me.cmdStructuresColor.Name = "cmdStructuresColor"
        Me.cmdStructuresColor.Size = New System.Drawing.Size(20, 20)
        Me.cmdStructuresColor.TabIndex = 67
        Me.cmdStructuresColor.Text = "C"
        '
        'cmdStructuresFont
        '
        Me.cmdStructuresFont.Location = New System.Drawing.Point(208, 52)
        Me.cmdStructuresFont.Name = "cmdStructuresFont"
        Me.cmdStructuresFont.Size = New System.Drawing.Size(20, 20)
        Me.cmdStructuresFont.TabIndex = 66
        Me.cmdStructuresFont.Text = "F"
        '
        'cmdClassColor
        '
        Me.cmdClassColor.Location = New System.Drawing.Point(228, 24)
        Me.cmdClassColor.Name = "cmdClassColor"
        Me.cmdClassColor.Size = New System.Drawing.Size(20, 20)
        Me.cmdClassColor.TabIndex = 65
        Me.cmdClassColor.Text = "C"
        '
        'cmdClassFont
        '
        Me.cmdClassFont.Location = New System.Drawing.Point(208, 24)
        Me.cmdClassFont.Name = "cmdClassFont"
        Me.cmdClassFont.Size = New System.Drawing.Size(20, 20)
        Me.cmdClassFont.TabIndex = 64
        Me.cmdClassFont.Text = "F"
        '
        'txtReservedWords
        '
        Me.txtReservedWords.AutoSize = False
        Me.txtReservedWords.Location = New System.Drawing.Point(104, 248)
        Me.txtReservedWords.Name = "txtReservedWords"
        Me.txtReservedWords.TabIndex = 63
        Me.txtReservedWords.Text = "Reserved Words Style"
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(12, 248)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(104, 23)
        Me.Label16.TabIndex = 62
        Me.Label16.Text = "Reserved Words:"
        '
        'txtComments
        '
        Me.txtComments.AutoSize = False
        Me.txtComments.Location = New System.Drawing.Point(348, 192)
        Me.txtComments.Name = "txtComments"
        Me.txtComments.TabIndex = 61
        Me.txtComments.Text = "Comments Style"
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(260, 192)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(92, 23)
        Me.Label14.TabIndex = 60
        Me.Label14.Text = "Comments:"
        '
        'txtLiterals
        '
        Me.txtLiterals.AutoSize = False
        Me.txtLiterals.Location = New System.Drawing.Point(104, 220)
        Me.txtLiterals.Name = "txtLiterals"
        Me.txtLiterals.TabIndex = 59
        Me.txtLiterals.Text = "Literals Style"
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(12, 220)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(72, 23)
        Me.Label15.TabIndex = 58
        Me.Label15.Text = "Literals:"
        '
        'txtNestedType
        '
        Me.txtNestedType.AutoSize = False
        Me.txtNestedType.Location = New System.Drawing.Point(348, 164)
        Me.txtNestedType.Name = "txtNestedType"
        Me.txtNestedType.TabIndex = 57
        Me.txtNestedType.Text = "Nested Type Style"
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(260, 164)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(92, 23)
        Me.Label13.TabIndex = 56
        Me.Label13.Text = "Nested Type:"
        '
        'txtTypeInfo
        '
        Me.txtTypeInfo.AutoSize = False
        Me.txtTypeInfo.Location = New System.Drawing.Point(348, 136)
        Me.txtTypeInfo.Name = "txtTypeInfo"
        Me.txtTypeInfo.TabIndex = 55
        Me.txtTypeInfo.Text = "Type Info Style"
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(260, 136)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(92, 23)
        Me.Label12.TabIndex = 54
        Me.Label12.Text = "Type Info:"
        '
        'txtProperty
        '
        Me.txtProperty.AutoSize = False
        Me.txtProperty.Location = New System.Drawing.Point(348, 108)
        Me.txtProperty.Name = "txtProperty"
        Me.txtProperty.TabIndex = 53
        Me.txtProperty.Text = "Property Style"
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(260, 108)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(92, 23)
        Me.Label11.TabIndex = 52
        Me.Label11.Text = "Property:"
        '
        'txtMethod
        '
        Me.txtMethod.AutoSize = False
        Me.txtMethod.Location = New System.Drawing.Point(348, 80)
        Me.txtMethod.Name = "txtMethod"
        Me.txtMethod.TabIndex = 51
        Me.txtMethod.Text = "Method Style"
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(260, 80)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(92, 23)
        Me.Label10.TabIndex = 50
        Me.Label10.Text = "Method:"
        '
        'txtEvent
        '
        Me.txtEvent.AutoSize = False
        Me.txtEvent.Location = New System.Drawing.Point(348, 52)
        Me.txtEvent.Name = "txtEvent"
        Me.txtEvent.TabIndex = 47
        Me.txtEvent.Text = "Event Style"
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(260, 52)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(92, 23)
        Me.Label8.TabIndex = 46
        Me.Label8.Text = "Event:"
        '
        'txtCustomMethod
        '
        Me.txtCustomMethod.AutoSize = False
        Me.txtCustomMethod.Location = New System.Drawing.Point(348, 24)
        Me.txtCustomMethod.Name = "txtCustomMethod"
        Me.txtCustomMethod.TabIndex = 45
        Me.txtCustomMethod.Text = "Custom Method Style"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(260, 24)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(92, 23)
        Me.Label7.TabIndex = 44
        Me.Label7.Text = "Custom Method:"
        '
        'txtConstructor
        '
        Me.txtConstructor.AutoSize = False
        Me.txtConstructor.Location = New System.Drawing.Point(104, 192)
        Me.txtConstructor.Name = "txtConstructor"
        Me.txtConstructor.TabIndex = 43
        Me.txtConstructor.Text = "Constructor Style"
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(12, 192)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(72, 23)
        Me.Label6.TabIndex = 42
        Me.Label6.Text = "Constructor:"
        '
        'txtUnknown
        '
        Me.txtUnknown.AutoSize = False
        Me.txtUnknown.Location = New System.Drawing.Point(104, 164)
        Me.txtUnknown.Name = "txtUnknown"
        Me.txtUnknown.TabIndex = 41
        Me.txtUnknown.Text = "Unknown Style"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(12, 164)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(72, 23)
        Me.Label5.TabIndex = 40
        Me.Label5.Text = "Unknown:"
        '
        'txtValue
        '
        Me.txtValue.AutoSize = False
        Me.txtValue.Location = New System.Drawing.Point(104, 136)
        Me.txtValue.Name = "txtValue"
        Me.txtValue.TabIndex = 39
        Me.txtValue.Text = "Values Style"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(12, 136)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(72, 23)
        Me.Label4.TabIndex = 38
        Me.Label4.Text = "Value:"
        '
        'txtEnum
        '
        Me.txtEnum.AutoSize = False
        Me.txtEnum.Location = New System.Drawing.Point(104, 108)
        Me.txtEnum.Name = "txtEnum"
        Me.txtEnum.TabIndex = 37
        Me.txtEnum.Text = "Enums Style"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(12, 108)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(72, 23)
        Me.Label3.TabIndex = 36
        Me.Label3.Text = "Enum:"
        '
        'txtInterface
        '
        Me.txtInterface.AutoSize = False
        Me.txtInterface.Location = New System.Drawing.Point(104, 80)
        Me.txtInterface.Name = "txtInterface"
        Me.txtInterface.TabIndex = 35
        Me.txtInterface.Text = "Interfaces Style"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(12, 80)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(72, 23)
        Me.Label2.TabIndex = 34
        Me.Label2.Text = "Interface:"
        '
        'txtStructure
        '
        Me.txtStructure.AutoSize = False
        Me.txtStructure.Location = New System.Drawing.Point(104, 52)
        Me.txtStructure.Name = "txtStructure"
        Me.txtStructure.TabIndex = 33
        Me.txtStructure.Text = "Structures Style"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(12, 52)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(72, 23)
        Me.Label1.TabIndex = 32
        Me.Label1.Text = "Structure:"
        '
        'txtClass
        '
        Me.txtClass.AutoSize = False
        Me.txtClass.Location = New System.Drawing.Point(104, 24)
        Me.txtClass.Name = "txtClass"
        Me.txtClass.TabIndex = 31
        Me.txtClass.Text = "Class Style"
        '
        'lblClass
        '
        Me.lblClass.Location = New System.Drawing.Point(12, 24)
        Me.lblClass.Name = "lblClass"
        Me.lblClass.Size = New System.Drawing.Size(72, 23)
        Me.lblClass.TabIndex = 30
        Me.lblClass.Text = "Class:"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.AddRange(New System.Windows.Forms.Control() {Me.cmdTOCColor, Me.cmdTOCFont, Me.cmdProjectColor, Me.cmdProjectFont, Me.txtTOC, Me.Label17, Me.txtProject, Me.Label18})
        Me.GroupBox2.Location = New System.Drawing.Point(4, 288)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(500, 52)
        Me.GroupBox2.TabIndex = 31
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "General"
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
        Me.Label17.Size = New System.Drawing.Size(92, 23)
        Me.Label17.TabIndex = 64
        Me.Label17.Text = "TOC:"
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
        Me.ClientSize = New System.Drawing.Size(508, 378)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.GroupBox2, Me.GroupBox1, Me.cmdClose})
        Me.Name = "frmConfiguration"
        Me.Text = "Configuration V1.0"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
