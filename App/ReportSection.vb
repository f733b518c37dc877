''' <summary>
''' The report window: nine labels whose texts MenuTextLocalizer sets.
''' </summary>
Public Class ReportSection
    Inherits Form

    Friend Label1, Label2, Label3, Label4, Label5, Label6, Label7, Label8, Label9 As Label

    Public Sub New()
        Dim labels As Label() = New Label(8) {}
        For i As Integer = 0 To 8
            labels(i) = New Label With {.Location = New Point(12, 12 + i * 26), .Size = New Size(460, 22)}
        Next
        Label1 = labels(0) : Label2 = labels(1) : Label3 = labels(2)
        Label4 = labels(3) : Label5 = labels(4) : Label6 = labels(5)
        Label7 = labels(6) : Label8 = labels(7) : Label9 = labels(8)
        ClientSize = New Size(484, 250)
        StartPosition = FormStartPosition.CenterScreen
        Controls.AddRange(labels)
    End Sub

    Private Sub ReportSection_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        MenuTextLocalizer.ApplyMenuTexts()
    End Sub

End Class
