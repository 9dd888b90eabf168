Imports System.IO
Imports Xunit

' PowerPoint add-in registration (kept in a state file) and the hot-spot canvas's area editing.
Public Class AddInHotSpotTests
    <Fact>
    Public Sub LaunchChangesToPowerPointAreUndoneOnExit()
        ' Points the add-in state at a file in a new, uniquely named temp folder, so the test
        ' starts from only the three lines written below; the folder has to exist before the
        ' write.
        TTRegisterAddIn.RegisterAddIn.StateFile = Path.Combine(Path.GetTempPath(), Guid.NewGuid.ToString, "PowerPoint.txt")
        Directory.CreateDirectory(Path.GetDirectoryName(TTRegisterAddIn.RegisterAddIn.StateFile))
        Dim before = {"Addins\Other.LoadBehavior=3", "Addins\PPTWebAddIn.LoadBehavior=3", "Options\DisableBootToOfficeStart=0"}
        File.WriteAllLines(TTRegisterAddIn.RegisterAddIn.StateFile, before)

        TTRegisterAddIn.RegisterAddIn.BlockTurningPointWeb()
        TTRegisterAddIn.RegisterAddIn.DisableStartScreen()
        ' The returned list names only the Other add-in, although the asserts below show
        ' PPTWebAddIn also set to LoadBehavior 0.
        Dim others = TTRegisterAddIn.RegisterAddIn.DisablePreviousAddins()
        Assert.Equal({"Addins\Other.LoadBehavior"}, others.ToArray())
        Dim during = File.ReadAllLines(TTRegisterAddIn.RegisterAddIn.StateFile)
        Assert.Contains("Addins\Other.LoadBehavior=0", during)
        Assert.Contains("Addins\PPTWebAddIn.LoadBehavior=0", during)
        Assert.Contains("Options\DisableBootToOfficeStart=1", during)

        TTRegisterAddIn.RegisterAddIn.RestoreTurningPointWeb()
        TTRegisterAddIn.RegisterAddIn.RestoreStartScreen()
        ' The list from DisablePreviousAddins is handed back here to undo those changes.
        TTRegisterAddIn.RegisterAddIn.RestorePreviousAddins(others)
        ' Both sides are sorted, so only the set of lines must match the starting file, not their
        ' order.
        Assert.Equal(before.OrderBy(Function(s) s), File.ReadAllLines(TTRegisterAddIn.RegisterAddIn.StateFile).OrderBy(Function(s) s))
    End Sub

    <Fact>
    Public Sub CanvasAreasAreInsertedMovedResizedAndDeletedWithKeys()
        Using canvas As New HotSpotCanvas.HSCanvas()
            canvas.LoadData(New Drawing.Bitmap(200, 100), Nothing)
            ' With no area yet, Delete is not handled and gives False.
            Assert.False(canvas.HandleKeyDown(canvas, Keys.Delete, False, False, False))
            canvas.InsertArea()
            Dim shape = DirectCast(canvas.Areas.Shapes.Single(), Turning.TTSessionLibrary.HotSpotRectangle)
            ' The new area is a quarter of the 200 by 100 image, centred: width 50 and height 25,
            ' with x = (200 - 50) / 2 = 75 and y = (100 - 25) / 2 = 37.5, stored as 37.
            Assert.Equal(New Drawing.Rectangle(75, 37, 50, 25), shape.rectangle)
            Assert.True(canvas.HandleKeyDown(canvas, Keys.Right, True, False, False))
            Assert.True(canvas.HandleKeyDown(canvas, Keys.Down, False, True, False))
            ' With the first flag set, Right moved the area 10 pixels (75 to 85); with the second
            ' flag set, Down added 1 to its height (25 to 26) and left its position alone.
            Assert.Equal(New Drawing.Rectangle(85, 37, 50, 26), shape.rectangle)
            Assert.True(canvas.HandleKeyDown(canvas, Keys.Delete, False, False, False))
            Assert.Empty(canvas.Areas.Shapes)
        End Using
    End Sub
End Class
