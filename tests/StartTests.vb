Imports NUnit.Framework

Public Class StartTests
    Inherits Ui

    <Test> Public Sub AttachesToRunningVisioElseOffersTheFolder()
        Dim plan1 = Write("plan.vsdx", Plan)
        Dim app = Start(plan1)
        ' With Visio running, the active document option is chosen and searching is enabled.
        Assert.That(Ctl(Of RadioButton)("opt_ActiveDocument").Checked)
        Assert.That(Ctl(Of Button)("btn_FindAll").Enabled)
        Form.Close()
        Start()
        ' With no Visio running, the folder option is chosen and Find All stays disabled.
        Assert.That(Ctl(Of RadioButton)("opt_DocumentsFromFolder").Checked)
        Assert.That(Ctl(Of Button)("btn_FindAll").Enabled, [Is].False)

        ' Visio starts after the window: Find All attaches to it.
        Environment.SetEnvironmentVariable("VISIO_DOCUMENTS", plan1)
        Ctl(Of RadioButton)("opt_ActiveDocument").Checked = True
        Ctl(Of RadioButton)("opt_ActivePage").Checked = True
        Ctl(Of ComboBox)("cmb_Pattern").Text = "sink"
        Click("btn_FindAll")
        ' Selected reads the first app, so Find All attached to that same running instance.
        Assert.That(Selected(app), [Is].EqualTo("Free"))

        app.ActiveDocument.Close()
        ' Closing the only document leaves Visio running with none open, which both buttons
        ' report.
        Assert.That(Answering(Sub() Click("btn_FindAll")).Single(), [Is].EqualTo("Отсутствуют открытые документы Visio!"))
        Assert.That(Answering(Sub() Replace("sink", "tap")).Single(), [Is].EqualTo("Отсутствуют открытые документы Visio!"))
    End Sub
End Class
