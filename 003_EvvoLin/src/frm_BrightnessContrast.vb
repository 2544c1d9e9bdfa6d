''' <summary>
''' Lets the user set brightness or contrast with one slider. The caption the caller sets before
''' showing the form picks which one: exactly "Brightness" selects brightness, and any other caption
''' selects contrast. The values live in shared fields, so code outside the form can read them. Load
''' saves both values, each scroll writes the slider into the chosen field at once, and Cancel puts
''' the saved values back.
''' </summary>
Public Class frm_BrightnessContrast


    Public Shared nBrightness As Integer
    Public Shared nContrast As Integer
    Private nBrightnessAtOpen As Integer
    Private nContrastAtOpen As Integer

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Call langSettings()

    End Sub
    Private Sub Form2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        nBrightnessAtOpen = nBrightness
        nContrastAtOpen = nContrast
        If Me.Text = "Brightness" Then
            ' The stored value must lie within the slider's Minimum and Maximum, or this
            ' assignment throws.
            tb.Value = nBrightness
        Else
            tb.Value = nContrast
        End If
    End Sub
    Private Sub tb_Scroll(ByVal sender As Object, ByVal e As EventArgs) Handles tb.Scroll
        ToolTip1.SetToolTip(Me.tb, CStr(tb.Value))
        If Me.Text = "Brightness" Then
            nBrightness = tb.Value
        Else
            nContrast = tb.Value
        End If
    End Sub
    Private Sub cmdCancel_RestoreValues(ByVal sender As Object, ByVal e As EventArgs) Handles cmdCancel.Click
        nBrightness = nBrightnessAtOpen
        nContrast = nContrastAtOpen
    End Sub
    Private Sub langSettings()
        Try
            Cursor = Cursors.WaitCursor
            lang = appSettings.f("language")
            glbFamily = appSettings.f("family")
            cmdOK.Text = language.d(lang, langType.app, "ok", False)
            cmdCancel.Text = language.d(lang, langType.app, "cancel", False)
        Catch ex As Exception
            Call ErrorLog.Log(ex)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub
End Class
