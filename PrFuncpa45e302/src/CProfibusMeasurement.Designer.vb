<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CProfibusMeasurement
    Inherits JALDETO.GUI.CJaldetoAuxPrivateGUIComm

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso Not (components Is Nothing) Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Control Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents ValueBar As JALDETO.GUI.Controls.CJaldetoValueBar
    Friend WithEvents pcOutVal As JALDETO.GUI.Controls.CParameterControl
    Friend WithEvents lblHeader As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cbxCyclicUpdate As System.Windows.Forms.CheckBox
    Friend WithEvents cpOutQuality As JALDETO.GUI.Controls.CParameterControl
    Friend WithEvents cpOutLimit As JALDETO.GUI.Controls.CParameterControl
    Friend WithEvents cpHighRange As JALDETO.GUI.Controls.CParameterControl
    Friend WithEvents cpLowRange As JALDETO.GUI.Controls.CParameterControl
    Friend WithEvents cpUnit As JALDETO.GUI.Controls.CParameterControl
    'NOTE: The following procedure is required by the Control Designer
    'It can be modified using the Control Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.ValueBar = New JALDETO.GUI.Controls.CJaldetoValueBar()
        Me.pcOutVal = New JALDETO.GUI.Controls.CParameterControl()
        Me.lblHeader = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cbxCyclicUpdate = New System.Windows.Forms.CheckBox()
        Me.cpOutQuality = New JALDETO.GUI.Controls.CParameterControl()
        Me.cpOutLimit = New JALDETO.GUI.Controls.CParameterControl()
        Me.cpHighRange = New JALDETO.GUI.Controls.CParameterControl()
        Me.cpLowRange = New JALDETO.GUI.Controls.CParameterControl()
        Me.cpUnit = New JALDETO.GUI.Controls.CParameterControl()
        Me.SuspendLayout()
        '
        'ValueBar
        '
        Me.ValueBar.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ValueBar.BackColor = System.Drawing.Color.White
        Me.ValueBar.BarColor = System.Drawing.Color.Blue
        Me.ValueBar.Location = New System.Drawing.Point(16, 240)
        Me.ValueBar.Name = "ValueBar"
        Me.ValueBar.ScaleFixed = False
        Me.ValueBar.ScaleMax = 40.0R
        Me.ValueBar.ScaleMin = 0.0R
        Me.ValueBar.Size = New System.Drawing.Size(608, 40)
        Me.ValueBar.TabIndex = 1
        Me.ValueBar.Value = 0.0R
        '
        'pcOutVal
        '
        Me.pcOutVal.Caption = "Value"
        Me.pcOutVal.ControlType = JALDETO.GUI.Controls.CParameterControl.e_ParamType.PT_Real
        Me.pcOutVal.Conversion = 1.0R
        Me.pcOutVal.Edit = ""
        Me.pcOutVal.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.pcOutVal.Location = New System.Drawing.Point(21, 53)
        Me.pcOutVal.Name = "pcOutVal"
        Me.pcOutVal.Size = New System.Drawing.Size(580, 24)
        Me.pcOutVal.Splitter1Pos = 36
        Me.pcOutVal.Splitter2Pos = 11
        Me.pcOutVal.StringLength = 2147483647
        Me.pcOutVal.TabIndex = 2
        Me.pcOutVal.Unit = "Unit"
        '
        'lblHeader
        '
        Me.lblHeader.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblHeader.BackColor = System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(225, Byte), Integer), CType(CType(241, Byte), Integer))
        Me.lblHeader.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeader.Location = New System.Drawing.Point(0, 0)
        Me.lblHeader.Name = "lblHeader"
        Me.lblHeader.Size = New System.Drawing.Size(640, 32)
        Me.lblHeader.TabIndex = 17
        Me.lblHeader.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(225, Byte), Integer), CType(CType(241, Byte), Integer))
        Me.Label2.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(0, 300)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(640, 80)
        Me.Label2.TabIndex = 18
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cbxCyclicUpdate
        '
        Me.cbxCyclicUpdate.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cbxCyclicUpdate.BackColor = System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(225, Byte), Integer), CType(CType(241, Byte), Integer))
        Me.cbxCyclicUpdate.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.cbxCyclicUpdate.Location = New System.Drawing.Point(104, 328)
        Me.cbxCyclicUpdate.Name = "cbxCyclicUpdate"
        Me.cbxCyclicUpdate.Size = New System.Drawing.Size(232, 24)
        Me.cbxCyclicUpdate.TabIndex = 19
        Me.cbxCyclicUpdate.Text = "CheckBox1"
        '
        'cpOutQuality
        '
        Me.cpOutQuality.Caption = "Quality"
        Me.cpOutQuality.ControlType = JALDETO.GUI.Controls.CParameterControl.e_ParamType.PT_Enum
        Me.cpOutQuality.Conversion = 1.0R
        Me.cpOutQuality.Edit = "CTL_CODES_QUALITY"
        Me.cpOutQuality.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.cpOutQuality.Location = New System.Drawing.Point(21, 83)
        Me.cpOutQuality.Name = "cpOutQuality"
        Me.cpOutQuality.Size = New System.Drawing.Size(580, 24)
        Me.cpOutQuality.Splitter1Pos = 36
        Me.cpOutQuality.Splitter2Pos = 11
        Me.cpOutQuality.StringLength = 2147483647
        Me.cpOutQuality.TabIndex = 20
        Me.cpOutQuality.Unit = ""
        '
        'cpOutLimit
        '
        Me.cpOutLimit.Caption = "Limit"
        Me.cpOutLimit.ControlType = JALDETO.GUI.Controls.CParameterControl.e_ParamType.PT_Enum
        Me.cpOutLimit.Conversion = 1.0R
        Me.cpOutLimit.Edit = "CTL_CODES_STATUS"
        Me.cpOutLimit.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.cpOutLimit.Location = New System.Drawing.Point(21, 113)
        Me.cpOutLimit.Name = "cpOutLimit"
        Me.cpOutLimit.Size = New System.Drawing.Size(580, 24)
        Me.cpOutLimit.Splitter1Pos = 36
        Me.cpOutLimit.Splitter2Pos = 11
        Me.cpOutLimit.StringLength = 2147483647
        Me.cpOutLimit.TabIndex = 21
        Me.cpOutLimit.Unit = ""
        '
        'cpHighRange
        '
        Me.cpHighRange.Caption = "Upper Range"
        Me.cpHighRange.ControlType = JALDETO.GUI.Controls.CParameterControl.e_ParamType.PT_Real
        Me.cpHighRange.Conversion = 1.0R
        Me.cpHighRange.Edit = ""
        Me.cpHighRange.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.cpHighRange.Location = New System.Drawing.Point(21, 143)
        Me.cpHighRange.Name = "cpHighRange"
        Me.cpHighRange.Size = New System.Drawing.Size(580, 24)
        Me.cpHighRange.Splitter1Pos = 36
        Me.cpHighRange.Splitter2Pos = 11
        Me.cpHighRange.StringLength = 2147483647
        Me.cpHighRange.TabIndex = 22
        Me.cpHighRange.Unit = "Unit"
        '
        'cpLowRange
        '
        Me.cpLowRange.Caption = "Lower Range "
        Me.cpLowRange.ControlType = JALDETO.GUI.Controls.CParameterControl.e_ParamType.PT_Real
        Me.cpLowRange.Conversion = 1.0R
        Me.cpLowRange.Edit = ""
        Me.cpLowRange.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.cpLowRange.Location = New System.Drawing.Point(21, 173)
        Me.cpLowRange.Name = "cpLowRange"
        Me.cpLowRange.Size = New System.Drawing.Size(580, 24)
        Me.cpLowRange.Splitter1Pos = 36
        Me.cpLowRange.Splitter2Pos = 11
        Me.cpLowRange.StringLength = 2147483647
        Me.cpLowRange.TabIndex = 23
        Me.cpLowRange.Unit = "Unit"
        '
        'cpUnit
        '
        Me.cpUnit.Caption = "Invisible unit"
        Me.cpUnit.ControlType = JALDETO.GUI.Controls.CParameterControl.e_ParamType.PT_Enum
        Me.cpUnit.Conversion = 1.0R
        Me.cpUnit.Edit = "CTL_CODES_PROFILE3_UNITS"
        Me.cpUnit.Location = New System.Drawing.Point(18, 208)
        Me.cpUnit.Name = "cpUnit"
        Me.cpUnit.Size = New System.Drawing.Size(480, 24)
        Me.cpUnit.Splitter1Pos = 44
        Me.cpUnit.Splitter2Pos = 14
        Me.cpUnit.StringLength = 2147483647
        Me.cpUnit.TabIndex = 24
        Me.cpUnit.Unit = ""
        '
        'CProfibusMeasurement
        '
        Me.AutoScroll = True
        Me.AutoScrollMinSize = New System.Drawing.Size(640, 380)
        Me.Controls.Add(Me.cpUnit)
        Me.Controls.Add(Me.cpLowRange)
        Me.Controls.Add(Me.cpHighRange)
        Me.Controls.Add(Me.cpOutLimit)
        Me.Controls.Add(Me.cpOutQuality)
        Me.Controls.Add(Me.cbxCyclicUpdate)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lblHeader)
        Me.Controls.Add(Me.pcOutVal)
        Me.Controls.Add(Me.ValueBar)
        Me.Name = "CProfibusMeasurement"
        Me.Size = New System.Drawing.Size(640, 380)
        Me.ResumeLayout(False)

    End Sub

End Class
