' STAND-IN for the outside colour picker control library (ColorPicker.cp), which is not available
' here: a small working dialog with only the members the editor uses. The user sets red, green and
' blue; every change raises ColorPickerChanged with the colour and a marker colour that stands out
' on it. Colours are unnamed Color.FromArgb values. OK keeps the colour, Cancel leaves it.

''' <summary>
''' Colour picker dialog.
''' </summary>
Public Class cp
    Inherits Form

    Public Event ColorPickerChanged(ByVal _rgb As Color, ByVal _MarkerColor As Color)

    Private ReadOnly mlblHeader As New Label With {.Dock = DockStyle.Top, .Height = 24, .Font = New Font(Control.DefaultFont, FontStyle.Bold)}
    Private ReadOnly mlblDialog As New Label With {.Dock = DockStyle.Top, .Height = 20}
    Private ReadOnly mpnlPreview As New Panel With {.Dock = DockStyle.Top, .Height = 40, .BorderStyle = BorderStyle.FixedSingle}
    Private ReadOnly maChannels As NumericUpDown() = {New NumericUpDown, New NumericUpDown, New NumericUpDown}
    Private mcRGB As Color = Color.FromArgb(255, 255, 255)
    Private mbSetting As Boolean = False

    Public Sub New()
        Dim oChannels As New FlowLayoutPanel With {.Dock = DockStyle.Top, .Height = 32}
        Dim asNames As String() = {"Red", "Green", "Blue"}
        For i As Integer = 0 To 2
            oChannels.Controls.Add(New Label With {.Text = asNames(i), .AutoSize = True, .Margin = New Padding(3, 6, 0, 0)})
            maChannels(i).Maximum = 255
            maChannels(i).Width = 55
            AddHandler maChannels(i).ValueChanged, AddressOf channelChanged
            oChannels.Controls.Add(maChannels(i))
        Next
        Dim btnOK As New Button With {.Text = "OK", .DialogResult = DialogResult.OK}
        Dim btnCancel As New Button With {.Text = "Cancel", .DialogResult = DialogResult.Cancel}
        Dim oButtons As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .Height = 34, .FlowDirection = FlowDirection.RightToLeft}
        oButtons.Controls.Add(btnCancel)
        oButtons.Controls.Add(btnOK)
        Controls.Add(oButtons)
        Controls.Add(oChannels)
        Controls.Add(mpnlPreview)
        Controls.Add(mlblDialog)
        Controls.Add(mlblHeader)
        AcceptButton = btnOK
        CancelButton = btnCancel
        FormBorderStyle = FormBorderStyle.FixedDialog
        MinimizeBox = False
        MaximizeBox = False
        ClientSize = New Size(330, 160)
        Text = "Colour picker"
        RGB = mcRGB
    End Sub

    Public Property HeaderText() As String
        Get
            Return mlblHeader.Text
        End Get
        Set(ByVal value As String)
            mlblHeader.Text = value
            Text = value
        End Set
    End Property

    Public Property DialogLabel() As String
        Get
            Return mlblDialog.Text
        End Get
        Set(ByVal value As String)
            mlblDialog.Text = value
        End Set
    End Property

    Public Property RGB() As Color
        Get
            Return mcRGB
        End Get
        Set(ByVal value As Color)
            mcRGB = Color.FromArgb(value.R, value.G, value.B)
            mbSetting = True
            maChannels(0).Value = mcRGB.R
            maChannels(1).Value = mcRGB.G
            maChannels(2).Value = mcRGB.B
            mbSetting = False
            mpnlPreview.BackColor = mcRGB
        End Set
    End Property

    Private Sub channelChanged(ByVal sender As Object, ByVal e As EventArgs)
        If mbSetting Then Exit Sub
        mcRGB = Color.FromArgb(CInt(maChannels(0).Value), CInt(maChannels(1).Value), CInt(maChannels(2).Value))
        mpnlPreview.BackColor = mcRGB
        RaiseEvent ColorPickerChanged(mcRGB, sMarker(mcRGB))
    End Sub

    ''' <summary>
    ''' Black on light colours, white on dark ones.
    ''' </summary>
    Private Shared Function sMarker(ByVal c As Color) As Color
        If c.GetBrightness() > 0.5 Then
            Return Color.FromArgb(0, 0, 0)
        End If
        Return Color.FromArgb(255, 255, 255)
    End Function

End Class
