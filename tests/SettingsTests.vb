Imports NUnit.Framework

Public Class SettingsTests
    Inherits Ui

    <Test> Public Sub CloseSavesTheSettingsAndHistoriesThatTheNextStartRestores()
        Dim plan1 = Write("plan.vsdx", Plan)
        Start(plan1)
        Ctl(Of CheckBox)("ckb_TopMost").Checked = True
        Assert.That(Form.TopMost)
        Ctl(Of CheckBox)("ckb_SubShapes").Checked = True
        ' Layer index 2 and start position 3 are not the defaults, so their return after restart
        ' shows they were stored.
        Ctl(Of ComboBox)("cmb_Layers").SelectedIndex = 2
        Ctl(Of CheckBox)("ckb_IgnoreCase").Checked = True
        Ctl(Of NumericUpDown)("num_StartPosition").Value = 3
        Replace("one", "one!")
        Replace("two", "two!")
        Dim pairs = Write("pairs.txt", "one" & vbTab & "1")
        Answering(Sub() Click("btn_BrouseFile"), pairs)
        ' Closing with btn_Close stores the settings, both histories and the pair file path, which
        ' the next Start reads back.
        Click("btn_Close")
        Start(plan1)
        Assert.That(Form.TopMost)
        Assert.That(Ctl(Of CheckBox)("ckb_SubShapes").Checked)
        Assert.That(Ctl(Of ComboBox)("cmb_Layers").SelectedIndex, [Is].EqualTo(2))
        Assert.That(Ctl(Of CheckBox)("ckb_IgnoreCase").Checked)
        Assert.That(Ctl(Of CheckBox)("ckb_None").Checked, [Is].False)
        Assert.That(Ctl(Of NumericUpDown)("num_StartPosition").Value, [Is].EqualTo(3))
        ' Histories come back newest first, as the two Replace calls left them.
        Assert.That(Ctl(Of ComboBox)("cmb_Pattern").Items, [Is].EqualTo({"two", "one"}))
        Assert.That(Ctl(Of ComboBox)("cmb_Substitute").Items, [Is].EqualTo({"two!", "one!"}))
        ' The restored path enables "Выполнить", but its pairs are not loaded yet.
        Assert.That(Ctl(Of TextBox)("txt_PathFile").Text, [Is].EqualTo(pairs))
        Assert.That(Answering(Sub() Click("btn_ExecuteFromFile")).Single(), [Is].EqualTo("Нет списка для поиска!"))
    End Sub
End Class
