Imports Microsoft.Office.Interop
Imports NUnit.Framework

Public Class ReplaceTests
    Inherits Ui

    <Test> Public Sub ReplaceAllChangesTheActivePageAndKeepsBothHistories()
        Dim app = Start(Write("plan.vsdx", Plan))
        Replace("Kitchen", "Room")
        ' Sub is a subshape, Note is left out by the default layer choice and Title lies on the
        ' background page, so only Group, Wall and Free change: 3 replacements among 5 processed
        ' shapes.
        Assert.That(Texts(app.ActiveDocument), [Is].EqualTo(
            "Group=Room;Sub=Kitchen door;Wall=Room wall;Note=Kitchen note;Free=Room sink;Empty=;Title=Kitchen plan"))
        Assert.That(Ctl(Of Label)("lbl_Progress").Text, [Is].EqualTo(
            "Готово! Обработано документов: 1. Страниц: 1. Фигур: 5. Замена текста: 3."))
        Replace("Room", "Hall")
        Replace("Kitchen", "Room")
        ' Each history puts its latest entry first and keeps no duplicates: Kitchen, used again
        ' last, heads the list once.
        Assert.That(Ctl(Of ComboBox)("cmb_Pattern").Items, [Is].EqualTo({"Kitchen", "Room"}))
        Assert.That(Ctl(Of ComboBox)("cmb_Substitute").Items, [Is].EqualTo({"Room", "Hall"}))
    End Sub

    <Test> Public Sub ReplaceAllCoversTheChosenScope()
        Dim plan1 = Write("plan.vsdx", Plan), plan2 = Write("plan2.vsdx", Plan), stencil = Write("shapes.vssx", Plan)
        Dim app = Start(plan1)
        ' Shape 2 is Wall, so with ckb_OnlySelect only it changes.
        app.ActiveWindow.Select(app.ActivePage.Shapes(2), Visio.VisSelectArgs.visSelect)
        Ctl(Of CheckBox)("ckb_OnlySelect").Checked = True
        Replace("Kitchen", "Room")
        Assert.That(Texts(app.ActiveDocument), Does.StartWith("Group=Kitchen;Sub=Kitchen door;Wall=Room wall;Note=Kitchen note;Free=Kitchen sink"))

        app = Start(plan1)
        Ctl(Of RadioButton)("opt_AllPages").Checked = True
        Replace("Kitchen$", "Room")
        ' Kitchen$ matches Group only; Title, on the background page, is left until
        ' ckb_IncludingBackPages is checked.
        Assert.That(Texts(app.ActiveDocument), Does.StartWith("Group=Room;").And.EndsWith("Title=Kitchen plan"))
        Ctl(Of CheckBox)("ckb_IncludingBackPages").Checked = True
        Replace("plan", "map")
        Assert.That(Texts(app.ActiveDocument), Does.EndWith("Title=Kitchen map"))
        ' The background page adds one page and its Title shape: 2 pages and 6 shapes, with 1
        ' replacement.
        Assert.That(Ctl(Of Label)("lbl_Progress").Text, Does.Contain("документов: 1. Страниц: 2. Фигур: 6. Замена текста: 1."))

        app = Start(plan1, stencil, plan2)
        Ctl(Of RadioButton)("opt_AllOpenDocuments").Checked = True
        Replace("sink", "tap")
        ' The stencil shapes.vssx is skipped: 2 documents with a page and 5 shapes each, 10 shapes
        ' in all.
        Assert.That(app.Documents.Cast(Of Visio.Document).Select(Function(d) Texts(d).Contains("Free=Kitchen tap")), [Is].EqualTo({True, False, True}))
        Assert.That(Ctl(Of Label)("lbl_Progress").Text, Does.Contain("документов: 2. Страниц: 2. Фигур: 10. Замена текста: 2."))
    End Sub

    <Test> Public Sub LimitedReplacementChangesTheFirstMatchesFromTheStart()
        Dim app = Start(Write("plan.vsdx", "<Document><Page Name='P'><Shape Name='S' Text='a-a-a'/></Page></Document>"))
        Ctl(Of CheckBox)("ckb_ReplaceAllFound").Checked = False
        Ctl(Of NumericUpDown)("num_ReplaceCount").Value = 2
        Ctl(Of NumericUpDown)("num_StartPosition").Value = 2
        Replace("a", "b")
        ' The first a lies before start position 2, so the next two a are the ones replaced.
        Assert.That(Texts(app.ActiveDocument), [Is].EqualTo("S=a-b-b"))
    End Sub

    <Test> Public Sub RegexOptionsAddUpAndARejectedMixChangesNothing()
        Dim app = Start(Write("plan.vsdx", "<Document><Page Name='P'><Shape Name='S' Text='a&#10;Kitchen'/></Page></Document>"))
        Dim none = Ctl(Of CheckBox)("ckb_None"), ignoreCase = Ctl(Of CheckBox)("ckb_IgnoreCase")
        ignoreCase.Checked = True
        Ctl(Of CheckBox)("ckb_Multiline").Checked = True
        ' Checking any option unchecks ckb_None.
        Assert.That(none.Checked, [Is].False)
        Replace("^kitchen$", "Room")
        Assert.That(Texts(app.ActiveDocument), [Is].EqualTo("S=a" & vbLf & "Room"))

        none.Checked = True
        ' Checking ckb_None clears the other options.
        Assert.That(ignoreCase.Checked, [Is].False)
        Ctl(Of CheckBox)("ckb_ECMAScript").Checked = True
        Ctl(Of CheckBox)("ckb_Singleline").Checked = True
        ' In .NET ECMAScript may be combined only with IgnoreCase and Multiline, so adding
        ' Singleline makes the Regex constructor throw; the error is shown and the text stays
        ' unchanged.
        Assert.That(Answering(Sub() Replace("Room", "Hall")).Single(), Does.StartWith("Проблема:"))
        Assert.That(Texts(app.ActiveDocument), [Is].EqualTo("S=a" & vbLf & "Room"))
    End Sub
End Class
