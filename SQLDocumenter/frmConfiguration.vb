' Lets the user view and change the color and font used for each of ten text categories, with a
' sample text box per category holding the working values. The overloaded ShowDialog reads four
' keys per category (Color, FontFamily, FontStyle, FontSize) from a Settings object into the
' matching box and only then shows the form. Each category's font and color buttons edit its box
' through the shared dlgFont and dlgColor dialogs. The close button writes every box's values back
' under the same keys. The boxes are the only state kept between loading and saving, so callers
' must open the form through this ShowDialog overload; otherwise closing would save the designer
' defaults over the stored values.
Option Strict On

Imports System.IO

Public Class frmConfiguration
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Only builds the controls. No settings are read here, so the boxes keep their designer fonts
    ''' and colors until ShowDialog loads them.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' Saves the current appearance of all ten sample boxes, four keys each, with the category name
    ''' as the section passed to SetSetting. Colors are written as signed ARGB integers: opaque red,
    ''' with alpha, red, green and blue bytes of FF, FF, 00 and 00, becomes "-65536". Font styles
    ''' are written as their flag value: Bold Or Italic becomes "3".
    ''' </summary>
    Private Sub cmdClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdClose.Click

        ' A fresh Settings instance is created for each save, the same way ShowDialog creates its
        ' own for loading.
        Dim conf As New Settings
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Try
            ' The writes run in order. If one throws, the writes before it have already been made,
            ' and this method does not undo them.
            conf.SetSetting("Color", txtLiterals.ForeColor.ToArgb.ToString(), "Literals")
            conf.SetSetting("FontFamily", txtLiterals.Font.FontFamily.Name(), "Literals")
            ' CStr on the FontStyle enum yields its numeric value rather than a name, which is the
            ' form ShowDialog expects when it applies CInt on load.
            conf.SetSetting("FontStyle", CStr(txtLiterals.Font.Style), "Literals")
            conf.SetSetting("FontSize", txtLiterals.Font.Size.ToString(), "Literals")

            conf.SetSetting("Color", txtReservedWords.ForeColor.ToArgb.ToString(), "ReservedWords")
            conf.SetSetting("FontFamily", txtReservedWords.Font.FontFamily.Name(), "ReservedWords")
            conf.SetSetting("FontStyle", CStr(txtReservedWords.Font.Style), "ReservedWords")
            conf.SetSetting("FontSize", txtReservedWords.Font.Size.ToString(), "ReservedWords")

            conf.SetSetting("Color", txtComments.ForeColor.ToArgb.ToString(), "Comments")
            conf.SetSetting("FontFamily", txtComments.Font.FontFamily.Name(), "Comments")
            conf.SetSetting("FontStyle", CStr(txtComments.Font.Style), "Comments")
            conf.SetSetting("FontSize", txtComments.Font.Size.ToString(), "Comments")

            conf.SetSetting("Color", txtDelimiter.ForeColor.ToArgb.ToString(), "Delimiter")
            conf.SetSetting("FontFamily", txtDelimiter.Font.FontFamily.Name(), "Delimiter")
            conf.SetSetting("FontStyle", CStr(txtDelimiter.Font.Style), "Delimiter")
            conf.SetSetting("FontSize", txtDelimiter.Font.Size.ToString(), "Delimiter")

            conf.SetSetting("Color", txtProject.ForeColor.ToArgb.ToString(), "Project")
            conf.SetSetting("FontFamily", txtProject.Font.FontFamily.Name(), "Project")
            conf.SetSetting("FontStyle", CStr(txtProject.Font.Style), "Project")
            conf.SetSetting("FontSize", txtProject.Font.Size.ToString(), "Project")

            conf.SetSetting("Color", txtTOC.ForeColor.ToArgb.ToString(), "TOC")
            conf.SetSetting("FontFamily", txtTOC.Font.FontFamily.Name(), "TOC")
            conf.SetSetting("FontStyle", CStr(txtTOC.Font.Style), "TOC")
            conf.SetSetting("FontSize", txtTOC.Font.Size.ToString(), "TOC")

            conf.SetSetting("Color", txtRowTitles.ForeColor.ToArgb.ToString(), "RowTitles")
            conf.SetSetting("FontFamily", txtRowTitles.Font.FontFamily.Name(), "RowTitles")
            conf.SetSetting("FontStyle", CStr(txtRowTitles.Font.Style), "RowTitles")
            conf.SetSetting("FontSize", txtRowTitles.Font.Size.ToString(), "RowTitles")

            conf.SetSetting("Color", txtRowValues.ForeColor.ToArgb.ToString(), "RowValues")
            conf.SetSetting("FontFamily", txtRowValues.Font.FontFamily.Name(), "RowValues")
            conf.SetSetting("FontStyle", CStr(txtRowValues.Font.Style), "RowValues")
            conf.SetSetting("FontSize", txtRowValues.Font.Size.ToString(), "RowValues")

            conf.SetSetting("Color", txtOtherText.ForeColor.ToArgb.ToString(), "OtherText")
            conf.SetSetting("FontFamily", txtOtherText.Font.FontFamily.Name(), "OtherText")
            conf.SetSetting("FontStyle", CStr(txtOtherText.Font.Style), "OtherText")
            conf.SetSetting("FontSize", txtOtherText.Font.Size.ToString(), "OtherText")

            conf.SetSetting("Color", txtElementName.ForeColor.ToArgb.ToString(), "ElementName")
            conf.SetSetting("FontFamily", txtElementName.Font.FontFamily.Name(), "ElementName")
            conf.SetSetting("FontStyle", CStr(txtElementName.Font.Style), "ElementName")
            conf.SetSetting("FontSize", txtElementName.Font.Size.ToString(), "ElementName")

            ' The cursor is restored before the result is set, so the wait cursor does not outlive
            ' the save on either path.
            System.Windows.Forms.Cursor.Current = Cursors.Default
            ' OK tells the caller that every category was written.
            Me.DialogResult = DialogResult.OK
        Catch ex As Exception
            ' Any exception from the writes ends up here. The user sees a message and the caller
            ' gets Abort, which differs from the Cancel that ShowDialog returns when loading
            ' fails.
            System.Windows.Forms.Cursor.Current = Cursors.Default
            MessageBox.Show("The configuration file can't find some Elements, for that reason, can't save the changes !", "Atention", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.DialogResult = DialogResult.Abort
        End Try
        ' Runs after both the success path and the failure path, so the form always closes when
        ' this button is clicked.
        Me.Close()

    End Sub

    ''' <summary>
    ''' Hides the base overload that takes an owner. It loads every category from storage before the
    ''' form is displayed. If any key is missing, or a value cannot be converted, control jumps to
    ''' the Catch block, and the caller gets Cancel without the form ever appearing.
    ''' </summary>
    Public Overloads Function ShowDialog(ByVal owner As System.Windows.Forms.IWin32Window) As System.Windows.Forms.DialogResult

        ' Reused for each category; it holds the parsed style just long enough to build that
        ' category's Font.
        Dim fs As System.Drawing.FontStyle
        Dim conf As New Settings
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        Try
            ' Reverses the save format: the stored text "-65536" goes through CInt and FromArgb
            ' and comes back as opaque red.
            txtLiterals.ForeColor = System.Drawing.Color.FromArgb(CInt(conf.GetSetting("Color", "Literals")))
            ' The stored flag value becomes a FontStyle again, so "3" gives Bold Or Italic.
            fs = CType(CInt(conf.GetSetting("FontStyle", "Literals")), FontStyle)
            ' Builds the font from the stored family name, size and style. A value that fails any
            ' of the conversions throws and aborts the whole load.
            txtLiterals.Font = New Font(conf.GetSetting("FontFamily", "Literals").ToString(), CType(conf.GetSetting("FontSize", "Literals"), Single), fs)

            txtReservedWords.ForeColor = System.Drawing.Color.FromArgb(CInt(conf.GetSetting("Color", "ReservedWords")))
            fs = CType(CInt(conf.GetSetting("FontStyle", "ReservedWords")), FontStyle)
            txtReservedWords.Font = New Font(conf.GetSetting("FontFamily", "ReservedWords").ToString(), CType(conf.GetSetting("FontSize", "ReservedWords"), Single), fs)

            txtComments.ForeColor = System.Drawing.Color.FromArgb(CInt(conf.GetSetting("Color", "Comments")))
            fs = CType(CInt(conf.GetSetting("FontStyle", "Comments")), FontStyle)
            txtComments.Font = New Font(conf.GetSetting("FontFamily", "Comments").ToString(), CType(conf.GetSetting("FontSize", "Comments"), Single), fs)

            txtDelimiter.ForeColor = System.Drawing.Color.FromArgb(CInt(conf.GetSetting("Color", "Delimiter")))
            fs = CType(CInt(conf.GetSetting("FontStyle", "Delimiter")), FontStyle)
            txtDelimiter.Font = New Font(conf.GetSetting("FontFamily", "Delimiter").ToString(), CType(conf.GetSetting("FontSize", "Delimiter"), Single), fs)

            txtProject.ForeColor = System.Drawing.Color.FromArgb(CInt(conf.GetSetting("Color", "Project")))
            fs = CType(CInt(conf.GetSetting("FontStyle", "Project")), FontStyle)
            txtProject.Font = New Font(conf.GetSetting("FontFamily", "Project").ToString(), CType(conf.GetSetting("FontSize", "Project"), Single), fs)

            txtTOC.ForeColor = System.Drawing.Color.FromArgb(CInt(conf.GetSetting("Color", "TOC")))
            fs = CType(CInt(conf.GetSetting("FontStyle", "TOC")), FontStyle)
            txtTOC.Font = New Font(conf.GetSetting("FontFamily", "TOC").ToString(), CType(conf.GetSetting("FontSize", "TOC"), Single), fs)

            txtRowTitles.ForeColor = System.Drawing.Color.FromArgb(CInt(conf.GetSetting("Color", "RowTitles")))
            fs = CType(CInt(conf.GetSetting("FontStyle", "RowTitles")), FontStyle)
            txtRowTitles.Font = New Font(conf.GetSetting("FontFamily", "RowTitles").ToString(), CType(conf.GetSetting("FontSize", "RowTitles"), Single), fs)

            txtRowValues.ForeColor = System.Drawing.Color.FromArgb(CInt(conf.GetSetting("Color", "RowValues")))
            fs = CType(CInt(conf.GetSetting("FontStyle", "RowValues")), FontStyle)
            txtRowValues.Font = New Font(conf.GetSetting("FontFamily", "RowValues").ToString(), CType(conf.GetSetting("FontSize", "RowValues"), Single), fs)

            txtOtherText.ForeColor = System.Drawing.Color.FromArgb(CInt(conf.GetSetting("Color", "OtherText")))
            fs = CType(CInt(conf.GetSetting("FontStyle", "OtherText")), FontStyle)
            txtOtherText.Font = New Font(conf.GetSetting("FontFamily", "OtherText").ToString(), CType(conf.GetSetting("FontSize", "OtherText"), Single), fs)

            ' ElementName is the last category. Every earlier category must already have loaded
            ' for the form to be shown at all.
            txtElementName.ForeColor = System.Drawing.Color.FromArgb(CInt(conf.GetSetting("Color", "ElementName")))
            fs = CType(CInt(conf.GetSetting("FontStyle", "ElementName")), FontStyle)
            txtElementName.Font = New Font(conf.GetSetting("FontFamily", "ElementName").ToString(), CType(conf.GetSetting("FontSize", "ElementName"), Single), fs)

            ' Reached only when all ten categories have loaded. The result returned is the one set
            ' by the close button, or whatever the base dialog reports if the form is closed
            ' another way.
            Return MyBase.ShowDialog(owner)
        Catch ex As Exception
            System.Windows.Forms.Cursor.Current = Cursors.Default
            ' The form is never displayed on this path, so a failed load cannot lead to a save.
            MessageBox.Show("The configuration file can't find some Elements, please put the correct file !", "Atention", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return DialogResult.Cancel
        End Try
    End Function

    ''' <summary>
    ''' Each font button follows the same pattern. It seeds the shared dlgFont with the box's
    ''' current font, so the dialog opens on that selection. It copies the choice back only when the
    ''' dialog returns OK, so cancelling leaves the box untouched. Nothing is stored yet; the new
    ''' font is saved only when the close button runs.
    ''' </summary>
    Private Sub cmdRowTitlesFont_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdRowTitlesFont.Click
        dlgFont.Font = txtRowTitles.Font
        If dlgFont.ShowDialog <> DialogResult.OK Then Exit Sub
        txtRowTitles.Font = dlgFont.Font
    End Sub

    ''' <summary>
    ''' Each color button follows the same pattern. It seeds the shared dlgColor with the box's
    ''' current ForeColor and copies the pick back only on OK. The change lives in the box until the
    ''' close button saves it.
    ''' </summary>
    Private Sub cmdRowTitlesColor_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdRowTitlesColor.Click
        dlgColor.Color = txtRowTitles.ForeColor
        If dlgColor.ShowDialog <> DialogResult.OK Then Exit Sub
        txtRowTitles.ForeColor = dlgColor.Color
    End Sub

    ''' <summary>
    ''' The Literals font button follows the row-title font pattern, against txtLiterals.
    ''' </summary>
    Private Sub cmdLiteralsFont_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdLiteralsFont.Click
        dlgFont.Font = txtLiterals.Font
        If dlgFont.ShowDialog <> DialogResult.OK Then Exit Sub
        txtLiterals.Font = dlgFont.Font
    End Sub

    Private Sub cmdReservedWordsFont_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdReservedWordsFont.Click
        dlgFont.Font = txtReservedWords.Font
        If dlgFont.ShowDialog <> DialogResult.OK Then Exit Sub
        txtReservedWords.Font = dlgFont.Font
    End Sub

    Private Sub cmdCommentsFont_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCommentsFont.Click
        dlgFont.Font = txtComments.Font
        If dlgFont.ShowDialog <> DialogResult.OK Then Exit Sub
        txtComments.Font = dlgFont.Font
    End Sub

    Private Sub cmdProjectFont_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdProjectFont.Click
        dlgFont.Font = txtProject.Font
        If dlgFont.ShowDialog <> DialogResult.OK Then Exit Sub
        txtProject.Font = dlgFont.Font
    End Sub

    Private Sub cmdTOCFont_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdTOCFont.Click
        dlgFont.Font = txtTOC.Font
        If dlgFont.ShowDialog <> DialogResult.OK Then Exit Sub
        txtTOC.Font = dlgFont.Font
    End Sub

    ''' <summary>
    ''' The Literals color button follows the row-title color pattern, against txtLiterals.
    ''' </summary>
    Private Sub cmdLiteralsColor_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdLiteralsColor.Click
        dlgColor.Color = txtLiterals.ForeColor
        If dlgColor.ShowDialog <> DialogResult.OK Then Exit Sub
        txtLiterals.ForeColor = dlgColor.Color
    End Sub

    Private Sub cmdReservedWordsColor_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdReservedWordsColor.Click
        dlgColor.Color = txtReservedWords.ForeColor
        If dlgColor.ShowDialog <> DialogResult.OK Then Exit Sub
        txtReservedWords.ForeColor = dlgColor.Color
    End Sub

    Private Sub cmdProjectColor_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdProjectColor.Click
        dlgColor.Color = txtProject.ForeColor
        If dlgColor.ShowDialog <> DialogResult.OK Then Exit Sub
        txtProject.ForeColor = dlgColor.Color
    End Sub

    Private Sub cmdCommentsColor_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCommentsColor.Click
        dlgColor.Color = txtComments.ForeColor
        If dlgColor.ShowDialog <> DialogResult.OK Then Exit Sub
        txtComments.ForeColor = dlgColor.Color
    End Sub

    Private Sub cmdTOCColor_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdTOCColor.Click
        dlgColor.Color = txtTOC.ForeColor
        If dlgColor.ShowDialog <> DialogResult.OK Then Exit Sub
        txtTOC.ForeColor = dlgColor.Color
    End Sub

    ''' <summary>
    ''' The Delimiter font button. Both dialogs are shared by all categories, so a previous
    ''' category's font is overwritten here before the dialog opens.
    ''' </summary>
    Private Sub cmdDelimiterFont_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDelimiterFont.Click
        dlgFont.Font = txtDelimiter.Font
        If dlgFont.ShowDialog <> DialogResult.OK Then Exit Sub
        txtDelimiter.Font = dlgFont.Font
    End Sub

    ''' <summary>
    ''' The Delimiter color button. Seeding dlgColor first means the dialog shows this box's color
    ''' rather than the last category's.
    ''' </summary>
    Private Sub cmdDelimiterColor_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDelimiterColor.Click
        dlgColor.Color = txtDelimiter.ForeColor
        If dlgColor.ShowDialog <> DialogResult.OK Then Exit Sub
        txtDelimiter.ForeColor = dlgColor.Color
    End Sub

    ''' <summary>
    ''' The RowValues font button. Its result is saved under the "RowValues" section by the close
    ''' button.
    ''' </summary>
    Private Sub cmdRowValuesFont_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdRowValuesFont.Click
        dlgFont.Font = txtRowValues.Font
        If dlgFont.ShowDialog <> DialogResult.OK Then Exit Sub
        txtRowValues.Font = dlgFont.Font
    End Sub

    Private Sub cmdRowValuesColor_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdRowValuesColor.Click
        dlgColor.Color = txtRowValues.ForeColor
        If dlgColor.ShowDialog <> DialogResult.OK Then Exit Sub
        txtRowValues.ForeColor = dlgColor.Color
    End Sub

    ''' <summary>
    ''' The OtherText font button. Its result is saved under the "OtherText" section by the close
    ''' button.
    ''' </summary>
    Private Sub cmdOtherTextFont_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOtherTextFont.Click
        dlgFont.Font = txtOtherText.Font
        If dlgFont.ShowDialog <> DialogResult.OK Then Exit Sub
        txtOtherText.Font = dlgFont.Font
    End Sub

    Private Sub cmdOtherTextColor_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOtherTextColor.Click
        dlgColor.Color = txtOtherText.ForeColor
        If dlgColor.ShowDialog <> DialogResult.OK Then Exit Sub
        txtOtherText.ForeColor = dlgColor.Color
    End Sub

    ''' <summary>
    ''' The ElementName font button. Its result is saved under the "ElementName" section, the last
    ''' one written by the close button.
    ''' </summary>
    Private Sub cmdElementNameFont_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdElementNameFont.Click
        dlgFont.Font = txtElementName.Font
        If dlgFont.ShowDialog <> DialogResult.OK Then Exit Sub
        txtElementName.Font = dlgFont.Font
    End Sub

    ''' <summary>
    ''' The ElementName color button. Its result is stored as an ARGB integer under the
    ''' "ElementName" section when the close button runs.
    ''' </summary>
    Private Sub cmdElementNameColor_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdElementNameColor.Click
        dlgColor.Color = txtElementName.ForeColor
        If dlgColor.ShowDialog <> DialogResult.OK Then Exit Sub
        txtElementName.ForeColor = dlgColor.Color
    End Sub
End Class
