<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class uc_PollPort
    Inherits System.Windows.Forms.UserControl

    'UserControl überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(uc_PollPort))
        Me.gbox = New System.Windows.Forms.GroupBox()
        Me.gbImportFiles = New System.Windows.Forms.GroupBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.WdStatusLabel = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtFile = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtPath = New System.Windows.Forms.TextBox()
        Me.rbCheckImportFile = New System.Windows.Forms.RadioButton()
        Me.rbChecknScanners = New System.Windows.Forms.RadioButton()
        Me.rbCheckOneScanner = New System.Windows.Forms.RadioButton()
        Me.gbPortPolling = New System.Windows.Forms.GroupBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtPortWait = New System.Windows.Forms.TextBox()
        Me.rbIntervall = New System.Windows.Forms.RadioButton()
        Me.gbTime = New System.Windows.Forms.GroupBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtTime5 = New System.Windows.Forms.TextBox()
        Me.txtTime1 = New System.Windows.Forms.TextBox()
        Me.txtTime4 = New System.Windows.Forms.TextBox()
        Me.txtTime2 = New System.Windows.Forms.TextBox()
        Me.txtTime3 = New System.Windows.Forms.TextBox()
        Me.lbl1 = New System.Windows.Forms.Label()
        Me.rbtime = New System.Windows.Forms.RadioButton()
        Me.lblPHelp = New System.Windows.Forms.Label()
        Me.gbIntervall = New System.Windows.Forms.GroupBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtInterval = New System.Windows.Forms.TextBox()
        Me.txtPorts = New System.Windows.Forms.TextBox()
        Me.gbox.SuspendLayout()
        Me.gbImportFiles.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.gbPortPolling.SuspendLayout()
        Me.gbTime.SuspendLayout()
        Me.gbIntervall.SuspendLayout()
        Me.SuspendLayout()
        '
        'gbox
        '
        Me.gbox.BackColor = System.Drawing.Color.Transparent
        Me.gbox.Controls.Add(Me.gbImportFiles)
        Me.gbox.Controls.Add(Me.rbCheckImportFile)
        Me.gbox.Controls.Add(Me.rbChecknScanners)
        Me.gbox.Controls.Add(Me.rbCheckOneScanner)
        Me.gbox.Controls.Add(Me.gbPortPolling)
        resources.ApplyResources(Me.gbox, "gbox")
        Me.gbox.ForeColor = System.Drawing.SystemColors.ControlText
        Me.gbox.Name = "gbox"
        Me.gbox.TabStop = False
        '
        'gbImportFiles
        '
        Me.gbImportFiles.Controls.Add(Me.GroupBox1)
        Me.gbImportFiles.Controls.Add(Me.Label5)
        Me.gbImportFiles.Controls.Add(Me.txtFile)
        Me.gbImportFiles.Controls.Add(Me.Label6)
        Me.gbImportFiles.Controls.Add(Me.txtPath)
        resources.ApplyResources(Me.gbImportFiles, "gbImportFiles")
        Me.gbImportFiles.Name = "gbImportFiles"
        Me.gbImportFiles.TabStop = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.WdStatusLabel)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.ForeColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'WdStatusLabel
        '
        resources.ApplyResources(Me.WdStatusLabel, "WdStatusLabel")
        Me.WdStatusLabel.ForeColor = System.Drawing.Color.Red
        Me.WdStatusLabel.Name = "WdStatusLabel"
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.LemonChiffon
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.ForeColor = System.Drawing.Color.Black
        Me.Label10.Name = "Label10"
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.ForeColor = System.Drawing.Color.Black
        Me.Label11.Name = "Label11"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'txtFile
        '
        resources.ApplyResources(Me.txtFile, "txtFile")
        Me.txtFile.Name = "txtFile"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'txtPath
        '
        resources.ApplyResources(Me.txtPath, "txtPath")
        Me.txtPath.Name = "txtPath"
        '
        'rbCheckImportFile
        '
        resources.ApplyResources(Me.rbCheckImportFile, "rbCheckImportFile")
        Me.rbCheckImportFile.ForeColor = System.Drawing.Color.Black
        Me.rbCheckImportFile.Name = "rbCheckImportFile"
        Me.rbCheckImportFile.UseVisualStyleBackColor = True
        '
        'rbChecknScanners
        '
        resources.ApplyResources(Me.rbChecknScanners, "rbChecknScanners")
        Me.rbChecknScanners.ForeColor = System.Drawing.Color.Black
        Me.rbChecknScanners.Name = "rbChecknScanners"
        Me.rbChecknScanners.UseVisualStyleBackColor = True
        '
        'rbCheckOneScanner
        '
        resources.ApplyResources(Me.rbCheckOneScanner, "rbCheckOneScanner")
        Me.rbCheckOneScanner.Checked = True
        Me.rbCheckOneScanner.ForeColor = System.Drawing.Color.Black
        Me.rbCheckOneScanner.Name = "rbCheckOneScanner"
        Me.rbCheckOneScanner.TabStop = True
        Me.rbCheckOneScanner.UseVisualStyleBackColor = True
        '
        'gbPortPolling
        '
        Me.gbPortPolling.Controls.Add(Me.Label7)
        Me.gbPortPolling.Controls.Add(Me.Label9)
        Me.gbPortPolling.Controls.Add(Me.txtPortWait)
        Me.gbPortPolling.Controls.Add(Me.rbIntervall)
        Me.gbPortPolling.Controls.Add(Me.gbTime)
        Me.gbPortPolling.Controls.Add(Me.lbl1)
        Me.gbPortPolling.Controls.Add(Me.rbtime)
        Me.gbPortPolling.Controls.Add(Me.lblPHelp)
        Me.gbPortPolling.Controls.Add(Me.gbIntervall)
        Me.gbPortPolling.Controls.Add(Me.txtPorts)
        resources.ApplyResources(Me.gbPortPolling, "gbPortPolling")
        Me.gbPortPolling.Name = "gbPortPolling"
        Me.gbPortPolling.TabStop = False
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label9.Name = "Label9"
        '
        'txtPortWait
        '
        resources.ApplyResources(Me.txtPortWait, "txtPortWait")
        Me.txtPortWait.Name = "txtPortWait"
        '
        'rbIntervall
        '
        resources.ApplyResources(Me.rbIntervall, "rbIntervall")
        Me.rbIntervall.Checked = True
        Me.rbIntervall.Name = "rbIntervall"
        Me.rbIntervall.TabStop = True
        Me.rbIntervall.UseVisualStyleBackColor = True
        '
        'gbTime
        '
        Me.gbTime.Controls.Add(Me.Label3)
        Me.gbTime.Controls.Add(Me.txtTime5)
        Me.gbTime.Controls.Add(Me.txtTime1)
        Me.gbTime.Controls.Add(Me.txtTime4)
        Me.gbTime.Controls.Add(Me.txtTime2)
        Me.gbTime.Controls.Add(Me.txtTime3)
        resources.ApplyResources(Me.gbTime, "gbTime")
        Me.gbTime.Name = "gbTime"
        Me.gbTime.TabStop = False
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label3.Name = "Label3"
        '
        'txtTime5
        '
        resources.ApplyResources(Me.txtTime5, "txtTime5")
        Me.txtTime5.Name = "txtTime5"
        '
        'txtTime1
        '
        resources.ApplyResources(Me.txtTime1, "txtTime1")
        Me.txtTime1.Name = "txtTime1"
        '
        'txtTime4
        '
        resources.ApplyResources(Me.txtTime4, "txtTime4")
        Me.txtTime4.Name = "txtTime4"
        '
        'txtTime2
        '
        resources.ApplyResources(Me.txtTime2, "txtTime2")
        Me.txtTime2.Name = "txtTime2"
        '
        'txtTime3
        '
        resources.ApplyResources(Me.txtTime3, "txtTime3")
        Me.txtTime3.Name = "txtTime3"
        '
        'lbl1
        '
        resources.ApplyResources(Me.lbl1, "lbl1")
        Me.lbl1.Name = "lbl1"
        '
        'rbtime
        '
        resources.ApplyResources(Me.rbtime, "rbtime")
        Me.rbtime.Name = "rbtime"
        Me.rbtime.UseVisualStyleBackColor = True
        '
        'lblPHelp
        '
        resources.ApplyResources(Me.lblPHelp, "lblPHelp")
        Me.lblPHelp.ForeColor = System.Drawing.Color.RoyalBlue
        Me.lblPHelp.Name = "lblPHelp"
        '
        'gbIntervall
        '
        Me.gbIntervall.Controls.Add(Me.Label4)
        Me.gbIntervall.Controls.Add(Me.Label1)
        Me.gbIntervall.Controls.Add(Me.Label2)
        Me.gbIntervall.Controls.Add(Me.txtInterval)
        resources.ApplyResources(Me.gbIntervall, "gbIntervall")
        Me.gbIntervall.Name = "gbIntervall"
        Me.gbIntervall.TabStop = False
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label1.Name = "Label1"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'txtInterval
        '
        resources.ApplyResources(Me.txtInterval, "txtInterval")
        Me.txtInterval.Name = "txtInterval"
        '
        'txtPorts
        '
        resources.ApplyResources(Me.txtPorts, "txtPorts")
        Me.txtPorts.Name = "txtPorts"
        '
        'uc_PollPort
        '
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Controls.Add(Me.gbox)
        resources.ApplyResources(Me, "$this")
        Me.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.Name = "uc_PollPort"
        Me.gbox.ResumeLayout(False)
        Me.gbox.PerformLayout()
        Me.gbImportFiles.ResumeLayout(False)
        Me.gbImportFiles.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.gbPortPolling.ResumeLayout(False)
        Me.gbPortPolling.PerformLayout()
        Me.gbTime.ResumeLayout(False)
        Me.gbTime.PerformLayout()
        Me.gbIntervall.ResumeLayout(False)
        Me.gbIntervall.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents txtPorts As System.Windows.Forms.TextBox
    Friend WithEvents lblPHelp As System.Windows.Forms.Label
    Friend WithEvents lbl1 As System.Windows.Forms.Label
    Friend WithEvents txtInterval As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtTime1 As System.Windows.Forms.TextBox
    Friend WithEvents rbtime As System.Windows.Forms.RadioButton
    Friend WithEvents rbIntervall As System.Windows.Forms.RadioButton
    Friend WithEvents gbTime As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtTime5 As System.Windows.Forms.TextBox
    Friend WithEvents txtTime4 As System.Windows.Forms.TextBox
    Friend WithEvents txtTime2 As System.Windows.Forms.TextBox
    Friend WithEvents txtTime3 As System.Windows.Forms.TextBox
    Friend WithEvents gbIntervall As System.Windows.Forms.GroupBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents gbPortPolling As System.Windows.Forms.GroupBox
    Friend WithEvents rbChecknScanners As System.Windows.Forms.RadioButton
    Friend WithEvents rbCheckOneScanner As System.Windows.Forms.RadioButton
    Friend WithEvents gbImportFiles As System.Windows.Forms.GroupBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtPath As System.Windows.Forms.TextBox
    Friend WithEvents rbCheckImportFile As System.Windows.Forms.RadioButton
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtFile As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtPortWait As System.Windows.Forms.TextBox
    Friend WithEvents WdStatusLabel As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents gbox As System.Windows.Forms.GroupBox
End Class
