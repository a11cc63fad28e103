<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmInfoOptions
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmInfoOptions))
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.numInfoAnzeigeDauer = New System.Windows.Forms.NumericUpDown()
        Me.cmdSchriftfarbe = New System.Windows.Forms.Button()
        Me.chkInfoEinblendeEffekt = New System.Windows.Forms.CheckBox()
        Me.cmdTest = New System.Windows.Forms.Button()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmdSchriftart = New System.Windows.Forms.Button()
        Me.cmdRechts = New System.Windows.Forms.Button()
        Me.cmdLinks = New System.Windows.Forms.Button()
        Me.cmdRunter = New System.Windows.Forms.Button()
        Me.cmdHoch = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        CType(Me.numInfoAnzeigeDauer, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'OK_Button
        '
        Me.OK_Button.Location = New System.Drawing.Point(218, 117)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(122, 23)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "Schließen"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(269, 53)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(71, 13)
        Me.Label2.TabIndex = 26
        Me.Label2.Text = "Millisekunden"
        '
        'numInfoAnzeigeDauer
        '
        Me.numInfoAnzeigeDauer.Location = New System.Drawing.Point(171, 51)
        Me.numInfoAnzeigeDauer.Maximum = New Decimal(New Integer() {60000, 0, 0, 0})
        Me.numInfoAnzeigeDauer.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numInfoAnzeigeDauer.Name = "numInfoAnzeigeDauer"
        Me.numInfoAnzeigeDauer.Size = New System.Drawing.Size(92, 20)
        Me.numInfoAnzeigeDauer.TabIndex = 25
        Me.numInfoAnzeigeDauer.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.numInfoAnzeigeDauer.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'cmdSchriftfarbe
        '
        Me.cmdSchriftfarbe.Location = New System.Drawing.Point(218, 12)
        Me.cmdSchriftfarbe.Name = "cmdSchriftfarbe"
        Me.cmdSchriftfarbe.Size = New System.Drawing.Size(122, 33)
        Me.cmdSchriftfarbe.TabIndex = 24
        Me.cmdSchriftfarbe.Text = "Schriftfarbe ändern"
        Me.cmdSchriftfarbe.UseVisualStyleBackColor = True
        '
        'chkInfoEinblendeEffekt
        '
        Me.chkInfoEinblendeEffekt.AutoSize = True
        Me.chkInfoEinblendeEffekt.Location = New System.Drawing.Point(92, 72)
        Me.chkInfoEinblendeEffekt.Name = "chkInfoEinblendeEffekt"
        Me.chkInfoEinblendeEffekt.Size = New System.Drawing.Size(164, 17)
        Me.chkInfoEinblendeEffekt.TabIndex = 23
        Me.chkInfoEinblendeEffekt.Text = "Einblendeeffekt (Infoanzeige)"
        Me.chkInfoEinblendeEffekt.UseVisualStyleBackColor = True
        '
        'cmdTest
        '
        Me.cmdTest.Location = New System.Drawing.Point(12, 90)
        Me.cmdTest.Name = "cmdTest"
        Me.cmdTest.Size = New System.Drawing.Size(94, 21)
        Me.cmdTest.TabIndex = 22
        Me.cmdTest.Text = "Info anzeigen:"
        Me.cmdTest.UseVisualStyleBackColor = True
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(112, 91)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(228, 20)
        Me.TextBox2.TabIndex = 21
        Me.TextBox2.Text = "Dies ist eine Testmessage"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(90, 54)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(75, 13)
        Me.Label1.TabIndex = 20
        Me.Label1.Text = "Anzeigedauer:"
        '
        'cmdSchriftart
        '
        Me.cmdSchriftart.Location = New System.Drawing.Point(90, 12)
        Me.cmdSchriftart.Name = "cmdSchriftart"
        Me.cmdSchriftart.Size = New System.Drawing.Size(122, 33)
        Me.cmdSchriftart.TabIndex = 19
        Me.cmdSchriftart.Text = "Schriftart ändern"
        Me.cmdSchriftart.UseVisualStyleBackColor = True
        '
        'cmdRechts
        '
        Me.cmdRechts.Font = New System.Drawing.Font("Wingdings 3", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.cmdRechts.Location = New System.Drawing.Point(51, 51)
        Me.cmdRechts.Name = "cmdRechts"
        Me.cmdRechts.Size = New System.Drawing.Size(33, 33)
        Me.cmdRechts.TabIndex = 18
        Me.cmdRechts.Text = "g"
        Me.cmdRechts.UseVisualStyleBackColor = True
        '
        'cmdLinks
        '
        Me.cmdLinks.Font = New System.Drawing.Font("Wingdings 3", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.cmdLinks.Location = New System.Drawing.Point(12, 51)
        Me.cmdLinks.Name = "cmdLinks"
        Me.cmdLinks.Size = New System.Drawing.Size(33, 33)
        Me.cmdLinks.TabIndex = 17
        Me.cmdLinks.Text = "f"
        Me.cmdLinks.UseVisualStyleBackColor = True
        '
        'cmdRunter
        '
        Me.cmdRunter.Font = New System.Drawing.Font("Wingdings 3", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.cmdRunter.Location = New System.Drawing.Point(51, 12)
        Me.cmdRunter.Name = "cmdRunter"
        Me.cmdRunter.Size = New System.Drawing.Size(33, 33)
        Me.cmdRunter.TabIndex = 16
        Me.cmdRunter.Text = "i"
        Me.cmdRunter.UseVisualStyleBackColor = True
        '
        'cmdHoch
        '
        Me.cmdHoch.Font = New System.Drawing.Font("Wingdings 3", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.cmdHoch.Location = New System.Drawing.Point(12, 12)
        Me.cmdHoch.Name = "cmdHoch"
        Me.cmdHoch.Size = New System.Drawing.Size(33, 33)
        Me.cmdHoch.TabIndex = 15
        Me.cmdHoch.Text = "h"
        Me.cmdHoch.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(12, 117)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(200, 31)
        Me.Label3.TabIndex = 27
        Me.Label3.Text = "Eine alternative Design-Infoanzeige findet sich im Plugin InfoReplacement.dll"
        '
        'frmInfoOptions
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(352, 151)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.numInfoAnzeigeDauer)
        Me.Controls.Add(Me.cmdSchriftfarbe)
        Me.Controls.Add(Me.chkInfoEinblendeEffekt)
        Me.Controls.Add(Me.cmdTest)
        Me.Controls.Add(Me.TextBox2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmdSchriftart)
        Me.Controls.Add(Me.cmdRechts)
        Me.Controls.Add(Me.cmdLinks)
        Me.Controls.Add(Me.cmdRunter)
        Me.Controls.Add(Me.cmdHoch)
        Me.Controls.Add(Me.OK_Button)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmInfoOptions"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Infoanzeige-Optionen"
        CType(Me.numInfoAnzeigeDauer, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents numInfoAnzeigeDauer As System.Windows.Forms.NumericUpDown
    Friend WithEvents cmdSchriftfarbe As System.Windows.Forms.Button
    Friend WithEvents chkInfoEinblendeEffekt As System.Windows.Forms.CheckBox
    Friend WithEvents cmdTest As System.Windows.Forms.Button
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmdSchriftart As System.Windows.Forms.Button
    Friend WithEvents cmdRechts As System.Windows.Forms.Button
    Friend WithEvents cmdLinks As System.Windows.Forms.Button
    Friend WithEvents cmdRunter As System.Windows.Forms.Button
    Friend WithEvents cmdHoch As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label

End Class
