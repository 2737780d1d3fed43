Imports Autodesk.Revit
Imports Autodesk.Revit.Elements
Imports System.Windows.Forms

''' <summary>
''' This Mathcad Block was used to connect Revit to Mathcad.
''' In the example, you selected multiple walls, and run this command
''' from the revit's user interface. If
''' you has a built worksheets in your Mathcad application, this sample will import your walls'
''' thickness and wall's name to your workSheets to mathcad worksheet.
''' </summary>
''' <remarks>
''' You can select a type of Mathcad worksheet(.xmcd) to import wall's thickness and wall's
''' name and view the results.
''' </remarks>
Public Class Command
  Implements IExternalCommand

  Public Function Execute(ByVal commandData As ExternalCommandData, ByRef message As String, _
              ByVal elements As ElementSet) As IExternalCommand.Result Implements IExternalCommand.Execute

  Dim revitApp As Autodesk.Revit.Application = commandData.Application
  Dim document As Document = revitApp.ActiveDocument

  Dim element As Element

  Dim count As Integer
  Dim matrix As Mathcad.IMatrixValue

  Dim isInWall As Boolean = False
  Dim odlg As OpenFileDialog

  odlg = New OpenFileDialog
  odlg.InitialDirectory = System.Environment.CurrentDirectory
  odlg.Title = "Open Mathcad files File"
  'Get only the .xmcd files
  odlg.Filter = "Mathcad files (*.xmcd)|*.xmcd"
  odlg.FilterIndex = 1
  odlg.RestoreDirectory = True
  If odlg.ShowDialog() <> DialogResult.OK Then
    odlg.Dispose()
    Return IExternalCommand.Result.Cancelled
  End If

  Dim MathcadApp As Mathcad.Application = Nothing
  Dim MathcadWorksheet As Mathcad.Worksheet
  Try
    'Try to get a handle to an already running application
    MathcadApp = CType(GetObject(, "Mathcad.Application"), Mathcad.Application)
  Catch ex As Exception
    If MathcadApp Is Nothing Then
      'Start a new instance of Mathcad
      MathcadApp = CType(CreateObject("Mathcad.Application"), Mathcad.Application)
    End If
  End Try
  'Make Mathcad visible
  MathcadApp.Visible = True
  'Open the specified file
  MathcadWorksheet = MathcadApp.Worksheets.Open(odlg.FileName)
  odlg.Dispose()

  count = 0
  matrix = CType(CreateObject("Mathcad.MatrixValue"), Mathcad.IMatrixValue)
  'Get the thickness and name of the wall
  For Each element In document.Selection.Elements
    If TypeOf element Is Wall Then
      Dim wall As Wall = CType(element, Wall)
      isInWall = True
      Try
        For i As Integer = 0 To wall.WallType.CompoundStructure.Layers.Size - 1
          isInWall = True
          If Not (0 = wall.WallType.CompoundStructure.Layers(i).Thickness) Then
            ' Each layer overwrites "thickness", so afterwards it holds the last non-zero layer
            ' sent. For layers 0.5, 0 and 0.3 it ends as 0.3.
            MathcadWorksheet.SetValue("thickness", wall.WallType.CompoundStructure. _
                                      Layers(i).Thickness)

            'matrix(count, 0) value pair
            matrix.SetElement(count, 0, wall.WallType.CompoundStructure.Layers(i). _
                                          Thickness)
            matrix.SetElement(count, 1, wall.Name)
            ' The row counter is shared by all walls, so their rows stack. If wall A adds rows 0
            ' and 1, wall B starts at row 2.
            count += 1
          End If
        Next
      Catch x As Exception
      End Try
    End If
  Next
  ' The matrix is sent once, after every wall has added its rows.
  MathcadWorksheet.SetValue("matrix", matrix)
  ' The command fails only when the selection holds no wall at all. A selected wall whose layers
  ' are all zero-thick still counts as success.
  If (isInWall) Then
    Return IExternalCommand.Result.Succeeded
  Else
    'Report an error in case the user hasn't selected a wall
    message = _
      "Please select one wall at least."
    Return IExternalCommand.Result.Cancelled
  End If
  End Function
End Class
