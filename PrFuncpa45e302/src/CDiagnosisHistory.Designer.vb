Partial Class CDiagnosisHistory
    Inherits JALDETO.GUI.CJaldetoAuxPrivateGUIComm

    'UserControl overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)

    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Friend WithEvents lblHeader As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnUpdate As JALDETO.GUI.Controls.CJaldetoButton
    Friend WithEvents lblStdDiag As System.Windows.Forms.Label
    Friend WithEvents lblDiagExt As System.Windows.Forms.Label
    Friend WithEvents FG_Std As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents FG_Ext As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents CJaldetoButton1 As JALDETO.GUI.Controls.CJaldetoButton
    Friend WithEvents btnResetMarkedFlags As JALDETO.GUI.Controls.CJaldetoButton
    Friend WithEvents btnResetAllFlags As JALDETO.GUI.Controls.CJaldetoButton

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.FG_Std = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.lblHeader = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.btnUpdate = New JALDETO.GUI.Controls.CJaldetoButton
        Me.FG_Ext = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.lblStdDiag = New System.Windows.Forms.Label
        Me.lblDiagExt = New System.Windows.Forms.Label
        Me.btnResetMarkedFlags = New JALDETO.GUI.Controls.CJaldetoButton
        Me.CJaldetoButton1 = New JALDETO.GUI.Controls.CJaldetoButton
        Me.btnResetAllFlags = New JALDETO.GUI.Controls.CJaldetoButton
        CType(Me.FG_Std, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FG_Ext, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'FG_Std
        '
        Me.FG_Std.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FG_Std.ColumnInfo = "2,0,0,0,0,90,Columns:0{Width:500;AllowSorting:False;Caption:""Name"";AllowDragging:" & _
            "False;AllowMerging:True;AllowEditing:False;}" & Global.Microsoft.VisualBasic.ChrW(9) & "1{Width:100;AllowSorting:False;Caption:""Value"";AllowDragging:Fals" & _
            "e;AllowResizing:False;AllowMerging:True;AllowEditing:False;Style:""DataType:Syste" & _
            "m.Boolean;TextAlign:LeftCenter;ImageAlign:CenterCenter;"";StyleFixed:""TextAlign:" & _
            "LeftCenter;"";}" & Global.Microsoft.VisualBasic.ChrW(9) & ""
        Me.FG_Std.ExtendLastCol = True
        Me.FG_Std.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FG_Std.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
        Me.FG_Std.Location = New System.Drawing.Point(46, 64)
        Me.FG_Std.Name = "FG_Std"
        Me.FG_Std.Rows.DefaultSize = 18
        Me.FG_Std.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.FG_Std.Size = New System.Drawing.Size(600, 152)
        Me.FG_Std.StyleInfo = "Normal{Font:Arial, 9pt;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Alternate{}" & Global.Microsoft.VisualBasic.ChrW(9) & "Fixed{BackColor:Con" & _
            "trol;ForeColor:ControlText;Border:Flat,1,ControlDark,Both;BackgroundImageLayout" & _
            ":Hide;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Highlight{BackColor:Highlight;ForeColor:HighlightText;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Focus{}" & Global.Microsoft.VisualBasic.ChrW(9) & "Editor{}" & Global.Microsoft.VisualBasic.ChrW(9) & "Search{BackColor:Highlight;" & _
            "ForeColor:HighlightText;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Frozen{BackColor:Beige;}" & Global.Microsoft.VisualBasic.ChrW(9) & "NewRow{}" & Global.Microsoft.VisualBasic.ChrW(9) & "EmptyArea{BackColor:AppWorkspace;Border:Fla" & _
            "t,1,ControlDarkDark,Both;}" & Global.Microsoft.VisualBasic.ChrW(9) & "SelectedColumnHeader{}" & Global.Microsoft.VisualBasic.ChrW(9) & "SelectedRowHeader{}" & Global.Microsoft.VisualBasic.ChrW(9) & "GrandTotal{BackColor:Black" & _
            ";ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal0{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal1{BackColor:ControlDarkDark;" & _
            "ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal2{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal3{BackColor:ControlDarkDark;" & _
            "ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal4{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal5{BackColor:ControlDarkDark;" & _
            "ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & ""
        Me.FG_Std.TabIndex = 0
        '
        'lblHeader
        '
        Me.lblHeader.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblHeader.BackColor = System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(225, Byte), Integer), CType(CType(241, Byte), Integer))
        Me.lblHeader.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeader.Location = New System.Drawing.Point(0, 0)
        Me.lblHeader.Name = "lblHeader"
        Me.lblHeader.Size = New System.Drawing.Size(696, 32)
        Me.lblHeader.TabIndex = 16
        Me.lblHeader.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(225, Byte), Integer), CType(CType(241, Byte), Integer))
        Me.Label2.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(0, 456)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(696, 80)
        Me.Label2.TabIndex = 17
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnUpdate
        '
        Me.btnUpdate.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnUpdate.BackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(241, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnUpdate.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnUpdate.Location = New System.Drawing.Point(93, 487)
        Me.btnUpdate.Name = "btnUpdate"
        Me.btnUpdate.ParentBackColorWhite = False
        Me.btnUpdate.Size = New System.Drawing.Size(144, 24)
        Me.btnUpdate.TabIndex = 18
        Me.btnUpdate.Text = "Update"
        Me.btnUpdate.TranslatorKey = Nothing
        '
        'FG_Ext
        '
        Me.FG_Ext.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FG_Ext.ColumnInfo = "2,0,0,0,0,90,Columns:0{Width:500;AllowSorting:False;Caption:""Name"";AllowDragging:" & _
            "False;AllowMerging:True;AllowEditing:False;}" & Global.Microsoft.VisualBasic.ChrW(9) & "1{Width:100;AllowSorting:False;Caption:""Value"";AllowDragging:Fals" & _
            "e;AllowResizing:False;AllowMerging:True;AllowEditing:False;Style:""DataType:Syste" & _
            "m.Boolean;TextAlign:LeftCenter;ImageAlign:CenterCenter;"";StyleFixed:""TextAlign:" & _
            "CenterCenter;"";}" & Global.Microsoft.VisualBasic.ChrW(9) & ""
        Me.FG_Ext.ExtendLastCol = True
        Me.FG_Ext.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FG_Ext.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
        Me.FG_Ext.Location = New System.Drawing.Point(46, 253)
        Me.FG_Ext.Name = "FG_Ext"
        Me.FG_Ext.Rows.DefaultSize = 18
        Me.FG_Ext.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.FG_Ext.Size = New System.Drawing.Size(600, 195)
        Me.FG_Ext.StyleInfo = "Normal{Font:Arial, 9pt;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Alternate{}" & Global.Microsoft.VisualBasic.ChrW(9) & "Fixed{BackColor:Con" & _
            "trol;ForeColor:ControlText;Border:Flat,1,ControlDark,Both;BackgroundImageLayout" & _
            ":Hide;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Highlight{BackColor:Highlight;ForeColor:HighlightText;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Focus{}" & Global.Microsoft.VisualBasic.ChrW(9) & "Editor{}" & Global.Microsoft.VisualBasic.ChrW(9) & "Search{BackColor:Highlight;" & _
            "ForeColor:HighlightText;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Frozen{BackColor:Beige;}" & Global.Microsoft.VisualBasic.ChrW(9) & "NewRow{}" & Global.Microsoft.VisualBasic.ChrW(9) & "EmptyArea{BackColor:AppWorkspace;Border:Fla" & _
            "t,1,ControlDarkDark,Both;}" & Global.Microsoft.VisualBasic.ChrW(9) & "SelectedColumnHeader{}" & Global.Microsoft.VisualBasic.ChrW(9) & "SelectedRowHeader{}" & Global.Microsoft.VisualBasic.ChrW(9) & "GrandTotal{BackColor:Black" & _
            ";ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal0{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal1{BackColor:ControlDarkDark;" & _
            "ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal2{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal3{BackColor:ControlDarkDark;" & _
            "ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal4{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal5{BackColor:ControlDarkDark;" & _
            "ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & ""
        Me.FG_Ext.TabIndex = 19
        '
        'lblStdDiag
        '
        Me.lblStdDiag.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStdDiag.Location = New System.Drawing.Point(46, 41)
        Me.lblStdDiag.Name = "lblStdDiag"
        Me.lblStdDiag.Size = New System.Drawing.Size(392, 17)
        Me.lblStdDiag.TabIndex = 20
        Me.lblStdDiag.Text = "Label1"
        '
        'lblDiagExt
        '
        Me.lblDiagExt.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDiagExt.Location = New System.Drawing.Point(46, 231)
        Me.lblDiagExt.Name = "lblDiagExt"
        Me.lblDiagExt.Size = New System.Drawing.Size(392, 17)
        Me.lblDiagExt.TabIndex = 21
        Me.lblDiagExt.Text = "Label1"
        '
        'btnResetMarkedFlags
        '
        Me.btnResetMarkedFlags.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnResetMarkedFlags.BackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(241, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnResetMarkedFlags.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnResetMarkedFlags.Location = New System.Drawing.Point(271, 487)
        Me.btnResetMarkedFlags.Name = "btnResetMarkedFlags"
        Me.btnResetMarkedFlags.ParentBackColorWhite = False
        Me.btnResetMarkedFlags.Size = New System.Drawing.Size(144, 24)
        Me.btnResetMarkedFlags.TabIndex = 23
        Me.btnResetMarkedFlags.Text = "Reset Marked"
        Me.btnResetMarkedFlags.TranslatorKey = Nothing
        Me.btnResetMarkedFlags.Visible = False
        '
        'CJaldetoButton1
        '
        Me.CJaldetoButton1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CJaldetoButton1.BackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(241, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.CJaldetoButton1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.CJaldetoButton1.Location = New System.Drawing.Point(384, 488)
        Me.CJaldetoButton1.Name = "CJaldetoButton1"
        Me.CJaldetoButton1.ParentBackColorWhite = False
        Me.CJaldetoButton1.Size = New System.Drawing.Size(144, 24)
        Me.CJaldetoButton1.TabIndex = 23
        Me.CJaldetoButton1.Text = "Update"
        Me.CJaldetoButton1.TranslatorKey = Nothing
        '
        'btnResetAllFlags
        '
        Me.btnResetAllFlags.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnResetAllFlags.BackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(241, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnResetAllFlags.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnResetAllFlags.Location = New System.Drawing.Point(449, 487)
        Me.btnResetAllFlags.Name = "btnResetAllFlags"
        Me.btnResetAllFlags.ParentBackColorWhite = False
        Me.btnResetAllFlags.Size = New System.Drawing.Size(144, 24)
        Me.btnResetAllFlags.TabIndex = 24
        Me.btnResetAllFlags.Text = "Reset All"
        Me.btnResetAllFlags.TranslatorKey = Nothing
        '
        'CDiagnosisHistory
        '
        Me.AutoScroll = True
        Me.AutoScrollMinSize = New System.Drawing.Size(696, 536)
        Me.Controls.Add(Me.btnResetAllFlags)
        Me.Controls.Add(Me.btnResetMarkedFlags)
        Me.Controls.Add(Me.lblDiagExt)
        Me.Controls.Add(Me.lblStdDiag)
        Me.Controls.Add(Me.FG_Ext)
        Me.Controls.Add(Me.btnUpdate)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lblHeader)
        Me.Controls.Add(Me.FG_Std)
        Me.Controls.Add(Me.CJaldetoButton1)
        Me.Name = "CDiagnosisHistory"
        Me.Size = New System.Drawing.Size(696, 536)
        CType(Me.FG_Std, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FG_Ext, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
