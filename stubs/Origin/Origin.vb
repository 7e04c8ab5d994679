' Stand-in for the classes of namespace Origin, which belong to a host program that can't be had here.
' It holds only the members the Text&Numeric sample calls. A column whose DataFormat is 9
' (Text&Numeric) stores each value that converts to a number as a number, unless
' TextAndNumericSetAlwaysAsText is True, and then as text. Save writes the project to a plain text
' file: a line "[BookN]" a page, "Column N" a column, then "number<TAB>value" or "text<TAB>value" a
' cell.
Imports System.Collections.ObjectModel
Imports System.Globalization
Imports System.IO

Public Enum COLDATAFORMAT
    TextAndNumeric = 9
End Enum

Public Class Application
    Public ReadOnly Property WorksheetPages As New WorksheetPages()

    Public Sub NewProject()
        WorksheetPages.Clear()
    End Sub

    Public Function Save(path As String) As Boolean
        Dim lines As New List(Of String)
        For pageIndex As Integer = 0 To WorksheetPages.Count - 1
            lines.Add("[Book" & (pageIndex + 1) & "]")
            Dim columns As Columns = WorksheetPages(pageIndex).Layers(0).Columns
            For columnIndex As Integer = 0 To columns.Count - 1
                lines.Add("Column " & (columnIndex + 1))
                For Each value As Object In columns(columnIndex).Values
                    If TypeOf value Is Double Then
                        lines.Add("number" & vbTab & CDbl(value).ToString("R", CultureInfo.InvariantCulture))
                    Else
                        lines.Add("text" & vbTab & CStr(value))
                    End If
                Next
            Next
        Next
        Try
            File.WriteAllLines(path, lines)
            Return True
        Catch ex As Exception When TypeOf ex Is IOException OrElse TypeOf ex Is ArgumentException OrElse
                                   TypeOf ex Is UnauthorizedAccessException
            Return False
        End Try
    End Function
End Class

Public Class WorksheetPages
    Inherits Collection(Of WorksheetPage)

    Public Overloads Function Add() As WorksheetPage
        Dim page As New WorksheetPage()
        Add(page)
        Return page
    End Function
End Class

Public Class WorksheetPage
    Private ReadOnly sheets As Worksheet() = {New Worksheet()}

    Public ReadOnly Property Layers(index As Integer) As Worksheet
        Get
            Return sheets(index)
        End Get
    End Property
End Class

Public Class Worksheet
    Public ReadOnly Property Columns As New Columns()
End Class

Public Class Columns
    Inherits Collection(Of Column)

    Public Overloads Function Add() As Column
        Dim column As New Column()
        Add(column)
        Return column
    End Function
End Class

Public Class Column
    Public Property DataFormat As COLDATAFORMAT
    Public Property TextAndNumericSetAlwaysAsText As Boolean
    Friend ReadOnly Values As New List(Of Object)

    Public Sub SetData(data As Object())
        Values.Clear()
        For Each value As Object In data
            Dim number As Double
            If DataFormat = COLDATAFORMAT.TextAndNumeric AndAlso Not TextAndNumericSetAlwaysAsText AndAlso
               Double.TryParse(CStr(value), NumberStyles.Float, CultureInfo.InvariantCulture, number) Then
                Values.Add(number)
            Else
                Values.Add(CStr(value))
            End If
        Next
    End Sub
End Class
