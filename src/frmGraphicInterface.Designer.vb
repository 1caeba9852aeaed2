<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGraphicInterface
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
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.lbDutValue = New System.Windows.Forms.Label()
        Me.btAcceptSelection = New System.Windows.Forms.Button()
        Me.btReturn = New System.Windows.Forms.Button()
        Me.lbComponentPrompt = New System.Windows.Forms.Label()
        Me.btAddSecondTestPoint = New System.Windows.Forms.Button()
        Me.btZoomIn = New System.Windows.Forms.Button()
        Me.btZoomOut = New System.Windows.Forms.Button()
        Me.btStopTest = New System.Windows.Forms.Button()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.picLCR = New System.Windows.Forms.PictureBox()
        Me.lbTestStat = New System.Windows.Forms.Label()
        Me.lbDUT_Tol = New System.Windows.Forms.Label()
        Me.btPauseTest = New System.Windows.Forms.Button()
        Me.panPboxHolder = New System.Windows.Forms.Panel()
        Me.picPcbIm = New System.Windows.Forms.PictureBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.picZoomOut = New System.Windows.Forms.PictureBox()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.picLCR, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panPboxHolder.SuspendLayout()
        CType(Me.picPcbIm, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.picZoomOut, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.lbDutValue, 0, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.btAcceptSelection, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.btReturn, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.lbComponentPrompt, 0, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.btAddSecondTestPoint, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.btZoomIn, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.btZoomOut, 1, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.btStopTest, 0, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.Panel2, 0, 8)
        Me.TableLayoutPanel2.Controls.Add(Me.lbTestStat, 0, 7)
        Me.TableLayoutPanel2.Controls.Add(Me.lbDUT_Tol, 0, 6)
        Me.TableLayoutPanel2.Controls.Add(Me.btPauseTest, 1, 3)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(9, 9)
        Me.TableLayoutPanel2.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 10
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(323, 447)
        Me.TableLayoutPanel2.TabIndex = 1
        '
        'lbDutValue
        '
        Me.lbDutValue.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbDutValue.AutoSize = True
        Me.lbDutValue.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TableLayoutPanel2.SetColumnSpan(Me.lbDutValue, 2)
        Me.lbDutValue.Font = New System.Drawing.Font("Calibri", 13.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbDutValue.ForeColor = System.Drawing.Color.Black
        Me.lbDutValue.Location = New System.Drawing.Point(3, 223)
        Me.lbDutValue.Margin = New System.Windows.Forms.Padding(3)
        Me.lbDutValue.Name = "lbDutValue"
        Me.lbDutValue.Size = New System.Drawing.Size(317, 38)
        Me.lbDutValue.TabIndex = 9
        Me.lbDutValue.Text = "DUT Value.."
        '
        'btAcceptSelection
        '
        Me.btAcceptSelection.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btAcceptSelection.BackColor = System.Drawing.Color.Yellow
        Me.btAcceptSelection.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btAcceptSelection.Location = New System.Drawing.Point(0, 0)
        Me.btAcceptSelection.Margin = New System.Windows.Forms.Padding(0)
        Me.btAcceptSelection.Name = "btAcceptSelection"
        Me.btAcceptSelection.Size = New System.Drawing.Size(161, 44)
        Me.btAcceptSelection.TabIndex = 0
        Me.btAcceptSelection.Text = "Accept 1st Test Point"
        Me.btAcceptSelection.UseVisualStyleBackColor = False
        '
        'btReturn
        '
        Me.btReturn.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel2.SetColumnSpan(Me.btReturn, 2)
        Me.btReturn.Location = New System.Drawing.Point(0, 88)
        Me.btReturn.Margin = New System.Windows.Forms.Padding(0)
        Me.btReturn.Name = "btReturn"
        Me.btReturn.Size = New System.Drawing.Size(323, 44)
        Me.btReturn.TabIndex = 1
        Me.btReturn.Text = "Return to LCR Data Logger"
        Me.btReturn.UseVisualStyleBackColor = True
        '
        'lbComponentPrompt
        '
        Me.lbComponentPrompt.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbComponentPrompt.AutoSize = True
        Me.lbComponentPrompt.BackColor = System.Drawing.Color.Gainsboro
        Me.TableLayoutPanel2.SetColumnSpan(Me.lbComponentPrompt, 2)
        Me.lbComponentPrompt.Font = New System.Drawing.Font("Calibri", 13.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbComponentPrompt.ForeColor = System.Drawing.Color.Black
        Me.lbComponentPrompt.Location = New System.Drawing.Point(3, 179)
        Me.lbComponentPrompt.Margin = New System.Windows.Forms.Padding(3)
        Me.lbComponentPrompt.Name = "lbComponentPrompt"
        Me.lbComponentPrompt.Size = New System.Drawing.Size(317, 38)
        Me.lbComponentPrompt.TabIndex = 5
        Me.lbComponentPrompt.Text = "DUT Reference.."
        '
        'btAddSecondTestPoint
        '
        Me.btAddSecondTestPoint.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btAddSecondTestPoint.BackColor = System.Drawing.Color.Orange
        Me.btAddSecondTestPoint.Enabled = False
        Me.btAddSecondTestPoint.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btAddSecondTestPoint.Location = New System.Drawing.Point(161, 0)
        Me.btAddSecondTestPoint.Margin = New System.Windows.Forms.Padding(0)
        Me.btAddSecondTestPoint.Name = "btAddSecondTestPoint"
        Me.btAddSecondTestPoint.Size = New System.Drawing.Size(162, 44)
        Me.btAddSecondTestPoint.TabIndex = 4
        Me.btAddSecondTestPoint.Text = "Accept 2nd Test Point"
        Me.btAddSecondTestPoint.UseVisualStyleBackColor = False
        '
        'btZoomIn
        '
        Me.btZoomIn.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btZoomIn.Location = New System.Drawing.Point(0, 44)
        Me.btZoomIn.Margin = New System.Windows.Forms.Padding(0)
        Me.btZoomIn.Name = "btZoomIn"
        Me.btZoomIn.Size = New System.Drawing.Size(161, 44)
        Me.btZoomIn.TabIndex = 2
        Me.btZoomIn.Text = "Zoom In"
        Me.btZoomIn.UseVisualStyleBackColor = True
        '
        'btZoomOut
        '
        Me.btZoomOut.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btZoomOut.Location = New System.Drawing.Point(161, 44)
        Me.btZoomOut.Margin = New System.Windows.Forms.Padding(0)
        Me.btZoomOut.Name = "btZoomOut"
        Me.btZoomOut.Size = New System.Drawing.Size(162, 44)
        Me.btZoomOut.TabIndex = 3
        Me.btZoomOut.Text = "Zoom Out"
        Me.btZoomOut.UseVisualStyleBackColor = True
        '
        'btStopTest
        '
        Me.btStopTest.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btStopTest.Location = New System.Drawing.Point(3, 135)
        Me.btStopTest.Name = "btStopTest"
        Me.btStopTest.Size = New System.Drawing.Size(155, 38)
        Me.btStopTest.TabIndex = 6
        Me.btStopTest.Text = "Stop MI Test"
        Me.btStopTest.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel2.SetColumnSpan(Me.Panel2, 2)
        Me.Panel2.Controls.Add(Me.picLCR)
        Me.Panel2.Location = New System.Drawing.Point(3, 355)
        Me.Panel2.Name = "Panel2"
        Me.TableLayoutPanel2.SetRowSpan(Me.Panel2, 2)
        Me.Panel2.Size = New System.Drawing.Size(317, 89)
        Me.Panel2.TabIndex = 2
        '
        'picLCR
        '
        Me.picLCR.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.picLCR.BackColor = System.Drawing.Color.DimGray
        Me.picLCR.Location = New System.Drawing.Point(3, 4)
        Me.picLCR.Name = "picLCR"
        Me.picLCR.Size = New System.Drawing.Size(311, 82)
        Me.picLCR.TabIndex = 0
        Me.picLCR.TabStop = False
        '
        'lbTestStat
        '
        Me.lbTestStat.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbTestStat.AutoSize = True
        Me.lbTestStat.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TableLayoutPanel2.SetColumnSpan(Me.lbTestStat, 2)
        Me.lbTestStat.Font = New System.Drawing.Font("Calibri", 10.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbTestStat.ForeColor = System.Drawing.Color.Black
        Me.lbTestStat.Location = New System.Drawing.Point(3, 311)
        Me.lbTestStat.Margin = New System.Windows.Forms.Padding(3)
        Me.lbTestStat.Name = "lbTestStat"
        Me.lbTestStat.Size = New System.Drawing.Size(317, 38)
        Me.lbTestStat.TabIndex = 8
        Me.lbTestStat.Text = "Test Status.."
        '
        'lbDUT_Tol
        '
        Me.lbDUT_Tol.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbDUT_Tol.AutoSize = True
        Me.lbDUT_Tol.BackColor = System.Drawing.Color.Gainsboro
        Me.TableLayoutPanel2.SetColumnSpan(Me.lbDUT_Tol, 2)
        Me.lbDUT_Tol.Font = New System.Drawing.Font("Calibri", 13.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbDUT_Tol.ForeColor = System.Drawing.Color.Black
        Me.lbDUT_Tol.Location = New System.Drawing.Point(3, 267)
        Me.lbDUT_Tol.Margin = New System.Windows.Forms.Padding(3)
        Me.lbDUT_Tol.Name = "lbDUT_Tol"
        Me.lbDUT_Tol.Size = New System.Drawing.Size(317, 38)
        Me.lbDUT_Tol.TabIndex = 7
        Me.lbDUT_Tol.Text = "DUT Tolerance.."
        '
        'btPauseTest
        '
        Me.btPauseTest.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btPauseTest.Location = New System.Drawing.Point(164, 135)
        Me.btPauseTest.Name = "btPauseTest"
        Me.btPauseTest.Size = New System.Drawing.Size(156, 38)
        Me.btPauseTest.TabIndex = 10
        Me.btPauseTest.Text = "Pause MI Test"
        Me.btPauseTest.UseVisualStyleBackColor = True
        '
        'panPboxHolder
        '
        Me.panPboxHolder.AutoScroll = True
        Me.panPboxHolder.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.panPboxHolder.Controls.Add(Me.picPcbIm)
        Me.panPboxHolder.Location = New System.Drawing.Point(339, 10)
        Me.panPboxHolder.Name = "panPboxHolder"
        Me.panPboxHolder.Size = New System.Drawing.Size(1069, 717)
        Me.panPboxHolder.TabIndex = 3
        '
        'picPcbIm
        '
        Me.picPcbIm.Cursor = System.Windows.Forms.Cursors.Default
        Me.picPcbIm.Location = New System.Drawing.Point(3, 3)
        Me.picPcbIm.Name = "picPcbIm"
        Me.picPcbIm.Size = New System.Drawing.Size(986, 335)
        Me.picPcbIm.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picPcbIm.TabIndex = 0
        Me.picPcbIm.TabStop = False
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.Controls.Add(Me.picZoomOut)
        Me.Panel1.Location = New System.Drawing.Point(9, 459)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(323, 268)
        Me.Panel1.TabIndex = 4
        '
        'picZoomOut
        '
        Me.picZoomOut.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.picZoomOut.Location = New System.Drawing.Point(3, 3)
        Me.picZoomOut.Name = "picZoomOut"
        Me.picZoomOut.Size = New System.Drawing.Size(317, 259)
        Me.picZoomOut.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picZoomOut.TabIndex = 0
        Me.picZoomOut.TabStop = False
        '
        'frmGraphicInterface
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1415, 733)
        Me.Controls.Add(Me.TableLayoutPanel2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.panPboxHolder)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "frmGraphicInterface"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "PCB Graphic Interface"
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        CType(Me.picLCR, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panPboxHolder.ResumeLayout(False)
        CType(Me.picPcbIm, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        CType(Me.picZoomOut, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents btAcceptSelection As Button
    Friend WithEvents panPboxHolder As Panel
    Friend WithEvents picPcbIm As PictureBox
    Friend WithEvents Panel1 As Panel
    Friend WithEvents picZoomOut As PictureBox
    Friend WithEvents btReturn As Button
    Friend WithEvents btZoomIn As Button
    Friend WithEvents btZoomOut As Button
    Friend WithEvents btAddSecondTestPoint As Button
    Friend WithEvents lbComponentPrompt As Label
    Friend WithEvents Panel2 As Panel
    Friend WithEvents btStopTest As Button
    Friend WithEvents picLCR As PictureBox
    Friend WithEvents lbTestStat As Label
    Friend WithEvents lbDUT_Tol As Label
    Friend WithEvents lbDutValue As Label
    Friend WithEvents btPauseTest As Button
End Class
