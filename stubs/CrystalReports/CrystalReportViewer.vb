' Stand-in for Crystal Reports' viewer control: shows the report's rows in a read-only grid.
Imports System.Windows.Forms

Namespace CrystalDecisions.Windows.Forms

    Public Class CrystalReportViewer
        Inherits UserControl

        Private ReadOnly grid As New DataGridView With {.Dock = DockStyle.Fill, .ReadOnly = True, .AllowUserToAddRows = False}

        Public Sub New()
            Controls.Add(grid)
        End Sub

        Public WriteOnly Property ReportSource As Object
            Set(ByVal value As Object)
                grid.DataSource = CType(value, CrystalDecisions.CrystalReports.Engine.ReportDocument).Data
            End Set
        End Property

    End Class

End Namespace
