''' <summary>
''' About dialog: the designer code lays out three labels and one button serving as both accept and
''' cancel; each load fills the product name, version and sDenumireaOrganizatiei.
''' </summary>
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Public Class frmDespre
    Inherits System.Windows.Forms.Form

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button

    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Button1 = New System.Windows.Forms.Button
        Me.SuspendLayout()
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Bold)
        Me.Label1.Location = New System.Drawing.Point(12, 12)
        Me.Label1.Size = New System.Drawing.Size(330, 28)
        Me.Label2.Location = New System.Drawing.Point(12, 48)
        Me.Label2.Size = New System.Drawing.Size(330, 20)
        Me.Label3.Location = New System.Drawing.Point(12, 72)
        Me.Label3.Size = New System.Drawing.Size(330, 40)
        Me.Label3.Text = "Asistent pentru înregistrãrile sistemului de management al calitãtii ISO 9001:2001"
        Me.Button1.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Button1.Location = New System.Drawing.Point(267, 120)
        Me.Button1.Size = New System.Drawing.Size(75, 23)
        Me.Button1.Text = "Î&nchide"
        Me.AcceptButton = Me.Button1
        Me.CancelButton = Me.Button1
        Me.ClientSize = New System.Drawing.Size(354, 155)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Button1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Despre isoAssist"
        Me.ResumeLayout(False)
    End Sub

    Private Sub frmDespre_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Label1.Text = My.Application.Info.ProductName
        Label2.Text = "Versiunea " & My.Application.Info.Version.ToString() & "   " & sDenumireaOrganizatiei
    End Sub
End Class
