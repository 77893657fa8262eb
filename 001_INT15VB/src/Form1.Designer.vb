<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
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
        Me.RefreshInfo = New System.Windows.Forms.Button
        Me.WDReset = New System.Windows.Forms.Button
        Me.ID = New System.Windows.Forms.Label
        Me.TSensor = New System.Windows.Forms.Label
        Me.TCPU = New System.Windows.Forms.Label
        Me.SerNum = New System.Windows.Forms.Label
        Me.ProdDate = New System.Windows.Forms.Label
        Me.Info2 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'RefreshInfo
        '
        Me.RefreshInfo.Location = New System.Drawing.Point(36, 20)
        Me.RefreshInfo.Name = "RefreshInfo"
        Me.RefreshInfo.Size = New System.Drawing.Size(95, 23)
        Me.RefreshInfo.TabIndex = 0
        Me.RefreshInfo.Text = "Refresh"
        Me.RefreshInfo.UseVisualStyleBackColor = True
        '
        'WDReset
        '
        Me.WDReset.Location = New System.Drawing.Point(189, 20)
        Me.WDReset.Name = "WDReset"
        Me.WDReset.Size = New System.Drawing.Size(95, 23)
        Me.WDReset.TabIndex = 1
        Me.WDReset.Text = "WD Reset"
        Me.WDReset.UseVisualStyleBackColor = True
        '
        'ID
        '
        Me.ID.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.ID.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.ID.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.ID.Location = New System.Drawing.Point(12, 55)
        Me.ID.Name = "ID"
        Me.ID.Size = New System.Drawing.Size(296, 17)
        Me.ID.TabIndex = 3
        Me.ID.Text = "ID:"
        '
        'TSensor
        '
        Me.TSensor.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.TSensor.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.TSensor.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.TSensor.Location = New System.Drawing.Point(12, 82)
        Me.TSensor.Name = "TSensor"
        Me.TSensor.Size = New System.Drawing.Size(296, 17)
        Me.TSensor.TabIndex = 5
        Me.TSensor.Text = "T°C Sensor"
        '
        'TCPU
        '
        Me.TCPU.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.TCPU.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.TCPU.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.TCPU.Location = New System.Drawing.Point(12, 102)
        Me.TCPU.Name = "TCPU"
        Me.TCPU.Size = New System.Drawing.Size(296, 17)
        Me.TCPU.TabIndex = 7
        Me.TCPU.Text = "T°C CPU"
        '
        'SerNum
        '
        Me.SerNum.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.SerNum.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.SerNum.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.SerNum.Location = New System.Drawing.Point(12, 123)
        Me.SerNum.Name = "SerNum"
        Me.SerNum.Size = New System.Drawing.Size(296, 17)
        Me.SerNum.TabIndex = 9
        Me.SerNum.Text = "Serial Number:"
        '
        'ProdDate
        '
        Me.ProdDate.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.ProdDate.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.ProdDate.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.ProdDate.Location = New System.Drawing.Point(12, 144)
        Me.ProdDate.Name = "ProdDate"
        Me.ProdDate.Size = New System.Drawing.Size(296, 17)
        Me.ProdDate.TabIndex = 11
        Me.ProdDate.Text = "Production Date:"
        '
        'Info2
        '
        Me.Info2.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Info2.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Info2.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.Info2.Location = New System.Drawing.Point(12, 164)
        Me.Info2.Name = "Info2"
        Me.Info2.Size = New System.Drawing.Size(296, 70)
        Me.Info2.TabIndex = 13
        Me.Info2.Text = "Board Type    :" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "CPU Type       :" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Board Version:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "BIOS" & _
            " version  :"
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(320, 260)
        Me.Controls.Add(Me.Info2)
        Me.Controls.Add(Me.ProdDate)
        Me.Controls.Add(Me.SerNum)
        Me.Controls.Add(Me.TCPU)
        Me.Controls.Add(Me.TSensor)
        Me.Controls.Add(Me.ID)
        Me.Controls.Add(Me.WDReset)
        Me.Controls.Add(Me.RefreshInfo)
        Me.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.Name = "Form1"
        Me.Text = "INT15VB"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents RefreshInfo As System.Windows.Forms.Button
    Friend WithEvents WDReset As System.Windows.Forms.Button
    Private WithEvents ID As System.Windows.Forms.Label
    Private WithEvents TSensor As System.Windows.Forms.Label
    Private WithEvents TCPU As System.Windows.Forms.Label
    Private WithEvents SerNum As System.Windows.Forms.Label
    Private WithEvents ProdDate As System.Windows.Forms.Label
    Private WithEvents Info2 As System.Windows.Forms.Label

End Class
