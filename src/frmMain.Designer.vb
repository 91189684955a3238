<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmMain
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
    Me.components = New System.ComponentModel.Container
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
    Me.lstStatus = New System.Windows.Forms.ListBox
    Me.lblStatus = New dragonGL.dragonGL
    Me.btnDeviceConnection = New dragonGB.dragonGB
    Me.tmrDigitalInputs = New System.Windows.Forms.Timer(Me.components)
    Me.lblFilter = New dragonGL.dragonGL
    Me.lblMirror = New dragonGL.dragonGL
    Me.btnFilter1 = New dragonGB.dragonGB
    Me.btnFilter2 = New dragonGB.dragonGB
    Me.btnMirrorOut = New dragonGB.dragonGB
    Me.btnMirrorIn = New dragonGB.dragonGB
    Me.SuspendLayout()
    '
    'lstStatus
    '
    Me.lstStatus.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lstStatus.IntegralHeight = False
    Me.lstStatus.ItemHeight = 14
    Me.lstStatus.Location = New System.Drawing.Point(4, 57)
    Me.lstStatus.Name = "lstStatus"
    Me.lstStatus.Size = New System.Drawing.Size(223, 155)
    Me.lstStatus.TabIndex = 275
    '
    'lblStatus
    '
    Me.lblStatus.LabelFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
    Me.lblStatus.LabelGradientColor1 = System.Drawing.Color.FromArgb(CType(CType(183, Byte), Integer), CType(CType(178, Byte), Integer), CType(CType(227, Byte), Integer))
    Me.lblStatus.LabelGradientColor2 = System.Drawing.Color.White
    Me.lblStatus.LabelText = "Status"
    Me.lblStatus.LabelTextAlignment = System.Drawing.ContentAlignment.MiddleCenter
    Me.lblStatus.Location = New System.Drawing.Point(4, 32)
    Me.lblStatus.Name = "lblStatus"
    Me.lblStatus.Size = New System.Drawing.Size(223, 24)
    Me.lblStatus.TabIndex = 276
    '
    'btnDeviceConnection
    '
    Me.btnDeviceConnection.ButtonFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
    Me.btnDeviceConnection.ButtonGradientColor1 = System.Drawing.Color.WhiteSmoke
    Me.btnDeviceConnection.ButtonGradientColor2 = System.Drawing.Color.LightGray
    Me.btnDeviceConnection.ButtonImage = Nothing
    Me.btnDeviceConnection.ButtonImageAlignment = System.Drawing.ContentAlignment.MiddleCenter
    Me.btnDeviceConnection.ButtonState = dragonGB.dragonGB.States.Up
    Me.btnDeviceConnection.ButtonStateLock = False
    Me.btnDeviceConnection.ButtonText = "Connect"
    Me.btnDeviceConnection.ButtonTextAlignment = System.Drawing.ContentAlignment.MiddleCenter
    Me.btnDeviceConnection.Location = New System.Drawing.Point(4, 4)
    Me.btnDeviceConnection.Name = "btnDeviceConnection"
    Me.btnDeviceConnection.Size = New System.Drawing.Size(135, 24)
    Me.btnDeviceConnection.TabIndex = 362
    '
    'tmrDigitalInputs
    '
    Me.tmrDigitalInputs.Interval = 1000
    '
    'lblFilter
    '
    Me.lblFilter.LabelFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
    Me.lblFilter.LabelGradientColor1 = System.Drawing.Color.FromArgb(CType(CType(183, Byte), Integer), CType(CType(178, Byte), Integer), CType(CType(227, Byte), Integer))
    Me.lblFilter.LabelGradientColor2 = System.Drawing.Color.White
    Me.lblFilter.LabelText = "Filter"
    Me.lblFilter.LabelTextAlignment = System.Drawing.ContentAlignment.MiddleCenter
    Me.lblFilter.Location = New System.Drawing.Point(300, 32)
    Me.lblFilter.Name = "lblFilter"
    Me.lblFilter.Size = New System.Drawing.Size(60, 24)
    Me.lblFilter.TabIndex = 597
    '
    'lblMirror
    '
    Me.lblMirror.LabelFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
    Me.lblMirror.LabelGradientColor1 = System.Drawing.Color.FromArgb(CType(CType(183, Byte), Integer), CType(CType(178, Byte), Integer), CType(CType(227, Byte), Integer))
    Me.lblMirror.LabelGradientColor2 = System.Drawing.Color.White
    Me.lblMirror.LabelText = "Mirror"
    Me.lblMirror.LabelTextAlignment = System.Drawing.ContentAlignment.MiddleCenter
    Me.lblMirror.Location = New System.Drawing.Point(233, 32)
    Me.lblMirror.Name = "lblMirror"
    Me.lblMirror.Size = New System.Drawing.Size(60, 24)
    Me.lblMirror.TabIndex = 596
    '
    'btnFilter1
    '
    Me.btnFilter1.ButtonFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
    Me.btnFilter1.ButtonGradientColor1 = System.Drawing.Color.WhiteSmoke
    Me.btnFilter1.ButtonGradientColor2 = System.Drawing.Color.LightGray
    Me.btnFilter1.ButtonImage = Nothing
    Me.btnFilter1.ButtonImageAlignment = System.Drawing.ContentAlignment.MiddleCenter
    Me.btnFilter1.ButtonState = dragonGB.dragonGB.States.Up
    Me.btnFilter1.ButtonStateLock = False
    Me.btnFilter1.ButtonText = "1"
    Me.btnFilter1.ButtonTextAlignment = System.Drawing.ContentAlignment.MiddleCenter
    Me.btnFilter1.Location = New System.Drawing.Point(300, 59)
    Me.btnFilter1.Name = "btnFilter1"
    Me.btnFilter1.Size = New System.Drawing.Size(60, 24)
    Me.btnFilter1.TabIndex = 601
    '
    'btnFilter2
    '
    Me.btnFilter2.ButtonFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
    Me.btnFilter2.ButtonGradientColor1 = System.Drawing.Color.WhiteSmoke
    Me.btnFilter2.ButtonGradientColor2 = System.Drawing.Color.LightGray
    Me.btnFilter2.ButtonImage = Nothing
    Me.btnFilter2.ButtonImageAlignment = System.Drawing.ContentAlignment.MiddleCenter
    Me.btnFilter2.ButtonState = dragonGB.dragonGB.States.Up
    Me.btnFilter2.ButtonStateLock = False
    Me.btnFilter2.ButtonText = "2"
    Me.btnFilter2.ButtonTextAlignment = System.Drawing.ContentAlignment.MiddleCenter
    Me.btnFilter2.Location = New System.Drawing.Point(300, 85)
    Me.btnFilter2.Name = "btnFilter2"
    Me.btnFilter2.Size = New System.Drawing.Size(60, 24)
    Me.btnFilter2.TabIndex = 600
    '
    'btnMirrorOut
    '
    Me.btnMirrorOut.ButtonFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
    Me.btnMirrorOut.ButtonGradientColor1 = System.Drawing.Color.WhiteSmoke
    Me.btnMirrorOut.ButtonGradientColor2 = System.Drawing.Color.LightGray
    Me.btnMirrorOut.ButtonImage = Nothing
    Me.btnMirrorOut.ButtonImageAlignment = System.Drawing.ContentAlignment.MiddleCenter
    Me.btnMirrorOut.ButtonState = dragonGB.dragonGB.States.Up
    Me.btnMirrorOut.ButtonStateLock = False
    Me.btnMirrorOut.ButtonText = "Out"
    Me.btnMirrorOut.ButtonTextAlignment = System.Drawing.ContentAlignment.MiddleCenter
    Me.btnMirrorOut.Location = New System.Drawing.Point(233, 85)
    Me.btnMirrorOut.Name = "btnMirrorOut"
    Me.btnMirrorOut.Size = New System.Drawing.Size(60, 24)
    Me.btnMirrorOut.TabIndex = 599
    '
    'btnMirrorIn
    '
    Me.btnMirrorIn.ButtonFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
    Me.btnMirrorIn.ButtonGradientColor1 = System.Drawing.Color.WhiteSmoke
    Me.btnMirrorIn.ButtonGradientColor2 = System.Drawing.Color.LightGray
    Me.btnMirrorIn.ButtonImage = Nothing
    Me.btnMirrorIn.ButtonImageAlignment = System.Drawing.ContentAlignment.MiddleCenter
    Me.btnMirrorIn.ButtonState = dragonGB.dragonGB.States.Up
    Me.btnMirrorIn.ButtonStateLock = False
    Me.btnMirrorIn.ButtonText = "In"
    Me.btnMirrorIn.ButtonTextAlignment = System.Drawing.ContentAlignment.MiddleCenter
    Me.btnMirrorIn.Location = New System.Drawing.Point(233, 59)
    Me.btnMirrorIn.Name = "btnMirrorIn"
    Me.btnMirrorIn.Size = New System.Drawing.Size(60, 24)
    Me.btnMirrorIn.TabIndex = 598
    '
    'frmMain
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.ClientSize = New System.Drawing.Size(363, 216)
    Me.Controls.Add(Me.btnFilter1)
    Me.Controls.Add(Me.btnFilter2)
    Me.Controls.Add(Me.btnMirrorOut)
    Me.Controls.Add(Me.btnMirrorIn)
    Me.Controls.Add(Me.lblFilter)
    Me.Controls.Add(Me.lblMirror)
    Me.Controls.Add(Me.btnDeviceConnection)
    Me.Controls.Add(Me.lblStatus)
    Me.Controls.Add(Me.lstStatus)
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
    Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
    Me.MaximizeBox = False
    Me.Name = "frmMain"
    Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
    Me.ResumeLayout(False)

  End Sub
    Friend WithEvents lstStatus As System.Windows.Forms.ListBox
    Friend WithEvents lblStatus As dragonGL.dragonGL
    Friend WithEvents btnDeviceConnection As dragonGB.dragonGB
    Friend WithEvents tmrDigitalInputs As System.Windows.Forms.Timer
    Friend WithEvents lblFilter As dragonGL.dragonGL
    Friend WithEvents lblMirror As dragonGL.dragonGL
    Friend WithEvents btnFilter1 As dragonGB.dragonGB
    Friend WithEvents btnFilter2 As dragonGB.dragonGB
    Friend WithEvents btnMirrorOut As dragonGB.dragonGB
    Friend WithEvents btnMirrorIn As dragonGB.dragonGB
End Class
