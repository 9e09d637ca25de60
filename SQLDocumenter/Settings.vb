' Reads and writes string settings in an XML file named after the application, in its startup
' folder, through a DataSet. Each section is a table whose first row holds the settings as
' columns. sFile is Shared and is set by the constructor.
Option Strict Off
Option Explicit On 
Imports System.Windows.Forms

Public Class Settings

	Private Shared sFile As String

	Public Sub New()
		sFile = Application.StartupPath & "\" & _
				Application.ProductName & ".xml"
	End Sub

	''' <summary>
	''' Reads the whole file on every call. A missing file, section or setting raises an exception
	''' instead of returning a default.
	''' </summary>
	Public Function GetSetting(ByVal sNode As String, ByVal sValue As String) As String
		Dim ds As New DataSet
		ds.ReadXml(sFile)
		Dim dt As DataTable = ds.Tables(sValue)
		GetSetting = CStr(dt.Rows(0).Item(sNode))
	End Function

	Public Sub SetSetting(ByVal nomDato As String, _
	   ByVal newValor As String, ByVal nomNodo As String)
		Dim ds, newDs As New DataSet
		Dim dt As DataTable = newDs.Tables.Add(nomNodo)

		Try
			ds.ReadXml(sFile)
			dt = ds.Tables(nomNodo)
			' A section the file lacks is added to it, with one row for its settings.
			If dt Is Nothing Then
				dt = ds.Tables.Add(nomNodo)
				dt.Rows.Add()
			End If
			dt.Rows(0).Item(nomDato) = newValor
			ds.WriteXml(sFile)
		Catch fileEx As System.IO.FileNotFoundException
			Dim xmlWrtFile As New System.Xml.XmlTextWriter(sFile, System.Text.Encoding.UTF8)
			With xmlWrtFile
				.WriteStartDocument()
				.WriteStartElement(nomNodo)
				.WriteElementString(nomDato, newValor)
				.WriteEndElement()
				.WriteEndDocument()
				.Flush()
				.Close()
			End With
		Catch nomEx As System.Exception
			dt.Columns.Add(nomDato)
			dt.Rows(0).Item(nomDato) = newValor
			dt.DataSet.WriteXml(sFile)
		End Try
	End Sub

End Class
