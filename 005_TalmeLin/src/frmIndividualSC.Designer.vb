<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmIndividualSC
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim ReportDataSource2 As Microsoft.Reporting.WinForms.ReportDataSource = New Microsoft.Reporting.WinForms.ReportDataSource()
        Dim ReportDataSource1 As Microsoft.Reporting.WinForms.ReportDataSource = New Microsoft.Reporting.WinForms.ReportDataSource()
        Me.PIndividualBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.rptSchDataSet = New TalmeLin.rptSchDataSet()
        Me.PTitleBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.ReportViewer1 = New Microsoft.Reporting.WinForms.ReportViewer()
        Me.PIndividualTableAdapter = New TalmeLin.rptSchDataSetTableAdapters.PIndividualTableAdapter()
        Me.PTitleTableAdapter = New TalmeLin.rptSchDataSetTableAdapters.PTitleTableAdapter()
        CType(Me.PIndividualBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.rptSchDataSet, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PTitleBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PIndividualBindingSource
        '
        Me.PIndividualBindingSource.DataMember = "PIndividual"
        Me.PIndividualBindingSource.DataSource = Me.rptSchDataSet
        '
        'rptSchDataSet
        '
        Me.rptSchDataSet.DataSetName = "rptSchDataSet"
        Me.rptSchDataSet.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'PTitleBindingSource
        '
        Me.PTitleBindingSource.DataMember = "PTitle"
        Me.PTitleBindingSource.DataSource = Me.rptSchDataSet
        '
        'ReportViewer1
        '
        Me.ReportViewer1.Dock = System.Windows.Forms.DockStyle.Fill
        ReportDataSource2.Name = "rptSchDataSet_PIndividual"
        ReportDataSource2.Value = Me.PIndividualBindingSource
        ReportDataSource1.Name = "rptSchDataSet_PTitle"
        ReportDataSource1.Value = Me.PTitleBindingSource
        Me.ReportViewer1.LocalReport.DataSources.Add(ReportDataSource2)
        Me.ReportViewer1.LocalReport.DataSources.Add(ReportDataSource1)
        Me.ReportViewer1.LocalReport.ReportEmbeddedResource = "TalmeLin.Report2017SC.rdlc"
        Me.ReportViewer1.Location = New System.Drawing.Point(0, 0)
        Me.ReportViewer1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.ReportViewer1.Name = "ReportViewer1"
        Me.ReportViewer1.ShowExportButton = False
        Me.ReportViewer1.Size = New System.Drawing.Size(1052, 459)
        Me.ReportViewer1.TabIndex = 0
        '
        'PIndividualTableAdapter
        '
        Me.PIndividualTableAdapter.ClearBeforeFill = True
        '
        'PTitleTableAdapter
        '
        Me.PTitleTableAdapter.ClearBeforeFill = True
        '
        'frmIndividualSC
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1052, 459)
        Me.Controls.Add(Me.ReportViewer1)
        Me.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmIndividualSC"
        Me.ShowIcon = False
        Me.Text = "Individual Report"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.PIndividualBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.rptSchDataSet, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PTitleBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PIndividualBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents rptSchDataSet As TalmeLin.rptSchDataSet
    Friend WithEvents PIndividualTableAdapter As TalmeLin.rptSchDataSetTableAdapters.PIndividualTableAdapter
    Friend WithEvents PTitleBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents PTitleTableAdapter As TalmeLin.rptSchDataSetTableAdapters.PTitleTableAdapter
    Private WithEvents ReportViewer1 As Microsoft.Reporting.WinForms.ReportViewer
End Class
