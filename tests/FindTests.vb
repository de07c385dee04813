Imports Microsoft.Office.Interop
Imports NUnit.Framework

Public Class FindTests
    Inherits Ui

    <Test> Public Sub FindAllSelectsMatchingShapesOfTheActivePage()
        Dim app = Start(Write("plan.vsdx", Plan))
        Ctl(Of ComboBox)("cmb_Pattern").Text = "sink|wall"
        Click("btn_FindAll")
        ' Wall (Kitchen wall) and Free (Kitchen sink) match; the pattern is a regular expression,
        ' so the bar means either word.
        Assert.That(Selected(app), [Is].EqualTo("Wall;Free"))
        Assert.That(Ctl(Of Label)("lbl_Progress").Text, [Is].EqualTo("Готово! Обработано фигур: 4. Выделено: 2."))
    End Sub

    <Test> Public Sub FindAllTakesSubshapesAndTheSelectionWhenAsked()
        Dim app = Start(Write("plan.vsdx", Plan))
        Ctl(Of ComboBox)("cmb_Pattern").Text = "door|Kitchen$"
        Ctl(Of CheckBox)("ckb_SubShapes").Checked = True
        Click("btn_FindAll")
        ' Group matches Kitchen$, and its subshape Sub matches door only because ckb_SubShapes
        ' lets subshapes in.
        Assert.That(Selected(app), [Is].EqualTo("Group;Sub"))
        app.ActiveWindow.DeselectAll()
        app.ActiveWindow.Select(app.ActivePage.Shapes(1).Shapes(1), Visio.VisSelectArgs.visSubSelect)
        app.ActiveWindow.Select(app.ActivePage.Shapes(2), Visio.VisSelectArgs.visSelect)
        ' With ckb_OnlySelect only the two shapes picked above are searched, the subselected Sub
        ' and Wall, hence 2 processed shapes.
        Ctl(Of CheckBox)("ckb_OnlySelect").Checked = True
        Ctl(Of ComboBox)("cmb_Pattern").Text = "Kitchen"
        Click("btn_FindAll")
        Assert.That(Selected(app), [Is].EqualTo("Sub;Wall"))
        Assert.That(Ctl(Of Label)("lbl_Progress").Text, [Is].EqualTo("Готово! Обработано фигур: 2. Выделено: 2."))

        app = Start(Write("group.vsdx", "<Document><Page Name='P'><Shape Name='Group'><Shape Name='Door' Text='door'/></Shape></Page></Document>"))
        Ctl(Of CheckBox)("ckb_SubShapes").Checked = True
        Ctl(Of ComboBox)("cmb_Pattern").Text = "door"
        Click("btn_FindAll")
        ' The group itself has no text, so only its subshape Door is selected.
        Assert.That(Selected(app), [Is].EqualTo("Door"))
    End Sub

    <Test> Public Sub FindAllWithNothingToFindOrToSearchShowsItsMessage()
        Start(Write("plan.vsdx", Plan))
        Assert.That(Answering(Sub() Click("btn_FindAll")).Single(), Does.StartWith("Поле 'Найти' пусто."))
        Ctl(Of ComboBox)("cmb_Pattern").Text = "Kitchen"
        Ctl(Of CheckBox)("ckb_OnlySelect").Checked = True
        ' With ckb_OnlySelect on and nothing selected in Visio there is nothing to search, and the
        ' message says so.
        Assert.That(Answering(Sub() Click("btn_FindAll")).Single(), Does.StartWith("Нет объектов для обработки."))
    End Sub

    ''' <summary>Each of the seven layer choices, through Find All; the last two ask for a name.</summary>
    <Test> Public Sub LayerFilterChoosesShapesByTheirLayers()
        Dim app = Start(Write("plan.vsdx", Plan))
        Ctl(Of ComboBox)("cmb_Pattern").Text = "Kitchen "
        Dim layers = Ctl(Of ComboBox)("cmb_Layers")
        Dim found As New List(Of String)
        For choice = 0 To 6
            Dim index = choice
            ' Only choices 5 and 6 prompt: the answer *ote* for 5 picks Note, and Walls for 6
            ' picks Wall. The trailing space in the pattern keeps Group, whose text is just
            ' Kitchen, out of every result.
            Answering(Sub() layers.SelectedIndex = index, If(index = 5, "*ote*", "Walls"))
            Click("btn_FindAll")
            found.Add(Selected(app))
        Next
        ' Note is left out at index 4, the choice that a cancelled prompt returns to below.
        Assert.That(found, [Is].EqualTo({"Wall;Note;Free", "Free", "Wall;Note", "Wall", "Wall;Free", "Note", "Wall"}))
        ' A cancelled name prompt goes back to the default choice.
        Answering(Sub() layers.SelectedIndex = 5)
        Assert.That(layers.SelectedIndex, [Is].EqualTo(4))
    End Sub
End Class
