Imports NUnit.Framework

Public Class PairTests
    Inherits Ui

    ''' <summary>
    ''' Answers the file prompt with path, then any range prompts with the further answers.
    ''' </summary>
    Private Sub Load(path As String, ParamArray answers() As String)
        Answering(Sub() Click("btn_BrouseFile"), {path}.Concat(answers).ToArray())
    End Sub

    <Test> Public Sub PairsFromATextFileReplaceWholeTextsInOrder()
        Dim app = Start(Write("plan.vsdx", "<Document><Page Name='P'><Shape Name='S1' Text='A'/><Shape Name='S2' Text='A b'/>" &
                              "<Shape Name='S3' Text='B'/></Page></Document>"))
        Load(Write("pairs.txt", "A" & vbTab & "B" & vbCrLf & vbCrLf & "B" & vbTab & "C" & vbCrLf))
        ' The blank line is skipped, so two pairs load.
        Assert.That(Ctl(Of Label)("lbl_Info").Text, [Is].EqualTo("Количество пар слов: 2"))
        Click("btn_ExecuteFromFile")
        ' Pairs apply in file order to the text left by the earlier ones: S1 goes A to B to C, S3
        ' goes B to C, and S2 keeps A b as only whole texts match, which makes 3 replacements.
        Assert.That(Texts(app.ActiveDocument), [Is].EqualTo("S1=C;S2=A b;S3=C"))
        Assert.That(Ctl(Of Label)("lbl_Progress").Text, Does.EndWith("Фигур: 3. Замена текста: 3."))
    End Sub

    <Test> Public Sub PairsAsRegularExpressionsApplyInTurn()
        Dim app = Start(Write("plan.vsdx", "<Document><Page Name='P'><Shape Name='S' Text='Kitchen sink'/><Shape Name='T' Text='Tap'/></Page></Document>"))
        Load(Write("pairs.txt", "Kit(\w+)" & vbTab & "Cook$1" & vbLf & "^Cook" & vbTab & "Chef"))
        Ctl(Of CheckBox)("ckb_PasteRegExp").Checked = True
        Click("btn_ExecuteFromFile")
        ' Kit(\w+) turns Kitchen sink into Cookchen sink, then ^Cook turns that into Chefchen
        ' sink.
        Assert.That(Texts(app.ActiveDocument), [Is].EqualTo("S=Chefchen sink;T=Tap"))

        ' A pair that does not compile is told once and ends the run.
        Load(Write("bad.txt", "(" & vbTab & "x"))
        Assert.That(Answering(Sub() Click("btn_ExecuteFromFile")).Single(), Does.StartWith("Проблема:"))
    End Sub

    <Test> Public Sub PairsFromAWorkbookLoadFromTheChosenRanges()
        Dim app = Start(Write("plan.vsdx", "<Document><Page Name='P'><Shape Name='S1' Text='Bath'/><Shape Name='S2' Text='Door'/></Page></Document>"))
        Dim workbook = IO.Path.Combine(TestContext.CurrentContext.TestDirectory, "Pairs.xlsx")
        ' The two answers are the ranges of search words and of their replacements in the
        ' workbook.
        Load(workbook, "A2:A3", "B2:B3")
        Assert.That(Ctl(Of Label)("lbl_Info").Text, [Is].EqualTo("Количество пар слов: 2"))
        Click("btn_ExecuteFromFile")
        Assert.That(Texts(app.ActiveDocument), [Is].EqualTo("S1=Bathroom;S2=Gate"))

        Dim shown As New IO.StringWriter
        Console.SetOut(shown)
        ' Cancelling the second range prompt still closes the workbook and quits Excel, and no
        ' pairs are kept.
        Load(workbook, "A1:A3", Nothing)
        Assert.That(shown.ToString(), Does.Contain("Excel: close Pairs.xlsx").And.Contains("Excel: quit"))
        Assert.That(Ctl(Of Label)("lbl_Info").Text, [Is].EqualTo("Количество пар слов: 0"))
    End Sub
End Class
