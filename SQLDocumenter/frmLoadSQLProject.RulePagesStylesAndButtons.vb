' Builds HTML documentation pages for rules, user data types and defaults, plus the shared page
' pieces, and handles the form's load and button events. Each of the three generators writes two
' files into the "_Files" folder under the chosen output path: a content page with one generated
' block per item, and an index page of links into it. Every page is assembled in a fixed order:
' GenerateHead (which embeds CSS built by GenerateStyles from the settings file), then
' GenerateBodyInitial, the items, GenerateBodyFinal and GenerateTail. The load handler fills the
' shared reserved-words dictionary from the settings file and ends the program if that file or its
' keyword sections are missing. GenerateContainerHTML builds a frameset page that opens on the
' tables index and content pages.
Imports System.IO

Partial Public Class frmLoadSQLProject
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes the rules content page and its index page together, one item at a time, so each index
    ''' link lines up with a content block written in the same pass. With output path "D:\Doc" and
    ''' sSQLFile "proj", the content file is "D:\Doc\proj_Files\" plus gcRULES_CONTENT plus ".htm".
    ''' </summary>
    Private Sub GenerateHTMLRulesFile()
        Dim oRule As RuleAndDefault
        Dim sLine As String
        Dim sFileOut As String
        Dim oSr As StreamWriter
        Dim sFileOutIndex As String
        Dim oSrIndex As System.IO.StreamWriter


        'Generammos la secci¢n de Dominios
        sFileOut = Me.txtOutputPath.Text & "\" & sSQLFile & "_Files\" & gcRULES_CONTENT & ".htm"
        sFileOutIndex = Me.txtOutputPath.Text & "\" & sSQLFile & "_Files\" & gcRULES_INDEX & ".htm"


        ' File.Delete does nothing when the file is absent, but it throws when the "_Files" folder
        ' does not exist, so that folder must be created before this method runs.
        File.Delete(sFileOut)
        File.Delete(sFileOutIndex)

        oSrIndex = File.CreateText(sFileOutIndex)
        oSrIndex.WriteLine(GenerateHead(sSQLFile))
        ' Passes the content page's bare file name and the "Rules" label, so the index page can
        ' point at its sibling content file without the full local path.
        oSrIndex.WriteLine(GenerateBodyInitialForIndex(GetFileWithoutPath(sFileOut), "Rules"))

        oSr = File.CreateText(sFileOut)
        oSr.WriteLine(GenerateHead(sSQLFile))
        oSr.WriteLine(GenerateBodyInitial)

        ' With no rules collection, both pages still get their head and body wrappers, leaving a
        ' valid but empty pair of files.
        If Not ocRules Is Nothing Then
            For Each oRule In ocRules
                Console.WriteLine("Elemento Elegido= " & oRule.Name)
                ' Each item gets its own Try, so a failure shows a message and the loop goes on to
                ' the next rule. The content block is written before the index line, so if content
                ' generation throws, no index link is left pointing at a block that was never
                ' written.
                Try
                    Me.oFrmProgress.lblStatus.Text = "Generating " & oRule.Name & "..."
                    ' The progress bar is set to the same value for every rule and does not count
                    ' items.
                    Me.oFrmProgress.pbProgram.Value = 85
                    Me.oFrmProgress.Refresh()

                    ' The link points at the anchor "(Name)" in the content page; for a rule named
                    ' R1 it becomes href='<content>.htm#(R1)'. It resolves only if the content
                    ' block uses the same parenthesized name as its anchor.
                    sLine = "<p><a href='" & gcRULES_CONTENT & ".htm" & "#(" & oRule.Name & ")'>" & oRule.Name & "</a></p>"
                    oSr.WriteLine(GenerateHTMLContentFromRuleDefault(oRule))
                    oSrIndex.WriteLine(sLine)

                Catch ex As Exception
                    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                    Me.lblStatus.Text = ""
                    MessageBox.Show("Error:" & ex.Message)
                End Try
            Next
        End If

        ' The closing pieces are written in the reverse of the opening order. Close flushes each
        ' writer, so a file is incomplete on disk until this point.
        oSr.WriteLine(GenerateBodyFinal)
        oSr.WriteLine(GenerateTail)
        oSr.Close()

        oSrIndex.WriteLine(GenerateBodyFinal)
        oSrIndex.WriteLine(GenerateTail)
        oSrIndex.Close()

        oSr = Nothing
        oSrIndex = Nothing

    End Sub

    ''' <summary>
    ''' Follows the same two-file pattern as the rules page, using the gcDATATYPES_* names, the
    ''' "Types" label and GenerateHTMLContentFromType for each item in ocTypes.
    ''' </summary>
    Private Sub GenerateHTMLTypesFile()
        Dim oType As Type
        Dim sLine As String
        Dim sFileOut As String
        Dim oSr As StreamWriter
        Dim sFileOutIndex As String
        Dim oSrIndex As System.IO.StreamWriter


        'Generammos la secci¢n de Tipos de Datos
        sFileOut = Me.txtOutputPath.Text & "\" & sSQLFile & "_Files\" & gcDATATYPES_CONTENT & ".htm"
        sFileOutIndex = Me.txtOutputPath.Text & "\" & sSQLFile & "_Files\" & gcDATATYPES_INDEX & ".htm"
        File.Delete(sFileOut)
        File.Delete(sFileOutIndex)


        oSrIndex = File.CreateText(sFileOutIndex)
        oSrIndex.WriteLine(GenerateHead(sSQLFile))
        oSrIndex.WriteLine(GenerateBodyInitialForIndex(GetFileWithoutPath(sFileOut), "Types"))

        oSr = File.CreateText(sFileOut)
        oSr.WriteLine(GenerateHead(sSQLFile))
        oSr.WriteLine(GenerateBodyInitial)

        If Not ocTypes Is Nothing Then
            For Each oType In ocTypes
                Console.WriteLine("Elemento Elegido= " & oType.Name)
                Try
                    Me.oFrmProgress.lblStatus.Text = "Generating " & oType.Name & "..."
                    ' Uses the same fixed progress value as the rules pass.
                    Me.oFrmProgress.pbProgram.Value = 85
                    Me.oFrmProgress.Refresh()

                    sLine = "<p><a href='" & gcDATATYPES_CONTENT & ".htm" & "#(" & oType.Name & ")'>" & oType.Name & "</a></p>"
                    oSr.WriteLine(GenerateHTMLContentFromType(oType))
                    oSrIndex.WriteLine(sLine)

                Catch ex As Exception
                    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                    Me.lblStatus.Text = ""
                    MessageBox.Show("Error:" & ex.Message)
                End Try
            Next
        End If

        oSr.WriteLine(GenerateBodyFinal)
        oSr.WriteLine(GenerateTail)
        oSr.Close()

        oSrIndex.WriteLine(GenerateBodyFinal)
        oSrIndex.WriteLine(GenerateTail)
        oSrIndex.Close()

        oSr = Nothing
        oSrIndex = Nothing

    End Sub

    ''' <summary>
    ''' Defaults use the same RuleAndDefault item class and the same content generator as rules, so
    ''' both pages render alike. Only the file names, the "Defaults" label and the progress value of
    ''' 90 differ.
    ''' </summary>
    Private Sub GenerateHTMLDefaultsFile()
        Dim oDefault As RuleAndDefault
        Dim sLine As String
        Dim sFileOut As String
        Dim oSr As StreamWriter
        Dim sFileOutIndex As String
        Dim oSrIndex As System.IO.StreamWriter


        sFileOut = Me.txtOutputPath.Text & "\" & sSQLFile & "_Files\" & gcDEFAULTS_CONTENT & ".htm"
        sFileOutIndex = Me.txtOutputPath.Text & "\" & sSQLFile & "_Files\" & gcDEFAULTS_INDEX & ".htm"

        File.Delete(sFileOut)
        File.Delete(sFileOutIndex)

        oSrIndex = File.CreateText(sFileOutIndex)
        oSrIndex.WriteLine(GenerateHead(sSQLFile))
        oSrIndex.WriteLine(GenerateBodyInitialForIndex(GetFileWithoutPath(sFileOut), "Defaults"))

        oSr = File.CreateText(sFileOut)
        oSr.WriteLine(GenerateHead(sSQLFile))
        oSr.WriteLine(GenerateBodyInitial)

        If Not ocDefaults Is Nothing Then
            For Each oDefault In ocDefaults
                Console.WriteLine("Elemento Elegido= " & oDefault.Name)
                Try
                    Me.oFrmProgress.lblStatus.Text = "Generating " & oDefault.Name & "..."
                    Me.oFrmProgress.pbProgram.Value = 90
                    Me.oFrmProgress.Refresh()

                    sLine = "<p><a href='" & gcDEFAULTS_CONTENT & ".htm" & "#(" & oDefault.Name & ")'>" & oDefault.Name & "</a></p>"
                    oSr.WriteLine(GenerateHTMLContentFromRuleDefault(oDefault))
                    oSrIndex.WriteLine(sLine)

                Catch ex As Exception
                    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                    Me.lblStatus.Text = ""
                    MessageBox.Show("Error:" & ex.Message)
                End Try
            Next
        End If

        oSr.WriteLine(GenerateBodyFinal)
        oSr.WriteLine(GenerateTail)
        oSr.Close()

        oSrIndex.WriteLine(GenerateBodyFinal)
        oSrIndex.WriteLine(GenerateTail)
        oSrIndex.Close()

        oSr = Nothing
        oSrIndex = Nothing

    End Sub

    ''' <summary>
    ''' Requires a settings file named after the product, with ".xml", in the startup folder. For
    ''' product name P, this is P.xml next to the executable.
    ''' </summary>
    Private Sub frmLoadSQLProject_Load(ByVal sender As Object, _
                    ByVal e As System.EventArgs) Handles MyBase.Load
        Dim oSettings As Settings
        Dim sSettingsFile As String
        Dim i As Integer
        Dim aReserverdWords() As String
        Dim j As Integer

        oSettings = New Settings
        sSettingsFile = Application.StartupPath + "\" + Application.ProductName + ".xml"
        ' End stops the whole application at once, so the form never shows when the settings file
        ' is missing.
        If Not (File.Exists(sSettingsFile)) Then
            MessageBox.Show("The application can't start because, the file [" & sSettingsFile & "] is not present", "Atention", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End
        End If

        'We load the reserved words.
        GlobalVariablesFunctions.ocReservedWords = New ItemDictionary

        ' The Do...Loop While runs its body before it tests j, so it reads exactly the eight
        ' keyword lists Keywords1 through Keywords8.
        j = 1
        Do
            Try
                ' Each keyword list is one semicolon-separated string. For example, "SELECT;FROM;"
                ' splits into "SELECT", "FROM" and an empty string, and the empty entry is added
                ' like any other word.
                aReserverdWords = Split(oSettings.GetSetting("Keywords" & j.ToString().Trim(), "ReservedKeywords"), ";")
            Catch ex As Exception
                MessageBox.Show("The application can't start because, the file [" & sSettingsFile & "] can't contain ReservedWords Configuration Part", "Atention", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End
            End Try
            For i = 0 To aReserverdWords.Length - 1
                ' A word that appears in more than one list is removed before it is added again,
                ' which avoids a duplicate-key failure and leaves one entry per word. The stored
                ' value wraps the word in the ReservedWords CSS class, which GenerateStyles
                ' defines.
                If GlobalVariablesFunctions.ocReservedWords.Contains(aReserverdWords(i)) Then GlobalVariablesFunctions.ocReservedWords.Remove(aReserverdWords(i))
                GlobalVariablesFunctions.ocReservedWords.Add(aReserverdWords(i), "<font class='ReservedWords'>" & aReserverdWords(i) & "</font>")
            Next
            j += 1
        Loop While j <= 8

    End Sub

    ''' <summary>
    ''' Checks all seven object-type boxes; cmdNoneTypes_Click below clears the same seven.
    ''' </summary>
    Private Sub cmdAllTypes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAllTypes.Click
        Me.chkDefaults.Checked = True
        Me.chkRules.Checked = True
        Me.chkStoresProcedures.Checked = True
        Me.chkTables.Checked = True
        Me.chkUserDataTypes.Checked = True
        Me.chkViews.Checked = True
        Me.chkTriggers.Checked = True
    End Sub

    Private Sub cmdNoneTypes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNoneTypes.Click
        Me.chkDefaults.Checked = False
        Me.chkRules.Checked = False
        Me.chkStoresProcedures.Checked = False
        Me.chkTables.Checked = False
        Me.chkUserDataTypes.Checked = False
        Me.chkViews.Checked = False
        Me.chkTriggers.Checked = False
    End Sub

    Private Sub cmdConfiguration_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdConfiguration.Click
        Dim frmConfiguration As frmConfiguration

        frmConfiguration = New frmConfiguration
        ' The dialog result is only written to the console; nothing on this form is reloaded
        ' afterwards.
        Console.WriteLine("Configuration.Showdialog = " & frmConfiguration.ShowDialog(Me).ToString())
    End Sub


    ''' <summary>
    ''' The setting holds a signed ARGB integer as text, and a non-numeric value makes the CType
    ''' conversion throw. For example, "-16776961" is 0xFF0000FF, which gives R=0, G=0, B=255 and
    ''' the result "#0000ff". Alpha is dropped, and "x2" produces two lowercase hex digits per
    ''' channel.
    ''' </summary>
    Private Function ConvertColorToRGB(ByVal sColor As String) As String
        Dim Color As Color

        Color = System.Drawing.Color.FromArgb(CType(sColor, Integer))
        ConvertColorToRGB = "#" & Color.R.ToString("x2") & Color.G.ToString("x2") & Color.B.ToString("x2")

    End Function

    ''' <summary>
    ''' Tests each FontStyle flag bit separately. Regular (0) returns an empty string, and Bold plus
    ''' Underline (1 + 4 = 5) returns the bold declaration followed by "text-decoration:
    ''' underline;".
    ''' </summary>
    Private Function ConvertFontStyleToHTML(ByVal enumFontStyle As FontStyle) As String
        Dim sBuffer As String

        sBuffer = ""
        If ((enumFontStyle And FontStyle.Bold) <> 0) Then sBuffer = sBuffer & "    font-weight: bold;"
        If ((enumFontStyle And FontStyle.Italic) <> 0) Then sBuffer = sBuffer & "    font-style: italic;"
        ' Strikeout and underline share one text-decoration declaration.
        If ((enumFontStyle And FontStyle.Strikeout) <> 0) And ((enumFontStyle And FontStyle.Underline) <> 0) Then
            ' Both values go in one declaration because, in CSS, a second text-decoration
            ' declaration in the same rule would replace the first one.
            sBuffer = sBuffer & "    text-decoration: line-through underline;"
        ElseIf ((enumFontStyle And FontStyle.Strikeout) <> 0) Then
            sBuffer = sBuffer & "    text-decoration: line-through;"
        ElseIf ((enumFontStyle And FontStyle.Underline) <> 0) Then
            sBuffer = sBuffer & "    text-decoration: underline;"
        End If

        ConvertFontStyleToHTML = sBuffer

    End Function

    ''' <summary>
    ''' Builds one CSS class per display element, each with the same four settings: colour, font
    ''' family, point size and font style. The font style setting is cast straight to FontStyle, so
    ''' "3" means Bold plus Italic. GenerateHead calls this for every page, so the settings are read
    ''' again for each file written.
    ''' </summary>
    Private Function GenerateStyles() As String
        Dim sBuffer As String
        Dim oSettings As Settings
        Dim enumFontStyle As FontStyle

        oSettings = New Settings

        ' sBuffer starts as Nothing, and VB string concatenation treats Nothing as an empty
        ' string, so the first &= works without initialization.
        sBuffer &= ".Literals {"
        sBuffer &= "    color:" & ConvertColorToRGB(oSettings.GetSetting("Color", "Literals")) & ";"
        sBuffer &= "    font-family:" & oSettings.GetSetting("FontFamily", "Literals") & ";"
        sBuffer &= "    font-size:" & oSettings.GetSetting("FontSize", "Literals") & "pt;"
        enumFontStyle = CType(oSettings.GetSetting("FontStyle", "Literals"), FontStyle)
        sBuffer &= ConvertFontStyleToHTML(enumFontStyle)
        sBuffer &= "}" & vbNewLine

        ' The class name must be ReservedWords, because the load handler wraps each keyword in
        ' font tags with class='ReservedWords'.
        sBuffer &= ".ReservedWords {"
        sBuffer &= "    color:" & ConvertColorToRGB(oSettings.GetSetting("Color", "ReservedWords")) & ";"
        sBuffer &= "    font-family:" & oSettings.GetSetting("FontFamily", "ReservedWords") & ";"
        sBuffer &= "    font-size:" & oSettings.GetSetting("FontSize", "ReservedWords") & "pt;"
        enumFontStyle = CType(oSettings.GetSetting("FontStyle", "ReservedWords"), FontStyle)
        sBuffer &= ConvertFontStyleToHTML(enumFontStyle)
        sBuffer &= "}" & vbNewLine

        sBuffer &= ".Comments {"
        sBuffer &= "    color:" & ConvertColorToRGB(oSettings.GetSetting("Color", "Comments")) & ";"
        sBuffer &= "    font-family:" & oSettings.GetSetting("FontFamily", "Comments") & ";"
        sBuffer &= "    font-size:" & oSettings.GetSetting("FontSize", "Comments") & "pt;"
        enumFontStyle = CType(oSettings.GetSetting("FontStyle", "Comments"), FontStyle)
        sBuffer &= ConvertFontStyleToHTML(enumFontStyle)
        sBuffer &= "}" & vbNewLine

        sBuffer &= ".Delimiters {"
        ' The CSS class is named Delimiters, but its values are read from the setting group
        ' "Delimiter" (singular); both names must stay as they are to keep matching.
        sBuffer &= "    color:" & ConvertColorToRGB(oSettings.GetSetting("Color", "Delimiter")) & ";"
        sBuffer &= "    font-family:" & oSettings.GetSetting("FontFamily", "Delimiter") & ";"
        sBuffer &= "    font-size:" & oSettings.GetSetting("FontSize", "Delimiter") & "pt;"
        enumFontStyle = CType(oSettings.GetSetting("FontStyle", "Delimiter"), FontStyle)
        sBuffer &= ConvertFontStyleToHTML(enumFontStyle)
        sBuffer &= "}" & vbNewLine

        sBuffer &= ".Project {"
        sBuffer &= "    color:" & ConvertColorToRGB(oSettings.GetSetting("Color", "Project")) & ";"
        sBuffer &= "    font-family:" & oSettings.GetSetting("FontFamily", "Project") & ";"
        sBuffer &= "    font-size:" & oSettings.GetSetting("FontSize", "Project") & "pt;"
        enumFontStyle = CType(oSettings.GetSetting("FontStyle", "Project"), FontStyle)
        sBuffer &= ConvertFontStyleToHTML(enumFontStyle)
        sBuffer &= "}" & vbNewLine

        sBuffer &= ".TOC {"
        sBuffer &= "    color:" & ConvertColorToRGB(oSettings.GetSetting("Color", "TOC")) & ";"
        sBuffer &= "    font-family:" & oSettings.GetSetting("FontFamily", "TOC") & ";"
        sBuffer &= "    font-size:" & oSettings.GetSetting("FontSize", "TOC") & "pt;"
        enumFontStyle = CType(oSettings.GetSetting("FontStyle", "TOC"), FontStyle)
        sBuffer &= ConvertFontStyleToHTML(enumFontStyle)
        sBuffer &= "}" & vbNewLine

        sBuffer &= ".RowTitles {"
        sBuffer &= "    color:" & ConvertColorToRGB(oSettings.GetSetting("Color", "RowTitles")) & ";"
        sBuffer &= "    font-family:" & oSettings.GetSetting("FontFamily", "RowTitles") & ";"
        sBuffer &= "    font-size:" & oSettings.GetSetting("FontSize", "RowTitles") & "pt;"
        enumFontStyle = CType(oSettings.GetSetting("FontStyle", "RowTitles"), FontStyle)
        sBuffer &= ConvertFontStyleToHTML(enumFontStyle)
        sBuffer &= "}" & vbNewLine

        sBuffer &= ".RowValues {"
        sBuffer &= "    color:" & ConvertColorToRGB(oSettings.GetSetting("Color", "RowValues")) & ";"
        sBuffer &= "    font-family:" & oSettings.GetSetting("FontFamily", "RowValues") & ";"
        sBuffer &= "    font-size:" & oSettings.GetSetting("FontSize", "RowValues") & "pt;"
        enumFontStyle = CType(oSettings.GetSetting("FontStyle", "RowValues"), FontStyle)
        sBuffer &= ConvertFontStyleToHTML(enumFontStyle)
        sBuffer &= "}" & vbNewLine

        sBuffer &= ".OtherText {"
        sBuffer &= "    color:" & ConvertColorToRGB(oSettings.GetSetting("Color", "OtherText")) & ";"
        sBuffer &= "    font-family:" & oSettings.GetSetting("FontFamily", "OtherText") & ";"
        sBuffer &= "    font-size:" & oSettings.GetSetting("FontSize", "OtherText") & "pt;"
        enumFontStyle = CType(oSettings.GetSetting("FontStyle", "OtherText"), FontStyle)
        sBuffer &= ConvertFontStyleToHTML(enumFontStyle)
        sBuffer &= "}" & vbNewLine

        sBuffer &= ".ElementName {"
        sBuffer &= "    color:" & ConvertColorToRGB(oSettings.GetSetting("Color", "ElementName")) & ";"
        sBuffer &= "    font-family:" & oSettings.GetSetting("FontFamily", "ElementName") & ";"
        sBuffer &= "    font-size:" & oSettings.GetSetting("FontSize", "ElementName") & "pt;"
        enumFontStyle = CType(oSettings.GetSetting("FontStyle", "ElementName"), FontStyle)
        sBuffer &= ConvertFontStyleToHTML(enumFontStyle)
        sBuffer &= "}" & vbNewLine

        GenerateStyles = sBuffer

    End Function

    Private Function GenerateBodyInitial() As String

        ' PRE keeps the spacing and line breaks of the generated text; GenerateBodyFinal closes
        ' the same two tags in reverse order.
        GenerateBodyInitial = "<BODY><PRE>"

    End Function

    Private Function GenerateBodyFinal() As String

        GenerateBodyFinal = "</PRE></BODY>"

    End Function

    ''' <summary>
    ''' Produces the opening html tag and the style block for every generated page. The fixed link
    ''' style comes first, followed by the classes from GenerateStyles.
    ''' </summary>
    Private Function GenerateHead(ByVal sName As String) As String
        Dim sBuffer As String

        sBuffer = "<html>"
        sBuffer = sBuffer & "<style>"
        ' The CSS is wrapped in comment markers so that browsers without style support do not
        ' print it as text.
        sBuffer = sBuffer & "<!--"
        sBuffer = sBuffer & "a:link { color:#000000; font-family:Arial; font-size:8pt; font-style: normal;}"
        sBuffer = sBuffer & GenerateStyles()
        sBuffer = sBuffer & "//-->"
        sBuffer = sBuffer & "</style>"
        sBuffer = sBuffer & "<head></head>"
        GenerateHead = sBuffer

    End Function

    Private Function GenerateTail() As String
        Dim sBuffer As String

        ' sBuffer is Nothing here, so the result is just the closing html tag.
        sBuffer = sBuffer & "</html>"

        GenerateTail = sBuffer

    End Function

    ''' <summary>
    ''' Builds the top-level page: a 100-pixel menu frame over a 200-pixel index frame and a
    ''' contents frame, which first load the tables index and tables content. The paths are relative
    ''' and use forward slashes, so this page must be saved in the output folder beside the
    ''' "sSQLFile_Files" folder. sName is used only in the title.
    ''' </summary>
    Private Function GenerateContainerHTML(ByVal sName As String) As String
        Dim sBuffer As String

        sBuffer = sBuffer & "<html>"
        sBuffer = sBuffer & "<head>" & vbNewLine
        sBuffer = sBuffer & "<title>Project: " & sName & "</title>" & vbNewLine
        sBuffer = sBuffer & "</head>" & vbNewLine

        sBuffer = sBuffer & "<frameset framespacing='0' border='0' frameborder='0' rows='100,*'>" & vbNewLine
        sBuffer = sBuffer & "  <frame name='Arriba' scrolling='no' noresize target='Index' src='" & sSQLFile & "_Files/Menu.htm'>" & vbNewLine

        sBuffer = sBuffer & "  <frameset cols='200,*'>" & vbNewLine
        ' The frame names index and contents are the targets that other pages use for their links;
        ' renaming them breaks that navigation.
        sBuffer = sBuffer & "    <frame name='index' scrolling='auto' target='contents' src='" & sSQLFile & "_Files/" & gcTABLES_INDEX & ".htm" & "'>" & vbNewLine
        sBuffer = sBuffer & "    <frame name='contents' scrolling='auto' src='" & sSQLFile & "_Files/" & gcTABLES_CONTENT & ".htm" & "'>" & vbNewLine
        sBuffer = sBuffer & "  </frameset>" & vbNewLine
        sBuffer = sBuffer & "  <noframes>" & vbNewLine
        sBuffer = sBuffer & "    <body>" & vbNewLine
        sBuffer = sBuffer & "    <p>This page uses frames, but your browser doesn't support them.</p>" & vbNewLine
        sBuffer = sBuffer & "  </body>" & vbNewLine
        sBuffer = sBuffer & "  </noframes>" & vbNewLine
        sBuffer = sBuffer & "</frameset>" & vbNewLine

        sBuffer = sBuffer & "</html>"

        GenerateContainerHTML = sBuffer

    End Function

    Private Sub cmdOutputFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOutputFile.Click
        Dim oChooseDirectory As ChooseDirectory
        Dim result As DialogResult

        oChooseDirectory = New ChooseDirectory
        result = oChooseDirectory.ShowDialog("Choose directory for the output documentation project...")

        ' Cancelling the dialog leaves the current output path unchanged.
        If result <> DialogResult.OK Then
            Exit Sub
        Else
            Me.txtOutputPath.Text = oChooseDirectory.DirectoryPath
        End If

    End Sub

    Private Sub cmdAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAbout.Click
        Dim oFrmAbout As frmAbout
        oFrmAbout = New frmAbout
        oFrmAbout.ShowDialog(Me)

    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        ' Releases the shared keyword dictionary before End terminates the application.
        GlobalVariablesFunctions.ocReservedWords = Nothing
        End

    End Sub

End Class
