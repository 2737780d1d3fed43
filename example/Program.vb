Imports Autodesk.Revit
Imports Autodesk.Revit.Elements
Imports Revit.SDK.Samples.TestWallThickness.VB.NET

''' <summary>
''' Plays Revit's part: each argument is a selected element, "Name=t1,t2,..." a wall with those
''' layer thicknesses and a bare "Name" an element that isn't a wall; then runs the command.
''' </summary>
Public Module Program

  Public Sub Main(ByVal args As String())
    Dim commandData As New ExternalCommandData
    For Each arg As String In args
      Dim parts As String() = arg.Split("="c)
      Dim element As Element = New Element
      If parts.Length > 1 Then
        Dim wall As New Wall
        For Each thickness As String In parts(1).Split(","c)
          wall.WallType.CompoundStructure.Layers.Add( _
            New Layer With {.Thickness = Double.Parse(thickness, CultureInfo.InvariantCulture)})
        Next
        element = wall
      End If
      element.Name = parts(0)
      commandData.Application.ActiveDocument.Selection.Elements.Add(element)
    Next
    Dim message As String = Nothing
    Console.WriteLine(New Command().Execute(commandData, message, New ElementSet).ToString())
    If message IsNot Nothing Then Console.WriteLine(message)
  End Sub

End Module
