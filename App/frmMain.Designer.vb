Namespace VisionMate_ST

    <Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
    Partial Class frmMain
        Inherits System.Windows.Forms.Form

        'Form overrides dispose to clean up the component list.
        <System.Diagnostics.DebuggerNonUserCode()> _
        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            Try
                If disposing AndAlso components IsNot Nothing Then
                    components.Dispose()
                End If
            Finally
                MyBase.Dispose(disposing)
            End Try
        End Sub

        'Required by the Windows Form Designer
        Private components As System.ComponentModel.IContainer

        <System.Diagnostics.DebuggerStepThrough()> _
        Private Sub InitializeComponent()
            Me.lstLog = New System.Windows.Forms.ListBox()
            Me.AxMVBarcodeDeviceControl1 = New AxMVBarcodeDeviceControlLib.AxMVBarcodeDeviceControl()
            Me.SuspendLayout()
            '
            'lstLog
            '
            Me.lstLog.Dock = System.Windows.Forms.DockStyle.Fill
            Me.lstLog.FormattingEnabled = True
            Me.lstLog.Location = New System.Drawing.Point(0, 0)
            Me.lstLog.Name = "lstLog"
            Me.lstLog.Size = New System.Drawing.Size(584, 361)
            Me.lstLog.TabIndex = 0
            '
            'AxMVBarcodeDeviceControl1
            '
            Me.AxMVBarcodeDeviceControl1.Location = New System.Drawing.Point(12, 12)
            Me.AxMVBarcodeDeviceControl1.Name = "AxMVBarcodeDeviceControl1"
            Me.AxMVBarcodeDeviceControl1.Size = New System.Drawing.Size(32, 32)
            Me.AxMVBarcodeDeviceControl1.TabIndex = 1
            Me.AxMVBarcodeDeviceControl1.Visible = False
            '
            'frmMain
            '
            Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
            Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
            Me.ClientSize = New System.Drawing.Size(584, 361)
            Me.Controls.Add(Me.AxMVBarcodeDeviceControl1)
            Me.Controls.Add(Me.lstLog)
            Me.Name = "frmMain"
            Me.Text = "Barcode readers"
            Me.ResumeLayout(False)

        End Sub

        Friend WithEvents lstLog As System.Windows.Forms.ListBox
        Friend WithEvents AxMVBarcodeDeviceControl1 As AxMVBarcodeDeviceControlLib.AxMVBarcodeDeviceControl

    End Class

End Namespace
