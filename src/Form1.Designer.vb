Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer. 
    'Do not modify it using the code editor.
    Friend WithEvents radSBDefault As System.Windows.Forms.RadioButton
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtIterations As System.Windows.Forms.TextBox
    Friend WithEvents btnStringBuilders As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnBuild As System.Windows.Forms.Button
    Friend WithEvents lblUser As System.Windows.Forms.Label
    Friend WithEvents btnStrings As System.Windows.Forms.Button
    Friend WithEvents btnAPI As System.Windows.Forms.Button
    Friend WithEvents lblResults As System.Windows.Forms.Label
    Friend WithEvents radSBInit As System.Windows.Forms.RadioButton
    Friend WithEvents radString As System.Windows.Forms.RadioButton
    Friend WithEvents Label2 As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.txtIterations = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.btnBuild = New System.Windows.Forms.Button
        Me.lblUser = New System.Windows.Forms.Label
        Me.btnAPI = New System.Windows.Forms.Button
        Me.radString = New System.Windows.Forms.RadioButton
        Me.radSBDefault = New System.Windows.Forms.RadioButton
        Me.radSBInit = New System.Windows.Forms.RadioButton
        Me.Label2 = New System.Windows.Forms.Label
        Me.lblResults = New System.Windows.Forms.Label
        Me.btnStrings = New System.Windows.Forms.Button
        Me.btnStringBuilders = New System.Windows.Forms.Button
        Me.Label3 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'txtIterations
        '
        Me.txtIterations.Location = New System.Drawing.Point(272, 32)
        Me.txtIterations.Name = "txtIterations"
        Me.txtIterations.Size = New System.Drawing.Size(80, 20)
        Me.txtIterations.TabIndex = 0
        Me.txtIterations.Text = "10000"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(272, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(56, 16)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Iterations:"
        '
        'btnBuild
        '
        Me.btnBuild.Location = New System.Drawing.Point(272, 64)
        Me.btnBuild.Name = "btnBuild"
        Me.btnBuild.Size = New System.Drawing.Size(80, 23)
        Me.btnBuild.TabIndex = 2
        Me.btnBuild.Text = "Create String"
        '
        'lblUser
        '
        Me.lblUser.Location = New System.Drawing.Point(8, 147)
        Me.lblUser.Name = "lblUser"
        Me.lblUser.Size = New System.Drawing.Size(280, 16)
        Me.lblUser.TabIndex = 3
        Me.lblUser.Text = "Click here to return the UserName and WorkStation ->"
        '
        'btnAPI
        '
        Me.btnAPI.Location = New System.Drawing.Point(272, 144)
        Me.btnAPI.Name = "btnAPI"
        Me.btnAPI.Size = New System.Drawing.Size(80, 23)
        Me.btnAPI.TabIndex = 4
        Me.btnAPI.Text = "WinAPIs"
        '
        'radString
        '
        Me.radString.Checked = True
        Me.radString.Location = New System.Drawing.Point(16, 24)
        Me.radString.Name = "radString"
        Me.radString.Size = New System.Drawing.Size(240, 16)
        Me.radString.TabIndex = 5
        Me.radString.TabStop = True
        Me.radString.Text = "Use String.Concat (caution: use 10000)"
        '
        'radSBDefault
        '
        Me.radSBDefault.Location = New System.Drawing.Point(16, 48)
        Me.radSBDefault.Name = "radSBDefault"
        Me.radSBDefault.Size = New System.Drawing.Size(200, 16)
        Me.radSBDefault.TabIndex = 6
        Me.radSBDefault.Text = "Use SB.Append with default size"
        '
        'radSBInit
        '
        Me.radSBInit.Location = New System.Drawing.Point(16, 72)
        Me.radSBInit.Name = "radSBInit"
        Me.radSBInit.Size = New System.Drawing.Size(200, 16)
        Me.radSBInit.TabIndex = 7
        Me.radSBInit.Text = "Use SB.Append initialized to size"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(16, 104)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(48, 16)
        Me.Label2.TabIndex = 8
        Me.Label2.Text = "Results: "
        '
        'lblResults
        '
        Me.lblResults.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblResults.Location = New System.Drawing.Point(64, 104)
        Me.lblResults.Name = "lblResults"
        Me.lblResults.Size = New System.Drawing.Size(288, 16)
        Me.lblResults.TabIndex = 9
        '
        'btnStrings
        '
        Me.btnStrings.Location = New System.Drawing.Point(272, 192)
        Me.btnStrings.Name = "btnStrings"
        Me.btnStrings.Size = New System.Drawing.Size(80, 23)
        Me.btnStrings.TabIndex = 10
        Me.btnStrings.Text = "Strings"
        '
        'btnStringBuilders
        '
        Me.btnStringBuilders.Location = New System.Drawing.Point(272, 224)
        Me.btnStringBuilders.Name = "btnStringBuilders"
        Me.btnStringBuilders.Size = New System.Drawing.Size(80, 23)
        Me.btnStringBuilders.TabIndex = 11
        Me.btnStringBuilders.Text = "StringBuilder"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(8, 192)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(264, 56)
        Me.Label3.TabIndex = 12
        Me.Label3.Text = "Use the Strings and StringBuilder buttons to demonstrate the String and StringBui" & _
        "lder methods and properties. Watch the Output window for results."
        '
        'Form1
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(368, 261)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label3, Me.btnStringBuilders, Me.btnStrings, Me.lblResults, Me.Label2, Me.radSBInit, Me.radSBDefault, Me.radString, Me.btnAPI, Me.lblUser, Me.btnBuild, Me.Label1, Me.txtIterations})
        Me.Name = "Form1"
        Me.Text = "Strings Sample App"
        Me.ResumeLayout(False)

    End Sub

End Class
