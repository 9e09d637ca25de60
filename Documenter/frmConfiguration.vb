' Lets the user choose a foreground color and a font for each of nineteen output categories, such
' as classes, enums, literals, comments and the table of contents, using one sample text box per
' category as the working copy. On load, every sample box is filled from the Settings store, which
' holds the keys Color, FontFamily, FontStyle and FontSize in a section named after the category.
' Each Font or Color button seeds the shared font or color dialog from its own box and copies the
' choice back only on OK, so edits stay on the boxes. The close button writes all four keys for
' every box back into the same sections and then closes the form, so the section strings in the
' save and load handlers must stay identical.
Option Strict On
Option Explicit On 

Public Class frmConfiguration

    ''' <summary>
    ''' The Load and click handlers all use the text boxes and the two dialogs that
    ''' InitializeComponent builds, so any setup added to this constructor must come after that
    ''' call.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#Region "Private Procedures"
    ''' <summary>
    ''' Saves the current look of every sample box, one settings section per category, and then
    ''' closes the form. Within this form, this is the only place that writes settings, so a dialog
    ''' choice is kept only if the user leaves through this button. Each value is turned into text
    ''' that frmConfiguration_Load can convert back. The color becomes a signed ARGB integer, the
    ''' style becomes its numeric flag value and the size becomes a whole number.
    ''' </summary>
    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        ' One Settings instance serves every call. The argument order here is key, value, section,
        ' while GetSetting in frmConfiguration_Load takes key, then section.
        Dim oMySettings As New Settings

        ' The color written first in each block is ToArgb as decimal text. For example, opaque
        ' blue (alpha FF, blue FF) is 0xFF0000FF, which as a signed Integer is stored as
        ' "-16776961".
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        'Save Class info
        oMySettings.SetSetting("Color", Me.txtClass.ForeColor.ToArgb.ToString, "Class")
        ' Only the family name is stored, not the Font object, so anything beyond family, style
        ' and size (for example the font's unit or character set) is rebuilt from defaults on the
        ' next load.
        oMySettings.SetSetting("FontFamily", Me.txtClass.Font.FontFamily.Name, "Class")
        ' CType turns the FontStyle flags enum into the text of its underlying number, not its
        ' name. For example, Bold Or Italic (1 + 2) is stored as "3" and Regular as "0", and the
        ' matching CType in frmConfiguration_Load parses that number back.
        oMySettings.SetSetting("FontStyle", CType(Me.txtClass.Font.Style, String), "Class")
        ' Math.Round takes the Single widened to Double and rounds midpoints to even, so 9.75 is
        ' saved as "10", 10.5 as "10" and 11.5 as "12". Any fractional size picked in the font
        ' dialog is dropped here, and the whole number keeps a decimal separator out of the stored
        ' text.
        oMySettings.SetSetting("FontSize", Math.Round(Me.txtClass.Font.Size, 0).ToString, "Class")

        'Save Structure
        oMySettings.SetSetting("Color", Me.txtStructure.ForeColor.ToArgb.ToString, "Structure")
        ' Every block repeats the same four keys, and only the section string changes. A new
        ' category needs a block here and a matching block in frmConfiguration_Load that use the
        ' same section text.
        oMySettings.SetSetting("FontFamily", Me.txtStructure.Font.FontFamily.Name, "Structure")
        oMySettings.SetSetting("FontStyle", CType(Me.txtStructure.Font.Style, String), "Structure")
        oMySettings.SetSetting("FontSize", Math.Round(Me.txtStructure.Font.Size, 0).ToString, "Structure")

        'Save Interfaces
        oMySettings.SetSetting("Color", Me.txtInterface.ForeColor.ToArgb.ToString, "Interface")
        oMySettings.SetSetting("FontFamily", Me.txtInterface.Font.FontFamily.Name, "Interface")
        oMySettings.SetSetting("FontStyle", CType(Me.txtInterface.Font.Style, String), "Interface")
        oMySettings.SetSetting("FontSize", Math.Round(Me.txtInterface.Font.Size, 0).ToString, "Interface")

        'Save Enums
        oMySettings.SetSetting("Color", Me.txtEnum.ForeColor.ToArgb.ToString, "Enum")
        oMySettings.SetSetting("FontFamily", Me.txtEnum.Font.FontFamily.Name, "Enum")
        oMySettings.SetSetting("FontStyle", CType(Me.txtEnum.Font.Style, String), "Enum")
        oMySettings.SetSetting("FontSize", Math.Round(Me.txtEnum.Font.Size, 0).ToString, "Enum")

        'Save Values
        oMySettings.SetSetting("Color", Me.txtValue.ForeColor.ToArgb.ToString, "Value")
        oMySettings.SetSetting("FontFamily", Me.txtValue.Font.FontFamily.Name, "Value")
        oMySettings.SetSetting("FontStyle", CType(Me.txtValue.Font.Style, String), "Value")
        oMySettings.SetSetting("FontSize", Math.Round(Me.txtValue.Font.Size, 0).ToString, "Value")

        'Save Unknown
        oMySettings.SetSetting("Color", Me.txtUnknown.ForeColor.ToArgb.ToString, "Unknown")
        oMySettings.SetSetting("FontFamily", Me.txtUnknown.Font.FontFamily.Name, "Unknown")
        oMySettings.SetSetting("FontStyle", CType(Me.txtUnknown.Font.Style, String), "Unknown")
        oMySettings.SetSetting("FontSize", Math.Round(Me.txtUnknown.Font.Size, 0).ToString, "Unknown")

        'Save Constructors
        oMySettings.SetSetting("Color", Me.txtConstructor.ForeColor.ToArgb.ToString, "Constructor")
        oMySettings.SetSetting("FontFamily", Me.txtConstructor.Font.FontFamily.Name, "Constructor")
        oMySettings.SetSetting("FontStyle", CType(Me.txtConstructor.Font.Style, String), "Constructor")
        oMySettings.SetSetting("FontSize", Math.Round(Me.txtConstructor.Font.Size, 0).ToString, "Constructor")

        'Save Literals
        oMySettings.SetSetting("Color", Me.txtLiterals.ForeColor.ToArgb.ToString, "Literals")
        oMySettings.SetSetting("FontFamily", Me.txtLiterals.Font.FontFamily.Name, "Literals")
        oMySettings.SetSetting("FontStyle", CType(Me.txtLiterals.Font.Style, String), "Literals")
        oMySettings.SetSetting("FontSize", Math.Round(Me.txtLiterals.Font.Size, 0).ToString, "Literals")

        'Save ReservedWords
        oMySettings.SetSetting("Color", Me.txtReservedWords.ForeColor.ToArgb.ToString, "ReservedWords")
        ' The section names are case-sensitive strings typed in two places. "ReservedWords" here
        ' must match the "ReservedWords" read on load, or that box will read whatever the store
        ' returns for an unmatched section.
        oMySettings.SetSetting("FontFamily", Me.txtReservedWords.Font.FontFamily.Name, "ReservedWords")
        oMySettings.SetSetting("FontStyle", CType(Me.txtReservedWords.Font.Style, String), "ReservedWords")
        oMySettings.SetSetting("FontSize", Math.Round(Me.txtReservedWords.Font.Size, 0).ToString, "ReservedWords")

        'Save CustomMethod
        oMySettings.SetSetting("Color", Me.txtCustomMethod.ForeColor.ToArgb.ToString, "CustomMethod")
        oMySettings.SetSetting("FontFamily", Me.txtCustomMethod.Font.FontFamily.Name, "CustomMethod")
        oMySettings.SetSetting("FontStyle", CType(Me.txtCustomMethod.Font.Style, String), "CustomMethod")
        oMySettings.SetSetting("FontSize", Math.Round(Me.txtCustomMethod.Font.Size, 0).ToString, "CustomMethod")

        'Save Event
        oMySettings.SetSetting("Color", Me.txtEvent.ForeColor.ToArgb.ToString, "Event")
        oMySettings.SetSetting("FontFamily", Me.txtEvent.Font.FontFamily.Name, "Event")
        oMySettings.SetSetting("FontStyle", CType(Me.txtEvent.Font.Style, String), "Event")
        oMySettings.SetSetting("FontSize", Math.Round(Me.txtEvent.Font.Size, 0).ToString, "Event")

        'Save Method
        oMySettings.SetSetting("Color", Me.txtMethod.ForeColor.ToArgb.ToString, "Method")
        oMySettings.SetSetting("FontFamily", Me.txtMethod.Font.FontFamily.Name, "Method")
        oMySettings.SetSetting("FontStyle", CType(Me.txtMethod.Font.Style, String), "Method")
        oMySettings.SetSetting("FontSize", Math.Round(Me.txtMethod.Font.Size, 0).ToString, "Method")

        'Save Property
        oMySettings.SetSetting("Color", Me.txtProperty.ForeColor.ToArgb.ToString, "Property")
        oMySettings.SetSetting("FontFamily", Me.txtProperty.Font.FontFamily.Name, "Property")
        oMySettings.SetSetting("FontStyle", CType(Me.txtProperty.Font.Style, String), "Property")
        oMySettings.SetSetting("FontSize", Math.Round(Me.txtProperty.Font.Size, 0).ToString, "Property")

        'Save TypeInfo
        oMySettings.SetSetting("Color", Me.txtTypeInfo.ForeColor.ToArgb.ToString, "TypeInfo")
        oMySettings.SetSetting("FontFamily", Me.txtTypeInfo.Font.FontFamily.Name, "TypeInfo")
        oMySettings.SetSetting("FontStyle", CType(Me.txtTypeInfo.Font.Style, String), "TypeInfo")
        oMySettings.SetSetting("FontSize", Math.Round(Me.txtTypeInfo.Font.Size, 0).ToString, "TypeInfo")

        'Save NestedType
        oMySettings.SetSetting("Color", Me.txtNestedType.ForeColor.ToArgb.ToString, "NestedType")
        oMySettings.SetSetting("FontFamily", Me.txtNestedType.Font.FontFamily.Name, "NestedType")
        oMySettings.SetSetting("FontStyle", CType(Me.txtNestedType.Font.Style, String), "NestedType")
        oMySettings.SetSetting("FontSize", Math.Round(Me.txtNestedType.Font.Size, 0).ToString, "NestedType")

        'Save Comments
        oMySettings.SetSetting("Color", Me.txtComments.ForeColor.ToArgb.ToString, "Comments")
        oMySettings.SetSetting("FontFamily", Me.txtComments.Font.FontFamily.Name, "Comments")
        oMySettings.SetSetting("FontStyle", CType(Me.txtComments.Font.Style, String), "Comments")
        oMySettings.SetSetting("FontSize", Math.Round(Me.txtComments.Font.Size, 0).ToString, "Comments")

        'Save Delimiter
        oMySettings.SetSetting("Color", Me.txtDelimiter.ForeColor.ToArgb.ToString, "Delimiter")
        ' The blocks are independent of each other, so their order does not matter for
        ' correctness. It happens to match the load order, which makes the two lists easy to
        ' compare.
        oMySettings.SetSetting("FontFamily", Me.txtDelimiter.Font.FontFamily.Name, "Delimiter")
        oMySettings.SetSetting("FontStyle", CType(Me.txtDelimiter.Font.Style, String), "Delimiter")
        oMySettings.SetSetting("FontSize", Math.Round(Me.txtDelimiter.Font.Size, 0).ToString, "Delimiter")

        'Save Project
        oMySettings.SetSetting("Color", Me.txtProject.ForeColor.ToArgb.ToString, "Project")
        oMySettings.SetSetting("FontFamily", Me.txtProject.Font.FontFamily.Name, "Project")
        oMySettings.SetSetting("FontStyle", CType(Me.txtProject.Font.Style, String), "Project")
        oMySettings.SetSetting("FontSize", Math.Round(Me.txtProject.Font.Size, 0).ToString, "Project")

        'Save TOC
        oMySettings.SetSetting("Color", Me.txtTOC.ForeColor.ToArgb.ToString, "TOC")
        oMySettings.SetSetting("FontFamily", Me.txtTOC.Font.FontFamily.Name, "TOC")
        oMySettings.SetSetting("FontStyle", CType(Me.txtTOC.Font.Style, String), "TOC")
        ' TOC is the last block written, after which every category has all four keys set from its
        ' box.
        oMySettings.SetSetting("FontSize", Math.Round(Me.txtTOC.Font.Size, 0).ToString, "TOC")

        ' The pointer is restored only after all nineteen sections have been written, just before
        ' the form closes.
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

        ' Close runs only after every SetSetting call has returned, so anything that reads the
        ' settings after this form goes away sees the values just saved.
        Me.Close()
    End Sub

    ''' <summary>
    ''' Rebuilds each sample box from its section in the same nineteen-category order as the save
    ''' handler. It converts the stored text back: the color to an Integer for Color.FromArgb, the
    ''' style to the FontStyle enum and the size to a Single. Each CType throws if its text is not
    ''' numeric, so every category must already hold all four keys as numbers before this form
    ''' opens.
    ''' </summary>
    Private Sub frmConfiguration_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' This is a separate Settings instance from the one in cmdClose_Click; the two handlers
        ' share nothing but the stored keys and sections.
        Dim oMySettings As New Settings
        ' This scratch variable is reused by every block and reassigned just before each Font is
        ' built, so no style carries over from one category to the next.
        Dim iFontStyle As FontStyle

        ' The wait cursor covers the 57 reads and 38 control updates below and is reset at the end
        ' of the handler.
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        'Load Class Information
        Me.txtClass.ForeColor = Color.FromArgb(CType(oMySettings.GetSetting("Color", "Class"), Integer))
        ' The stored number is converted straight into the flags enum. For example, "3" gives Bold
        ' Or Italic, "4" gives Underline and "0" gives Regular.
        iFontStyle = CType(oMySettings.GetSetting("FontStyle", "Class"), FontStyle)
        ' This Font constructor measures the size in points. The size text is the whole number
        ' written by cmdClose_Click, so a box saved at 9.75 reopens at 10.
        Me.txtClass.Font = New Font(oMySettings.GetSetting("FontFamily", "Class"), CType(oMySettings.GetSetting("FontSize", "Class"), Single), iFontStyle)

        'Load Structures
        Me.txtStructure.ForeColor = Color.FromArgb(CType(oMySettings.GetSetting("Color", "Structure"), Integer))
        iFontStyle = CType(oMySettings.GetSetting("FontStyle", "Structure"), FontStyle)
        Me.txtStructure.Font = New Font(oMySettings.GetSetting("FontFamily", "Structure"), CType(oMySettings.GetSetting("FontSize", "Structure"), Single), iFontStyle)

        'Load Interfaces
        Me.txtInterface.ForeColor = Color.FromArgb(CType(oMySettings.GetSetting("Color", "Interface"), Integer))
        iFontStyle = CType(oMySettings.GetSetting("FontStyle", "Interface"), FontStyle)
        Me.txtInterface.Font = New Font(oMySettings.GetSetting("FontFamily", "Interface"), CType(oMySettings.GetSetting("FontSize", "Interface"), Single), iFontStyle)

        'Load Enums
        Me.txtEnum.ForeColor = Color.FromArgb(CType(oMySettings.GetSetting("Color", "Enum"), Integer))
        iFontStyle = CType(oMySettings.GetSetting("FontStyle", "Enum"), FontStyle)
        Me.txtEnum.Font = New Font(oMySettings.GetSetting("FontFamily", "Enum"), CType(oMySettings.GetSetting("FontSize", "Enum"), Single), iFontStyle)

        'Load Values
        Me.txtValue.ForeColor = Color.FromArgb(CType(oMySettings.GetSetting("Color", "Value"), Integer))
        iFontStyle = CType(oMySettings.GetSetting("FontStyle", "Value"), FontStyle)
        Me.txtValue.Font = New Font(oMySettings.GetSetting("FontFamily", "Value"), CType(oMySettings.GetSetting("FontSize", "Value"), Single), iFontStyle)

        'Load Unknown
        Me.txtUnknown.ForeColor = Color.FromArgb(CType(oMySettings.GetSetting("Color", "Unknown"), Integer))
        iFontStyle = CType(oMySettings.GetSetting("FontStyle", "Unknown"), FontStyle)
        Me.txtUnknown.Font = New Font(oMySettings.GetSetting("FontFamily", "Unknown"), CType(oMySettings.GetSetting("FontSize", "Unknown"), Single), iFontStyle)

        'Load Constructors
        Me.txtConstructor.ForeColor = Color.FromArgb(CType(oMySettings.GetSetting("Color", "Constructor"), Integer))
        iFontStyle = CType(oMySettings.GetSetting("FontStyle", "Constructor"), FontStyle)
        Me.txtConstructor.Font = New Font(oMySettings.GetSetting("FontFamily", "Constructor"), CType(oMySettings.GetSetting("FontSize", "Constructor"), Single), iFontStyle)

        'Load Literals
        Me.txtLiterals.ForeColor = Color.FromArgb(CType(oMySettings.GetSetting("Color", "Literals"), Integer))
        iFontStyle = CType(oMySettings.GetSetting("FontStyle", "Literals"), FontStyle)
        Me.txtLiterals.Font = New Font(oMySettings.GetSetting("FontFamily", "Literals"), CType(oMySettings.GetSetting("FontSize", "Literals"), Single), iFontStyle)

        'Load ReservedWords
        Me.txtReservedWords.ForeColor = Color.FromArgb(CType(oMySettings.GetSetting("Color", "ReservedWords"), Integer))
        iFontStyle = CType(oMySettings.GetSetting("FontStyle", "ReservedWords"), FontStyle)
        Me.txtReservedWords.Font = New Font(oMySettings.GetSetting("FontFamily", "ReservedWords"), CType(oMySettings.GetSetting("FontSize", "ReservedWords"), Single), iFontStyle)

        'Load CustomMethod
        Me.txtCustomMethod.ForeColor = Color.FromArgb(CType(oMySettings.GetSetting("Color", "CustomMethod"), Integer))
        iFontStyle = CType(oMySettings.GetSetting("FontStyle", "CustomMethod"), FontStyle)
        ' Each block gives the box a new Font object rather than changing the old one, because a
        ' Font's family, size and style are read-only once it is created.
        Me.txtCustomMethod.Font = New Font(oMySettings.GetSetting("FontFamily", "CustomMethod"), CType(oMySettings.GetSetting("FontSize", "CustomMethod"), Single), iFontStyle)

        'Load Event
        Me.txtEvent.ForeColor = Color.FromArgb(CType(oMySettings.GetSetting("Color", "Event"), Integer))
        iFontStyle = CType(oMySettings.GetSetting("FontStyle", "Event"), FontStyle)
        Me.txtEvent.Font = New Font(oMySettings.GetSetting("FontFamily", "Event"), CType(oMySettings.GetSetting("FontSize", "Event"), Single), iFontStyle)

        'Load Method 
        Me.txtMethod.ForeColor = Color.FromArgb(CType(oMySettings.GetSetting("Color", "Method"), Integer))
        iFontStyle = CType(oMySettings.GetSetting("FontStyle", "Method"), FontStyle)
        Me.txtMethod.Font = New Font(oMySettings.GetSetting("FontFamily", "Method"), CType(oMySettings.GetSetting("FontSize", "Method"), Single), iFontStyle)

        'Load Property
        Me.txtProperty.ForeColor = Color.FromArgb(CType(oMySettings.GetSetting("Color", "Property"), Integer))
        iFontStyle = CType(oMySettings.GetSetting("FontStyle", "Property"), FontStyle)
        Me.txtProperty.Font = New Font(oMySettings.GetSetting("FontFamily", "Property"), CType(oMySettings.GetSetting("FontSize", "Property"), Single), iFontStyle)

        'Load TypeInfo
        Me.txtTypeInfo.ForeColor = Color.FromArgb(CType(oMySettings.GetSetting("Color", "TypeInfo"), Integer))
        iFontStyle = CType(oMySettings.GetSetting("FontStyle", "TypeInfo"), FontStyle)
        Me.txtTypeInfo.Font = New Font(oMySettings.GetSetting("FontFamily", "TypeInfo"), CType(oMySettings.GetSetting("FontSize", "TypeInfo"), Single), iFontStyle)

        'Load NestedType
        Me.txtNestedType.ForeColor = Color.FromArgb(CType(oMySettings.GetSetting("Color", "NestedType"), Integer))
        iFontStyle = CType(oMySettings.GetSetting("FontStyle", "NestedType"), FontStyle)
        Me.txtNestedType.Font = New Font(oMySettings.GetSetting("FontFamily", "NestedType"), CType(oMySettings.GetSetting("FontSize", "NestedType"), Single), iFontStyle)

        'Load Comments
        Me.txtComments.ForeColor = Color.FromArgb(CType(oMySettings.GetSetting("Color", "Comments"), Integer))
        iFontStyle = CType(oMySettings.GetSetting("FontStyle", "Comments"), FontStyle)
        Me.txtComments.Font = New Font(oMySettings.GetSetting("FontFamily", "Comments"), CType(oMySettings.GetSetting("FontSize", "Comments"), Single), iFontStyle)

        'Load Delimiter
        Me.txtDelimiter.ForeColor = Color.FromArgb(CType(oMySettings.GetSetting("Color", "Delimiter"), Integer))
        iFontStyle = CType(oMySettings.GetSetting("FontStyle", "Delimiter"), FontStyle)
        Me.txtDelimiter.Font = New Font(oMySettings.GetSetting("FontFamily", "Delimiter"), CType(oMySettings.GetSetting("FontSize", "Delimiter"), Single), iFontStyle)

        'Load Project
        Me.txtProject.ForeColor = Color.FromArgb(CType(oMySettings.GetSetting("Color", "Project"), Integer))
        iFontStyle = CType(oMySettings.GetSetting("FontStyle", "Project"), FontStyle)
        Me.txtProject.Font = New Font(oMySettings.GetSetting("FontFamily", "Project"), CType(oMySettings.GetSetting("FontSize", "Project"), Single), iFontStyle)

        'Load TOC
        Me.txtTOC.ForeColor = Color.FromArgb(CType(oMySettings.GetSetting("Color", "TOC"), Integer))
        iFontStyle = CType(oMySettings.GetSetting("FontStyle", "TOC"), FontStyle)
        ' TOC is the last category restored, so all nineteen boxes now show their stored look
        ' before the dialogs can change them.
        Me.txtTOC.Font = New Font(oMySettings.GetSetting("FontFamily", "TOC"), CType(oMySettings.GetSetting("FontSize", "TOC"), Single), iFontStyle)

        ' The cursor is reset here only after every box has been updated.
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    ''' <summary>
    ''' Seeding the shared dlgFont from this box first means the dialog opens on the box's current
    ''' font, not on whatever an earlier button left in it.
    ''' </summary>
    Private Sub cmdClassFont_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClassFont.Click
        Me.dlgFont.Font = Me.txtClass.Font
        ' Cancel, or closing the dialog, leaves the sample font as it was.
        If Me.dlgFont.ShowDialog <> DialogResult.OK Then Exit Sub
        ' The chosen font goes only to the sample box. It reaches the settings store when
        ' cmdClose_Click reads the box, and its size is rounded to a whole number at that point.
        Me.txtClass.Font = Me.dlgFont.Font
    End Sub

    ''' <summary>
    ''' This follows the same pattern as the font buttons, using the shared dlgColor: seed it from
    ''' the box so the current color is preselected, then apply the result only on OK.
    ''' </summary>
    Private Sub cmdClassColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClassColor.Click
        Me.dlgColor.Color = Me.txtClass.ForeColor
        If Me.dlgColor.ShowDialog <> DialogResult.OK Then Exit Sub
        ' Only the ARGB value of the chosen color is saved. A named color picked here therefore
        ' comes back after a reload as an unnamed Color with the same ARGB value.
        Me.txtClass.ForeColor = Me.dlgColor.Color
    End Sub

    ''' <summary>
    ''' This button edits txtStructure, whose font is saved under the "Structure" section, so the
    ''' button name and the section text need not agree.
    ''' </summary>
    Private Sub cmdStructuresFont_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdStructuresFont.Click
        Me.dlgFont.Font = Me.txtStructure.Font
        If Me.dlgFont.ShowDialog <> DialogResult.OK Then Exit Sub
        Me.txtStructure.Font = Me.dlgFont.Font
    End Sub

    Private Sub cmdInterfacesFont_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdInterfacesFont.Click
        Me.dlgFont.Font = Me.txtInterface.Font
        If Me.dlgFont.ShowDialog <> DialogResult.OK Then Exit Sub
        Me.txtInterface.Font = Me.dlgFont.Font
    End Sub

    Private Sub cmdEnumsFont_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEnumsFont.Click
        Me.dlgFont.Font = Me.txtEnum.Font
        If Me.dlgFont.ShowDialog <> DialogResult.OK Then Exit Sub
        Me.txtEnum.Font = Me.dlgFont.Font
    End Sub

    Private Sub cmdValuesFont_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdValuesFont.Click
        Me.dlgFont.Font = Me.txtValue.Font
        If Me.dlgFont.ShowDialog <> DialogResult.OK Then Exit Sub
        Me.txtValue.Font = Me.dlgFont.Font
    End Sub

    Private Sub cmdUnknownFont_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdUnknownFont.Click
        Me.dlgFont.Font = Me.txtUnknown.Font
        If Me.dlgFont.ShowDialog <> DialogResult.OK Then Exit Sub
        Me.txtUnknown.Font = Me.dlgFont.Font
    End Sub

    ''' <summary>
    ''' This handler works on txtConstructor, the same box that cmdClose_Click saves under
    ''' "Constructor".
    ''' </summary>
    Private Sub cmdConstructorsFont_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdConstructorsFont.Click
        Me.dlgFont.Font = Me.txtConstructor.Font
        If Me.dlgFont.ShowDialog <> DialogResult.OK Then Exit Sub
        Me.txtConstructor.Font = Me.dlgFont.Font
    End Sub

    Private Sub cmdLiteralsFont_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLiteralsFont.Click
        Me.dlgFont.Font = Me.txtLiterals.Font
        If Me.dlgFont.ShowDialog <> DialogResult.OK Then Exit Sub
        Me.txtLiterals.Font = Me.dlgFont.Font
    End Sub

    Private Sub cmdReservedWordsFont_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdReservedWordsFont.Click
        Me.dlgFont.Font = Me.txtReservedWords.Font
        If Me.dlgFont.ShowDialog <> DialogResult.OK Then Exit Sub
        Me.txtReservedWords.Font = Me.dlgFont.Font
    End Sub

    ''' <summary>
    ''' The CustomMethods button edits txtCustomMethod, which is saved under "CustomMethod".
    ''' Renaming either the box or that section string breaks the link to the stored values.
    ''' </summary>
    Private Sub cmdCustomMethodsFont_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCustomMethodsFont.Click
        Me.dlgFont.Font = Me.txtCustomMethod.Font
        If Me.dlgFont.ShowDialog <> DialogResult.OK Then Exit Sub
        Me.txtCustomMethod.Font = Me.dlgFont.Font
    End Sub

    Private Sub cmdEventsFont_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEventsFont.Click
        Me.dlgFont.Font = Me.txtEvent.Font
        If Me.dlgFont.ShowDialog <> DialogResult.OK Then Exit Sub
        Me.txtEvent.Font = Me.dlgFont.Font
    End Sub

    Private Sub cmdMethodFont_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMethodFont.Click
        Me.dlgFont.Font = Me.txtMethod.Font
        If Me.dlgFont.ShowDialog <> DialogResult.OK Then Exit Sub
        Me.txtMethod.Font = Me.dlgFont.Font
    End Sub

    Private Sub cmdPropertyFont_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPropertyFont.Click
        Me.dlgFont.Font = Me.txtProperty.Font
        If Me.dlgFont.ShowDialog <> DialogResult.OK Then Exit Sub
        Me.txtProperty.Font = Me.dlgFont.Font
    End Sub

    Private Sub cmdTypeInfoFont_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTypeInfoFont.Click
        Me.dlgFont.Font = Me.txtTypeInfo.Font
        If Me.dlgFont.ShowDialog <> DialogResult.OK Then Exit Sub
        Me.txtTypeInfo.Font = Me.dlgFont.Font
    End Sub

    Private Sub cmdNestedTypeFont_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNestedTypeFont.Click
        Me.dlgFont.Font = Me.txtNestedType.Font
        If Me.dlgFont.ShowDialog <> DialogResult.OK Then Exit Sub
        Me.txtNestedType.Font = Me.dlgFont.Font
    End Sub

    Private Sub cmdCommentsFont_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCommentsFont.Click
        Me.dlgFont.Font = Me.txtComments.Font
        If Me.dlgFont.ShowDialog <> DialogResult.OK Then Exit Sub
        Me.txtComments.Font = Me.dlgFont.Font
    End Sub

    ''' <summary>
    ''' txtProject shares dlgFont with every other Font button; the font is seeded from this box
    ''' each time the dialog opens.
    ''' </summary>
    Private Sub cmdProjectFont_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdProjectFont.Click
        Me.dlgFont.Font = Me.txtProject.Font
        If Me.dlgFont.ShowDialog <> DialogResult.OK Then Exit Sub
        Me.txtProject.Font = Me.dlgFont.Font
    End Sub

    ''' <summary>
    ''' TOC font choices are saved under the "TOC" section, the last one written by cmdClose_Click.
    ''' </summary>
    Private Sub cmdTOCFont_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTOCFont.Click
        Me.dlgFont.Font = Me.txtTOC.Font
        If Me.dlgFont.ShowDialog <> DialogResult.OK Then Exit Sub
        Me.txtTOC.Font = Me.dlgFont.Font
    End Sub

    ''' <summary>
    ''' The Structure color button pairs with cmdStructuresFont_Click; both change only txtStructure
    ''' until the form is closed through cmdClose.
    ''' </summary>
    Private Sub cmdStructuresColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdStructuresColor.Click
        Me.dlgColor.Color = Me.txtStructure.ForeColor
        If Me.dlgColor.ShowDialog <> DialogResult.OK Then Exit Sub
        Me.txtStructure.ForeColor = Me.dlgColor.Color
    End Sub

    Private Sub cmdInterfacesColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdInterfacesColor.Click
        Me.dlgColor.Color = Me.txtInterface.ForeColor
        If Me.dlgColor.ShowDialog <> DialogResult.OK Then Exit Sub
        Me.txtInterface.ForeColor = Me.dlgColor.Color
    End Sub

    Private Sub cmdEnumsColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEnumsColor.Click
        Me.dlgColor.Color = Me.txtEnum.ForeColor
        If Me.dlgColor.ShowDialog <> DialogResult.OK Then Exit Sub
        Me.txtEnum.ForeColor = Me.dlgColor.Color
    End Sub

    Private Sub cmdValuesColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdValuesColor.Click
        Me.dlgColor.Color = Me.txtValue.ForeColor
        If Me.dlgColor.ShowDialog <> DialogResult.OK Then Exit Sub
        Me.txtValue.ForeColor = Me.dlgColor.Color
    End Sub

    Private Sub cmdUnknownColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdUnknownColor.Click
        Me.dlgColor.Color = Me.txtUnknown.ForeColor
        If Me.dlgColor.ShowDialog <> DialogResult.OK Then Exit Sub
        Me.txtUnknown.ForeColor = Me.dlgColor.Color
    End Sub

    Private Sub cmdConstructorsColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdConstructorsColor.Click
        Me.dlgColor.Color = Me.txtConstructor.ForeColor
        If Me.dlgColor.ShowDialog <> DialogResult.OK Then Exit Sub
        Me.txtConstructor.ForeColor = Me.dlgColor.Color
    End Sub

    Private Sub cmdLiteralsColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLiteralsColor.Click
        Me.dlgColor.Color = Me.txtLiterals.ForeColor
        If Me.dlgColor.ShowDialog <> DialogResult.OK Then Exit Sub
        Me.txtLiterals.ForeColor = Me.dlgColor.Color
    End Sub

    Private Sub cmdReservedWordsColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdReservedWordsColor.Click
        Me.dlgColor.Color = Me.txtReservedWords.ForeColor
        If Me.dlgColor.ShowDialog <> DialogResult.OK Then Exit Sub
        Me.txtReservedWords.ForeColor = Me.dlgColor.Color
    End Sub

    ''' <summary>
    ''' txtProject's color is saved under "Project" as ARGB text, so it survives a reload exactly,
    ''' including alpha.
    ''' </summary>
    Private Sub cmdProjectColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdProjectColor.Click
        Me.dlgColor.Color = Me.txtProject.ForeColor
        If Me.dlgColor.ShowDialog <> DialogResult.OK Then Exit Sub
        Me.txtProject.ForeColor = Me.dlgColor.Color
    End Sub

    Private Sub cmdCustomMethodsColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCustomMethodsColor.Click
        Me.dlgColor.Color = Me.txtCustomMethod.ForeColor
        If Me.dlgColor.ShowDialog <> DialogResult.OK Then Exit Sub
        Me.txtCustomMethod.ForeColor = Me.dlgColor.Color
    End Sub

    Private Sub cmdEventsColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEventsColor.Click
        Me.dlgColor.Color = Me.txtEvent.ForeColor
        If Me.dlgColor.ShowDialog <> DialogResult.OK Then Exit Sub
        Me.txtEvent.ForeColor = Me.dlgColor.Color
    End Sub

    Private Sub cmdMethodColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMethodColor.Click
        Me.dlgColor.Color = Me.txtMethod.ForeColor
        If Me.dlgColor.ShowDialog <> DialogResult.OK Then Exit Sub
        Me.txtMethod.ForeColor = Me.dlgColor.Color
    End Sub

    Private Sub cmdPropertyColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPropertyColor.Click
        Me.dlgColor.Color = Me.txtProperty.ForeColor
        If Me.dlgColor.ShowDialog <> DialogResult.OK Then Exit Sub
        Me.txtProperty.ForeColor = Me.dlgColor.Color
    End Sub

    Private Sub cmdTypeInfoColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTypeInfoColor.Click
        Me.dlgColor.Color = Me.txtTypeInfo.ForeColor
        If Me.dlgColor.ShowDialog <> DialogResult.OK Then Exit Sub
        Me.txtTypeInfo.ForeColor = Me.dlgColor.Color
    End Sub

    Private Sub cmdNestedTypeColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNestedTypeColor.Click
        Me.dlgColor.Color = Me.txtNestedType.ForeColor
        If Me.dlgColor.ShowDialog <> DialogResult.OK Then Exit Sub
        Me.txtNestedType.ForeColor = Me.dlgColor.Color
    End Sub

    Private Sub cmdCommentsColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCommentsColor.Click
        Me.dlgColor.Color = Me.txtComments.ForeColor
        If Me.dlgColor.ShowDialog <> DialogResult.OK Then Exit Sub
        Me.txtComments.ForeColor = Me.dlgColor.Color
    End Sub

    ''' <summary>
    ''' Seeding dlgColor from txtTOC keeps the color picked for a previous category from showing
    ''' here.
    ''' </summary>
    Private Sub cmdTOCColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTOCColor.Click
        Me.dlgColor.Color = Me.txtTOC.ForeColor
        If Me.dlgColor.ShowDialog <> DialogResult.OK Then Exit Sub
        Me.txtTOC.ForeColor = Me.dlgColor.Color
    End Sub

    ''' <summary>
    ''' The Delimiter handlers come after the others in this region, but the save and load handlers
    ''' treat Delimiter just like every other category, between Comments and Project.
    ''' </summary>
    Private Sub cmdDelimiterFont_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelimiterFont.Click
        Me.dlgFont.Font = Me.txtDelimiter.Font
        If Me.dlgFont.ShowDialog <> DialogResult.OK Then Exit Sub
        Me.txtDelimiter.Font = Me.dlgFont.Font
    End Sub

    ''' <summary>
    ''' This is the last color handler. Like the rest, it changes only txtDelimiter, and
    ''' cmdClose_Click later writes that box's color under the "Delimiter" section.
    ''' </summary>
    Private Sub cmdDelimiterColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelimiterColor.Click
        Me.dlgColor.Color = Me.txtDelimiter.ForeColor
        If Me.dlgColor.ShowDialog <> DialogResult.OK Then Exit Sub
        Me.txtDelimiter.ForeColor = Me.dlgColor.Color
    End Sub

#End Region

End Class
