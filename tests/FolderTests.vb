Imports System.Reflection
Imports NUnit.Framework

Public Class FolderTests
    Inherits Ui

    Private Sub ChooseFolder()
        ' FolderBrowserDialog1 is not public, so reflection sets its path before the browse button
        ' is clicked, letting the click take Folder as the chosen folder.
        Dim dialog = CType(Form.GetType().GetProperty("FolderBrowserDialog1", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(Form), FolderBrowserDialog)
        dialog.SelectedPath = Folder
        Answering(Sub() Click("btn_BrouseVsd"), "")
    End Sub

    <Test> Public Sub FolderRunOpensReplacesAndSavesEachChangedDrawing()
        ' Upper-case extensions still count as drawings, c.vsdx sits in a subfolder, and b.VSD
        ' holds no Kitchen text.
        Dim a = Write("a.VSDX", Plan), b = Write("b.VSD", "<Document><Page Name='P'/></Document>"), c = Write("sub/c.vsdx", Plan)
        Write("notes.txt", "Kitchen")
        Start()
        ' Before a folder is chosen, a folder run only shows a message.
        Assert.That(Answering(Sub() Replace("Kitchen$", "Room")).Single(), [Is].EqualTo("Не выбрана папка с документами!"))
        ChooseFolder()
        Dim shown As New IO.StringWriter
        Console.SetOut(shown)
        Replace("Kitchen$", "Room")
        Assert.That(IO.File.ReadAllText(a), Does.Contain("Text=""Room"""))
        Assert.That(IO.File.ReadAllText(c), Does.Contain("Text=""Room"""))
        ' b.VSD is not saved, as nothing in it changed, yet 3 documents and 3 pages are still
        ' counted.
        Assert.That(shown.ToString(), Does.Not.Contain("b.VSD"))
        Assert.That(Ctl(Of Label)("lbl_Progress").Text, Does.StartWith("Готово! Обработано документов: 3. Страниц: 3."))

        ' Without subfolders and with ckb_DocSaveAs, a is saved as a copy with _New before its
        ' extension, and neither a nor c changes.
        Ctl(Of CheckBox)("ckb_IncludingSubFolders").Checked = False
        Ctl(Of CheckBox)("ckb_DocSaveAs").Checked = True
        Replace("Room", "Hall")
        Assert.That(IO.File.ReadAllText(IO.Path.Combine(Folder, "a_New.VSDX")), Does.Contain("Text=""Hall"""))
        Assert.That(IO.File.ReadAllText(a) & IO.File.ReadAllText(c), Does.Not.Contain("Hall"))
    End Sub

    <Test> Public Sub PairsRunOverTheFolderAndOneThatDoesNotCompileStopsItUnsaved()
        Dim a = Write("a.vsdx", Plan), c = Write("sub/c.vsdx", Plan)
        Start()
        ChooseFolder()
        Answering(Sub() Click("btn_BrouseFile"), Write("pairs.txt", "Kitchen" & vbTab & "Room" & vbLf & "(" & vbTab & "x"))
        Ctl(Of CheckBox)("ckb_PasteRegExp").Checked = True
        ' The second pair, a lone '(', is no valid regular expression: the run stops at the first
        ' shape of the first document before anything is saved, as the counts 1, 0 and 1 show.
        Assert.That(Answering(Sub() Click("btn_ExecuteFromFile")).Single(), Does.StartWith("Проблема:"))
        Assert.That(IO.File.ReadAllText(a) & IO.File.ReadAllText(c), Does.Not.Contain("Room"))
        Assert.That(Ctl(Of Label)("lbl_Progress").Text, Does.StartWith("Готово! Обработано документов: 1. Страниц: 0. Фигур: 1."))

        Replace("Kitchen$", "Room")
        Assert.That(IO.File.ReadAllText(c), Does.Contain("Text=""Room"""))
        Answering(Sub() Click("btn_BrouseFile"), Write("pair.txt", "Room" & vbTab & "Hall"))
        Ctl(Of CheckBox)("ckb_PasteRegExp").Checked = False
        ' Without ckb_PasteRegExp the pair replaces whole texts: Group, now Room, becomes Hall in
        ' both drawings, and no message appears.
        Assert.That(Answering(Sub() Click("btn_ExecuteFromFile")), [Is].Empty)
        Assert.That(IO.File.ReadAllText(a) & IO.File.ReadAllText(c), Does.Not.Contain("Room"))
    End Sub

    <Test> Public Sub ChangeLogGetsABlockForEachRunThatReplaces()
        Start(Write("plan.vsdx", Plan))
        Dim logging = Ctl(Of CheckBox)("ckb_EventToLog")
        Answering(Sub() logging.Checked = True)
        ' Without an answer to the log file prompt the box stays unchecked.
        Assert.That(logging.Checked, [Is].False)
        Dim log = Write("log.txt", "earlier" & vbCrLf)
        Answering(Sub() logging.Checked = True, log)
        Replace("Kitchen$", "Room")
        Replace("nowhere", "Room")
        Dim lines = IO.File.ReadAllLines(log)
        Assert.That(lines(1), Does.StartWith("Сохранено: "))
        ' The log is appended after the earlier line; only the first run changes a shape, so one
        ' block follows the Сохранено line, and the second run, which finds nothing, adds none.
        Assert.That(lines.Skip(2), [Is].EqualTo({">-----------------------------", "plan.vsdx --> Page-1 --> Group --> Kitchen --> Room", ""}))
    End Sub
End Class
