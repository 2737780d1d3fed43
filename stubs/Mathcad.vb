' A stand-in for Mathcad, a host program not rebuilt here: the automation classes that the
' command makes by ProgId, showing on standard output the values that a worksheet receives.

Namespace MathcadStandIn

  <ProgId("Mathcad.Application")>
  Public Class Application
    Implements Mathcad.Application, Mathcad.Worksheets

    Public Property Visible As Boolean Implements Mathcad.Application.Visible

    Public ReadOnly Property Worksheets As Mathcad.Worksheets Implements Mathcad.Application.Worksheets
      Get
        Return Me
      End Get
    End Property

    Public Function Open(ByVal fileName As String) As Mathcad.Worksheet Implements Mathcad.Worksheets.Open
      ' Only checks that the file opens for reading, unlike Mathcad, which loads the worksheet.
      File.OpenRead(fileName).Close()
      Return New Worksheet(Me)
    End Function
  End Class

  Public Class Worksheet
    Implements Mathcad.Worksheet

    Private ReadOnly application As Application

    Public Sub New(ByVal application As Application)
      Me.application = application
    End Sub

    ''' <summary>
    ''' Prints rather than assigning the worksheet variable as Mathcad does, and only while Visible
    ''' is true.
    ''' </summary>
    Public Sub SetValue(ByVal name As String, ByVal value As Object) Implements Mathcad.Worksheet.SetValue
      If application.Visible Then
        Console.WriteLine(name & " = " & Convert.ToString(value, CultureInfo.InvariantCulture))
      End If
    End Sub
  End Class

  <ProgId("Mathcad.MatrixValue")>
  Public Class MatrixValue
    Implements Mathcad.IMatrixValue

    Private ReadOnly rows As New List(Of List(Of Object))
    Private columns As Integer

    Public Sub SetElement(ByVal row As Integer, ByVal column As Integer, ByVal value As Object) _
        Implements Mathcad.IMatrixValue.SetElement
      While rows.Count <= row
        rows.Add(New List(Of Object))
      End While
      columns = Math.Max(columns, column + 1)
      For Each cells As List(Of Object) In rows
        While cells.Count < columns
          cells.Add(0.0)
        End While
      Next
      rows(row)(column) = value
    End Sub

    Public Overrides Function ToString() As String
      Return String.Join(" | ", rows.ConvertAll(Function(cells) String.Join(", ", _
        cells.ConvertAll(Function(cell) Convert.ToString(cell, CultureInfo.InvariantCulture)))))
    End Function
  End Class

End Namespace
