Imports Formats = Mathcad.__MIDL___MIDL_itf_automation_0262_0001

Public Class CommandTests

  ' Runs the example with these arguments, typing the worksheet's name into the command's
  ' file dialog as a user would, and returns what it printed.
  Private Shared Function Run(ByVal ParamArray args As String()) As String
    ' By default the typist types the file name, waits half a second, then presses Return.
    Return Run("type walls.xmcd; sleep 0.5; xdotool key Return", args)
  End Function

  ' The same, with these xdotool keys given to the dialog.
  Private Shared Function Run(ByVal keys As String, ByVal args As String()) As String
    File.WriteAllText("walls.xmcd", "<worksheet/>")
    Dim dialog As String = "xdotool search --sync --onlyvisible --name '^Open Mathcad files File$'"
    ' The first search blocks until the dialog is visible and its output is discarded. After a
    ' one-second pause, the second search focuses the dialog and then sends the keys.
    Dim typist As Process = Process.Start("sh", "-c """ & dialog & " >/dev/null; sleep 1; " & _
      dialog & " windowfocus --sync " & keys & """")
    Dim output As New StringWriter
    Dim standardOutput As TextWriter = Console.Out
    Console.SetOut(output)
    Try
      Program.Main(args)
    Finally
      ' Restoring the console in Finally keeps a throwing Main from swallowing later output.
      ' WaitForExit keeps one run's typist from outliving its test.
      Console.SetOut(standardOutput)
      typist.WaitForExit()
    End Try
    Return output.ToString().Replace(vbCrLf, vbLf)
  End Function

  <Fact>
  Public Sub WallsSendEveryNonZeroLayerAndStackTheirRows()
    ' The zero layer of Wall A prints nothing, and "Door" is not a wall, so it adds nothing.
    Assert.Equal("thickness = 0.5" & vbLf & "thickness = 0.3" & vbLf & "thickness = 0.2" & vbLf & _
      "matrix = 0.5, Wall A | 0.3, Wall A | 0.2, Wall B" & vbLf & "Succeeded" & vbLf, _
      Run("Wall A=0.5,0,0.3", "Wall B=0.2", "Door"))
  End Sub

  <Fact>
  Public Sub AWallWithOnlyZeroLayersStillSucceeds()
    Assert.Equal("matrix = " & vbLf & "Succeeded" & vbLf, Run("Wall C=0,0"))
  End Sub

  <Fact>
  Public Sub NoWallIsCancelled()
    Assert.EndsWith("Cancelled" & vbLf & "Please select one wall at least." & vbLf, Run("Door"))
  End Sub

  <Fact>
  Public Sub ACancelledDialogIsCancelled()
    Assert.Equal("Cancelled" & vbLf, Run("key Escape", {"Wall A=0.5"}))
  End Sub

  <Fact>
  Public Sub FormatCodesRunFrom0To21AndTheLaterNamesShareTheirs()
    ' Sorting the distinct codes must give exactly 0 to 21, so any extra names reuse those codes.
    Assert.Equal(Enumerable.Range(0, 22), _
      [Enum].GetValues(GetType(Formats)).Cast(Of Integer)().Distinct().OrderBy(Function(code) code))
    Assert.Equal({20, 21}, {CInt(Formats.mcXMCD), CInt(Formats.mcXMCDZ)})
    Assert.Equal({Formats.mcXMCD14, Formats.mcXMCDZ14}, {Formats.mcXMCD, Formats.mcXMCDZ})
  End Sub

End Class
