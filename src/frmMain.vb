''' <summary>
''' Window that runs the driver install as soon as it loads and shows the product version in its
''' title; Button1 can trigger the install again.
''' </summary>
Public Class frmMain

    <STAThread()> _
    Public Shared Sub Main()
        Application.Run(frmMain)
    End Sub

    Private Sub frmMain_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' A nonzero MinorRevision marks the build as a beta in the title.
        If My.Application.Info.Version.MinorRevision > 0 Then
            Me.Text = Application.ProductName & " ver: " & Application.ProductVersion & " Beta"
        Else
            Me.Text = Application.ProductName & " ver: " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Build
        End If
        ' Shown before Load_Driver so the label and wait cursor are visible while the install
        ' blocks.
        Me.Show()
        Button1.Visible = False
        Load_Driver()
    End Sub
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Button1.Visible = False
        Load_Driver()
    End Sub
End Class
