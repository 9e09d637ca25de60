' Writes the HTML documentation pages for the parsed SQL objects. Each Generate...File method
' produces two files in the "<output path>\<SQL file>_Files" folder: a content page with one
' generated section per object, and an index page with one link per object pointing into that
' content page. Every method follows the same sequence. It builds both paths, deletes the old
' files, opens both writers and writes the head and opening body. It then loops over one of the
' form's collections (ocTables, ocViews, ocStoreProcedures, ocTriggers), writing content and a
' link per item, and finally writes the closing body and tail and closes both writers. The field,
' index and foreign-key pages all walk ocTables and drill into each table's columns or
' constraints. Failures on single items are reported and skipped, so each page still gets its
' footer.
#Region " Imports "

Imports Microsoft.VisualBasic
Imports System
Imports System.IO

#End Region

Partial Public Class frmLoadSQLProject
    Inherits System.Windows.Forms.Form

#Region " Generación de Ficheros "
#Region " HTML "

#Region " 1. Tablas"
    ''' <summary>
    ''' Writes the tables content page and its index page. Sections and links follow the order of
    ''' ocTables, so the index lists tables in the same order as the content page.
    ''' </summary>
    Private Sub GenerateHTMLTableFile()
        Dim oTable As Table
        Dim sHTMLDocumentation As String
        Dim sHTMLIndex As String
        Dim sElemento As String
        Dim oStreamHTMLTablesDocumentation As StreamWriter
        Dim oStreamHTMLTablesIndex As StreamWriter

        ' Both files sit in the same "_Files" folder, which lets the index links use a bare file
        ' name. Example: output path C:\Docs and sSQLFile "Shop" give C:\Docs\Shop_Files\ followed
        ' by the constant and ".htm". The folder must already exist, because File.Delete and
        ' File.CreateText throw DirectoryNotFoundException for a missing directory. That happens
        ' outside the Try, so the exception reaches the caller.
        sHTMLDocumentation = Me.txtOutputPath.Text + "\" + Me.sSQLFile + "_Files\" + GlobalVariablesFunctions.gcTABLES_CONTENT + ".htm"
        sHTMLIndex = Me.txtOutputPath.Text + "\" + Me.sSQLFile + "_Files\" + GlobalVariablesFunctions.gcTABLES_INDEX + ".htm"

        ' Borramos los ficheros
        File.Delete(sHTMLDocumentation)
        File.Delete(sHTMLIndex)

        ' The index writer gets the same head as the content page. GenerateBodyInitialForIndex
        ' receives only the content page's file name, with GetFileWithoutPath stripping the
        ' folder, plus the caption for this section.
        oStreamHTMLTablesIndex = File.CreateText(sHTMLIndex)
        oStreamHTMLTablesIndex.WriteLine(GenerateHead(sSQLFile))
        oStreamHTMLTablesIndex.WriteLine(GenerateBodyInitialForIndex(GlobalVariablesFunctions.GetFileWithoutPath(sHTMLDocumentation), "Tables"))
        oStreamHTMLTablesDocumentation = File.CreateText(sHTMLDocumentation)
        oStreamHTMLTablesDocumentation.WriteLine(GenerateHead(sSQLFile))
        oStreamHTMLTablesDocumentation.WriteLine(GenerateBodyInitial())
        ' A Nothing collection skips the loop, and an empty one runs it zero times. In both cases
        ' the pages are still closed off below with just their header and footer.
        If Not ocTables Is Nothing Then
            For Each oTable In Me.ocTables
                Console.WriteLine("Elemento Elegido= " + oTable.Name)
                ' All the work for one table sits inside this Try. An exception from the progress
                ' form or from the content generator therefore skips only that table, and the loop
                ' carries on with the next.
                Try
                    'Actualizamos la barra de progreso
                    oFrmProgress.lblStatus.Text = "Generating " + oTable.Name + "..."
                    ' The bar value is fixed for the whole section (20 here) rather than advanced
                    ' per item. Refresh repaints the progress form synchronously, so the new label
                    ' shows before the table is generated.
                    oFrmProgress.pbProgram.Value = 20
                    oFrmProgress.Refresh()

                    ' The href is the content file name plus "#(" + name + ")". It resolves only
                    ' if the content generator emits an anchor with exactly that parenthesised
                    ' text. Example: a table Customers gives href
                    ' "<gcTABLES_CONTENT>.htm#(Customers)" with link text Customers.
                    sElemento = "<p><a href='" + GlobalVariablesFunctions.gcTABLES_CONTENT + ".htm#(" + oTable.Name + ")'>" + oTable.Name + "</a></p>"
                    ' Content is written before the index link. If GenerateHTMLContentFromTable
                    ' throws, neither line is written, so the index never links to a section that
                    ' was not produced.
                    oStreamHTMLTablesDocumentation.WriteLine(GenerateHTMLContentFromTable(oTable))
                    oStreamHTMLTablesIndex.WriteLine(sElemento)
                Catch ex As Exception
                    ' Restores the default cursor and clears this form's lblStatus; the progress
                    ' form keeps the failing item's name. It then shows a modal message, one per
                    ' failing item.
                    System.Windows.Forms.Cursor.Current = Cursors.Default
                    Me.lblStatus.Text = ""
                    System.Windows.Forms.MessageBox.Show("Error:" + ex.Message)
                End Try
            Next
        End If


        ' The footers are written after the loop whatever failed. Close flushes the buffered
        ' StreamWriter, and without it text still in the buffer would be lost.
        oStreamHTMLTablesDocumentation.WriteLine(GenerateBodyFinal())
        oStreamHTMLTablesDocumentation.WriteLine(GenerateTail())
        oStreamHTMLTablesDocumentation.Close()

        oStreamHTMLTablesIndex.WriteLine(GenerateBodyFinal())
        oStreamHTMLTablesIndex.WriteLine(GenerateTail())
        oStreamHTMLTablesIndex.Close()

        ' These only drop the local references; both writers are already closed.
        oStreamHTMLTablesDocumentation = Nothing
        oStreamHTMLTablesIndex = Nothing

    End Sub
#End Region
#Region " 2. Vista"
    ''' <summary>
    ''' Same two-file scheme as the table pages, fed from ocViews, with the caption "Views" and a
    ''' section progress value of 40.
    ''' </summary>
    Private Sub GenerateHTMLViewFile()
        Dim oView As View
        Dim sHTMLDocumentation As String
        Dim sHTMLIndex As String
        Dim sElemento As String
        Dim oStreamHTMLViewsDocumentation As StreamWriter
        Dim oStreamHTMLViewsIndex As StreamWriter

        sHTMLDocumentation = Me.txtOutputPath.Text + "\" + Me.sSQLFile + "_Files\" + GlobalVariablesFunctions.gcVIEWS_CONTENT + ".htm"
        sHTMLIndex = Me.txtOutputPath.Text + "\" + Me.sSQLFile + "_Files\" + GlobalVariablesFunctions.gcVIEWS_INDEX + ".htm"

        ' Borramos los ficheros
        File.Delete(sHTMLDocumentation)
        File.Delete(sHTMLIndex)

        oStreamHTMLViewsIndex = File.CreateText(sHTMLIndex)
        oStreamHTMLViewsIndex.WriteLine(GenerateHead(sSQLFile))
        oStreamHTMLViewsIndex.WriteLine(GenerateBodyInitialForIndex(GlobalVariablesFunctions.GetFileWithoutPath(sHTMLDocumentation), "Views"))
        oStreamHTMLViewsDocumentation = File.CreateText(sHTMLDocumentation)
        oStreamHTMLViewsDocumentation.WriteLine(GenerateHead(sSQLFile))
        oStreamHTMLViewsDocumentation.WriteLine(GenerateBodyInitial())
        If Not ocViews Is Nothing Then
            For Each oView In Me.ocViews
                Console.WriteLine("Elemento Elegido= " + oView.Name)
                Try
                    'Actualizamos la barra de progreso
                    oFrmProgress.lblStatus.Text = "Generating " + oView.Name + "..."
                    oFrmProgress.pbProgram.Value = 40
                    oFrmProgress.Refresh()

                    ' Links are anchored by the bare view name, for example "#(vOrders)". They
                    ' rely on the view content using the same parenthesised anchor text.
                    sElemento = "<p><a href='" + GlobalVariablesFunctions.gcVIEWS_CONTENT + ".htm#(" + oView.Name + ")'>" + oView.Name + "</a></p>"
                    ' GenerateHTMLContentFromView runs before the link is written, so a view that
                    ' fails to generate gets no index entry.
                    oStreamHTMLViewsDocumentation.WriteLine(GenerateHTMLContentFromView(oView))
                    oStreamHTMLViewsIndex.WriteLine(sElemento)
                Catch ex As Exception
                    System.Windows.Forms.Cursor.Current = Cursors.Default
                    Me.lblStatus.Text = ""
                    System.Windows.Forms.MessageBox.Show("Error:" + ex.Message)
                End Try
            Next
        End If


        ' The closing markup and Close run even when ocViews was Nothing, which leaves a valid but
        ' empty page.
        oStreamHTMLViewsDocumentation.WriteLine(GenerateBodyFinal())
        oStreamHTMLViewsDocumentation.WriteLine(GenerateTail())
        oStreamHTMLViewsDocumentation.Close()

        oStreamHTMLViewsIndex.WriteLine(GenerateBodyFinal())
        oStreamHTMLViewsIndex.WriteLine(GenerateTail())
        oStreamHTMLViewsIndex.Close()

        oStreamHTMLViewsDocumentation = Nothing
        oStreamHTMLViewsIndex = Nothing

    End Sub
#End Region
#Region " 3. Fields"
    ''' <summary>
    ''' Builds the column pages by walking every table in ocTables and every column in its
    ''' FieldsColumn. Columns therefore appear grouped by table, in table order. The file names come
    ''' from the gcCOLUMNS_ constants, while the index caption is "Fields".
    ''' </summary>
    Private Sub GenerateHTMLFieldFile()
        Dim oField As Field
        Dim oTable As Table
        Dim sHTMLDocumentation As String
        Dim sHTMLIndex As String
        Dim sElemento As String
        Dim oStreamHTMLFieldsDocumentation As StreamWriter
        Dim oStreamHTMLFieldsIndex As StreamWriter

        sHTMLDocumentation = Me.txtOutputPath.Text + "\" + Me.sSQLFile + "_Files\" + GlobalVariablesFunctions.gcCOLUMNS_CONTENT + ".htm"
        sHTMLIndex = Me.txtOutputPath.Text + "\" + Me.sSQLFile + "_Files\" + GlobalVariablesFunctions.gcCOLUMNS_INDEX + ".htm"

        ' Borramos los ficheros
        File.Delete(sHTMLDocumentation)
        File.Delete(sHTMLIndex)

        oStreamHTMLFieldsIndex = File.CreateText(sHTMLIndex)
        oStreamHTMLFieldsIndex.WriteLine(GenerateHead(sSQLFile))
        oStreamHTMLFieldsIndex.WriteLine(GenerateBodyInitialForIndex(GlobalVariablesFunctions.GetFileWithoutPath(sHTMLDocumentation), "Fields"))

        oStreamHTMLFieldsDocumentation = File.CreateText(sHTMLDocumentation)
        oStreamHTMLFieldsDocumentation.WriteLine(GenerateHead(sSQLFile))
        oStreamHTMLFieldsDocumentation.WriteLine(GenerateBodyInitial())
        If Not ocTables Is Nothing Then
            For Each oTable In ocTables
                ' The Try sits inside the inner loop, so one failing column skips only that
                ' column, not the rest of its table.
                For Each oField In oTable.FieldsColumn
                    Console.WriteLine("Elemento Elegido= " + oTable.Name + "." + oField.FieldName)
                    Try
                        'Actualizamos la barra de progreso
                        oFrmProgress.lblStatus.Text = "Generating " + oTable.Name + "." + oField.FieldName + "..."
                        oFrmProgress.pbProgram.Value = 60
                        oFrmProgress.Refresh()

                        ' Anchors and link text are qualified with the table name, so equal column
                        ' names in different tables stay distinct. An ID column in Orders and one
                        ' in Customers become "#(Orders.ID)" and "#(Customers.ID)".
                        sElemento = "<p><a href='" + GlobalVariablesFunctions.gcCOLUMNS_CONTENT + ".htm#(" + oTable.Name + "." + oField.FieldName + ")'>" + oTable.Name + "." + oField.FieldName + "</a></p>"
                        ' The content generator receives the table along with the field, since the
                        ' column's section is built in the context of its table.
                        oStreamHTMLFieldsDocumentation.WriteLine(GenerateHTMLContentFromField(oTable, oField))
                        oStreamHTMLFieldsIndex.WriteLine(sElemento)
                    Catch ex As Exception
                        System.Windows.Forms.Cursor.Current = Cursors.Default
                        Me.lblStatus.Text = ""
                        System.Windows.Forms.MessageBox.Show("Error:" + ex.Message)
                    End Try
                Next
            Next
        End If


        ' Closing markup is written after both loops, so a table with no columns simply
        ' contributes nothing.
        oStreamHTMLFieldsDocumentation.WriteLine(GenerateBodyFinal())
        oStreamHTMLFieldsDocumentation.WriteLine(GenerateTail())
        oStreamHTMLFieldsDocumentation.Close()

        oStreamHTMLFieldsIndex.WriteLine(GenerateBodyFinal())
        oStreamHTMLFieldsIndex.WriteLine(GenerateTail())
        oStreamHTMLFieldsIndex.Close()

        oStreamHTMLFieldsDocumentation = Nothing
        oStreamHTMLFieldsIndex = Nothing

    End Sub
#End Region
#Region " 4. Indexes"
    ''' <summary>
    ''' Documents each table's constraints whose KeyDefined flag is True. Every other constraint is
    ''' skipped silently, with no progress update or console line.
    ''' </summary>
    Private Sub GenerateHTMLIndexFile()
        Dim oIndex As Constraint
        Dim oTable As Table
        Dim sHTMLDocumentation As String
        Dim sHTMLIndex As String
        Dim sElemento As String
        Dim oStreamHTMLIndexesDocumentation As StreamWriter
        Dim oStreamHTMLIndexesIndex As StreamWriter

        sHTMLDocumentation = Me.txtOutputPath.Text + "\" + Me.sSQLFile + "_Files\" + GlobalVariablesFunctions.gcINDEXES_CONTENT + ".htm"
        sHTMLIndex = Me.txtOutputPath.Text + "\" + Me.sSQLFile + "_Files\" + GlobalVariablesFunctions.gcINDEXES_INDEX + ".htm"

        ' Borramos los ficheros
        File.Delete(sHTMLDocumentation)
        File.Delete(sHTMLIndex)

        oStreamHTMLIndexesIndex = File.CreateText(sHTMLIndex)
        oStreamHTMLIndexesIndex.WriteLine(GenerateHead(sSQLFile))
        oStreamHTMLIndexesIndex.WriteLine(GenerateBodyInitialForIndex(GlobalVariablesFunctions.GetFileWithoutPath(sHTMLDocumentation), "Indexes"))

        oStreamHTMLIndexesDocumentation = File.CreateText(sHTMLDocumentation)
        oStreamHTMLIndexesDocumentation.WriteLine(GenerateHead(sSQLFile))
        oStreamHTMLIndexesDocumentation.WriteLine(GenerateBodyInitial())
        If Not ocTables Is Nothing Then
            For Each oTable In ocTables
                For Each oIndex In oTable.Constraints
                    ' This flag is the only thing separating this page from the foreign-key page,
                    ' which walks the same Constraints list.
                    If oIndex.KeyDefined = True Then
                        Console.WriteLine("Constraint Elegido= " + oIndex.Name)
                        Try
                            'Actualizamos la barra de progreso
                            oFrmProgress.lblStatus.Text = "Generating " + oTable.Name + "." + oIndex.Name + "..."
                            oFrmProgress.pbProgram.Value = 70
                            oFrmProgress.Refresh()

                            ' Entries are qualified as "Table.Constraint", for example
                            ' "#(Orders.PK_Orders)", matching the label shown on the progress
                            ' form.
                            sElemento = "<p><a href='" + GlobalVariablesFunctions.gcINDEXES_CONTENT + ".htm#(" + oTable.Name + "." + oIndex.Name + ")'>" + oTable.Name + "." + oIndex.Name + "</a></p>"
                            ' Only the table name is passed, not the Table object, together with
                            ' the constraint.
                            oStreamHTMLIndexesDocumentation.WriteLine(GenerateHTMLContentFromIndex(oTable.Name, oIndex))
                            oStreamHTMLIndexesIndex.WriteLine(sElemento)
                        Catch ex As Exception
                            System.Windows.Forms.Cursor.Current = Cursors.Default
                            Me.lblStatus.Text = ""
                            System.Windows.Forms.MessageBox.Show("Error:" + ex.Message)
                        End Try
                    End If
                Next
            Next
        End If


        ' Footers and Close run even if every constraint was filtered out.
        oStreamHTMLIndexesDocumentation.WriteLine(GenerateBodyFinal())
        oStreamHTMLIndexesDocumentation.WriteLine(GenerateTail())
        oStreamHTMLIndexesDocumentation.Close()

        oStreamHTMLIndexesIndex.WriteLine(GenerateBodyFinal())
        oStreamHTMLIndexesIndex.WriteLine(GenerateTail())
        oStreamHTMLIndexesIndex.Close()

        oStreamHTMLIndexesDocumentation = Nothing
        oStreamHTMLIndexesIndex = Nothing


    End Sub
#End Region
#Region " 5. FK"
    ''' <summary>
    ''' Foreign-key pages use the same structure as the indexes page, filtered on ForeignKey
    ''' instead, and captioned "References" in the index.
    ''' </summary>
    Private Sub GenerateHTMLFKFile()
        Dim oFK As Constraint
        Dim oTable As Table
        Dim sHTMLDocumentation As String
        Dim sHTMLIndex As String
        Dim sElemento As String
        Dim oStreamHTMLFKDocumentation As StreamWriter
        Dim oStreamHTMLFKIndex As StreamWriter

        sHTMLDocumentation = Me.txtOutputPath.Text + "\" + Me.sSQLFile + "_Files\" + GlobalVariablesFunctions.gcFOREIGNKEYS_CONTENT + ".htm"
        sHTMLIndex = Me.txtOutputPath.Text + "\" + Me.sSQLFile + "_Files\" + GlobalVariablesFunctions.gcFOREIGNKEYS_INDEX + ".htm"

        ' Borramos los ficheros
        System.IO.File.Delete(sHTMLDocumentation)
        System.IO.File.Delete(sHTMLIndex)

        oStreamHTMLFKIndex = System.IO.File.CreateText(sHTMLIndex)
        oStreamHTMLFKIndex.WriteLine(GenerateHead(sSQLFile))
        oStreamHTMLFKIndex.WriteLine(GenerateBodyInitialForIndex(GlobalVariablesFunctions.GetFileWithoutPath(sHTMLDocumentation), "References"))

        oStreamHTMLFKDocumentation = System.IO.File.CreateText(sHTMLDocumentation)
        oStreamHTMLFKDocumentation.WriteLine(GenerateHead(sSQLFile))
        oStreamHTMLFKDocumentation.WriteLine(GenerateBodyInitial())
        If Not ocTables Is Nothing Then
            For Each oTable In ocTables
                For Each oFK In oTable.Constraints
                    ' The two filters are checked independently, so a constraint with both
                    ' KeyDefined and ForeignKey True is listed on both this page and the indexes
                    ' page.
                    If oFK.ForeignKey = True Then
                        Console.WriteLine("Elemento Elegido= " + oFK.Name)
                        Try
                            'Actualizamos la barra de progreso
                            oFrmProgress.lblStatus.Text = "Generating " + oTable.Name + "." + oFK.Name + "..."
                            ' The value 80 is fixed for the section, like the other pages.
                            oFrmProgress.pbProgram.Value = 80
                            oFrmProgress.Refresh()

                            ' Links use the same "Table.Constraint" qualification as the indexes
                            ' page, but point into the gcFOREIGNKEYS_CONTENT file.
                            sElemento = "<p><a href='" + GlobalVariablesFunctions.gcFOREIGNKEYS_CONTENT + ".htm#(" + oTable.Name + "." + oFK.Name + ")'>" + oTable.Name + "." + oFK.Name + "</a></p>"
                            oStreamHTMLFKDocumentation.WriteLine(GenerateHTMLContentFromFK(oTable.Name, oFK))
                            oStreamHTMLFKIndex.WriteLine(sElemento)
                        Catch ex As Exception
                            System.Windows.Forms.Cursor.Current = Cursors.Default
                            Me.lblStatus.Text = ""
                            System.Windows.Forms.MessageBox.Show("Error:" + ex.Message)
                        End Try
                    End If
                Next
            Next
        End If


        ' The content page is completed and flushed before the index, though both are finished by
        ' the end of the method.
        oStreamHTMLFKDocumentation.WriteLine(GenerateBodyFinal())
        oStreamHTMLFKDocumentation.WriteLine(GenerateTail())
        oStreamHTMLFKDocumentation.Close()

        oStreamHTMLFKIndex.WriteLine(GenerateBodyFinal())
        oStreamHTMLFKIndex.WriteLine(GenerateTail())
        oStreamHTMLFKIndex.Close()

        oStreamHTMLFKDocumentation = Nothing
        oStreamHTMLFKIndex = Nothing


    End Sub
#End Region
#Region " 6. Procedures"
    ''' <summary>
    ''' Stored-procedure pages are built from ocStoreProcedures, with the caption "Stores Proc." and
    ''' one section per procedure in collection order.
    ''' </summary>
    Private Sub GenerateHTMLSPFile()
        Dim oSP As StoreProcedure
        Dim sHTMLDocumentation As String
        Dim sHTMLIndex As String
        Dim sElemento As String
        Dim oStreamHTMLSPDocumentation As StreamWriter
        Dim oStreamHTMLSPIndex As StreamWriter

        sHTMLDocumentation = Me.txtOutputPath.Text + "\" + Me.sSQLFile + "_Files\" + GlobalVariablesFunctions.gcPROCEDURES_CONTENT + ".htm"
        sHTMLIndex = Me.txtOutputPath.Text + "\" + Me.sSQLFile + "_Files\" + GlobalVariablesFunctions.gcPROCEDURES_INDEX + ".htm"

        ' Borramos los ficheros
        File.Delete(sHTMLDocumentation)
        File.Delete(sHTMLIndex)

        oStreamHTMLSPIndex = File.CreateText(sHTMLIndex)
        oStreamHTMLSPIndex.WriteLine(GenerateHead(sSQLFile))
        oStreamHTMLSPIndex.WriteLine(GenerateBodyInitialForIndex(GlobalVariablesFunctions.GetFileWithoutPath(sHTMLDocumentation), "Stores Proc."))
        oStreamHTMLSPDocumentation = File.CreateText(sHTMLDocumentation)
        oStreamHTMLSPDocumentation.WriteLine(GenerateHead(sSQLFile))
        oStreamHTMLSPDocumentation.WriteLine(GenerateBodyInitial())
        If Not ocStoreProcedures Is Nothing Then
            For Each oSP In Me.ocStoreProcedures
                Console.WriteLine("Elemento Elegido= " + oSP.Name)
                Try
                    'Actualizamos la barra de progreso
                    oFrmProgress.lblStatus.Text = "Generating " + oSP.Name + "..."
                    ' Each page sets its own fixed value (50 here). Nothing here ties the value to
                    ' the order in which the sections are generated.
                    oFrmProgress.pbProgram.Value = 50
                    oFrmProgress.Refresh()

                    ' Procedures are anchored by bare name, as in "#(usp_GetOrders)", with no
                    ' owning table to qualify them.
                    sElemento = "<p><a href='" + GlobalVariablesFunctions.gcPROCEDURES_CONTENT + ".htm#(" + oSP.Name + ")'>" + oSP.Name + "</a></p>"
                    oStreamHTMLSPDocumentation.WriteLine(GenerateHTMLContentFromSP(oSP))
                    oStreamHTMLSPIndex.WriteLine(sElemento)
                Catch ex As Exception
                    System.Windows.Forms.Cursor.Current = Cursors.Default
                    Me.lblStatus.Text = ""
                    System.Windows.Forms.MessageBox.Show("Error:" + ex.Message)
                End Try
            Next
        End If


        ' The footers are written even if every procedure failed, keeping both files complete.
        oStreamHTMLSPDocumentation.WriteLine(GenerateBodyFinal())
        oStreamHTMLSPDocumentation.WriteLine(GenerateTail())
        oStreamHTMLSPDocumentation.Close()

        oStreamHTMLSPIndex.WriteLine(GenerateBodyFinal())
        oStreamHTMLSPIndex.WriteLine(GenerateTail())
        oStreamHTMLSPIndex.Close()

        oStreamHTMLSPDocumentation = Nothing
        oStreamHTMLSPIndex = Nothing


    End Sub
    ''' <summary>
    ''' Trigger pages are built from ocTriggers, with the caption "Triggers". The progress value is
    ''' 60, the same as the fields section.
    ''' </summary>
    Private Sub GenerateHTMLTriggerFile()
        Dim oTrigger As Trigger
        Dim sHTMLDocumentation As String
        Dim sHTMLIndex As String
        Dim sElemento As String
        Dim oStreamHTMLTriggerDocumentation As StreamWriter
        Dim oStreamHTMLTriggerIndex As StreamWriter

        sHTMLDocumentation = Me.txtOutputPath.Text + "\" + Me.sSQLFile + "_Files\" + GlobalVariablesFunctions.gcTRIGGERS_CONTENT + ".htm"
        sHTMLIndex = Me.txtOutputPath.Text + "\" + Me.sSQLFile + "_Files\" + GlobalVariablesFunctions.gcTRIGGERS_INDEX + ".htm"

        ' Borramos los ficheros
        File.Delete(sHTMLDocumentation)
        File.Delete(sHTMLIndex)

        oStreamHTMLTriggerIndex = File.CreateText(sHTMLIndex)
        oStreamHTMLTriggerIndex.WriteLine(GenerateHead(sSQLFile))
        oStreamHTMLTriggerIndex.WriteLine(GenerateBodyInitialForIndex(GlobalVariablesFunctions.GetFileWithoutPath(sHTMLDocumentation), "Triggers"))
        oStreamHTMLTriggerDocumentation = File.CreateText(sHTMLDocumentation)
        oStreamHTMLTriggerDocumentation.WriteLine(GenerateHead(sSQLFile))
        oStreamHTMLTriggerDocumentation.WriteLine(GenerateBodyInitial())
        If Not ocTriggers Is Nothing Then
            For Each oTrigger In Me.ocTriggers
                Console.WriteLine("Elemento Elegido= " + oTrigger.Name)
                Try
                    'Actualizamos la barra de progreso
                    oFrmProgress.lblStatus.Text = "Generating " + oTrigger.Name + "..."
                    oFrmProgress.pbProgram.Value = 60
                    oFrmProgress.Refresh()

                    ' Triggers are linked by bare name only, so two triggers with the same name in
                    ' the collection would share one anchor.
                    sElemento = "<p><a href='" + GlobalVariablesFunctions.gcTRIGGERS_CONTENT + ".htm#(" + oTrigger.Name + ")'>" + oTrigger.Name + "</a></p>"
                    ' A trigger whose content generation throws is reported in a message box, and
                    ' neither its section nor its link is written.
                    oStreamHTMLTriggerDocumentation.WriteLine(GenerateHTMLContentFromTrigger(oTrigger))
                    oStreamHTMLTriggerIndex.WriteLine(sElemento)
                Catch ex As Exception
                    System.Windows.Forms.Cursor.Current = Cursors.Default
                    Me.lblStatus.Text = ""
                    System.Windows.Forms.MessageBox.Show("Error:" + ex.Message)
                End Try
            Next
        End If


        ' The content page is finished and flushed first, then the index. Clearing the locals
        ' afterwards only releases the references.
        oStreamHTMLTriggerDocumentation.WriteLine(GenerateBodyFinal())
        oStreamHTMLTriggerDocumentation.WriteLine(GenerateTail())
        oStreamHTMLTriggerDocumentation.Close()

        oStreamHTMLTriggerIndex.WriteLine(GenerateBodyFinal())
        oStreamHTMLTriggerIndex.WriteLine(GenerateTail())
        oStreamHTMLTriggerIndex.Close()

        oStreamHTMLTriggerDocumentation = Nothing
        oStreamHTMLTriggerIndex = Nothing

    End Sub
#End Region
#End Region
#End Region

End Class
