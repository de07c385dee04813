Imports NUnit.Framework

Public Class StartTests
    Inherits Ui

    <Test> Public Sub AttachesToRunningVisioElseOffersTheFolder()
        Start(Write("plan.vsdx", Plan))
        Assert.That(Ctl(Of RadioButton)("opt_ActiveDocument").Checked)
        Assert.That(Ctl(Of Button)("btn_FindAll").Enabled)
        Form.Close()
        Start()
        Assert.That(Ctl(Of RadioButton)("opt_DocumentsFromFolder").Checked)
        Assert.That(Ctl(Of Button)("btn_FindAll").Enabled, [Is].False)
    End Sub
End Class
