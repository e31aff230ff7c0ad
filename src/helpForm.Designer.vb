<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class helpForm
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblHelp = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'lblHelp
        '
        Me.lblHelp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblHelp.Location = New System.Drawing.Point(10, 10)
        Me.lblHelp.Name = "lblHelp"
        Me.lblHelp.Size = New System.Drawing.Size(440, 260)
        Me.lblHelp.TabIndex = 0
        Me.lblHelp.Text = "This program converts an HSTouch HS2 XML project file for HS3." & vbCrLf & vbCrLf & _
            "1. The map file HS2_2_HS3_ref_map.ini must be in the same folder as this program. " & _
            "It holds the section [Ref HS2 to HS3] with one line for each device: HS2 ref=HS3 ref, for example 123=4567." & vbCrLf & vbCrLf & _
            "2. HS3 Server IP Address is optional. When the box is filled, the DefaultIPAddress of the project is replaced with it; " & _
            "when it is empty, the project keeps its own." & vbCrLf & vbCrLf & _
            "3. Drag and drop ONE HS2 XML project file on the window." & vbCrLf & vbCrLf & _
            "The device refs in HS_Status_Ref_DeSel and ActDvEvRef that are found in the map file are rewritten to their HS3 ref. " & _
            "Refs that are not found are counted and left as they are: edit them by hand in HSTouch, or map more devices and try again." & vbCrLf & vbCrLf & _
            "The converted copy is saved as <name>_HS3.xml beside the dropped file. The dropped file is not changed."
        '
        'helpForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(460, 280)
        Me.Controls.Add(Me.lblHelp)
        Me.Name = "helpForm"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.Text = "Help"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblHelp As System.Windows.Forms.Label
End Class
