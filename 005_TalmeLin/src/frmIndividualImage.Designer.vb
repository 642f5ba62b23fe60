<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmIndividualImage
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
        Dim ReportDataSource1 As Microsoft.Reporting.WinForms.ReportDataSource = New Microsoft.Reporting.WinForms.ReportDataSource()
        Me.PIndividualBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.rptSchDataSet = New TalmeLin.rptSchDataSet()
        Me.ReportViewer1 = New Microsoft.Reporting.WinForms.ReportViewer()
        Me.PIndividualTableAdapter = New TalmeLin.rptSchDataSetTableAdapters.PIndividualTableAdapter()
        CType(Me.PIndividualBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.rptSchDataSet, System.ComponentModel.ISupportInitialize).BeginInit()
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
        'ReportViewer1
        '
        Me.ReportViewer1.Dock = System.Windows.Forms.DockStyle.Fill
        ReportDataSource1.Name = "rptSchDataSet_PIndividual"
        ReportDataSource1.Value = Me.PIndividualBindingSource
        Me.ReportViewer1.LocalReport.DataSources.Add(ReportDataSource1)
        Me.ReportViewer1.LocalReport.ReportEmbeddedResource = "TalmeLin.Report2017Image.rdlc"
        Me.ReportViewer1.Location = New System.Drawing.Point(0, 0)
        Me.ReportViewer1.Margin = New System.Windows.Forms.Padding(4)
        Me.ReportViewer1.Name = "ReportViewer1"
        Me.ReportViewer1.ShowExportButton = False
        Me.ReportViewer1.Size = New System.Drawing.Size(1034, 412)
        Me.ReportViewer1.TabIndex = 0
        '
        'PIndividualTableAdapter
        '
        Me.PIndividualTableAdapter.ClearBeforeFill = True
        '
        'frmIndividualImage
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1034, 412)
        Me.Controls.Add(Me.ReportViewer1)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmIndividualImage"
        Me.ShowIcon = False
        Me.Text = "Individual Report with Image"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.PIndividualBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.rptSchDataSet, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents PIndividualBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents rptSchDataSet As TalmeLin.rptSchDataSet
    Friend WithEvents PIndividualTableAdapter As TalmeLin.rptSchDataSetTableAdapters.PIndividualTableAdapter
    Private WithEvents ReportViewer1 As Microsoft.Reporting.WinForms.ReportViewer
End Class
