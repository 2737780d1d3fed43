' A stand-in for the Revit API, which is a host program not rebuilt here: only the members that
' Command.vb calls, holding what the example puts in.
Namespace Autodesk.Revit

  Public Interface IExternalCommand
    ''' <summary>
    ''' Revit's own Result enumeration also has Failed. This stub offers only Succeeded and
    ''' Cancelled.
    ''' </summary>
    Enum Result
      Succeeded
      Cancelled
    End Enum

    Function Execute(ByVal commandData As ExternalCommandData, ByRef message As String, _
                     ByVal elements As ElementSet) As Result
  End Interface

  Public Class ExternalCommandData
    Public ReadOnly Property Application As New Application
  End Class

  Public Class Application
    Public ReadOnly Property ActiveDocument As New Document
  End Class

  Public Class Document
    Public ReadOnly Property Selection As New Selection
  End Class

  Public Class Selection
    Public ReadOnly Property Elements As New ElementSet
  End Class

  Public Class ElementSet
    Inherits List(Of Element)
  End Class

  Public Class Element
    Public Property Name As String
  End Class

End Namespace

Namespace Autodesk.Revit.Elements

  Public Class Wall
    Inherits Element
    Public ReadOnly Property WallType As New WallType
  End Class

  Public Class WallType
    Public ReadOnly Property CompoundStructure As New CompoundStructure
  End Class

  Public Class CompoundStructure
    Public ReadOnly Property Layers As New LayerList
  End Class

  Public Class LayerList
    Inherits List(Of Layer)

    Public ReadOnly Property Size As Integer
      Get
        Return Count
      End Get
    End Property
  End Class

  Public Class Layer
    Public Property Thickness As Double
  End Class

End Namespace
