Imports Vintasoft.Twain

''' <summary>
''' The chosen scanner's capabilities as its device reports them (Scanner Settings "Get Actions").
''' </summary>
Public Class DevCapsForm
    Inherits Form

    ''' <summary>
    ''' Builds the whole dialog in code. Each capability is read once from the device when the form
    ''' is constructed, and none is read again while it is open.
    ''' </summary>
    Public Sub New(ByVal device As Device)
        MyBase.New()
        Dim lvCaps As New ListView With {.Dock = DockStyle.Fill, .View = View.Details, .FullRowSelect = True}
        Dim pbClose As New Button With {.Text = "Close", .Dock = DockStyle.Bottom, .DialogResult = DialogResult.Cancel}
        ' Each row pairs a label with a value read from the device now. The loop below walks the
        ' first dimension and shows both cells through ToString.
        Dim aCaps(,) As Object = {{"Product name", device.Info.ProductName}, {"State", device.State}, {"Pixel type", device.PixelType}, _
            {"Transfer mode", device.TransferMode}, {"Transfer count", device.XferCount}, {"Show UI", device.ShowUI}, _
            {"Show indicators", device.ShowIndicators}, {"Disable after acquire", device.DisableAfterAcquire}, _
            {"Feeder present", device.FeederPresent}, {"Feeder loaded", device.DocumentFeeder.Loaded}, {"Duplex", device.DocumentFeeder.DuplexEnabled}}
        lvCaps.Columns.Add("Capability", 180)
        lvCaps.Columns.Add("Value", 200)
        For i As Integer = 0 To aCaps.GetUpperBound(0)
            lvCaps.Items.Add(New ListViewItem({aCaps(i, 0).ToString, aCaps(i, 1).ToString}))
        Next
        Controls.AddRange(New Control() {lvCaps, pbClose})
        ' As the CancelButton with DialogResult.Cancel, pbClose closes a dialog shown modally, and
        ' so does Escape.
        CancelButton = pbClose
        StartPosition = FormStartPosition.CenterScreen
        Size = New Size(420, 340)
        Text = "Device Capabilities"
    End Sub

End Class
